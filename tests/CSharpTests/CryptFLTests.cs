/*
 * Checks three things about the encryption classes: each mode decodes what it encoded, file
 * decoding in the TRIPLEDES mode returns false, and a key file with the wrong check sum is
 * refused. Key files are built as temp files and deleted after each test.
 */
using System;
using System.IO;
using jp.co.braravel;
using Xunit;

public class CryptFLTests
{
    // SSKEY.DAT の形式: 偶数位置のバイトの和が1574、奇数位置のバイトが鍵（最後の1バイトは読まない）
    static string MakeKeyFile(int sum)
    {
        // Nine even positions run from 0 to 16. Eight of them are 175 and index 16 takes the rest:
        // with sum 1574 it is 1574 - 1400 = 174, so the even bytes add up to sum. Index 17 stays
        // 0.
        byte[] bytes = new byte[18];
        for (int i = 0; i < 17; i += 2) bytes[i] = 175;
        bytes[16] = (byte)(sum - 8 * 175);
        // Odd positions 1 to 15 get 0x31 + i, giving eight distinct key bytes.
        for (int i = 1; i < 17; i += 2) bytes[i] = (byte)(0x31 + i);
        string path = Path.GetTempFileName();
        File.WriteAllBytes(path, bytes);
        return path;
    }

    [Fact]
    public void EachCallerTypeDecodesWhatItEncoded()
    {
        string key = MakeKeyFile(1574);
        try
        {
            const string xml = "<LoginInfo HojinCD=\"001\" PassWord=\"パス\" />";
            CryptFLSSKey crypt = new CryptFLSSKey();
            foreach (CryptFLSSKey.CryptFLType type in new[] { CryptFLSSKey.CryptFLType.Normal, CryptFLSSKey.CryptFLType.SkipChar, CryptFLSSKey.CryptFLType.String })
            {
                string encoded = crypt.Encode(xml, key, type);
                Assert.NotEqual(xml, encoded);
                Assert.Equal(xml, crypt.Decode(encoded, key, type));
            }
            // 020 Main.vb reads LoginInfo.DAT, written by 019 with String, through the two-argument Decode.
            Assert.Equal(xml, crypt.Decode(crypt.Encode(xml, key, CryptFLSSKey.CryptFLType.String), key));

            // 008 decodes a licence code with the module name as a key string.
            CryptFL.CryptFL licence = new CryptFL.CryptFL();
            string code = licence.Encode("MACHINE01", "Grid", CryptFL.CryptFL.CryptFLType.FreeFormat);
            Assert.Equal("MACHINE01", licence.Decode(code, "Grid", CryptFL.CryptFL.CryptFLType.FreeFormat));
            // A different key string must make Decode throw rather than return other text.
            Assert.ThrowsAny<Exception>(() => licence.Decode(code, "Other", CryptFL.CryptFL.CryptFLType.FreeFormat));
        }
        finally
        {
            File.Delete(key);
        }
    }

    [Fact]
    public void FileDecodeOfATypeOtherThanDESReportsFailure()
    {
        string input = Path.GetTempFileName();
        try
        {
            Assert.False(new CryptFLString().Decode(input, input + ".out", "key", CryptFLString.CryptFLType.TRIPLEDES));
            Assert.False(new CryptFLSSKey().Decode(input, input + ".out", input, CryptFLSSKey.CryptFLType.TRIPLEDES));
            Assert.False(new jp.co.braravel.Crypt().Decode(input, input + ".out", "key", jp.co.braravel.Crypt.CryptType.TRIPLEDES));
        }
        finally
        {
            File.Delete(input);
        }
    }

    [Fact]
    public void KeyFileWithWrongSumIsRefused()
    {
        // 1573 sets index 16 to 173, one short of the required sum.
        string key = MakeKeyFile(1573);
        try
        {
            Assert.ThrowsAny<Exception>(() => new CryptFLSSKey().Encode("abc", key, CryptFLSSKey.CryptFLType.Normal));
        }
        finally
        {
            File.Delete(key);
        }
    }
}
