/*
 * Turns strings, XML documents and files into Base64 ciphertext and back using two schemes.
 * Rijndael with a 256-bit key and block, CBC mode and zero padding, sits behind EncryptRJ256 and
 * DecryptRJ256. The URL helpers choose the key and IV and then call those two methods. Triple DES
 * in ECB mode, keyed by the MD5 hash of a reordered passphrase, sits behind Encrypt and Decrypt.
 * The XML and file helpers route text through Encrypt and Decrypt using temporary files placed
 * next to the target path.
 */
using System;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Xml.Linq;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace CryptHelp4
{
    public class CryptoZ
    {

        /// <summary>
        /// Shared by Encrypt and Decrypt, which set Key and Mode before every transform, so neither
        /// setting depends on an earlier call.
        /// </summary>
        static TripleDESCryptoServiceProvider DES = new TripleDESCryptoServiceProvider();
        static MD5CryptoServiceProvider MD5 = new MD5CryptoServiceProvider();

        /// <summary>
        /// Hashes the ASCII bytes of value into 16 bytes, and a 16-byte Triple DES key selects the
        /// two-key variant. ASCII encoding turns any non-ASCII character into '?' before hashing.
        /// </summary>
        public static byte[] MD5Hash(string value)
        {
            return MD5.ComputeHash(System.Text.Encoding.ASCII.GetBytes(value));
        }

        /// <summary>
        /// Reverses EncryptRJ256. Key and IV must each encode to 32 ASCII bytes to match the
        /// 256-bit key and block sizes, or CreateDecryptor throws. Any failure, including bad
        /// Base64, returns the string "False" instead of throwing.
        /// </summary>
        public static string DecryptRJ256(string prm_key, string prm_iv, string prm_text_to_decrypt)
        {
            string EncryptStringToBytes_RJ256;
            try
            {
                string sEncryptedString = prm_text_to_decrypt;

                RijndaelManaged myRijndael = new RijndaelManaged();
                // Zero padding stores no length marker, so zero bytes are not stripped from the
                // end of the decrypted data.
                myRijndael.Padding = PaddingMode.Zeros;
                myRijndael.Mode = CipherMode.CBC;
                myRijndael.KeySize = 256;
                myRijndael.BlockSize = 256;

                byte[] key = System.Text.Encoding.ASCII.GetBytes(prm_key);
                byte[] IV = System.Text.Encoding.ASCII.GetBytes(prm_iv);

                ICryptoTransform decryptor = myRijndael.CreateDecryptor(key, IV);

                byte[] sEncrypted = Convert.FromBase64String(sEncryptedString);

                // The ciphertext length bounds the plaintext length. For example, 32 ciphertext
                // bytes give a 33-byte buffer, and bytes left unfilled stay zero and decode as NUL
                // characters in the result.
                byte[] fromEncrypt = new byte[sEncrypted.Length + 1];

                MemoryStream msDecrypt = new MemoryStream(sEncrypted);
                CryptoStream csDecrypt = new CryptoStream(msDecrypt, decryptor, CryptoStreamMode.Read);

                csDecrypt.Read(fromEncrypt, 0, fromEncrypt.Length);

                EncryptStringToBytes_RJ256 = System.Text.Encoding.ASCII.GetString(fromEncrypt);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                // Conversions.ToString(false) yields "False", and this text is what callers
                // receive on failure.
                EncryptStringToBytes_RJ256 = Conversions.ToString(false);
                ProjectData.ClearProjectError();
            }
            return EncryptStringToBytes_RJ256;
        }
        /// <summary>
        /// Encrypts the ASCII bytes of the text. Zero padding rounds the length up to a multiple of
        /// 32; for example, 5 bytes become 32 bytes, which is 44 Base64 characters. Key and IV
        /// follow the same rules as in DecryptRJ256, and any failure returns "False".
        /// </summary>
        public static string EncryptRJ256(string prm_key, string prm_iv, string prm_text_to_encrypt)
        {
            string EncryptStringToBytes_RJ256;

            try
            {
                string sToEncrypt = prm_text_to_encrypt;

                RijndaelManaged myRijndael = new RijndaelManaged();
                myRijndael.Padding = PaddingMode.Zeros;
                myRijndael.Mode = CipherMode.CBC;
                myRijndael.KeySize = 256;
                myRijndael.BlockSize = 256;

                byte[] encrypted;
                byte[] key = System.Text.Encoding.ASCII.GetBytes(prm_key);
                byte[] IV = System.Text.Encoding.ASCII.GetBytes(prm_iv);
                ICryptoTransform encryptor = myRijndael.CreateEncryptor(key, IV);

                using (MemoryStream msEncrypt = new MemoryStream())
                {
                    using (CryptoStream csEncrypt = new CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write))
                    {
                        encrypted = System.Text.Encoding.ASCII.GetBytes(sToEncrypt);
                        csEncrypt.Write(encrypted, 0, encrypted.Length);
                        // Writes the padded last block into the memory stream before ToArray reads
                        // it; without this call the final block would be missing from the array.
                        csEncrypt.FlushFinalBlock();


                        encrypted = msEncrypt.ToArray();
                    }
                }
                EncryptStringToBytes_RJ256 = Convert.ToBase64String(encrypted);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                EncryptStringToBytes_RJ256 = Conversions.ToString(false);
                ProjectData.ClearProjectError();
            }

            return EncryptStringToBytes_RJ256;
        }
        /// <summary>
        /// Uses the default key and IV unless sn is exactly 20 characters long. In that case key
        /// and IV become a fixed prefix plus sn, and the prefix must reorder to 12 characters to
        /// make the 32 bytes the cipher needs. Text encrypted by EncryptStringForUrl with issn true
        /// used the default key, so it must be decrypted with sn null or of another length.
        /// </summary>
        public static string DecryptStringFromUrl(string stringToDecript, string sn = null)
        {
            string key, phrase;
            key = Globals.StringHelper.UnObfuscateString("RIJNDAEL_KEY_PLACEHOLDER_32CHARS");
            phrase = Globals.StringHelper.UnObfuscateString("RIJNDAEL_IV__PLACEHOLDER_32CHARS");
            string Key_Int = null;
            if (sn != null)
            {
                Key_Int = sn;
            }
            if (Key_Int != null)
            {
                if (sn.Length == 20)
                {
                    key = Globals.StringHelper.UnObfuscateString("KEY_PREFIX12") + Key_Int;
                    phrase = Globals.StringHelper.UnObfuscateString("IV__PREFIX12") + Key_Int;
                }
            }

            return DecryptRJ256(key, phrase, stringToDecript);
        }
        /// <summary>
        /// Chooses the key the same way as DecryptStringFromUrl, except that issn true forces the
        /// default key and IV even when a 20-character sn is given.
        /// </summary>
        public static string EncryptStringForUrl(string stringToEncrypt, bool issn = false, string sn = null)
        {
            string key, phrase;
            key = Globals.StringHelper.UnObfuscateString("RIJNDAEL_KEY_PLACEHOLDER_32CHARS");
            phrase = Globals.StringHelper.UnObfuscateString("RIJNDAEL_IV__PLACEHOLDER_32CHARS");
            string Key_Int = null;
            if (sn != null)
            {
                Key_Int = sn;
            }
            if (issn == false)
            {
                if (Key_Int != null)
                {
                    if (Key_Int.Length == 20)
                    {
                        key = Globals.StringHelper.UnObfuscateString("KEY_PREFIX12") + Key_Int;
                        phrase = Globals.StringHelper.UnObfuscateString("IV__PREFIX12") + Key_Int;
                    }
                }
            }
            return EncryptRJ256(key, phrase, stringToEncrypt);
        }
        /// <summary>
        /// Encrypts the UTF-8 bytes of the text with the shared Triple DES provider and returns
        /// Base64. It has no try block, so failures such as null input propagate to the caller.
        /// </summary>
        public static string Encrypt(string stringToEncrypt)
        {
            
            StringInterleaver sObs = new StringInterleaver();
            
            DES.Key = MD5Hash(sObs.UnObfuscateString("TRIPLEDES_PASSPHRASE_PLACEHOLDER"));


            DES.Mode = CipherMode.ECB;
            byte[] Buffer = System.Text.Encoding.UTF8.GetBytes(stringToEncrypt);
            return Convert.ToBase64String(DES.CreateEncryptor().TransformFinalBlock(Buffer, 0, Buffer.Length));
        }

        /// <summary>
        /// Derives the same key as Encrypt. Bad Base64, a wrong key or invalid padding all produce
        /// null.
        /// </summary>
        public static string Decrypt(string encryptedString)
        {
            string TripleDecrypt;

            try
            {
                
                StringInterleaver sObs = new StringInterleaver();
               
                DES.Key = MD5Hash(sObs.UnObfuscateString("TRIPLEDES_PASSPHRASE_PLACEHOLDER"));


                DES.Mode = CipherMode.ECB;
                byte[] Buffer = System.Convert.FromBase64String(encryptedString);
                TripleDecrypt = System.Text.Encoding.UTF8.GetString(DES.CreateDecryptor().TransformFinalBlock(Buffer, 0, Buffer.Length));
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                TripleDecrypt = null;
                ProjectData.ClearProjectError();
            }
            
            return TripleDecrypt;
        }

        /// <summary>
        /// Saves the XML to path + "_tmp" and reads it back as text. It then overwrites path with
        /// the Base64 Triple DES ciphertext and deletes the temporary file. Any exception returns
        /// false.
        /// </summary>
        public static bool SaveXDocument(XDocument xdoc, string path)
        {
            bool SaveXDocument;

            try
            {
                xdoc.Save(path + "_tmp");

                File.WriteAllText(path, Encrypt(File.ReadAllText(path + "_tmp", System.Text.Encoding.UTF8)), System.Text.Encoding.UTF8);

                File.Delete(path + "_tmp");

                SaveXDocument = true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                SaveXDocument = false;
                ProjectData.ClearProjectError();
            }

            return SaveXDocument;
        }

        /// <summary>
        /// Inverse of SaveXDocument: decrypts path into path + "_tmp" and parses that file. xdoc is
        /// assigned only after parsing succeeds, so when false is returned the caller's original
        /// reference is unchanged.
        /// </summary>
        public static bool LoadXDocument(ref XDocument xdoc, string path)
        {
            bool LoadXDocument;

            try
            {
                File.WriteAllText(path + "_tmp", Decrypt(File.ReadAllText(path, System.Text.Encoding.UTF8)), System.Text.Encoding.UTF8);

                xdoc = XDocument.Load(path + "_tmp");

                File.Delete(path + "_tmp");

                LoadXDocument = true;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                LoadXDocument = false;
                ProjectData.ClearProjectError();
            }

            return LoadXDocument;

        }

        /// <summary>
        /// Encrypts a text file in place. The copy at FileName + "_crtmp" is what gets read, so the
        /// original content still exists in the copy if encryption or the overwrite throws. The
        /// copy is deleted only after the write succeeds.
        /// </summary>
        public static bool EnCryptFile(string FileName)
        {

            bool EnCryptFile;
            try
            {
                File.Copy(FileName, FileName + "_crtmp", true);

                File.WriteAllText(FileName, Encrypt(File.ReadAllText(FileName + "_crtmp", System.Text.Encoding.UTF8)), System.Text.Encoding.UTF8);

                File.Delete(FileName + "_crtmp");
                EnCryptFile = true;

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                EnCryptFile = false;
                ProjectData.ClearProjectError();
            }

            return EnCryptFile;

        }

        /// <summary>
        /// Decrypts the file into FileName + "_crtmp" and returns that file's bytes, or null on
        /// failure. Because the text is written with Encoding.UTF8, the returned bytes begin with
        /// the UTF-8 byte order mark.
        /// </summary>
        public static byte[] getDeCryptFile(string FileName)
        {
            byte[] getDeCryptFile;

            try
            {
                File.WriteAllText(FileName + "_crtmp", Decrypt(File.ReadAllText(FileName, System.Text.Encoding.UTF8)), System.Text.Encoding.UTF8);

                var dob = File.ReadAllBytes(FileName + "_crtmp");
                File.Delete(FileName + "_crtmp");
                getDeCryptFile = dob;

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;
                getDeCryptFile = null;
                ProjectData.ClearProjectError();
            }

            return getDeCryptFile;

        }

        /// <summary>
        /// Works like LoadXDocument but returns the parsed document directly, or null on any
        /// failure. It uses the "_crtmp" suffix for its temporary file.
        /// </summary>
        public static XDocument getDeCryptXMLFile(string FileName )
        {

            XDocument getDeCryptXMLFile;

            try
            {
                File.WriteAllText(FileName + "_crtmp", Decrypt(File.ReadAllText(FileName, System.Text.Encoding.UTF8)), System.Text.Encoding.UTF8);

                XDocument  XDoc = XDocument.Load(FileName + "_crtmp");

                File.Delete(FileName + "_crtmp");

                getDeCryptXMLFile = XDoc;

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Exception tEx = ex;

                getDeCryptXMLFile = null;
                ProjectData.ClearProjectError();
            }

            return getDeCryptXMLFile;

        }




    }
}
