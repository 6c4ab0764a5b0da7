namespace SELNETOR.Scripting
{
	public static class Path
	{
		/// <summary>
		/// 파일 경로의 확장자 (점 제외). 확장자가 없으면 "".
		/// </summary>
		public static string GetExtention(string path) => System.IO.Path.GetExtension(path ?? "").TrimStart('.');
	}
}
