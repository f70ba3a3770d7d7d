/*
 * Encrypts a string with DES into Base64 text and decrypts it back, and derives SHA-1 based keys
 * and password hashes. pack and unpack share the same key rule, the UTF-8 bytes of the first eight
 * characters of the key string, and use either a fixed default IV or one the caller supplies. A
 * round trip only succeeds when both calls get the same key and IV. ByteList lets COM callers, who
 * only see the overloads marked visible, build an IV byte by byte.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Security.Cryptography;
using System.IO;
using System.Runtime.InteropServices;

namespace QueryExPlus
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [CLSCompliant(true)]
    public class Crpthlp
    {
        public const string KEY = "PLACEHOLDER_KEY";

        // There is a predefined value, which will be used, if you do not define the initialisation vector  
        private static byte[] _internalIV = new byte[] { 0x21, 0x43, 0x51, 0x88, 0x99, 0xbb, 0xcd, 0xef };

        [ComVisible(false)]
        public void CreateKey(string pwd, ref byte[] resultKey)
        {            
            // The buffer starts zero-filled, so a password shorter than eight characters is padded
            // with zeros; for example, "abc" gives the bytes a, b, c, 0, 0, 0, 0, 0.
            byte[] tempKey = new byte[8];

            //Convert the key to an array of bytes.
            System.Text.ASCIIEncoding encoder = new System.Text.ASCIIEncoding();

            int i = 0;
            encoder.GetBytes(pwd, i, Math.Min(pwd.Length, tempKey.Length), tempKey, i);

            // The 20-byte SHA-1 hash is cut down to its first eight bytes, the DES key size, so
            // resultKey must already hold at least eight bytes.
            SHA1CryptoServiceProvider sha1 = new SHA1CryptoServiceProvider();
            byte[] hash = sha1.ComputeHash(tempKey);
            for (i = 0; i <= 7; i++)
                resultKey[i] = hash[i];
        }

        [ComVisible(false)]
        public string CreatePwHash(string pwd)
        {
            // The password is hashed as UTF-16 bytes, so the same text hashed with another
            // encoding gives a different Base64 result.
            System.Text.UnicodeEncoding encoder = new UnicodeEncoding();
            byte[] stringBytes = encoder.GetBytes(pwd);
            SHA1Managed sha1 = new SHA1Managed();
            byte[] hashBytes = sha1.ComputeHash(stringBytes);

            return Convert.ToBase64String(hashBytes);
        }

        [ComVisible(true)]
        public string unpack(string bas64str, string k, ByteList iv)
        {
            // Unwraps the COM-built list into a plain array and reuses the array overload.
            return unpack(bas64str, k, iv.ToArray);
        }

        [ComVisible(false)]
        public string unpack(string bas64str, string k)
        {
            return unpack(bas64str, k, _internalIV);
        }

        [ComVisible(false)]
        public string unpack(string bas64str, string k, byte[] iv)
        {
            byte[] buf_in = new byte[bas64str.Length + 1];
            try
            {
                // A key shorter than eight characters makes Substring throw, and non-ASCII
                // characters can yield more than eight bytes, which the provider rejects; the
                // catch turns both cases into an empty string.
                byte[] buf_key = System.Text.Encoding.UTF8.GetBytes(k.Substring(0, 8));
                DESCryptoServiceProvider prov_des = new DESCryptoServiceProvider();
                buf_in = Convert.FromBase64String(bas64str);
                MemoryStream memstream = new MemoryStream();
                CryptoStream cryptstream = new CryptoStream(memstream, prov_des.CreateDecryptor(buf_key, iv),
                    CryptoStreamMode.Write);

                cryptstream.Write(buf_in, 0, buf_in.Length);
                // Flushing decrypts the last block and strips its padding, so a wrong key or IV
                // usually fails here and also ends in the catch.
                cryptstream.FlushFinalBlock();

                System.Text.Encoding enc = Encoding.UTF8;

                return enc.GetString(memstream.ToArray());
            }
            catch (Exception)
            {
                //value illegal, return empty string
                return String.Empty;
            }
        }

        [ComVisible(false)]
        public string pack(string v, string k)
        {
            return pack(v, k, _internalIV);
        }
        
        [ComVisible(true)]
        public string pack(string v, string k, ByteList iv)
        {
            return pack(v, k, iv.ToArray);
        }

        [ComVisible(false)]
        public string pack(string v, string k, byte[] iv)
        {
            try
            {
                byte[] buf_key = System.Text.Encoding.UTF8.GetBytes(k.Substring(0, 8));
                DESCryptoServiceProvider prov_des = new DESCryptoServiceProvider();
                byte[] buf_in = System.Text.Encoding.UTF8.GetBytes(v);
                MemoryStream memstream = new MemoryStream();
                CryptoStream cryptstream = new CryptoStream(memstream, prov_des.CreateEncryptor(buf_key, iv),
                    CryptoStreamMode.Write);

                cryptstream.Write(buf_in, 0, buf_in.Length);
                // Padding rounds the ciphertext up to whole 8-byte blocks, and a full extra block
                // is added when the input is already aligned; 5 bytes of input become 8 bytes and
                // 12 Base64 characters, while 8 bytes become 16 bytes and 24 characters.
                cryptstream.FlushFinalBlock();

                return Convert.ToBase64String(memstream.ToArray());
            }
            catch (Exception)
            {
                return String.Empty;
           }
        }
    }


    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.AutoDual)]
    [CLSCompliant(true)]
    public class ByteList
    {
        private List<byte> _list = new List<byte>();

        [ComVisible(true)]
        public void Add(byte b)
        {
            _list.Add(b);
        }

        [ComVisible(true)]
        public void Add(short byteNum)
        {
            // Convert.ToByte throws for values outside 0 to 255 instead of wrapping them.
            byte b = Convert.ToByte(byteNum);
            _list.Add(b);
        }

        [ComVisible(false)]
        internal byte[] ToArray
        {
            get
            {
                // Each read of this property returns a new copy of the bytes gathered so far.
                return _list.ToArray();
            }
        }
    }
}
