/*
 * Event data for a forced open of the main database, with a settable description that defaults to
 * a fixed Japanese message.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// 基盤メインＤＢ取得イベントの概要の説明です。
	/// </summary>
	public class MainDBOpenEventArgs : System.EventArgs
	{
        /// <summary>
        /// Each new instance starts with this text until Description is set.
        /// </summary>
        protected string m_stringDescription =
            "強制的に基盤メインＤＢをオープンします。";

        /// <summary>
        /// 基盤メインＤＢ取得イベントの概要プロパティ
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
        /// constructor
        /// </summary>
		public MainDBOpenEventArgs()
		{
        }
	}
}
