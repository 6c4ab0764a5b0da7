using System;

namespace SELNETOR.Graphics
{
	/// <summary>
	/// 기하 계산: 벡터, 직선과 평면의 교점, 축 회전, 2D 도형 위의 점 판정.
	/// </summary>
	public static class Geometry
	{
		/// <summary>from에서 to로 가는 벡터 (to - from)</summary>
		public static Vector3d VectorBetween2Points(Point3d to, Point3d from) =>
			new Vector3d(to.X - from.X, to.Y - from.Y, to.Z - from.Z);

		/// <summary>
		/// 직선 linePoint + lamda * direction 과 평면(normal, planePoint)의 교점 lamda.
		/// 직선이 평면과 평행이면 false.
		/// </summary>
		public static bool GetCrossPointLamdaWithLineAndPlane(Vector3d normal, Point3d planePoint, Vector3d direction, Point3d linePoint, out double lamda)
		{
			double denominator = normal.GetDotProduct(direction);
			if (System.Math.Abs(denominator) < 1e-12)
			{
				lamda = 0.0;
				return false;
			}
			lamda = normal.GetDotProduct(VectorBetween2Points(planePoint, linePoint)) / denominator;
			return true;
		}

		/// <summary>벡터 v를 축 둘레로 angle(라디안)만큼 오른손 방향으로 회전하여 result에 넣는다.</summary>
		public static void Rotate3d(double[] v, GeometryAxisConstant axis, double angle, double[] result)
		{
			double c = System.Math.Cos(angle), s = System.Math.Sin(angle);
			double x = v[0], y = v[1], z = v[2];
			switch (axis)
			{
				case GeometryAxisConstant.X:
					result[0] = x; result[1] = c * y - s * z; result[2] = s * y + c * z;
					break;
				case GeometryAxisConstant.Y:
					result[0] = c * x + s * z; result[1] = y; result[2] = -s * x + c * z;
					break;
				case GeometryAxisConstant.Z:
					result[0] = c * x - s * y; result[1] = s * x + c * y; result[2] = z;
					break;
				default:
					throw new ArgumentException("회전축이 지정되지 않았습니다.", nameof(axis));
			}
		}

		/// <summary>두 구간 [min1, max1], [min2, max2]가 겹치면(닿아도) true</summary>
		public static bool isOverlappedSection(double min1, double max1, double min2, double max2) =>
			System.Math.Min(min1, max1) <= System.Math.Max(min2, max2) && System.Math.Min(min2, max2) <= System.Math.Max(min1, max1);

		/// <summary>점이 원 위에 있는지: 중심까지의 거리와 반지름이 소수 decimals자리까지 같으면 true</summary>
		public static bool isPointOnCircle2d(double cx, double cy, double radius, double x, double y, int decimals) =>
			IsZero(Distance(cx, cy, x, y) - radius, decimals);

		/// <summary>점이 원호 위에 있는지: 원 위에 있고, 시작각에서 sweep각(음수면 시계방향) 안에 있으면 true</summary>
		public static bool isPointOnArc2d(double cx, double cy, double radius, double startAngle, double sweepAngle, double x, double y, int decimals)
		{
			if (!isPointOnCircle2d(cx, cy, radius, x, y, decimals))
				return false;
			double angle = System.Math.Atan2(y - cy, x - cx);
			double from = sweepAngle >= 0 ? startAngle : startAngle + sweepAngle;
			double offset = SELNETOR.Math.Arithmetic.GetPositiveAngle(angle - from);
			return offset <= System.Math.Abs(sweepAngle) || IsZero((offset - 2.0 * System.Math.PI) * radius, decimals)
				|| IsZero((offset - System.Math.Abs(sweepAngle)) * radius, decimals);
		}

		/// <summary>점이 선분 위에 있는지: 선분까지의 거리가 소수 decimals자리까지 0이면 true</summary>
		public static bool isPointOnLine2d(double x1, double y1, double x2, double y2, double x, double y, int decimals) =>
			IsZero(DistanceToSegment(x1, y1, x2, y2, x, y), decimals);

		/// <summary>
		/// 점이 B-spline 곡선 위에 있는지. points(0..lastIndex)는 제어점, weights는 가중치(없으면 1),
		/// order는 차수+1, 매듭은 양끝이 고정된 균일 매듭. 곡선을 잘게 나눈 선분까지의 거리가
		/// tolerance 이하이면 true. properties는 곡선의 성질 플래그로, 여기서는 쓰지 않는다.
		/// </summary>
		public static bool isPointOnBSplineCurve2d(int properties, int lastIndex, Point2d[] points, double[] weights, double order, double x, double y, double tolerance)
		{
			int n = lastIndex + 1;
			int k = System.Math.Max(1, System.Math.Min((int)order, n));
			double[] knots = new double[n + k];
			for (int i = 0; i < knots.Length; i++)
				knots[i] = i < k ? 0.0 : i >= n ? n - k + 1 : i - k + 1;
			double end = n - k + 1;
			int steps = 64 * n;
			double px = 0, py = 0;
			for (int step = 0; step <= steps; step++)
			{
				double t = end * step / steps;
				double sx = 0, sy = 0, sw = 0;
				for (int i = 0; i < n; i++)
				{
					double b = Basis(i, k, t, knots, end) * (weights != null && i < weights.Length ? weights[i] : 1.0);
					sx += b * points[i].X;
					sy += b * points[i].Y;
					sw += b;
				}
				double cx = sx / sw, cy = sy / sw;
				if (step > 0 && DistanceToSegment(px, py, cx, cy, x, y) <= tolerance)
					return true;
				px = cx;
				py = cy;
			}
			return n == 1 && Distance(points[0].X, points[0].Y, x, y) <= tolerance;
		}

		// Cox-de Boor recursion; the last knot span is closed so that t = end gives the last point.
		static double Basis(int i, int k, double t, double[] knots, double end)
		{
			if (k == 1)
				return (knots[i] <= t && t < knots[i + 1]) || (t == end && knots[i] < t && knots[i + 1] == end) ? 1.0 : 0.0;
			double a = knots[i + k - 1] - knots[i], b = knots[i + k] - knots[i + 1];
			return (a == 0 ? 0 : (t - knots[i]) / a * Basis(i, k - 1, t, knots, end))
				+ (b == 0 ? 0 : (knots[i + k] - t) / b * Basis(i + 1, k - 1, t, knots, end));
		}

		static double Distance(double x1, double y1, double x2, double y2) =>
			System.Math.Sqrt((x2 - x1) * (x2 - x1) + (y2 - y1) * (y2 - y1));

		static double DistanceToSegment(double x1, double y1, double x2, double y2, double x, double y)
		{
			double dx = x2 - x1, dy = y2 - y1, lengthSquared = dx * dx + dy * dy;
			double t = lengthSquared == 0 ? 0 : System.Math.Max(0, System.Math.Min(1, ((x - x1) * dx + (y - y1) * dy) / lengthSquared));
			return Distance(x1 + t * dx, y1 + t * dy, x, y);
		}

		static bool IsZero(double value, int decimals) => System.Math.Round(value, decimals) == 0.0;
	}
}
