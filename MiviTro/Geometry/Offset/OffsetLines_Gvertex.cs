/*
 * One vertex of the circular outline that an offset moves. It keeps its point, a unit bisector
 * direction, reflex and end-point flags and its last edge event. CalculateBisector picks the
 * direction, and CalculateBisectorEndPoint finds where the vertex lands for a given offset.
 * CheckForEventAtDistance combines both with the neighbours to find the nearest edge collapse or
 * split; the links and owner list are maintained by GvertexList.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using MiviTro.Generics;

namespace MiviTro.Geometry.Offset
{
	public static partial class OffsetLines
	{
		class Gvertex
		{
			public Gvertex next;
			public Gvertex prev;
			public GvertexList list;

			public gPoint bisectorEndPt;
			private gPoint point;
			private Vector bisectorDir;
			private bool isReflex;
			private bool endpoint;
			private OffsetEvent m_event;
			#region override string
			public override string ToString()
			{
				if (Point == null)
					return "";
				return Point.ToString();
			}
			#endregion

			public void Invalidate()
			{
				next = null;
				prev = null;
			}
			public bool visible = true;
			#region Constructor
			public Gvertex(gPoint pt)
			{
				point = new gPoint(pt);
			}
			public Gvertex(GvertexList list, gPoint pt)
				: this(pt)
			{
				this.list = list;
			}
			#endregion

			/// <summary>
			/// Copies geometry and flags but not links, owner list or event, so the copy can join
			/// another list; AddLast rejects nodes that still have a list.
			/// </summary>
			public Gvertex Copy()
			{
				Gvertex retval = new Gvertex(point);
				if (bisectorDir != null)
					retval.bisectorDir = new Vector(bisectorDir);
				if (bisectorEndPt != null)
					retval.bisectorEndPt = new gPoint(bisectorEndPt);
				retval.isEndPoint = isEndPoint;
				retval.visible = visible;
				retval.isReflex = isReflex;
				return retval;
			}

			#region properties
			public OffsetEvent Event
			{
				get { return m_event; }
				set { m_event = value; }
			}

			#region main routines
			/// <summary>
			/// An edge event is where the bisector strokes of this vertex and next cross, measured
			/// as the perpendicular distance to their shared edge. Reflex vertices in lists of more
			/// than three also look for a split. The nearer event is returned only within |offset|:
			/// events at 3 and 4 with offset 5 give the one at 3. m_event keeps the edge event even
			/// when it is not returned.
			/// </summary>
			public OffsetEvent CheckForEventAtDistance(double offset, GvertexList LAV)
			{
				if (next == null && prev == null)
					throw new Exception("Previous and Next Nodes are Null");
				OffsetEvent result = null;
				gPoint bisectEndpt1, bisectEndpt2;
				gPoint ipt = null;

				bisectEndpt1 = CalculateBisectorEndPoint(offset, Bisector);
				bisectEndpt2 = next.CalculateBisectorEndPoint(offset, next.Bisector);
				//Determine whether these line will cross

				if (bisectEndpt1 != null && bisectEndpt2 != null)
				{
				
					// This is where the last end point wraps to First. If prev, next and next.next
					// have no event and the strokes beside this vertex cross, next moves to where
					// the edge lines before this and after next meet. next is then aimed at that
					// crossing and is no longer an end point, and this vertex is removed.
					if (this == LAV.Last && isEndPoint && LAV.Count > 3)
					{
						if (prev.Event == null && next.Event == null && next.next.Event == null)
						{
							gPoint br1 = prev.CalculateBisectorEndPoint(offset, prev.Bisector);
							gPoint br2 = next.next.CalculateBisectorEndPoint(offset, next.next.Bisector);
							gPoint int2 = LinesIntersection(br1, bisectEndpt1, br2, bisectEndpt2);
							if (int2 != null)
							{
								ipt = new gPoint();
								int result22 = IntersectionLL2D(point, prev.point, next.point, next.next.point, ipt);
								if (result22 == 1)
								{
									next.point = ipt;
									next.Bisector = new Vector(ipt, int2);
									next.isEndPoint = false;
									LAV.Remove(this);
									return null;
								}
							}
						}
					}
					SortedEventQueue eventQueue = new SortedEventQueue();
					ipt = LinesIntersection(point, bisectEndpt1, next.point, bisectEndpt2);
					//Determine distance from this vertes to the intersection point
					//of the two lines
					double dist = 0;
					if (ipt != null)
					{
						dist = DistPointFromLine(ipt, point, next.point);
						if (dist > DistanceEquality)
						{
							OffsetEvent evt = new OffsetEvent(ipt, dist, psEvent.EdgeEvent, this, next);
							m_event = evt;
							eventQueue.Enqueue(evt);
						}
					}
					//Determine node split events
					if (isReflex && list.Count > 3)
					{
						OffsetEvent e1 = ReflexBisectorIntersection(offset, Bisector);
						if (e1 != null)
						{
							eventQueue.Enqueue(e1);
						}
					}
					if (eventQueue.Count != 0)
					{
						dist = eventQueue.Peak().Distance;
						if (dist <= Math.Abs(offset))
						{
							result = eventQueue.Dequeue();
						}
					}
				}

				return result;
			}
			/// <summary>
			/// End points and straight corners move exactly |distance|. Otherwise, with half the
			/// included angle t, the vertex travels sqrt((d/tan t)^2 + d^2), which is d/sin t; for
			/// a right angle t is pi/4 and d 1 moves about 1.414. A half-angle of 0 or pi means a
			/// fold and returns null.
			/// </summary>
			public gPoint CalculateBisectorEndPoint(double distance, Vector bisectordir)
			{
				if (prev == null && next == null)
					throw new Exception("Previous and Next Nodes are Null");
				if (isEndPoint)
				{
					return Point + (bisectordir * Math.Abs(distance));
				}
				double angle = Globals.IncludedAngle(prev.point, point, next.point);
				angle /= 2.0;
				if (Globals.AreEqualAngle(angle, 0.0, AngleEquality) ||
					Globals.AreEqualAngle(angle, Math.PI, AngleEquality))
				{
					return null;
				}
				if (Globals.AreEqualAngle(angle, Globals.HalfPi, AngleEquality))
				{
					return Point + (bisectordir * Math.Abs(distance));
				}
				double dd = Math.Sqrt(Math.Pow(Math.Abs(distance) / Math.Tan(angle), 2) + Math.Pow(distance, 2));
				return gPoint.Polar(point, bisectordir.Angle2DDirection(), dd);
			}
			/// <summary>
			/// ioffset is the sign of offset. End points get their single edge's direction turned a
			/// quarter turn toward that sign. Interior vertices use the normalized sum of the
			/// vectors to both neighbours, falling back to the edge perpendicular when it is zero.
			/// When the cross-product turn opposes the offset sign, the direction flips and the
			/// vertex is reflex.
			/// </summary>
			public Vector CalculateBisector(double offset, out bool reflex)
			{
				if (prev == null && next == null)
					throw new Exception("Previous and Next Nodes are Null");
				double ioffset = Math.Abs(offset) / offset;
				reflex = false;
				if (isEndPoint)
				{
					if (!next.isEndPoint || this == this.list.First)
						return new Vector(Globals.GetAngle(Point, next.Point) + Globals.HalfPi * ioffset);
					if (!prev.isEndPoint || this == this.list.Last)
						return new Vector(Globals.GetAngle(prev.Point, Point) + Globals.HalfPi * ioffset);
				}
				Vector u1 = new Vector(point.Point2d, prev.point.Point2d);
				Vector u2 = new Vector(point.Point2d, next.point.Point2d);
				Vector result = (u1 + u2) / 2;
				if (!Normalize(result))
				{
					return new Vector(Globals.GetAngle(Point, next.Point) + Globals.HalfPi * ioffset);
				}
				double angle = Vector.CrossProduct(u1 * -1, u2).z;
				if (angle * offset < 0.0)//external
				{
					result = result * -1;
					reflex = true;
				}
				return result;
			}
			/// <summary>
			/// Tests every edge except the two at this vertex, skipping the gap between two end
			/// points. For an edge the bisector ray hits, that edge's line meets the line of one of
			/// this vertex's edges at Pint. A line from Pint toward the average of this vertex and
			/// the hit then crosses this vertex's bisector. The nearest crossing between the target
			/// edge's bisectors wins, and its distance is re-measured from that edge.
			/// </summary>
			private OffsetEvent ReflexBisectorIntersection(double offset, Vector bi)
			{
				Gvertex n1 = next;
				OffsetEvent retEvent = null;
				gPoint ptHelp = this.point + bi;
				gPoint Pres = new gPoint();
				gPoint PresTemp = new gPoint();
				int inRes, inRes_1;
				gPoint Pint = null;
				gPoint tPoint = new gPoint();
				do
				{
					if (n1.isEndPoint && n1.next.isEndPoint)
					{
						n1 = n1.next;
						continue;
					}
					gPoint tres = BisectorToLineIntersection(point, bi, n1.point, n1.next.point);
					if (tres != null)
					{
						inRes = IntersectionLL2D(prev.point, point, n1.point, n1.next.point, Pres);
						inRes_1 = IntersectionLL2D(point, next.point, n1.point, n1.next.point, PresTemp);
						if (inRes != 0 || inRes_1 != 0)
						{
							if (inRes == 1 && inRes_1 == 1)
							{
								if (gPoint.Distance2D(Pres, tres) < gPoint.Distance2D(PresTemp, tres))
									Pint = Pres;
								else
									Pint = PresTemp;
							}
							else if (inRes == 1)
							{
								Pint = Pres;
							}
							else
							{
								Pint = PresTemp;
							}

							gPoint pt1 = Pint + (((new Vector(Pint, this.point)) + (new Vector(Pint, tres))) / 2);
							if (IntersectionLL2D(this.point, ptHelp, Pint, pt1, tPoint) != 0 &&
								PointBetweenEdgeBisectors(n1, n1.next, tPoint, offset))
							{
								double dist = gPoint.Distance2D(tPoint, this.point);
								if (dist > DistanceEquality)
								{
									if (retEvent == null || dist < retEvent.Distance)
									{
										retEvent = new OffsetEvent(tPoint, dist, psEvent.SplitEvent, this, this);
										retEvent.splitV1 = n1;
										retEvent.splitV2 = n1.next;
									}
								}
							}
						}
					}
					n1 = n1.next;
				}
				while (n1 != prev);
				if (retEvent != null)
				{
					double tres = OffsetLines.DistPointFromLine(retEvent.Intersection,
						retEvent.splitV1.point, retEvent.splitV2.point);
					retEvent.Distance = tres;
				}
				return retEvent;
			}

			/// <summary>
			/// Angles are measured from the edge direction. pt qualifies when it lies strictly
			/// between the two landing rays, below one and above the other, and not on the edge
			/// axis from node1.
			/// </summary>
			private static bool PointBetweenEdgeBisectors(Gvertex node1, Gvertex node2, gPoint pt, double offset)
			{
				gPoint bisectEndPt1 = node1.CalculateBisectorEndPoint(offset, node1.Bisector);
				gPoint bisectEndPt2 = node2.CalculateBisectorEndPoint(offset, node2.Bisector);
				if (bisectEndPt1 == null || bisectEndPt2 == null)
					return false;
				double angleAxis = Globals.GetAngle(node1.point, node2.point);
				double angleE1 = Globals.GetAngle(node1.point, bisectEndPt1) - angleAxis;
				angleE1 = Globals.FixAngle(angleE1, AngleEquality);
				double angleE2 = Globals.GetAngle(node2.point, bisectEndPt2) - angleAxis;
				angleE2 = Globals.FixAngle(angleE2, AngleEquality);
				double anglePt1 = Globals.GetAngle(node1.point, pt) - angleAxis;
				anglePt1 = Globals.FixAngle(anglePt1, AngleEquality);
				double anglePt2 = Globals.GetAngle(node2.point, pt) - angleAxis;
				anglePt2 = Globals.FixAngle(anglePt2, AngleEquality);
				if (Globals.AreEqualAngle(anglePt1, 0.0, AngleEquality) ||
					Globals.AreEqualAngle(anglePt1, Globals.TwoPi, AngleEquality))
					return false;
				if ((angleE1 - AngleEquality > anglePt1 && angleE2 + AngleEquality < anglePt2) ||
					(angleE1 + AngleEquality < anglePt1 && angleE2 - AngleEquality > anglePt2))
					return true;
				return false;
			}

			#endregion

			internal void SetPoint(gPoint pt)
			{
				point = pt;
			}
			public gPoint Point { get { return point; } }
			/// <summary>
			/// Stores a normalized copy; setting null makes Offset recompute the direction.
			/// </summary>
			public Vector Bisector
			{
				get { return bisectorDir; }
				set
				{
					if (value == null)
					{
						bisectorDir = null;
						return;
					}
					bisectorDir = new Vector(value);
					if (!value.isUnitLength())
						bisectorDir.Normalize();
				}
			}
			public bool IsReflex
			{
				get { return isReflex; }
				set { isReflex = value; }
			}
			public bool isEndPoint
			{
				get { return endpoint; }
				set { endpoint = value; }
			}
			# endregion
		}
	}
}
