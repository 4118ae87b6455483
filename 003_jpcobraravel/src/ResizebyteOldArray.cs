/*
 * Resizes a byte array to nLength with Array.Resize, padding added bytes with zero or dropping
 * extra ones.
 */
namespace jp.co.braravel
{
    public partial class Crypt
    {
        /// <summary>
        /// 配列を指定長に詰め直す（不足分は0）
        /// </summary>
        static byte[] ResizebyteOldArray(byte[] byteOldArray, int nLength)
        {
            System.Array.Resize(ref byteOldArray, nLength);
            return byteOldArray;
        }
    }
}
