/*
 * Wraps a list of gPoints as a 2D outline and answers containment, crossing and nearest-point
 * questions about it. Containment tests defer to the point list's own inside test, applied to
 * every point given. Crossing tests walk consecutive point pairs as edges and accept an
 * intersection only when it lies on both edges. Orientation, closure and bounds come from the
 * point list.
 */
using System;
using System.Collections.Generic;

namespace MiviTro.Render
{
	public class Region : MiviTro.Render.BaseObject
	{
		/// <summary>
		/// Never null after any constructor here; null or non-normal inputs fall back to an empty
		/// list.
		/// </summary>
		private MiviTro.Geometry.gPoints mPoints;
		public MiviTro.Geometry.gPoints Points { get { return mPoints; } }

		public Region()
		{
			mPoints = new MiviTro.Geometry.gPoints();
		}

		public Region(MiviTro.Geometry.gPoints points)
		{
			// Stores the given list itself, so later changes the caller makes to that list show up
			// in the region.
			mPoints = points;
			if (mPoints == null)
				mPoints = new MiviTro.Geometry.gPoints();

		}

		public Region(Region source)
		{
			// Builds a new list, so adding, removing or reordering points in one region does not
			// affect the other.
			mPoints = new MiviTro.Geometry.gPoints();
			mPoints.AddRange(source.mPoints);
		}

		public Region(MiviTro.Geometry.Box box)
		{
			if (box != null && box.IsNormal)
			{
				mPoints = new MiviTro.Geometry.gPoints();
				// The ring runs Min, (Max.x,Min.y), Max, (Min.x,Max.y) and back to Min. The
				// repeated first point lets the edge loops cover all four sides.
				mPoints.Add(new MiviTro.Geometry.gPoint(box.Min));

				mPoints.Add(new MiviTro.Geometry.gPoint(box.Max.x, box.Min.y));
				mPoints.Add(new MiviTro.Geometry.gPoint(box.Max.x, box.Max.y));
				mPoints.Add(new MiviTro.Geometry.gPoint(box.Min.x, box.Max.y));
				mPoints.Add(new MiviTro.Geometry.gPoint(box.Min));
			}
			else
				mPoints = new MiviTro.Geometry.gPoints();
		}

		public void TransformBy(MiviTro.Geometry.Matrix xform)
		{
			xform.Transform(mPoints);
		}
		public MiviTro.Generics.vdArray<SegmentPoint> IntersectWith(MiviTro.Render.Region rgn)
		{
			MiviTro.Generics.vdArray<SegmentPoint> list = new MiviTro.Generics.vdArray<SegmentPoint>();
			MiviTro.Geometry.gPoint pt = new MiviTro.Geometry.gPoint();

			// Every edge of this region is tested against every edge of rgn, so cost grows with
			// the product of their point counts. A region with fewer than two points gives an
			// empty list.
			for (int i = 0; i < this.mPoints.Count - 1; i++)
			{
				for (int j = 0; j < rgn.mPoints.Count - 1; j++)
				{
					int res = MiviTro.Geometry.Globals.IntersectionLL2D(this.mPoints[i],
						this.mPoints[i + 1], rgn.mPoints[j], rgn.mPoints[j + 1], pt);
					if (res != 0)
					{
						// The intersection point is kept only when it lies on both edges. pt is
						// reused by each call, so a copy is stored, tagged with i, the index of
						// the start point of this region's edge.
						if (MiviTro.Geometry.Globals.PointOnLine(this.mPoints[i], mPoints[i + 1], pt))
							if (MiviTro.Geometry.Globals.PointOnLine(rgn.mPoints[j], rgn.mPoints[j + 1], pt))
								list.AddItem(new SegmentPoint(new MiviTro.Geometry.gPoint(pt), i));
					}
				}
			}
			return list;
		}

		public bool IsPointInside(MiviTro.Geometry.gPoint pt)
		{
			return this.mPoints.IsPointInside(pt);
		}


		public bool IsRegionInside(MiviTro.Render.Region rgn)
		{
			return this.IsPointsInside(rgn.Points);
		}

		public bool IsBoxInside(MiviTro.Geometry.Box box)
		{
			MiviTro.Geometry.gPoints pts = new MiviTro.Geometry.gPoints();
			pts.Add(new MiviTro.Geometry.gPoint(box.Min.x, box.Min.y));
			pts.Add(new MiviTro.Geometry.gPoint(box.Max.x, box.Min.y));
			pts.Add(new MiviTro.Geometry.gPoint(box.Max.x, box.Max.y));
			pts.Add(new MiviTro.Geometry.gPoint(box.Min.x, box.Max.y));
			pts.Add(new MiviTro.Geometry.gPoint(box.Min.x, box.Min.y));

			return IsPointsInside(pts);
		}

		public bool IsPointsInside(MiviTro.Geometry.gPoints points)
		{
			// An empty list gives true.
			foreach (MiviTro.Geometry.gPoint pt in points)
			{
				if (!IsPointInside(pt))
					return false;
			}
			return true;
		}

		/// <summary>
		/// Only the two endpoints are tested, so an edge that leaves and re-enters the region
		/// between them goes undetected.
		/// </summary>
		public bool IsLineInside(MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2)
		{
			if (IsPointInside(p1) && IsPointInside(p2))
				return true;
			return false;
		}


		public bool IsLineIntersect(MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2)
		{
			MiviTro.Geometry.gPoint pt = new MiviTro.Geometry.gPoint();
			bool retVal = false;
			// Returns on the first edge crossed. A region with fewer than two points never reports
			// a crossing.
			for (int i = 0; i < this.mPoints.Count - 1; i++)
			{
				retVal = MiviTro.Geometry.Globals.IntersectionLL2D(p1, p2,
					this.mPoints[i], this.mPoints[i + 1], pt) > 0;
				if (retVal)
					retVal = MiviTro.Geometry.Globals.PointOnLine(p1, p2, pt) &&
						MiviTro.Geometry.Globals.PointOnLine(this.mPoints[i], mPoints[i + 1], pt);
				if (retVal)
					return retVal;
			}
			return false;
		}

		public bool IsPointsIntersect(MiviTro.Geometry.gPoints points)
		{
			for (int i = 0; i < points.Count - 1; i++)
			{
				if (IsLineIntersect(points[i], points[i + 1]))
					return true;
			}
			return false;
		}

		public MiviTro.Geometry.gPoint getClosestPointTo(MiviTro.Geometry.gPoint givenPoint, bool use2dMethod)
		{
			if (mPoints == null)
				return null;
			MiviTro.Geometry.gPoint closestPoint = null;
			// Each edge's nearest point is compared by 2D or 3D distance. On a tie the earlier
			// edge wins, because only a strictly shorter distance replaces it. With fewer than two
			// points the loop does not run and null is returned.
			for (int i = 0; i < mPoints.Count - 1; i++)
			{
				MiviTro.Geometry.gPoint tmpPoint = MiviTro.Geometry.Globals.LineNearestTo(mPoints[i], mPoints[i + 1],
					givenPoint, true, use2dMethod, false);
				if (closestPoint != null)
				{
					if (use2dMethod && tmpPoint.Distance2D(givenPoint) >= closestPoint.Distance2D(givenPoint))
						continue;
					else if (!use2dMethod && tmpPoint.Distance3D(givenPoint) >= closestPoint.Distance3D(givenPoint))
						continue;
				}
				closestPoint = tmpPoint;
			}
			return closestPoint;
		}
		public MiviTro.Geometry.Box GetBox()
		{
			return this.mPoints.GetBox();
		}
		public bool IsClosed { get { return mPoints.IsClosed(); } }

		public void MakeClockWise()
		{
			// Reverses the point order only when needed, so repeated calls leave it unchanged.
			if (!mPoints.IsClockWise())
				 mPoints.Reverse();
		}
		public void MakeCounterClockWise()
		{
			if (mPoints.IsClockWise())
				mPoints.Reverse();
		}

		/// <summary>
		/// Each item returned by IntersectWith holds a crossing point and the index of the calling
		/// region's edge it lies on.
		/// </summary>
		public class SegmentPoint
		{
			MiviTro.Geometry.gPoint mPt;
			int mSegmentId = -1;
			public SegmentPoint(MiviTro.Geometry.gPoint pt, int segmentId)
			{
				mPt = pt;
				mSegmentId = segmentId;
			}
			public MiviTro.Geometry.gPoint Point { get { return mPt; } }
			public int SegmentId { get { return mSegmentId; } }

		}


	}
}
