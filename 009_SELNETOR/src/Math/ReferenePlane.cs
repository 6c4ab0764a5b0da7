/*
 * Holds a plane as a point, a unit normal and an in-plane X direction kept in both raw and unit
 * form, and finds where straight lines, half-lines and segments cross it. Every crossing method
 * asks Geometry.GetCrossPointLamdaWithLineAndPlane for a parameter lamda and, if it succeeds,
 * builds the point as the line's start plus lamda times its direction. The three line kinds differ
 * only in which lamda values they accept. The overloads with out parameters give the same point as
 * three doubles plus a success flag instead of a null result.
 */
using System;
using SELNETOR.Graphics;

namespace SELNETOR.Math
{
	//======================================================
	//[Class Reperence]
	//사용자에 의해 정의된 투영(Projection) 혹은 지정(Setting) 평면
	//======================================================
	public class ReferenePlane
	{
		/// <summary>
		/// Kept at unit length by the first constructor and by the NormalVector setter, which
		/// divide by the vector's length.
		/// </summary>
		private Vector3d _normalVector;
		private Point3d _point;
		private Vector3d _directionX;
		/// <summary>
		/// Unit copy of _directionX; the constructors and setters update both fields together so
		/// they stay parallel.
		/// </summary>
		private Vector3d _normalDirectionX;

		/// <summary>
		/// 평면의 노말벡터와 통과지점, XVector를 이용하여 평면의 방향을 구성한다.
		/// </summary>
		public ReferenePlane(Vector3d vector, Point3d point, Vector3d XVector)
		{
			//입력된 벡터가 0이면, 에러.
			if(vector.Length() == 0.0 || XVector.Length() == 0.0)
			{
				// Rejecting zero length here protects the divisions by Length() below.
				throw new Exception("입력된 벡터의 크기가 0입니다.");
			}

			this._normalVector = vector / vector.Length();
			this._point = point;
			this._directionX = XVector;
			this._normalDirectionX = XVector / XVector.Length();
		}

		/// <summary>
		/// 3개의 절대좌표계 Vector3d를 이용하여 평면을 구성
		/// </summary>
		public ReferenePlane(Point3d point1, Point3d point2, Point3d point3)
		{
			Vector3d v1 = Geometry.VectorBetween2Points(point2,point1);//point1,point2
			Vector3d v2 = Geometry.VectorBetween2Points(point3,point1);//point1,point3
			
			//단위벡터로
			v1 = v1.GetUnitVector();
			v2 = v2.GetUnitVector();

			//3개의 벡터가 동일선상에 있으면
			//기준평면 설정 오류
			if(v1 == v2 || v1 == v2 * -1.0)
			{
				// Equal or opposite unit edge vectors mean the three points lie on one line and
				// span no plane.
				throw new Exception("입력된 3개의 Vector3d가 동일선상에 있습니다.");
			}
			else
			{
				this._point = point1;
				// The cross product is perpendicular to both edges, and the first edge becomes the
				// X direction.
				this._normalVector = v1.GetCrossProduct(v2);
				this._normalDirectionX = v1;
				this._directionX = this._normalDirectionX;
			}
		}

		/// <summary>
		/// 평면의 노말벡터
		/// 갑이 0(0,0,0)인 벡터를 대입하지 않도록 한다.
		/// 또한 대입하면 자동으로 단위벡터로 전환된다. 
		/// </summary>
		public Vector3d NormalVector
		{
			get
			{
				return this._normalVector;
			}
			set
			{
				// A null value is ignored and the current normal stays in place.
				if(ReferenceEquals(value, null))
					return;

				//입력된 벡터를 단위백터로 전환
				this._normalVector = value / value.Length();
			}
		}

		/// <summary>
		/// 평면을 지나는 하나의 특이점
		/// </summary>
		public Point3d Point
		{
			get
			{
				return this._point;
			}
			set
			{
				this._point = value;
			}
		}

		/// <summary>
		/// 평면의 방향을 결정하는 기준
		/// </summary>
		public Vector3d DirectionX
		{
			get
			{
				return this._directionX;
			}
			set
			{
				if(ReferenceEquals(value, null))
					return;

				if(value.Length() == 0)
				{
					throw new Exception("입력된 벡터의 크기가 0입니다.");
				}

				this._directionX = value;
				this._normalDirectionX = this._directionX / this._directionX.Length();
			}
		}

		/// <summary>
		/// 평면의 방향을 결정하는 기준벡터의 단위벡터
		/// </summary>
		public Vector3d NormalDirectionX
		{
			get
			{
				return this._normalDirectionX;
			}
			set
			{
				if(ReferenceEquals(value, null))
					return;

				this._normalDirectionX = value / value.Length();
				// After this setter DirectionX holds the unit vector too, so any earlier raw
				// length is lost.
				this._directionX = this._normalDirectionX;
			}
		}

		//--------------------------------------------------------------------
		//method

		/// <summary>
		/// 평면의 노멀벡터를 double 형식으로 출력
		/// </summary>
		public void GetNormalVector(out double x, out double y, out double z)
		{
			x = this._normalVector.X;
			y = this._normalVector.Y;
			z = this._normalVector.Z;
		}
		/// <summary>
		/// 평면과 직선의 교점 계산
		/// </summary>
		public Point3d GetCrossPointWithLineStraight(LineStraight line)
		{
			double lamda;
            // On false there is no single crossing and the method returns null.
            bool isCross = Geometry.GetCrossPointLamdaWithLineAndPlane(this._normalVector, this._point,
				line.Direction, line.Point, out lamda);
			
			if(!isCross)
			{
				return null;
			}
			else
			{
				// Example: start (0,0,0), direction (0,0,2), lamda 0.5 gives (0,0,1).
				return line.Point + lamda * line.Direction.VectorToPoint();
			}
		}
		public bool GetCrossPointWithLineStraight(LineStraight line, out double x, out double y, out double z)
		{
			double lamda;
			bool isCross = Geometry.GetCrossPointLamdaWithLineAndPlane(this._normalVector, this._point,
				line.Direction, line.Point, out lamda);

			if(!isCross)
			{
				// Zeros are only placeholders so every out parameter is assigned; callers must
				// check the return value.
				x = 0.0;
				y = 0.0;
				z = 0.0;
				return false;
			}
			else
			{
				Point3d point = line.Point + lamda * line.Direction.VectorToPoint();
				x = point.X;
				y = point.Y;
				z = point.Z;
				return true;
			}
		}

		/// <summary>
		/// 평면과 반직선의 교점 계산
		/// </summary>
		public Point3d GetCrossPointWithLineHalf(LineHalf line)
		{
			double lamda;
			// A half-line accepts only lamda >= 0, so a crossing behind the start point gives
			// null.
			if(Geometry.GetCrossPointLamdaWithLineAndPlane(this._normalVector, this._point,
				line.Direction, line.StartPoint, out lamda) && lamda >= 0.0)
			{
				return line.StartPoint + lamda * line.Direction.VectorToPoint();
			}
			else
			{
				return null;
			}
		}
		public bool GetCrossPointWithLineHalf(LineHalf line, out double x, out double y, out double z)
		{
			double lamda;
			if( Geometry.GetCrossPointLamdaWithLineAndPlane(this._normalVector, this._point, 
				line.Direction, line.StartPoint, out lamda) && lamda >= 0.0 )
			{
				Point3d cross = line.StartPoint + lamda * line.Direction.VectorToPoint();
				x = cross.X;
				y = cross.Y;
				z = cross.Z;
				return true;
			}
			else
			{
				x = 0.0;
				y = 0.0;
				z = 0.0;
				return false;
			}
		}

		/// <summary>
		/// 평면과 선분의 교점을 구하는 함수
		/// </summary>
		public Point3d GetCrossPointWithLineSegment(LineSegment line)
		{
			double lamda;
			bool isCross = Geometry.GetCrossPointLamdaWithLineAndPlane(this._normalVector, this._point,
				line.Direction, line.StartPoint, out lamda);
			// Direction spans start to end, so lamda must lie in [0,1]: from (0,0,0) along
			// (0,0,4), a crossing at z=2 gives lamda 0.5, while one at z=5 would need 1.25 and is
			// rejected.
			if(isCross && lamda >= 0.0 && lamda <= 1.0)
			{
				return line.StartPoint + lamda * line.Direction.VectorToPoint();
			}
			else
			{
				return null;
			}
		}
		public bool GetCrossPointWithLineSegment(LineSegment line, out double x, out double y, out double z)
		{
			double lamda;
			bool isCross = Geometry.GetCrossPointLamdaWithLineAndPlane(this._normalVector, this._point,
				line.Direction, line.StartPoint, out lamda);
			// Same range test as the point-returning overload, so both agree on which segments
			// cross.
			if(isCross && lamda >= 0.0 && lamda <= 1.0)
			{
				Point3d cross = line.StartPoint + lamda * line.Direction.VectorToPoint();
				x = cross.X;
				y = cross.Y;
				z = cross.Z;
				return true;
			}
			else
			{
				x = 0.0;
				y = 0.0;
				z = 0.0;
				return false;
			}
		}
	}
}
