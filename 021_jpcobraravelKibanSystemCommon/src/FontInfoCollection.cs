/*
 * An ArrayList filled with font information through DataAccess_FontInfo by SelectFontInfo, which
 * turns a FontInfo.FontType into the text code that the data-access call takes.
 */
using System;
using System.Collections;

using jp.co.braravel.VBUtil;

namespace jp.co.braravel.KibanSystemCommon
{
	/// <summary>
	/// <para>フォント のコレクションクラス。</para>
	/// </summary>
	public class FontInfoCollection : ArrayList
	{
        /// <summary>
        /// Defaults to MintyouFont. SelectFontInfo uses its argument, not this property, so setting
        /// FontType does not change what is loaded.
        /// </summary>
        protected FontInfo.FontType m_FontType = FontInfo.FontType.MintyouFont;

        /// <summary>
        /// フォントの種類の情報を取得します。
        /// </summary>
		public FontInfo.FontType FontType
		{
			get { return m_FontType; }
			set
			{
				m_FontType = value;
			}
		}

		/// <summary>
		/// <para>フォントの情報を取得するコンストラクタです。</para>
		/// </summary>
		public FontInfoCollection()
		{
		}

        /// <summary>
        /// <para>FontInfo のデータを選択します。</para>
        /// </summary>
        /// <param name="targetFontType">取得 の元となるフォントの情報</param>
        /// <returns>データを取得できた場合は True 、取得できなかった場合は False を返します。</returns>
        public bool SelectFontInfo(FontInfo.FontType targetFontType)
        {
            int intEffectDataRows = 0;
            // The code sent is not the enum's own value: NoDefineFont (3) becomes "0", GothicFont
            // (2) becomes "1", MintyouFont (1) becomes "2", and any other value keeps this initial
            // "0".
            string stringFontType = "0";
            try
            {
                //引数=====================================				
                switch (targetFontType)
                {
                    case FontInfo.FontType.NoDefineFont:
                        stringFontType = "0";
                        break;
                    case FontInfo.FontType.GothicFont:
                        stringFontType = "1";
                        break;
                    case FontInfo.FontType.MintyouFont:
                        stringFontType = "2";
                        break;
                }
                //==========================================

                //該当データをデータベースから取得
                intEffectDataRows = DataAccess_FontInfo.SelectFontInfoCollection(stringFontType, this);
                // Zero rows gives false; any other count gives true.
                if (intEffectDataRows == 0)
                {
                    return false;
                }
                else
                {
                    return true;
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
	}
}
