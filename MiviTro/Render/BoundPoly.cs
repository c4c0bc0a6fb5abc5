/*
 * Finds the boundary polyline around a picked point from the curves drawn in a document.
 * getBoundaryPoly2 runs the steps in order: getBreakCurves renders the entities into a BoundPoly
 * instance, which gathers flattened lines, arcs and polylines. Break then splits those curves at
 * their mutual intersections. getBoundaryPoly casts a ray to find a first curve, and FindPath
 * walks connected pieces by turning angle until the loop closes. The pieces are then joined into a
 * polyline. The list of broken curves is shared across retries, and each failed attempt shrinks
 * it, so the retry loop ends.
 */
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using System;
using System.Collections;
using System.Windows.Forms;

namespace MiviTro.Render
{
	/// <summary>
	/// A render target that draws nothing. Drawn figures reach AddFigure through
	/// DrawLine/DrawPLine, which copies them as world-space curves at z = 0 into mEntities and
	/// grows mBounds.
	/// </summary>
	internal class BoundPoly : vdRender
	{
		/// <summary>
		/// Union of the bounding boxes of every curve collected; FindPath sizes its ray from this
		/// box.
		/// </summary>
		MiviTro.Geometry.Box mBounds = new MiviTro.Geometry.Box();
		MiviTro.Generics.vdArray<CurvePath> mEntities = new MiviTro.Generics.vdArray<CurvePath>();
		/// <summary>
		/// Copy of the pick point; outside Flat2d mode only figures whose z matches its z within
		/// 1e-07 are kept.
		/// </summary>
		MiviTro.Geometry.gPoint morigin = new MiviTro.Geometry.gPoint();
		/// <summary>
		/// Set by Explode from the active view; AddFigure appends it to the transform so clones
		/// land in world coordinates.
		/// </summary>
		MiviTro.Geometry.Matrix mMatrix2World = new MiviTro.Geometry.Matrix();
		private MiviTro.Generics.vdArray<CurvePath> Entities { get { return mEntities; } }
		private MiviTro.Geometry.Box BoundigBox { get { return mBounds; } }
		bool mFlat2d;
		bool mIgnoreHatchedEntities =true;
		/// <summary>
		/// When true, DrawPLine skips the ClipBounds test and every figure drawn is collected.
		/// </summary>
		private bool mUseAllPassedEntities;

		/// <summary>
		/// Returns null without touching the document when origin is null; boundingbox is still
		/// assigned an empty box first.
		/// </summary>
		internal static MiviTro.Generics.vdArray<vdCurve> getBreakCurves(MiviTro.Geometry.gPoint origin, vdDocument document, vdEntities entities, double equality, bool IgnoreHatchedEntities, out MiviTro.Geometry.Box boundingbox, Keys CancelActionKey, bool Flat2d, bool UseAllPassedEntities)
		{
			boundingbox = new Box();
			if (origin == null)
				return null;
			int cnt = entities.Count;

			// Hatch display is switched off while the entities are drawn into the collector and
			// restored in the finally block, even if the user cancels with an exception.
			bool prevShowHatches = document.GlobalRenderProperties.ShowHatches;
			// The undo group is opened here and closed in the finally block, so the pair stays
			// balanced on every exit.
			document.UndoHistory.StoreUndoGroup(true);
			vdArray<vdCurve> breakcurves;
			try
			{
				document.GlobalRenderProperties.ShowHatches = false;
				breakcurves = Break(Explode(origin, document.ActiveActionRender, entities, IgnoreHatchedEntities, out boundingbox, document.MeterProgress, CancelActionKey, Flat2d, UseAllPassedEntities), document.MeterProgress, CancelActionKey);
			}
			finally
			{
				document.GlobalRenderProperties.ShowHatches = prevShowHatches;
				document.UndoHistory.StoreUndoGroup(false);
			}
			return breakcurves;
		}

		/// <summary>
		/// Consumes breakcurves: on success or failure it removes at least the last curve of the
		/// walk, or empties the list. This lets getBoundaryPoly2 retry until a polygon is found or
		/// nothing is left.
		/// </summary>
		internal static vdPolyline getBoundaryPoly(MiviTro.Geometry.gPoint _origin, vdDocument document, double equality, vdArray<vdCurve> breakcurves, MiviTro.Geometry.Box boundingbox, Keys CancelActionKey, bool isouter)
		{
            // The search runs at z = 0, where AddFigure placed all collected curves; the real z is
            // written back onto the vertices before returning.
            MiviTro.Geometry.gPoint origin = new MiviTro.Geometry.gPoint(_origin.x, _origin.y, 0.0);

			vdSelection selection = FindPath(origin, document, boundingbox, breakcurves, equality, CancelActionKey, isouter);
			if (selection == null || selection.Count == 0)
			{
				breakcurves.RemoveAll();
				return null;
			}

			// selection[0] is the last curve the walk added, because FindPath fills the selection
			// from the top of its stack. Removing it makes the next retry take a different path.
			vdCurve curve = (selection[0] as vdCurve);
			if (curve != null)
			{
				// If that curve is not in the list, emptying it stops the retry loop in
				// getBoundaryPoly2.
				if (!breakcurves.RemoveItem(curve))
					breakcurves.RemoveAll();
			}
			vdPolyline poly = new vdPolyline();
			poly.SetUnRegisterDocument(document);
			poly.setDocumentDefaults();

			// Last is the curve the ray hit first; the join result must contain it, or the chain
			// is rejected.
			vdFigure end = selection.Last;
			if (!poly.JoinEntities(selection, equality).FindItem(end))
				return null;

			int ret = 0;

			// Only inner boundaries are validated; a return of 0 means accepted, any other value
			// discards the polyline.
			if (!isouter)
				ret = BoundaryPoly.IsvalidBoundPoly(origin, poly, equality);

			// An outer boundary is accepted only when its vertex list is closed.
			if (isouter && !poly.VertexList.IsClosed())
				return null;

			if (ret == 0)
			{
				foreach (MiviTro.Geometry.Vertex vertex in poly.VertexList)
					vertex.z = _origin.z;
				return poly;
			}
			return null;
			
		}

		/// <summary>
		/// Wrapper used for a single request: it collects and breaks the curves once, then retries
		/// the search. Each call to getBoundaryPoly shrinks breakcurves, so the loop ends either
		/// with a polyline or with an empty list and null.
		/// </summary>
		internal static vdPolyline getBoundaryPoly2(MiviTro.Geometry.gPoint origin, vdDocument document, vdEntities entities, double equality, bool IgnoreHatchedEntities, Keys CancelActionKey, bool Flat2d, bool UseAllPassedEntities, bool isouter)
		{
			MiviTro.Geometry.Box drawingbox = new MiviTro.Geometry.Box();
			vdArray<vdCurve> breakcurves = getBreakCurves(origin, document, entities, equality, IgnoreHatchedEntities, out drawingbox, CancelActionKey, Flat2d, UseAllPassedEntities);

			if (breakcurves == null || breakcurves.Count == 0)
				return null;

			vdPolyline poly = null;

			while (poly == null && breakcurves.Count>0)
			{
				poly = getBoundaryPoly(origin, document, equality, breakcurves, drawingbox, CancelActionKey, isouter);
			}
			return poly;
		}

		/// <summary>
		/// Pairs a collected curve with the intersection points found on it in Break, and orders
		/// those points along the curve.
		/// </summary>
		class CurvePath : System.Collections.Generic.IComparer<MiviTro.Geometry.gPoint>
		{
			public vdCurve mcurve;
			public gPoints mbreakpoints = new gPoints();
			public CurvePath(vdCurve curve, bool Flat2d)
			{
				mcurve = curve;
				// In Flat2d mode the extrusion is forced to +Z, so every curve is treated as lying
				// in the XY plane.
				if (Flat2d) mcurve.ExtrusionVector = new Vector(0, 0, 1);
			}

			/// <summary>
			/// Orders two points by their distance along the curve from its start; used only for
			/// polylines.
			/// </summary>
			public int Compare(MiviTro.Geometry.gPoint x, gPoint y)
			{
				double d = mcurve.getDistAtPoint(x) - mcurve.getDistAtPoint(y);
				if (d == 0)
					return 0;
				if (d > 0)
					return 1;
				return -1;
			}

			/// <summary>
			/// Sorting by the curve's own direction makes consecutive break points bound one piece
			/// each: by angle from StartAngle for arcs, by distance from StartPoint for lines, by
			/// path length for polylines.
			/// </summary>
			public void sortBreakPoints()
			{
				if (mcurve is vdArc)
					mbreakpoints.shortByCircleCenter(((vdArc)mcurve).Center, ((vdArc)mcurve).StartAngle);
				else if (mcurve is vdLine)
					mbreakpoints.shortByPointOrigin(((vdLine)mcurve).StartPoint);
				else if (mcurve is vdPolyline)
                    mbreakpoints.Sort(this);
			}
		}

		/// <summary>
		/// One step of the walk: mbasept1 is the end shared with the previous curve and mbasept2
		/// the far end, where the walk continues.
		/// </summary>
		class CurveStackItem
		{
			public MiviTro.Geometry.gPoint mbasept1, mbasept2;
			public vdCurve mcurve;
			public CurveStackItem(vdCurve curve, MiviTro.Geometry.gPoint basept1, MiviTro.Geometry.gPoint basept2)
			{
				mcurve = curve;
				mbasept1 = basept1;
				mbasept2 = basept2;
			}
		}

		/// <summary>
		/// Among curves with an end at item.mbasept2, picks the one whose outgoing direction makes
		/// the smallest angle with the direction back toward the previous step (inner search), or
		/// the largest (outer search). The chosen curve is returned with its ends ordered for the
		/// next step; null means a dead end.
		/// </summary>
		static CurveStackItem FindCurve(MiviTro.Geometry.gPoint origin, vdDocument document, MiviTro.Geometry.Box boundingbox,vdArray<vdCurve> curves, CurveStackItem item, double equality, Keys CancelActionKey, bool isouter)
		{
            MiviTro.Geometry.gPoint basept2 = null, basept1 = null;
			// Inner search keeps the minimum angle, so it starts above any normalized angle; outer
			// search keeps the maximum, so it starts at 0.
			double minangle = Globals.VD_TWOPI;
			
			if (isouter)
				minangle = 0;
			// Reference direction: from the current end back toward the other end of the current
			// curve.
			double angle1 = Globals.GetAngle(item.mbasept2, item.mbasept1);

			/*
            * Select the second point of the arc at the
			* half of the length
			*/
			if (item.mcurve is vdArc)
				angle1 = Globals.GetAngle(item.mbasept2, item.mcurve.getPointAtDist(item.mcurve.Length() * 0.5));

			bool reverse = false;
			vdCurve bestSoFar = null;

			document.MeterProgress.start("join curves", curves.Count);
			foreach (vdCurve curve in curves)
			{
				UserCancelException.TestThrowUserCancel(document.MeterProgress, CancelActionKey);
				document.MeterProgress.Progress();
				if (curve != item.mcurve)
				{
					// Endpoints are snapped to the equality grid so that intersection points
					// computed separately still compare equal at 1e-08.
					MiviTro.Geometry.gPoint pt1 = FixPoint(curve.getStartPoint(), equality);
					MiviTro.Geometry.gPoint pt2 = FixPoint(curve.getEndPoint(), equality);

					// A curve whose start and end coincide cannot lead from one point to another,
					// so it is skipped.
					if (!pt1.AreEqual(pt2, 1e-08))
					{
						double angle2;
						if (item.mbasept2.AreEqual(pt2, 1e-08))
						{
							reverse = false;
							if (curve is vdLine || curve is vdPolyline)
								angle2 = Globals.FixAngle(pt2.GetAngle(pt1) - angle1);
							else if (curve is vdArc)
								angle2 = Globals.FixAngle(((vdArc)curve).Center.GetAngle(item.mbasept2) - 1.5707963267949 - angle1);
							else
								continue;
						}
						else if (item.mbasept2.AreEqual(pt1, 1e-08))
						{
							reverse = true;
							if (curve is vdLine || curve is vdPolyline)
								angle2 = Globals.FixAngle(pt1.GetAngle(pt2) - angle1);
							else if (curve is vdArc)
								angle2 = Globals.FixAngle(((vdArc)curve).Center.GetAngle(item.mbasept2) + 1.5707963267949 - angle1);
							else
								continue;
						}
						else
							continue;
						// An angle of about 0 means the candidate leaves exactly back along the
						// incoming curve, for example an overlapping duplicate, so it is ignored.
						if (Globals.AreEqual(angle2, 0, 0.001))
							continue;

						if (isouter && angle2 < minangle)
							continue;
						if (!isouter && angle2 > minangle)
							continue;

						minangle = angle2;
						// basept1 becomes the shared end and basept2 the candidate's other end,
						// whichever way the candidate is oriented.
						if (reverse) { basept1 = pt1; basept2 = pt2; }
						else { basept1 = pt2; basept2 = pt1; }
						bestSoFar = curve;
					}
				}
			}
			document.MeterProgress.stop();

			if (bestSoFar == null)
				return null;
			return new CurveStackItem(bestSoFar, basept1, basept2);
		}

		/// <summary>
		/// Used by FixPoint to snap each coordinate.
		/// </summary>
		static double FixDouble(double dbl, double equality)
		{
			// Rounds to the nearest multiple of equality; with equality 0.01, 1.2349 becomes 1.23.
			// The quotient is rounded as a double, so large coordinates do not overflow.
			return (equality*Math.Round(dbl/equality));
		}

		/// <summary>
		/// An equality of 0 disables snapping and returns the same instance, not a copy.
		/// </summary>
		static MiviTro.Geometry.gPoint FixPoint(MiviTro.Geometry.gPoint pt, double equality)
		{
			if (equality == 0)
				return pt;

			// With equality 0.01, (1.234, 5.678, 0) becomes (1.23, 5.68, 0).
			return new MiviTro.Geometry.gPoint(FixDouble(pt.x, equality),FixDouble(pt.y, equality),FixDouble(pt.z, equality));
		}

		static vdSelection FindPath(MiviTro.Geometry.gPoint origin, vdDocument document, MiviTro.Geometry.Box boundingbox, vdArray<vdCurve> incurves, double equality, Keys CancelActionKey, bool isouter)
		{
			
			vdArray<vdCurve> curves = new vdArray<vdCurve>();
			// The walk removes curves it uses; working on a copy leaves the caller's list
			// untouched, so getBoundaryPoly decides what to discard.
			curves.AddRange(incurves);

			vdSelection selection = new vdSelection();
			selection.FreezeEvents = true;
			selection.SetUnRegisterDocument(document);

			// Width plus height is longer than the box diagonal, so a ray from any point inside
			// the box reaches past every collected curve.
			double raylen = boundingbox.Width + boundingbox.Height;
            MiviTro.Geometry.gPoint intPoint = null;

            MiviTro.Geometry.gPoint raystart = new MiviTro.Geometry.gPoint(origin);
			double rayangle = 0.0;
			if (isouter)
			{
                // For an outer boundary the ray starts to the right of the box, outside it, and
                // points back left (angle PI), so the first curve it hits lies on the outside of
                // the drawing.
                raystart = new MiviTro.Geometry.gPoint(boundingbox.MidPoint.Polar(0, raylen));
				rayangle = Globals.PI;
			}

			vdCurve curve = RayTrace(raystart, raylen, rayangle, curves, document.MeterProgress, out intPoint, CancelActionKey);
			if (curve == null)
				return null;

			MiviTro.Geometry.gPoint pt1 = FixPoint(curve.getStartPoint(), equality);
			MiviTro.Geometry.gPoint pt2 = FixPoint(curve.getEndPoint(), equality);
			/*
			 * Select the first as basept1 = start of the polyline.
			 * Always select the upper point (this point) as first.
			 */
			if (pt1.y < pt2.y)
			{
				MiviTro.Geometry.gPoint tmp = pt1;
				pt1 = pt2;
				pt2 = tmp;
			}

			Stack selectionstack = new Stack();
			CurveStackItem si = new CurveStackItem(curve, pt1, pt2);
			selectionstack.Push(si);

			MiviTro.Geometry.gPoint basept1 = si.mbasept1;
			document.MeterProgress.start("Find curve", curves.Count);
			// Stops when no further curve connects, when the loop closes, or when the copied list
			// runs out.
			while (selectionstack.Count > 0 && curves.Count>0)
			{
				CurveStackItem lastsel = selectionstack.Peek() as CurveStackItem;

				CurveStackItem cur = FindCurve(origin, document, boundingbox, curves, lastsel, equality, CancelActionKey, isouter);
				if (cur == null)
					break;

				curves.RemoveItem(cur.mcurve);
				selectionstack.Push(cur);

				if (cur.mbasept2.AreEqual(basept1, 1e-08))
					break;
				document.MeterProgress.Progress();
			}
			document.MeterProgress.stop();

			// A Stack enumerates from the most recently pushed item, so the selection runs from
			// the last curve found back to the ray-hit curve.
			foreach (CurveStackItem element in  selectionstack)
				selection.AddItem(element.mcurve, true, vdSelection.AddItemCheck.Nochecking);

			return selection;
		}

		/// <summary>
		/// Returns the curve whose nearest intersection with the ray lies closest to origin, with
		/// that point in intPoint; null when nothing is hit.
		/// </summary>
		internal static vdCurve RayTrace(MiviTro.Geometry.gPoint origin, double raylen, double angle, vdArray<vdCurve> curves, ProgressMeter Progress, out MiviTro.Geometry.gPoint intPoint, Keys CancelActionKey)
		{
			intPoint = null;
			vdLine ray = new vdLine();
			ray.StartPoint = origin;
			ray.EndPoint = origin.Polar(angle, raylen);
			vdCurve bestCurveSoFar = null;

			Progress.start("Ray tracing", curves.Count);
			foreach (vdCurve curve in curves)
			{
				UserCancelException.TestThrowUserCancel(Progress, CancelActionKey);
				Progress.Progress();

				MiviTro.Geometry.gPoints inters = new gPoints();
				if (ray.IntersectWith(curve, VdConstInters.VdIntOnBothOperands, inters))
				{
					// After sorting by distance from origin, inters[0] is the hit nearest the ray
					// start.
					inters.shortByPointOrigin(origin);
					inters.RemoveEqualPoints(1e-07);
					if (bestCurveSoFar == null)
					{
						bestCurveSoFar = curve;
						intPoint = inters[0];
					}
					else
					{
						double lenbsf = intPoint.Distance2D(origin);
						double lencur = inters[0].Distance2D(origin);
						if (lenbsf > lencur)
						{
							bestCurveSoFar = curve;
							intPoint = inters[0];
						}
						else if (Globals.AreEqualLength(lenbsf, lencur))
						{
							MiviTro.Geometry.gPoint c1 = bestCurveSoFar.getPointAtDist(bestCurveSoFar.Length() / 2.0);
							MiviTro.Geometry.gPoint c2 = curve.getPointAtDist(curve.Length() / 2.0);
							if (origin.Distance2D(c1) > origin.Distance2D(c2))
							{
								bestCurveSoFar = curve;
								intPoint = inters[0];
							}
						}
					}
				}
			}
			Progress.stop();

			return bestCurveSoFar;
		}


		/// <summary>
		/// Reports whether an equal line (either direction, 1e-07) or an equal arc (same radius,
		/// center and both angles) is already in curves; other curve types are never matched.
		/// </summary>
		static bool IsCurveExist(vdArray<vdCurve> curves, vdCurve item)
		{
			foreach (vdCurve cur in curves)
			{
				if (item is vdLine && cur is vdLine)
				{
					vdLine curitem = cur as vdLine;
					vdLine iteml = item as vdLine;
					if ((!curitem.StartPoint.AreEqual(iteml.StartPoint, 1e-07)) || (!curitem.EndPoint.AreEqual(iteml.EndPoint, 1e-07)))
					{
						if ((!curitem.StartPoint.AreEqual(iteml.EndPoint, 1e-07)) || (!curitem.EndPoint.AreEqual(iteml.StartPoint, 1e-07)))
							continue;
					}
					return true;
				}
				else if (item is vdArc && cur is vdArc)
				{
					vdArc curitem = cur as vdArc;
					vdArc iteml = item as vdArc;
					if (Globals.AreEqual(curitem.Radius, iteml.Radius, 1e-07) && curitem.Center.AreEqual(iteml.Center, 1e-07) &&
						Globals.AreEqual(curitem.StartAngle, iteml.StartAngle, Globals.DefaultAngularEquality) && Globals.AreEqual(curitem.EndAngle, iteml.EndAngle, Globals.DefaultAngularEquality))
						return true;
				}
			}
			return false;
		}

		/// <summary>
		/// Two passes: every pair of curves is intersected and each intersection is stored on both
		/// curves, then each curve is cut at its sorted points. A curve that intersects nothing is
		/// not passed on at all.
		/// </summary>
		static MiviTro.Generics.vdArray<vdCurve> Break(MiviTro.Generics.vdArray<CurvePath> curves, ProgressMeter Progress, Keys CancelActionKey)
		{
			vdArray<vdCurve> breakcurves = new vdArray<vdCurve>();

			// Progress steps: one per pair plus one per curve; 4 curves give 3+2+1+0 = 6 pairs
			// plus 4 = 10 steps.
			int totalprogress = 0, progress;
			for (int i = 0; i < curves.Count; i++)
				totalprogress += (curves.Count - i) - 1;
			totalprogress += curves.Count;
			progress = 0;

			Progress.start("Boundary calculation 2", 100);
			for (int i = 0; i < curves.Count; i++)
			{
				// Break the entities checking all the entities with each other.
				for (int j = i + 1; j < curves.Count; j++)
				{
					UserCancelException.TestThrowUserCancel(Progress, CancelActionKey);
					Progress.SetProgressBarPercent(progress++ / (double)totalprogress);
					gPoints interpts = new gPoints();

			
					CurvePath curve1 = curves[i];
					CurvePath curve2 = curves[j];

					vdCurve bcurve1 = curve1.mcurve;
					vdCurve bcurve2 = curve2.mcurve;

					// Zero-length curves are skipped so they add no spurious break points.
					if (bcurve1 != bcurve2 && !Globals.AreEqual(bcurve1.Length(), 0, 1e-07)
						 && !Globals.AreEqual(bcurve2.Length(), 0, 1e-07))
					{
						bcurve1.IntersectWith(bcurve2, VdConstInters.VdIntOnBothOperands, interpts);
						curve1.mbreakpoints.AddRange(interpts);
						curve2.mbreakpoints.AddRange(interpts);
					}
				}
			}

			foreach (CurvePath bcurve in curves)
			{
				UserCancelException.TestThrowUserCancel(Progress, CancelActionKey);
				Progress.SetProgressBarPercent(progress++ / (double)totalprogress);

				if (bcurve.mbreakpoints.Count == 0)
					continue;

				if (Globals.AreEqual(bcurve.mcurve.Length(), 0, 1e-07))
					continue;

				// Adding the curve's own ends lets the pieces cover it from start to end; for a
				// line with one intersection at its middle this yields two halves.
				MiviTro.Geometry.gPoint pt = bcurve.mcurve.getStartPoint();
				bcurve.mbreakpoints.Add(pt);
				bcurve.mbreakpoints.Add(bcurve.mcurve.getEndPoint());
				bcurve.sortBreakPoints();
				// Duplicates would produce zero-length pieces, since the same point is often found
				// from several curves.
				bcurve.mbreakpoints.RemoveEqualPoints(1e-07);

				for (int i = 0; i < bcurve.mbreakpoints.Count - 1; i++)
				{
					if (bcurve.mcurve is vdLine)
					{
						vdLine line = new vdLine();
						line.MatchProperties(bcurve.mcurve, null);
						line.StartPoint = bcurve.mbreakpoints[i];
						line.EndPoint = bcurve.mbreakpoints[i + 1];

						if (!Globals.AreEqual(line.Length(), 0, 1e-07) && !IsCurveExist(breakcurves, line))
							breakcurves.AddItem(line);
					}
					else if (bcurve.mcurve is vdArc)
					{
						vdArc arc = new vdArc();
						arc.MatchProperties(bcurve.mcurve, null);
						// The piece keeps the source arc's center and radius; only its angles are
						// taken from the two break points.
						arc.StartAngle = arc.Center.GetAngle(bcurve.mbreakpoints[i]);
						arc.EndAngle = arc.Center.GetAngle(bcurve.mbreakpoints[i + 1]);

						if (!Globals.AreEqual(arc.Length(), 0, 1e-07) && !IsCurveExist(breakcurves, arc))
							breakcurves.AddItem(arc);
					}
					else if (bcurve.mcurve is vdPolyline)
					{
						// Polyline pieces are added without the duplicate check used for lines and
						// arcs.
						vdPolyline sub = (bcurve.mcurve as vdPolyline).getSubPoly(bcurve.mbreakpoints[i], bcurve.mbreakpoints[i + 1]);
						if (sub != null)
							breakcurves.AddItem(sub);
					}
				}
			}
			Progress.stop();
			
			return breakcurves;
		}

		/// <summary>
		/// Draws every visible entity inside the active view's clip area into a fresh BoundPoly.
		/// That instance copies the view's render properties and view-to-world matrix so the
		/// received figures can be mapped to world coordinates.
		/// </summary>
		static MiviTro.Generics.vdArray<CurvePath> Explode(MiviTro.Geometry.gPoint origin, vdRender activeViewRender, vdEntities Entities, bool IgnoreHatchedEntities, out MiviTro.Geometry.Box boundingbox, ProgressMeter Progress, Keys CancelActionKey, bool Flat2d, bool UseAllPassedEntities)
		{
			BoundPoly br = new BoundPoly(origin, IgnoreHatchedEntities, UseAllPassedEntities);
            br.MatchProperties(activeViewRender);
			br.mFlat2d = Flat2d;
			br.mMatrix2World = new Matrix(activeViewRender.View2Worldmatrix);
			br.StartDraw(true);
			if (br.Started)
			{
				Progress.start("Boundary calculation 1", Entities.Count);
				foreach (vdFigure ent in Entities)
				{
					UserCancelException.TestThrowUserCancel(Progress, CancelActionKey);
					Progress.Progress();
					if (ent.IsVisible() && activeViewRender.IsBoundaryClip(ent.BoundingBox))
						ent.Draw(br);
				}
				Progress.stop();
				br.EndDraw();
			}
			// The box is copied so the caller does not hold the collector's own instance.
			boundingbox = new Box(br.BoundigBox);
			return br.Entities;
		}

		public BoundPoly(MiviTro.Geometry.gPoint origin)
		{
			morigin.CopyFrom(origin);
		}

		public BoundPoly(MiviTro.Geometry.gPoint origin, bool ignoreHatchedEntities, bool UseAllPassedEntities) : this(origin)
		{
			mIgnoreHatchedEntities = ignoreHatchedEntities;
			mUseAllPassedEntities = UseAllPassedEntities;
		}

		public override vdRender.DisplayMode Display
		{
			get { return DisplayMode.BOUNDINGBOX; }
		}

		/// <summary>
		/// The collected list is cleared only when drawing actually started, so a failed start
		/// leaves it as it was.
		/// </summary>
		public override void StartDraw(bool updateproperties)
		{
			base.StartDraw(updateproperties);
			if (!Started)
				return;
			mEntities.RemoveAll();
		}

		public override void EndDraw()
		{
			if (!Started)
				return;
			base.EndDraw();
		}

		public override void PushClipPerigram(Matrix toView, gPoints perigram, MiviTro.Geometry.GpcWrapper.ClippingOperation oper)
		{
		}

		public override void PopClipPerigram()
		{
		}

		/// <summary>
		/// Returning true means nested figures are never culled by this collector; the clip test
		/// that matters happens in Explode and DrawPLine.
		/// </summary>
		public override bool IsBoundaryClip(Box bound)
		{
			return true;
		}

		public override void PenStyleChanged(vdGdiPenStyle previousPen)
		{
			base.PenStyleChanged(previousPen);
		}

		/// <summary>
		/// Arcs whose end parameter exceeds HALF_PI are split at their middle angle. For example,
		/// an arc from 0 to 270 degrees becomes 0 to 135 and 135 to 270.
		/// </summary>
		void AddArc(vdArc arc)
		{
			mBounds.AddBox(arc.BoundingBox);
			if (arc.getEndParam() > Globals.HALF_PI)
			{
				double ang = (arc.StartAngle + Globals.FixAngle(arc.EndAngle - arc.StartAngle) / 2.0);
				vdArc a1 = arc.Clone(null) as vdArc;
				vdArc a2 = arc.Clone(null) as vdArc;
				a1.EndAngle = ang;
				a2.StartAngle = ang;
				mEntities.AddItem(new CurvePath(a1, mFlat2d));
				mEntities.AddItem(new CurvePath(a2, mFlat2d));
			}
			else
				mEntities.AddItem(new CurvePath(arc, mFlat2d));
		}

		/// <summary>
		/// Keeps only planar curves at the origin's height, unless in Flat2d mode. Each kept curve
		/// is cloned, mapped to world space and flattened to z = 0, and closed shapes are turned
		/// into lines, arcs or segments. The source figure itself is never modified.
		/// </summary>
		void AddFigure(vdCurve fig)
		{
            if (fig == null)
                return;
			// Filled figures are dropped when hatches are ignored, so fill outlines do not act as
			// walls.
			if (mIgnoreHatchedEntities && fig is IvdHatchFigure && (fig as IvdHatchFigure).HatchProperties != null)
				return;

			if (Globals.AreEqual(fig.Length(), 0, 1e-07))
				return;

			vdCurve fignew = (fig.Clone(null) as vdCurve);
			if (fignew == null)
				return;
            // The clone is taken out of its own ECS and mapped through the current render matrix
            // and the view-to-world matrix.
            fignew.Transformby(fig.ECSMatrix.GetInvertion() * CurrentMatrix * mMatrix2World);

			if (!Globals.AreEqual(fignew.ECSMatrix.Properties.Zdir.x, 0, Globals.DefaultVectorEquality) &&
				!Globals.AreEqual(fignew.ECSMatrix.Properties.Zdir.y, 0, Globals.DefaultVectorEquality))
				return;

			// Thickness is cleared so the curve is handled as a flat outline.
			fignew.Thickness = 0;

			if (fignew is vdLine)
			{
				vdLine line = fignew as vdLine;
				if (!mFlat2d)
				{
					if (!Globals.AreEqual(line.StartPoint.z, morigin.z, 1e-07))
						return;
					if (!Globals.AreEqual(line.EndPoint.z, morigin.z, 1e-07))
						return;
				}
				line.StartPoint.z = 0.0;
				line.EndPoint.z = 0.0;
				line.Update();
				mBounds.AddBox(fignew.BoundingBox);
				mEntities.AddItem(new CurvePath(fignew, mFlat2d));
			}
			else if (fignew is vdArc)
			{
				vdArc arc = fignew as vdArc;
				if (!mFlat2d)
				{
					if (!Globals.AreEqual(arc.Center.z, morigin.z, 1e-07))
						return;
				}
				arc.Center.z = 0.0;
				arc.Update();
				AddArc(arc);
			}
			else if (fignew is vdCircle)
			{
				vdCircle circle = fignew as vdCircle;
				if (!mFlat2d)
				{
					if (!Globals.AreEqual(circle.Center.z, morigin.z, 1e-07))
						return;
				}

				circle.Center.z = 0.0;
				circle.Update();

				// A circle has no ends for the walk to connect, so it is replaced by two half
				// arcs, 0 to PI and PI to 0.
				vdArc a1 = new vdArc();
				a1.MatchProperties(circle, null);
				vdArc a2 = new vdArc();
				a2.MatchProperties(circle, null);

				a1.Center = circle.Center;
				a2.Center = circle.Center;
				a1.Radius = circle.Radius;
				a2.Radius = circle.Radius;
				a1.StartAngle = 0.0;
				a1.EndAngle = Globals.PI;
				a2.StartAngle = Globals.PI;
				a2.EndAngle = 0.0;
				mBounds.AddBox(a1.BoundingBox);
				mBounds.AddBox(a2.BoundingBox);

				mEntities.AddItem(new CurvePath(a1, mFlat2d));
				mEntities.AddItem(new CurvePath(a2, mFlat2d));
			}
			else if (fignew is vdEllipse)
			{
				vdEllipse elipse = fignew as vdEllipse;
				if (!mFlat2d)
				{
					if (!Globals.AreEqual(elipse.Center.z, morigin.z, 1e-07))
						return;
				}

				elipse.Center.z = 0.0;
				elipse.Update();
				// An ellipse with equal axes is handled as an arc, already in world coordinates at z = 0;
				// its angles run from the major axis, so the major angle is added.
				if (Globals.AreEqual(elipse.MajorLength, elipse.MinorLength, Globals.DefaultLinearEquality))
				{
					vdArc arc = new vdArc();
					arc.MatchProperties(elipse, null);
					arc.Radius = elipse.MajorLength;
					arc.StartAngle = elipse.StartAngle + elipse.MajorAngle;
					arc.EndAngle = elipse.EndAngle + elipse.MajorAngle;
					arc.Center = elipse.Center;
					AddArc(arc);
				}
				else
				{
					// A non-circular ellipse is approximated by 128 sample points; these are taken
					// in the ellipse's own coordinates, so the ECS transform is applied before the
					// polyline is built.
					gPoints pts = elipse.GetSamplePointsThis(128, 0.0);
					elipse.ECSMatrix.Transform(pts);
					vdPolyline polyline = new vdPolyline();
					polyline.MatchProperties(elipse, null);
					polyline.VertexList = new Vertexes(pts);
					foreach (vdCurve curve in polyline.Explode())
					{
						mBounds.AddBox(curve.BoundingBox);
						mEntities.AddItem(new CurvePath(curve, mFlat2d));
					}
				}
			}
			else if (fignew is vdRect)
			{
				vdRect rect = fignew as vdRect;
				if (!mFlat2d)
				{
					if (!Globals.AreEqual(rect.InsertionPoint.z, morigin.z, 1e-07))
						return;
				}

				rect.InsertionPoint.z = 0.0;
				rect.Update();
				foreach (vdCurve curve in rect.AsPolyline().Explode())
				{
					mBounds.AddBox(curve.BoundingBox);
					mEntities.AddItem(new CurvePath(curve, mFlat2d));
				}
			}
			else if (fignew is vdPolyline)
			{
				vdPolyline poly = fignew as vdPolyline;
				if (!mFlat2d)
				{
					if (!poly.Is2D())
						return;
				}

				// A polyline with fewer than 2 vertices has no segment to contribute.
				if (poly.VertexList.Count < 2)
					return;

				if (!mFlat2d)
				{
					if (!Globals.AreEqual(poly.VertexList[0].z, morigin.z, 1e-07))
						return;
				}


				foreach (MiviTro.Geometry.Vertex vertex in poly.VertexList)
					vertex.z = 0.0;
				poly.Update();

				vdEntities expl = poly.Explode();
				// When a polyline explodes into a single polyhatch, its non-deleted loops supply
				// the curves instead.
				if (expl.Count == 1 && expl[0] is vdPolyhatch)
				{
					foreach (vdCurves curves in (expl[0] as vdPolyhatch).PolyCurves)
					{
						if (!curves.Deleted)
						{
							foreach (vdCurve loopcurve in curves)
							{
								if (!Globals.AreEqual(loopcurve.Length(), 0, 1e-07))
								{
									mBounds.AddBox(loopcurve.BoundingBox);
									mEntities.AddItem(new CurvePath(loopcurve, mFlat2d));
								}
							}
						}
					}
				}
				else
				{
					foreach (vdCurve curve in expl)
					{
						if (!Globals.AreEqual(curve.Length(), 0, 1e-07))
						{
							mBounds.AddBox(curve.BoundingBox);
							mEntities.AddItem(new CurvePath(curve, mFlat2d));
						}
					}
				}
			}
			else if (fignew is vdMultiline)
			{
				vdMultiline multoline = fignew as vdMultiline;
				if (multoline.VertexList.Count < 2)
					return;

				if (!mFlat2d)
				{
					if (!Globals.AreEqual(multoline.VertexList[0].z, morigin.z, 1e-07))
						return;
				}

				foreach (MiviTro.Geometry.Vertex vertex in multoline.VertexList)
					vertex.z = 0.0;
				multoline.Update();

				foreach (vdCurve curve in multoline.Explode())
				{
					if (!Globals.AreEqual(curve.Length(), 0, 1e-07))
					{
						mBounds.AddBox(curve.BoundingBox);
						mEntities.AddItem(new CurvePath(curve, mFlat2d));
					}
				}
			}
		}

		public override void DrawLine(object sender, MiviTro.Geometry.gPoint sp, MiviTro.Geometry.gPoint ep)
		{
			DrawPLine(sender, new gPoints(new gPoint[] { sp, ep }));
		}

		/// <summary>
		/// The points are transformed only for the visibility test; what is collected is the
		/// sending figure, so calls not made by a vdCurve add nothing.
		/// </summary>
		public override void DrawPLine(object sender, gPoints points)
		{
			if (points == null)
				return;

			gPoints pts = new gPoints();
			foreach (MiviTro.Geometry.gPoint pt in points)
				pts.Add(CurrentMatrix.Transform(pt));


			if (mUseAllPassedEntities || ClipBounds.IsPlineClipping(pts))
				AddFigure(sender as vdCurve);
		}

		/// <summary>
		/// Thickness and flags are ignored; the figure is handled like a plain polyline.
		/// </summary>
		public override void DrawPLine(object sender, gPoints points, double thickness, PolylineFlag plineFlag)
		{
			DrawPLine(sender, points);
		}

		/// <summary>
		/// Fills, boxes, faces, images, lights and text are ignored, so only line-like output
		/// contributes boundary curves.
		/// </summary>
		public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
		{
		}

		public override void DrawBoundBox(object sender, Box box)
		{
		}

		public override void DrawInfinityLine(object sender, gPoint basept, Vector direction, bool isRay)
		{
		}

		public override void DrawSolidBoundBox(object sender, Box box)
		{
		}

		public override void DrawFace4(object sender, MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2, MiviTro.Geometry.gPoint p3, MiviTro.Geometry.gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
		{
		}

		public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
		{
		}

		public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints)
		{
		}

		public override void DrawLight(object sender, IRenderingLight light)
		{
		}

		/// <summary>
		/// Reports success without collecting anything, so meshes are skipped without an error.
		/// </summary>
		public override vdRender.DrawStatus DrawPolyface(object sender, MiviTro.Geometry.Int32Array FaceList, gPoints VertexList)
		{
			return DrawStatus.Successed;
		}

		public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
		{
		}
	}
}
