/*
 * Exception thrown by DateConvertUtil.ConvertToDateTime when a non-empty string is not eight
 * characters long.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// NotSupportedStringForDateTimeException の概要の説明です。
    /// </summary>
    public class NotSupportedStringForDateTimeException : System.Exception
    {
        public NotSupportedStringForDateTimeException(string Message)
            : base(Message)
        {
        }
    }
}
