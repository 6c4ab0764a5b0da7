/*
 * Plain mutable 3D and 2D coordinate types with the arithmetic the geometry code uses: point sums,
 * differences and scaling, and vector length, unit vector, dot and cross products. Vector3d
 * compares by exact component values, while Point3d and Point2d keep reference equality.
 */
namespace SELNETOR.Graphics
{
	/// <summary>
	/// 3차원 공간의 점. 좌표 연산(합, 차, 실수배)을 지원한다.
	/// </summary>
	public class Point3d
	{
		public double X;
		public double Y;
		public double Z;

		public Point3d(double x, double y, double z)
		{
			X = x;
			Y = y;
			Z = z;
		}

		public static Point3d operator +(Point3d a, Point3d b) => new Point3d(a.X + b.X, a.Y + b.Y, a.Z + b.Z);
		public static Point3d operator -(Point3d a, Point3d b) => new Point3d(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
		public static Point3d operator *(double k, Point3d p) => new Point3d(k * p.X, k * p.Y, k * p.Z);
		public static Point3d operator *(Point3d p, double k) => k * p;
	}

	/// <summary>
	/// 3차원 벡터. 같은 성분이면 같은 벡터로 본다.
	/// </summary>
	public class Vector3d
	{
		public double X;
		public double Y;
		public double Z;

		public Vector3d(double x, double y, double z)
		{
			X = x;
			Y = y;
			Z = z;
		}

		public double Length() => System.Math.Sqrt(X * X + Y * Y + Z * Z);

		/// <summary>
		/// Divides each component by Length(), so a zero vector gives NaN components (0/0 in double
		/// is NaN) rather than an exception.
		/// </summary>
		public Vector3d GetUnitVector() => this / Length();

		public double GetDotProduct(Vector3d v) => X * v.X + Y * v.Y + Z * v.Z;

		/// <summary>
		/// Right-handed: (1,0,0) × (0,1,0) gives (0·0−0·1, 0·0−1·0, 1·1−0·0) = (0,0,1).
		/// </summary>
		public Vector3d GetCrossProduct(Vector3d v) =>
			new Vector3d(Y * v.Z - Z * v.Y, Z * v.X - X * v.Z, X * v.Y - Y * v.X);

		/// <summary>벡터 성분을 그대로 점으로 (원점에서 벡터만큼 이동한 점)</summary>
		public Point3d VectorToPoint() => new Point3d(X, Y, Z);

		public static Vector3d operator /(Vector3d v, double k) => new Vector3d(v.X / k, v.Y / k, v.Z / k);
		public static Vector3d operator *(Vector3d v, double k) => new Vector3d(v.X * k, v.Y * k, v.Z * k);
		public static Vector3d operator *(double k, Vector3d v) => v * k;

		/// <summary>
		/// Exact double comparison, so (0.1+0.2, 0, 0) is not equal to (0.3, 0, 0); null equals
		/// only null.
		/// </summary>
		public static bool operator ==(Vector3d a, Vector3d b) =>
			ReferenceEquals(a, b) || (!ReferenceEquals(a, null) && !ReferenceEquals(b, null) && a.X == b.X && a.Y == b.Y && a.Z == b.Z);
		public static bool operator !=(Vector3d a, Vector3d b) => !(a == b);
		public override bool Equals(object obj) => obj is Vector3d v && this == v;
		/// <summary>
		/// XOR of the component hashes agrees with ==, but permuted vectors such as (1,2,3) and
		/// (3,2,1) get the same hash.
		/// </summary>
		public override int GetHashCode() => X.GetHashCode() ^ Y.GetHashCode() ^ Z.GetHashCode();
	}

	/// <summary>
	/// 2차원 평면의 점.
	/// </summary>
	public class Point2d
	{
		public double X;
		public double Y;

		public Point2d(double x, double y)
		{
			X = x;
			Y = y;
		}
	}
}
