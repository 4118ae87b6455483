/*
 * Holds the gothic and mincho font name lists in a single shared instance and hands out a name
 * only if an installed font family has exactly that name. The first GetInstance call runs the
 * private constructor, which fills both collections through FontInfoCollection.SelectFontInfo.
 * Later calls reuse the same lists, so later table changes are not picked up by this instance. The
 * parameterless getters ask for the first entry of each list.
 */
using System;
using jp.co.braravel.VBUtil;
using jp.co.braravel.KibanSystemCommon;
using System.Drawing;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// KibanFont の概要の説明です。
    /// </summary>
    public class KibanFont
    {
        /// <summary>
        /// 自クラスインスタンス
        /// </summary>
        protected static KibanFont m_instance = null;

        // メインＤＢコントロールクラス
        protected DBControl m_dbcontrolKibanDB
            = DBControl.GetInstance();

        // ゴシックフォント情報
        protected FontInfoCollection m_fontinfoGothicFontName
            = new FontInfoCollection();

        // 明朝フォント情報
        protected FontInfoCollection m_fontinfoMintyoFontName
            = new FontInfoCollection();


        /// <summary>
        /// constructsor
        /// </summary>
        private KibanFont()
        {
            // Field initializers have already created both collections when these run, so the
            // lists are filled in place; an exception here propagates out of GetInstance and
            // leaves m_instance null.
            m_fontinfoGothicFontName.SelectFontInfo(FontInfo.FontType.GothicFont);
            m_fontinfoMintyoFontName.SelectFontInfo(FontInfo.FontType.MintyouFont);
        }


        /// <summary>
        /// インスタンス
        /// </summary>
        public static KibanFont GetInstance()
        {
            if (m_instance == null)
            {
                m_instance = new KibanFont();
            }
            return m_instance;
        }


        /// <summary>
        /// ゴシックフォント件数
        /// </summary>
        public int GothicFontCount
        {
            get
            {
                // Counts what was loaded at construction, whether or not those fonts are
                // installed.
                return m_fontinfoGothicFontName.Count;
            }
        }


        /// <summary>
        /// 明朝フォント件数
        /// </summary>
        public int MintyoFontCount
        {
            get
            {
                return m_fontinfoMintyoFontName.Count;
            }
        }


        /// <summary>
        /// ゴシックフォント名の取得
        /// </summary>
        /// <returns></returns>
        public string GetGothicFont()
        {
            try
            {
                return GetGothicFont(1);
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }


        /// <summary>
        /// ゴシックフォント名の取得
        /// </summary>
        /// <param name="intIndex">
        /// 取得するフォント情報のインデックス
        /// １始まり
        /// </param>
        /// <returns></returns>
        public string GetGothicFont(int intIndex)
        {
            try
            {
                // An empty list returns an empty string without scanning the installed fonts.
                int intFontCount = m_fontinfoGothicFontName.Count;
                if (intFontCount == 0)
                {
                    return "";
                }

                // The argument is one-based, so 1 maps to element 0, while 0, negatives or values
                // above the count fail the range check below and give an empty string.
                intIndex--;   // 配列にしたら１アジャストする
                if ((intIndex < intFontCount) && (intIndex > -1))
                {
                    // フォント名がシステムに入っているかどうか確認
                    foreach (FontFamily font in FontFamily.Families)
                    {
                        // The match is exact and case-sensitive against every installed family; if
                        // the stored name is not installed, the empty string is returned and no
                        // other entry is tried.
                        if (font.Name.Equals(((FontInfo)m_fontinfoGothicFontName[intIndex]).Name))
                        {
                            return ((FontInfo)m_fontinfoGothicFontName[intIndex]).Name;
                        }
                    }

                    intIndex++;
                }
                return "";
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

        /// <summary>
        /// 明朝フォント名の取得
        /// </summary>
        /// <returns></returns>
        public string GetMintyoFont()
        {
            try
            {
                return GetMintyoFont(1);
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

        /// <summary>
        /// 明朝フォント名の取得
        /// </summary>
        /// <param name="intIndex">
        /// 取得するフォント情報のインデックス
        /// １始まり
        /// </param>
        /// <returns></returns>
        public string GetMintyoFont(int intIndex)
        {
            try
            {
                int intFontCount = m_fontinfoMintyoFontName.Count;
                if (intFontCount == 0)
                {
                    return "";
                }

                // Example: with three mincho entries, 3 becomes 2 and passes the range check,
                // while 4 becomes 3 and fails it.
                intIndex--;     // 配列にしたら１アジャストする
                if ((intIndex < intFontCount) && (intIndex > -1))
                {
                    // フォント名がシステムに入っているかどうか確認
                    foreach (FontFamily font in FontFamily.Families)
                    {
                        // Same lookup as the gothic version, run against the mincho list.
                        if (font.Name.Equals(((FontInfo)m_fontinfoMintyoFontName[intIndex]).Name))
                        {
                            return ((FontInfo)m_fontinfoMintyoFontName[intIndex]).Name;
                        }
                    }

                    intIndex++;
                }
                return "";
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }
    }
}
