/*
 * Encrypts and decrypts strings and files with DES. Callers use the public Encode and Decode
 * overloads and pick a CryptType, and each overload hands the work to a private DES routine. Every
 * DES routine turns the key string into UTF-8 bytes and passes them through ResizebyteOldArray to
 * get both the key and the IV, so decryption matches encryption only when given the same key
 * string. String ciphertext travels as Base64 text, and the file routines stream through a
 * CryptoStream from a source file into a newly created output file. No state is kept between
 * calls.
 */
using System;
using System.Text;

using System.Security;
using System.Security.Cryptography;
using System.IO;

namespace jp.co.braravel
{
    public partial class Crypt
    {

        /// <summary>
        /// 暗号化方法定義
        /// </summary>
        public enum CryptType
        { 
            DES,        //DES
            TRIPLEDES   //3重DES
        };

        /// <summary>
        /// Holds no state; each call builds its own provider and streams.
        /// </summary>
        public Crypt()
        {
        }

        /// <summary>
        /// 文字列を暗号化
        /// </summary>
        /// <param name="stringDecodeData">文字列</param>
        /// <param name="stringKey">キー</param>
        /// <param name="cryptType">暗号化Type</param>
        /// <returns></returns>
        public string Encode(string stringDecodeData, string stringKey, CryptType cryptType)
        {
            //※DESやTDEAは暗号化すると、文字列が含む場合があり文字列変換に耐えないので、Base64でエンコードする。
            System.IO.MemoryStream memoryStreamEncodeData = new System.IO.MemoryStream();
            switch (cryptType)
            {
                case CryptType.DES:
                    memoryStreamEncodeData = EncodeDES(stringDecodeData, stringKey);
                    break;
            }
            // MemoryStream.ToArray still works after the stream was closed together with the
            // CryptoStream in EncodeDES, so the ciphertext can be copied out here.
            byte[] byEncode = memoryStreamEncodeData.ToArray();
            memoryStreamEncodeData.Close();
            // For example, a 5-byte UTF-8 input is padded to one 8-byte DES block, which becomes a
            // 12-character Base64 string.
            return Convert.ToBase64String(byEncode); 
        }

        /// <summary>
        /// ファイルを暗号化
        /// </summary>
        /// <param name="stringDecodeDataFileName">暗号化対象のファイル名フルパス</param>
        /// <param name="stringOutputFileName">暗号化された出力ファイル名フルパス</param>
        /// <param name="stringKey">キー</param>
        /// <param name="crypttype">暗号化Type</param>
        /// <returns></returns>
        public bool Encode(string stringDecodeDataFileName, string stringOutputFileName, string stringKey, CryptType crypttype)
        {
            try
            {
                // Stays false unless the DES branch reports success, so a type with no branch here
                // returns false.
                bool b = false;
                switch (crypttype)
                {
                    case CryptType.DES:
                        b = EncodeDES(stringDecodeDataFileName, stringOutputFileName, stringKey);
                        break;
                }
                return b;
            }
            catch
            {
                // Any exception from the chosen routine becomes a false result and does not reach
                // the caller.
                return false;
            }
        }

        /// <summary>
        /// ファイルのDES暗号化処理
        /// </summary>
        /// <param name="stringDecodeDataFileName">暗号化対象のファイル名フルパス</param>
        /// <param name="stringOutputFileName">暗号化された出力ファイル名フルパス</param>
        /// <param name="stringKey">キー</param>
        /// <returns></returns>
        private bool EncodeDES(string stringDecodeDataFileName, string stringOutputFileName, string stringKey)
        {
            try
            {
                System.IO.FileStream fileStreamInputFile = new System.IO.FileStream(stringDecodeDataFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read);
                // The whole input file is held in memory, in an array sized from the stream length
                // before reading.
                byte[] byInput = new byte[fileStreamInputFile.Length];
                
                // Read is called once for the full length, and the bytes then go to the encryptor
                // in a single Write.
                fileStreamInputFile.Read(byInput, 0, byInput.Length);
                fileStreamInputFile.Close();

                DESCryptoServiceProvider cryptic = new DESCryptoServiceProvider();
                byte[] byKey = System.Text.Encoding.UTF8.GetBytes(stringKey);

                // DES takes an 8-byte key and an 8-byte IV. ResizebyteOldArray receives the same
                // UTF-8 key bytes for each, so the IV comes from the key string and is not
                // generated.
                cryptic.Key = ResizebyteOldArray(byKey, cryptic.Key.Length);
                cryptic.IV = ResizebyteOldArray(byKey, cryptic.IV.Length);

                // FileMode.Create overwrites an output file that already exists.
                System.IO.FileStream fileStreamOutputFile = new System.IO.FileStream(stringOutputFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write);

                ICryptoTransform iCryptTransform = cryptic.CreateEncryptor();
                CryptoStream cryptStream = new CryptoStream(fileStreamOutputFile, iCryptTransform, CryptoStreamMode.Write);

                cryptStream.Write(byInput, 0, byInput.Length);
                // Closing the CryptoStream writes the final padded block into the output file; the
                // ciphertext is complete only after this call.
                cryptStream.Close();
                fileStreamOutputFile.Close();
                return true;
            }
            catch
            {
                // Failures such as a missing input file or an unwritable output path come back as
                // false.
                return false;
            }
        }

        /// <summary>
        /// DES暗号化処理
        /// </summary>
        /// <param name="stringDecodeData">暗号化対象の文字列</param>
        /// <param name="stringKey">キー</param>
        /// <returns></returns>
        private MemoryStream EncodeDES(string stringDecodeData, string stringKey)
        {
            byte[] byInputData = Encoding.UTF8.GetBytes(stringDecodeData);
            
            DESCryptoServiceProvider cryptic = new DESCryptoServiceProvider();
            byte[] byKey = Encoding.UTF8.GetBytes(stringKey);

            cryptic.Key = ResizebyteOldArray(byKey, cryptic.Key.Length);
            cryptic.IV = ResizebyteOldArray(byKey, cryptic.IV.Length);

            MemoryStream memoryStreamOutputData = new MemoryStream();

            ICryptoTransform iCryptTransform = cryptic.CreateEncryptor();
            CryptoStream cryptStream = new CryptoStream(memoryStreamOutputData, iCryptTransform, CryptoStreamMode.Write);

            cryptStream.Write(byInputData, 0, byInputData.Length);
            // FlushFinalBlock pads the last block and writes it into the memory stream before
            // Close.
            cryptStream.FlushFinalBlock();
            cryptStream.Close();

            // The returned stream was closed along with the CryptoStream, so the caller can only
            // copy its bytes out with ToArray, as Encode does.
            return memoryStreamOutputData;
        }

        /// <summary>
        /// 文字列を複合化
        /// </summary>
        /// <param name="stringEncodeData">暗号化文字列</param>
        /// <param name="stringKey">キー</param>
        /// <param name="cryptType">暗号化Type</param>
        /// <returns></returns>
        public string Decode(string stringEncodeData, string stringKey, CryptType cryptType)
        {
            string stringOutput = "";
            switch (cryptType)
            {
                case CryptType.DES:
                    // This overload has no try block, so exceptions from DecodeDES, such as
                    // invalid Base64 or a failed padding check, reach the caller, unlike the file
                    // overloads.
                    stringOutput = DecodeDES(stringEncodeData, stringKey);
                    break;
            }
            return stringOutput;
        }

        /// <summary>
        /// ファイルを複合化
        /// </summary>
        /// <param name="stringEncodeFileName">暗号化対象のファイル名フルパス</param>
        /// <param name="stringOutputFileName">複合化された出力ファイル名フルパス</param>
        /// <param name="stringKey">キー</param>
        /// <param name="crypttype">暗号化Type</param>
        /// <returns></returns>
        public bool Decode(string stringEncodeFileName, string stringOutputFileName, string stringKey, CryptType crypttype)
        {
            try
            {
                switch (crypttype)
                {
                    case CryptType.DES:
                        // The file DecodeDES returns nothing, so success means it finished without
                        // throwing; any exception lands in the catch below and yields false.
                        DecodeDES(stringEncodeFileName, stringOutputFileName, stringKey);
                        return true;
                }
                return false;
            }
            catch
            {
                return false;
            }
        }

       /// <summary>
        /// ファイルのDES複合化処理
        /// </summary>
        /// <param name="stringEncodeFileName">暗号化対象のファイル名フルパス</param>
        /// <param name="stringOutputFileName">複合化された出力ファイル名フルパス</param>
        /// <param name="stringKey">キー</param>
        private void DecodeDES(string stringEncodeFileName, string stringOutputFileName, string stringKey)
        {
            DESCryptoServiceProvider cryptic = new DESCryptoServiceProvider();
            byte[] byKey = Encoding.UTF8.GetBytes(stringKey);

            cryptic.Key = ResizebyteOldArray(byKey, cryptic.Key.Length);
            cryptic.IV = ResizebyteOldArray(byKey, cryptic.IV.Length);

            // Decryption reads directly from the encrypted file instead of loading it whole as the
            // file encryption does.
            System.IO.FileStream fileStreamInputFile = new System.IO.FileStream(stringEncodeFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read);

            ICryptoTransform iCryptTransform = cryptic.CreateDecryptor();
            CryptoStream cryptStream = new CryptoStream(fileStreamInputFile, iCryptTransform, CryptoStreamMode.Read);
            System.IO.FileStream fileStreamOutputData = new System.IO.FileStream(stringOutputFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write);

            // Plaintext is copied through a 256-byte buffer until Read returns 0, which happens
            // after the CryptoStream has stripped the padding from the last block.
            byte[] buff = new byte[256];
            int len;

            while ((len = cryptStream.Read(buff, 0, buff.Length)) > 0)
            {
                fileStreamOutputData.Write(buff, 0, len);
            }

            cryptStream.Close();
            fileStreamInputFile.Close();
            fileStreamOutputData.Close();
        }

        /// <summary>
        /// DES複合化処理
        /// </summary>
        /// <param name="stringEncodeData">暗号化文字列</param>
        /// <param name="stringKey">キー</param>
        /// <returns></returns>
        private string DecodeDES(string stringEncodeData, string stringKey)
        {
            DESCryptoServiceProvider cryptic = new DESCryptoServiceProvider();
            byte[] byKey = Encoding.UTF8.GetBytes(stringKey);

            cryptic.Key = ResizebyteOldArray(byKey, cryptic.Key.Length);
            cryptic.IV = ResizebyteOldArray(byKey, cryptic.IV.Length);

            // FromBase64String reverses the Base64 step in Encode and throws FormatException on
            // text that is not valid Base64.
            byte[] byInputData = System.Convert.FromBase64String(stringEncodeData);
            System.IO.MemoryStream memoryStreamInputData = new System.IO.MemoryStream(byInputData);

            ICryptoTransform iCryptTransform = cryptic.CreateDecryptor();
            CryptoStream cryptStream = new CryptoStream(memoryStreamInputData, iCryptTransform, CryptoStreamMode.Read);
            // The decrypted bytes are read back as UTF-8, matching the encoding used by the string
            // EncodeDES, so a round trip with the same key returns the original string.
            StreamReader sr = new StreamReader(cryptStream, Encoding.UTF8);

            // With a different key, the padding check on the last block usually fails and a
            // CryptographicException is raised; neither this method nor Decode catches it.
            string stringOutputData = sr.ReadToEnd();
            sr.Close();
            cryptStream.Close();
            memoryStreamInputData.Close();

            return stringOutputData;
        }
    }
}
