/*
 * Offers the same DES encryption and decryption of strings, byte arrays and files as CryptFL, with
 * Key and IV built from a key file that DecodeKey validates by summing its even-position bytes.
 * Its type enum adds Normal, SkipChar and String as aliases of DES, so each of them follows the
 * DES branches. There is no FreeFormat route; the key argument is always a file path. Each public
 * overload calls a private EncodeDES or DecodeDES, which loads the key through DecodeKey before
 * setting up the provider.
 */
namespace jp.co.braravel {
    using System;
    using System.IO;
    using System.Security.Cryptography;
    using System.Text;

    public partial class CryptFLSSKey {

        /**********************************************/
        //暗号化
        /**********************************************/
        public enum CryptFLType {
	        /// <summary>
	        /// DES has the value 0, the only value the overloads here test for; TRIPLEDES takes 1.
	        /// </summary>
	        DES,
            TRIPLEDES,
            // 呼び出し側の種別名：どれもDESで暗号化する
            Normal = DES,
            /// <summary>
            /// These aliases share the value of DES, so cryptType == CryptFLType.DES is true for
            /// Normal, SkipChar and String alike, and at run time the names cannot be told apart.
            /// </summary>
            SkipChar = DES,
            String = DES
        }

        /**********************************************/
        /*文字列暗号化（DES）	引数：文字列、KEYファイルパス*/
        /**********************************************/
        public String Encode(String stringDecodeData,  String stringKeyFilePath,  CryptFLType cryptType) {
            // For a type whose value is not that of DES nothing is written, so the result is an
            // empty string.
            System.IO.MemoryStream msTemp = new System.IO.MemoryStream();
            //DES暗号化
            if (cryptType == CryptFLType.DES){
                // The returned stream is already closed; ToArray below still reads a closed
                // MemoryStream.
                msTemp = EncodeDES(stringDecodeData, stringKeyFilePath);
            }
            byte[] msBytes = msTemp.ToArray();
            msTemp.Close();
            // Example: 3 bytes of UTF-8 text pad to one 8-byte block, which becomes 12 Base64
            // characters.
            return Convert.ToBase64String(msBytes);
        }
        /**********************************************/
        //ファイル暗号化	引数：平文、暗号化後ファイル名、KEYファイルパス
        /**********************************************/
        public bool Encode(string stringDecodeDataFileName, string stringOutputFileName, string stringKeyFilePath, CryptFLType crypttype) {
            // Both an exception and a non-DES type end as false.
            try {
                bool rRet = false;
                //DES暗号化
                if (crypttype == CryptFLType.DES){
                    rRet = EncodeDES(stringDecodeDataFileName, stringOutputFileName, stringKeyFilePath);
                }
                return rRet;
            }
            catch  {
                return false;
            }
        }

        /**********************************************/
        /*ファイル暗号化（DES）	引数：ファイル名、暗号化後ファイル、KEYファイルパス*/
        /**********************************************/
        bool EncodeDES(String stringDecodeDataFileName, String stringOutputFileName, String stringKeyFilePath) {
            //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
            try {
                // The input file is read whole and closed before the output file is created with
                // FileMode.Create.
                FileStream fsRead = new FileStream(stringDecodeDataFileName,FileMode.Open, FileAccess.Read );
                byte[] bytIn = new byte[fsRead.Length];
                fsRead.Read(bytIn, 0, bytIn.Length);
                fsRead.Close();
                DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
                // A missing key file, or one whose even-position bytes do not sum to 1574, gives
                // null here.
                byte[] bytKey = DecodeKey(stringKeyFilePath);
                // Key and IV are taken from the same key bytes at the provider's 8-byte lengths,
                // so the key file alone fixes both.
                oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
                oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
                FileStream fsOut = new FileStream(stringOutputFileName, FileMode.Create,  FileAccess.Write);
                ICryptoTransform transform = oEncodeProvider.CreateEncryptor();
                CryptoStream outStreamDecrypted = new CryptoStream(fsOut, transform, CryptoStreamMode.Write);
                outStreamDecrypted.Write(bytIn, 0, bytIn.Length);
                // Closing the CryptoStream writes the final padded block and closes fsOut with it.
                outStreamDecrypted.Close();
                fsOut.Close();
                return true;
            }
            catch  {
                return false;
            }
        }

        /**********************************************/
        /*文字列暗号化（DES）	引数：文字列、KEYファイルパス*/
        /**********************************************/
        System.IO.MemoryStream EncodeDES(String stringDecodeData, String stringKeyFilePath) {
            // UTF-8 here pairs with the UTF-8 StreamReader in the string DecodeDES overloads.
            byte[] bytIn = System.Text.Encoding.UTF8.GetBytes(stringDecodeData);
            //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
            DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
	        byte[] bytKey = DecodeKey(stringKeyFilePath);
	        oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
	        oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
	        System.IO.MemoryStream outStream = new System.IO.MemoryStream();
            ICryptoTransform transform = oEncodeProvider.CreateEncryptor();
            CryptoStream outStreamDecrypted = new CryptoStream(outStream, transform, CryptoStreamMode.Write);
            outStreamDecrypted.Write(bytIn, 0, bytIn.Length);
            // FlushFinalBlock emits the padded last block before Close, which also closes
            // outStream.
            outStreamDecrypted.FlushFinalBlock();
            outStreamDecrypted.Close();
	        return outStream;
        }

        /**********************************************/
        //復号化
        /**********************************************/
        public String Decode(String stringEncodeData, String stringKeyFilePath, CryptFLType cryptType) {
            // Empty string is the result for any type without a branch.
            String stringDecode = "";
            if (cryptType == CryptFLType.DES) {
                stringDecode = DecodeDES(stringEncodeData, stringKeyFilePath);
            }
            return stringDecode;
        }
        /**********************************************/
        public String Decode(Byte[] bytesEncodeData,  String stringKeyFilePath, CryptFLType cryptType) {
            String stringDecode = "";
            if (cryptType == CryptFLType.DES) {
                // The bytes are raw ciphertext, with no Base64 layer to remove.
                stringDecode = DecodeDES(bytesEncodeData, stringKeyFilePath);
            }
            return stringDecode;
        }
        /**********************************************/
        public bool Decode(string stringEncodeFileName, string stringOutputFileName, string stringKeyFilePath, CryptFLType crypttype) {
            // True only when DecodeDES returns without throwing; any exception, such as a missing
            // input file, gives false.
            try {
                if (crypttype == CryptFLType.DES) {
                    DecodeDES(stringEncodeFileName, stringOutputFileName, stringKeyFilePath);
                    return true;
                }
                return false;
            }
            catch  {
                return false;
            }
        }

        /**********************************************/
        /*ファイル復号化（DES）	引数：暗号化ファイル名、復号化後ファイル、KEYファイルパス*/
        /**********************************************/
        void DecodeDES(String stringEncodeFileName, string stringOutputFileName, string stringKeyFilePath) {
            // No exception is caught here; the public file Decode turns failures into false.
            DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
            byte[] byteKey = DecodeKey(stringKeyFilePath);
            oEncodeProvider.Key = ResizebyteOldArray(byteKey, oEncodeProvider.Key.Length);
            oEncodeProvider.IV = ResizebyteOldArray(byteKey, oEncodeProvider.IV.Length);
            //FileStreamを開きます
            FileStream fsRead = new FileStream(stringEncodeFileName, FileMode.Open, FileAccess.Read);
            ICryptoTransform transform = oEncodeProvider.CreateDecryptor();
            //暗号化されたFileStreamから読み込む入力ストリームを作成 
            CryptoStream outStreamDecrypted = new CryptoStream(fsRead, transform, CryptoStreamMode.Read);
            //出力ストリームを作成
            FileStream fsWrite = new FileStream(stringOutputFileName, FileMode.Create, FileAccess.Write);
            // Copies plaintext in 256-byte chunks until Read returns 0 at the end of the decrypted
            // data.
            int nSize = 256;
            byte[] byteBuff = new byte[nSize];
            int nReadLen;
            while ((nReadLen = outStreamDecrypted.Read(byteBuff, 0, byteBuff.Length)) > 0) {
                fsWrite.Write(byteBuff, 0, nReadLen);
            }
            //ストリームを閉じる
            outStreamDecrypted.Close();
            fsRead.Close();
            // Closing fsWrite flushes the last plaintext to the output file.
            fsWrite.Close();
        }

        /**********************************************/
        /*文字列復号化（DES）	引数：文字列、KEYファイルパス*/
        /**********************************************/
        String DecodeDES(String stringEncodeData, String stringKeyFilePath) {
	        //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
	        DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
	        // The key file must be the same one used for encryption, since it alone sets both Key
	        // and IV.
	        byte[] bytKey = DecodeKey(stringKeyFilePath);
	        oEncodeProvider.Key = ResizebyteOldArray(bytKey, oEncodeProvider.Key.Length);
	        oEncodeProvider.IV = ResizebyteOldArray(bytKey, oEncodeProvider.IV.Length);
	        //暗号化されたデータを配列に読み込む
	        byte[] bytEncodeData = Convert.FromBase64String(stringEncodeData);
	        // Text that is not valid Base64 makes FromBase64String above throw FormatException,
	        // which the public string Decode does not catch.
	        MemoryStream msRead = new MemoryStream(bytEncodeData);

	        ICryptoTransform transform = oEncodeProvider.CreateDecryptor();
	        //暗号化された配列から読み込む入力ストリームを作成
	        CryptoStream outStreamDecrypted = new CryptoStream(msRead, transform, CryptoStreamMode.Read );

	        //入力ストリームからすべてのデータを読込み、文字列に格納する
	        StreamReader usReader = new StreamReader(outStreamDecrypted, System.Text.Encoding.UTF8);
	        // ReadToEnd decodes all plaintext as UTF-8, matching the encoding used by Encode.
	        String stringData = usReader.ReadToEnd();
	        //ストリームを閉じる
	        usReader.Close();
	        outStreamDecrypted.Close();
	        msRead.Close();
	        return stringData;
        }

        /**********************************************/
        /*文字列復号化（DES）	引数：データ　配列、KEYファイルパス*/
        /**********************************************/
        String DecodeDES(byte[] bytesEncodeData, String stringKeyFilePath) {
            //デフォルトの暗号化プロバイダを取得し、共通鍵の値を設定する
            DESCryptoServiceProvider oEncodeProvider = new DESCryptoServiceProvider();
	        // Same key setup as the Base64 overload, but the ciphertext is already bytes.
	        byte[] byteKey = DecodeKey(stringKeyFilePath);
	        oEncodeProvider.Key = ResizebyteOldArray(byteKey, oEncodeProvider.Key.Length);
	        oEncodeProvider.IV = ResizebyteOldArray(byteKey, oEncodeProvider.IV.Length);
	        //暗号化されたデータを配列に読み込む
	        MemoryStream msRead = new MemoryStream(bytesEncodeData);
	        ICryptoTransform transform = oEncodeProvider.CreateDecryptor();
	        //暗号化された配列から読み込む入力ストリームを作成
	        CryptoStream outStreamDecrypted = new CryptoStream(msRead, transform, CryptoStreamMode.Read);
	        //入力ストリームからすべてのデータを読込み、文字列に格納する
	        StreamReader usReader = new StreamReader(outStreamDecrypted, System.Text.Encoding.UTF8);
	        String stringdata = usReader.ReadToEnd();
	        //ストリームを閉じる
	        usReader.Close();
	        outStreamDecrypted.Close();
            msRead.Close();
	        return stringdata;
        }

        /*********************************************/
        /* データ変換（KEY)*/
        /*********************************************/
        byte[] DecodeKey(byte[] byteKey) {
	        // Even-position bytes are summed and must total 1574; odd-position bytes are copied
	        // out as the key; the last byte is skipped.
	        try {
                long lLength = 0;
                long lCount = 0;
                if ((byteKey.Length - 1) == 0) {
                    // One-byte file: Math.Round(0.5) rounds to even, giving 0 and a one-element
                    // array.
                    lLength = (long)System.Math.Round((double)(byteKey.Length / 2d));
                }
                else {
                    // Example: an 11-byte file gives 5 and a 6-element array with element 5 left
                    // zero; a 12-byte file gives Math.Round(5.5) = 6 and a 7-element array, and
                    // since the loop still copies only 5 odd bytes, elements 5 and 6 stay zero.
                    lLength = (long)System.Math.Round((double)((byteKey.Length - 1) / 2d));
                }
                byte[] byteDecodeKey = new byte[(int)lLength + 1];
		        int nCount = 0;
		        // The loop ends at Length - 2, so the last file byte is read but never used.
		        for (int i = 0, loopTo = byteKey.Length - 2; i <= loopTo; i++){
			        if ((i % 2) == 0) {
                        lCount += byteKey[i];
			        }
			        else {
				        byteDecodeKey[nCount]= byteKey[i];
				        nCount += 1;
			        }
		        }
		        // Only an exact total of 1574 returns the key; any other sum returns null.
		        if (lCount == 1574) {
			        return byteDecodeKey;
		        }
		        else {
			        return null;
                }
	        }
	        catch (Exception ex) {
		        throw ex;
            }
        }

        /*********************************************/
        /* データ変換（KEY)*/
        /*********************************************/
        byte[] DecodeKey(String stringKeyFilePath) {
            FileStream fsIn = null;
	        try {
		        // A missing file returns null rather than throwing.
		        if (!File.Exists(stringKeyFilePath)) {
			        return null;
                }
		        fsIn = new FileStream(stringKeyFilePath, FileMode.Open, FileAccess.Read);
		        // The buffer covers the whole file length before the layout check.
		        byte[] byteKey = new byte[(int)(fsIn.Length - 1L) + 1];
		        fsIn.Read(byteKey, 0, byteKey.Length);
		        return DecodeKey(byteKey);
	        }
	        catch (Exception ex) {
		        throw ex;
	        }
	        finally {
		        if (fsIn != null) {
			        // The file is closed whether reading and checking succeed or throw.
			        fsIn.Close();
		        }
	        }
        }

     }

}
