namespace SELNETOR.Graphics
{
	/// <summary>
	/// 직선: Point를 지나 Direction 방향으로 양쪽 끝없이 뻗는다.
	/// </summary>
	public class LineStraight
	{
		public Point3d Point;
		public Vector3d Direction;

		public LineStraight(Point3d point, Vector3d direction)
		{
			Point = point;
			Direction = direction;
		}
	}

	/// <summary>
	/// 반직선: StartPoint에서 Direction 방향으로만 뻗는다.
	/// </summary>
	public class LineHalf
	{
		public Point3d StartPoint;
		public Vector3d Direction;

		public LineHalf(Point3d startPoint, Vector3d direction)
		{
			StartPoint = startPoint;
			Direction = direction;
		}
	}

	/// <summary>
	/// 선분: StartPoint에서 EndPoint까지. Direction은 선분 전체(끝점 - 시작점)이다.
	/// </summary>
	public class LineSegment
	{
		public Point3d StartPoint;
		public Point3d EndPoint;

		public LineSegment(Point3d startPoint, Point3d endPoint)
		{
			StartPoint = startPoint;
			EndPoint = endPoint;
		}

		public Vector3d Direction => Geometry.VectorBetween2Points(EndPoint, StartPoint);
	}
}
