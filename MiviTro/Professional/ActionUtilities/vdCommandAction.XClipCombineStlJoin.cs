/*
 * Holds interactive drawing commands: extending curves to boundary entities, clipping a block
 * insert with a curve, placing text along an arc, boolean-combining two polyfaces, writing a
 * selection to an STL file, measuring a polyface's volume and joining curves into polylines. Each
 * public command follows the same pattern: it raises an action-start event and stops if that
 * returns true, then takes each input either from its argument or, when IsObjectUser says the
 * argument asks for user input, from prompts. It raises action-end on success or action-error on
 * failure. CmdExtend and CmdJoin bracket their edits in named undo groups, and several commands
 * turn undo recording off with matched PushEnable/PopEnable calls while building or highlighting
 * objects. CmdExtend, CmdJoin and STLout read back the document selection named
 * "VDRAW_PREVIOUS_SELSET", which CmdSelect fills first.
 */
using System;
using System.Globalization;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtility;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Windows.Forms;
using MiviTro.Generics;
using MiviTro.Professional.UndoRedo;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.Components;

namespace MiviTro.Professional.ActionUtilities
{
	public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
	{
		/// <summary>
		/// Extends curves up to the boundary entities chosen through CmdSelect and returns true if
		/// at least one extension was kept. With ObjectToExtend set to the user marker it loops on
		/// picks and keywords until a pick returns nothing. With a two-element object array holding
		/// a curve and a point, it extends once. Both forms share the same highlight setup and
		/// cleanup and the same outer undo group.
		/// </summary>
		public bool CmdExtend(object BoundEntities, object ObjectToExtend, bool EdgeExtend)
		{
			// A true return from RaiseActionStart cancels the command before anything in the
			// document changes.
			if ((this.Document != null) && this.Document.RaiseActionStart("CmdExtendEx"))
				return false;

			// The caller's EdgeExtend value is written to the document and stays there after the
			// command; the Edge keyword below toggles the same document flag.
			if (EdgeExtend != this.Document.EdgeExtendTrim)
			{
				this.Document.EdgeExtendTrim = EdgeExtend;
			}

            vdFigure figure = null;
            vdCurve tocurve = null;
            gPoint Picked = null;
            bool calculate = false;

            // CmdSelect fills the "VDRAW_PREVIOUS_SELSET" selection that is read back below as the
            // set of boundaries.
            bool result = CmdSelect(BoundEntities);
            if (result == false)
            {
                if (this.Document != null)
                    this.Document.RaiseActionError("CmdExtendEx");
                return false;
            }

            // StartUndo
            this.Document.UndoHistory.StoreUndoGroup(true, "ExtendEx");
            var startValue = this.Document.UndoHistory.LatestUndoHistoryValue;
            var selset = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            vdArray<vdHandle> toUpdateList = new vdArray<vdHandle>();
            if (selset != null && selset.Count>0)
            {
                // Undo recording is off while the boundaries are highlighted, so the highlight
                // changes never enter the history. Only figures that were not already highlighted
                // are recorded by handle, so the cleanup clears exactly the highlights this
                // command set.
                this.Document.UndoHistory.PushEnable(false);
                foreach (vdFigure fig in selset)
                {
                    if (!fig.HighLight)
                    {
                        fig.HighLight = true;
                        Document.ActionDrawFigure(fig);
                        toUpdateList.AddItem(fig.Handle);
                    }
                }
                this.Document.UndoHistory.PopEnable();
            }
            if (this.IsObjectUser(ObjectToExtend))
            {
                // Two things end this loop: a pick that returns an empty key with no figure and no
                // point, or a picked curve for which no nearest point is found.
                while (true)
                {
                    if (this.Document.EdgeExtendTrim==false)
                        this.Prompt("Select vdCurve to Extend or Projection Window, Fence, Undo, Edge[:OFF]:");
                    else
                        this.Prompt("Select vdCurve to Extend or Projection Window, Fence, Undo, Edge[:ON]:");
                    // Each entry gives a keyword followed by its shortcuts. The branches below
                    // compare the returned key, lowercased and trimmed, with the first word of
                    // these entries.
                    this.Document.ActionUtility.SetAcceptedStringValues(new string[] { "Projection;P;p", "Crossing;C;c", "Fence;F;f", "Undo;U;u", "Edge;E;e" }, null);
                    string key = ActionExtend.getUserEntityWithStringValuesOneClick(true, selset, this.Document.ActiveLayOut, out figure, out Picked, vdDocument.LockLayerMethodEnum.DisableAll);
                    this.Prompt(null);
                    
                    // Empty key, no figure and no point means the pick produced nothing, so the
                    // interactive session ends.
                    if (key == "" && figure == null && Picked==null)
                    {
                        break;
                    }

                    // A directly picked figure is extended only if it is a vdCurve; any other
                    // figure is ignored and the prompt repeats.
                    if (key == "" && figure != null)
                    {
                        if ((object)figure is vdCurve)
                        {
                            tocurve = (vdCurve)(object)figure;

                            // Picked is replaced by the point getUserPointNearest returns for this
                            // curve. A null result leaves the whole loop, not just this pick.
                            Picked = tocurve.getUserPointNearest(Document, Picked);

                            if (Picked == null)
                                break;

                            // Extend receives the point in world coordinates, so the user-space
                            // point is transformed first.
                            Picked = this.Document.User2WorldMatrix.Transform(Picked);
                            // Each single extension gets its own inner undo group, which is what
                            // the Undo keyword reverts one at a time.
                            this.Document.UndoHistory.StoreUndoGroup(true, "ExtendEx_Point");
                            result = tocurve.Extend(selset, Picked,this.Document.EdgeExtendTrim);
                            this.Document.UndoHistory.StoreUndoGroup(false, "ExtendEx_Point");

                            // calculate accumulates successes: once any extension succeeds it
                            // stays true, unless the Undo keyword later finds nothing left to
                            // undo.
                            calculate = result || calculate;
                            if (result == true)
                            {
                                tocurve.Update();
                                tocurve.Invalidate();
                            }
                        }
                    }
                    else if (key.Trim().ToLower(CultureInfo.InvariantCulture) == "crossing" || (key == "" && figure == null && Picked!=null))
                    {
                        this.Prompt("Pick Crossing Window:");
                        gPoint p1 = new gPoint();
                        p1 = this.Document.User2WorldMatrix.Transform(Picked);
                        // The window action is added to the active layout and then waited on, so
                        // this method blocks until the user picks the second corner or cancels.
                        ActionGetRectFromPointCrossingDCS crossingWindowAction = new ActionGetRectFromPointCrossingDCS(true);

                        crossingWindowAction.ReferencePoint = p1;
                        this.Document.ActiveLayOut.ActionAdd(crossingWindowAction);
                        StatusCode code = this.Document.ActionWaitToFinish(crossingWindowAction, true);
                        this.Prompt(null);

                        // Only a successful finish whose Value is a gPoint builds a path; on
                        // cancel nothing is extended in this branch.
                        if ((code == StatusCode.Success) && (crossingWindowAction.Value != null) && (crossingWindowAction.Value is gPoint))
                        {
                            gPoint p2 = crossingWindowAction.Value as gPoint;
                            // The second corner comes back in view coordinates and is converted to
                            // world coordinates here. The first corner is added to the box in
                            // world coordinates.
                            gPoint UCSp2 = this.Document.View2WorldMatrix.Transform(p2);
                            // The two world-space corners form an axis-aligned box, and its
                            // outline becomes the path that ExtendWithPath intersects with the
                            // curves.
                            gPoints gPoints = new gPoints();
                            Box box1 = new Box();
                            box1.AddPoint(p1);
                            box1.AddPoint(UCSp2);
                            gPoints = box1.TogPoints();
                            // The outline is closed so the edge back to the first corner is part
                            // of the path as well.
                            gPoints.makeClosed();
                            this.Document.UndoHistory.StoreUndoGroup(true, "ExtendEx_Rect");
                            result = ExtendWithPath(selset, gPoints,this.Document.EdgeExtendTrim);
                            this.Document.UndoHistory.StoreUndoGroup(false, "ExtendEx_Rect");
                        }

                        calculate = result || calculate;
                    }
                    else if (key.ToLower(CultureInfo.InvariantCulture).Trim() == "fence")
                    {
                        this.Prompt("Pick Fence line segments :");
                        // The fence comes back in view coordinates. A copy is moved to world
                        // coordinates because ExtendWithPath expects world points and converts its
                        // own copy back to view space for selection.
                        gPoints Boundary = this.Document.ActionUtility.getUserPerigramViewCS(false, true);
                        this.Prompt(null);
                        if (Boundary != null)
                        {
                            // At least two points are needed to form one fence segment; a single
                            // point is ignored.
                            if (Boundary.Count > 1)
                            {
                                gPoints PointerPath = new gPoints();
                                PointerPath.AddRange(Boundary);
                                this.Document.View2WorldMatrix.Transform(PointerPath);
                                this.Document.UndoHistory.StoreUndoGroup(true, "ExtendEx_Fence");
                                result = ExtendWithPath(selset, PointerPath,this.Document.EdgeExtendTrim);
                                this.Document.UndoHistory.StoreUndoGroup(false, "ExtendEx_Fence");
                                calculate = result || calculate;
                            }
                        }
                    }
                    else if (key.ToLower(CultureInfo.InvariantCulture).Trim() == "edge")
                    {
                        // Flipping the flag changes the ON/OFF text in the next prompt and the
                        // mode passed to every later extension in this session.
                        this.Document.EdgeExtendTrim = !this.Document.EdgeExtendTrim;
                    }
                    else if (key.ToLower(CultureInfo.InvariantCulture).Trim() == "projection")
                    {
                        // The current projection mode is shown through GlobalizedDictionary,
                        // looked up by the enum name, and offered as the default answer.
                        this.Prompt("Enter a projection option <" + GlobalizedDictionary.Dictionary[this.Document.ProjectionTrimExtend.ToString()] + "> None,Ucs or View:");
                        this.Document.ActionUtility.SetAcceptedStringValues(new string[] { "None;N;n", "Ucs;U;u", "View;V;v" },this.Document.ProjectionTrimExtend.ToString());
                        string projmode = this.Document.ActionUtility.getUserString();
                        this.Prompt(null);
                        // A null answer, or one matching none of the three words, leaves the
                        // projection mode as it was.
                        if (projmode != null)
                        {
                            if (projmode.ToLower(CultureInfo.InvariantCulture).Trim() == "none")
                                this.Document.ProjectionTrimExtend = vdDocument.ProjectionTrimExtendEnum.None;
                            else if (projmode.ToLower(CultureInfo.InvariantCulture).Trim() == "ucs")
                                this.Document.ProjectionTrimExtend = vdDocument.ProjectionTrimExtendEnum.UCS;
                            else if (projmode.ToLower(CultureInfo.InvariantCulture).Trim() == "view")
                                this.Document.ProjectionTrimExtend = vdDocument.ProjectionTrimExtendEnum.View;
                        }
                    }
                    else if (key.ToLower(CultureInfo.InvariantCulture).Trim() == "undo")
                    {
                        // Undo runs only while the history has moved past startValue. Once
                        // everything from this command is undone, a further Undo sets calculate to
                        // false, so the command then reports an error unless a later extension
                        // succeeds.
                        if (this.Document.UndoHistory.LatestUndoHistoryValue != startValue)
                        {
                            this.Document.UndoHistory.Undo();
                        }
                        else
                        {
                            calculate = false;
                        }
                    }
                }
            }
            else if (ObjectToExtend is object[])
            {
                // The array must have exactly two elements (upper bound 1): a vdCurve first and
                // the point, in user coordinates, second. This path uses the Extend overload
                // without the edge flag and opens no inner undo group.
                object[] pt = (object[])ObjectToExtend;
                if (pt.GetUpperBound(0)==1 && pt[0] is vdFigure && pt[0] is vdCurve)
                {
                    tocurve = (vdCurve)pt[0];
                    Picked = pt[1] as gPoint;
                    Picked = this.Document.User2WorldMatrix.Transform(Picked);
                    calculate = tocurve.Extend(selset, Picked);
                    if (calculate == true)
                    {
                        tocurve.Invalidate();
                    }
                }
            }
            // Highlight cleanup runs with undo recording off, matching the setup. Handles are
            // looked up again, and any that no longer resolve to a vdFigure are skipped.
            this.Document.UndoHistory.PushEnable(false);
            foreach(vdHandle item in toUpdateList)
            {
                vdFigure fig1 = this.Document.FindFromHandle(item, typeof(vdFigure)) as vdFigure;
                if (fig1!=null)
                {
                    fig1.HighLight = false;
                    // Each box is invalidated with a margin of two pixels so the redraw also
                    // covers the outline of the highlight.
                    Document.ActiveRender.Invalidate(fig1.BoundingBox, Document.ActiveRender.PixelSize*2, false);
                }
            }
            this.Document.UndoHistory.PopEnable();
            // Closes the outer group opened after the boundaries were selected.
            this.Document.UndoHistory.StoreUndoGroup(false, "CmdExtendEx");

            // The end event is raised only if some extension was kept; otherwise, including when
            // all were undone, the error event is raised.
            if (calculate)
            {
                if (this.Document != null)
                    this.Document.RaiseActionEnd("CmdExtendEx");
            }
            else
            {
                if (this.Document != null)
                    this.Document.RaiseActionError("CmdExtendEx");
            }

            return calculate;
		}

        /// <summary>
        /// Trims each curve crossed by the world-space TrimPath at every crossing point, using
        /// BoundEntities as cutting edges, and returns true if any trim succeeded. Candidate curves
        /// come from a fence selection in view space; crossing points come from intersecting each
        /// candidate with a polyline built from the path. Pieces created by a split are appended to
        /// both BoundEntities and sel, so they serve as edges afterwards and are also visited by
        /// the outer loop, which reads sel.Count on each pass.
        /// </summary>
        private bool TrimWithPath(vdSelection BoundEntities, gPoints TrimPath,bool ExtendBoundEntities)
        {
            bool returnValue = false;

            // Returns false without doing anything if there are no boundaries or no path.
            if ((BoundEntities == null) || (BoundEntities.Count < 1) || (TrimPath == null) || (TrimPath.Count == 0))
            return returnValue;

            gPoints path = new gPoints();
            path.AddRange(TrimPath);
            // The fence selection works in view coordinates, so a copy is transformed and TrimPath
            // itself stays in world coordinates for the polyline built below.
            this.Document.World2ViewMatrix.Transform(path);

            vdSelection sel = new vdSelection();
            // The selection is attached to the document with SetUnRegisterDocument rather than
            // added through Document.Selections, as CmdJoin does with its temporary polyline.
            sel.SetUnRegisterDocument(this.Document);
            sel.Select(RenderSelect.SelectingMode.Fence, path);

            if ((sel == null) || (sel.Count < 1))
            return returnValue;
            // The path polyline is created for intersection tests only and is never added to an
            // entity collection.
            vdPolyline extendingPath = new vdPolyline(this.Document);
            extendingPath.VertexList.AddRange(TrimPath);
            for (int i = 0; i < sel.Count; i++)
            {
                vdCurve curve = sel[i] as vdCurve;
                if ((curve == null) || (curve == null))
                continue;

                vdCurve cur;
				gPoints pts = new gPoints();
                // VdIntOnBothOperands keeps only points that lie on both the curve and the path,
                // so a path that passes beside a curve without touching it yields no points.
                curve.IntersectWith(extendingPath, VdConstInters.VdIntOnBothOperands, pts);

                if (pts.Count == 0)
                    continue;

                for (int j = 0; j < pts.Count; j++)
                {
                    // An earlier trim at another crossing point may have deleted this curve, in
                    // which case the remaining points are skipped.
                    if (curve.Deleted)
                        continue;

                    curve.Invalidate();

                    // Each point is checked again because an earlier trim can shorten the curve so
                    // that a later crossing point no longer lies on it.
                    if (!curve.PointOnCurve(pts[j]))
                        continue;
                    if (curve.Trim(BoundEntities, pts[j], out cur, ExtendBoundEntities)==true)
                        returnValue = true;
                    {
                        // When a trim splits the curve, cur receives the second piece; both pieces
                        // are updated before the selections change.
                        if (cur != null)
                        {
                            curve.Update();
                            cur.Update();
                            if (returnValue == true && cur!=null)
                            {
                                // Nochecking adds the new piece without duplicate checks, making
                                // it a boundary for later trims and an item for the outer loop.
                                BoundEntities.AddItem(cur,true, vdSelection.AddItemCheck.Nochecking);
                                sel.AddItem(cur, true, vdSelection.AddItemCheck.Nochecking);
                            }
                            if (returnValue == true && curve.Deleted)
                            {
                                // A curve deleted by the trim is removed from both sets, so it is
                                // not used as a boundary and is not revisited.
                                BoundEntities.RemoveItem(curve);
                                sel.RemoveItem(curve);
                            }
                        }
                    }
                }
            }
            return returnValue;
        }
        /// <summary>
        /// Extends each curve crossed by the world-space ExtendPath toward BoundEntities, passing
        /// each crossing point to Extend as the pick point, and returns true if any extension
        /// succeeded. Candidate selection and intersection work as in TrimWithPath, but extending
        /// creates no new pieces, so neither set is modified. CmdExtend calls this for its crossing
        /// window and fence options.
        /// </summary>
        private bool ExtendWithPath(vdSelection BoundEntities, gPoints ExtendPath, bool ExtendBoundEntities)
        {
            bool returnValue = false;
            if ((BoundEntities == null) || (BoundEntities.Count < 1) || (ExtendPath == null) || (ExtendPath.Count == 0))
                return returnValue;

            gPoints path = new gPoints();
            path.AddRange(ExtendPath);
            // The fence selection uses view coordinates, while the intersections below use the
            // untouched world-space points.
            this.Document.World2ViewMatrix.Transform(path);

            vdSelection sel = new vdSelection();
            sel.SetUnRegisterDocument(this.Document);
            sel.Select(RenderSelect.SelectingMode.Fence,path);
            
            if ((sel == null) || (sel.Count < 1))
                return returnValue;
            vdPolyline extendingPath = new vdPolyline(this.Document);
            extendingPath.VertexList.AddRange(ExtendPath);
            for (int i = 0; i < sel.Count; i++)
            {
                vdCurve curve = sel[i] as vdCurve;
                if ((curve == null) || (curve == null))
                    continue;

                gPoints pts = new gPoints();
                curve.IntersectWith(extendingPath, VdConstInters.VdIntOnBothOperands, pts);

                if (pts.Count == 0)
                    continue;

                for (int j = 0; j < pts.Count; j++)
                {
                    if (curve.Deleted)
                        continue;

                    curve.Invalidate();

                    // After an earlier crossing point has extended the curve, a later point may no
                    // longer lie on it and is skipped.
                    if (!curve.PointOnCurve(pts[j]))
                        continue;
                    // The third argument passes the caller's edge mode through to Extend.
                    if (curve.Extend(BoundEntities, pts[j], ExtendBoundEntities) == true)
                    {
                        curve.Invalidate();
                        curve.Update();
                        returnValue = true;
                    }
                }
            }
            return returnValue;
        }
		public static void XClipEx(vdDocument doc)
		{
			// Passing null for both arguments makes CmdXClip prompt for the insert and for the
			// clip curve.
			new vdCommandAction(doc).CmdXClip(null, null);
		}

		/// <summary>
		/// Sets a curve as the clip boundary of a block insert and returns true when the boundary
		/// is assigned. The insert and the curve each come either from the argument or from
		/// prompts. Any cancel, non-insert or non-curve ends in the error event.
		/// </summary>
		public bool CmdXClip(object Insert, object clipobjCurve)
		{
            if (Document != null && Document.RaiseActionStart("CmdXClip"))
				return false;

			vdInsert insert = null;
            vdCurve newCurve = null;

			// If the picked figure is not a vdInsert, insert stays null and the command falls
			// through to the error label.
			if (this.IsObjectUser(Insert))
			{
				vdFigure sFig = null;
				gPoint fPoint = null;

				Prompt("Select insert to clip:");

				StatusCode status = Document.ActionUtility.getUserEntity(out sFig, out fPoint);

				Prompt(null);
				if (status != StatusCode.Success)
				{
					goto error;
				}
				insert = sFig as vdInsert;
			}
			else if (Insert is vdInsert)
			{
				insert = Insert as vdInsert;
			}
			if (insert != null)
			{					
				newCurve = null;

				if (this.IsObjectUser(clipobjCurve))
				{
                    this.Prompt("Do you want to select a Curve or Draw a polyline (choose C or D):");
                    // The answer is compared exactly with "Curve" and "Draw Polyline"; any other
                    // value leaves newCurve null, which ends in error.
                    Document.ActionUtility.SetAcceptedStringValues(new string[] { "Curve;C;c;", "Draw Polyline;D;d;P;p" }, "");
                    string key = Document.ActionUtility.getUserString();
                    Prompt(null);
                    if (key == "")
                    {
                        goto error;
                    }
                    if (key == "Draw Polyline")
                    {
                        // A drawn polyline is added to the layout's entities before it becomes the
                        // clip boundary.
                        newCurve = getUserPolyline(false);
                        if (newCurve != null)
                        {
                            this.Document.ActionLayout.Entities.AddItem(newCurve);
                        }
                    }
                    if (key == "Curve")
                    { 
                        gPoint fPoint = null;
					    vdFigure fFig = null;

					    Prompt("Select Curve:");

					    StatusCode status = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fFig, out fPoint);

					    Prompt(null);
					    if (status != StatusCode.Success)
					    {
					    	goto error;
					    }

                        // A picked figure that is not a vdCurve gives null here and leads to the
                        // error event.
                        newCurve = (fFig as vdCurve);
                    }                        
				}
				else
				{
                    newCurve = clipobjCurve as vdCurve;
				}
				if (newCurve != null)
				{
					// After the assignment the insert is updated and the whole active render is
					// invalidated, not just the insert's bounding box.
					insert.ClipBoundary = newCurve;
					insert.Update();
					Document.ActiveRender.Invalidate(false);
                    if (Document != null)
                        Document.RaiseActionEnd("CmdXClip");
					return true;
				}
			}

		error:
			if (Document != null)
                Document.RaiseActionError("CmdXClip");

			return false;
		}

		/// <summary>
		/// Text string created arcaligned and introduced at the users document. 
		/// </summary>
		/// <param name="doc">The user's document</param>
		/// <remarks>arc aligned texts are texts that are aligned to the arc</remarks>
		public static void CmdArcAlignedTextEx(vdDocument doc)
		{
			// Null for both arguments makes CmdArcAlignedText prompt for the arc and for the text.
			new vdCommandAction(doc).CmdArcAlignedText(null, null);
		}
		/// <summary>
		/// Creates a vdArcAlignedText on an arc and adds it to the layout, returning true on
		/// success. The arc and the text each come from the argument or from prompts. An empty
		/// typed text, a null or empty text argument, or a non-arc figure ends in the error event.
		/// </summary>
		public bool CmdArcAlignedText(object vdArc, string text)
		{
            if (Document != null && Document.RaiseActionStart("CmdArcAlignedText"))
				return false;

			vdArc pArc = null;
			if (this.IsObjectUser(vdArc))
			{
				gPoint fPoint = null;
				vdFigure fFig = null;

				Prompt("Select an Arc:");

				StatusCode status = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fFig, out fPoint);

                Prompt(null);
				if (status != StatusCode.Success)
				{
					goto error;
				}

				pArc = fFig as vdArc;
			}
			else
			{
				pArc = vdArc as vdArc;
			}
			if (pArc != null)
			{
				//get the text
				string Text = "";

				if (this.IsObjectUser(text))
				{
					Prompt("Specify the text:");
					string uText = Document.ActionUtility.getUserString();
                    Prompt(null);
					// An empty answer is treated as a cancel.
					if (uText == "")
					{
						goto error;
					}
					Text = uText;
				}
				else
				{
					Text = text;
				}
				if ((Text != null) && (Text != ""))
				{
					//create an arc aligned Text
					Document.UndoHistory.PushEnable(false);
					vdArcAlignedText pText = new vdArcAlignedText(Document);
					pText.SetPropertiesFromArc(pArc);
					pText.TextString = Text;
					// ReferenceObj links the text to the arc whose properties it copied.
					pText.ReferenceObj = pArc;
					Document.UndoHistory.PopEnable();
					//introduce the Text to the document
                    Document.ActionLayout.Entities.AddItem(pText);
					Document.ActionDrawFigure(pText);
					if (Document != null)
						Document.RaiseActionEnd("CmdArcAlignedText");
					return true;
				}
			}
			error:
            if (Document != null)
                Document.RaiseActionError("CmdArcAlignedText");
			return false;
		}

		/// <summary>
		/// Sets the intersection operation for combining two vdPolyface objects
		/// </summary>
		/// <param name="doc">The current document</param>
		public static void CmdCombinePolyfacesIntersection(vdDocument doc)
		{
            // The four static entry points differ only in the BooleanOperation passed. They use
            // the three-argument overload, which keeps the source polyfaces and moves the result.
            new vdCommandAction(doc).CmdCombinePolyfaces(null, null, BooleanOperation.Intersection);
		}
		/// <summary>
		/// Sets the reverse operation for combining two vdPolyface objects
		/// </summary>
		/// <param name="doc">The current document</param>
		public static void CmdCombinePolyfacesReverseSubsctraction(vdDocument doc)
		{
            new vdCommandAction(doc).CmdCombinePolyfaces(null, null, BooleanOperation.ReverseSubsctraction);
		}
		/// <summary>
		/// Sets the subtraction operation for combining two vdPolyface objects
		/// </summary>
		/// <param name="doc">The current document</param>
		public static void CmdCombinePolyfacesSubstraction(vdDocument doc)
		{
            new vdCommandAction(doc).CmdCombinePolyfaces(null, null, BooleanOperation.Substraction);
		}
		/// <summary>
		/// Sets the union operation for combining two vdPolyface objects
		/// </summary>
		/// <param name="doc">The current document</param>
		public static void CmdCombinePolyfacesUnion(vdDocument doc)
		{
            new vdCommandAction(doc).CmdCombinePolyfaces(null, null, BooleanOperation.Union);
		}
        /// <summary>
        /// Combine two vdPolyface objects into a new vdPolyface object.
        /// </summary>
        /// <param name="PolyfaceA">The first volumetric polyface that will be combined.</param>
        /// <param name="PolyfaceB">The second volumetric polyface that will be combined.</param>
        /// <param name="operation">Set the operator used.
        /// <see cref="MiviTro.Professional.vdFigures.BooleanOperation"/>
        /// </param>      
        /// <param name="DeleteSourceObjs">If true the source objects are deleted after the operation finished.</param>
        /// <param name="MoveResultObj">If true the resulted obj will moved to a position given by user interactive.</param>
        public bool CmdCombinePolyfaces(object PolyfaceA, object PolyfaceB, BooleanOperation operation, bool DeleteSourceObjs, bool MoveResultObj)
        {
            if (Document != null && Document.RaiseActionStart("CmdCombinePolyfaces"))
                return false;

            vdPolyface pPolyA = null;
            if (this.IsObjectUser(PolyfaceA))
            {
                gPoint fPoint = null;
                vdFigure fFig = null;

                Prompt("Select first vdPolyface object:");

                StatusCode status = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fFig, out fPoint);

                Prompt(null);
                if (status != StatusCode.Success)
                {
                    goto error;
                }
                pPolyA = fFig as vdPolyface;
            }
            else
            {
                if (!(PolyfaceA is vdPolyface))
                {
                    goto error;
                }
                pPolyA = PolyfaceA as vdPolyface;
                if (pPolyA == null)
                {
                    goto error;
                }
            }
            if (pPolyA != null)
            {
                vdPolyface pPolyB = null;
                if (this.IsObjectUser(PolyfaceB))
                {
                    gPoint fPoint = null;
                    vdFigure fFig = null;

                    Prompt("Select second vdPolyface object:");

                    StatusCode status = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fFig, out fPoint);

                    Prompt(null);
                    if (status != StatusCode.Success)
                    {
                        goto error;
                    }
                    pPolyB = fFig as vdPolyface;

                }
                else
                {
                    if (!(PolyfaceA is vdPolyface))
                    {
                        goto error;
                    }
                    pPolyB = PolyfaceB as vdPolyface;
                    if (pPolyB == null)
                    {
                        goto error;
                    }
                }
                if (pPolyB != null)
                {
                    // The combination is computed with undo recording off; the later add to the
                    // entities and the move are recorded.
                    Document.UndoHistory.PushEnable(false);
                    vdPolyface cPoly = new vdPolyface(Document);
                    // CombinePolyfacesEx2 is called on a fresh polyface, and its return value
                    // replaces that object.
                    cPoly = cPoly.CombinePolyfacesEx2(pPolyA, pPolyB, operation);
                    Document.UndoHistory.PopEnable();
                    if (cPoly != null)
                        if (cPoly.FaceList.Count > 0)
                        {
                            this.Document.ActionLayout.Entities.AddItem(cPoly);
                            Document.ActionDrawFigure(cPoly);

                            if (MoveResultObj == true)
                            {
                                // The base point for the move is the middle of the result's
                                // bounding box, converted from world to user coordinates.
                                gPoint Center = cPoly.BoundingBox.MidPoint;
                                Center = Document.World2UserMatrix.Transform(Center);
                                CmdMove(cPoly, Center, null);
                            }

                            if (DeleteSourceObjs == true)
                            {
                                // The sources are marked deleted, then updated and invalidated so
                                // they disappear from the view.
                                pPolyA.Deleted = true;
                                pPolyB.Deleted = true;
                                pPolyA.Update();
                                pPolyA.Invalidate();
                                pPolyB.Update();
                                pPolyB.Invalidate();
                            }
                        }

                    if (Document != null)
                        Document.RaiseActionEnd("CmdCombinePolyfaces");
                    return true;
                }
            }
            error:
            if (Document != null)
                Document.RaiseActionError("CmdCombinePolyfaces");
            return false;
        }

        /// <summary>
        /// Combine two vdPolyface objects into a new vdPolyface object.
        /// </summary>
        public bool CmdCombinePolyfaces(object PolyfaceA, object PolyfaceB, BooleanOperation operation)
        {
            // This overload keeps both sources and lets the user move the result.
            return this.CmdCombinePolyfaces(PolyfaceA, PolyfaceB, operation, false, true);
        }

		#region "X3-> STL"
		/// <summary>
		/// Stl out the user selection set, the user choose the filename via the save file dialog.
		/// </summary>
		/// <param name="doc">The current document</param>
		public static void STLoutEx(vdDocument doc)
		{
			// Null for both arguments makes STLout ask for the selection and the file name.
			new vdCommandAction(doc).STLout(null, null);
		}
		/// <summary>
		/// Stl out the selection, take filename from the user via the save file dialog.
		/// </summary>
		/// <param name="selection">The vdSelection that will be used.</param>
		/// <param name="filename">The filename including directory to save the stl file. If filename is an object user the Save file dialog will be shown.</param>
		public bool STLout(object selection, object filename)
		{
            if (Document != null && Document.RaiseActionStart("STLout"))
				return false;
			if (CmdSelect(selection))
			{
				string rFilename = "";
				if (this.IsObjectUser(filename))
				{
					string format = "STL";
                    // The filter handler is attached only for this dialog call and detached right
                    // after, so other save dialogs keep their own filters.
                    Document.OnGetSaveFileFilterFormat += Document_OnGetSaveFileFilterFormat;
					string retFilename = Document.GetSaveFileNameDlg(Document.FileName, out format);
                    Document.OnGetSaveFileFilterFormat -= Document_OnGetSaveFileFilterFormat;
                    if (retFilename == null)
						goto error;

					if (!MiviTro.Serialize.Activator.IsExtensionOf(retFilename, ".stl"))
						goto error;
					rFilename = retFilename;
				}
				else if (filename is string)
				{
					rFilename = (string)filename;
				}
				else
				{
					goto error;
				}

				vdSelection selectionSet = this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
				// The selection is merged into a separate document, so only the selected entities
				// are written.
				vdDocumentComponent stlDoc = new vdDocumentComponent();
				stlDoc.Document.MergeSelection(selectionSet);
				vdSTL_Format format1 = new vdSTL_Format();
				if (format1.Save(rFilename, stlDoc.Document))
				{
                    if (Document != null)
                        Document.RaiseActionEnd("STLout");
					return true;
				}
			}
		error:
            if (Document != null)
                Document.RaiseActionError("STLout");
			return false;
		}

        private void Document_OnGetSaveFileFilterFormat(ref string saveFilter)
        {
            // The filter uses the standard Windows Forms "description|pattern" form and offers
            // only STL files.
            saveFilter = "STL (*.stl)|*.stl";
        }

		#endregion
        /// <summary>
        /// Calculates the Volume for user selected vdPolyface object
        /// </summary>
        /// <param name="doc">The current document</param>
        public static void CmdVolumeEx(vdDocument doc)
        {
            // The volume and center are printed only when the volume is positive; the -1 failure
            // value prints nothing.
            gPoint center = new gPoint();
            double vol = new vdCommandAction(doc).CmdVolume(null,out center);
            if (vol > 0.0)
            {
                doc.Prompt("\r\nVolume: " + vol.ToString() + " CenterOfMass:" + center.ToString());
                doc.Prompt(null);
            }
        }
        /// <summary>
        /// Calculates the Volume for user selected vdPolyface object
        /// </summary>
        /// <param name="polyface">The polyface to calculate volume. If polyface is an object user the user will choose a polyface.</param>
        /// <param name="center">The center of mass of the object in User CS</param>
        /// <returns>The volume property of the <see cref="MiviTro.Professional.vdFigures.vdPolyface"/> or -1 if volume cannot be calculated</returns>
        public double CmdVolume(object polyface,out gPoint center)
        {
            // center is assigned first because an out parameter must be set on every return path,
            // including the early returns.
            center = new gPoint();
            if (Document != null && Document.RaiseActionStart("cmdVolume"))
                return -1.0;

            vdPolyface poly = null;
            double vol;
            if (this.IsObjectUser(polyface))
            {
                vdFigure fFig1 =null;
                gPoint fPoint = null;

                Document.Prompt("Select Closed Polyface:");

                StatusCode status = Document.ActionUtility.getUserEntity(out fFig1,out fPoint);

                Document.Prompt(null);
                if (status != StatusCode.Success)
                {
                    return -1;
                }
                poly = fFig1 as vdPolyface;
            }
            else
            {
                if (!(polyface is vdPolyface))
                {
                    goto error;
                }
                poly = polyface as vdPolyface;
            }
            if (poly == null)
            {
                return -1.0;
            }
            vol = 0.0;
            poly.Volume(0.0, out vol, out center);

            if (Document != null)
                Document.RaiseActionEnd("cmdVolume");
            return vol;
            error:
            if (Document != null)
                Document.RaiseActionError("cmdVolume");
            return -1.0;
        }
        /// <summary>
        /// Join all the user selected vdCurve entities into new vdPolyline(s).
        /// Then deletes the joined vdCurve entities
        /// </summary>
        /// <param name="doc">The current document</param>
        public static void CmdJoinEx(vdDocument doc)
        {
            // Null makes CmdJoin ask the user to select the curves.
            new vdCommandAction(doc).CmdJoin(null);
        }
        /// <summary>
        /// Join all the member vdCurve entities of selection set into new vdPolyline(s).
        /// Then deletes all the joined vdCurve entities
        /// </summary>
        /// <param name="SelSet">The selection that will be used. vdCurve entities will be joined and the results will be inserted to the document</param>
        /// <returns>true/false depending if joined or not</returns>
        public bool CmdJoin(object SelSet)
        {
            if ((this.Document != null) && this.Document.RaiseActionStart("CmdJoin"))
                return false;
            
            if (CmdSelect(SelSet) == false)
            {
                if (this.Document != null)
                    this.Document.RaiseActionError("CmdJoin");
                return false;
            }

            vdSelection selectionSet= this.Document.Selections.Add("VDRAW_PREVIOUS_SELSET");
            this.Document.UndoHistory.StoreUndoGroup(true,"JOIN");
            bool bstatus = false;
            while (true)
            {
                // The polyline is attached to the document with SetUnRegisterDocument and takes
                // the document defaults; its hatch is cleared afterwards.
                vdPolyline newLine = new vdPolyline();
                newLine.SetUnRegisterDocument(this.Document);
                newLine.setDocumentDefaults();
                newLine.HatchProperties = null;
                // JoinEntities receives the selection and a fixed value; a null or empty result
                // means nothing more can be joined.
                vdEntities RetEntColl = newLine.JoinEntities(selectionSet, 0.0001);
                if (RetEntColl == null || RetEntColl.Count == 0)
                    break;

                bstatus = true;
                // Adding the polyline and deleting its sources happen inside the JOIN group, so
                // one undo reverts the whole join.
                this.Document.ActiveLayOut.Entities.AddItem(newLine);
                foreach (vdFigure fig in RetEntColl)
                {
                    selectionSet.RemoveItem(fig);
                    fig.Deleted=true;
                }
            }
            // The end event is raised even when nothing was joined; only the return value tells
            // the two cases apart.
            this.Document.UndoHistory.StoreUndoGroup(false, "JOIN");
            if (this.Document != null)
                this.Document.RaiseActionEnd("CmdJoin");
            return bstatus;

        }

        public static void CmdHelixEx(vdDocument doc)
        {
            // Null for all four arguments makes CmdHelix prompt for each value.
            new vdCommandAction(doc).CmdHelix(null,null,null,null);
        }
    }
}
