/*
 * Event data for a forced close of the main database, carrying a description that starts as a
 * fixed Japanese message and can be replaced.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// 基盤メインＤＢクローズイベントの概要の説明です。
    /// </summary>
    public class MainDBCloseEventArgs : System.EventArgs
    {
        /// <summary>
        /// global
        /// </summary>
        protected string m_stringDescription =
            "強制的に基盤メインＤＢをクローズさせます。";

        /// <summary>
        /// 基盤メインＤＢクローズイベントの概要プロパティ
        /// </summary>
        public string Description
        {
            get
            {
                return m_stringDescription;
            }
            set
            {
                // The setter lets whoever raises the event replace the default text for that
                // event.
                m_stringDescription = value;
            }
        }

        /// <summary>
        /// constructor
        /// </summary>
        public MainDBCloseEventArgs()
        {
        }
    }
}
