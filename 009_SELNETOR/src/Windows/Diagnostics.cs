using System.Collections;
using System.Linq;
using System.Net.NetworkInformation;

namespace SELNETOR.Windows
{
	public static class Diagnostics
	{
		/// <summary>
		/// 이 장비의 요청코드 목록: 네트워크 어댑터마다 하나, 16자 (4자리 검사값 + 12자리 하드웨어 주소).
		/// 첫 번째가 사용자에게 보여주는 코드이다. 어댑터가 없으면 주소 0의 코드 하나.
		/// </summary>
		public static ArrayList GetRequestMixableKey2()
		{
			var codes = new ArrayList();
			var addresses = NetworkInterface.GetAllNetworkInterfaces()
				.Where(n => n.NetworkInterfaceType != NetworkInterfaceType.Loopback)
				.OrderByDescending(n => n.OperationalStatus == OperationalStatus.Up)
				.Select(n => n.GetPhysicalAddress().GetAddressBytes())
				.Where(a => a.Length == 6 && a.Any(b => b != 0));
			foreach (byte[] address in addresses)
			{
				string code = Mix(address);
				if (!codes.Contains(code)) codes.Add(code);
			}
			if (codes.Count == 0) codes.Add(Mix(new byte[6]));
			return codes;
		}

		// The check value mixes the address bytes so that a mistyped code is noticed.
		static string Mix(byte[] address)
		{
			int check = 0;
			for (int i = 0; i < address.Length; i++) check = (check * 31 + address[i] * (i + 7)) & 0xFFFF;
			return check.ToString("X4") + string.Concat(address.Select(b => b.ToString("X2")));
		}
	}
}
