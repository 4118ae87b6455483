/*
 * Repeats the byte-array resize helper in three classes, and adds a two-argument Decode that
 * passes CryptFLType.String to the three-argument overload. Each helper returns Array.Resize's
 * result: an array of nLength holding the old bytes, with zeros after them or with the bytes past
 * nLength dropped.
 */
namespace jp.co.braravel {
    using System;

    public partial class CryptFLSSKey {
        /**********************************************/
        //復号化	引数：文字列、KEYファイルパス（LoginInfo.DATの文字列）
        /**********************************************/
        public String Decode(String stringEncodeData, String stringKeyFilePath) {
            // The type is fixed to String, so callers of this overload get text rather than
            // choosing a type.
            return Decode(stringEncodeData, stringKeyFilePath, CryptFLType.String);
        }

        /*********************************************/
        /* 配列を指定長に詰め直す（不足分は0）*/
        /*********************************************/
        static byte[] ResizebyteOldArray(byte[] byteOldArray, int nLength) {
            // Only the local parameter is rebound, so the caller's variable still refers to the
            // old array; use the returned array.
            Array.Resize(ref byteOldArray, nLength);
            return byteOldArray;
        }
    }

    public partial class CryptFLString {
        static byte[] ResizebyteOldArray(byte[] byteOldArray, int nLength) {
            Array.Resize(ref byteOldArray, nLength);
            return byteOldArray;
        }
    }
}

namespace CryptFL {
    using System;

    public partial class CryptFL {
        static byte[] ResizebyteOldArray(byte[] byteOldArray, int nLength) {
            Array.Resize(ref byteOldArray, nLength);
            return byteOldArray;
        }
    }
}
