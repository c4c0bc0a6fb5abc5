/*
 * Lets the user pick a curve to trim against a selection of cutting curves, with a preview while
 * hovering. Trim works on a clone of the hovered curve. It takes that curve out of the shared
 * selection, trims the clone at the point nearest the pointer, restores the selection and returns
 * the clone if trimming succeeded. OnDrawVisualize draws that result in green, or a red crossed
 * circle beside the cursor when nothing would be trimmed. The static methods run the action in a
 * loop to resolve the picked entity and point.
 */
#region Using directives

using System;
using MiviTro.Geometry;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Serialize;
using MiviTro.DrawElements;
using MiviTro.Render;
using MiviTro.WinMessages;
using MiviTro.Actions;

using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;

#endregion



namespace MiviTro.Professional.ActionUtility
{
    /// <summary>
    /// Represents an action for trim.
    /// </summary>
    class ActionTrim : ActionGetSingleEntity
    {
      
        /// <summary>
        /// The cutting curves, shared with the caller. The constructor replaces the empty initial
        /// selection, and each Trim call edits it for a moment.
        /// </summary>
        internal vdSelection mSelset = new vdSelection();
        public ActionTrim(vdSelection selset, vdLayout layout, vdDocument.LockLayerMethodEnum locklayerMethod = vdDocument.LockLayerMethodEnum.DisableAll)
            : base(layout, locklayerMethod)
        {
            mSelset = selset;
        }
        protected override void OnDrawVisualize(vdFigure fig, gPoint worldpt)
        {
            if (!(fig is vdCurve))
                return;
            vdCurve newFig = null;
            vdEntities deletedEnts = Trim(this.mlayout.Document, this.mSelset, fig as vdCurve, worldpt, out newFig);
            // When nothing would be trimmed, a red circle is drawn 12 pixels off the snapped
            // cursor in x and y, with an 8-pixel radius and a diagonal stroke through its center.
            if (deletedEnts.Count == 0)
            {
                var pt = this.OsnapOrthoMouseLocation;
                pt.x += this.Render.PixelSize * 12;
                pt.y += this.Render.PixelSize * 12;
                this.Render.PushPenstyle(new vdGdiPenStyle(Color.Red, 255, false, 100));
                var cr = new grCircle();
                cr.Center = pt;
                cr.Radius = this.Render.PixelSize * 8;
                cr.Draw(this.Render);
                this.Render.DrawLine(null, cr.Center.Polar(0.7853981633974, cr.Radius), cr.Center.Polar(0.7853981633974, -cr.Radius));
                this.Render.PopPenstyle();
                return;
            }
            // The line weight comes from the curve's pixel width divided by DpiY, times
            // Globals.INCH_MM and 100, plus 150.
            double sz = (fig.GetRenderPenStyle(this.Render).GetPixelWidth(this.Render) / this.Render.DpiY) * Globals.INCH_MM * 100 + 150;
            vdGdiPenStyle pen = new vdGdiPenStyle(Color.Green, 255);
            pen.SetLwWidth(sz);
            this.Render.LockPenStyle = pen;
            foreach (vdFigure item in deletedEnts)
            {
                if (!item.Deleted)
                    item.Draw(this.Render);
            }
            // NewFig is the extra curve that clnfig.Trim may return; it is updated before it is
            // drawn.
            if (newFig != null)
            {
                newFig.Update();
                newFig.Draw(this.Render);
            }
            this.Render.LockPenStyle = null;
        }


        /// <summary>
        /// Returns an empty collection when the selection is null or empty, the curve is null or no
        /// nearest point is found. Otherwise the collection holds the trimmed clone, but only if
        /// its Trim call succeeded.
        /// </summary>
        static vdEntities Trim(vdDocument Document, vdSelection selset, vdCurve fig, gPoint figpt, out vdCurve NewFig)
        {
            vdEntities entities = new vdEntities();
            NewFig = null;
            if (selset == null)
                return entities;
            if (selset.Count < 1)
                return entities;
            if (fig == null)
                return entities;
            vdCurve tmpfig = fig as vdCurve;

            gPoint pnt1 = tmpfig.getUserPointNearest(Document, figpt);
            if (pnt1 == null)
                return entities;
            // The nearest point is converted from user to world coordinates before trimming.
            pnt1 = Document.User2WorldMatrix.Transform(pnt1);
            vdCurve clnfig = tmpfig.Clone(Document) as vdCurve;
            // The picked curve is taken out of the cutting set so it cannot cut itself. It is put
            // back only if it was there before.
            bool wasEdge = selset.RemoveItem(tmpfig);
            // A polyline clone stays in the cutting set only while its own Trim call runs.
            if (clnfig is vdPolyline)
                selset.AddItem(clnfig);
            bool t = clnfig.Trim(selset, pnt1, out NewFig, Document.EdgeExtendTrim);
            if (clnfig is vdPolyline)
                selset.RemoveItem(clnfig);
            if (wasEdge)
                selset.AddItem(tmpfig);

            if (t)
                entities.AddItem(clnfig);
            return entities;
        }
       public static StatusCode getUserEntityOneClick(bool OneClick, vdSelection selset, vdLayout Layout, out vdFigure retfig, out gPoint retpt, vdDocument.LockLayerMethodEnum locklayerMethod = vdDocument.LockLayerMethodEnum.DisableAll)
        {
            StatusCode status = StatusCode.Other;
            retfig = null;
            retpt = null;
            bool first = false;
            // With OneClick true the loop runs once. With false it repeats until an entity is
            // found, so a successful click on empty space starts a new action. Any status other
            // than success ends the loop with null outputs and is returned.
            while (retfig == null && !first)
            {
                first = OneClick;
                var action = new ActionTrim(selset, Layout, locklayerMethod);
                Layout.ActionAdd(action);
                status = Layout.Document.ActionWaitToFinish(action, true);
                if (status == StatusCode.Success)
                {
                    // The entity under the mouse is tried first; if there is none, the code picks
                    // at the GDI mouse position with the scaled pick size.
                    retfig = action.getMouseOverEntity();
                    if (retfig == null)
                    {
                        retfig = Layout.GetEntityFromPoint(action.GdiMousePos, Layout.ActiveActionRender.GlobalProperties.PickSizeScaled, false, locklayerMethod);
                    }
                    retpt = action.Value as gPoint;
                }
                else
                {
                    retfig = null;
                    retpt = null;
                    break;
                }
            }
            return status;
        }
       public static string getUserEntityWithStringValuesOneClick(bool OneClick, vdSelection selset, vdLayout Layout, out vdFigure retfig, out gPoint retpt, vdDocument.LockLayerMethodEnum locklayerMethod = vdDocument.LockLayerMethodEnum.DisableAll)
        {
            string ret = "";
            retfig = null;
            retpt = null;
            bool first = false;
            while (retfig == null && !first)
            {
                first = OneClick;
                var action = new ActionTrim(selset, Layout, locklayerMethod);
#pragma warning disable CS0618 // Type or member is obsolete
                action.SetAcceptedStringValues(Layout.Document.ActionUtility.mUserStrings, Layout.Document.ActionUtility.mDefaultValue);
#pragma warning restore CS0618 // Type or member is obsolete
                action.ValueTypeProp |= BaseAction.valueType.OBJECTSELECT | BaseAction.valueType.IGNORE_OSNAPS;
                action.ValuePointCS = MiviTro.Actions.ValuePointCoordinateSystem.User;
                Layout.ActionAdd(action);
                var code = Layout.Document.ActionWaitToFinish(action, true);
                if (code == StatusCode.Success)
                {
                    var pickedValue = action.Value;
                    // A picked point resolves an entity through the filter select or a point pick.
                    // continue hands control to the loop condition, which repeats only when no
                    // entity was found and OneClick is false.
                    if (pickedValue is gPoint)
                    {
                        retfig = Layout.getFilterSelect(action, locklayerMethod, MiviTro.Professional.Constants.VdConstFilterFig.FILTERFIG_GETEPOINTNTITY);
                        if (retfig == null)
                        {
                            retfig = Layout.GetEntityFromPoint(action.GdiMousePos, Layout.ActiveActionRender.GlobalProperties.PickSizeScaled, false, locklayerMethod);
                        }
                        retpt = action.Value as gPoint;
                        ret = "";
                        continue;
                    }
                    else if (pickedValue is string)
                    {
                        // A typed string is returned with a null entity and point. Other values
                        // and failed waits return an empty string.
                        ret = ((string)action.Value);
                        retfig = null;
                        retpt = null;
                        break;
                    }
                    else
                    {
                        retfig = null;
                        retpt = null;
                        break;
                    }
                }
                else
                {
                    retfig = null;
                    retpt = null;
                    break;
                }
            }
            // Every exit passes this line, because the loop contains no return, so the accepted
            // strings are always cleared.
            Layout.Document.ActionUtility.SetAcceptedStringValues(null, null);
            return ret;
        }
    }
}
