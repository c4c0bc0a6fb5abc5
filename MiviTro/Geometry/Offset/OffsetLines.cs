/*
 * Offsets a polyline or polygon in the XY plane by moving each vertex along its corner bisector,
 * stopping at the nearest edge or split event and recursing on what remains. Offset builds
 * bisectors on a GvertexList and asks every vertex for its nearest event. If one lies before the
 * requested distance, it advances the whole list to that distance, removes collapsed vertices,
 * breaks the list where a vertex touches another edge, and offsets each piece by the remainder.
 * OffsetRoof runs the same event loop to emit sloped quads between successive outlines.
 */
using System;
using MiviTro.Generics;

namespace MiviTro.Geometry.Offset
{
	public static partial class OffsetLines
	{
		#region static data

		/// <summary>
		/// Tolerances shared by every part of OffsetLines. PointEquality merges coincident
		/// vertices, DistanceEquality groups events and rejects zero-distance ones,
		/// PointOnLineEquality tests touching, IntersectionEquality is the parallel threshold in
		/// IntersectionLL2D, and AngleEquality compares half-angles and directions.
		/// </summary>
		private static double PointEquality { get { return 1E-6; } }
		private static double DistanceEquality { get { return 1E-6; } }
		private static double PointOnLineEquality { get { return 1E-6; } }
		private static double IntersectionEquality { get { return 1E-8; } }
		private static double AngleEquality { get { return 2E-5; } }

		#endregion

		#region helper functions

		static bool PointOnLine(gPoint p1, gPoint p2, gPoint pt, double equality)
		{
			return Globals.PointOnLine(p1, p2, pt, equality);
		}
		static bool Normalize(Vector v)
		{
			return v.Normalize();
		}
		/// <summary>
		/// Intersects the infinite lines p1p2 and p3p4 in XY. It returns 1 and writes the point
		/// into retpt, or returns 0 for parallel lines and leaves retpt untouched; the z is preset
		/// from p1 before Globals.getLineZatXY gets the line and point.
		/// </summary>
		static int IntersectionLL2D(
			gPoint p1, gPoint p2, gPoint p3, gPoint p4, gPoint retpt)
		{
			int ret = 0;
			double x1, x2, x3, x4, y1, y2, y3, y4;
			x1 = p1.x;
			x2 = p2.x;
			x3 = p3.x;
			x4 = p4.x;
			y1 = p1.y;
			y2 = p2.y;
			y3 = p3.y;
			y4 = p4.y;

			//The points are moved around their average before the
			//calculation and the result is moved back for precision
			double ox, oy;
			ox = (x1 + x2 + x3 + x4) / 4;
			oy = (y1 + y2 + y3 + y4) / 4;
			x1 -= ox;
			x2 -= ox;
			x3 -= ox;
			x4 -= ox;
			y1 -= oy;
			y2 -= oy;
			y3 -= oy;
			y4 -= oy;

			double a, b, c, d, e;
			//Calculate the "test denominator". If it equals 0 then the two segments
			//are parallel and there is really no relationship between the two
			a = y4 - y3;
			b = x3 - x4;
			c = y2 - y1;
			d = x1 - x2;
			e = (a * d) - (c * b);
			if (Globals.AreEqual(e, 0.0, IntersectionEquality))
			{
				ret = 0; //'These are parallel line		      At all points 
			}
			else
			{
				double q, r;
				// Example: p1 (0,0), p2 (2,0), p3 (1,-1), p4 (1,1) give ox 1, oy 0 and shifted x
				// -1,1,0,0. Then a 2, b 0, c 0, d -2, e -4, q 0, r 0, so sx and sy are 0 and the
				// result is (1,0) after shifting back.
				q = (x4 * y3) - (x3 * y4);
				r = (x2 * y1) - (x1 * y2);
				double sx = ((b * r) - (d * q)); /* numerator of x value*/
				double sy = ((c * q) - (a * r)); /* numerator of y value */
				retpt.x = (sx / e) + ox;  /* The SOLUTION x and y value*/
				retpt.y = (sy / e) + oy;  /* The SOLUTION x and y value*/
				retpt.z = p1.z;
				Globals.getLineZatXY(p1, p2, retpt);
				ret = 1;
			}
			return ret;
		}
		static double DistPointFromLine(gPoint pt, gPoint p1, gPoint p2)
		{
			return Globals.dist_Point_to_Line_2d(pt, p1, p2);
		}
		/// <summary>
		/// Returns the crossing only when PointOnLine accepts it for both point pairs; otherwise,
		/// and for parallel lines, it returns null.
		/// </summary>
		static gPoint LinesIntersection(gPoint a_p1, gPoint a_p2, gPoint b_p1, gPoint b_p2)
		{
			gPoint tempPoint = new gPoint();
			double result = IntersectionLL2D(a_p1, a_p2, b_p1, b_p2, tempPoint);
			if (result != 0)
			{
				if (PointOnLine(a_p1, a_p2, (gPoint)tempPoint, PointOnLineEquality) &&
					(PointOnLine(b_p1, b_p2, (gPoint)tempPoint, PointOnLineEquality)))
					return tempPoint;
			}
			return null;
		}
		/// <summary>
		/// Casts a ray from pt along bi onto the line p1p2. The hit is kept only when the direction
		/// from pt to it matches the angle of bi, so hits behind pt give null.
		/// </summary>
		static gPoint BisectorToLineIntersection(gPoint pt, Vector bi,
				gPoint p1, gPoint p2)
		{
			gPoint intPoint = new gPoint();
			gPoint secPoint = pt + bi;

			int result = IntersectionLL2D(pt, secPoint, p1, p2, intPoint);
			if (result != 0)
			{
				if (Globals.AreEqualAngle(bi.Angle2DDirection(), pt.GetAngle(intPoint), AngleEquality))
					return intPoint;
			}
			return null;
		}


		#endregion

		#region Main Offset functions

		/// <summary>
		/// Offsets LAV in place and returns the resulting pieces, or null when the figure vanishes.
		/// retoffset accumulates the absolute distance actually travelled, and the sign of offset
		/// selects the side through CalculateBisector.
		/// </summary>
		private static vdArray<OffsetLines.GvertexList> Offset(OffsetLines.GvertexList LAV, double offset, ref double retoffset)
		{
			LAV.Fix(PointEquality);
			foreach (OffsetLines.Gvertex curVertex in LAV)
			{
				// Bisectors from earlier rounds are reused; only end points and vertices whose
				// Bisector was cleared by RemoveNodes or Split get a new one.
				if (curVertex.Bisector == null || curVertex.isEndPoint)
				{
					bool reflex;
					curVertex.Bisector = curVertex.CalculateBisector(offset, out reflex);
					curVertex.IsReflex = reflex;
				}
				curVertex.bisectorEndPt = curVertex.CalculateBisectorEndPoint(offset, curVertex.Bisector);
				if (curVertex.bisectorEndPt == null)
				{
					LAV.Remove(curVertex);
				}
			}
			if (LAV.Count == 0)
				return null;
			TestOffsetLines(LAV, offset);
			if (LAV.Count < (LAV.isClosed ? 3 : 2))
				return null;
			vdArray<OffsetLines.GvertexList> retList = new vdArray<OffsetLines.GvertexList>();
			OffsetLines.SortedEventQueue eventQueue = new OffsetLines.SortedEventQueue();
			//enqueue an event test the vertices LAV }
			foreach (OffsetLines.Gvertex curVertex in LAV)
			{
				OffsetLines.OffsetEvent evt = curVertex.CheckForEventAtDistance(offset, LAV);
				if (evt != null)
				{
					// An edge collapse with fewer than three vertices means the whole shape
					// disappears before the requested distance.
					if (evt.EventType == OffsetLines.psEvent.EdgeEvent && LAV.Count < 3)
					{
						return null;
					}
					eventQueue.Enqueue(evt);
				}
			}
			// Only an event strictly closer than the requested offset interrupts the step;
			// otherwise the whole offset is applied at once at the end.
			if (eventQueue.Count != 0 && Math.Abs(offset) > Math.Abs(eventQueue.Peak().Distance))
			{
				double distance = 0;
				vdArray<OffsetLines.OffsetEvent> edgeEvents = new vdArray<OffsetLines.OffsetEvent>();
				vdArray<OffsetLines.OffsetEvent> splitEvents = new vdArray<OffsetLines.OffsetEvent>();
				OffsetLines.OffsetEvent nextEvent;
				do
				{
					nextEvent = eventQueue.Dequeue();
					distance = nextEvent.Distance;
					if (nextEvent.EventType == OffsetLines.psEvent.SplitEvent)
					{
						splitEvents.AddItem(nextEvent);
					}
					else
					{
						edgeEvents.AddItem(nextEvent);
					}
				}
				while (eventQueue.Count != 0 && Globals.AreEqual(eventQueue.Peak().Distance, nextEvent.Distance, DistanceEquality));

				// Event distances are positive, so the sign of offset is restored here. Example:
				// offset -5 with the first event at 2 moves the list by -2, leaves offset -3 and
				// adds 2 to retoffset.
				if (offset < 0)
					distance *= -1;

				offset -= distance;
				// A zero-distance step would recurse without progress, so the remainder is applied
				// in one step instead.
				if (Globals.AreEqual(distance, 0, DistanceEquality))
				{
					LAV.Offset(offset);
					retoffset = Math.Abs(offset) + retoffset;
					if (LAV != null)
						retList.AddItem(LAV);
					return retList;
				}

				//offset list by distance
				LAV.Offset(distance);
				retoffset = Math.Abs(distance) + retoffset;
				OffsetLines.GvertexList.RemoveNodes(edgeEvents);
				if (LAV.Count == 0)
					return null;
				vdArray<OffsetLines.GvertexList> breakedList = new vdArray<OffsetLines.GvertexList>();
				OffsetLines.GvertexList.Break(LAV, breakedList);
				// Break adds nothing when a list of more than three vertices touches nowhere, so
				// the list itself is kept.
				if (breakedList.Count == 0)
					breakedList.AddItem(LAV);

				double maxOffset = 0;
				vdArray<OffsetLines.GvertexList> drawList = new vdArray<OffsetLines.GvertexList>();
				// Pieces advance side by side from the same outline, so the largest travelled
				// distance is added to retoffset, not the sum.
				foreach (OffsetLines.GvertexList bList in breakedList)
				{
					double suboffset = 0;
					vdArray<OffsetLines.GvertexList> lst = Offset(bList, offset, ref suboffset);
					maxOffset = Math.Max(suboffset, maxOffset);
					if (lst != null)
						foreach (OffsetLines.GvertexList lstt in lst)
						{
							drawList.AddItem(lstt);
						}
				}
				retoffset = retoffset + maxOffset;
				return drawList;
			}

			LAV.Offset(offset);
			retoffset = Math.Abs(offset) + retoffset;
			if (LAV != null)
				retList.AddItem(LAV);
			return retList;
		}

		/// <summary>
		/// Returns one point list per resulting piece. Hidden vertices are left out, pieces without
		/// end points are closed with makeClosed, and empty pieces are dropped.
		/// </summary>
		internal static vdArray<gPoints> getOffsetLines(gPoints verts, double offset)
		{
			double retoffset = 0;
			gPoints pts = new gPoints();
			pts.AddRange(verts);
			OffsetLines.GvertexList glv = new OffsetLines.GvertexList(pts);
			vdArray<OffsetLines.GvertexList> retlst = Offset(glv, offset, ref retoffset);
			vdArray<gPoints> resultPointArray = new vdArray<gPoints>();
			if (retlst != null && retlst.Count != 0)
			{
				foreach (OffsetLines.GvertexList gl in retlst)
				{
					gPoints gpt = new gPoints();
					foreach (OffsetLines.Gvertex curV in gl)
					{
						if (curV.visible)
							gpt.Add(curV.Point);
					}
					if (!gl.ContainsEndPoint())
						gpt.makeClosed();
					if (gpt.Count > 0)
						resultPointArray.AddItem(gpt);
				}
			}
			Math.Abs(offset);
			return resultPointArray;
		}

		internal static vdArray<Vertexes> getOffsetLines(Vertexes verts, double offset)
		{
			vdArray<Vertexes> vertexes = new vdArray<Vertexes>();
			gPoints gp = new gPoints();
			foreach (Vertex vt in verts)
			{
				gp.Add(vt.AsgPoint());
			}
			gp.RemoveEqualPoints(0.0001);
			vdArray<gPoints> result = getOffsetLines(gp, offset);
			foreach (gPoints gp2 in result)
			{
				vertexes.AddItem(new Vertexes(gp2));
			}
			return vertexes;
		}

		#endregion

		#region testOffsetResults
		static event TestOffsetLinesDelegate OnTestOffsetLines;

		static void TestOffsetLines(OffsetLines.GvertexList list, double offset)
		{
			if (list.Count == 0) return;
			if (OnTestOffsetLines == null)
				return;
			gPoints gp = new gPoints();
			foreach (OffsetLines.Gvertex v in list)
			{
				if (v.visible)
					gp.Add(v.Point);
			}
			if (!list.ContainsEndPoint())
				gp.makeClosed();
			OnTestOffsetLines(new OffsetLines.TestOffsetLinesArgs(gp, offset));
		}
		static void OffsetLines_OnTestOffsetLines(OffsetLines.TestOffsetLinesArgs args)
		{
			offsetTestList.AddItem(args.OffsetRegion);
		}
		static vdArray<gPoints> offsetTestList = new vdArray<gPoints>();
		/// <summary>
		/// Compares typeTest without case. roof returns the two arrays from getRoofOffsetRegions.
		/// all_offset_lines expects an object array of a gPoints and a double, and returns every
		/// intermediate outline recorded by the handler followed by the final ones.
		/// </summary>
		public static object test(string typeTest, object parameters)
		{
			if (string.Compare(typeTest, "roof", true) == 0)
			{
				return getRoofOffsetRegions(parameters as gPoints);
			}
			else if (string.Compare(typeTest, "all_offset_lines", true) == 0)
			{
				offsetTestList = new vdArray<gPoints>();
				if (!(parameters is Array && ((Array)parameters).Length == 2 &&
					((object[])parameters)[0] is gPoints &&
					((object[])parameters)[1] is double
					))
					return null;
				OnTestOffsetLines += new TestOffsetLinesDelegate(OffsetLines_OnTestOffsetLines);
				vdArray<gPoints> tresult = getOffsetLines(((object[])parameters)[0] as gPoints,
					(double)((object[])parameters)[1]);
				if (tresult != null)
				{
					foreach (gPoints p in tresult)
					{
						offsetTestList.AddItem(p);
					}
				}
				OnTestOffsetLines -= new TestOffsetLinesDelegate(OffsetLines_OnTestOffsetLines);
				return offsetTestList;
			}
			return null;
		}
		#endregion

		#region roof offsets

		/// <summary>
		/// offset is 1e6 so every event ahead counts. Each step adds one quad per edge to regions,
		/// between the outline before and after the step, at heights curentoffset times
		/// inclination, then recurses on the pieces. Two-vertex lists and lists with no event left
		/// go to lines; true is returned only when a step was taken.
		/// </summary>
		private static bool OffsetRoof(OffsetLines.GvertexList LAV, double inclination, vdArray<gPoints> regions, vdArray<gPoints> lines, ref double curentoffset)
		{
			double offset = 1e6;
			LAV.Fix(PointEquality);
			if (LAV.Count == 2)
			{
				lines.AddItem(LAV.TogPoints(curentoffset * inclination));
				return false;
			}
			foreach (OffsetLines.Gvertex curVertex in LAV)
			{
				if (curVertex.Bisector == null)
				{
					bool reflex;
					curVertex.Bisector = curVertex.CalculateBisector(offset, out reflex);
					curVertex.IsReflex = reflex;
				}
				curVertex.bisectorEndPt = curVertex.CalculateBisectorEndPoint(offset, curVertex.Bisector);
				if (curVertex.bisectorEndPt == null)
				{
					LAV.Remove(curVertex);
				}
			}
			OffsetLines.SortedEventQueue eventQueue = new OffsetLines.SortedEventQueue();
			//enqueue an event test the vertices LAV }
			foreach (OffsetLines.Gvertex curVertex in LAV)
			{
				OffsetLines.OffsetEvent evt = curVertex.CheckForEventAtDistance(offset, LAV);
				if (evt != null)
				{
					eventQueue.Enqueue(evt);
				}
			}
			if (eventQueue.Count != 0 && Math.Abs(offset) > Math.Abs(eventQueue.Peak().Distance))
			{
				double distance = 0;
				vdArray<OffsetLines.OffsetEvent> edgeEvents = new vdArray<OffsetLines.OffsetEvent>();
				vdArray<OffsetLines.OffsetEvent> splitEvents = new vdArray<OffsetLines.OffsetEvent>();
				OffsetLines.OffsetEvent nextEvent;
				do
				{
					nextEvent = eventQueue.Dequeue();
					distance = nextEvent.Distance;
					if (nextEvent.EventType == OffsetLines.psEvent.SplitEvent)
					{
						splitEvents.AddItem(nextEvent);
					}
					else
					{
						edgeEvents.AddItem(nextEvent);
					}
				}
				while (eventQueue.Count != 0 && Globals.AreEqual(eventQueue.Peak().Distance, nextEvent.Distance, DistanceEquality));

				if (offset < 0)
					distance *= -1;

				if (Globals.AreEqual(distance, 0, DistanceEquality))
				{
					return false;
				}

				//offset list by distance
				gPoints p1 = LAV.TogPoints(curentoffset * inclination);
				LAV.Offset(distance);
				curentoffset = curentoffset + Math.Abs(distance);
				gPoints p2 = LAV.TogPoints(curentoffset * inclination);
				// p1 and p2 have the same count because LAV.Offset only moves vertices and removal
				// comes afterwards. Each quad runs edge start, edge end, moved end, moved start,
				// so its boundary does not cross, and the last edge wraps to index 0.
				for (int i = 0; i < p1.Count; i++)
				{
					bool last = i == p1.Count - 1;
					gPoint pt1 = new gPoint(p1[i]);
					gPoint pt2 = new gPoint(last ? p1[0] : p1[i + 1]);
					gPoint pt3 = new gPoint(p2[i]);
					gPoint pt4 = new gPoint(last ? p2[0] : p2[i + 1]);
					regions.AddItem(new gPoints(new gPoint[] { pt1, pt2, pt4, pt3 }));
				}

				OffsetLines.GvertexList.RemoveNodes(edgeEvents);
				if (LAV.Count == 0)
					return false;
				vdArray<OffsetLines.GvertexList> breakedList = new vdArray<OffsetLines.GvertexList>();
				OffsetLines.GvertexList.Break(LAV, breakedList);
				if (breakedList.Count == 0)
					breakedList.AddItem(LAV);
				double coff = curentoffset;
				foreach (OffsetLines.GvertexList bList in breakedList)
				{
					curentoffset = coff;
					OffsetRoof(bList, inclination, regions, lines, ref curentoffset);
				}
				curentoffset = coff;
				return true;
			}
			if (LAV.Count > 0)
			{
				lines.AddItem(LAV.TogPoints(curentoffset * inclination));
			}
			return false;
		}

		/// <summary>
		/// Closes the input and reverses it when Area is positive, so the ring has one winding for
		/// the positive roof offset. It returns quads in index 0 and ridge lines in index 1; with
		/// inclination 1, z equals the horizontal distance moved.
		/// </summary>
		private static vdArray<gPoints>[] getRoofOffsetRegions(gPoints verts)
		{
			if (verts == null)
				return null;
			gPoints pts = new gPoints();
			pts.AddRange(verts);
			pts.makeClosed();
			if (pts.Area() > 0)
			{
				pts.Reverse();
			}
			OffsetLines.GvertexList glv = new OffsetLines.GvertexList(pts);
			vdArray<gPoints>[] resultRegions = new vdArray<gPoints>[2];
			resultRegions[0] = new vdArray<gPoints>();
			resultRegions[1] = new vdArray<gPoints>();
			double curentoffset = 0;
			double inclination = 1.0;
			OffsetRoof(glv, inclination, resultRegions[0], resultRegions[1], ref curentoffset);
			return resultRegions;
		}
		#endregion
	}
}
