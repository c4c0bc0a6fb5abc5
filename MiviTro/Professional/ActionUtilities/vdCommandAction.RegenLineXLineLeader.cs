using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using System.Drawing;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Actions;
using System.Security.Permissions;

namespace MiviTro.Professional.ActionUtilities
{
#if !EXCLUDE_ACTIONUTILITIES
#region ActionsUtilities Class
    /// <summary>
    /// <para>
    /// Class that implements various actions. This class is not to be used in 
    /// commercial projects.
    /// </para>
    /// </summary>
    /// <remarks>
    /// <para>
    /// Inside this class there are several useful methods that will help you understand
    /// how to create an action.
    /// </para>
    /// </remarks> 
	public sealed partial class vdCommandAction : BaseObject, IvdCommandAction
	{
        StatusCode ZoomWindowPerspective(object Type,object FirstCorner,object OtherCorner)
        {
            if (Document.PerspectiveMod != vdRender.VdConstPerspectiveMod.PerspectON) return StatusCode.Other;
            if ((!IsObjectUser(FirstCorner))&&(!IsObjectUser(OtherCorner)))return StatusCode.Other;
            vdRender r = Document.ActiveRender;
            //select the first corner of the window
            Prompt("First corner:");
            ActionGetPointDCS aw = new ActionGetPointDCS();
            aw.ValueTypeProp = aw.ValueTypeProp | BaseAction.valueType.SUPPORT_PERSPECTIVEMOD;
            Document.ActiveLayOut.ActionAdd(aw);
            StatusCode stc = Document.ActionWaitToFinish(aw, true);
            Prompt(null);
            if (stc != StatusCode.Success || !(aw.Value is gPoint)) return StatusCode.Cancel;
            //select the second conrner of the window
            Prompt("Other corner:");
            ActionGetRectFromPointDCS xaw = new ActionGetRectFromPointDCS();
            xaw.ValueTypeProp = xaw.ValueTypeProp | BaseAction.valueType.SUPPORT_PERSPECTIVEMOD;
            gPoint zn = aw.Value as gPoint;
            zn = r.View2Worldmatrix.Transform(zn);
            xaw.ReferencePoint = zn;
            Document.ActiveLayOut.ActionAdd(xaw);
            stc = Document.ActionWaitToFinish(xaw, true);
            Prompt(null);
            if (stc != StatusCode.Success || !(xaw.Value is gPoint))  return StatusCode.Cancel;
            //get the device coordinates of the window from the 3d render
            int iWidth = r.Width;
            int iHeight = r.Height;
            if (!r.IsDepthBufferEnable) return StatusCode.Other;
            Point zw = aw.GdiMouseLocation;
            Point uw = xaw.GdiMouseLocation;
            int xoffset = Math.Max(0, r.UpperLeft.X);
            int yoffset = Math.Max(0, r.UpperLeft.Y);
            zw.X = zw.X - xoffset;
            zw.Y = zw.Y - yoffset;
            uw.X = uw.X - xoffset;
            uw.Y = uw.Y - yoffset;
            int XMin = Math.Min(zw.X, uw.X);
            int XMax = Math.Max(zw.X, uw.X);
            XMin = Math.Max(XMin, 0);
            XMax = Math.Min(XMax, iWidth - 1);
            int YMin = Math.Min(zw.Y, uw.Y);
            int YMax = Math.Max(zw.Y, uw.Y);
            YMin = Math.Max(YMin, 0);
            YMax = Math.Min(YMax, iHeight - 1);
            bool bUnlockContectObtained = true;
            IvdOpenGLRender IOpenGL = r.ActiveRender.OpenGLRender;
            if (IOpenGL != null)
            {
                bUnlockContectObtained = IOpenGL.IsLockOpenGLContect();
                if (!bUnlockContectObtained)
                    IOpenGL.LockOpenGLContect();
            }
            double zNearestVal = 1;
            int xscale = 1;
            int yscale = 1;
            int Xwidth= (int)(XMax - XMin);
            int Yheight = (int)(YMax -YMin);
            xscale = Math.Max(1, Xwidth / 50);
            yscale = Math.Max(1, Yheight / 50);
            
            double val = r.GetDepthAtPixel((int)((XMin + XMax) / 2.0), (int)((YMin + YMax) / 2.0));
            val = ((2.0 * val) - 1.0);
            zNearestVal = Math.Min(val, zNearestVal);
            val = r.GetDepthAtPixel(XMin, YMin);
            val = ((2.0 * val) - 1.0);
            zNearestVal = Math.Min(val, zNearestVal);
            val = r.GetDepthAtPixel(XMax, YMin);
            val = ((2.0 * val) - 1.0);
            zNearestVal = Math.Min(val, zNearestVal);
            val = r.GetDepthAtPixel(XMin, YMax);
            val = ((2.0 * val) - 1.0);
            zNearestVal = Math.Min(val, zNearestVal);
            val = r.GetDepthAtPixel(XMax, YMax);
            val = ((2.0 * val) - 1.0);
            zNearestVal = Math.Min(val, zNearestVal);
            for (int i = YMin; i < YMax; i += yscale)
                for (int j = XMin; j < XMax; j += xscale)
                {
                    val = r.GetDepthAtPixel(j, i);
                    val = ((2.0 * val) - 1.0);
                    zNearestVal = Math.Min(val, zNearestVal);            
                }
            if ((IOpenGL != null) && (bUnlockContectObtained == false))
                IOpenGL.UnLockOpenGLContect();
            gPoint fg1 = r.UnprojectPixel2View(new gPoint(XMin + xoffset, YMin + yoffset,zNearestVal));
            gPoint fg2 = r.UnprojectPixel2View(new gPoint(XMax + xoffset, YMax + yoffset,zNearestVal));
            //get the centerpoint of the window
            gPoint center = (fg1 + fg2) / 2.0;
            double wn = Math.Abs(fg2.x - fg1.x);
            double hn = Math.Abs(fg2.y - fg1.y);
            double distance;
            if (wn / hn < r.AspectRatio)
            {
                double A1 = Globals.DegreesToRadians(r.LensAngle) / 2.0;
                distance = hn / 2.0 / Math.Tan(A1);
            }
            else
            {
                double A1 = Globals.DegreesToRadians(r.HorizontalLensAngle) / 2.0;
                distance = wn / 2.0 / Math.Tan(A1);
            }

            center.z = center.z + distance;
            if (Document.ActiveLayOut.ActiveViewPort != null)
                Document.ActiveLayOut.ActiveViewPort.AddCurentZoomToHistory();
            else Document.ActiveLayOut.AddCurentZoomToHistory();
            Document.ViewCenter = center;
            return StatusCode.Success;
        }
        //ZOOM DOCUMENTION
        /// <summary>
        /// <para>
        /// Performs zoom operations on the active drawing. <b>For printing many zooms need an update zoom of the viewport</b>. 
        /// See Example - On Rotated viewports Zoom operation will not work if first an PrintArea command will run according to must update zoom). The ZoomAll works only if The vdDocument.AllowReduceZoomFactor is set to True.  
        /// </para>
        /// </summary>
        /// <example>
        /// <para>
        /// C# This example shows how to use the Zoom command.
        /// <code>
        /// Document.ExecuteCommand("Zoom", "E");
        /// Document.ExecuteCommand("Zoom", "A");
        /// Document.ExecuteCommand("Zoom", "P");
        /// //you can zoom to an unlimited number of entities
        /// vdFigure[] fig = new vdFigure[2];
        /// fig[0] = doc.ActiveLayOut.Entities[0];
        /// fig[1] = doc.ActiveLayOut.Entities[1];
        /// Document.ExecuteCommand("Zoom", "O", fig);
        /// //you can also zoom to a selection set
        /// //if vdSelection is an empty selection set then zoom does nothing
        /// Document.Selection.Add(doc.ActiveLayOut.Entities[0]);
        /// Document.Selection.Add(doc.ActiveLayOut.Entities[1]);
        /// Document.ExecuteCommand("Zoom", "sel", Document.Selection);
        /// //Zooms 1/3 of currect viewing window
        /// Document.ExecuteCommand("Zoom", "S", .3);
        /// //Zooms at the area defined by the window
        /// //if you don't define the points then the user 
        /// //is prompt to give the window
        /// Document.ExecuteCommand("Zoom", "W",new gPoint(1,1), new gPoint(2,2));
        /// </code>
        /// VB.NET This example shows how to use the Zoom command.
        /// <code>
        /// Document.ExecuteCommand("Zoom", "E")
        /// Document.ExecuteCommand("Zoom", "A")
        /// Document.ExecuteCommand("Zoom", "P")
        /// 'you can zoom to an unlimited number of entities
        /// Dim fig(2) As vdFigure
        /// fig(0) = doc.ActiveLayOut.Entities(0)
        /// fig(1) = doc.ActiveLayOut.Entities(1)
        /// Document.ExecuteCommand("Zoom", "O", fig)
        /// 'you can also zoom to a selection set
        /// 'if vdSelection is an empty selection set then zoom does nothing
        /// Document.Selection.Add(doc.ActiveLayOut.Entities(0))
        /// Document.Selection.Add(doc.ActiveLayOut.Entities(1))
        /// Document.ExecuteCommand("Zoom", "sel", Document.Selection)
        /// 'Zooms 1/3 of currect viewing window
        /// Document.ExecuteCommand("Zoom", "S", .3)
        /// 'Zooms at the area defined by the window
        /// 'if you don't define the points then the user 
        /// 'is prompt to give the window
        /// Document.ExecuteCommand("Zoom", "W", new gPoint(1, 1), new gPoint(2, 2))
        /// </code>
        /// </para>
        /// </example>
        /// <param name="Type">
        /// <para>
        /// Defines the type of zoom that will be performed.Possible values are:
        /// <list type="table">
        /// <item><term>Extents</term><description>Zooms to the extents, setting UserIntegerSpaceMatrix with current boundingbox</description></item>
        /// <item><term>All</term><description>Zooms to the extents setting UserIntegerSpaceMatrix with orgional defined by Insertion attributte</description></item>
        /// <item><term>Scale</term><description>Zooms according to the overall sceale factor</description></item>
        /// <item><term>Previous</term><description>Zooms to the previous viewing.Each time a zoom opertaion */ executed the previous viewing is keepted and a FILO stack is used. Zoom to Extends etc have no effect an Previous. If UndoHistory.Recording Enable it records it agian the Undo history.</description></item>
        /// <item><term>Window</term><description>Zooms to an area defined my two corner points.</description></item>
        /// <item><term>Object</term><description>Zooms to a th extents of a figure.</description></item>
        /// <item><term>Selection</term><description>Zooms the extents of current selection.</description></item>
        /// </list>
        /// </para>
        /// </param>
        /// <param name="FirstCorner">
        /// If type = SelectionSet then FirstCorner = input a vdSelection
        /// If type = Scale then FirstCorner = dobule with scale factor
        /// If type = Object then FirstCorner = the object to zoom at
        /// If type = Window then FirstCorner = the first point of the window
        /// </param>
        /// <param name="OtherCorner">
        /// Used only when the Window type is selected.If type = Window then OtherCorner = other corner of the window.
        /// </param>
        /// <exception cref="System.Exception">
        /// Wrong input value.
        /// </exception>
        public void Zoom(object Type, object FirstCorner, object OtherCorner)
        {
            if ((Document != null) && Document.RaiseActionStart("Zoom"))
                return;
            if ((Type is string) && (string.Compare((string)Type, "e", true) == 0))
            {
                Document.ZoomExtents();
                Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
                return;
            }
            else if ((Type is string) && (string.Compare((string)Type, "a", true) == 0))
            {
                Document.ZoomAll();
                Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
                return;
            }
            else if ((Type is string) && (string.Compare((string)Type, "s", true) == 0))
            {
                double zoomFactor;
                if (IsObjectUser(FirstCorner))
                {
                    this.Prompt("Scale:");
                    double scale = 0.0;
                    StatusCode stc = Document.ActionUtility.getUserDouble(out scale);
                    Prompt(null);
                    if (stc != StatusCode.Success)
                    {
                        if (Document != null) Document.RaiseActionError("Zoom");
                        return;
                    }
                    FirstCorner = scale;
                }
                if (!(FirstCorner is double))
                    throw new vdGeneralException("Wrong input value.");
                zoomFactor = (double)FirstCorner;
                Document.ZoomScale(1.0 / zoomFactor);
                Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
                return;
            }
            else if ((Type is string) && (string.Compare((string)Type, "p", true) == 0))
            {
                if (Document.ZoomPrevious()) Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
                return;
            }
            else if ((Type is string) && (string.Compare((string)Type, "w", true) == 0))
            {
                StatusCode zRet = ZoomWindowPerspective(Type, FirstCorner, OtherCorner);
                if (zRet == StatusCode.Success)
                {
                    Document.ActiveRender.Invalidate(false);
                    if (Document != null) Document.RaiseActionEnd("Zoom");
                    return;
                }
                else if (zRet == StatusCode.Cancel)
                {
                    if (Document != null) Document.RaiseActionError("Zoom");
                    return;
                }
                gPoint p1 = null;
                gPoint p2 = null;
                if (IsObjectUser(FirstCorner))
                {
                    Prompt("First corner:");
                    StatusCode stcP1 = Document.ActionUtility.getUserPointDCS(out p1);
                    Prompt(null);
                    if (stcP1 != StatusCode.Success)
                    {
                        if (Document != null) Document.RaiseActionError("Zoom");
                        return;
                    }
                }
                else
                {
                    p1 = FirstCorner as gPoint;
                    p1 = Document.User2WorldMatrix.Transform(p1);
                    p1 = Document.World2ViewMatrix.Transform(p1);
                }

                if (IsObjectUser(OtherCorner))
                {
                    Box b = null;
                    Prompt("Other corner:");
                    StatusCode stcP2 = Document.ActionUtility.getUserRectViewCS(p1, out b);
                    Prompt(null);
                    if (stcP2 != StatusCode.Success)
                    {
                        if (Document != null) Document.RaiseActionError("Zoom");
                        return;
                    }
                    p1 = b.Min;
                    p2 = b.Max;
                }
                else
                {
                    p2 = OtherCorner as gPoint;
                    p2 = Document.User2WorldMatrix.Transform(p2);
                    p2 = Document.World2ViewMatrix.Transform(p2);
                }
                if (p1 == null || p2 == null)
                {
                    if (Document != null) Document.RaiseActionError("Zoom");
                    return;
                }
                Document.ZoomWindow(p1, p2);
                Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
                return;
            }
            else if ((Type is string) && (string.Compare((string)Type, "o", true) == 0))
            {
                vdFigure fig = null;
                if (IsObjectUser(FirstCorner))
                {
                    gPoint PickPoint = null;
                    Prompt("Select Entity:");
                    StatusCode stc = Document.ActionUtility.getUserEntity(out fig, out PickPoint);
                    Prompt(null);
                    if (stc != StatusCode.Success)
                    {
                        if (Document != null) Document.RaiseActionError("Zoom");
                        return;
                    }
                }
                else
                {
                    fig = FirstCorner as vdFigure;
                }
                if (fig == null)
                {
                    if (Document != null) Document.RaiseActionError("Zoom");
                    return;
                }

                //transform the box of the figure using the world to view matrix
                Box b = new Box(fig.BoundingBox);
                b.TransformBy(Document.World2ViewMatrix);

                //get the corner points of the transformed box
                gPoint p1 = new gPoint(b.Min);
                gPoint p2 = new gPoint(b.Max);
                Document.ZoomWindow(p1, p2);
                Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
                return;
            }
            else if ((Type is string) && (string.Compare((string)Type, "sel", true) == 0))
            {
                vdSelection sel = null;
                if (IsObjectUser(FirstCorner))
                {
                    Prompt("Select entities:");
                    vdSelection seltemp = Document.ActionUtility.getUserSelection(null, true);
                    Prompt(null);
                    if (seltemp == null)
                    {
                        if (Document != null) Document.RaiseActionError("Zoom");
                        return;
                    }
                    sel = seltemp;
                }
                else
                {
                    sel = FirstCorner as vdSelection;
                }
                if (sel == null)
                {
                    if (Document != null) Document.RaiseActionError("Zoom");
                    return;
                }
                //transform the box of the figure using the world to view matrix
                Box b = new Box(sel.GetBoundingBox());
                b.TransformBy(Document.World2ViewMatrix);
                //get the corner points of the transformed box
                gPoint p1 = new gPoint(b.Min);
                gPoint p2 = new gPoint(b.Max);
                Document.ZoomWindow(p1, p2);
                Document.ActiveRender.Invalidate(false);
                if (Document != null) Document.RaiseActionEnd("Zoom");
            }
        }

		#region Additional Commands
        public static void RegenEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.RegenAll();
        }
        public static void RedrawEx(vdDocument doc)
        {
            doc.Redraw(true);
        }
        //REGEN, REGENALL DOCUMENTION
        /// <summary>
        /// <para>
        /// Regenerates the whole drawing and updates the screen.
        /// </para>
        /// </summary>
        /// <example>
        /// <para>
        /// C# This example shows how to use the RegenAll command.
        /// <code>
        /// vdCommandAction act = new vdCommandAction(doc);
        /// act.RegenAll();
        /// </code>
        /// VB.NET This example shows how to use the RegenAll command.
        /// <code>
        /// Dim act As vdCommandAction = New vdCommandAction(doc)
        /// act.RegenAll()
        /// </code>
        /// </para>
        /// </example>
        public void RegenAll()
        {
            Document.Update();
            Document.Redraw(false);
        }
        public static void LineEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdLine(null);
        }
        public static void AddAttributeEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.AddAttribute();
        }
        /// <summary>
        /// <para>
        /// Starts the AddAttribute dialog.
        /// </para>
        /// </summary>
        /// <returns>
        /// True if the user chooses to add the attribute to the drawing.
        /// </returns>
        public bool AddAttribute()
        {
            //Creates the vdAttribDef
            vdAttribDef attdef = MiviTro.Professional.Dialogs.frmAddAttribute.Show(this.Document);
            if (attdef != null)
            {
                //add the attribute to the current drawing and thus update the database
                Document.ActionLayout.Entities.AddItem(attdef);

                //draw the figure with the current style properties
                Document.ActionDrawFigure(attdef);
                return true;
            }
            return false;
        }

        //XLINE DOCUMENTION
        public static void XLineEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdXLine(null);
        }
        public static void RayEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdRay(null);
        }
        /// <summary>
        /// <para>
        /// Creates an XLine between two points.
        /// </para>
        /// </summary>
        /// <param name="BasePoint">
        /// Specify the base point.
        /// </param>
        /// <param name="Direction">
        /// Specify the direction.
        /// </param>
        /// <returns>
        /// True if its succesfull command.
        /// </returns>
        /// <example>
        /// <para>
        /// C# This example shows how to use the CmdXline command
        /// <code>
        /// ActionUtilities.CmdXLine(); // Show User Every Input
        /// ActionUtilities.CmdXLine(new gPoint(0, 0)); // BasePoint
        /// ActionUtilities.CmdXLine(new gPoint(0, 0), new gPoint(20, 20)); // BasePoint, Direction
        /// </code>
        /// VB
        /// <code>
        /// ActionUtilities.CmdXLine() ' Show User Every Input
        /// ActionUtilities.CmdXLine(new gPoint(0, 0)) ' BasePoint
        /// ActionUtilities.CmdXLine(new gPoint(0, 0), new gPoint(20, 20)) ' BasePoint, Direction
        /// </code>
        /// </para>
        /// </example>
        public bool CmdXLine(object BasePoint, object Direction)
        {
            if ((Document != null) && Document.RaiseActionStart("CmdXLine"))
                return false;

            gPoint basePnt;

            if (IsObjectUser(BasePoint))
            {
                Prompt("Base Point:");
                StatusCode stcP1 = Document.ActionUtility.getUserPoint(out basePnt);
                Prompt(null);
                if (stcP1 != StatusCode.Success) goto ERROREXIT;
            }
            else
            {
                basePnt = BasePoint as gPoint;
                if (basePnt == null) goto ERROREXIT;
            }

            gPoint dir;

            if (IsObjectUser(Direction))
            {
                ActionInfinityLine actgetDirection = new ActionInfinityLine(basePnt, Document.ActiveLayOut, false);
                Prompt("Direction:");
                Document.ActionAdd(actgetDirection);
                StatusCode stcP2 = Document.ActionWaitToFinish(actgetDirection, true);
                Prompt(null);

                if (stcP2 != StatusCode.Success) goto ERROREXIT;
                dir = actgetDirection.Value as gPoint;
                if (actgetDirection.Value is string && string.Compare((string)actgetDirection.Value, "") == 0)
                    goto ERROREXIT;
                //Create a new Infinity line
                vdInfinityLine line = new vdInfinityLine();
                Document.UndoHistory.PushEnable(false);
                line.SetUnRegisterDocument(Document);
                line.InitializeProperties();
                line.setDocumentDefaults();
                line.BasePoint = basePnt;
                line.Direction = new Vector(basePnt, dir);
                line.InfinityType = vdInfinityLine.InfinityTypes.XLine;
                line.Transformby(Document.User2WorldMatrix);
                Document.UndoHistory.PopEnable();
                //add the figure to the current drawing and thus update the database
                Document.ActionLayout.Entities.AddItem(line);
                //draw the figure with the current style properties
                Document.ActionDrawFigure(line);
                if (Document != null) Document.RaiseActionEnd("CmdXLine");
                return true;
            }
            else
            {
                dir = Direction as gPoint;
                if (dir != null)
                {
                    gPoints PntList = new gPoints();
                    PntList.Add(basePnt);
                    PntList.Add(dir);
                    return CmdXLine(PntList);
                }
            }
        ERROREXIT:
            if (Document != null) Document.RaiseActionError("CmdXLine");
            return false;
        }
        /// <summary>
        /// <para>
        /// Creates an XLine between two points.
        /// </para>
        /// </summary>
        /// <param name="ParamList">
        /// Specify the paramleter list.
        /// </param>
        /// <returns>
        /// True if its succesfull command.
        /// </returns>
        /// <example>
        /// <para>
        /// C# This example shows how to use the CmdXline command
        /// <code>
        /// ActionUtilities.CmdXLine(); // Show User Every Input
        /// gPoints list = new gPoints();// gPoints contain all the points of Base Point and Direction.
        /// ActionUtilities.CmdXLine(list);
        /// </code>
        /// VB
        /// <code>
        /// ActionUtilities.CmdXLine() ' Show User Every Input
        /// Dim List As gPoints
        /// List = New gPoints()
        /// gPoints contain all the points of Base Point And Direction
        /// ActionUtilities.CmdXLine(List)
        /// </code>
        /// </para>
        /// </example>
        public bool CmdXLine(object ParamList)
        {
            if ((Document != null) && Document.RaiseActionStart("CmdXLine"))
                return false;
            if(IsObjectUser(ParamList))
            {
                Prompt("Base Point:");
                gPoint basePnt;
                StatusCode stcP1 = Document.ActionUtility.getUserPoint(out basePnt);
                Prompt(null);
                if (stcP1 != StatusCode.Success) goto ERROREXIT;
                
                ActionInfinityLine actgetDirection = new ActionInfinityLine(basePnt, Document.ActiveLayOut, false);
                Prompt("Direction:");
                Document.ActionAdd(actgetDirection);
                StatusCode stcP2 = Document.ActionWaitToFinish(actgetDirection, true);
                Prompt(null);

                if (stcP2 != StatusCode.Success) goto ERROREXIT;
                gPoint dir = actgetDirection.Value as gPoint;
                if (actgetDirection.Value is string && string.Compare((string)actgetDirection.Value, "") == 0)
                    goto ERROREXIT;
                //Create a new Infinity line
                vdInfinityLine line = new vdInfinityLine();
                Document.UndoHistory.PushEnable(false);
                line.SetUnRegisterDocument(Document);
                line.InitializeProperties();
                line.setDocumentDefaults();
                line.BasePoint = basePnt;
                line.Direction = new Vector(basePnt,dir);
                line.InfinityType = vdInfinityLine.InfinityTypes.XLine;
                line.Transformby(Document.User2WorldMatrix);
                Document.UndoHistory.PopEnable();
                //add the figure to the current drawing and thus update the database
                Document.ActionLayout.Entities.AddItem(line);
                //draw the figure with the current style properties
                Document.ActionDrawFigure(line);
            }
            else
            {
                gPoints pList = ParamList as gPoints;
                if (pList != null && pList.Count == 2)
                {
                    vdInfinityLine line = new vdInfinityLine();
                    Document.UndoHistory.PushEnable(false);
                    line.SetUnRegisterDocument(Document);
                    line.InitializeProperties();
                    line.setDocumentDefaults();
                    line.BasePoint = pList[0];
                    line.Direction = new Vector(pList[0], pList[1]);
                    line.InfinityType = vdInfinityLine.InfinityTypes.XLine;
                    line.Transformby(Document.User2WorldMatrix);
                    Document.UndoHistory.PopEnable();
                    Document.ActionLayout.Entities.AddItem(line);
                    Document.ActionDrawFigure(line);
                }
                else goto ERROREXIT;
            }
            if (Document != null) Document.RaiseActionEnd("CmdXLine");
            return true;
        ERROREXIT:
            if (Document != null) Document.RaiseActionError("CmdXLine");
            return false;
        }

        //RAY DOCUMENTION
        /// <summary>
        /// <para>
        /// Creates a ray between two points.
        /// </para>
        /// </summary>
        /// <param name="BasePoint">
        /// Specify the base point.
        /// </param>
        /// <param name="Direction">
        /// Specify the direction.
        /// </param>
        /// <returns>
        /// True if its succesfull command.
        /// </returns>
        /// <example>
        /// <para>
        /// C# This example shows how to use the CmdXline command
        /// <code>
        /// ActionUtilities.CmdRay(); // Show User Every Input
        /// ActionUtilities.CmdRay(new gPoint(0, 0)); // BasePoint
        /// ActionUtilities.CmdRay(new gPoint(0, 0), new gPoint(20, 20)); // BasePoint, Direction
        /// </code>
        /// VB
        /// <code>
        /// ActionUtilities.CmdRay() ' Show User Every Input
        /// ActionUtilities.CmdRay(new gPoint(0, 0)) ' BasePoint
        /// ActionUtilities.CmdRay(new gPoint(0, 0), new gPoint(20, 20)) ' BasePoint, Direction
        /// </code>
        /// </para>
        /// </example>
        public bool CmdRay(object BasePoint, object Direction)
        {
            if ((Document != null) && Document.RaiseActionStart("CmdRay"))
                return false;

            gPoint basePnt;
            if (IsObjectUser(BasePoint))
            {
                Prompt("Base Point:");
                StatusCode stcP1 = Document.ActionUtility.getUserPoint(out basePnt);
                Prompt(null);
                if (stcP1 != StatusCode.Success) goto ERROREXIT;
            }
            else
            {
                basePnt = BasePoint as gPoint;
                if (basePnt == null) goto ERROREXIT;
            }

            gPoint dir;
            if (IsObjectUser(Direction))
            {
                ActionInfinityLine actgetDirection = new ActionInfinityLine(basePnt, Document.ActiveLayOut, true);
                Prompt("Direction:");
                Document.ActionAdd(actgetDirection);
                StatusCode stcP2 = Document.ActionWaitToFinish(actgetDirection, true);
                Prompt(null);

                if (stcP2 != StatusCode.Success) goto ERROREXIT;
                dir = actgetDirection.Value as gPoint;
                if (actgetDirection.Value is string && string.Compare((string)actgetDirection.Value, "") == 0)
                    goto ERROREXIT;
                //Create a new Infinity line
                vdInfinityLine line = new vdInfinityLine();
                Document.UndoHistory.PushEnable(false);
                line.SetUnRegisterDocument(Document);
                line.InitializeProperties();
                line.setDocumentDefaults();
                line.BasePoint = basePnt;
                line.Direction = new Vector(basePnt, dir);
                line.InfinityType = vdInfinityLine.InfinityTypes.Ray;
                line.Transformby(Document.User2WorldMatrix);
                Document.UndoHistory.PopEnable();
                //add the figure to the current drawing and thus update the database
                Document.ActionLayout.Entities.AddItem(line);
                //draw the figure with the current style properties
                Document.ActionDrawFigure(line);
                if (Document != null) Document.RaiseActionEnd("CmdRay");
                return true;
            }
            else
            {
                dir = Direction as gPoint;
                if (dir != null)
                {
                    gPoints PntList = new gPoints();
                    PntList.Add(basePnt);
                    PntList.Add(dir);
                    return CmdRay(PntList);
                }
            }
        ERROREXIT:
            if (Document != null) Document.RaiseActionError("CmdRay");
            return false;
        }
        /// <summary>
        /// <para>
        /// Creates a ray between two points.
        /// </para>
        /// </summary>
        /// <param name="ParamList">
        /// Specify the paramleter list.
        /// </param>
        /// <returns>
        /// True if its succesfull command.
        /// </returns>
        /// <example>
        /// <para>
        /// C# This example shows how to use the CmdXline command
        /// <code>
        /// ActionUtilities.CmdRay(); // Show User Every Input
        /// gPoints list = new gPoints();// gPoints contain all the points of Base Point and Direction.
        /// ActionUtilities.CmdRay(list);
        /// </code>
        /// VB
        /// <code>
        /// ActionUtilities.CmdRay() ' Show User Every Input
        /// Dim List As gPoints
        /// List = New gPoints()
        /// gPoints contain all the points of Base Point And Direction
        /// ActionUtilities.CmdRay(List)
        /// </code>
        /// </para>
        /// </example>
        public bool CmdRay(object ParamList)
        {
            if ((Document != null) && Document.RaiseActionStart("CmdRay"))
                return false;
            if (IsObjectUser(ParamList))
            {
                Prompt("Base Point:");
                gPoint basePnt;
                StatusCode stcP1 = Document.ActionUtility.getUserPoint(out basePnt);
                Prompt(null);
                if (stcP1 != StatusCode.Success) goto ERROREXIT;

                ActionInfinityLine actgetDirection = new ActionInfinityLine(basePnt, Document.ActiveLayOut, true);
                Prompt("Direction:");
                Document.ActionAdd(actgetDirection);
                StatusCode stcP2 = Document.ActionWaitToFinish(actgetDirection, true);
                Prompt(null);

                if (stcP2 != StatusCode.Success) goto ERROREXIT;
                gPoint dir = actgetDirection.Value as gPoint;
                if (actgetDirection.Value is string && string.Compare((string)actgetDirection.Value, "") == 0)
                    goto ERROREXIT;
                //Create a new Infinity line
                vdInfinityLine line = new vdInfinityLine();
                Document.UndoHistory.PushEnable(false);
                line.SetUnRegisterDocument(Document);
                line.InitializeProperties();
                line.setDocumentDefaults();
                line.BasePoint = basePnt;
                line.Direction = new Vector(basePnt, dir);
                line.InfinityType = vdInfinityLine.InfinityTypes.Ray;
                line.Transformby(Document.User2WorldMatrix);
                Document.UndoHistory.PopEnable();
                //add the figure to the current drawing and thus update the database
                Document.ActionLayout.Entities.AddItem(line);
                //draw the figure with the current style properties
                Document.ActionDrawFigure(line);
            }
            else
            {
                gPoints pList = ParamList as gPoints;
                if (pList != null && pList.Count == 2)
                {
                    vdInfinityLine line = new vdInfinityLine();
                    Document.UndoHistory.PushEnable(false);
                    line.SetUnRegisterDocument(Document);
                    line.InitializeProperties();
                    line.setDocumentDefaults();
                    line.BasePoint = pList[0];
                    line.Direction = new Vector(pList[0], pList[1]);
                    line.InfinityType = vdInfinityLine.InfinityTypes.Ray;
                    line.Transformby(Document.User2WorldMatrix);
                    Document.UndoHistory.PopEnable();
                    Document.ActionLayout.Entities.AddItem(line);
                    Document.ActionDrawFigure(line);
                }
                else goto ERROREXIT;
            }
            if (Document != null) Document.RaiseActionEnd("CmdRay");
            return true;
        ERROREXIT:
            if (Document != null) Document.RaiseActionError("CmdRay");
            return false;
        }

        public static void LeaderEx(vdDocument doc)
        {
            vdCommandAction act = new vdCommandAction(doc);
            act.CmdLeader(null, null);
        }
        /// <summary>
        /// <para>
        /// Creates a Leader object.
        /// </para>
        /// </summary>
        /// <param name="ParamVertexlist">
        /// Specify the Vertex list.
        /// </param>
        /// <param name="Text">
        /// Specify the Text.
        /// </param>
        /// <returns>
        /// True if its succesfull command.
        /// </returns>
        /// <example>
        /// <para>
        /// C# This example shows how to use the Leader command
        /// <code>
        /// //with user input
        /// ActionUtilities.CmdLeader(); // Show User Every Input
        ///
        /// //with parameters.
        /// Vertexes v = new Vertexes(3); // Vertexes v = new Vertexes();
        /// v.Add(new Vertex(1.0, 1.0, 0.0));
        /// v.Add(new Vertex(4.0, 3.0, 0.0));
        /// 
        /// gPoint p1 = new gPoint(1.0, 1.0, 0.0);
        /// gPoint p2 = new gPoint(4.0, 3.0, 0.0);
        /// v.Add(p1);
        /// v.Add(p2);
        ///
        /// Vertex ve1 = new Vertex(1.0, 1.0, 0.0);
        /// Vertex ve2 = new Vertex(4.0, 3.0, 0.0);
        /// v.Add(ve1);
        /// v.Add(ve2);
        ///	
        /// 4.Add control points that are not inside the plane of the leader and
        /// vdFigures.vdLeader object will set it to the plane of the first vertex
        /// v.Add(new Vertex(2.0, 2.0, 3.0));
        /// v.Add(new Vertex(1.0, 2.0, 3.0));
        ///	v.Add(new Vertex(1.0, 1.0, 3.0));
        ///	v.Add(new Vertex(4.0, 3.0, 5.0));
        /// ActionUtilities.CmdLeader(v);
        /// </code>
        /// VB
        /// <code>
        /// 1.with user input
        /// ActionUtilities.CmdLeader() ' Show User Every Input
        /// 
        /// 2.with parameters.
        /// Dim v As Vertexes
        /// v = New Vertexes(3)
        /// v.Add(New Vertex(1.0, 1.0, 0.0))
        /// v.Add(New Vertex(4.0, 3.0, 0.0))
        /// dim p1  As gPoint
        /// dim p2 As gPoint
        /// 
        /// p1 = New gPoint(1.0, 1.0, 0.0)
        /// p2 = New gPoint(4.0, 3.0, 0.0)
        /// v.Add(p1)
        /// v.Add(p2)
        /// 
        /// dim ve1 as Vertex
        /// dim ve2 as Vertex
        /// ve1 = New Vertex(1.0, 1.0, 0.0)
        /// ve2 = New Vertex(4.0, 3.0, 0.0)
        /// v.Add(ve1)
        /// v.Add(ve2)
        /// 
        /// 3.Add control points that are not inside the plane of the leader and
        /// vdFigures.vdLeader object will set it to the plane of the first vertex
        /// v.Add(New Vertex(2.0, 2.0, 3.0))
        /// v.Add(New Vertex(1.0, 2.0, 3.0))
        /// v.Add(New Vertex(1.0, 1.0, 3.0))
        /// v.Add(New Vertex(4.0, 3.0, 5.0))
        /// ActionUtilities.CmdLeader(v)
        /// </code>
        /// </para>
        /// </example>
        public bool CmdLeader(object ParamVertexlist, object Text)
        {
            if ((Document != null) && Document.RaiseActionStart("CmdLeader"))
                return false;
            //first get the Leader's Vertxes
            Vertexes V = new Vertexes(3);

            vdLeader LD;
            string strText;
            vdMText MText;
            gPoint pointext;

            if (IsObjectUser(ParamVertexlist))
            {
                Document.Prompt("Specify Start Point:");
                object lastPoint = Document.ActionUtility.getUserPoint();
                Document.Prompt(null);
                gPoint startPoint = lastPoint as gPoint;
                if (startPoint == null)
                {
                    Document.RaiseActionError("CmdLeader");
                    return false;
                }
                V.Add(startPoint);
                gPoint pEnd = null;
                while (true)
                {
                    Document.Prompt("Specify Next Point:");
                    ActionLeader act = new ActionLeader(vdLeader.DimLeaderType.Line_with_Arrow, V, Document.ActiveLayOut);
                    act.SetAcceptedStringValues(new string[] { "" }, null);
                    Document.ActionAdd(act);
                    StatusCode stc = Document.ActionWaitToFinish(act, true);
                    Document.Prompt(null);

                    pEnd = act.Value as gPoint;
                    if (stc != StatusCode.Success || (pEnd == null))
                        break;
                    Vertex V1 = new Vertex(pEnd);
                    V[V.Count - 1] = V1;
                }
                V.RemoveAt(V.Count - 1);
                if (V.Count < 2)
                {
                    Document.RaiseActionError("CmdLeader");
                    return false;
                }
            }
            else if (ParamVertexlist is Vertexes)
            {
                V = (Vertexes)ParamVertexlist;
            }
            else
            {
                Document.RaiseActionError("CmdLeader");
                return false;
            }

            LD = new vdLeader();
            Document.UndoHistory.PushEnable(false);
            LD.SetUnRegisterDocument(Document);
            LD.InitializeProperties();
            LD.setDocumentDefaults();
            LD.VertexList = V;
            LD.Update();
            LD.Transformby(Document.User2WorldMatrix);

            Document.User2WorldMatrix.TransformVector(LD.HorizontalDirection);
            Document.UndoHistory.PopEnable();

            Document.UndoHistory.StoreUndoGroup(true, "AddLeader");
            Document.ActionLayout.Entities.AddItem(LD);
            Document.ActionDrawFigure(LD);
            //then prompt the user for the Text string
            strText = "";
            if (IsObjectUser(Text))
            {
                Document.Prompt("Leader's First Line:");
                strText = Document.ActionUtility.getUserString();
                Document.Prompt(null);
                if ((strText == null) || (strText == ""))
                {
                    Document.UndoHistory.StoreUndoGroup(false, "AddLeader");
                    Document.RaiseActionEnd("CmdLeader");
                    return true;
                }
                if (strText != "")
                {
                    do
                    {
                        Document.Prompt("Leader's Next Line:");
                        string strText2 = Document.ActionUtility.getUserString();
                        Document.Prompt(null);
                        if ((strText2 == null) || (strText2 == ""))
                            break;
                        strText = strText + @"\N" + strText2;
                    }
                    while (strText != "");
                }
            }
            else if (Text is string)
                strText = (string)Text;
            else
            {
                Document.UndoHistory.StoreUndoGroup(false, "AddLeader");
                Document.RaiseActionError("CmdLeader");
                return false;
            }
            if ((strText == null) || (strText == ""))
            {
                Document.UndoHistory.StoreUndoGroup(false, "AddLeader");
                Document.RaiseActionEnd("CmdLeader");
                return true;
            }
            //create the vdMText object using the user string
            MText = new vdMText();
            Document.UndoHistory.PushEnable(false);
            MText.SetUnRegisterDocument(Document);
            MText.setDocumentDefaults();
            MText.MatchProperties(LD, Document);
            MText.ExtrusionVector = LD.ExtrusionVector;
            MText.TextString = strText;
            MText.Height = LD.Style.TextHeight;
            MText.BoxWidth = MText.BoundingBox.Width;
            MText.VerJustify = VdConstVerJust.VdTextVerBottom;
            MText.HorJustify = VdConstHorJust.VdTextHorLeft;
            MText.Rotation = Document.User2WorldMatrix.Properties.Zangle;
            pointext = LD.ECSMatrix.GetInvertion().Transform(LD.VertexList.Last());
            pointext = LD.ECSMatrix.Transform(pointext.Polar(MText.Rotation, 0.2));
            MText.InsertionPoint = pointext;
            MText.Update();
            LD.LeaderMText = MText;
            LD.Invalidate();
            LD.Update();
            Document.UndoHistory.PopEnable();
            //add the text in the current drawing and thus update the database
            Document.ActionLayout.Entities.AddItem(MText);
            Document.UndoHistory.StoreUndoGroup(false, "AddLeader");

            //draw the text
            Document.ActionDrawFigure(MText);
            //redraw the leader
            Document.ActionDrawFigure(LD);
            Document.RaiseActionEnd("CmdLeader");
            return true;
        }
		#endregion
	}
#endregion
#endif
}
