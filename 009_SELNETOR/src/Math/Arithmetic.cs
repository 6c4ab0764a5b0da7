using System;
using System.Security.Cryptography;
using Microsoft.VisualBasic;
using Graphics = SELNETOR.Graphics;
namespace SELNETOR.Math {
	public static class Arithmetic
	{
		private static readonly RandomNumberGenerator _rng = RandomNumberGenerator.Create();

		/// <summary>
		/// 16진수 코드를 임의로 생성하여 반환합니다.
		/// </summary>
		/// 
		/// <param name="length"> 한글자에 해당
		/// </param>
		/// 
		/// <remarks>
		/// 16진수의 기호는 'A'부터 'F'이다.
		/// </remarks>
		public static string CreateRandomHexCode(uint length)
		{
			string returnValue = "";
			double random = 0.0;

			for(int count = 0 ; count < length ; count++)
			{
				random = NextRandomDouble(); //0.0 ~ 1.0;
				// 16 * random ranges over [0, 16), so the cast gives 0 to 15 and every hex digit
				// comes out evenly likely; 0.99 gives 15, which is "F".
				returnValue += Conversion.Hex((int)(16 * random));
			}

			return returnValue;
		}

		/// <summary>
		/// 회원가입시 아이디를 생성함에 있어, 이미 회원인지 검토차 호출.
		/// </summary>
		/// 
		/// <remarks>
		/// 이미 존재하는 id collection 하고 대조하여, 
		/// id중복시 오류나 중단, 재생 등을 하지 않도록 한다.
		/// </remarks>
		public static string CreateRandomHexCode(uint length, Microsoft.VisualBasic.Collection randomCodeList)
		{
			string returnValue = "";
			double random = 0.0;

			for(int i = 0 ; i < length ; i++)
			{
				// Each new digit is drawn again until the prefix built so far is absent from the
				// collection; a rejected digit is replaced, so the result has length digits.
				do
				{
					random = NextRandomDouble();	
					returnValue = returnValue.Substring(0, i) + Conversion.Hex((int)(16 * random));
				}
				while(Arithmetic.IsExistStringInCollection(returnValue, randomCodeList));	//이미 존재하지 않는것만
			}
			return returnValue;
		}

		/// <summary>
		/// 각도가 음수로 입력되면, 이 함수를 통과시켜 신뢰할만한 양의 실수 값으로 반환
		/// 음수는 양의 각으로 입력
		/// 내부적으로 라디안을 이용함
		/// </summary>
		public static double GetPositiveAngle(double angle)
		{
			double returnValue = angle;	//입력 각을 먼저 반환값에 대입

			// This brings the angle into [0, 2π]; exactly 2π is left unchanged, so 3π becomes π
			// and -π/2 becomes 3π/2.
			while(returnValue > 2.0 * System.Math.PI)
				returnValue = returnValue - 2.0 * System.Math.PI;
			while(returnValue < 0)   //음수이면
				returnValue = returnValue + 2.0 * System.Math.PI;
			return returnValue;
		}

		//Factorial(팩토리얼) 값 구함.
		public static int Factorial(int n)
		{
			// The int result overflows above n = 12, and deep recursion grows with n.
			if(n < 0)
			{
				throw new ArithmeticException("Factorial 함수는 양의 정수 n에 대해서만 연산 할 수 있습니다.");
			}
			else if(n == 1 || n == 0)
				return 1;
			else
				return n * Factorial(n - 1);
		}

		//==========public 부분 끝
		//-------------------------------------------------------

		//==========private 부분

		/// <summary>
		/// 0.0 이상 1.0 미만의 난수를 반환
		/// </summary>
		private static double NextRandomDouble()
		{
			byte[] buffer = new byte[8];
			_rng.GetBytes(buffer);
			// Keeping the top 53 bits and dividing by 2^53 gives a double in [0, 1) that never
			// reaches 1.0.
			ulong bits = BitConverter.ToUInt64(buffer, 0) >> 11;
			return bits / (double)(1UL << 53);
		}

		/// <summary>
		/// 컬렉션에 같은 문자열이 이미 있는지 검사
		/// </summary>
		private static bool IsExistStringInCollection(string randomString, Microsoft.VisualBasic.Collection strCollection)
		{
			// Microsoft.VisualBasic.Collection indexes from 1, so the loop runs from 1 through
			// Count.
			for(int i = 1 ; i <= strCollection.Count ; i++)
			{
				if(strCollection[i].ToString() == randomString)
					return true;
			}
			return false;
		}
	}
}
