/*
 * Converts between eight-character year-month-day strings and DateTime values, and the data-access
 * classes use it to map their date columns.
 */
using System;
using jp.co.braravel.KibanSystemCommon;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// DateConvertUtil の概要の説明です。
    /// </summary>
    public class DateConvertUtil
    {
        /// <summary>
        /// 基盤システムの西暦８桁から.NETの日時に変換して返します
        /// </summary>
        /// <param name="stringTarget">変換対象の文字列</param>
        /// <returns></returns>
        public static DateTime ConvertToDateTime(string stringTarget)
        {
            try
            {
                // Null and empty strings both give the default DateTime rather than an error, so
                // blank date columns map to DateTime.MinValue.
                if (stringTarget == null)
                {
                    return new DateTime();
                }
                if (stringTarget.Length == 0)
                {
                    return new DateTime();
                }
                if (stringTarget.Length != 8)
                {
                    throw new NotSupportedStringForDateTimeException("変換対象の文字列が対応する西暦8桁の文字列ではありませんでした。");
                }

                // Characters 0-3 are the year, 4-5 the month and 6-7 the day; non-digits make
                // int.Parse throw FormatException, and an impossible month or day makes the
                // DateTime constructor throw ArgumentOutOfRangeException.
                return new DateTime(int.Parse(stringTarget.Substring(0, 4)), int.Parse(stringTarget.Substring(4, 2)), int.Parse(stringTarget.Substring(6, 2)));
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

        /// <summary>
        /// 載せ変えの際に .NETの日時から基盤システムの日時(西暦８桁)へ変換します
        /// </summary>
        /// <param name="dateTimeTarget"></param>
        /// <returns></returns>
        public static string ConvertToString(DateTime dateTimeTarget)
        {
            try
            {
                // Each part is zero-padded, so a month of 3 becomes "03" and the result is always
                // eight characters for years 1 to 9999.
                return 
                    dateTimeTarget.Year.ToString().PadLeft(4, '0') 
                    + dateTimeTarget.Month.ToString().PadLeft(2, '0') 
                    + dateTimeTarget.Day.ToString().PadLeft(2, '0');
            }
            catch (System.Exception exe)
            {
                throw exe;
            }
        }

    }
}
