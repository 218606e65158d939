/*
 * Turns text into upper-case hex of its DES encryption and back, using one built-in key that is
 * also the IV; Decrypt only reverses hex that Encrypt produced.
 */
using System;
using System.Security.Cryptography;
using System.Text;

namespace DBUtility
{
    public static class DESEncrypt
    {
        private const string sKey = "MCClubKy";

        /// <summary>DES-encrypts the text (UTF-8) and returns the bytes as upper-case hex.</summary>
        public static string Encrypt(string Text)
        {
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                // DES takes an 8-byte key, so sKey must stay eight ASCII characters.
                des.Key = Encoding.ASCII.GetBytes(sKey);
                des.IV = des.Key;
                byte[] input = Encoding.UTF8.GetBytes(Text);
                // The provider defaults to CBC with PKCS7 padding, so the output is a whole number
                // of 8-byte blocks: 3 input bytes give 8 bytes, or 16 hex characters.
                byte[] output = des.CreateEncryptor().TransformFinalBlock(input, 0, input.Length);
                StringBuilder ret = new StringBuilder();
                foreach (byte b in output)
                {
                    ret.AppendFormat("{0:X2}", b);
                }
                return ret.ToString();
            }
        }

        /// <summary>The text that Encrypt turned into the given hex.</summary>
        public static string Decrypt(string Text)
        {
            using (DESCryptoServiceProvider des = new DESCryptoServiceProvider())
            {
                des.Key = Encoding.ASCII.GetBytes(sKey);
                des.IV = des.Key;
                // Each byte comes from two hex digits, so an odd last digit is dropped; a non-hex
                // pair makes Convert.ToByte throw.
                byte[] input = new byte[Text.Length / 2];
                for (int i = 0; i < input.Length; i++)
                {
                    input[i] = Convert.ToByte(Text.Substring(i * 2, 2), 16);
                }
                return Encoding.UTF8.GetString(des.CreateDecryptor().TransformFinalBlock(input, 0, input.Length));
            }
        }
    }
}
