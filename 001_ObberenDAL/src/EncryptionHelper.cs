using System;
using System.IO;
using System.Security.Cryptography;
using System.Text;

namespace Obberen.DAL
{
    /// <summary>
    /// The encryption that EncryptExistingData applies to personal data (POPI). It is the same cipher
    /// as clEncryption.uEncryptString (Rijndael, CFB, the key cut or padded with "X" to 32 ASCII
    /// characters, the same IV), so that 002 decrypts with clEncryption what this class encrypted.
    /// </summary>
    public static class EncryptionHelper
    {
        #region Constants
        /// <summary>The key of the encrypted company data; 002's mSystemVariables.PL_EncryptKeyOwnership must equal it.</summary>
        public const string PL_EncryptKeyOwnership = "Obberen Accounting (c) 2023 NorreLio - All Rights Reserved";

        private static readonly byte[] bytIV = { 121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62 };
        #endregion

        #region Public Methods
        /// <summary>Encrypts the text (null characters removed) with the key and returns it as Base64.</summary>
        public static string EncryptString(string strText, string strKey)
        {
            byte[] bytValue = Encoding.UTF8.GetBytes(strText.Replace("\0", ""));
            string strKey32 = strKey.Length >= 32 ? strKey.Substring(0, 32) : strKey.PadRight(32, 'X');
            byte[] bytKey = Encoding.ASCII.GetBytes(strKey32);

            using (RijndaelManaged rijCipher = new RijndaelManaged { Mode = CipherMode.CFB })
            using (MemoryStream msEncoded = new MemoryStream())
            {
                using (CryptoStream csEncrypt = new CryptoStream(msEncoded, rijCipher.CreateEncryptor(bytKey, bytIV), CryptoStreamMode.Write))
                {
                    csEncrypt.Write(bytValue, 0, bytValue.Length);
                    csEncrypt.FlushFinalBlock();
                }
                return Convert.ToBase64String(msEncoded.ToArray());
            }
        }
        #endregion
    }
}
