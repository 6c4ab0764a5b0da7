using System;
using System.Security.Cryptography;
using System.Text;

namespace SELNETOR.LED.EncryptDecrypt
{
	/// <summary>
	/// 최근 실행 기록의 암호화: 제품 이름에서 만든 키로 AES 암호화한 값(part1)과
	/// 제품 이름과 평문의 MD5 검사값(part2). 변조되었거나 다른 제품의 기록은 ""로 복호화된다.
	/// </summary>
	public class InitEncDec
	{
		public void EncryptofResult(string title, out string encrypted, string plainText, out string md5)
		{
			using (Aes aes = Create(title))
			{
				aes.GenerateIV();
				byte[] plain = Encoding.UTF8.GetBytes(plainText);
				byte[] cipher = aes.CreateEncryptor().TransformFinalBlock(plain, 0, plain.Length);
				byte[] all = new byte[aes.IV.Length + cipher.Length];
				aes.IV.CopyTo(all, 0);
				cipher.CopyTo(all, aes.IV.Length);
				encrypted = Convert.ToBase64String(all);
			}
			md5 = Check(title, plainText);
		}

		public void DecryptofResult(string title, string encrypted, string md5, out string plainText)
		{
			plainText = "";
			try
			{
				byte[] all = Convert.FromBase64String(encrypted);
				using (Aes aes = Create(title))
				{
					byte[] iv = new byte[16];
					Array.Copy(all, iv, 16);
					aes.IV = iv;
					string text = Encoding.UTF8.GetString(aes.CreateDecryptor().TransformFinalBlock(all, 16, all.Length - 16));
					if (Check(title, text) == md5) plainText = text;
				}
			}
			catch (Exception)
			{
				// A record that isn't base64 or doesn't decrypt under this title counts as no record.
			}
		}

		static Aes Create(string title)
		{
			Aes aes = Aes.Create();
			using (SHA256 sha = SHA256.Create())
				aes.Key = sha.ComputeHash(Encoding.UTF8.GetBytes("SELNETOR.LED:" + title));
			return aes;
		}

		static string Check(string title, string text)
		{
			using (MD5 md5 = MD5.Create())
				return BitConverter.ToString(md5.ComputeHash(Encoding.UTF8.GetBytes(title + "\n" + text))).Replace("-", "");
		}
	}
}
