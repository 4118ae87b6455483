/*
 * Event data asking for the menu to be rebuilt, holding a settable description with a fixed
 * default text.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// MenuReMakeEventArgs の概要の説明です。
    /// </summary>
    public class MenuReMakeEventArgs : System.EventArgs
    {
        protected string m_stringDescription =
            "メニューを再作成します。";

        /// <summary>
        /// Returns the default set at construction unless a caller has replaced it.
        /// </summary>
        public string Description
        {
            get
            {
                return m_stringDescription;
            }
            set
            {
                m_stringDescription = value;
            }
        }

        /// <summary>
        /// constructsor
        /// </summary>
        public MenuReMakeEventArgs()
        {
        }
    }
}
