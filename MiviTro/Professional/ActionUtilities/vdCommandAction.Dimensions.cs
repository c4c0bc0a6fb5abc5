/*
 * Builds dimension entities for polyline segments, arcs, lines and chains of points, either by
 * prompting the user or from entities and points passed in. Each command raises an action-start
 * event first and ends with an end or error event. Single-entity commands choose a dimension type
 * and a final numeric argument, then pass the entity and picked point to CmdDim. CmdDimContinuous
 * prompts or reads a first segment and then adds further dimensions through AddDim. While it runs,
 * it attaches Document_OnUndoStoreValue to the document's undo event and groups its dimensions in
 * undo history.
 */
namespace MiviTro.Professional.ActionUtilities
{
	using System;
	using System.Collections.Generic;
	using System.Runtime.InteropServices;
	using MiviTro.Actions;
	using MiviTro.Geometry;
	using MiviTro.Professional.CommandActions;
	using MiviTro.Professional.Constants;
	using MiviTro.Professional.Dialogs;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Serialize;

	public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
	{
		/// <summary>
		/// Command for Dimensioning Polyline segments.
		/// </summary>
		/// <param name="DefPoints">vdPolyline or existing Polyline entity</param>
		/// <param name="Position">gPoint or existing Dimension entity to copy position</param>
		public bool CmdDimPolyline(object DefPoints, object Position)
		{
			// A true result from RaiseActionStart stops the command before any prompt and returns
			// false, with no end or error event raised.
			if (Document != null)
			{
				if (Document.RaiseActionStart("CmdDimPolyline")) return false;
			}
			bool ret = false;
			gPoint position = null;
			vdFigure? figureSelected = null;
			// When IsObjectUser accepts DefPoints, the polyline and the click point come from a
			// single interactive pick; otherwise only a vdPolyline argument is used.
			if (IsObjectUser(DefPoints)) {
				Prompt("Click a section of a Polyline:");
				this.Document.ActionUtility.getUserEntityWithStringValuesOneClick(out figureSelected, out position, vdDocument.LockLayerMethodEnum.DisableAll, true);
				Prompt(null);
				if (figureSelected != null)
				{
					vdPolyline? polyline = figureSelected as vdPolyline;
					if (polyline != null)
					{
						// The picked point goes through User2WorldMatrix before the segment
						// lookup; an index of -1 means no segment matched, and the method returns
						// at once without an end or error event.
						position = this.Document.User2WorldMatrix.Transform(position);
						int ind = polyline.SegmentIndexFromPoint(position, Globals.DefaultPointEquality);
						if (ind == -1) return false;
						vdCurve? snapFigure = polyline.GetFigureAtSegmentIndex(ind);
						if (snapFigure != null)
						{

							// The kind of segment under the click decides the dimension: arc
							// segments get a further choice, and line segments get an aligned
							// dimension.
							if (snapFigure is vdArc)
							{
								Prompt("[(R)adial/(D)iameter/(A)ngle/(L)ength] <Angle>:");
								Document.ActionUtility.SetAcceptedStringValues(new string[] { "Radial;R;r","Diameter;D;d", "Angle;A;a","Length;L;l" }, "Angle");
								string? stringSelected = Document.ActionUtility.getUserString();
								Prompt(null);
								// A null answer or an unlisted string leaves ret false, so the
								// error event is raised below.
								if (stringSelected != null) switch (stringSelected)
									{
										case "Radial":
											ret = CmdDim(VdConstDimType.dim_Radial, new object[] { polyline, position }, Position, 0.0);
											break;
										case "Diameter":
											ret = CmdDim(VdConstDimType.dim_Diameter, new object[] { polyline, position }, Position, 0.0);
											break;
										case "Angle":
											ret = CmdDim(VdConstDimType.dim_Angular, new object[] { polyline, position }, Position, 0.0);
											break;
										case "Length":
											// Length reuses dim_Angular, and only the last
											// argument changes from 0.0 to 1. CmdDimArc uses the
											// same pair for its Angle and Length types.
											ret = CmdDim(VdConstDimType.dim_Angular, new object[] { polyline, position }, Position, 1);
											break;
									}
							}
							else if (snapFigure is vdLine)
							{
								ret = CmdDim(VdConstDimType.dim_Aligned, new object[] { figureSelected, position }, Position, 0.0);
							}
						}
					}
				}
			}
			else if (DefPoints is vdPolyline polyline)
			{
				// A polyline passed in directly always gets an angular dimension, with no segment
				// choice.
				ret = CmdDim(VdConstDimType.dim_Angular, polyline, Position, 0.0);
			}
			if (ret)
			{
				if (Document != null)
					Document.RaiseActionEnd("CmdDimPolyline");
			}
			else
			{
				if (Document != null) Document.RaiseActionError("CmdDimPolyline");
			}
			return ret;
		}
		/// <summary>
		/// Command for Dimensioning Arcs.
		/// </summary>
		/// <param name="doc">mivitro document</param>
		public static void CmdDimArcEx(vdDocument doc)
		{
			// A fresh command object is bound to the document, and null is passed for every
			// argument.
			vdCommandAction cm = new vdCommandAction(doc);
			cm.CmdDimArc(null, null, null);
		}
		/// <summary>
		/// Command for Dimensioning Arcs.
		/// </summary>
		/// <param name="DefPoints">vdArc or Arc entity</param>
		/// <param name="type">Angle or Length</param>
		/// <param name="Position">gPoint or existing Dimension entity to copy position</param>
		public bool CmdDimArc(object DefPoints, object type, object Position)
		{
			if (Document != null)
			{
				if (Document.RaiseActionStart("CmdDimArc")) return false;
			}
			bool ret = false;
			gPoint position = null;
			vdFigure? mArc = null;
			VdConstDimAngularType mArcType = VdConstDimAngularType.Angle;
			string mArcTypeString = "Angle";
			// A type that is not user input is unboxed as an int; 1 selects Length and any other
			// value selects Angle.
			if (!IsObjectUser(type))
			{
				switch ((int)type)
				{
					case 0:
					default:
						mArcType = VdConstDimAngularType.Angle;
						mArcTypeString = "Angle";
						break;
					case 1:
						mArcType = VdConstDimAngularType.Length;
						mArcTypeString = "Length";
						break;
				}
			}
			if (IsObjectUser(DefPoints))
			{
				string touch = "";
				// The pick is repeated while it returns a keyword; only "Type" changes state, and
				// the loop ends once the returned string is empty.
				do
				{
					// The label is rebuilt from mArcType on each pass, so any type other than
					// Angle shows as Length.
					switch (mArcType)
					{
						default:
							mArcTypeString = "Length";
							break;
						case VdConstDimAngularType.Angle:
							mArcTypeString = "Angle";
							break;
					}
					// The prompt shows the label translated through GlobalizedDictionary, while
					// the type sub-prompt below shows the raw key.
					Prompt("Select an Arc or (T)ype(" + MiviTro.Serialize.GlobalizedDictionary.Dictionary[mArcTypeString] + "):");
					Document.ActionUtility.SetAcceptedStringValues(new string[] { "Type;T;t" }, null);
					touch = this.Document.ActionUtility.getUserEntityWithStringValuesOneClick(out mArc, out position, vdDocument.LockLayerMethodEnum.DisableAll, true);
					Prompt(null);
					if (touch == "Type")
					{
						Prompt("Select Dimension Type (" + mArcTypeString + ") (A)ngle or (L)ength:");
						Document.ActionUtility.SetAcceptedStringValues(new string[] { "Angle;A;a", "Length;L;l" }, null);
						string? stringSelected = Document.ActionUtility.getUserString();
						Prompt(null);
						if (stringSelected != null) switch (stringSelected)
							{
								case "Angle":
									mArcType = VdConstDimAngularType.Angle;
									mArcTypeString = "Angle";
									break;
								case "Length":
									mArcType = VdConstDimAngularType.Length;
									mArcTypeString = "Length";
									break;
							}
					}
				} while (touch != "");
				// With no arc picked, control falls through to the shared ending with ret false,
				// which raises the error event.
				if (mArc != null)
				{
					if (mArcType == VdConstDimAngularType.Angle)
						ret = CmdDim(VdConstDimType.dim_Angular, new object[] { mArc, position }, Position, 0.0);
					else
						ret = CmdDim(VdConstDimType.dim_Angular, new object[] { mArc, position }, Position, 1.0);
					if (ret)
					{
						if (Document != null)
							Document.RaiseActionEnd("CmdDimArc");
					}
					else
					{
						if (Document != null) Document.RaiseActionError("CmdDimArc");
					}
					return ret;
				}
			}
			else if (DefPoints is vdArc arcEnt)
			{
				// A vdArc passed in directly uses the type argument; any other DefPoints leaves
				// ret false.
				if (mArcType == VdConstDimAngularType.Angle)
					ret = CmdDim(VdConstDimType.dim_Angular, arcEnt, Position, 0.0);
				else
					ret = CmdDim(VdConstDimType.dim_Angular, arcEnt, Position, 1.0);
			}
			if (ret)
			{
				if (Document != null)
					Document.RaiseActionEnd("CmdDimArc");
			}
			else
			{
				if (Document != null) Document.RaiseActionError("CmdDimArc");
			}
			return ret;
		}
		/// <summary>
		/// Command for Dimensioning Lines.
		/// </summary>
		/// <param name="doc">mivitro document</param>
		public static void CmdDimLineEx(vdDocument doc)
		{
			vdCommandAction cm = new vdCommandAction(doc);
			cm.CmdDimLine(null, null, null);
		}
		/// <summary>
		/// Command for Dimensioning Lines.
		/// </summary>
		/// <param name="DefPoints">vdLine or existing Line entity</param>
		/// <param name="type">Aligned,Horizontal or Vertical</param>
		/// <param name="Position">gPoint or existing Dimension entity to copy position</param>
		public bool CmdDimLine(object DefPoints, object type, object Position)
		{
			if (Document != null)
			{
				if (Document.RaiseActionStart("CmdDimLine")) return false;
			}
			gPoint position = null;
			vdFigure? mLine = null;
			bool ret = false;
			double mDimRotation = 0.0;
			VdConstDimType mDimType = VdConstDimType.dim_Aligned;
			string mDimTypeString = "Aligned";
			if (!IsObjectUser(type))
			{
				// Rotation travels with the type: Aligned and Horizontal use 0, and Vertical uses
				// HALF_PI with dim_Rotated.
				switch ((int)type)
				{
					default:
					case 0:
						mDimType = VdConstDimType.dim_Aligned;
						mDimTypeString = "Aligned";
						mDimRotation = 0.0;
						break;
					case 1:
						mDimType = VdConstDimType.dim_Rotated;
						mDimTypeString = "Horizontal";
						mDimRotation = 0.0;
						break;
					case 2:
						mDimType = VdConstDimType.dim_Rotated;
						mDimTypeString = "Vertical";
						mDimRotation = Globals.HALF_PI;
						break;
				}
			}
			if (IsObjectUser(DefPoints))
			{
				string touch = "";
				do
				{
					// For rotated types the label comes from the rotation: 0 gives Horizontal, an
					// angle equal to HALF_PI under AreEqualAngle gives Vertical, and any other
					// angle keeps the previous label.
					switch (mDimType)
					{
						default:
							if (mDimRotation == 0) mDimTypeString = "Horizontal";
							else if (Globals.AreEqualAngle(mDimRotation, Globals.HALF_PI)) mDimTypeString = "Vertical";
							break;
						case VdConstDimType.dim_Aligned:
							mDimTypeString = "Aligned";
							break;
					}
					Prompt("Select a Line or (T)ype(" + MiviTro.Serialize.GlobalizedDictionary.Dictionary[mDimTypeString] + "):");
					Document.ActionUtility.SetAcceptedStringValues(new string[] { "Type;T;t" }, null);
					touch = this.Document.ActionUtility.getUserEntityWithStringValuesOneClick(out mLine, out position, vdDocument.LockLayerMethodEnum.DisableAll, true);
					Prompt(null);
					if (touch == "Type")
					{
						Prompt("Select Dimension Type (" + mDimTypeString + ") (A)ligned,(V)ertical,(H)orizontal:");
						Document.ActionUtility.SetAcceptedStringValues(new string[] { "Aligned;A;a", "Vertical;V;v", "Horizontal;H;h" }, null);
						string? stringSelected = Document.ActionUtility.getUserString();
						Prompt(null);
						if (stringSelected != null) switch (stringSelected)
							{
								case "Aligned":
									mDimType = VdConstDimType.dim_Aligned;
									mDimTypeString = "Aligned";
									mDimRotation = 0.0;
									break;
								case "Vertical":
									mDimType = VdConstDimType.dim_Rotated;
									mDimTypeString = "Vertical";
									mDimRotation = Globals.HALF_PI;
									break;
								case "Horizontal":
									mDimType = VdConstDimType.dim_Rotated;
									mDimTypeString = "Horizontal";
									mDimRotation = 0.0;
									break;
							}
					}
				} while (touch != "");
				if (mLine != null)
				{
					// Here CmdDim's last argument carries the rotation, unlike the arc commands,
					// where it is 0.0 or 1.
					ret = CmdDim(mDimType, new object[] { mLine, position }, Position, mDimRotation);
					if (ret)
					{
						if (Document != null)
							Document.RaiseActionEnd("CmdDimLine");
					}
					else
					{
						if (Document != null) Document.RaiseActionError("CmdDimLine");
					}
					return ret;
				}
			}
			else if (DefPoints is vdLine lineEnt)
			{
				// A line passed directly gets the dimension type and rotation chosen by the type
				// argument.
				ret = CmdDim(mDimType, lineEnt, Position, mDimRotation);
			}
			if (ret)
			{
				if (Document != null)
					Document.RaiseActionEnd("CmdDimLine");
			}
			else
			{
				if (Document != null) Document.RaiseActionError("CmdDimLine");
			}
			return ret;
		}
		/// <summary>
		/// Command for creating Linear Dimension Strings
		/// </summary>
		/// <param name="doc">mivitro document</param>
		public static void CmdDimContinuousLinearEx(vdDocument doc)
		{
			vdCommandAction cm = new vdCommandAction(doc);
			cm.CmdDimContinuous(false, null, null, null, 0.0);
		}
		/// <summary>
		/// Command for creating Stacked Dimension Strings
		/// </summary>
		/// <param name="doc">mivitro document</param>
		public static void CmdDimContinuousStackedEx(vdDocument doc)
		{
			vdCommandAction cm = new vdCommandAction(doc);
			cm.CmdDimContinuous(true, null, null, null, 0.0);
		}
		/// <summary>
		/// Builds one dimension from points given in user coordinates, then moves it into world
		/// space with User2WorldMatrix before adding it to the layout and drawing it.
		/// </summary>
		private vdDimension AddDim(vdLayout lay, gPoint p1, gPoint p2, gPoint pos, double mDimRotation, VdConstDimType mDimType)
		{
			vdDimension dim = new vdDimension();
			vdDocument doc = lay.Document;
			dim.SetUnRegisterDocument(doc);
			dim.InitializeProperties();
			dim.setDocumentDefaults();
			dim.dimType = mDimType;
			// Each point is wrapped in a new gPoint, so later CopyFrom calls on the caller's
			// points affect only those distinct objects and not this dimension.
			dim.DefPoint1 = new gPoint(p1);
			dim.DefPoint2 = new gPoint(p2);
			dim.LinePosition = new gPoint(pos);
			dim.Rotation = mDimRotation;
			dim.Transformby(lay.Document.User2WorldMatrix);
			lay.Entities.AddItem(dim);
			Document.ActionDrawFigure(dim);
			return dim;
		}

		/// <summary>
		/// Command for creating Stacked or Linear Dimension Strings.
		/// </summary>
		/// <param name="isStacked">boolean true for Stacked , false for Linear mode</param>
		/// <param name="DefPoints">optional Parameter gPoints (first two Define First Dimension)</param>
		/// <param name="Position">Optional Parameter gPoint specify the position of Dimension lines</param>
		/// <param name="DimensionPoints"> optional Parameter gPoints specify the end points of the Dimension</param>
		/// <param name="RotationAngle">Optional Parameter Rotation Angle , double for angle or string "A" (aligned), "V" (vertical), "H" (horizontal)</param>
		public bool CmdDimContinuous(object isStacked, object DefPoints, object Position, object DimensionPoints, object RotationAngle)
		{
			if (Document != null)
			{
				if (Document.RaiseActionStart("CmdDimContinous")) return false;
			}
			// Shared failure exit that detaches the undo handler and raises the error event.
			// Removing a handler that was never added is a no-op in C#, so this is also correct
			// before the handler is attached.
			bool DimContinuousFailed()
			{
				if (Document != null)
				{
					Document.OnUndoStoreValue -= new MiviTro.Professional.vdObjects.vdDocument.UndoStoreValueEventHandler(this.Document_OnUndoStoreValue);
					Document.RaiseActionError("CmdDimContinous");
				}
				return false;
			}
			gPoint? firstPoint = null;
			gPoint? secondptr = null;
			gPoint? dimPosition = null;
			gPoints dimDefPoints = new gPoints();
			StatusCode ret = StatusCode.Success;
			bool isok = false;
			double mDimRotation = 0.0;
			double rotationOffset = 0.0;
			bool isStack = false;
			if (IsObjectUser(isStacked))
			{
				Prompt("(L)inear or (S)tacked? [L,S] <Linear>:");
				Document.ActionUtility.SetAcceptedStringValues(new string[] { "Linear;L;l", "Stacked;S;s" }, "Linear");
				string? ln = Document.ActionUtility.getUserString();
				Prompt(null);
				// Any answer other than "Linear", including a null from a cancelled prompt,
				// selects stacked mode.
				if (ln == "Linear")
					isStack = false;
				else
					isStack = true;
			}
			else if (isStacked is bool isStackedResult)
			{
				isStack = isStackedResult;
			}
			else return DimContinuousFailed();
			gPoint? mFirstDimDefPoint = null;
			gPoint? mSecondDimDefPoint = null;
			gPoint? mFirstDimPositionPoint = null;
			ret = StatusCode.Success;
			int mMovingDims = 0;
			// The handler stays attached until the command ends or fails. It cancels undo storage
			// of view properties while dimensions are created and undone.
			Document.OnUndoStoreValue += new MiviTro.Professional.vdObjects.vdDocument.UndoStoreValueEventHandler(Document_OnUndoStoreValue);
			MiviTro.Professional.Actions.ActionEntity? dimAction = null;
			bool removePoint = false;
			double mDimRotationFrozen = 0.0;
			do
			{
				// The first segment and position are set up when no dimension exists yet. This
				// happens on the first pass, and again after Undo brings the count back to zero.
				if (mMovingDims == 0)
				{
					if (IsObjectUser(DefPoints))
					{
						Prompt("First Point:");
						ret = Document.ActionUtility.getUserPoint(out firstPoint);
						Prompt(null);
						if (ret != StatusCode.Success) return DimContinuousFailed();
						Prompt("Second Point:");
						ret = Document.ActionUtility.getUserRefPoint(firstPoint, out secondptr);
						Prompt(null);
						if (ret != StatusCode.Success) return DimContinuousFailed();
					}
					else if (DefPoints is gPoints dimDefPointsResult)
					{
						// A supplied point list needs at least two points; its first two define
						// the first dimension.
						if (dimDefPointsResult.Count <= 1) return DimContinuousFailed();
						firstPoint = dimDefPointsResult[0];
						secondptr = dimDefPointsResult[1];
					}
					else return DimContinuousFailed();
					if (RotationAngle is double angle)
					{
						mDimRotationFrozen = angle;
					}
					bool AutoRotated = true;
					// A double freezes the rotation but leaves AutoRotated true. "A" takes the
					// angle from the first to the second point, "V" uses HALF_PI, "H" uses 0, and
					// any other string turns auto rotation on with angle 0.
					if (RotationAngle is string)
						switch (((string)RotationAngle).ToUpper())
						{
							case "A":
								AutoRotated = false;
								mDimRotationFrozen = firstPoint.GetAngle(secondptr);
								break;
							case "V":
								AutoRotated = false;
								mDimRotationFrozen = Globals.HALF_PI;
								break;
							case "H":
								mDimRotationFrozen = 0.0;
								AutoRotated = false;
								break;
							default:
								mDimRotationFrozen = 0.0;
								AutoRotated = true;
								break;
						}
					if (IsObjectUser(Position))
					{
						Document.Prompt("Dimension Position[(A)ligned , (V)ertical , (H)orizontal , (A)uto(R)otated]:");
						dimAction = new ActionDimension(VdConstDimType.dim_Rotated, firstPoint, secondptr, null, mDimRotationFrozen, Document.ActiveLayOut, AutoRotated);
						((ActionDimension)dimAction).SetAcceptedStringValues(new string[] { "Aligned;A;a", "Vertical;V;v", "Horizontal;H;h", "AutoRotated;AR;ar" }, null);
						Document.ActionAdd(dimAction);
						ret = Document.ActionWaitToFinish(dimAction, true);
						Prompt(null);
						if (ret != StatusCode.Success) return DimContinuousFailed();
						dimPosition = dimAction.Value as gPoint;
						mDimRotation = ((vdDimension)dimAction.Entity).Rotation;
						// The stacking step is the text height plus twice the text gap. For
						// example, TextHeight 2.5 and TextDist 0.5 give 3.5 between rows.
						rotationOffset = (((vdDimension)dimAction.Entity).TextHeight + (((vdDimension)dimAction.Entity).TextDist * 2.0));
					}
					else if (Position is gPoint pos)
					{
						dimPosition = pos;
					}
					else return DimContinuousFailed();
					if (dimPosition == null) return DimContinuousFailed();
					// The copies below keep the caller's points unchanged when later steps
					// overwrite the working points with CopyFrom. dimDefPoints records each second
					// point so Undo can restore the previous one.
					Document.UndoHistory.StoreUndoGroup(true);
					mFirstDimDefPoint = new gPoint(firstPoint);
					mSecondDimDefPoint = new gPoint(secondptr);
					mFirstDimPositionPoint = new gPoint(dimPosition);
					dimDefPoints.Add(mSecondDimDefPoint);
					removePoint = false;
				}
				if (IsObjectUser(DimensionPoints))
				{
					// removePoint is set after an Undo, so the next pass only prompts again
					// instead of adding a dimension for the restored point.
					if (!removePoint)
					{
						// Each interactively added dimension gets its own undo group, which the
						// (U)ndo branch pairs with a single Undo call.
						Document.UndoHistory.StoreUndoGroup(true);
						AddDim(Document.ActiveLayOut, mFirstDimDefPoint, mSecondDimDefPoint, mFirstDimPositionPoint, mDimRotation, VdConstDimType.dim_Rotated);
						Document.UndoHistory.StoreUndoGroup(false);
						if (isStack)
						{
							// Stacked rows step perpendicular to the dimension line: with rotation
							// 0 and an offset of 3.5, the position moves 3.5 along the angle
							// HALF_PI.
							mFirstDimPositionPoint = mFirstDimPositionPoint.Polar(mDimRotation + Globals.HALF_PI, rotationOffset);
						}
						mMovingDims++;
					}
					Document.Prompt("Next Point [(U)ndo]:");
					// Stacked dimensions all start at the fixed first point, while linear ones
					// start at the last second point and so form a chain.
					if (isStack)
					{
						dimAction = new ActionDimensionFixedPosition(Document.ActiveLayOut, VdConstDimType.dim_Rotated, mFirstDimDefPoint, mFirstDimPositionPoint, mDimRotation);
					}
					else
					{
						dimAction = new ActionDimensionFixedPosition(Document.ActiveLayOut, VdConstDimType.dim_Rotated, mSecondDimDefPoint, mFirstDimPositionPoint, mDimRotation);
					}
					((ActionDimensionFixedPosition)dimAction).SetAcceptedStringValues(new string[] { "Undo;U;u" }, null);
					this.Document.ActionAdd(dimAction);
					ret = this.Document.ActionWaitToFinish(dimAction, true);
					Prompt(null);
					// A picked point with a live preview entity extends the chain. In linear mode
					// the old second point becomes the new first point.
					if (dimAction.Value is gPoint vdPoint && dimAction.Entity != null)
					{
						removePoint = false;
						if (!isStack) mFirstDimDefPoint = mSecondDimDefPoint;
						mSecondDimDefPoint = vdPoint;
						dimDefPoints.Add(mSecondDimDefPoint);
					}
					else if (ret == StatusCode.Success && mMovingDims > 0 && dimAction.Entity == null)
					{
						removePoint = true;
						Document.CommandAction.Undo(null);
						mMovingDims--;
						if (mMovingDims > 0) mSecondDimDefPoint.CopyFrom(dimDefPoints[mMovingDims - 1]);
						if (isStack) mFirstDimPositionPoint = mFirstDimPositionPoint.Polar(mDimRotation - Globals.HALF_PI, rotationOffset);
						dimDefPoints.RemoveLast();
					}
				}
			} while (ret == StatusCode.Success && IsObjectUser(DimensionPoints));
			this.Document.OnUndoStoreValue -= new MiviTro.Professional.vdObjects.vdDocument.UndoStoreValueEventHandler(this.Document_OnUndoStoreValue);
			// Supplied extra points are added without prompts, using the frozen rotation. The
			// first dimension fixes the row step from its text height and gap.
			if (DimensionPoints is gPoints moredims)
			{
				if (!isStack)
				{
					vdDimension dim = AddDim(Document.ActiveLayOut, mFirstDimDefPoint, mSecondDimDefPoint, mFirstDimPositionPoint, mDimRotationFrozen, VdConstDimType.dim_Rotated);
					rotationOffset = (dim.TextHeight + (dim.TextDist * 2.0));
					foreach (gPoint P in moredims)
					{
						// Linear mode chains each dimension from the previous point to the next
						// one, all on the same position line.
						mFirstDimDefPoint.CopyFrom(mSecondDimDefPoint);
						mSecondDimDefPoint.CopyFrom(P);
						AddDim(Document.ActiveLayOut, mFirstDimDefPoint, mSecondDimDefPoint, mFirstDimPositionPoint, mDimRotationFrozen, VdConstDimType.dim_Rotated);
					}
				}
				else
				{
					vdDimension dim = AddDim(Document.ActiveLayOut, mFirstDimDefPoint, mSecondDimDefPoint, mFirstDimPositionPoint, mDimRotationFrozen, VdConstDimType.dim_Rotated);
					rotationOffset = (dim.TextHeight + (dim.TextDist * 2.0));
					// Stacked mode keeps the first point fixed and raises the position one step
					// per dimension. With a step of 3.5, rotation 0 and a start at y=10, the rows
					// sit at 10, 13.5 and 17, and so on.
					mFirstDimPositionPoint = mFirstDimPositionPoint.Polar(mDimRotationFrozen + Globals.HALF_PI, rotationOffset);
					foreach (gPoint P in moredims)
					{
						mSecondDimDefPoint.CopyFrom(P);
						AddDim(Document.ActiveLayOut, mFirstDimDefPoint, mSecondDimDefPoint, mFirstDimPositionPoint, mDimRotationFrozen, VdConstDimType.dim_Rotated);
						mFirstDimPositionPoint = mFirstDimPositionPoint.Polar(mDimRotationFrozen + Globals.HALF_PI, rotationOffset);
					}
				}
			}
			// Closes the undo group opened when the first segment was set. Reaching this point
			// counts as success even when the interactive loop ended on a cancelled pick.
			Document.UndoHistory.StoreUndoGroup(false);
			isok = true;
			if (isok)
			{
				if (Document != null)
					Document.RaiseActionEnd("CmdDimContinous");
			}
			else
			{
				if (Document != null) Document.RaiseActionError("CmdDimContinous");
			}
			return isok;
		}

		/// <summary>
		/// Sets Cancel for the ViewCenter, ViewSize and World2ViewMatrix properties and leaves
		/// every other property untouched.
		/// </summary>
		void Document_OnUndoStoreValue([MarshalAs(UnmanagedType.IDispatch)] object sender, bool isRedo, object propObject, string propName, object value, ref bool Cancel)
		{
			if ((propName == "ViewCenter") || (propName == "ViewSize") || (propName == ("World2ViewMatrix")))
			{
				Cancel = true;
			}
		}
	}
}
