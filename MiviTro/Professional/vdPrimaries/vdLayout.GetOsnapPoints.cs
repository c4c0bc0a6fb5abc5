/*
 * Finds the object-snap points near a screen pick for the layout's active render and returns them
 * as one set. It exits early when snapping is off or there is no pick point. In eye-nearest pick
 * mode it can take a 3D nearest point from the depth buffer, and if that is the only mode
 * requested, the entity scan is skipped. Otherwise it takes the entities under the pick, from the
 * action or by a fresh select, and filters them. It then snaps against the action's temporary
 * osnaps, and finally against each selected figure for the per-mode, apparent, perpendicular,
 * intersection and self-intersection snaps. Every loop is time-sliced: once the document's select
 * timer has run out and window messages are waiting, the status turns to Break, and the result is
 * marked incomplete instead of finished.
 */
using System;
using System.Drawing;
using System.Drawing.Design;
using System.Windows.Forms.Design;
using MiviTro.Geometry;
using MiviTro.Professional;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;
using MiviTro.Actions;
using MiviTro.Generics;

namespace MiviTro.Professional.vdPrimaries
{
	/// <include file='include/vdLayout.xml' path='Functions/Class[@name="vdLayout"]/*'/>
	// Summary:
	//     Class that holds information about document's layouts.
	public partial class vdLayout : vdPrimary, IvdLayout, IvdRenderingView, MiviTro.Render.IgrPrinterProperties, MiviTro.Render.IHasDocument, MiviTro.Actions.IBaseActionContainer, MiviTro.Render.Ilayout
	{
		/// <summary>
		/// Pt and rectPick are in window pixels, while pickpoi and LastPoi are view coordinates.
		/// Returns null when snapping is off, there is no pick point, or nothing was found before
		/// an interruption.
		/// </summary>
		private OsnapPoints GetOsnapPoints(System.Drawing.Point Pt, int SelectingSize, gPoint pickpoi, gPoint LastPoi, OsnapMode mode, OsnapPoint ApparentEntitity, bool BreakOnMessage, BaseAction Action, bool isIdle)
		{
			// The DISABLE bit turns snapping off even when other mode bits are set.
			if (mode == OsnapMode.NONE ||
				((mode & OsnapMode.DISABLE) == OsnapMode.DISABLE)) return null;
			if (pickpoi == null) return null;
			vdRender activerender = Document.ActiveRender;
			System.Drawing.Point pti = Pt;
			vdRender.DrawStatus st = vdRender.DrawStatus.Successed;
			vdRender.DrawStatus st2 = vdRender.DrawStatus.Successed;
			// The pick tolerance is in view units, SelectingSize * PixelSize; for example, 10
			// pixels at PixelSize 0.5 give 5 units. The maximum count passed is
			// DefaultMaximumOsnaps only when message breaking is enabled.
			vdOsnapPoints osnaps = new vdOsnapPoints(this.Document, pickpoi, BreakOnMessage ? OsnapPoints.DefaultMaximumOsnaps : 0, SelectingSize * activerender.PixelSize, activerender.PixelSize);
			osnaps.Location = Pt;
			osnaps.RenderingObject = activerender;

			// Square pick rectangle centered on Pt; for example, Pt (100,80) with SelectingSize 9
			// gives (96,76,9,9), because 4.5 truncates to 4. It is used later for
			// self-intersection hits.
			System.Drawing.Rectangle rectPick = new System.Drawing.Rectangle(Pt.X - (int)(SelectingSize * .5), Pt.Y - (int)(SelectingSize * .5), SelectingSize, SelectingSize);

			// With None, the message-queue checks below are given no break method, so interruption
			// depends on what IsMessageQueEmpty reports for None.
			MessageManager.BreakMessageMethod breakMethod = MessageManager.BreakMessageMethod.None;
			if (BreakOnMessage)
				breakMethod = MessageManager.BreakMessageMethod.All;

			// Window handle whose message queue is polled to decide whether long loops should give
			// up.
			IntPtr hDC = ActiveActionRender.WindowControlHandle;

			PickEntityMode eyeSelect = this.Document.GetEntitySelectMode(activerender);
			OsnapPoint Nearest3D = null;
			bool foundNEAest3d = false;
			// The depth-buffer nearest snap is only attempted in eye-nearest pick mode, and only
			// when NEA_3D is requested.
			if (eyeSelect == PickEntityMode.EyeNearest)
			{
				if ((mode & OsnapMode.NEA_3D) == OsnapMode.NEA_3D)
				{
					gPoint Nearest = null;
					// st2 keeps the depth lookup's status so an interruption here is merged into
					// st1 later.
					gPoint LocalNearest = activerender.GetNearestDepthAtPixel(Pt, SelectingSize, BreakOnMessage, ref st2);
					st = st2;
					if (LocalNearest != null)
					{
						// The depth hit is dropped when LockLayerMethod lacks EnableGetObjectSnap
						// and the id at that pixel has its lowest bit set.
						if ((this.Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectSnap) == 0 &&
							((activerender.GetIdAtPixel((int)LocalNearest.x, (int)LocalNearest.y) & 1u) != 0))
						{
							LocalNearest = null;
						}
						// LocalNearest is relative to the render's upper-left corner. It is
						// shifted to absolute pixels, unprojected to view, then taken to world.
						if (LocalNearest != null)
							Nearest = activerender.View2Worldmatrix.Transform(activerender.UnprojectPixel2View(LocalNearest + new gPoint(activerender.UpperLeft.X, activerender.UpperLeft.Y)));
					}

					if (Nearest != null)
					{
						Nearest3D = new OsnapPoint(Nearest, OsnapMode.NEA_3D, activerender.CurrentMatrix, Matrix.Identity, OsnapPoint.PointCoordSystem.World, this, activerender);
						// The entity scan is skipped only when NEA_3D is the sole mode; with
						// NEA_3D|END, for example, the scan still runs and Nearest3D is added at
						// the end.
						foundNEAest3d = (mode == OsnapMode.NEA_3D);
					}
				}
			}

			if (!foundNEAest3d)
			{
				RenterSelectObjectArray Sels = null;
				vdFigure fig = null;

				// Paired with PopFreezeActions near the end of this branch, so actions stay frozen
				// for the whole scan.
				this.Document.PushFreezeActionsTrue();

				if (Action != null)
				{
					// The action's existing selection and draw status are reused. A new Select3d
					// is run only when that draw failed and left no selection.
					Sels = Action.SelectedEntities;
					st = Action.MouseArgs.EntityDrawStatus;

					if (st == vdRender.DrawStatus.Failed && Sels == null)
						st = Select3d(true, vdglTypes.ScanFlag.OSNAPS, mode, null, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap, Pt, SelectingSize, BreakOnMessage, out Sels);
				}
				else
					st = Select3d(true, vdglTypes.ScanFlag.OSNAPS, mode, null, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap, Pt, SelectingSize, BreakOnMessage, out Sels);

				// Filtering applies to either source of Sels, so the object-snap lock and figure
				// filters always hold.
				Sels = getFilterSelect(Sels, MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableGetObjectSnap, MiviTro.Professional.Constants.VdConstFilterFig.FILTERFIG_OBJECT_SNAPS);

				// st1 carries a Break from either the selection or the depth lookup, while st is
				// reset to time the next phase separately.
				vdRender.DrawStatus st1 = st;
				if (st != vdRender.DrawStatus.Break && st2 == vdRender.DrawStatus.Break)
					st1 = vdRender.DrawStatus.Break;

				st = vdRender.DrawStatus.Successed;

				int stamp1 = Environment.TickCount;
				// The starting value is replaced at once by the document's TimerBreakForSelect, in
				// milliseconds.
				int MaximumMSecForBreak = 20;
				MaximumMSecForBreak = this.Document.GlobalRenderProperties.TimerBreakForSelect;

				if (Action != null)
				{
					vdArray<OsnapPoint> AllOsnaps = new vdArray<OsnapPoint>();

					// The pick square is rebuilt around pickpoi in pixels (pickRect) and in view
					// units (corners p0..p3). For example, PixelSize 0.5 and SelectingSize 10 give
					// corners at ±2.5 from pickpoi.
					System.Drawing.Point Point = activerender.View2PixelI(pickpoi);
					System.Drawing.Rectangle pickRect = new System.Drawing.Rectangle(Point.X - SelectingSize / 2, Point.Y - SelectingSize / 2, SelectingSize, SelectingSize);
					double pickSize = activerender.PixelSize * SelectingSize / 2d;
					gPoint p0 = pickpoi + new gPoint(-pickSize, -pickSize);
					gPoint p1 = pickpoi + new gPoint(-pickSize, pickSize);
					gPoint p2 = pickpoi + new gPoint(pickSize, pickSize);
					gPoint p3 = pickpoi + new gPoint(pickSize, -pickSize);
					foreach (OsnapPoint osnap in Action.TemporaryOsnaps)
					{
						// Interruption needs both conditions: the time budget has passed and the
						// window has pending messages. A busy queue alone does not stop the loop
						// early.
						if (st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
						{
							st = vdRender.DrawStatus.Break;
							break;
						}
						//EXTENSION
						gPoint ptr = null;
						// Extension candidates come only from temporary osnaps that are themselves
						// EXTENSION snaps on a line or arc segment.
						if (((mode & OsnapMode.EXTENSION) != 0) && osnap.Mode == OsnapMode.EXTENSION && (osnap.ObjectSnap is ISegment))
						{
							if (osnap.ObjectSnap is ILineSegment)
							{
								ILineSegment tmpLine = osnap.ObjectSnap as ILineSegment;
								// Brings the line from its ECS through object-to-world and the
								// render matrix into view coordinates, where the pick square
								// lives.
								Matrix tmatrix = tmpLine.ECSMatrix.GetInvertion() * osnap.Object2World * activerender.CurrentMatrix;
								gPoint d1 = tmatrix.Transform(tmpLine.StartPoint);
								gPoint d2 = tmatrix.Transform(tmpLine.EndPoint);
								gPoint int1 = new gPoint();
								// The line must cross one of the four pick-square edges within
								// that edge's bounds. The last call then overwrites int1 with the
								// crossing of the line and the perpendicular through pickpoi, so
								// int1 ends as pickpoi's 2D foot on the line.
								if (
									((Globals.IntersectionLL2D(d1, d2, p0, p1, int1) > 0 && Globals.PointOnLine(p0, p1, int1)) ||
									(Globals.IntersectionLL2D(d1, d2, p1, p2, int1) > 0 && Globals.PointOnLine(p1, p2, int1)) ||
									(Globals.IntersectionLL2D(d1, d2, p2, p3, int1) > 0 && Globals.PointOnLine(p2, p3, int1)) ||
									(Globals.IntersectionLL2D(d1, d2, p3, p0, int1) > 0 && Globals.PointOnLine(p3, p0, int1))) &&
									(Globals.IntersectionLL2D(d1, d2, pickpoi, pickpoi.Polar(d1.GetAngle(d2) + Globals.HALF_PI, 1), int1) > 0)
									)
								{
									Globals.getLineZatXY(d1, d2, int1);

									// int1 is in view coordinates here, so it is taken back to
									// world before being stored.
									ptr = activerender.View2Worldmatrix.Transform(int1); // World Extension Point on Selection Point with disregard tolerance.
									AllOsnaps.AddItem(new MiviTro.Geometry.OsnapPoint(ptr, osnap.Mode,
										osnap.Object2World * activerender.CurrentMatrix, osnap.Object2World,
										MiviTro.Geometry.OsnapPoint.PointCoordSystem.World, osnap.ObjectSnap, osnaps.RenderingObject as IvdRenderViewProperties));
								}
							}
							else if (osnap.ObjectSnap is IArcSegment)
							{
								IArcSegment Arc = osnap.ObjectSnap as IArcSegment;
								// The arc center is taken out of its ECS, and the pick is first
								// placed on the object's plane in view and then brought into
								// object coordinates, so both are compared in one space.
								gPoint ArcCenter = Arc.ECSMatrix.GetInvertion().Transform(Arc.Center);
								Matrix tmatrix = osnap.Object2World * activerender.CurrentMatrix;
								Matrix tmatrixInv = tmatrix.GetInvertion();
								gPoint tmpPick = Globals.getPlaneZatXY(tmatrix, pickpoi);
								tmpPick = tmatrixInv.Transform(tmpPick);
								// Accepts the pick when its 2D distance to the center is within
								// pickSize of the radius; for example, radius 10 and pickSize 2.5
								// accept distances 7.5 to 12.5.
								if (Globals.AreEqual(ArcCenter.Distance2D(tmpPick) - Arc.Radius, 0, pickSize))
								{
									gPoint r1 = new gPoint();
									gPoint r2 = new gPoint();
									// Intersects the center-to-pick line with the circle and keeps
									// the root nearer the pick, giving the point on the arc under
									// the cursor.
									int count = Globals.IntersectionLC2D(ArcCenter, tmpPick, ArcCenter, Arc.Radius, r1, r2);

									if (count > 1 && tmpPick.Distance2D(r2) < tmpPick.Distance2D(r1))
										r1 = r2;
									if (count > 0 && r1 != null)
									{
										// z is flattened to the object's plane before the point is
										// taken to world.
										r1.z = 0;
										ptr = osnap.Object2World.Transform(r1); // World Extension Point on Selection Point with disregard tolerance.
										AllOsnaps.AddItem(new MiviTro.Geometry.OsnapPoint(ptr, osnap.Mode,
											osnap.Object2World * activerender.CurrentMatrix, osnap.Object2World,
											MiviTro.Geometry.OsnapPoint.PointCoordSystem.World, osnap.ObjectSnap, osnaps.RenderingObject as IvdRenderViewProperties));
									}
								}
							}
						}
						//TRUE Osnaps
						else if ((osnap.Mode & mode) != 0)
						{
							ptr = osnap.GetPosition(OsnapPoint.PointCoordSystem.World);
							gPoint tmpP = activerender.CurrentMatrix.Transform(ptr);
							Point tmp = activerender.View2PixelI(tmpP);
							Rectangle Rect = new Rectangle(tmp.X - activerender.GlobalProperties.OsnapSizeScaled / 2, tmp.Y - activerender.GlobalProperties.OsnapSizeScaled / 2, activerender.GlobalProperties.OsnapSizeScaled, activerender.GlobalProperties.OsnapSizeScaled);
							if (Rect.IntersectsWith(pickRect))
								osnaps.AddItem(new MiviTro.Geometry.OsnapPoint(ptr, osnap.Mode,
									 osnap.Object2World * activerender.CurrentMatrix, osnap.Object2World,
									 MiviTro.Geometry.OsnapPoint.PointCoordSystem.World, osnap.ObjectSnap, osnaps.RenderingObject as IvdRenderViewProperties));
						}
					}
					// Each pair of extension candidates is intersected. With fewer than two
					// candidates the loop does not run.
					for (int i = 0; i < AllOsnaps.Count - 1; i++)
					{
						if (st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
						{
							st = vdRender.DrawStatus.Break;
							break;
						}
						OsnapPoint v1 = AllOsnaps[i];
						for (int j = i + 1; j < AllOsnaps.Count; j++)
						{
							if (st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
							{
								st = vdRender.DrawStatus.Break;
								break;
							}
							OsnapPoint v2 = AllOsnaps[j];
							// Intersection points are moved to view and ordered by
							// shortByPointOrigin2d around pickpoi. Only the first is used, since
							// the inner foreach breaks at once.
							gPoints InterPts = v1.IntersectWith(v2);
							if (InterPts != null)
							{
								activerender.CurrentMatrix.Transform(InterPts);
								InterPts.shortByPointOrigin2d(pickpoi);

								foreach (gPoint interpoi in InterPts)
								{
									// Both candidates move to the shared point and reference each
									// other, so each later reports the other as its partner.
									v1.SetValue(interpoi.x, interpoi.y, interpoi.z);
									v2.SetValue(interpoi.x, interpoi.y, interpoi.z);
									v1.ReferenceObjectSnap = v2;
									v2.ReferenceObjectSnap = v1;
									break;
								}
							}
						}
					}
					// Extension candidates join the result only after their intersections are
					// resolved. The scratch array is then emptied.
					foreach (OsnapPoint osn in AllOsnaps)
						osnaps.AddItem(osn);
					AllOsnaps.RemoveAll();
				}

				// Folds this phase's interruption into st1, then resets st and the clock so the
				// entity phase gets its own time budget.
				if (st == vdRender.DrawStatus.Break || st1 == vdRender.DrawStatus.Break)
					st = vdRender.DrawStatus.Break;

				st1 = st;
				st = vdRender.DrawStatus.Successed;

				stamp1 = Environment.TickCount;
				if (Sels != null)
				{
					// IntersectionViewMatrix is a shared static. It is swapped to this render's
					// matrix under the lock and restored before the lock is released.
					lock (MiviTro.Geometry.Globals.ThreadSafeStaticObject)
					{
						MiviTro.Geometry.Matrix current = MiviTro.Geometry.Globals.IntersectionViewMatrix;
						MiviTro.Geometry.Globals.IntersectionViewMatrix = new MiviTro.Geometry.Matrix(activerender.CurrentMatrix);

						foreach (RenterSelectObject IS in Sels)
						{
							// A complete osnap set also ends the loops; this sets st to Break, but
							// IsAllOsnapsFind is already true, so the result stays complete.
							if (osnaps.IsAllOsnapsFind || st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
							{
								st = vdRender.DrawStatus.Break;
								break;
							}
							// Each selected object carries a stack of figures with one matrix per
							// level. Index 0 is the top-level figure.
							for (int i1 = 0; i1 < IS.mFigStackItem.Length; i1++)
							{
								if (osnaps.IsAllOsnapsFind || st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
								{
									st = vdRender.DrawStatus.Break;
									break;
								}
								// Stack entries that are not vdFigure are skipped.
								fig = IS.mFigStackItem[i1].mFigure as vdFigure;
								if (fig != null)
								{
									Matrix t1 = IS.mFigStackItem[i1].mMatrix;
									// When an apparent-intersection entity is supplied, this
									// branch replaces all per-mode snapping for the figure, and
									// only the top-level item of a different figure or matrix is
									// tested.
									if ((mode & OsnapMode.APPARENTINT) == OsnapMode.APPARENTINT && ApparentEntitity != null && ApparentEntitity.ObjectSnap is vdFigure)
									{
										if ((ApparentEntitity.ObjectSnap != fig || !t1.Equals(ApparentEntitity.Object2view)) && i1 <= 0)
										{
											vdFigure v1 = ApparentEntitity.ObjectSnap as vdFigure;
											if (v1 != null && !(v1 is MiviTro.Professional.vdFigures.vdPolyhatch) && !(fig is MiviTro.Professional.vdFigures.vdPolyhatch))
											{
												gPoints interpts = new gPoints();
												interpts.MethodApplyFlag = gPoints.MethodApplyFlags.DisableRemoveEqualPoints;
												// m maps fig from its ECS through its stack matrix
												// and the apparent entity's inverse view matrix into
												// v1's ECS, so both curves are intersected in one
												// space.
												Matrix m = fig.ECSMatrix.GetInvertion() * t1 * ApparentEntitity.Object2view.GetInvertion() * v1.ECSMatrix;

												vdFigure fig2 = fig;
												vdPolyline polyline2 = fig2 as MiviTro.Professional.vdFigures.vdPolyline;
												if (polyline2 != null)
												{
													// For polylines only the segment under the pick
													// takes part, not the whole polyline.
													fig2 = polyline2.GetFigureAtSegmentIndex(IS.segmentIndex);
												}
												if (fig2 != null)
												{
													if (!m.IsUnitMatrix())
													{
														// The figure is cloned before transforming so the
														// document's figure keeps its geometry.
														fig2 = (vdFigure)fig2.Clone(null, (byte)2);
														fig2.Transformby(m);
													}

													// Bit 1 of globalFlags is set just for this
													// IntersectWith call and flipped back afterwards.
													vdOsnapPoints.globalFlags |= 1;
													bool res = v1.IntersectWith(fig2, MiviTro.Professional.Constants.VdConstInters.VdIntExtendBoth, interpts);
													vdOsnapPoints.globalFlags ^= 1;
													if (res)
													{
														foreach (gPoint ip in interpts)
														{
															osnaps.AddItem(new MiviTro.Geometry.OsnapPoint(ip,
																MiviTro.Geometry.OsnapMode.INTERS, ApparentEntitity.Object2view, v1.ECSMatrix,
																MiviTro.Geometry.OsnapPoint.PointCoordSystem.World, new object[] { v1, fig }, osnaps.RenderingObject as IvdRenderViewProperties));
														}
													}
												}
											}
										}
									}
									else
									{
										// Modes are tried one bit at a time so each getOsnapPoints
										// call receives a single-mode mask. INTERS and NEA_3D are
										// handled elsewhere.
										foreach (OsnapMode modeEnum in new OsnapMode[]{
											    OsnapMode.EXTENSION,
												OsnapMode.END,
												OsnapMode.CEN,
												OsnapMode.INS,
												OsnapMode.MID,
												OsnapMode.NODE,
												OsnapMode.QUA,
												OsnapMode.NEA,
												OsnapMode.APPARENTINT,
												OsnapMode.PER,
												OsnapMode.TANG,
												OsnapMode.GEOCENTER })
										{
											OsnapMode osnapMethodMask = (mode & modeEnum);
											if (osnapMethodMask != 0)
											{
												OsnapPoints tmposnaps = osnaps;
												// Extension snaps need an action and are added to
												// its TemporaryOsnaps, not to the result. This is
												// how the extension pass above gets its candidates
												// on later calls.
												if (osnapMethodMask == OsnapMode.EXTENSION && Action == null) continue;
												if (osnapMethodMask == OsnapMode.EXTENSION) tmposnaps = Action.TemporaryOsnaps;

												for (int j = 0; j < IS.segments.Count; j++)
												{
													if (osnaps.IsAllOsnapsFind || st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
													{
														st = vdRender.DrawStatus.Break;
														break;
													}
													// Tangent special case: while a single grip of a
													// single line is dragged, the reference point
													// becomes the line's other end instead of LastPoi.
													// Grip 1 uses StartPoint and grip 0 uses EndPoint.
													bool applyTang = false;
													if ((mode & OsnapMode.TANG) == OsnapMode.TANG)
														if (IS.segments.Count == 1)
															if (Action is CmdMoveGripPoints)
															{
																CmdMoveGripPoints grip = Action as CmdMoveGripPoints;
																if (grip.GripIndexes.Count == 1)
																	if (grip.GripIndexes[0].Count == 1)
																		if (grip.GripIndexes[0].Count == 1)
																			if (grip.Selection.Count == 1)
																			{
																				if (grip.Selection[0] is vdLine)
																				{
																					vdLine line = grip.Selection[0] as vdLine;
																					gPoint startP = LastPoi;
																					if (grip.GripIndexes[0][0] == 1)
																						startP = line.StartPoint;
																					else if (grip.GripIndexes[0][0] == 0)
																						startP = line.EndPoint;
																					// This call gets the full mode, not the single-mode
																					// mask. When it returns false, the ordinary call
																					// below runs instead.
																					applyTang = fig.getOsnapPoints(t1, mode, pickpoi, startP, IS.segments[j].segmentIndex, tmposnaps);
																				}
																				else if (grip.Selection[0] is vdPolyline)
																				{
																					vdPolyline polyline = grip.Selection[0] as vdPolyline;
																					// A polyline qualifies only with Flag 0, the
																					// standard spline flag, exactly two vertices and a
																					// zero bulge on the first vertex.
																					if (polyline.Flag == 0 && polyline.SPlineFlag == VdConstSplineFlag.SFlagSTANDARD && polyline.VertexList.Count == 2 && polyline.VertexList[0].Bulge == 0)
																					{
																						gPoint startP = LastPoi;
																						if (grip.GripIndexes[0][0] == 1)
																							startP = polyline.VertexList[0];
																						else if (grip.GripIndexes[0][0] == 0)
																							startP = polyline.VertexList[1];
																						applyTang = fig.getOsnapPoints(t1, mode, pickpoi, startP, IS.segments[j].segmentIndex, tmposnaps);
																					}
																				}
																			}
															}

													if (!applyTang) fig.getOsnapPoints(t1, osnapMethodMask, pickpoi, LastPoi, IS.segments[j].segmentIndex, tmposnaps);
												}
											}
										}
										//pre handling of osnaps
										if ((mode & OsnapMode.PER) == OsnapMode.PER)
											if (IS.segments.Count == 1)
												if (Action is CmdMoveGripPoints)
												{
													// Perpendicular pre-handling while one polyline grip
													// is dragged: the neighbouring vertices serve as the
													// reference points for PER.
													CmdMoveGripPoints grip = Action as CmdMoveGripPoints;
													if (grip.GripIndexes.Count == 1)
														if (grip.GripIndexes[0].Count == 1)
															if (grip.Selection.Count == 1)
																if (grip.Selection[0] is vdPolyline)
																{
																	vdPolyline polyline = grip.Selection[0] as vdPolyline;
																	if (polyline.SPlineFlag == VdConstSplineFlag.SFlagSTANDARD)
																	{
																		// For example, dragging vertex 2 of 5 uses vertices
																		// 1 and 3. The first vertex has only a next
																		// neighbour and the last has only a previous one,
																		// and both are converted from world to view before
																		// use.
																		int index = grip.GripIndexes[0][0];
																		if (index < polyline.VertexList.Count)
																		{
																			if (index > 0)
																				fig.getOsnapPoints(t1, mode, pickpoi, Document.World2ViewMatrix.Transform(polyline.VertexList[index - 1]), IS.segments[0].segmentIndex, osnaps);
																			if (index < polyline.VertexList.Count - 1)
																				fig.getOsnapPoints(t1, mode, pickpoi, Document.World2ViewMatrix.Transform(polyline.VertexList[index + 1]), IS.segments[0].segmentIndex, osnaps);
																		}
																	}
																}
												}
										//Intersection
										if ((mode & OsnapMode.INTERS) == OsnapMode.INTERS)
										{
											// Intersections are computed only for the top-level
											// stack item. The continue also skips the completeness
											// check below for nested items.
											if (i1 > 0) continue;
											vdFigure fig1 = fig;
											vdPolyline polyline1 = fig1 as MiviTro.Professional.vdFigures.vdPolyline;
											if (polyline1 != null)
											{
												fig1 = polyline1.GetFigureAtSegmentIndex(IS.segmentIndex);
											}
											if (fig1 == null) continue;
											// fig1 is tested against every selected object,
											// including its own, so the work grows with the square
											// of the selection size.
											foreach (RenterSelectObject IS1 in Sels)
											{
												if (osnaps.IsAllOsnapsFind || st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
												{
													st = vdRender.DrawStatus.Break;
													break;
												}
												for (int i2 = 0; i2 < IS1.mFigStackItem.Length; i2++)
												{
													if (osnaps.IsAllOsnapsFind || st == vdRender.DrawStatus.Break || ((Environment.TickCount - stamp1) > MaximumMSecForBreak && !MessageManager.IsMessageQueEmpty(hDC, breakMethod)))
													{
														st = vdRender.DrawStatus.Break;
														break;
													}
													vdFigure fig2_i2 = IS1.mFigStackItem[i2].mFigure as vdFigure;
													Matrix t2 = IS1.mFigStackItem[i2].mMatrix;

													vdPolyline poly1 = fig2_i2 as MiviTro.Professional.vdFigures.vdPolyline;
													gPoints gps;
													Matrix modelMat;
													if (poly1 != null)
													{
														fig2_i2 = poly1.GetFigureAtSegmentIndex(IS1.segmentIndex);
														//SELF INTERSECT
														vdCurve selfcurve = fig2_i2 as MiviTro.Professional.vdFigures.vdCurve;
														// Self-intersection applies when the other entry is
														// this same polyline under the same matrix.
														if (poly1 == fig && t1.Equals(t2))
														{
															bool selfStart = false;
															gPoints selfIntPoints;
															if (selfcurve != null)
															{
																gPoint lastGrip = null;
																gPoint firstGrip = null;
																gPoint polystartvert = poly1.getStartPoint();
																gPoint polyendvert = poly1.getEndPoint();
																// The polyline counts as closed when its first and
																// last points coincide.
																bool closed = polystartvert.AreEqual(polyendvert);
																gPoint curvestartvert = selfcurve.getStartPoint();
																gPoint curveendvert = selfcurve.getEndPoint();

																// A segment endpoint counts as an intersection
																// candidate when the polyline is closed, or when
																// that endpoint is an interior vertex. For example,
																// on an open three-vertex polyline, segment 1's
																// start vertex qualifies.
																if (closed || (!curvestartvert.AreEqual(polystartvert) && !curvestartvert.AreEqual(polyendvert)))
																{
																	curvestartvert = IS1.mFigStackItem[i2].mMatrix.Transform(curvestartvert);
																	firstGrip = activerender.View2PixelMatrix.projectTransform(curvestartvert);
																}
																if (closed || (!curveendvert.AreEqual(polystartvert) && !curveendvert.AreEqual(polyendvert)))
																{
																	curveendvert = IS1.mFigStackItem[i2].mMatrix.Transform(curveendvert);
																	lastGrip = activerender.View2PixelMatrix.projectTransform(curveendvert);
																}

																if (firstGrip != null && rectPick.Contains((int)firstGrip.x, (int)firstGrip.y))
																{
																	osnaps.AddItem(new MiviTro.Geometry.OsnapPoint(curvestartvert,
																		MiviTro.Geometry.OsnapMode.INTERS, Matrix.Identity, Matrix.Identity, MiviTro.Geometry.OsnapPoint.PointCoordSystem.World,
																		IS1.mFigStackItem[i2].mFigure, osnaps.RenderingObject as IvdRenderViewProperties));
																	selfStart = true;
																}
																if (lastGrip != null && rectPick.Contains((int)lastGrip.x, (int)lastGrip.y))
																{
																	osnaps.AddItem(new MiviTro.Geometry.OsnapPoint(curveendvert,
																		MiviTro.Geometry.OsnapMode.INTERS, Matrix.Identity, Matrix.Identity, MiviTro.Geometry.OsnapPoint.PointCoordSystem.World,
																		IS1.mFigStackItem[i2].mFigure, osnaps.RenderingObject as IvdRenderViewProperties));
																	selfStart = true;
																}
															}
															// A vertex hit inside the pick rectangle takes
															// priority over computing true self-intersections.
															if (selfStart) continue;
															// Otherwise the polyline's own crossings are
															// computed, and those whose pixels fall inside
															// rectPick are kept.
															selfIntPoints = poly1.SelfIntersectPoints();
															if (selfIntPoints == null) continue;
															foreach (gPoint selfIntPoi in selfIntPoints)
															{
																gPoint globipoint = IS1.mFigStackItem[i2].mMatrix.Transform(selfIntPoi);
																gPoint curPix = activerender.View2PixelMatrix.projectTransform(globipoint);
																if (curPix != null && rectPick.Contains((int)curPix.x, (int)curPix.y))
																{
																	osnaps.AddItem(new MiviTro.Geometry.OsnapPoint(globipoint, MiviTro.Geometry.OsnapMode.INTERS, Matrix.Identity, Matrix.Identity, MiviTro.Geometry.OsnapPoint.PointCoordSystem.World, IS1.mFigStackItem[i2].mFigure, osnaps.RenderingObject as IvdRenderViewProperties));
																}
															}
															// The same polyline never goes through the general
															// pair test below.
															continue;
														}


													}

													if (fig2_i2 != null)
													{
														// Pairs are skipped when they are the same figure
														// under the same matrix, and only the other object's
														// top-level item is used.
														if (fig2_i2 != fig || !t1.Equals(t2))
														{
															if (i2 <= 0)
															{
																gps = new gPoints();
																gps.MethodApplyFlag = gPoints.MethodApplyFlags.DisableRemoveEqualPoints;

																if (!(fig1 is MiviTro.Professional.vdFigures.vdPolyhatch) && !(fig2_i2 is MiviTro.Professional.vdFigures.vdPolyhatch))
																{
																	// modelMat maps the other figure into fig's ECS. The
																	// clone keeps the document's figure unchanged when a
																	// transform is needed.
																	modelMat = fig2_i2.ECSMatrix.GetInvertion() * t2 * t1.GetInvertion() * fig.ECSMatrix;
																	if (!modelMat.IsUnitMatrix())
																	{
																		fig2_i2 = (vdFigure)fig2_i2.Clone(null, (byte)2);
																		fig2_i2.Transformby(modelMat);
																	}
																	if (fig1.IntersectWith(fig2_i2, MiviTro.Professional.Constants.VdConstInters.VdIntExtendBoth, gps))
																	{
																		foreach (gPoint poi in gps)
																		{
																			// Each intersection snap references both figures so
																			// the pair can be identified later.
																			osnaps.AddItem(new MiviTro.Geometry.OsnapPoint(poi, MiviTro.Geometry.OsnapMode.INTERS, t1, fig.ECSMatrix,
																				MiviTro.Geometry.OsnapPoint.PointCoordSystem.World, new object[] { fig, IS1.mFigStackItem[i2].mFigure }, osnaps.RenderingObject as IvdRenderViewProperties));
																			if (osnaps.IsAllOsnapsFind)
																				break;
																		}
																	}
																}
															}
														}
													}
												}
											}
										}
										// Stops going through the figure stack once the result is
										// complete.
										if (osnaps.IsAllOsnapsFind)
											break;
									}
								}
							}
						}
						// Restores the shared matrix before the lock is released, so other callers
						// see their previous value.
						MiviTro.Geometry.Globals.IntersectionViewMatrix = current;
					}
				}

				// A Break in any phase marks the whole search as interrupted.
				if (st == vdRender.DrawStatus.Break || st1 == vdRender.DrawStatus.Break)
					st = vdRender.DrawStatus.Break;

				this.Document.PopFreezeActions();
			}
			// An uninterrupted search marks the set complete; an interrupted one keeps whatever
			// IsAllOsnapsFind already held.
			if (!osnaps.IsAllOsnapsFind && st != vdRender.DrawStatus.Break)
				osnaps.IsAllOsnapsFind = true;

			//FILTER CLIPPING
			osnaps.FilterOutSectionClipVisible_All(AppliedSections());
			// Nearest3D is added only after the clipping and visibility filters, so it is never
			// removed by them.
			osnaps.FilterOut3dVisible_All();

			if (Nearest3D != null)
				osnaps.AddItem(Nearest3D);

			// Tells the action its mouse state is incomplete when the entity draw succeeded but
			// the snap search did not finish.
			if (Action != null)
				if (Action.MouseArgs.EntityDrawStatus == vdRender.DrawStatus.Successed)
					if (!osnaps.IsAllOsnapsFind)
						Action.MouseArgs.EntityDrawStatus = vdRender.DrawStatus.Break;

			// An empty but complete search still returns the empty set; null means nothing was
			// found before an interruption.
			if (osnaps.Count == 0 && !osnaps.IsAllOsnapsFind) return null;
			return osnaps;
		}
	}
}
