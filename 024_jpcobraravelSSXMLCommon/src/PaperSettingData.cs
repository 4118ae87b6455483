/*
 * Looks up fixed paper dimensions in whole millimetres for each catalog entry and converts them to
 * millimetres, inches or pixels. The string overloads compare the text with the enum member names
 * and forward to the enum overloads. Each enum overload picks a millimetre value in one switch and
 * converts it in a second. The Height methods return the long side and the Width methods the short
 * side. TranceUnitSize applies the same conversion to any millimetre count but returns an int, and
 * since nothing is stored the calls can be made in any order.
 */
namespace jp.co.braravel.SSXMLCommon
{
    public class PaperSettingData
    {
        /// <summary>
        /// Custom has no case in either lookup switch, so it yields 0 in every unit, and the string
        /// overloads also return 0 for "Custom".
        /// </summary>
        public enum PaperSettingDataCatalog { ハガキ,A4,A3,B5,B4,B3,B5JIS,B4JIS,B3JIS,Custom }
        /// <summary>
        /// DPI is read only for pixcel; mm and inch ignore it.
        /// </summary>
        public enum SizeUnit { mm,inch,pixcel}

        /// <summary>
        /// The private constructor leaves the class usable only through its static methods.
        /// </summary>
        private PaperSettingData()
        { }

        /// <summary>
        /// 用紙の長さを取得する
        /// </summary>
        /// <param name="stringPaperType">用紙種別文字列</param>
        /// <param name="sizeUnit">サイズ単位(ミリ・インチ・ピクセル)</param>
        /// <param name="DPI">解像度(サイズ単位がピクセルの場合のみ使用)</param>
        /// <returns></returns>
        public static float GetPaperSettingDataHeight(string stringPaperType, SizeUnit sizeUnit, int DPI)
        {
            System.Single single = 0;
            // Matching uses string.Equals against each enum name, so it is exact and case
            // sensitive: "A4" matches, while "a4" or " A4" falls through every branch and returns
            // 0. A null stringPaperType throws NullReferenceException here.
            if (stringPaperType.Equals(PaperSettingDataCatalog.ハガキ.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.ハガキ, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.A4.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.A4, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.A3.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.A3, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B5.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.B5, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B4.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.B4, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B3.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.B3, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B5JIS.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.B5JIS, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B4JIS.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.B4JIS, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B3JIS.ToString()))
            {
                single = GetPaperSettingDataHeight(PaperSettingDataCatalog.B3JIS, sizeUnit, DPI);
            }
            // An unmatched name returns 0, the same value as a zero size.
            return single;
        }

        /// <summary>
        /// 指定されたミリの値とサイズ単位情報から指定されたサイズ単位のサイズを返します
        /// </summary>
        /// <param name="sizeUnit"></param>
        /// <param name="DPI"></param>
        /// <param name="intmm"></param>
        /// <returns></returns>
        public static int TranceUnitSize(SizeUnit sizeUnit, int DPI, int intmm)
        {
            float single = 0;
            switch (sizeUnit)
            {
                case SizeUnit.mm:
                    {
                        single = intmm;
                        break;
                    }
                case SizeUnit.inch:
                    {
                        // Inch is millimetres divided by 25.4, and the int cast at the return
                        // drops the fraction: 100 mm gives 3.937, returned as 3.
                        single = (float)(((float)intmm / (double)25.4));
                        break;
                    }
                case SizeUnit.pixcel:
                    {
                        // Pixel is millimetres / 25.4 * DPI, truncated: 100 mm at 300 DPI gives
                        // 1181.1, so 1181. A DPI of 0 gives 0.
                        single = (int)((double)intmm / 25.4 * (double)DPI);
                        break;
                    }
            }
            // A sizeUnit outside the three enum values leaves the result at 0.
            return (int)single;
        }

        /// <summary>
        /// 用紙の長辺を収得する
        /// </summary>
        /// <param name="PapaerType">用紙種別</param>
        /// <param name="sizeUnit">サイズ単位(ミリ・インチ・ピクセル)</param>
        /// <param name="DPI">解像度(サイズ単位がピクセルの場合のみ使用)</param>
        /// <returns></returns>
        public static float GetPaperSettingDataHeight(PaperSettingDataCatalog PapaerType, SizeUnit sizeUnit, int DPI)
        {
            // In this method width holds the long side in millimetres.
            int width = 0;
            System.Single single = 0;
            // The plain B entries and the JIS B entries carry different values, e.g. B5 is 250 mm
            // and B5JIS is 257 mm.
            switch (PapaerType)
            {
                case PaperSettingDataCatalog.ハガキ:
                    {
                        width = 148;            //148mm
                        break;
                    }
                case PaperSettingDataCatalog.A4:
                    {
                        width = 297;
                        break;
                    }
                case PaperSettingDataCatalog.A3:
                    {
                        width = 420;
                        break;
                    }
                case PaperSettingDataCatalog.B5:
                    {
                        width = 250;
                        break;
                    }
                case PaperSettingDataCatalog.B4:
                    {
                        width = 353;
                        break;
                    }
                case PaperSettingDataCatalog.B3:
                    {
                        width = 500;
                        break;
                    }
                case PaperSettingDataCatalog.B5JIS:
                    {
                        width = 257;
                        break;
                    }
                case PaperSettingDataCatalog.B4JIS:
                    {
                        width = 364;
                        break;
                    }
                case PaperSettingDataCatalog.B3JIS:
                    {
                        width = 515;
                        break;
                    }
            }

            // Inch keeps its fraction here, unlike TranceUnitSize: A4 gives 297 / 25.4 = 11.69.
            switch (sizeUnit)
            {
                case SizeUnit.mm:
                    {
                        single = width;
                        break;
                    }
                case SizeUnit.inch:
                    {
                        single = (float)(((float)width / (double)25.4));
                        break;
                    }
                case SizeUnit.pixcel:
                    {
                        // Pixel is truncated and then returned as a float: A4 at 300 DPI is
                        // 3507.87, so 3507.0.
                        single = (int)((float)(((float)width / (double)25.4 * (double)DPI)));
                        break;
                    }
            }
            // Custom, or any value without a case, returns 0 in every unit.
            return single;
        }

        /// <summary>
        ///  用紙の幅(短辺)を収得する
        /// </summary>
        /// <param name="stringPaperType">用紙種別文字列</param>
        /// <param name="sizeUnit">サイズ単位(ミリ・インチ・ピクセル)</param>
        /// <param name="DPI">解像度(サイズ単位がピクセルの場合のみ使用)</param>
        /// <returns></returns>
        public static float GetPaperSettingDataWidth(string stringPaperType, SizeUnit sizeUnit, int DPI)
        {
            System.Single single = 0;
            // Same exact, case-sensitive matching as the height string overload; unknown or
            // "Custom" text returns 0, and null throws.
            if (stringPaperType.Equals(PaperSettingDataCatalog.ハガキ.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.ハガキ, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.A4.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.A4, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.A3.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.A3, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B5.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.B5, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B4.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.B4, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B3.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.B3, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B5JIS.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.B5JIS, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B4JIS.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.B4JIS, sizeUnit, DPI);
            }
            else if (stringPaperType.Equals(PaperSettingDataCatalog.B3JIS.ToString()))
            {
                single = GetPaperSettingDataWidth(PaperSettingDataCatalog.B3JIS, sizeUnit, DPI);
            }
            return single;
        }

        /// <summary>
        /// 用紙の幅(短辺)を収得する
        /// </summary>
        /// <param name="PapaerType">用紙種別</param>
        /// <param name="sizeUnit">サイズ単位(ミリ・インチ・ピクセル)</param>
        /// <param name="DPI">解像度(サイズ単位がピクセルの場合のみ使用)</param>
        /// <returns></returns>
        public static float GetPaperSettingDataWidth(PaperSettingDataCatalog PapaerType, SizeUnit sizeUnit, int DPI)
        {
            // In this method width holds the short side in millimetres.
            int width = 0;
            System.Single single = 0;
            // Each short side matches the long side of the next smaller entry in the same series,
            // e.g. A3 297 equals A4's long side and B4JIS 257 equals B5JIS's long side.
            switch (PapaerType)
            {
                case PaperSettingDataCatalog.ハガキ:
                    {
                        width = 100;
                        break;
                    }
                case PaperSettingDataCatalog.A4:
                    {
                        width = 210;
                        break;
                    }
                case PaperSettingDataCatalog.A3:
                    {
                        width = 297;
                        break;
                    }
                case PaperSettingDataCatalog.B5:
                    {
                        width = 176;
                        break;
                    }
                case PaperSettingDataCatalog.B4:
                    {
                        width = 250;
                        break;
                    }
                case PaperSettingDataCatalog.B3:
                    {
                        width = 353;
                        break;
                    }
                case PaperSettingDataCatalog.B5JIS:
                    {
                        width = 182;
                        break;
                    }
                case PaperSettingDataCatalog.B4JIS:
                    {
                        width = 257;
                        break;
                    }
                case PaperSettingDataCatalog.B3JIS:
                    {
                        width = 364;
                        break;
                    }
            }

            switch (sizeUnit)
            {
                case SizeUnit.mm:
                    {
                        single = width;
                        break;
                    }
                case SizeUnit.inch:
                    {
                        single = (float)(((float)width / (double)25.4));
                        break;
                    }
                case SizeUnit.pixcel:
                    {
                        // A4 at 300 DPI gives 210 / 25.4 * 300 = 2480.31, truncated to 2480.
                        single = (int)((float)(((float)width / (double)25.4 * (double)DPI)));
                        break;
                    }
            }
            return single;
        }
    }
}
