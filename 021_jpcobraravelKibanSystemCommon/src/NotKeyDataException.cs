/*
 * Exception that carries a message plus the object it concerns, which handlers read back through
 * the read-only TargetData property.
 */
using System;

namespace jp.co.braravel.KibanSystemCommon
{
    /// <summary>
    /// NotKeyDataException の概要の説明です。
    /// </summary>
    public class NotKeyDataException : System.Exception
    {
        protected object m_objectTargetData = null;
        public NotKeyDataException(string Message, object objectTarget)
            : base(Message)
        {
            // Stored as given; null is accepted.
            m_objectTargetData = objectTarget;
        }

        public object TargetData
        {
            get
            {
                return m_objectTargetData;
            }
        }
    }
}
