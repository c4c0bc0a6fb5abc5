using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using Microsoft.Win32;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Components;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;

namespace MiviTro.Professional.vdObjects
{
    public sealed partial class vdDocument : vdBaseObject, IvdDocument, IDisposable, ISupportObjectSnaps, IDocumentProperties
    {
        /// <summary>
        /// Post a command as an action inside the document.
        /// </summary>
        public void PostCommandActionString(System.Windows.Forms.Control control, string String)
        {
            // On Windows the command is deferred through a posted window message so it is parsed
            // later by WndProc; on other platforms it goes into a queue instead.
            if (Kernel32.IsWindowsPlatform)
            {
                // The message id is registered by name, so the same id is returned here and in
                // WndProc for the same string.
                var wm_actionParse = MessageManager.vdRegisterWindowMessage("ACTIONPARSE");
                // The string is pushed before posting so it is already on the stack when WndProc
                // handles the message.
                mCommandStringStack.Push(String);
                var hWnd = IntPtr.Zero;
                // With a null control the message is posted with a zero window handle; under the
                // Windows API that places it on the calling thread's message queue rather than a
                // window's.
                if (control != null)
                {
                    hWnd = control.Handle;
                }
                MessageManager.PostMessage(hWnd, wm_actionParse, IntPtr.Zero, IntPtr.Zero);
            }
            else
            {
                mCommandStringQue.Enqueue(String);
            }
        }
        /// <summary>
        /// Executes a command to vdocking controls or to vdLayout controls.Mouse events only handled for Windows Platforms.
        /// </summary>
        /// <param name="String">
        /// Command string.
        /// </param>
        public bool SendCommandActionString(string String)
        {
            // The active layout gets the first chance to parse the command; only when it rejects
            // it on a non-Windows platform is the command raised to external handlers, whose
            // result is returned instead.
            bool result = ActiveLayOut.ActionParse(String);
            if (!result && !Kernel32.IsWindowsPlatform)
            {
                return RaiseCommandExecute(String);
            }
            else
            {
                return result;
            }
        }
        /// <summary>
        /// WndProc implementation for vdocking functionallity.MiviTro.Professional must not handle messages for this document.
        /// </summary>
        /// <param name="m">
        /// A Windows Message.
        /// </param>
        public void WndProc(MessageManager.MSG m)
        {
            // Messages arriving after disposal are ignored so the layout is not touched.
            if (IsDisposed)
                return;

            if (Kernel32.IsWindowsPlatform)
            {
                // The message id is registered lazily on first use and cached; zero means it has
                // not been registered yet.
                if (mActionParseUserVdrawMessage == 0)
                {
                    mActionParseUserVdrawMessage = MessageManager.vdRegisterWindowMessage("ACTIONPARSE");
                }
                // The registered message only drains the stack while the active layout's overall
                // action is waiting for user input; otherwise the message falls through to the
                // layout's normal handling and the command stays queued.
                if ((m.message == mActionParseUserVdrawMessage) && (mCommandStringStack.Count > 0) && this.ActiveLayOut.OverAllActiveAction != null && this.ActiveLayOut.OverAllActiveAction.UserWaiting)
                {
                    // Stack order means the most recently posted command string is parsed first
                    // when several are pending.
                    string str = mCommandStringStack.Peek();
                    mCommandStringStack.Pop();
                    ActiveLayOut.ActionParse(str);
                    return;
                }
            }

            ActiveLayOut.WndProc(m);
            // Message 18 is WM_QUIT in the Windows API; after the layout handles it, all actions
            // including the base action are removed.
            if (m.message == 18)
            {
                ActionRemoveAll(true, true);
            }
        }
        [Obsolete("This method is no longer in used.Use vdDocument.ActionControl property instead.", false)]
        internal void UpdateActionControl(System.Windows.Forms.Control control)
        {
        }
        /// <summary>
        /// Invalidates the ActiveRender area of the document.Causes a repaint of the drawing.
        /// </summary>
        public void Invalidate()
        {
            ActiveRender.Invalidate();
        }
        /// <summary>
        /// Invalidates the ActiveRender area of the document.Causes drawing drawing of ActiveRender class over the specified rectangle in the client area of ActiveRender control.
        /// </summary>
        /// <param name="rc">a Rectangle structure</param>
        public void Invalidate(Rectangle rc)
        {
            ActiveRender.Invalidate(rc, false);
        }
        /// <summary>
        /// Invalidates the ActiveRender area of the document.Causes a repaint in a box.
        /// </summary>
        /// <param name="box">
        /// A Box , In WorldCordinate System WCS,it defines a rectangular area inside the document.
        /// </param>
        /// <param name="additionalWidth">
        /// Additional width around edges expressed in drawing units.
        /// </param>
        public void Invalidate(Box box, double additionalWidth)
        {
            ActiveRender.Invalidate(box, additionalWidth, false);
            UpdateAllViewPorts();
        }
        /// <summary>
        /// Refreshes every other visible viewport of a paper layout after a partial invalidate,
        /// since they can show the same geometry. Model space and layouts with no active viewport
        /// need no extra refresh.
        /// </summary>
        private void UpdateAllViewPorts()
        {
            if (ActiveLayOut.IsModel)
                return;
            if (ActiveLayOut.ActiveViewPort == null) return;
            foreach (var v in ActiveLayOut.GetViewports())
            {
                // The active viewport is skipped because the caller has already invalidated the
                // active render.
                if (v != null && v != ActiveLayOut.ActiveViewPort && v.IsVisible())
                {
                    // A null box with zero extra width invalidates the whole viewport render.
                    v.Render.Invalidate((Box)null, 0.0, false);
                }
            }
        }
        /// <summary>
        /// Invalidates the ActiveRender area of the document.Causes a repaint in a box.
        /// </summary>
        /// <param name="box">
        /// A Box , In WorldCordinate System WCS,it defines a rectangular area inside the document.
        /// </param>
        public void Invalidate(Box box)
        {
            // Same as the two-argument overload with no extra margin, so other viewports are
            // refreshed too.
            Invalidate(box, 0.0);
        }
        /// <summary>
        /// Adds a vdBaseAction as an action to vdDocument.
        /// </summary>
        /// <param name="action">
        /// An action derived from vdBaseAction class.
        /// </param>
        [ComVisible(false)]
        public void ActionAdd(BaseAction action)
        {
            ActiveLayOut.ActionAdd(action);
        }
        /// <summary>
        /// It removes all actions from a VDrawControl inside  except base action.
        /// </summary>
        /// <param name="KeepBaseAction">
        /// True to keep the base action.Otherwise false.
        /// </param>
        public void ActionRemoveAll(bool KeepBaseAction)
        {
            // Keeping the base action implies a false second argument, and dropping it implies
            // true.
            ActionRemoveAll(KeepBaseAction, !KeepBaseAction);
        }

        /// <summary>
        /// An accessor to the world cordinate system to view cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix World2ViewMatrix
        {
            // View settings are routed to the active viewport when one is open inside a layout,
            // otherwise to the active layout itself; the other view properties below follow the
            // same rule.
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.World2ViewMatrix : ActiveLayOut.World2ViewMatrix; }
            set {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.World2ViewMatrix = value;
                else
                    ActiveLayOut.World2ViewMatrix = value;
            }
        }
        /// <summary>
        /// Gets or sets the base point of the document.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("BasePoint")]
        [GlobalizedDescription("Get/Set the base point of the document.It is used when you insert a drawing in a document as a block.")]
        [ScriptSerialize]
        [Editor(typeof(vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        public gPoint BasePoint
        {
            get
            {
                return mBasePoint;
            }
            set
            {
                // The assignment is skipped when the point is unchanged, so no history entry or
                // modify events are raised.
                if (BasePoint.AreEqual(value))
                    return;
                // A handler of the before-modify event can veto the change; then nothing is
                // recorded or copied.
                if (!RaiseOnBeforeModify("BasePoint", value))
                    return;
                // History is recorded before the value changes so undo can restore the old point.
                AddHistory("BasePoint", value);
                // The value is copied into the existing point rather than replacing the reference,
                // so the caller's point is not kept by the document.
                mBasePoint.CopyFrom(value);
                RaiseOnAfterModify("BasePoint");
            }
        }


        /// <summary>
        /// A value returns the mouse elevation.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("MouseElevation")]
        [GlobalizedDescription("Get/Set a value in Drawing Units used to add a Zvalue to mouse position relative to Current UCS.")]
        public double MouseElevation
        {
            get
            {
                return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.MouseElevation : ActiveLayOut.MouseElevation;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.MouseElevation = value;
                else
                    ActiveLayOut.MouseElevation = value;
            }
        }
        /// <summary>
        /// An accessor to the active world cordinate system to ExtendedPixelBased cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix World2PixelMatrix
        {
            // Pixel matrices come from the render of the active viewport or layout, so they
            // reflect that render's current size and view.
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.Render.World2Pixelmatrix : ActiveLayOut.Render.World2Pixelmatrix; }
        }
        /// <summary>
        /// An accessor to the active view cordinate system to ExtendedPixelBased cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix View2PixelMatrix
        {
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.Render.View2PixelMatrix : ActiveLayOut.Render.View2PixelMatrix; }
        }
        /// <summary>
        /// An accessor to the active ExtendedPixelBased cordinate system to view cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix Pixel2ViewMatrix
        {
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.Render.Pixel2ViewMatrix : ActiveLayOut.Render.Pixel2ViewMatrix; }
        }
        /// <summary>
        /// An accessor to the active view cordinate system to world cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix View2WorldMatrix
        {
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.Render.View2Worldmatrix : ActiveLayOut.Render.View2Worldmatrix; }
        }
        /// <summary>
        /// An accessor to world cordinate system to user cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix World2UserMatrix
        {
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.World2UserMatrix : ActiveLayOut.World2UserMatrix; }
            set { if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.World2UserMatrix = value;
                    else
                    ActiveLayOut.World2UserMatrix = value;
            }
        }
        /// <summary>
        /// An accessor to user cordinate system to world cordinate system.
        /// </summary>
        [Browsable(false)]
        public Matrix User2WorldMatrix
        {
            get
            {
                if (ActiveLayOut.ActiveViewPort != null)
                {
                    // The inverse is computed from World2UserMatrix on every read, so it always
                    // matches the current user coordinate system.
                    return ActiveLayOut.ActiveViewPort.World2UserMatrix.GetInvertion();
                }
                else
                {
                    return ActiveLayOut.World2UserMatrix.GetInvertion();
                }
            }
        }
        /// <summary>
        /// returns the last point digitized by the user by MiviTro.Professional.vdObjects.vdDocument.ActionSelectPoint() method.
        /// </summary>
        [Browsable(false)]
        public gPoint LastPoint
        {
            get
            {
                return mLastPoint;
            }
        }

        /// <summary>
        /// An accessor to the value of the lens angle in degrees for 3d views.
        /// </summary>
        [NeedRedraw]
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("LensAngle")]
        [GlobalizedDescription("Get/Set lhe lens angle in degrees of the active viewport(if exist) or the active layout(model or a layout).")]
        public double LensAngle
        {
            get
            {
                // Lens angle is in degrees, as the property description states.
                return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.LensAngle : ActiveLayOut.LensAngle;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.LensAngle = value;
                else
                    ActiveLayOut.LensAngle = value;
            }
        }
        /// <summary>
        /// An accessor to the focal length for 3d views.
        /// </summary>
        [NeedRedraw]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("FocalLength")]
        [GlobalizedDescription("Get/Set the focal length of the active viewport(if exist) or the active layout(model or a layout).")]
        public double FocalLength
        {
            get
            {
                return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.FocalLength : ActiveLayOut.FocalLength;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.FocalLength = value;
                else
                    ActiveLayOut.FocalLength = value;
            }
        }
        /// <summary>
        /// An accessor to the mode of the perspective for 3d views.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("PerspectiveMod")]
        [GlobalizedDescription("Get/Set the perspective mode of the active viewport(if exist) or the active layout(model or a layout).")]
        public vdRender.VdConstPerspectiveMod PerspectiveMod
        {
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.PerspectiveMod : ActiveLayOut.PerspectiveMod; }
            set {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.PerspectiveMod = value;
                else
                    ActiveLayOut.PerspectiveMod = value;
            }
        }
        /// <summary>
        /// The lower-left and upper-right limits of the ActionLayout used for grid displaying.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("Limits")]
        [GlobalizedDescription("Get/Set the lower-left and upper-right limits of the ActionLayout used for grid displaying.")]
        [Editor(typeof(getUCSBoxUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public Box Limits
        {
            get
            {
                // Limits go to ActionLayout, which is Model when a viewport is active, not the
                // paper layout.
                return ActionLayout.Limits;
            }
            set
            {
                ActionLayout.Limits = value;
            }
        }
        /// <summary>
        /// Ortho mode for each axis of the Grid of the action layout.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("OrthoMode")]
        [GlobalizedDescription("Get/Set the orthomode property of the document.If true Constrains cursor movement to the perpendicular.")]
        public bool OrthoMode
        {
            // Ortho, polar and grid settings use the layout's Active* members, which pick the
            // right target on the layout side.
            get { return ActiveLayOut.ActiveOrthoMode; }
            set { ActiveLayOut.ActiveOrthoMode = value; ; }
        }
        /// <summary>
        /// Defines the axis where the Ortho is limited on.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("OrthoModeAxis")]
        [GlobalizedDescription("Defines the axis where the Ortho is limited on.")]
        public vdRender.OrthoModeAxisEnum OrthoModeAxis
        {
            get { return ActiveLayOut.ActiveOrthoModeAxis; }
            set { ActiveLayOut.ActiveOrthoModeAxis = value; ; }
        }
        /// <summary>
        /// Polar track lock constrains mouse movements only in a PolarTrackAngle direction.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("PolarTrackLock")]
        [GlobalizedDescription("Get/Set the polar track lock property .If true constrains cursor movement only to the PolarTrackAngle direction.")]
        public bool PolarTrackLock
        {
            get { return ActiveLayOut.ActivePolarTrackLock; }
            set { ActiveLayOut.ActivePolarTrackLock = value; }
        }
        /// <summary>
        /// If true the infinity line of the polar track is rendered.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("PolarTrackInfinityLineDraw")]
        [GlobalizedDescription("Get/Set the draw of the infinity line. If true the infinity line will be rendered.")]
        public bool PolarTrackInfinityLineDraw
        {
            get { return ActiveLayOut.ActivePolarTrackInfinityLineDraw; }
            set { ActiveLayOut.ActivePolarTrackInfinityLineDraw = value; }
        }
        /// <summary>
        /// If true Polar track constrains cursor movement only to the PolarTrackAngle direction.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("PolarTrack")]
        [GlobalizedDescription("Enable/disable the polar track behaviour of the document.Also PolarTrackAngle must be specified.")]
        public bool PolarTrack
        {
            get { return ActiveLayOut.ActivePolarTrack; }
            set { ActiveLayOut.ActivePolarTrack = value; }
        }
        /// <summary>
        /// Various flags that controls the PolarTrack with user actions.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("PolarTrackActionFlag")]
        [GlobalizedDescription("Additional flags that controls the PolarTrack with user actions.")]
        public MiviTro.Professional.Actions.PolarTrackActionFlags PolarTrackActionFlag
        {
            get { return ActiveLayOut.ActivePolarTrackActionFlag; }
            set { ActiveLayOut.ActivePolarTrackActionFlag = value; }
        }
        /// <summary>
        /// If PolarTrackLock is true the mouse movement is constrained to this angle(PolarTrackAngle).
        /// </summary>
        [GlobalizedCategory("Grid")]
        [TypeConverter(typeof(DoubleAngularConverter))]
        [GlobalizedDisplayName("PolarTrackAngle")]
        [GlobalizedDescription("Get/Set the polar track angle of the document in radians.")]
        [Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public double PolarTrackAngle
        {
            // The polar track angle is in radians.
            get { return ActiveLayOut.ActivePolarTrackAngle; }
            set { ActiveLayOut.ActivePolarTrackAngle = value; }
        }
        /// <summary>
        /// An accessor to the horizantal distance  of dots of the grid.
        /// </summary>
        [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [NeedRedraw]
        [GlobalizedCategory("Grid")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedDisplayName("GridSpaceX")]
        [GlobalizedDescription("Get/Set the distance (dx) of the dots of the grid in drawing units.")]
        public double GridSpaceX
        {
            get { return ActiveLayOut.ActiveGridSpaceX; ; }
            set { ActiveLayOut.ActiveGridSpaceX = value; ; }
        }
        /// <summary>
        /// An accessor to the vertical distance  of dots of the grid.
        /// </summary>
        [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [NeedRedraw]
        [GlobalizedCategory("Grid")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedDisplayName("GridSpaceY")]
        [GlobalizedDescription("Get/Set the distance (dy) of the dots of the grid in drawing units.")]
        public double GridSpaceY
        {
            get { return ActiveLayOut.ActiveGridSpaceY; }
            set { ActiveLayOut.ActiveGridSpaceY = value;
            }
        }
        /// <summary>
        /// An accessor to the visibility of the grid.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("GridMode")]
        [GlobalizedDescription("Get/Set a boolean value that specifies if the grid is drawn or not.")]
        public bool GridMode
        {
            get { return ActiveLayOut.ActiveGridMode; }
            set { ActiveLayOut.ActiveGridMode = value; }
        }
        /// <summary>
        /// A value of the grid dot style..
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("GridStyle")]
        [GlobalizedDescription("Get/Set the style that used to draw the grid.")]
        public vdRender.GridDrawingStyle GridStyle
        {
            get { return ActiveLayOut.ActiveGridStyle; }
            set { ActiveLayOut.ActiveGridStyle = value; }
        }

        /// <summary>
        /// gives you current GridMeasure size This is especialy suit for measured grid style
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("GridMeasure")]
        [GlobalizedDescription("Get the object that defines the Measured GridStyle")]
        public GridMeasured GridMeasure
        {
            get { return ActiveLayOut.ActiveViewPort != null ? ActiveLayOut.ActiveViewPort.GridMeasure : ActiveLayOut.GridMeasure; }
        }

        /// <summary>
        /// A vdRender constant that reprpesents the type of the snap style.
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("SnapStyle")]
        [GlobalizedDescription("Get/Set the Snap style(isometric or stadard).")]
        public vdRender.VdConstSnapStyle SnapStyle
        {
            get { return ActiveLayOut.ActiveSnapStyle; ; }
            set { ActiveLayOut.ActiveSnapStyle = value; ; }
        }
        /// <summary>
        /// A vdRender constant that reprpesents the type of the snap iso.
        /// </summary>
        [NeedRefresh]
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("SnapIso")]
        [GlobalizedDescription("Get/Set the Isometric snap (left,right,top).")]
        public vdRender.VdConstSnapIso SnapIso
        {
            get { return ActiveLayOut.ActiveSnapIso; }
            set { ActiveLayOut.ActiveSnapIso = value; }
        }
        /// <summary>
        /// An accessor to the snap mode.If True the pointer cursor can move only in the dots of the grid.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("SnapMode")]
        [GlobalizedDescription("Get/Set a value that enables/disables the cursor to move only over the grid dots.")]
        public bool SnapMode
        {
            get { return ActiveLayOut.ActiveSnapMode; ; }
            set { ActiveLayOut.ActiveSnapMode = value; ; }
        }
        /// <summary>
        /// A value that snap applies when in gripediting or in actions
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("SnapModeAffect")]
        [GlobalizedDescription("Get/Set a value that that defines how Snap affects mouse movements for active layout.")]
        public vdRender.SnapModeFlags SnapModeAffect
        {
            get { return ActiveLayOut.ActiveSnapModeAffect; ; }
            set { ActiveLayOut.ActiveSnapModeAffect = value; ; }
        }
        /// <summary>
        /// An accessor to the horizantal distance (dx) that snap applies.
        /// </summary>
        [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Grid")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedDisplayName("SnapSpaceX")]
        [GlobalizedDescription("Get/Set the snap distance (dx).")]
        public double SnapSpaceX
        {
            get { return ActiveLayOut.ActiveSnapSpaceX;  }
            set { ActiveLayOut.ActiveSnapSpaceX = value;  }
        }
        /// <summary>
        /// An accessor to the vertical distance (dy) that snap applies.
        /// </summary>
        [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Grid")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedDisplayName("SnapSpaceY")]
        [GlobalizedDescription("Get/Set the snap distance (dy).")]
        public double SnapSpaceY
        {
            get { return ActiveLayOut.ActiveSnapSpaceY; }
            set { ActiveLayOut.ActiveSnapSpaceY = value; }
        }
        /// <summary>
        /// An accessor to the angle of the grid and of the snap.
        /// </summary>
        [Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [NeedRefresh]
        [GlobalizedCategory("Grid")]
        [TypeConverter(typeof(DoubleAngularConverter))]
        [GlobalizedDisplayName("SnapAngle")]
        [GlobalizedDescription("Get/Set the snap and grid angle in radians.Default value 0.0.")]
        public double SnapAngle
        {
            get { return ActiveLayOut.ActiveSnapAngle; }
            // The snap and grid angle is in radians.
            set { ActiveLayOut.ActiveSnapAngle = value; }
        }
        /// <summary>
        /// An accessor to the base point of the snap.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("SnapBase")]
        [GlobalizedDescription("Get/Set the snap and grid base point in World Coordinate System(WCS).")]
        [Editor(typeof(vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        public gPoint SnapBase
        {
            get { return ActiveLayOut.ActiveSnapBase;      }
            set { ActiveLayOut.ActiveSnapBase = value; }
        }
        /// <summary>
        /// An accessor that returns True if the actions are freezed.
        /// </summary>
        [Browsable(false)]
        public bool FreezeActions
        {
            // Actions count as frozen if the flag is set or the top of the freeze stack is true.
            // Peek throws on an empty stack, so the stack must always hold at least one entry.
            get { return mFreezeActions || FreezeActionsStack.Peek(); }
            set { mFreezeActions = value; }
        }

        [Browsable(false)]
        [System.Xml.Serialization.XmlIgnore]
        public System.Collections.Generic.Stack<bool> FreezeActionsStack {
            get { return mFreezeActionsStack; }
        }
        /// <summary>
        /// Each push must be paired with PopFreezeActions so the stack returns to its previous
        /// state.
        /// </summary>
        internal void PushFreezeActionsTrue() {
            FreezeActionsStack.Push(true);
        }

        internal void PopFreezeActions() {
            FreezeActionsStack.Pop();
        }

        /// <summary>
        /// A vdLayout object that can be used for limits and othomode of model or any layout.Allways return Model
        /// other the active layout (if not vdViewport is acivated inside layout).
        /// </summary>
        [Browsable(false)]
        public vdLayout ActionLayout
        {
            // With a viewport active inside a paper layout, Model is returned because the viewport
            // shows model space; otherwise it is the active layout itself.
            get { return ActiveLayOut.ActiveViewPort != null ? Model : ActiveLayOut; }
        }

        /// <summary>
        /// Gets or sets a boolean value that represents if custom objects will be exploded when saved in vdml/vdcl format.
        /// </summary>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("ExplodeCustomObjectsOnSave")]
        [GlobalizedDescription("A boolean value that represents if custom objects will be exploded when saved in vdml/vdcl format.")]
        public bool ExplodeCustomObjectsOnSave
        {
            get
            {
                return mExplodeCustomObjectsOnSave;
            }
            set
            {
                mExplodeCustomObjectsOnSave = value;
            }
        }


        [Browsable(false)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("GroupGrips")]
        [GlobalizedDescription("Controls which grips will be shown when an entity that belongs to a group is selected.")]
        public GroupGripsEnum GroupGrips
        {
            get
            {
                return mGroupGrips;
            }
            set
            {
                // Unchanged values are ignored, so no undo entry or events are produced.
                if (GroupGrips.Equals(value))
                    return;
                // A before-modify handler may cancel; the order is veto check, history,
                // assignment, then the after-modify event, and the other undoable setters follow
                // it too.
                if (!RaiseOnBeforeModify("GroupGrips", value))
                    return;
                AddHistory("GroupGrips", value);
                mGroupGrips = value;
                RaiseOnAfterModify("GroupGrips");
            }
        }

        /// <summary>
        /// A change here requires entities to be regenerated, since grips depend on it.
        /// </summary>
        [NeedRegen]
        [GlobalizedCategory("Grips")]
        [GlobalizedDisplayName("ExtraGrips")]
        [GlobalizedDescription("Controls the behaviour of some extra grips for vdText , vdMtext , vdRect , vdImage , vdEllipse , vdInsert figures.")]
        public ExtraGripsEnum ExtraGrips
        {
            get
            {
                return mExtraGrips;
            }
            set
            {
                if (ExtraGrips.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("ExtraGrips", value))
                    return;
                AddHistory("ExtraGrips", value);
                mExtraGrips = value;
                RaiseOnAfterModify("ExtraGrips");
            }
        }

        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("ProjectionTrimExtend")]
        [GlobalizedDescription("This variable controls how trim and extend commands work.")]
        public ProjectionTrimExtendEnum ProjectionTrimExtend
        {
            get
            {
                return mProjectionTrimExtend;
            }
            set
            {
                if (ProjectionTrimExtend == value)
                    return;
                if (!RaiseOnBeforeModify("ProjectionTrimExtend", value))
                    return;
                AddHistory("ProjectionTrimExtend", value);
                mProjectionTrimExtend = value;
                RaiseOnAfterModify("ProjectionTrimExtend");
            }
        }

        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("BhatchAutoDetectTexts")]
        [GlobalizedDescription("This value controls a variable used in the bhatch dialog.If true then bhatch will detect Texts inside the selected curves from the user and exclude them from the polyhatch creation.")]
        public bool BhatchAutoDetectTexts
        {
            get
            {
                return mBhatchAutoDetectTexts;
            }
            set
            {
                if (BhatchAutoDetectTexts == value)
                    return;
                if (!RaiseOnBeforeModify("BhatchAutoDetectTexts", value))
                    return;
                AddHistory("BhatchAutoDetectTexts", value);
                mBhatchAutoDetectTexts = value;
                RaiseOnAfterModify("BhatchAutoDetectTexts");
            }
        }

        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("EnableDimTextHeightOverride")]
        [GlobalizedDescription("Enable/Disable The dimension's Text Height override based on the TextStyle's Height property")]
        public bool EnableDimTextHeightOverride {
            // This setter writes the field directly, with no undo history and no modify events.
            get { return mEnableDimTextHeightStyleOverride; }
            set { mEnableDimTextHeightStyleOverride = value; }
        }

        /// <summary>
        /// An accessor to the lineslacing flag of a text (vdMtext class) mtexts created afrer this assignment.
        /// </summary>
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveMTextLineSpacing")]
        [GlobalizedDescription("Get/Set the active Mtext LineSpacing for all new Mtexts.")]
        public vdMText.LineSpaceFlag ActiveMTextLineSpacing
        {
            get
            {
                return mActiveMTextLineSpacing;
            }
            set
            {
                if (ActiveMTextLineSpacing.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("ActiveMTextLineSpacing", value))
                    return;
                AddHistory("ActiveMTextLineSpacing", value);
                mActiveMTextLineSpacing = value;
                RaiseOnAfterModify("ActiveMTextLineSpacing");
            }
        }

        /// <summary>
        /// An accessor to the measurement of the space between lines
        /// of a text (vdMtext class) mtexts created afrer this assignment.
        /// </summary>
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveMTextLineSpacingFactor")]
        [GlobalizedDescription("Get/Set a value adjusting the space between the lines of all new Mtexts.")]
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        public double ActiveMTextLineSpacingFactor
        {
            get
            {
                return mActiveMTextLineSpacingFactor;
            }
            set
            {
                // The comparison uses a scale tolerance, so values that differ only slightly from
                // the current factor are treated as equal and ignored.
                if (MiviTro.Geometry.Globals.AreEqualScale(ActiveMTextLineSpacingFactor, value))
                    return;
                if (!RaiseOnBeforeModify("ActiveMTextLineSpacingFactor", value))
                    return;
                AddHistory("ActiveMTextLineSpacingFactor", value);
                mActiveMTextLineSpacingFactor = value;
                RaiseOnAfterModify("ActiveMTextLineSpacingFactor");
            }
        }

        internal Render.vdRender ActivePureDrawEntities
        {
            get
            {
                // When no override render is set, the active layout's render is used, so assigning
                // null restores the default.
                if (mActivePureDrawEntities == null)
                    return this.ActiveLayOut.Render;
                return mActivePureDrawEntities;
            }

            set
            {
                mActivePureDrawEntities = value;
            }
        }
    }
}
