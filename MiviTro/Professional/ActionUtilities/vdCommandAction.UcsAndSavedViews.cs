/*
 * Implements view-orientation, render-mode, user coordinate system (UCS) and saved-view commands.
 * View3D matches its argument against keywords, ignoring case. Render-mode keywords switch
 * Document.RenderMode, and rotation keywords hand off to interactive rotation. Direction keywords
 * pick a view vector, which shared code turns into a new World2ViewMatrix relative to the current
 * UCS. UCS either passes a keyword to Document.UCS or builds a world-to-user matrix from a picked
 * entity or from three points. NamedUCS is a prompt-driven menu over Document.NamedUCSs, and
 * View3D and UCS report start, end and error events to the document.
 */
using System;
using System.Collections.Generic;
using System.Security.Policy;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Control;
using System.Security.Permissions;

namespace MiviTro.Professional.ActionUtilities
{
	public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
	{
		/// <summary>
		/// Dispatches on a keyword in Arguments. Most branches return early. The VPOINTANGLE branch
		/// and the direction keywords instead fall through to the shared matrix code at the end,
		/// which uses watchingAngle as the new viewing direction.
		/// </summary>
		public bool View3D(object Arguments)
		{
			// A true result from RaiseActionStart cancels the command before anything changes.
			if (Document != null)
				if (Document.RaiseActionStart("View3D"))
					return false;
			Vector watchingAngle = new Vector();
			MiviTro.Geometry.Vector tmp;
			MiviTro.Geometry.Matrix ecs2Wcs , beforeMat;
			gPoint userUCSOfs;
			// The two prompted angles become a direction vector. SetToViewAngles builds a rotation
			// from them, and GetWorldToViewProperties reads the view direction back into
			// watchingAngle. VPOINTANGLE matches none of the later keywords, so control then
			// reaches the shared matrix code with that vector.
			if (Arguments is string && string.Compare((string)Arguments, "VPOINTANGLE", true) == 0)
			{
				Prompt("Watching angle on XY plane relative to X axis:");
				object retValp = Document.ActionUtility.getUserAngle();
				Prompt(null);
				// Anything other than a double from getUserAngle ends the command through the
				// error path.
				if (!(retValp is double))
					goto lErrorLbl;
				double watchingAngleOnXY = (double)retValp;
				Prompt("Vertical watching angle relative to XY plane(from -90 to +90):");
				retValp = Document.ActionUtility.getUserAngle();
				Prompt(null);
				if (!(retValp is double))
					goto lErrorLbl;
				double watchingAngleOnXYtoZ = 0;
				double watchingAngleOnZ = (double)retValp;
				Geometry.Matrix tmpMat = new Geometry.Matrix();
				tmpMat.SetToViewAngles(watchingAngleOnXY , watchingAngleOnZ  , 0);
				tmpMat.GetWorldToViewProperties(out watchingAngle ,out watchingAngleOnXY , out watchingAngleOnZ  , out watchingAngleOnXYtoZ);
			}

			if (Arguments is string && string.Compare((string)Arguments, "RENDER", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.Render;
				// Bounding boxes are recomputed before repainting in every render-mode branch
				// except WIRE2D.
				Document.ActionLayout.Entities.GetBoundingBox(true, true);
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "SHADE", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.Shade;
				Document.ActionLayout.Entities.GetBoundingBox(true, true);
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "SHADEON", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.ShadeOn;
				Document.ActionLayout.Entities.GetBoundingBox(true, true);
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "RENDERON", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.RenderOn;
				Document.ActionLayout.Entities.GetBoundingBox(true, true);
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "HIDE", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.Hide;
				Document.ActionLayout.Entities.GetBoundingBox(true, true);
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "WIRE", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.Wire3d;
				Document.ActionLayout.Entities.GetBoundingBox(true, true);
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "WIRE2D", true) == 0)
			{
				Document.RenderMode = vdRender.Mode.Wire2d;
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VROT", true) == 0)
			{
				// VROT runs the utility's interactive rotation and fails with an error event
				// unless it returns Success.
				if (Document.ActionUtility.getUserDynamicRot() != StatusCode.Success)
				{
					if (Document != null)
						Document.RaiseActionError("View3D");
					return false;
				}
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}
			else if (Arguments is string && string.Compare((string)Arguments, "VROT2", true) == 0)
			{
				// The current zoom is pushed to history before the rotation action starts. The
				// rotation action is then added to the active layout, and the call blocks in
				// ActionWaitToFinish until that action completes.
				Document.AddCurentZoomToHistory();
				MiviTro.Professional.ActionUtility.ActionDynamicRotEx vdActionDynamicRotEx1 = new MiviTro.Professional.ActionUtility.ActionDynamicRotEx();
				Document.ActiveLayOut.ActionAdd(vdActionDynamicRotEx1);
				if (Document.ActionWaitToFinish(vdActionDynamicRotEx1, true) != StatusCode.Success)
				{
					if (Document != null)
						Document.RaiseActionError("View3D");
					return false;
				}
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VCROT", true) == 0)
			{
				// VCROT uses the extended interactive rotation with its flag set to true. Any
				// status other than Success is reported as an error.
				if (Document.ActionUtility.getUserDynamicRotEx(true) != StatusCode.Success)
				{
					if (Document != null)
						Document.RaiseActionError("View3D");
					return false;
				}
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}
			else if (Arguments is string && string.Compare((string)Arguments, "VTOP", true) == 0)
			{
				// Each preset below only picks a direction vector, read in the user coordinate
				// system. For example, VFRONT (0,-1,0) looks from the negative Y side, and VINE
				// (1,1,1) gives an isometric view from the +X, +Y, +Z octant.
				watchingAngle = new Vector(0, 0, 1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VWORLD", true) == 0)
			{
				watchingAngle = new Vector(0, 0, 1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VBACK", true) == 0)
			{
				watchingAngle = new Vector(0, 1, 0);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VBOTTOM", true) == 0)
			{
				watchingAngle = new Vector(0, 0, -1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VFRONT", true) == 0)
			{
				watchingAngle = new Vector(0, -1, 0);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VLEFT", true) == 0)
			{
				watchingAngle = new Vector(-1, 0, 0);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VRIGHT", true) == 0)
			{
				watchingAngle = new Vector(1, 0, 0);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VINE", true) == 0)
			{
				watchingAngle = new Vector(1, 1, 1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VINW", true) == 0)
			{
				watchingAngle = new Vector(-1, 1, 1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VISE", true) == 0)
			{
				watchingAngle = new Vector(1, -1, 1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "VISW", true) == 0)
			{
				watchingAngle = new Vector(-1, -1, 1);
			}

			else if (Arguments is string && string.Compare((string)Arguments, "UCS", true) == 0)
			{
				// UCS makes the view matrix equal the current world-to-user matrix, so the view
				// lies flat on the UCS XY plane. The previous zoom is kept in history first.
				Document.AddCurentZoomToHistory();
				Document.World2ViewMatrix = Document.World2UserMatrix;
				Document.ActiveRender.Invalidate();
				if (Document != null)
					Document.RaiseActionEnd("View3D");
				return true;
			}
			// The current view scales are kept, so only the orientation changes. The view
			// direction is applied as a WCS-to-ECS rotation. The inverse of that matrix is then
			// moved to the current view origin, which is the View2World offset, and inverted back.
			// Without the inversion pair, the offset would be applied in the rotated frame instead
			// of the world frame.
			tmp = Document.World2ViewMatrix.Properties.Scales;
			ecs2Wcs = new Matrix();
			ecs2Wcs.ScaleMatrix(tmp.x, tmp.y, tmp.z);
			ecs2Wcs.ApplyWCS2ECS(watchingAngle);
			userUCSOfs = new gPoint( Document.View2WorldMatrix.Offset );
			ecs2Wcs.Invert();
			ecs2Wcs.TranslateMatrix(userUCSOfs);
			ecs2Wcs.Invert();
			// The pre-change matrix is saved here so it can later be put into the history entry.
			beforeMat = new Matrix(Document.World2ViewMatrix);
			// Multiplying by World2UserMatrix makes every preset direction relative to the active
			// UCS rather than to world axes.
			Document.World2ViewMatrix = Document.World2UserMatrix * ecs2Wcs;
			Document.ZoomExtents();
			// After ZoomExtents, the top zoom-history entry gets the matrix from before the
			// change. Stepping back through history then restores the old orientation as well as
			// the old zoom.
			if (Document.ActiveZoomHistoryStack.Count > 0)
				(Document.ActiveZoomHistoryStack.Peek() as zoomHistory).World2ViewMatrix = beforeMat;
			Document.ActiveRender.Invalidate();
			if (Document != null)
				Document.RaiseActionEnd("View3D");
			return true;
			lErrorLbl:
			if (Document != null)
				Document.RaiseActionError("View3D");
			return false;

		}

		/// <summary>
		/// The static helpers bind a new instance to the document and start a command. UCSEx passes
		/// only nulls, and null is not a string, so UCS takes its three-point branch and asks for
		/// each point.
		/// </summary>
		public static void UCSEx(vdDocument doc)
		{
			vdCommandAction This = new vdCommandAction(doc);
			This.UCS(null, null, null);
		}

		public static void UCSW(vdDocument doc)
		{
			vdCommandAction This = new vdCommandAction(doc);
			This.UCS("WORLD", null, null);
		}
		public static void UCSV(vdDocument doc)
		{
			vdCommandAction This = new vdCommandAction(doc);
			This.UCS("VIEW", null, null);
		}


		public static void NamedUCSEx(vdDocument doc)
		{
			vdCommandAction that = new vdCommandAction(doc);
			that.NamedUCS();
		}

		/// <summary>
		/// The top-level prompt accepts a full word or its one-letter forms, with World as the
		/// default. The switch relies on getUserString returning the canonical first token, such as
		/// "World". A null reply ends the command without any change.
		/// </summary>
		public void NamedUCS()
		{
			Prompt("[World/View/Previous/Named] <World>:");
			Document.ActionUtility.SetAcceptedStringValues(new string[] { "World;W;w" , "View;V;v" , "Previous;P;p" , "Named;N;n" } , "World");
			string retValp = Document.ActionUtility.getUserString();
			Prompt(null);
			if (retValp == null)
				return;
			switch (retValp)
			{
				case "World":
					UCS("WORLD" , null , null);
					break;
				case "View":
					UCS("VIEW", null, null);
					break;
				case "Previous":
					UCS("PREV", null, null);
					break;
				case "Named":
					bool continueComm = true;
					// The Named sub-menu repeats only after "?". Every other reply, including an
					// unrecognized or null one, ends the loop.
					while (continueComm)
					{
						Prompt("[Restore/Save/Delete or ? for a list of named UCSs] <Save>:");
						Document.ActionUtility.SetAcceptedStringValues(new string[] { "Restore;R;r" , "Save;S;s" , "Delete;D;d" } , "Save");
						string ret = Document.ActionUtility.getUserString();
						Prompt(null);
						switch (ret)
						{
							case "Restore":
								Prompt("Specify a name for the UCS to restore:");
								string str = Document.ActionUtility.getUserString();
								Prompt(null);
								// An unknown name leaves the UCS unchanged, but the drawing is
								// still redrawn.
								vdNamedUCS namedUCS = Document.NamedUCSs.FindName(str);
								if (namedUCS != null)
									Document.ActiveLayOut.UCS(namedUCS);
								Document.Redraw();
								continueComm = false;
								break;
							case "Save":
								Prompt("Specify a name for the UCS:");
								string saveUcsName = Document.ActionUtility.getUserString();
								Prompt(null);
								// A new name stores the active layout's current World2UserMatrix.
								// An existing name is overwritten only if the reply is exactly
								// "Yes".
								vdNamedUCS namedUCS2 = Document.NamedUCSs.FindName(saveUcsName);
								if (namedUCS2 == null)
								{
									namedUCS2 = new vdNamedUCS(Document , saveUcsName);
									namedUCS2.UCSMatrix = Document.ActiveLayOut.World2UserMatrix;
									Document.NamedUCSs.AddItem(namedUCS2);
								}
								else {
									Prompt("UCS Already exists , replace? [Yes/No] <Yes>:");
									Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y" , "No;N;n" } , "Yes");
									if (Document.ActionUtility.getUserString() == "Yes")
										namedUCS2.UCSMatrix = Document.ActiveLayOut.World2UserMatrix;
									Prompt(null);
									Document.Redraw();
								}
								continueComm = false;
								break;
							case "Delete":
								Prompt("Specify the name of the UCS to Delete:");
								string deleteUcsName = Document.ActionUtility.getUserString();
								Prompt(null);
								vdNamedUCS namedUCS3 = Document.NamedUCSs.FindName(deleteUcsName);
								// Deletion only sets the Deleted flag on the entry. The "?"
								// listing below skips entries that carry this flag.
								if (namedUCS3 != null)
									namedUCS3.Deleted = true;
								continueComm = false;
								break;
							case "?":
								string list = "";
								int ucscounter = 0;
								// The names are joined with commas, then the trailing comma is
								// trimmed. For example, saved names A and B give "A,B," and the
								// printed list is "A,B".
								foreach (vdNamedUCS ucs in Document.NamedUCSs)
								{
									if (!ucs.Deleted)
									{
										ucscounter++;
										list += ucs.Name +",";
									}
								}
								if (ucscounter == 0)
								{
									Prompt("\r\n None saved UCSs");
									Prompt(null);
								}
								else {
									list = list.Remove(list.Length - 1 , 1);
									Prompt("\r\n" + list);
									Prompt(null);
								}
								continueComm = true;
								break;
							default:
								continueComm = false;
								break;
						}
					}
					break;
			}

		}

		/// <summary>
		/// Org selects the mode. WORLD, VIEW and PREV go straight to Document.UCS. OBJECT aligns
		/// the UCS to an entity, taken from px and py or picked by the user. Anything else is read
		/// as three points: origin, a point on the positive X axis and a point in the positive-Y
		/// half of the XY plane.
		/// </summary>
		public bool UCS(object org , object px , object py)
		{
			if (Document != null)
				if (Document.RaiseActionStart("UCS"))
					return false;
			gPoint origin = new gPoint();
			gPoint p1 = new gPoint();
			gPoint p2 = new gPoint();
			Matrix tmp = new Matrix();
			if (org is string && string.Compare((string)org, "WORLD", true) == 0)
			{
				Document.UCS(org as string);
			}
			else if (org is string && string.Compare((string)org, "VIEW", true) == 0)
			{
				Document.UCS(org as string);
			}
			else if (org is string && string.Compare((string)org, "PREV", true) == 0)
			{
				Document.UCS(org as string);
			}
			else if (org is string && string.Compare((string)org, "OBJECT", true) == 0)
			{
				vdFigure fig;
				gPoint userPoint;
				// IsObjectUser(px) decides whether to prompt for an entity; otherwise px and py
				// supply the figure and the pick point.
				if (IsObjectUser(px))
				{
					Prompt("Select object to align UCS:");
					StatusCode sts = Document.ActionUtility.getUserEntity(out fig, out userPoint);
					Prompt(null);
					if (sts != StatusCode.Success)
						goto lErr;
				}
				else if (px is vdFigure || py is gPoint)
				{
					fig = px as vdFigure;
					userPoint = py as gPoint;
				}
				else goto lErr;
				// The picked point is in user coordinates and is moved to world coordinates before
				// snapping. The arc centre becomes the origin, and X points to the arc endpoint
				// nearest the pick. The frame is built as ECS-to-WCS plus a translation, and its
				// inverse is passed to Document.UCS.
				if (fig is vdArc)
				{
					vdArc arc = fig as vdArc;
					origin = new gPoint(arc.Center);
					p1 = arc.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.END);
					if (p1 == null)
						goto lErr;
					tmp = new Matrix();
					tmp.ApplyECS2WCS(arc.ExtrusionVector, new Vector(origin, p1));
					tmp.TranslateMatrix(origin);
					Document.UCS(tmp.GetInvertion());
				}
				else if (fig is vdCircle)
				{
					// For a circle, X points at the circle point nearest the pick rather than at
					// an endpoint.
					vdCircle circle = fig as vdCircle;
					origin = new gPoint(circle.Center);
					p1 = circle.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.NEA);
					if (p1 == null)
						goto lErr;
					tmp = new Matrix();
					tmp.ApplyECS2WCS(circle.ExtrusionVector, new Vector(origin, p1));
					tmp.TranslateMatrix(origin);
					Document.UCS(tmp.GetInvertion());
				}
				else if (fig is vdDimension)
				{
					// A dimension gives only an origin at its text position; the axes come from
					// the extrusion alone.
					vdDimension dim = fig as vdDimension;
					origin = new gPoint(dim.GetMtextPosition());
					tmp = new Matrix();
					tmp.ApplyECS2WCS(dim.ExtrusionVector);
					tmp.TranslateMatrix(origin);
					Document.UCS(tmp.GetInvertion());
				}
				else if (fig is vdLine)
				{
					vdLine line = fig as vdLine;
					// The line endpoint nearer the pick becomes the origin, and X points to the
					// other endpoint. For example, for a line (0,0)-(10,0) picked near (9,0), the
					// origin is (10,0) and X runs toward (0,0).
					origin = line.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.END);
					if (origin == null)
						goto lErr;
					if (origin.AreEqual(line.EndPoint))
						p1 = new gPoint(line.StartPoint);
					else p1 = new gPoint(line.EndPoint);
					tmp = new Matrix();
					tmp.ApplyECS2WCS(line.ExtrusionVector, new Vector(origin, p1));
					tmp.TranslateMatrix(origin);
					Document.UCS(tmp.GetInvertion());
				}
				else if (fig is vdPoint)
				{
					// A point only moves the origin; the axes keep world orientation.
					origin = new gPoint(((vdPoint)fig).InsertionPoint);
					tmp = new Matrix();
					tmp.TranslateMatrix(origin);
					Document.UCS(tmp.GetInvertion());
				}
				else if (fig is vdPolyline)
				{
					vdPolyline poly = fig as vdPolyline;
					// For a standard polyline, the segment under the pick is found and aligned
					// like a line or an arc. Other spline flags use the snapped endpoint as the
					// origin and take the axes from the extrusion.
					if (poly.SPlineFlag == VdConstSplineFlag.SFlagSTANDARD)
					{
						origin = poly.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.NEA);
						int ind = poly.SegmentIndexFromPoint( origin , Globals.DefaultPointEquality );
						vdCurve curve = poly.GetFigureAtSegmentIndex(ind);
						if (curve == null)
							goto lErr;
						if (curve is vdLine)
						{
							vdLine line = curve as vdLine;
							origin = line.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.END);
							if (origin == null)
								goto lErr;
							if (origin.AreEqual(line.EndPoint))
								p1 = new gPoint(line.StartPoint);
							else p1 = new gPoint(line.EndPoint);
							tmp = new Matrix();
							tmp.ApplyECS2WCS(line.ExtrusionVector, new Vector(origin, p1));
							tmp.TranslateMatrix(origin);
							Document.UCS(tmp.GetInvertion());

						}
						else if (curve is vdArc)
						{
							vdArc arc = curve as vdArc;
							origin = new gPoint(arc.Center);
							p1 = arc.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.END);
							if (p1 == null)
								goto lErr;
							tmp = new Matrix();
							tmp.ApplyECS2WCS(arc.ExtrusionVector, new Vector(origin, p1));
							tmp.TranslateMatrix(origin);
							Document.UCS(tmp.GetInvertion());
						}
						
					}
					else {
						origin = poly.getOsnapNearest(Document.User2WorldMatrix.Transform(userPoint), OsnapMode.END);
						tmp = new Matrix();
						tmp.ApplyECS2WCS(poly.ExtrusionVector);
						tmp.TranslateMatrix(origin);
						Document.UCS(tmp.GetInvertion());
					}
				}
				else if (fig is vd3DFace)
				{
					vd3DFace face = fig as vd3DFace;
					// Vertex 0 is the origin. X points to vertex 1, or to vertex 2 when
					// OverlapVertex returns 1. The XY plane passes through vertex 3, or through
					// vertex 2 when OverlapVertex returns 4.
					origin = face.VertexList[0];
					int overlapIndex = face.OverlapVertex();
					if (overlapIndex != 1)
						p1 = new gPoint( face.VertexList[1]);
					else p1 = new gPoint(face.VertexList[2]);
					p2 = new gPoint(face.VertexList[3]);
					if (overlapIndex == 4)
						p2 = new gPoint(face.VertexList[2]);
					tmp = new Matrix();
					tmp.SetFrom(origin, new Vector(origin, p1), new Vector(origin, p2));
					Document.UCS(tmp);
				}
				else if (fig is vdMText)
				{
					vdMText mtext = fig as vdMText;
					tmp = new Matrix();
					// These branches build the world-to-user matrix directly, so no inversion is
					// needed. The steps are: move the insertion point to the origin, switch to the
					// entity's ECS, then rotate by 2π minus its rotation. For example, rotation
					// π/2 gives a turn of 3π/2, which is -90°, so the text baseline becomes the X
					// axis.
					tmp.TranslateMatrix(mtext.InsertionPoint * -1);
					tmp.ApplyWCS2ECS(mtext.ExtrusionVector);
					tmp.RotateZMatrix(2 * Math.PI - mtext.Rotation);
					Document.UCS(tmp);
				}
				else if (fig is vdText)
				{
					vdText text = fig as vdText;
					tmp = new Matrix();
					tmp.TranslateMatrix(text.InsertionPoint * -1);
					tmp.ApplyWCS2ECS(text.ExtrusionVector);
					tmp.RotateZMatrix(2 * Math.PI - text.Rotation);
					Document.UCS(tmp);
				}
				else if (fig is vdRect)
				{
					vdRect rect = fig as vdRect;
					tmp = new Matrix();
					tmp.TranslateMatrix(rect.InsertionPoint * -1);
					tmp.ApplyWCS2ECS(rect.ExtrusionVector);
					tmp.RotateZMatrix(2 * Math.PI - rect.Rotation);
					Document.UCS(tmp);
				}
				else if (fig is vdInsert)
				{
					vdInsert res = fig as vdInsert;
					tmp = new Matrix();
					tmp.TranslateMatrix(res.InsertionPoint * -1);
					tmp.ApplyWCS2ECS(res.ExtrusionVector);
					tmp.RotateZMatrix(2 * Math.PI - res.Rotation);
					Document.UCS(tmp);
				}
				else if (fig is vdEllipse)
				{
					vdEllipse ell = fig as vdEllipse;
					tmp = new Matrix();
					tmp.TranslateMatrix(ell.Center * -1);
					tmp.ApplyWCS2ECS(ell.ExtrusionVector);
					// The ellipse's major-axis angle plays the role of the rotation.
					tmp.RotateZMatrix(2 * Math.PI - ell.MajorAngle);
					Document.UCS(tmp);
				}
				else if (fig is vdInfinityLine)
				{
					vdInfinityLine res = fig as vdInfinityLine;
					tmp = new Matrix();
					// An infinity line has no extrusion step; its 2D direction angle sets the X
					// axis.
					tmp.TranslateMatrix(res.BasePoint * -1);
					tmp.RotateZMatrix(2 * Math.PI - res.Direction.Angle2DDirection());
					Document.UCS(tmp);
				}
				else if (fig is vdPolyhatch)
				{
					vdPolyhatch polypath = fig as vdPolyhatch;
					tmp = new Matrix();
					// A polyhatch puts the origin at the midpoint of its bounding box, with no
					// rotation.
					tmp.TranslateMatrix(polypath.BoundingBox.MidPoint * -1);
					tmp.ApplyWCS2ECS(polypath.ExtrusionVector);
					Document.UCS(tmp);
				}
				else if (fig is vdLeader)
				{
					// A leader is aligned through its MText, and it fails with an error event if
					// it has none.
					vdMText mtext = (fig as vdLeader).LeaderMText;
					if (mtext == null)
						goto lErr;
					tmp = new Matrix();
					tmp.TranslateMatrix(mtext.InsertionPoint * -1);
					tmp.ApplyWCS2ECS(mtext.ExtrusionVector);
					tmp.RotateZMatrix(2 * Math.PI - mtext.Rotation);
					Document.UCS(tmp);
				}
				else goto lErr;
			}
		
			else {
				// Each point is prompted for when IsObjectUser reports the argument as a user
				// request; otherwise it is cast to gPoint. A cancelled prompt goes to the error
				// path.
				if (IsObjectUser(org))
				{

					gPoint retVal;
					Prompt("Origin point:");
					retVal = Document.ActionUtility.getUserPoint() as gPoint;
					Prompt(null);
					if (retVal == null)
						goto lErr;
					origin = retVal;
				}
				else origin = org as gPoint;
				if (IsObjectUser(px))
				{
					gPoint retVal;
					Prompt("Point on positive portion of the X-axis:");
					retVal = Document.ActionUtility.getUserPoint() as gPoint;
					Prompt(null);
					if (retVal == null)
						goto lErr;
					p1 = retVal;
				}
				else p1 = px as gPoint;
				if (IsObjectUser(py))
				{
					gPoint retVal;
					Prompt("Point on positive-Y portion of the UCS XY plane:");
					retVal = Document.ActionUtility.getUserPoint() as gPoint;
					Prompt(null);
					if (retVal == null)
						goto lErr;
					p2 = retVal;
				}
				else p2 = py as gPoint;
				// All three points are given in the current UCS and are converted to world
				// coordinates before the new UCS is built.
				origin = Document.User2WorldMatrix.Transform(origin);
				p1 = Document.User2WorldMatrix.Transform(p1);
				p2 = Document.User2WorldMatrix.Transform(p2);
				Document.UCS(origin, p1, p2);
			}
			Document.Redraw();
			if (Document != null)
				Document.RaiseActionEnd("UCS");
			return true;
			lErr:
			if (Document != null)
				Document.RaiseActionError("UCS");
			return false;
		}
		/// <summary>
		/// Restores the world coordinate system without prompting.
		/// </summary>
		public bool UCSWorld()
		{
			return UCS("WORLD", null, null);
		}

		public static void SaveCurrentViewEx(vdDocument doc)
		{
			vdCommandAction that = new vdCommandAction(doc);
			that.SaveCurrentView(null);
		}

		/// <summary>
		/// The name is prompted for or taken from name.ToString(). A null or empty name returns
		/// false. Otherwise a new vdView captures the active layout's view state and is added to
		/// Document.Views.
		/// </summary>
		public bool SaveCurrentView(object name)
		{
			string nm = "";
			if (IsObjectUser(name))
			{
				Prompt("Enter name of the View:");
				nm = Document.ActionUtility.getUserString();
				Prompt(null);
				if (nm == null)
					return false;
			}
			else {
				nm = name.ToString();
			}

			if (nm == null || nm=="")
				return false;
			vdView view = new vdView(nm);
			view.SetFromLayout(Document.ActiveLayOut);
			Document.Views.AddItem(view);
			return true;
		}

		/// <summary>
		/// Starts the 3D rotate command with all four arguments null.
		/// </summary>
		public static void Rotate3dEx(vdDocument doc)
		{
			vdCommandAction that = new vdCommandAction(doc);
			that.CmdRotate3d(null, null, null, null);
		}

	}
}
