using System;
using Org.BouncyCastle.Crypto.Engines;
using Org.BouncyCastle.Crypto.Parameters;

namespace SELNETOR_SEED
{
	/// <summary>
	/// SEED 블록 암호 (BouncyCastle의 SeedEngine)로 16바이트 시리얼을 복호화한다.
	/// </summary>
	public class SEED
	{
		/// <summary>
		/// code: 32자리 16진수 (16바이트 블록), key: 16개의 키 값 (각 0~255).
		/// 복호화된 블록을 32자리 16진수(대문자)로 반환한다.
		/// </summary>
		public string Decryption(string code, string[] key)
		{
			if (code == null || code.Length != 32)
				throw new ArgumentException("SEED 코드는 32자리 16진수여야 합니다.", nameof(code));
			byte[] block = new byte[16], keyBytes = new byte[16], plain = new byte[16];
			for (int i = 0; i < 16; i++)
			{
				block[i] = Convert.ToByte(code.Substring(i * 2, 2), 16);
				keyBytes[i] = (byte)Convert.ToInt32(key[i]);
			}
			var engine = new SeedEngine();
			engine.Init(false, new KeyParameter(keyBytes));
			engine.ProcessBlock(block, 0, plain, 0);
			return BitConverter.ToString(plain).Replace("-", "");
		}
	}
}
