/*
 * Builds polylines and splines on the document's active layout, either by asking the user for
 * points at the command prompt or directly from a point list passed in. The interactive polyline
 * path keeps the picked vertices in user coordinates and, after each reply, rebuilds the entity's
 * world-space vertex list from them, then updates, grows the layout extents and redraws.
 * CmdPolyLine and CmdSpline wrap the work in RaiseActionStart, then RaiseActionEnd or
 * RaiseActionError, and stop early when the start event returns true. The static spline helpers
 * and the type-choosing CmdSpline overload all end in the flag-taking CmdSpline. InitUserGetString
 * sets up the keyword replies that the prompt accepts.
 */
namespace MiviTro.Professional.ActionUtilities
{
	using System;
	using System.Reflection;
	using Microsoft.VisualBasic;
	using System.Drawing;
	using MiviTro.Actions;
	using System.Windows.Forms;
	using MiviTro.Professional.ActionUtilities;

	using MiviTro.Professional.Actions;
	using MiviTro.Professional.CommandActions;
	using MiviTro.Professional.Constants;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Geometry;
	using MiviTro.Serialize;
	using MiviTro.Render;
	using System.Windows.Forms.Design;
	using MiviTro.Generics;

    /// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/class[@name="vdCommandAction"]/*' />
	public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
	{
		#region Polyline Commands

		/// <summary>
		/// Runs the interactive polyline loop and returns the finished entity, or null when the
		/// user cancels the start point or fewer than two vertices remain. When
		/// addToEntitiesCollection is true, the entity joins the active layout's entities at once
		/// so it shows while being drawn, and undo recording is off until the end.
		/// </summary>
		private vdPolyline getUserPolyline(bool addToEntitiesCollection)
		{

			vdPolyline ent = null;
			Vertexes vertices = new Vertexes();
			bool closed = false;
			bool exitFromLoop = false;
			// Computed once: a hatch fill mode other than none, or a pen colour whose alpha is not
			// 255, turns off the per-step ActionDrawFigure calls below. The entity is still
			// updated and drawn once after the loop.
			bool filledOrTranslucent = Document.ActiveHatchProperties.FillMode != VdConstFill.VdFillModeNone || Document.ActivePenColor.AlphaBlending != 255;
			//prompt for start point on active layout
			gPoint firstpt;
			Prompt("Specify Start Point:");
			object userReply = Document.ActionUtility.getUserPoint();
			Prompt(null);
			// A reply that is not a point (null, or a string typed at the first prompt) ends the
			// command before any entity is created or undo state is touched.
			gPoint pt = userReply as gPoint;
			if (pt == null)
			{
				return null;
			}
			vertices.Add(pt);

			// Paired with the PopEnable near the end, so every later return path has to reach that
			// call.
			if (addToEntitiesCollection)
				Document.UndoHistory.PushEnable(false);

			ent = new vdPolyline();
			ent.SetUnRegisterDocument(Document);
			ent.InitializeProperties();
			ent.setDocumentDefaults();

			if (addToEntitiesCollection)
				Document.ActionLayout.Entities.AddItem(ent);

			// The entity is transformed, then given a transformed copy of the user-space list. The
			// vertices list itself stays in user coordinates because the preview actions below
			// receive it.
			ent.Transformby(Document.User2WorldMatrix);
			ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);

			bool isunLocked = false;
			// Only when the entity's layer is locked and modifying entities on locked layers is
			// not already enabled does the method turn that option on. isunLocked records this so
			// that only what was set here gets undone.
			if (ent.Layer.Lock && (Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableModifyEntity) == 0)
			{
				isunLocked = true;
				Document.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableModifyEntity;
			}
			// A reply that is not null ends in continue and asks again. Otherwise, or once closed
			// or exitFromLoop is set, control falls through to the break after this block.
			do
			{
				if (!(closed || exitFromLoop))
				{
					// Clears any bulge on the last vertex, so a plain point picked next makes a
					// straight segment even if the arc sub-loop had set one there.
					vertices.Last().Bulge = 0.0;
					if (ent.VertexList.Last() != null)
						ent.VertexList.Last().Bulge = 0.0;

					Prompt("Specify Next Point or [Arc,Close,Undo]:");
					// Each entry gives the keyword followed by its short forms. The branches below
					// compare the reply with the full keyword only.
					Document.ActionUtility.SetAcceptedStringValues(new string[3] { "Arc;A;a", "Close;C;c", "Undo;U;u" });
					// The reply is a gPoint for a picked point, a string for an accepted keyword,
					// or null when cancelled. The action is anchored at the last vertex and gets
					// the whole vertex list.
					userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut));
					Prompt(null);

					if (userReply != null)
					{

						if (userReply is gPoint)
						{
							firstpt = userReply as gPoint;
							vertices.Add(firstpt);
							// The full world-space list is rebuilt from the user-space vertices
							// after every change instead of appending a single point to the
							// entity.
							ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
							ent.Update();
							// Grows the layout's extents to include the updated bounding box so
							// the new segment falls inside them.
							Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
							// A fill or a translucent pen skips the incremental draw but keeps looping.
							if (filledOrTranslucent)
								continue;
							Document.ActionDrawFigure(ent);
						}
						else if (userReply is string)
						{
							// Close sets the closing flag without adding a vertex. Because closed
							// is now true, the next loop pass skips the prompt and leaves.
							if (string.Compare((string)userReply, "Close") == 0)
							{
								closed = true;
								ent.Flag = VdConstPlineFlag.PlFlagCLOSE;
								ent.Update();
								Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
								if (!filledOrTranslucent)
									Document.ActionDrawFigure(ent);
							}
							else if (string.Compare((string)userReply, "Undo") == 0)
							{
								// Undo never removes the start point: with one vertex, the list
								// stays unchanged and the entity is only rebuilt.
								ent.Invalidate();
								if (vertices.Count > 1)
									vertices.RemoveAt(vertices.Count - 1);
								ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
								ent.Update();
								ent.Invalidate();
							}
							else if (string.Compare((string)userReply, "Arc") == 0)
							{
								// The arc sub-loop keeps asking for arc segments until Close, a
								// cancel (which sets exitFromLoop), Line, or an unexpected reply.
								// The last two break back to the straight-segment prompt.
								do
								{
									if (closed)
										break;

									Prompt("Specify Second Point of Arc or [Angle,CEnter,Close,Line,Radius,Tangential,Undo]:");
									// The tangential option is registered as "Tangetial", and the
									// comparison further down uses that same spelling, so both
									// must change together.
									Document.ActionUtility.SetAcceptedStringValues(new string[7] { "Angle;A;a", "CEnter;CE;ce", "Close;C;c", "Line;L;l", "Radius;R;r", "Tangetial;T;t", "Undo;U;u" });
									userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut));
									Prompt(null);

									if (userReply == null)
									{
										exitFromLoop = true;
										break;
									}

									if (userReply is gPoint)
									{
										Prompt("Specify End Point of Arc:");
										userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineSecondArcPt(vertices.Last().AsgPoint(), (gPoint)userReply, vertices, Document.ActiveLayOut));
										Prompt(null);
										if (userReply == null)
										{
											exitFromLoop = true;
											break;
										}
										// The arc's bulge is stored on the vertex where the arc
										// starts. So the current last vertex takes the returned
										// bulge, and a new vertex built from the reply becomes the
										// arc's end.
										if (userReply is Vertex)
										{
											Vertex arcEndVertex = userReply as Vertex;
											vertices.Last().Bulge = arcEndVertex.Bulge;
											vertices.Add(new Vertex(arcEndVertex));
											ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
											ent.Update();
											Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
											if (!filledOrTranslucent)
												Document.ActionDrawFigure(ent);
										}
										else
											break;
									}
									else if (userReply is string)
									{
										if (string.Compare((string)userReply, "Close") == 0)
										{
											closed = true;
											ent.Flag = VdConstPlineFlag.PlFlagCLOSE;
											ent.Update();
											Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
											// The break here leaves the arc sub-loop whether or
											// not the figure is drawn. Because closed is set, the
											// outer loop also ends.
											if (filledOrTranslucent)
												break;
											Document.ActionDrawFigure(ent);
											break;
										}
										else if (string.Compare((string)userReply, "Undo") == 0)
										{
											ent.Invalidate();
											if (vertices.Count > 1)
												vertices.RemoveAt(vertices.Count - 1);
											ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
											ent.Update();
											ent.Invalidate();
										}
										else if (string.Compare((string)userReply, "Line") == 0)
										{
											// Line only leaves the arc sub-loop. The outer loop
											// then continues and clears the last bulge before
											// prompting for straight segments again.
											break;
										}
										else if (string.Compare((string)userReply, "CEnter") == 0)
										{
											// Three-step arc: the start is the last vertex, the
											// center is asked for here, and the end point's action
											// returns a Vertex that already carries the bulge.
											Prompt("Specify center point of arc:");
											userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut));
											Prompt(null);

											if (userReply == null)
											{
												exitFromLoop = true;
												break;
											}

											if (userReply is gPoint)
											{
												Prompt("Specify End Point of Arc:");
												userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtCenter(vertices.Last().AsgPoint(), (gPoint)userReply, vertices, Document.ActiveLayOut));
												Prompt(null);
												if (userReply == null)
												{
													exitFromLoop = true;
													break;
												}
												if (userReply is Vertex)
												{
													Vertex arcEndVertex = userReply as Vertex;
													vertices.Last().Bulge = arcEndVertex.Bulge;
													vertices.Add(new Vertex(arcEndVertex));
													ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
													ent.Update();
													Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
													if (!filledOrTranslucent)
														Document.ActionDrawFigure(ent);
												}
												else
													break;
											}
											else
												break;
										}
										else if (string.Compare((string)userReply, "Angle") == 0)
										{
											Prompt("Specify Included Angle of Arc:");
											// With REFPOINTANGLE the reply is a double, the
											// included angle, measured against the last vertex.
											userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut), BaseAction.valueType.REFPOINTANGLE);
											Prompt(null);

											if (userReply == null)
											{
												exitFromLoop = true;
												break;
											}

											if (userReply is double)
											{
												double ang = (double)userReply;
												Prompt("Specify End Point of Arc or [CEnter,Radius]:");
												// After an angle, the user can pick the end point
												// straight away or choose CEnter or Radius to fix
												// the arc another way. Any other reply ends this arc
												// attempt.
												Document.ActionUtility.SetAcceptedStringValues(new string[2] { "CEnter;CE;ce", "Radius;R;r" });
												userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtAngle(vertices.Last().AsgPoint(), ang, vertices, Document.ActiveLayOut));
												Prompt(null);
												if (userReply == null)
												{
													exitFromLoop = true;
													break;
												}

												if (userReply is Vertex)
												{
													Vertex arcEndVertex = userReply as Vertex;

													vertices.Last().Bulge = arcEndVertex.Bulge;

													vertices.Add(new Vertex(arcEndVertex));
													ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
													ent.Update();
													Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
													if (!filledOrTranslucent)
														Document.ActionDrawFigure(ent);
												}
												else if (userReply is string)
												{
													if (string.Compare((string)userReply, "CEnter") == 0)
													{
														Prompt("Specify center point of arc:");
														userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtAngle_Center(vertices.Last().AsgPoint(), ang, vertices, Document.ActiveLayOut));
														Prompt(null);

														if (userReply == null)
														{
															exitFromLoop = true;
															break;
														}

														if (userReply is Vertex)
														{
															Vertex arcEndVertex = userReply as Vertex;
															vertices.Last().Bulge = arcEndVertex.Bulge;

															vertices.Add(new Vertex(arcEndVertex));
															ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
															ent.Update();
															Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
															if (!filledOrTranslucent)
																Document.ActionDrawFigure(ent);
														}
														else
															break;
													}
													else if (userReply is string)
													{
														if (string.Compare((string)userReply, "Radius") == 0)
														{
															Prompt("Specify radius of arc:");
															// With REFPOINTDISTANCE the reply is a double
															// distance from the last vertex, used as the radius
															// together with the angle already given.
															userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut), BaseAction.valueType.REFPOINTDISTANCE);
															Prompt(null);

															if (userReply == null)
															{
																exitFromLoop = true;
																break;
															}

															if (userReply is double)
															{
																double distance = (double)userReply;
																Prompt("Specify direction of chord for arc:");
																// Start point, included angle and radius fix the
																// arc's size. The chord direction picked here fixes
																// its end point.
																userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtAngle_Radius_Direction(vertices.Last().AsgPoint(), ang, distance, vertices, Document.ActiveLayOut));
																Prompt(null);
																if (userReply == null)
																{
																	exitFromLoop = true;
																	break;
																}

																if (userReply is Vertex)
																{
																	Vertex arcEndVertex = userReply as Vertex;

																	vertices.Last().Bulge = arcEndVertex.Bulge;

																	vertices.Add(new Vertex(arcEndVertex));
																	ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
																	ent.Update();
																	Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
																	if (!filledOrTranslucent)
																		Document.ActionDrawFigure(ent);
																}
																else
																	break;
															}
															else
																break;
														}
													}
												}
											}
											else
												break;
										}
										else if (string.Compare((string)userReply, "Radius") == 0)
										{
											Prompt("Specify radius of arc: ");
											userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut), BaseAction.valueType.REFPOINTDISTANCE);
											Prompt(null);

											if (userReply == null)
											{
												exitFromLoop = true;
												break;
											}

											// Radius first: the user then either picks the end
											// point, with a radius-based action that returns the
											// bulged Vertex, or switches to Angle and gives the
											// included angle and chord direction.
											if (userReply is double)
											{
												double rad = (double)userReply;
												Prompt("Specify endpoint of arc or [Angle]:");
												Document.ActionUtility.SetAcceptedStringValues(new string[1] { "Angle;A;a" });
												userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtRadius(vertices.Last().AsgPoint(), rad, vertices, Document.ActiveLayOut));
												Prompt(null);
												if (userReply == null)
												{
													exitFromLoop = true;
													break;
												}

												if (userReply is Vertex)
												{
													Vertex arcEndVertex = userReply as Vertex;

													vertices.Last().Bulge = arcEndVertex.Bulge;

													vertices.Add(new Vertex(arcEndVertex));
													ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
													ent.Update();
													Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
													if (!filledOrTranslucent)
														Document.ActionDrawFigure(ent);
												}
												else if (userReply is string)
												{

													if (string.Compare((string)userReply, "Angle") == 0)
													{
														Prompt("Specify Included Angle of Arc: ");
														userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut), BaseAction.valueType.REFPOINTANGLE);
														Prompt(null);
														if (userReply == null)
														{
															exitFromLoop = true;
															break;
														}
														if (userReply is double)
														{
															double ang = (double)userReply;
															Prompt("Specify direction of chord for arc:");
															userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtAngle_Radius_Direction(vertices.Last().AsgPoint(), ang, rad, vertices, Document.ActiveLayOut));
															Prompt(null);
															// Unlike the other prompts, a null reply here does
															// not set exitFromLoop. It takes the else branch and
															// leaves only the arc sub-loop.
															if (userReply != null && userReply is Vertex)
															{
																Vertex arcEndVertex = userReply as Vertex;
																Vertex prev = vertices.Last();

																// m1 is the sagitta of an arc with this radius and
																// included angle. Because a bulge equals twice the
																// sagitta over the chord, m is the chord length.
																// Example: radius 10 and angle π give m1 = 10 −
																// 10·cos(π/2) = 10. A half circle has bulge 1, so m
																// = 2·10/1 = 20, the diameter.
																double m1 = rad - rad * Math.Cos(ang / 2);
																double m = 2 * m1 / arcEndVertex.Bulge;
																double alpha = MiviTro.Geometry.Globals.GetAngle(prev, arcEndVertex);

																// The end point is placed at the chord length m from
																// the previous vertex, in the direction of the
																// vertex the action returned, so its distance from
																// the previous vertex always comes from radius and
																// angle.
																gPoint end = prev.Polar(alpha, m);
																arcEndVertex.CopyFrom(end);

																vertices.Last().Bulge = arcEndVertex.Bulge;

																vertices.Add(new Vertex(arcEndVertex));
																ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
																ent.Update();
																Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
																if (!filledOrTranslucent)
																	Document.ActionDrawFigure(ent);
															}
															else
																break;
														}
														else
															break;
													}
													else
														break;
												}
												else
													break;
											}
											else
												break;
										}
										else if (string.Compare((string)userReply, "Tangetial") == 0)
										{
											// A tangential arc is only offered once a previous
											// segment exists. With a single vertex nothing happens
											// and the arc prompt repeats.
											if (vertices.Count > 1)
											{
												Prompt("Specify End Point of Arc:");
												userReply = Document.ActionUtility.getUserActionEntity(new CommandActions.ActionPolyLineEndArcPtTangetial(vertices, Document.ActiveLayOut));
												Prompt(null);
												if (userReply == null)
												{
													exitFromLoop = true;
													break;
												}
												if (userReply is Vertex)
												{
													Vertex arcEndVertex = userReply as Vertex;
													vertices.Last().Bulge = arcEndVertex.Bulge;
													vertices.Add(new Vertex(arcEndVertex));
													ent.VertexList = vertices.GetTransformCopy(Document.User2WorldMatrix);
													ent.Update();
													Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
													if (!filledOrTranslucent)
														Document.ActionDrawFigure(ent);
												}
												else
													break;
											}
										}
									}

								} while (!(closed || exitFromLoop));

							}
						}
						continue;
					}
				}
				break;
			} while (true);

			// Setting the flag and then toggling it with XOR always leaves EnableModifyEntity
			// cleared. This only runs when the method itself turned it on.
			if (isunLocked)
				Document.LockLayerMethod |= vdDocument.LockLayerMethodEnum.EnableModifyEntity;

			if (isunLocked)
				Document.LockLayerMethod ^= vdDocument.LockLayerMethodEnum.EnableModifyEntity;

			// A polyline needs at least two vertices. Otherwise it is discarded: if it was added,
			// the last item in the layout's entities is removed, on the assumption that it is
			// still the entry appended at creation.
			if (ent.VertexList.Count > 1)
			{
				Document.ActionLayout.Entities.AddBoxToExtents(ent.BoundingBox);
				Document.ActionDrawFigure(ent);
			}
			else
			{
				if (addToEntitiesCollection)
					Document.ActionLayout.Entities.RemoveAt(Document.ActionLayout.Entities.Count - 1);
				ent.Deleted = true;
				ent = null;
			}

			if (addToEntitiesCollection)
				Document.UndoHistory.PopEnable();

			// The history entry is added only after undo recording has been restored by PopEnable,
			// and only for a polyline that was kept.
			if (addToEntitiesCollection && ent != null)
				ent.AddHistoryEx("Deleted", true);

			return ent;
		}


		/// <include file='MiviTro.Professional.ActionUtilities.CSDoc.xml' path='//Member[@name="CmdPolyLine"]/*' />
		public bool CmdPolyLine(object ParamList)
		{
			// A true return from RaiseActionStart cancels the command before anything is created
			// or prompted.
			if (Document != null)
				if (Document.RaiseActionStart(MethodInfo.GetCurrentMethod().Name))
					return false;

			Vertexes vertices = new Vertexes();
			bool closed = false;
			// When ParamList is not a user request, it is read as a gPoints list and a polyline is
			// built from it without prompts. Here the vertices are assigned first and the whole
			// entity is transformed afterwards.
			if (!IsObjectUser(ParamList))
			{
				vertices.AddRange(ParamList as gPoints);
				vdPolyline ent = new vdPolyline();
				Document.UndoHistory.PushEnable(false);
				ent.SetUnRegisterDocument(Document);
				ent.InitializeProperties();
				ent.setDocumentDefaults();
				ent.VertexList = vertices;
				ent.Transformby(Document.User2WorldMatrix);
				if (closed)
					ent.Flag = VdConstPlineFlag.PlFlagCLOSE;
				// Undo recording is restored before AddItem, so adding the finished entity to the
				// layout is the step that is recorded.
				Document.UndoHistory.PopEnable();
				Document.ActionLayout.Entities.AddItem(ent);
				Document.ActionDrawFigure(ent);

				if (Document != null)
					Document.RaiseActionEnd(MethodInfo.GetCurrentMethod().Name);

				return true;
			}

			// The interactive path adds the entity to the layout itself. A null result, meaning
			// cancelled or too few points, is reported through RaiseActionError.
			if (getUserPolyline(true) != null)
			{
				if (Document != null)
					Document.RaiseActionEnd(MethodInfo.GetCurrentMethod().Name);

				return true;
			}


			if (Document != null)
				Document.RaiseActionError(MethodInfo.GetCurrentMethod().Name);

			return false;
		}

		#endregion

		#region Spline Commands


		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/SplineFittingEx/*' />
		public static void SplineFittingEx(vdDocument doc)
		{
			// Each static helper creates a command action for the given document and runs the
			// spline command with a fixed type, ignoring the Boolean result.
			new vdCommandAction(doc).CmdSpline(null, VdConstSplineFlag.SFlagFITTING);
		}

		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/SplineFittingEx/*' />
		public static void SplineQuadraticEx(vdDocument doc)
		{
			new vdCommandAction(doc).CmdSpline(null, VdConstSplineFlag.SFlagQUADRATIC);
		}

		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/SplineControlPointsEx/*' />
		public static void SplineControlPointsEx(vdDocument doc)
		{
			new vdCommandAction(doc).CmdSpline(null, VdConstSplineFlag.SFlagCONTROLPOINTS);
		}

		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/SplineEx/*' />
		public static void SplineEx(vdDocument doc)
		{
			// With no flag given, this overload first asks the user to choose the spline type.
			new vdCommandAction(doc).CmdSpline(null);
		}


		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction[@name="CmdSpline"]/*' />
		public bool CmdSpline(object ParamList, MiviTro.Professional.Constants.VdConstSplineFlag flag)
		{
			// The standard flag is handed to CmdPolyLine, which raises its own start event again
			// under its own method name.
			if (Document != null)
				if (Document.RaiseActionStart(MethodInfo.GetCurrentMethod().Name))
					return false;

			if (flag == VdConstSplineFlag.SFlagSTANDARD)
				return CmdPolyLine(ParamList);

			bool closed = false;

			// A gPoint in ParamList is taken as the already-chosen start point, as the type prompt
			// passes when the user clicks a point. A user request asks for the start point here.
			if (((ParamList is gPoint) || IsObjectUser(ParamList)))
			{
				gPoint p1 = null;
				Vertexes vertices = new Vertexes();
				p1 = ParamList as gPoint;
				if (p1 == null)
				{
					//prompt for start point on active layout
					Prompt("Specify Start Point:");
					object startPointReply = Document.ActionUtility.getUserPoint();
					Prompt(null);
					p1 = startPointReply as gPoint;
				}
				if (p1 != null)
				{
					vertices.Add(p1);
					Prompt("Specify Second Point:");
					// At least two points are required before the loop. A cancel at either prompt
					// leads to RaiseActionError.
					object secondPointReply = Document.ActionUtility.getUserRefPoint(p1);
					Prompt(null);
					gPoint p2 = secondPointReply as gPoint;
					if (p2 != null)
					{
						vertices.Add(p2);

						Vector startTangent = null;
						Vector endTangent = null;
						do
						{
							if (closed)
								break;


							Prompt("Specify Next Point or [Close,Undo]:");
							Document.ActionUtility.SetAcceptedStringValues(new string[2] { "Close;C;c", "Undo;U;u" });
							// ActionSpLine gets the spline flag so the preview matches the chosen
							// type. A null reply ends point collection and keeps what has been
							// picked.
							object nextPointReply = Document.ActionUtility.getUserActionEntity(new ActionSpLine(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut, flag));
							Prompt(null);

							if (nextPointReply == null)
								break;

							if (nextPointReply is gPoint)
							{
								gPoint nextSplinePoint = nextPointReply as gPoint;
								vertices.Add(nextSplinePoint);
							}
							else if (nextPointReply is string)
							{
								if (string.Compare((string)nextPointReply, "Close") == 0)
								{
									closed = true;
									// A closed fitting spline is closed by repeating the first
									// vertex at the end. The other types use the close flag set on
									// the entity further down.
									if (flag == VdConstSplineFlag.SFlagFITTING)
									{
										vertices.Add(vertices[0]);
									}
									break;
								}
								else if (nextPointReply is string)
								{
									if (string.Compare((string)nextPointReply, "Undo") == 0)
									{
										// Undo keeps at least the start point, so the list can
										// drop back below the two points checked before the loop.
										if (vertices.Count > 1)
											vertices.RemoveAt(vertices.Count - 1);
									}
								}
							}

						} while (!closed);


						// Only fitting splines ask for tangents. If a tangent reply is not a
						// point, that tangent stays null and is assigned as null below.
						if (flag == VdConstSplineFlag.SFlagFITTING)
						{
							if (closed)
							{
								Prompt("Specify Tangent:");
								// A closed fitting spline asks for one tangent, built from the
								// picked point and the last vertex. It is used for the start and,
								// as a new Vector copy, for the end.
								ActionEntity ac = new ActionSpLineGetTangent(vertices[0].AsgPoint(), vertices, Document.ActiveLayOut, flag, 2, null);
								object srtTangentOb = Document.ActionUtility.getUserActionEntity(ac);
								Prompt(null);
								if (srtTangentOb is gPoint)
								{
									gPoint fittingTangent = (gPoint)srtTangentOb;
									gPoint ptL = vertices.Last().AsgPoint();
									startTangent = Vector.CreateExtrusion(fittingTangent, ptL);
									endTangent = new Vector(startTangent);

								}
							}
							else
							{
								Prompt("Specify Start Tangent:");
								object srtTangentOb = Document.ActionUtility.getUserActionEntity(new ActionSpLineGetTangent(vertices[0].AsgPoint(), vertices, Document.ActiveLayOut, flag, 0, null));
								Prompt(null);
								if (srtTangentOb is gPoint)
								{
									gPoint fittingTangent = (gPoint)srtTangentOb;
									gPoint ptL = vertices[0].AsgPoint();
									startTangent = Vector.CreateExtrusion(fittingTangent, ptL);
								}
								Prompt("Specify End Tangent:");
								// The start tangent is passed to the end-tangent action. The start
								// tangent is built from the picked point and the first vertex, the
								// end tangent from the last vertex and the picked point.
								srtTangentOb = Document.ActionUtility.getUserActionEntity(new ActionSpLineGetTangent(vertices.Last().AsgPoint(), vertices, Document.ActiveLayOut, flag, 1, startTangent));
								Prompt(null);
								if (srtTangentOb is gPoint)
								{
									gPoint fittingTangent = (gPoint)srtTangentOb;
									endTangent = Vector.CreateExtrusion(vertices.Last().AsgPoint(), fittingTangent);
								}
							}
						}
						vdPolyline ent = new vdPolyline();
						ent.SetUnRegisterDocument(Document);
						ent.InitializeProperties();
						ent.setDocumentDefaults();
						ent.SPlineFlag = flag;
						// Fitting splines get no open or close flag, since closing them was done
						// through the repeated vertex.
						if (flag != VdConstSplineFlag.SFlagFITTING)
						{
							if (closed)
								ent.Flag = VdConstPlineFlag.PlFlagCLOSE;
							else
								ent.Flag = VdConstPlineFlag.PlFlagOPEN;
						}
						// Unlike the polyline path, this path runs with undo recording on, and the
						// user-space list is given to the entity before the whole entity is
						// transformed.
						ent.VertexList = vertices;
						ent.StartTangent = startTangent;
						ent.EndTangent = endTangent;
						ent.Transformby(Document.User2WorldMatrix);
						Document.ActionLayout.Entities.AddItem(ent);
						Document.ActionDrawFigure(ent);

						if (Document != null)
							Document.RaiseActionEnd(MethodInfo.GetCurrentMethod().Name);

						return true;
					}
				}
			}
			else
			{
				// Any other ParamList must be a Vertexes list. It becomes a spline of the given
				// type with no prompts and no tangents. Any other type of value ends in
				// RaiseActionError.
				Vertexes userVertices = ParamList as Vertexes;
				if (userVertices != null)
				{
					vdPolyline ent = new vdPolyline();
					Document.UndoHistory.PushEnable(false);
					ent.SetUnRegisterDocument(Document);
					ent.InitializeProperties();
					ent.setDocumentDefaults();
					ent.VertexList = userVertices;
					ent.SPlineFlag = flag;
					ent.Transformby(Document.User2WorldMatrix);
					Document.UndoHistory.PopEnable();
					Document.ActionLayout.Entities.AddItem(ent);
					Document.ActionDrawFigure(ent);

					if (Document != null)
						Document.RaiseActionEnd(MethodInfo.GetCurrentMethod().Name);

					return true;
				}
			}

			if (Document != null)
				Document.RaiseActionError(MethodInfo.GetCurrentMethod().Name);

			return false;
		}


		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/CmdSpline2/*' />
		public bool CmdSpline(object ParamList)
		{
			// Asks for the spline type with Fitting given as the default. The reply is either a
			// keyword string or a point.
			Prompt("Select Spline Type [Fitting , Quadratic , Controlpoints ]<Fitting>:");
			Document.ActionUtility.SetAcceptedStringValues(new string[3] { "Fitting;F;f", "Quadratic;Q;q", "Controlpoints;C;c" }, "Fitting");
			object splineTypeReply = Document.ActionUtility.getUserPoint();
			Prompt(null);

			if (splineTypeReply is string)
			{
				string opt = splineTypeReply as string;
				if ((opt == null) || (opt == ""))
					return false;

				// Matching uses lower case in the invariant culture, so the case of the reply does
				// not matter. A string that matches none of the three returns false without
				// raising any action event.
				switch (opt.ToLower(System.Globalization.CultureInfo.InvariantCulture))
				{
					case "fitting":
						return CmdSpline(ParamList, VdConstSplineFlag.SFlagFITTING);
					case "quadratic":
						return CmdSpline(ParamList, VdConstSplineFlag.SFlagQUADRATIC);
					case "controlpoints":
						return CmdSpline(ParamList, VdConstSplineFlag.SFlagCONTROLPOINTS);
				}

			}
			else if (splineTypeReply is gPoint)
				return CmdSpline(splineTypeReply, VdConstSplineFlag.SFlagFITTING);
			return false;
		}

		/// <include file='MiviTro.Professional.ActionUtilities.csdoc.xml' path='MiviTro.Professional.ActionUtilities/vdCommandAction/InitUserGetString/*' />
		public void InitUserGetString(grTextStyle.VdConstCodePage codepage, string localeString, string acceptedString)
		{
			// When both strings are null or empty, the accepted keyword values are cleared instead
			// of adding an entry made only of a separator.
			if ((localeString == null || localeString == "") && (acceptedString == null || acceptedString == ""))
			{
				Document.ActionUtility.SetAcceptedStringValues(null, null);
				return;
			}

			if (localeString == null || localeString == "")
				localeString = "";
			if (acceptedString == null || acceptedString == "")
				acceptedString = "";

			// Null parts become empty strings, and one entry is passed in the same "keyword;alias"
			// form the prompts above use. For example, acceptedString "Yes" and localeString "Y"
			// give "Yes;Y".
			Document.ActionUtility.AddAcceptedStringValues(new string[1] { acceptedString + ";" + localeString });
		}

		#endregion
	}
}
