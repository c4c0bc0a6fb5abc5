/*
 * Models a 3D vector stored in gPoint's x, y and z, and adds the arithmetic, comparisons and
 * plane-normal helpers built on them. Most helpers either return a new Vector or overwrite this
 * one in place. Many of them end in Normalize, which turns a zero-length result into (0,0,1)
 * instead of dividing by zero. The four-point normal builders pass through OverlapVertex to the
 * three-point NormalVector. The diagonal-scale helpers use NormalVector to pick a plane, map the
 * points into it with a Matrix, and derive an x scale from the angles between edges.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Geometry
{
	/// <summary>
	/// Implements the Vector class. A vector in a 3D space with x, y, z coordinates
	/// </summary>
	[System.ComponentModel.TypeConverter(typeof(VectorTypeConverter))]
	[ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IVector))]
	[ComVisible(true), Guid("001CCB86-EF13-44c2-91B3-334FA2316F60")]
	public class Vector : gPoint, IVector
	{
	    public const string classname = "Vector";
		/// <summary>
		/// Builds a unit vector from a direction angle. It copies the point gPoint.Polar returns
		/// for the origin, that angle and distance 1.0, then normalizes so the result has unit
		/// length whatever rounding that point carries.
		/// </summary>
		public Vector(double directioAngle)
			: base(0, 0, 0)
		{
			gPoint pt = gPoint.Polar(new gPoint(0, 0, 0), directioAngle, 1.0);
			x = pt.x;
			y = pt.y;
			z = pt.z;
			Normalize();
		}

		/// <summary>
		/// Unit direction from origin to target. When the two points coincide, the difference has
		/// zero length and Normalize leaves (0,0,1).
		/// </summary>
		public Vector(gPoint origin, gPoint target)
			: base(target - origin)
		{
			Normalize();
		}

		/// <summary>
		/// Copies the coordinates unchanged; unlike the two-point constructor, this one does not
		/// normalize.
		/// </summary>
		public Vector(gPoint pt)
			: base(pt.x, pt.y, pt.z)
		{
		}

		public Vector(double x, double y, double z)
			: base(x, y, z)
		{
		}

		public Vector(Vector a)
			: base(a.x, a.y, a.z)
		{
		}

		/// <summary>
		/// The default is (0,0,1), not the zero vector, so code that starts from new Vector() and
		/// fills only some components keeps z = 1.
		/// </summary>
		public Vector()
			: base(0, 0, 1)
		{
		}

		/// <summary>
		/// Is001 compares against this shared instance, so its components must stay (0,0,1).
		/// </summary>
		public static Vector v001 = new Vector(0.0, 0.0, 1);

		public virtual double Length
		{
			// Euclidean length from the dot product with itself; e.g. (3,4,0) gives sqrt(25) = 5.
			get { return Math.Sqrt(Dot(this)); }
		}

		/// <summary>
		/// Each operator returns a new Vector and leaves its operands untouched. Division by zero
		/// follows double rules and yields infinities or NaN rather than throwing.
		/// </summary>
		public static Vector operator /(Vector p, double value)
		{
			Vector n = new Vector();
			n.x = p.x / value;
			n.y = p.y / value;
			n.z = p.z / value;
			return n;
		}

		public static Vector operator *(Vector a, double length)
		{
			return new Vector(a.x * length, a.y * length, a.z * length);
		}

		public static Vector operator +(Vector a, Vector b)
		{
			return new Vector(a.x + b.x, a.y + b.y, a.z + b.z);
		}

		public static Vector operator -(Vector a, Vector b)
		{
			return new Vector(a.x - b.x, a.y - b.y, a.z - b.z);
		}

		public void Cross(Vector other)
		{
			double nx, ny, nz;
			// Cross product in place. The new components go to temporaries first because each
			// formula still needs the old x, y and z; e.g. (1,0,0) crossed with (0,1,0) becomes
			// (0,0,1).
			nx = (((y) * (other.z)) - ((other.y) * (z)));
			ny = (((z) * (other.x)) - ((other.z) * (x)));
			nz = (((x) * (other.y)) - ((other.x) * (y)));
			x = nx;
			y = ny;
			z = nz;
		}

		/// <summary>
		/// Returns true as soon as other exceeds this vector in any one component, checked x, y, z
		/// in turn. E.g. this (1,5,0) and other (2,0,0) give true on x alone, and the same pair
		/// also makes lessThan true on y.
		/// </summary>
		public virtual bool GreaterThan(Vector other)
		{
			if (other.x > x)
				return true;
			if (other.y > y)
				return true;
			if (other.z > z)
				return true;
			return false;
		}

		/// <summary>
		/// Mirror of GreaterThan: true when other is below this vector in at least one component.
		/// </summary>
		public bool lessThan(Vector other)
		{
			if (other.x < x)
				return true;
			if (other.y < y)
				return true;
			if (other.z < z)
				return true;
			return false;
		}

		public bool Equals(Vector other)
		{
			return Equals(other, Globals.DefaultVectorEquality);
		}

		public bool Equals(Vector other, double equality)
		{
			// A null other makes the comparison false.
			if ((gPoint)other == (gPoint)null)
				return false;
			return Equals(other.x, other.y, other.z, equality);
		}

		public bool Equals(double x1, double y1, double z1, double equality)
		{
			// Every component must lie within equality of its counterpart, as judged by
			// Globals.AreEqual.
			return Globals.AreEqual(x, x1, equality) &&
				Globals.AreEqual(y, y1, equality) &&
				Globals.AreEqual(z, z1, equality);
		}

		public double Angle2DDirection()
		{
			return Angle2DDirection(this);
		}

		/// <summary>
		/// Planar direction of the vector's x and y in radians, counterclockwise from +X. It works
		/// on a normalized copy, so the vector passed in is not changed.
		/// </summary>
		static private double Angle2DDirection(Vector vec)
		{
			Vector v = new Vector(vec);
			v.Normalize();
			double ang = 0;
			// Near-zero x is handled apart to avoid dividing by zero in the arctangent. A vector
			// along Z, or a zero vector that Normalize turned into (0,0,1), has y = 0 here and so
			// gets VD_270PI.
			if (Globals.AreEqual(v.x, 0.0, Globals.DefaultLinearEquality))
			{
				if (v.y > 0)
					ang = Globals.HALF_PI;
				else
					ang = Globals.VD_270PI;
			}
			else
				if (Globals.AreEqual(v.y, 0.0, Globals.DefaultLinearEquality))
			{
				if (v.x > 0)
					ang = 0.0;
				else
					ang = Globals.PI;
			}
			else
			{
				// The arctangent of |y|/|x| gives the angle inside the quadrant, and the branches
				// below mirror it into the right quadrant. E.g. (-1,1) gives atan(1) = π/4, then
				// Globals.PI minus π/4; a vector with positive x and y keeps the raw angle.
				ang = Math.Atan(Math.Abs(v.y) / Math.Abs(v.x));
				if (v.y > 0 && v.x < 0)
					ang = Globals.PI - ang;
				else if (v.y < 0 && v.x < 0)
					ang = Globals.PI + ang;
				else if (v.y < 0 && v.x > 0)
					ang = 2 * Globals.PI - ang;
			}

			return ang;
		}

		public double Dot(Vector other)
		{
			return ((x) * (other.x)) + ((y) * (other.y)) + ((z) * (other.z));
		}

		public double SquaredLenght()
		{
			return this.Dot(this);
		}

		public bool isUnitLength()
		{
			return Globals.AreEqual(Length, 1.0, Globals.DefaultVectorEquality);
		}

		/// <summary>
		/// Scales to unit length in place and returns true. An exactly zero length instead resets
		/// the vector to (0,0,1) and returns false, so callers that need a real direction must
		/// check the result; very small nonzero lengths are still divided.
		/// </summary>
		public bool Normalize()
		{
			double len = Length;
			if (len == 0)
			{
				x = 0;
				y = 0;
				z = 1;
				return false;
			}
			x /= (len);
			y /= (len);
			z /= (len);
			return true;
		}

		/// <summary>
		/// Returns a new vector; v1 and v2 keep their values because Cross runs on a copy.
		/// </summary>
		static public Vector CrossProduct(Vector v1, Vector v2)
		{
			Vector v3 = new Vector(v1);
			v3.Cross(v2);
			return v3;
		}

		/// <summary>
		/// Overlaped verteces search
		/// </summary>
		/// <returns>
		/// 0 if there is no overlap
		/// 1-4 overlap matchs the vertex number
		/// </returns>
		static public int OverlapVertex(gPoint p1, gPoint p2, gPoint p3, gPoint p4)
		{
			// Checks the pairs p1-p2, p2-p3, p3-p4 and p4-p1 in that order and reports only the
			// first match within DefaultLinearEquality. E.g. if p2 equals p3 and p4 equals p1, the
			// result is 2.
			if (p1.AreEqual(p2, Globals.DefaultLinearEquality))
				return 1;
			if (p2.AreEqual(p3, Globals.DefaultLinearEquality))
				return 2;
			if (p3.AreEqual(p4, Globals.DefaultLinearEquality))
				return 3;
			if (p4.AreEqual(p1, Globals.DefaultLinearEquality))
				return 4;
			return 0;
		}

		/// <summary>
		/// Returns (0,0,1) when the points give no usable normal, since the failure flag of the ref
		/// overload is dropped.
		/// </summary>
		static public Vector NormalVector(gPoint p1, gPoint p2, gPoint p3, gPoint p4)
		{
			Vector retval = new Vector();
			NormalVector(p1, p2, p3, p4, ref retval);
			return retval;
		}

		static public bool NormalVector(gPoint p1, gPoint p2, gPoint p3, ref Vector ret)
		{
			ret.x = 0.0f; ret.y = 0.0f; ret.z = 1.0f;
			// Cross product of p1 - p2 and p3 - p2 written out, so p2 is the corner. E.g. p1
			// (1,0,0), p2 (0,0,0) and p3 (0,1,0) give (0,0,1).
			ret.x = (p1.y - p2.y) * (p3.z - p2.z) - (p3.y - p2.y) * (p1.z - p2.z);
			ret.y = (p1.z - p2.z) * (p3.x - p2.x) - (p3.z - p2.z) * (p1.x - p2.x);
			ret.z = (p1.x - p2.x) * (p3.y - p2.y) - (p3.x - p2.x) * (p1.y - p2.y);
			double mag = Math.Sqrt(ret.x * ret.x + ret.y * ret.y + ret.z * ret.z);
			// Collinear or coincident points give a near-zero magnitude; the result is then
			// (0,0,1) with false. This tolerance check also keeps the divisions below away from
			// zero.
			if (Globals.AreEqual(mag, (0.0), Globals.DefaultLinearEquality))
			{
				ret.x = 0.0f; ret.y = 0.0f; ret.z = 1.0f;
				return false;
			}
			ret.x /= mag;
			ret.y /= mag;
			ret.z /= mag;
			return true;
		}

		static public bool NormalVector(gPoint p1, gPoint p2, gPoint p3, gPoint p4, ref Vector ret)
		{
			// Drops the vertex that duplicates its neighbour and builds the normal from the other
			// three. With no overlap, or when p4 equals p1, p1, p2 and p3 are used.
			switch (OverlapVertex(p1, p2, p3, p4))
			{
				case 0:
					return NormalVector(p1, p2, p3, ref ret);
				case 1:
					return NormalVector(p2, p3, p4, ref ret);
				case 2:
					return NormalVector(p1, p3, p4, ref ret);
				case 3:
					return NormalVector(p1, p2, p4, ref ret);
				case 4:
					return NormalVector(p1, p2, p3, ref ret);
			}
			return false;
		}

		static public Vector[] NormalVector4(gPoint p1, gPoint p2, gPoint p3, gPoint p4)
		{
			// Every slot is filled with a (0,0,1) Vector first so each ref call has an instance to
			// write into. A slot whose triple is degenerate keeps (0,0,1) because the returned
			// flags are ignored.
			Vector[] ret = new Vector[4];
			ret[0] = new Vector();
			ret[1] = new Vector();
			ret[2] = new Vector();
			ret[3] = new Vector();
			switch (OverlapVertex(p1, p2, p3, p4))
			{
				case 0:
					// Without overlap, slot i is the normal at vertex i, taken with that vertex as
					// the middle point between its two neighbours. The overlap cases below swap in
					// another point for the duplicated one.
					NormalVector(p4, p1, p2, ref ret[0]);
					NormalVector(p1, p2, p3, ref ret[1]);
					NormalVector(p2, p3, p4, ref ret[2]);
					NormalVector(p3, p4, p1, ref ret[3]);
					return ret;
				case 1:
					NormalVector(p4, p1, p3, ref ret[0]);
					NormalVector(p4, p2, p3, ref ret[1]);
					NormalVector(p2, p3, p4, ref ret[2]);
					NormalVector(p3, p4, p1, ref ret[3]);
					return ret;
				case 2:
					NormalVector(p4, p1, p2, ref ret[0]);
					NormalVector(p1, p2, p4, ref ret[1]);
					NormalVector(p1, p3, p4, ref ret[2]);
					NormalVector(p3, p4, p1, ref ret[3]);
					return ret;
				case 3:
					NormalVector(p4, p1, p2, ref ret[0]);
					NormalVector(p1, p2, p3, ref ret[1]);
					NormalVector(p2, p3, p1, ref ret[2]);
					NormalVector(p2, p4, p1, ref ret[3]);
					return ret;
				case 4:
					NormalVector(p3, p1, p2, ref ret[0]);
					NormalVector(p1, p2, p3, ref ret[1]);
					NormalVector(p2, p3, p4, ref ret[2]);
					NormalVector(p3, p4, p2, ref ret[3]);
					return ret;
			}
			return ret;
		}

		/// <summary>
		/// Crosses p2 - p1 with p3 - p1, which for the same three points always points opposite to
		/// NormalVector(p1, p2, p3); e.g. (1,0,0), (0,0,0), (0,1,0) give (0,0,-1) here. Only an
		/// exactly zero cross product returns false with (0,0,1).
		/// </summary>
		public static bool CalculateNormal3P(gPoint p1, gPoint p2, gPoint p3, out Vector v)
		{
			Vector v1 = new Vector(p2.x - p1.x, p2.y - p1.y, p2.z - p1.z);
			Vector v2 = new Vector(p3.x - p1.x, p3.y - p1.y, p3.z - p1.z);
			v = Vector.CrossProduct(v1, v2);
			return v.Normalize();
		}

		/// <summary>
		/// Same orientation as the ref overload, but degeneracy is caught only by Normalize's exact
		/// zero test and is not reported.
		/// </summary>
		static public Vector NormalVector(gPoint p1, gPoint p2, gPoint p3)
		{
			Vector a = new Vector(p1.x - p2.x, p1.y - p2.y, p1.z - p2.z);
			Vector b = new Vector(p3.x - p2.x, p3.y - p2.y, p3.z - p2.z);
			Vector v = Vector.CrossProduct(a, b);
			v.Normalize();
			return v;
		}

		/// <summary>
		/// Maps the three points through mat into the plane of their normal and measures the turn
		/// from edge p2→p1 to edge p2→p3. It then calls ScaleMatrix with |1/sin(angle − HALF_PI)|
		/// between ApplyWCS2ECS and ApplyECS2WCS. An angle near π/2 leaves the scale at 1.
		/// </summary>
		internal static void GetDiagonalScale2(gPoint _p1, gPoint _p2, gPoint _p3, ref Matrix mat)
		{
			Vector v = Vector.NormalVector(_p1, _p2, _p3);
			mat.ApplyWCS2ECS(v);
			gPoint p1 = mat.Transform(_p1);
			gPoint p2 = mat.Transform(_p2);
			gPoint p3 = mat.Transform(_p3);
			Vector v1 = new Vector();
			v1.x = (p1.x - p2.x);
			v1.y = (p1.y - p2.y);
			v1.z = (p1.z - p2.z);
			v1.Normalize();
			Vector v2 = new Vector();
			v2.x = (p3.x - p2.x);
			v2.y = (p3.y - p2.y);
			v2.z = p3.z - p2.z;
			v2.Normalize();
			double scale = 1;
			double angledif = Globals.getAngleDir(v2.x, v2.y) - Globals.getAngleDir(v1.x, v1.y);
			// A negative difference is wrapped once into the positive range, so the angle is
			// always taken in one turning sense.
			if (angledif < 0)
				angledif += 2 * Math.PI;
			if (!Globals.AreEqual(angledif, Math.PI / 2, Globals.DefaultLinearEquality))
			{
				scale = Math.Abs(1 / Math.Sin(angledif - Globals.HALF_PI));
			}
			mat.ScaleMatrix(scale, 1, 1);
			mat.ApplyECS2WCS(v);
			return;
		}

		/// <summary>
		/// Like GetDiagonalScale2, but compares edge p2→p1 with the bisector of the two unit edges
		/// and uses |1/sin(angle)|. E.g. if getAngleDir gives 0 for the edge and π/6 for the
		/// bisector, the scale is 1/sin(π/6) = 2.
		/// </summary>
		internal static void GetDiagonalScale(gPoint _p1, gPoint _p2, gPoint _p3, ref Matrix mat)
		{
			Vector v = Vector.NormalVector(_p1, _p2, _p3);
			mat.ApplyWCS2ECS(v);
			gPoint p1 = mat.Transform(_p1);
			gPoint p2 = mat.Transform(_p2);
			gPoint p3 = mat.Transform(_p3);
			Vector v1 = new Vector();
			v1.x = (p1.x - p2.x);
			v1.y = (p1.y - p2.y);
			v1.z = (p1.z - p2.z);
			v1.Normalize();
			Vector v2 = new Vector();
			v2.x = (p3.x - p2.x);
			v2.y = (p3.y - p2.y);
			v2.z = p3.z - p2.z;
			v2.Normalize();
			Vector v3 = new Vector();
			v3.x = (v1.x + v2.x) / 2;
			v3.y = (v1.y + v2.y) / 2;
			v3.z = (v1.z + v2.z) / 2;
			double scale = 1;
			// When the two edges point in opposite directions the average is zero, Normalize
			// returns false and the scale stays 1. An angle of zero is skipped too, since its sine
			// would be zero.
			if (v3.Normalize())
			{
				double angledif = Globals.getAngleDir(v3.x, v3.y) - Globals.getAngleDir(v1.x, v1.y);
				if (!Globals.AreEqual(angledif, Math.PI / 2, Globals.DefaultLinearEquality) && !Globals.AreEqualAngle(angledif,0))
				{
					scale = Math.Abs(1 / Math.Sin(angledif));
				}
			}
			mat.ScaleMatrix(scale, 1, 1);
			mat.ApplyECS2WCS(v);
			return;
		}

		/// <summary>
		/// Computes the same scale as the Matrix overload on a fresh Matrix and returns only the
		/// number.
		/// </summary>
		internal static double GetDiagonalScale(gPoint _p1, gPoint _p2, gPoint _p3)
		{
			Vector v = Vector.NormalVector(_p1, _p2, _p3);
			Matrix mat = new Matrix();
			mat.ApplyWCS2ECS(v);
			gPoint p1 = mat.Transform(_p1);
			gPoint p2 = mat.Transform(_p2);
			gPoint p3 = mat.Transform(_p3);
			Vector v1 = new Vector();
			v1.x = (p1.x - p2.x);
			v1.y = (p1.y - p2.y);
			v1.z = (p1.z - p2.z);
			v1.Normalize();
			Vector v2 = new Vector();
			v2.x = (p3.x - p2.x);
			v2.y = (p3.y - p2.y);
			v2.z = p3.z - p2.z;
			v2.Normalize();
			Vector v3 = new Vector();
			v3.x = (v1.x + v2.x) / 2;
			v3.y = (v1.y + v2.y) / 2;
			v3.z = (v1.z + v2.z) / 2;
			double scale = 1;
			if (v3.Normalize())
			{
				double angledif = Globals.getAngleDir(v3.x, v3.y) - Globals.getAngleDir(v1.x, v1.y);
				if (!Globals.AreEqual(angledif, Math.PI / 2, Globals.DefaultLinearEquality) && !Globals.AreEqualAngle(angledif, 0))
				{
					scale = Math.Abs(1 / Math.Sin(angledif));
				}
			}
			return scale;
		}

		/// <summary>
		/// Value-only form of the two-edge scale computed by the Matrix overload of
		/// GetDiagonalScale2.
		/// </summary>
		internal static double GetDiagonalScale2(gPoint _p1, gPoint _p2, gPoint _p3)
		{
			Matrix mat = new Matrix();
			Vector v = Vector.NormalVector(_p1, _p2, _p3);
			mat.ApplyWCS2ECS(v);
			gPoint p1 = mat.Transform(_p1);
			gPoint p2 = mat.Transform(_p2);
			gPoint p3 = mat.Transform(_p3);
			Vector v1 = new Vector();
			v1.x = (p1.x - p2.x);
			v1.y = (p1.y - p2.y);
			v1.z = (p1.z - p2.z);
			v1.Normalize();
			Vector v2 = new Vector();
			v2.x = (p3.x - p2.x);
			v2.y = (p3.y - p2.y);
			v2.z = p3.z - p2.z;
			v2.Normalize();
			double scale = 1;
			double angledif = Globals.getAngleDir(v2.x, v2.y) - Globals.getAngleDir(v1.x, v1.y);
			if (angledif < 0)
				angledif += 2 * Math.PI;
			if (!Globals.AreEqual(angledif, Math.PI / 2, Globals.DefaultLinearEquality))
			{
				scale = Math.Abs(1 / Math.Sin(angledif - Globals.HALF_PI));
			}

			return scale;
		}

		public void CalculateFrom2Points(gPoint p1, gPoint p2)
		{
			this.CopyFrom(CreateExtrusion(p1, p2));
		}

		/// <summary>
		/// Stores the averaged edge direction from CreateExtrusion, which differs from
		/// CalculateExtrution's plane normal for the same points.
		/// </summary>
		public void CalculateFrom3Points(gPoint p1, gPoint p2, gPoint p3)
		{
			this.CopyFrom(CreateExtrusion(p1, p2, p3));
		}

		/// <summary>
		/// Stores the plane normal from CalculateNormal3P. Its success flag is ignored, so a
		/// degenerate triple leaves (0,0,1).
		/// </summary>
		public void CalculateExtrution(gPoint p1, gPoint p2, gPoint p3)
		{
			Vector v;
			CalculateNormal3P(p1, p2, p3, out v);
			CopyFrom(v);
		}

		/// <summary>
		/// Unit direction from p1 to p2, or (0,0,1) when the points coincide.
		/// </summary>
		public static Vector CreateExtrusion(gPoint p1, gPoint p2)
		{
			Vector vec = new Vector();
			vec.x = (p2.x - p1.x);
			vec.y = (p2.y - p1.y);
			vec.z = (p2.z - p1.z);
			vec.Normalize();
			return vec;
		}

		/// <summary>
		/// Averages the unit directions p1→p2 and p2→p3 and normalizes the sum, giving a direction,
		/// not a normal; e.g. (0,0,0), (1,0,0), (1,1,0) give about (0.707,0.707,0). A coincident
		/// pair turns its edge into (0,0,1) before averaging, and opposite edges give (0,0,1).
		/// </summary>
		public static Vector CreateExtrusion(gPoint p1, gPoint p2, gPoint p3)
		{
			Vector v1 = new Vector();
			Vector v2 = new Vector();
			v1.x = (p2.x - p1.x);
			v1.y = (p2.y - p1.y);
			v1.z = (p2.z - p1.z);
			v1.Normalize();
			v2.x = (p3.x - p2.x);
			v2.y = (p3.y - p2.y);
			v2.z = p3.z - p2.z;
			v2.Normalize();
			Vector v = new Vector();
			v.x = ((v1.x + v2.x) / 2);
			v.y = ((v1.y + v2.y) / 2);
			v.z = ((v1.z + v2.z) / 2);
			v.Normalize();
			return v;
		}

		public bool Is001()
		{
			return this.AreEqual((gPoint)Vector.v001, Globals.DefaultVectorEquality);
		}


		/// <summary>
		/// Builds a Vector rather than a gPoint so the clone keeps its type.
		/// </summary>
		public override object Clone()
		{
			Vector v = new Vector();
			v.CopyFrom(this);
			return v;
		}

	}
}
