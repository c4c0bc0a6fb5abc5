using System;
using System.Collections;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	/// Base for the pieces a multiline is drawn from; its methods return null and draw nothing, so
	/// subclasses supply the geometry.
	/// </summary>
	internal class MultiLineSegment
	{
		public MultiLineSegment()
		{
		}

		public virtual vdCurves GetLinesOfElement()
		{
			return null;
		}

		public virtual void Draw(vdRender render, object sender, int segment)
		{
		}

		public virtual void Draw(vdRender render, object sender)
		{
		}
	}
	/// <summary>
	/// Straight segment stored as a flat list of points in which each consecutive pair (0-1, 2-3,
	/// ...) is one drawn dash.
	/// </summary>
	internal class MultilineSegmentLine : MultiLineSegment
	{
		private gPoints pts = new gPoints();
		public MultilineSegmentLine(gPoint start, gPoint end)
		{
			pts.Add(new gPoint(start));
			pts.Add(new gPoint(end));
		}
		public MultilineSegmentLine(gPoint start, gPoint end, DoubleArray joints)
		{
			// With fewer than two joint distances the segment is one solid line from start to end.
			if (joints.Count < 2)
			{
				pts.Add(new gPoint(start));
				pts.Add(new gPoint(end));
			}
			else
			{
				// Each joint value is a distance from start measured along the start-to-end
				// direction, so the points stay on that line.
				double angle = Globals.GetAngle(start, end);
				foreach (double item in joints)
				{
					gPoint pt = gPoint.Polar(start, angle, item);
					pts.Add(pt);
				}
				// An odd count leaves the last dash open, so end closes it. For example, joints
				// {0, 2, 5} give points at 0, 2 and 5 plus end, which makes dashes 0-2 and 5-end.
				if (IsOdd(joints.Count))
					pts.Add( new gPoint(end));
			}
		}

		/// <summary>
		/// Both constructors store at least two points, so Start and End always have a point to
		/// return.
		/// </summary>
		public gPoint Start { get { return pts[0]; } }
		public gPoint End { get { return pts[pts.Count - 1]; } }
		public int PointsCount { get { return pts.Count; } }
		private bool IsOdd(int value)
		{
			return value % 2 != 0;
		}

		/// <summary>
		/// Builds one vdLine per point pair. This relies on the point count being even, which both
		/// constructors produce.
		/// </summary>
		public override vdCurves GetLinesOfElement()
		{
			vdCurves curvs = new vdCurves();
			for (int i = 0; i < pts.Count; i += 2)
				curvs.Add(new vdLine(pts[i], pts[i + 1]));
			return curvs;
		}
		/// <summary>
		/// Same pairing as GetLinesOfElement, but draws straight through the render and passes the
		/// segment index along.
		/// </summary>
		public override void Draw(vdRender render, object sender, int segment)
		{
			for (int i = 0; i < pts.Count; i += 2)
				render.DrawLine(sender, pts[i], pts[i+1], segment);
		}
		public override void Draw(vdRender render, object sender)
		{
			for (int i = 0; i < pts.Count; i += 2)
				render.DrawLine(sender, pts[i], pts[i + 1]);
		}
	}

	/// <summary>
	/// Arc piece of a multiline, kept as center, radius and start/end angles.
	/// </summary>
	internal class MultilineSegmentArc : MultiLineSegment
	{
		double mradius;
		double mstartangle;
		double mendangle;
		gPoint mCenter;
		public MultilineSegmentArc(gPoint center, double startangle, double endangle, double radius)
		{
			// Copies the center so that later changes to the caller's point do not move the arc.
			mCenter = new gPoint(center);
			Radius = radius;
			StartAngle = startangle;
			EndAngle = endangle;
		}

		public gPoint Center {
			get { return mCenter; }
			// Copies into the existing center rather than replacing the reference.
			set { mCenter.CopyFrom(value); }
		}
		public double Radius {
			get { return mradius; }
			set { mradius = value; }
		}
		public double StartAngle {
			get { return mstartangle; }
			set { mstartangle = value; }
		}
		public double EndAngle {
			get { return mendangle; }
			set { mendangle = value; }
		}

		/// <summary>
		/// Returns a one-item collection holding a new vdArc with this arc's values.
		/// </summary>
		public override vdCurves GetLinesOfElement()
		{
			vdCurves curvs = new vdCurves();
			vdArc arc = new vdArc();
			arc.Center = Center;
			arc.Radius = mradius;
			arc.StartAngle = mstartangle;
			arc.EndAngle = mendangle;
			curvs.Add(arc);
			return curvs;
		}
		/// <summary>
		/// Only the two-argument overload is provided, so drawing with a segment index falls back
		/// to the base method, which draws nothing.
		/// </summary>
		public override void Draw(vdRender render, object sender)
		{
			render.DrawArc(this, mCenter, mstartangle, mendangle, mradius);
		}
	}

	/// <summary>
	/// Defines a vertex joint.
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IMultiLineJoint))]
	[Guid("48C29244-7465-4fc4-B584-D8048FF6C738")]
	public class MultiLineJoint : IVDSerialise, IMultiLineJoint
	{
	    public const string classname = "MultiLineJoint";
		gPoint mMiterpoint;
		Vertex mVertex;
		double moffset;
		DoubleArray mJoints;
		/// <summary>
		/// Creates a new instance
		/// </summary>
		public MultiLineJoint()
		{
		}

		/// <summary>
		/// Creates a new instance
		/// </summary>
		/// <param name="v"></param>
		/// <param name="offset"></param>
		/// <param name="joints"></param>
		/// <param name="miterpoint"></param>
		public MultiLineJoint(Vertex v, double offset, DoubleArray joints, gPoint miterpoint)
		{
			// VertexPoint and MiterPoint copy their values into objects this joint owns, so the
			// arguments can be reused by the caller.
			VertexPoint = v;
			Offset = offset;
			mMiterpoint = new gPoint(miterpoint);
			// Goes through the Joints getter, which creates the array on first use, so AddRange
			// has a list to fill.
			Joints.AddRange(joints);
		}

		/// <summary>
		/// Internal values
		/// </summary>
		public DoubleArray Joints {
			get { 
				if (mJoints == null)
					mJoints = new DoubleArray();
				return mJoints;
			}
			set { mJoints = value; }
		}
		/// <summary>
		/// Internal value
		/// </summary>
		public double Offset {
			get { return moffset; }
			set { moffset = value; }
		}
		/// <summary>
		/// Internal value
		/// </summary>
		public Vertex VertexPoint {
			// Created on first read, so the getter never returns null; the setter copies into that
			// instance.
			get { if (mVertex == null) mVertex = new Vertex(); return mVertex; }
			set { VertexPoint.CopyFrom(value); }
		}
		/// <summary>
		/// Internal value
		/// </summary>
		public gPoint MiterPoint {
			get { 
				if (mMiterpoint == null)
					mMiterpoint = new gPoint();
				return mMiterpoint;
			}
			// Copies into the lazily created point instead of keeping the caller's reference.
			set { MiterPoint.CopyFrom(value); }
		}

		#region ImplementsIVDSerialise
		public void Serialize(Serializer serializer)
		{
			serializer.Serialize(moffset, "Offset");
			serializer.Serialize(mVertex, "Vertex");
			serializer.Serialize(mMiterpoint, "Miterpoint");
			// Written through the Joints property, so an empty array is stored rather than null.
			serializer.Serialize(Joints, "Joints");
		}
		/// <summary>
		/// Returns true only for the four field names this class writes; any other name returns
		/// false.
		/// </summary>
		public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (fieldname == "Offset")
				moffset = (double)value;
			else if (fieldname == "Vertex")
				mVertex = (Vertex)value;
			else if (fieldname == "Miterpoint")
				mMiterpoint = (gPoint)value;
			else if (fieldname == "Joints")
				Joints = (DoubleArray)value;
			else return false;
			return true;
		}
		#endregion
	}

	/// <summary>
	/// Defines a multiline joint collection.
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IMultiLineJoints))]
	[Guid("3F6BAC85-BC6D-40ab-AACE-75916BCFF54F")]
	public class MultiLineJoints : IVDSerialise, IEnumerable, IMultiLineJoints
	{
	    public const string classname = "MultiLineJoints";
		vdArray<MultiLineJoint> mJoints = new vdArray<MultiLineJoint>();
		/// <summary>
		/// Creates a new instance
		/// </summary>
		public MultiLineJoints()
		{
		}
		/// <summary>
		/// Creates a new instance
		/// </summary>
		/// <param name="joints"></param>
		public MultiLineJoints(MultiLineJoints joints)
		{
			// A null source leaves the collection empty.
			if (joints == null)
				return;
			// Each joint is rebuilt with fresh copies of its vertex, joint array and miter point,
			// so the new collection shares no mutable state with the source.
			foreach (MultiLineJoint item in joints)
				this.AddItem(new MultiLineJoint(new Vertex(item.VertexPoint), item.Offset, new DoubleArray(item.Joints), new gPoint(item.MiterPoint)));
		}

		/// <summary>
		/// The number of items
		/// </summary>
		public int Count { get { return mJoints.Count; } }
		/// <summary>
		/// Gets the item at specific position
		/// </summary>
		public MultiLineJoint this[int index] {
			get { return mJoints[index]; }
			set { mJoints[index] = value; }
		}
		/// <summary>
		/// Adds a new item
		/// </summary>
		/// <param name="value"></param>
		public void AddItem(MultiLineJoint value)
		{
			mJoints.AddItem(value);
		}
		/// <summary>
		/// Returns an enumerator that iterates through a collection.
		/// </summary>
		/// <returns></returns>
		public IEnumerator GetEnumerator()
		{
			return mJoints.GetEnumerator();
		}
		/// <summary>
		/// find a specific join by using the figure's vertex, offset and miterpoint
		/// </summary>
		public MultiLineJoint Find(gPoint v, double offset, gPoint miterpoint)
		{
			// The vertex must match within 0.0001. After that, either an exact offset match or a
			// miter point within 0.0001 is enough. The first joint that qualifies in insertion
			// order is returned, or null if none does.
			foreach (MultiLineJoint join in mJoints)
				if (((gPoint)join.VertexPoint).AreEqual(v, 0.0001))
					if ((join.Offset == offset) || (join.MiterPoint.AreEqual(miterpoint, 0.0001)))
						return join;
			return null;
		}
		#region ImplementsIVDSerialise
		public void Serialize(Serializer serializer)
		{
			// Each joint is written under the same "_item" name, and DeSerialize appends them back
			// in the order they were read.
			if (mJoints != null)
				foreach (MultiLineJoint item in this)
					serializer.Serialize(item, "_item");
		}
		public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (fieldname == "_item")
				this.AddItem((MultiLineJoint)value);
			else return false;
			return true;
		}
		#endregion
	}
}
