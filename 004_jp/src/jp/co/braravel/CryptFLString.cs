/*
 * Encrypts and decrypts strings and files with DES, using a key passed as text instead of a key
 * file. The key text becomes UTF-8 bytes, and as in the key-file classes those same bytes feed
 * both Key and IV through ResizebyteOldArray; no sum check is made. String results are Base64
 * text, file results raw ciphertext, and each public overload calls a matching private EncodeDES
 * or DecodeDES. CryptFL sends its FreeFormat type here.
 */
namespace jp.co.braravel {
    using System;
    using System.IO;
    using System.Security.Cryptography;
    using System.Text;

    public partial class CryptFLString {

        /**********************************************/
        //暗号化
        /**********************************************/
        public enum CryptFLType {
	        DES,
            TRIPLEDES
        }

        /**********************************************/
        /*文字列暗号化（DES）	引数：文字列、KEY文字列*/
        /**********************************************/
        public String Encode(string stringDecodeData, string key, CryptFLType cryptType) {
            // A type other than DES leaves the stream empty and yields an empty string.
            System.IO.MemoryStream msTemp = new System.IO.MemoryStream();
            //DES暗号化
            if (cryptType == CryptFLType.DES){
                // EncodeDES returns the stream closed; ToArray still reads it.
                msTemp = EncodeDES(stringDecodeData, key);
            }
            byte[] msBytes = msTemp.ToArray();
            msTemp.Close();
            // Example: 10 bytes of UTF-8 text pad to 16 cipher bytes, which become 24 Base64
            // characters.
            return Convert.ToBase64String(msBytes);
        }
        /**********************************************/
        //ファイル暗号化	引数：平文、暗号化後ファイル名、KEY文字列
        /**********************************************/
        public bool Encode(string stringDecodeDataFileName, string stringOutputFileName, string key, CryptFLType crypttype) {
            // Exceptions and non-DES types both give false.
            try {
                bool rRet = false;
                //DES暗号化
                if (crypttype == CryptFLType.DES){
                    rRet = EncodeDES(stringDecodeDataFileName, stringOutputFileName, key);
                }
                return rRet;
            }
            catch  {
                return false;
            }
        }

        /**********************************************/
        /*ファイル暗号化（DES）	引数：ファイル名、暗号化後ファイル、KEY文字列*/
        /**********************************************/
        bool EncodeDES(String stringDecodeDataFileName, String stringOutputFileName, string key) {
            //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
            try {
                // The input file is read whole and closed before the output is created.
                FileStream fsRead = new FileStream(stringDecodeDataFileName,FileMode.Open, FileAccess.Read );
                byte[] bytIn = new byte[fsRead.Length];
                fsRead.Read(bytIn, 0, bytIn.Length);
                fsRead.Close();
                DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
                
                // The key text is used as raw UTF-8 bytes: "abc" gives 3 bytes and "é" gives 2,
                // which ResizebyteOldArray receives with the provider's 8-byte lengths; a null key
                // makes GetBytes throw, which the catch turns into false.
                byte[] bytKey = System.Text.Encoding.UTF8.GetBytes(key);
                oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
                oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
                FileStream fsOut = new FileStream(stringOutputFileName, FileMode.Create,  FileAccess.Write);
                ICryptoTransform transform = oEncodeProvider.CreateEncryptor();
                CryptoStream outStreamDecrypted = new CryptoStream(fsOut, transform, CryptoStreamMode.Write);
                outStreamDecrypted.Write(bytIn, 0, bytIn.Length);
                // Closing the CryptoStream writes the final padded block and closes fsOut.
                outStreamDecrypted.Close();
                fsOut.Close();
                return true;
            }
            catch  {
                return false;
            }
        }

        /**********************************************/
        /*文字列暗号化（DES）	引数：文字列、KEY文字列*/
        /**********************************************/
        System.IO.MemoryStream EncodeDES(String stringDecodeData, string key) {
            // UTF-8 here matches the UTF-8 StreamReader in the string DecodeDES.
            byte[] bytIn = System.Text.Encoding.UTF8.GetBytes(stringDecodeData);
            //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
            DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
            // A null key makes GetBytes throw ArgumentNullException, which neither this method nor
            // the string Encode catches.
            byte[] bytKey = System.Text.Encoding.UTF8.GetBytes(key);
	        oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
	        oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
	        System.IO.MemoryStream outStream = new System.IO.MemoryStream();
            ICryptoTransform transform = oEncodeProvider.CreateEncryptor();
            CryptoStream outStreamDecrypted = new CryptoStream(outStream, transform, CryptoStreamMode.Write);
            outStreamDecrypted.Write(bytIn, 0, bytIn.Length);
            // FlushFinalBlock writes the padded last block before Close also closes outStream.
            outStreamDecrypted.FlushFinalBlock();
            outStreamDecrypted.Close();
	        return outStream;
        }

        /**********************************************/
        //復号化
        /**********************************************/
        public String Decode(string str, string key, CryptFLType cryptType) {
            // Empty string is returned for any type other than DES.
            String stringDecode = "";
            if (cryptType == CryptFLType.DES) {
                stringDecode = DecodeDES(str, key);
            }
            return stringDecode;
        }

        /**********************************************/
        public bool Decode(string stringEncodeFileName, string stringOutputFileName, string key, CryptFLType crypttype) {
            // True only when DecodeDES returns without an exception.
            try {
                if (crypttype == CryptFLType.DES) {
                    DecodeDES(stringEncodeFileName, stringOutputFileName, key);
                    return true;
                }
                return false;
            }
            catch  {
                return false;
            }
        }

        /**********************************************/
        /*ファイル復号化（DES）	引数：暗号化ファイル名、復号化後ファイル、KEY文字列*/
        /**********************************************/
        void DecodeDES(String stringEncodeFileName, string stringOutputFileName, string key) {
            // Nothing is caught here; the public file Decode maps exceptions to false.
            DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
            // Decryption needs the exact key string used to encrypt; a change in case or
            // whitespace gives different bytes.
            byte[] bytKey = System.Text.Encoding.UTF8.GetBytes(key);
            oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
            oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
            //FileStreamを開きます
            FileStream fsRead = new FileStream(stringEncodeFileName, FileMode.Open, FileAccess.Read);
            ICryptoTransform transform = oEncodeProvider.CreateDecryptor();
            //暗号化されたFileStreamから読み込む入力ストリームを作成 
            CryptoStream outStreamDecrypted = new CryptoStream(fsRead, transform, CryptoStreamMode.Read);
            //出力ストリームを作成
            FileStream fsWrite = new FileStream(stringOutputFileName, FileMode.Create, FileAccess.Write);
            // Plaintext is copied in 256-byte chunks until Read returns 0.
            int nSize = 256;
            byte[] byteBuff = new byte[nSize];
            int nReadLen;
            while ((nReadLen = outStreamDecrypted.Read(byteBuff, 0, byteBuff.Length)) > 0) {
                fsWrite.Write(byteBuff, 0, nReadLen);
            }
            //ストリームを閉じる
            outStreamDecrypted.Close();
            fsRead.Close();
            // Closing fsWrite flushes the remaining plaintext to the output file.
            fsWrite.Close();
        }

        /**********************************************/
        /*文字列復号化（DES）	引数：文字列、KEY文字列*/
        /**********************************************/
        String DecodeDES(String stringEncodeData, string key) {
	        //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
	        DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
            // Key bytes come from the text just as in EncodeDES, so the same string restores the
            // same Key and IV.
            byte[] bytKey = System.Text.Encoding.UTF8.GetBytes(key);
            oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
	        oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
	        //暗号化されたデータを配列に読み込む
	        byte[] bytEncodeData = Convert.FromBase64String(stringEncodeData);
	        // Text that is not valid Base64 makes FromBase64String above throw FormatException,
	        // which the public Decode does not catch.
	        MemoryStream msRead = new MemoryStream(bytEncodeData);

	        ICryptoTransform transform = oEncodeProvider.CreateDecryptor();
	        //暗号化された配列から読み込む入力ストリームを作成
	        CryptoStream outStreamDecrypted = new CryptoStream(msRead, transform, CryptoStreamMode.Read );

	        //入力ストリームからすべてのデータを読込み、文字列に格納する
	        StreamReader usReader = new StreamReader(outStreamDecrypted, System.Text.Encoding.UTF8);
	        // ReadToEnd decodes the plaintext as UTF-8, the encoding used on the encrypting side.
	        String stringData = usReader.ReadToEnd();
	        //ストリームを閉じる
	        usReader.Close();
	        outStreamDecrypted.Close();
	        msRead.Close();
	        return stringData;
        }
    }
}
