/*
 * Encrypts and decrypts strings with AES in CBC mode and PKCS7 padding, handling text as UTF-8 and
 * ciphertext as Base64. It also has a helper that POSTs a UTF-8 body to a URL and returns the
 * response text. The one-argument methods use the key and IV that the static constructor sets once
 * per process; the overloads take both as arguments.
 */
using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Text;

namespace quameVik.CoreFoundation
{
	public class Rijndael
	{
		private static byte[] key;

		private static byte[] iv;

		/// <summary>
		/// Throws FormatException when Input is not valid Base64, and CryptographicException when
		/// the padding check fails, which is the usual result of a wrong key or IV.
		/// </summary>
		public static string AES_decrypt(string Input)
		{
			byte[] inputData = Convert.FromBase64String(Input);
			RijndaelManaged rijndaelManaged = new RijndaelManaged();
			rijndaelManaged.Padding = PaddingMode.PKCS7;
			rijndaelManaged.Mode = CipherMode.CBC;
			ICryptoTransform transform = rijndaelManaged.CreateDecryptor(Rijndael.key, Rijndael.iv);
			byte[] bytes = transform.TransformFinalBlock(inputData, 0, inputData.Length);
			return Encoding.UTF8.GetString(bytes);
		}

		public static string AES_decrypt(string Input, byte[] Iv, byte[] Key)
		{
			byte[] inputData = Convert.FromBase64String(Input);
			RijndaelManaged rijndaelManaged = new RijndaelManaged();
			rijndaelManaged.Padding = PaddingMode.PKCS7;
			rijndaelManaged.Mode = CipherMode.CBC;
			ICryptoTransform transform = rijndaelManaged.CreateDecryptor(Key, Iv);
			byte[] bytes = transform.TransformFinalBlock(inputData, 0, inputData.Length);
			return Encoding.UTF8.GetString(bytes);
		}

		/// <summary>
		/// With the default 128-bit block size, PKCS7 always adds 1 to 16 bytes. A 5-byte input
		/// becomes 16 bytes of ciphertext and 24 Base64 characters; a 16-byte input becomes 32
		/// bytes and 44 characters.
		/// </summary>
		public static string AES_encrypt(string Input)
		{
			byte[] bytes = Encoding.UTF8.GetBytes(Input);
			RijndaelManaged rijndaelManaged = new RijndaelManaged();
			rijndaelManaged.Padding = PaddingMode.PKCS7;
			rijndaelManaged.Mode = CipherMode.CBC;
			ICryptoTransform transform = rijndaelManaged.CreateEncryptor(Rijndael.key, Rijndael.iv);
			byte[] inArray = transform.TransformFinalBlock(bytes, 0, bytes.Length);
			return Convert.ToBase64String(inArray);
		}

		/// <summary>
		/// Key must be 16, 24 or 32 bytes and Iv must be 16 bytes; otherwise CreateEncryptor
		/// throws.
		/// </summary>
		public static string AES_encrypt(string Input, byte[] Iv, byte[] Key)
		{
			byte[] bytes = Encoding.UTF8.GetBytes(Input);
			RijndaelManaged rijndaelManaged = new RijndaelManaged();
			rijndaelManaged.Padding = PaddingMode.PKCS7;
			rijndaelManaged.Mode = CipherMode.CBC;
			ICryptoTransform transform = rijndaelManaged.CreateEncryptor(Key, Iv);
			byte[] inArray = transform.TransformFinalBlock(bytes, 0, bytes.Length);
			return Convert.ToBase64String(inArray);
		}

		public static string PostDataToUrl(string postdata, string url)
		{
			return Rijndael.PostDataToUrl(postdata, url, "form");
		}

		/// <summary>
		/// Sends the body as application/x-www-form-urlencoded with ContentLength set to the UTF-8
		/// byte count, then reads the whole response as UTF-8. GetResponse throws WebException for
		/// an error status or a failed connection, and nothing here catches it.
		/// </summary>
		public static string PostDataToUrl(string postdata, string url, string type)
		{
			byte[] bytes = Encoding.UTF8.GetBytes(postdata);
			HttpWebRequest httpWebRequest = (HttpWebRequest)WebRequest.Create(url);
			httpWebRequest.Method = "POST";
			httpWebRequest.ContentType = "application/x-www-form-urlencoded";
			httpWebRequest.ContentLength = (long)bytes.Length;
			Stream requestStream = httpWebRequest.GetRequestStream();
			requestStream.Write(bytes, 0, bytes.Length);
			requestStream.Close();
			Stream responseStream = httpWebRequest.GetResponse().GetResponseStream();
			StreamReader streamReader = new StreamReader(responseStream, Encoding.UTF8);
			return streamReader.ReadToEnd();
		}

		/// <summary>
		/// Runs once before the class is first used; key and iv hold the UTF-8 bytes of the
		/// literals below.
		/// </summary>
		static Rijndael()
		{
			Rijndael.iv = Encoding.UTF8.GetBytes("YOUR_AES_KEY_16B");
			Rijndael.key = Encoding.UTF8.GetBytes("YOUR_AES_KEY_16B");
		}
	}
}
