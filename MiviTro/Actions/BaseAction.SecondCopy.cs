using System.Runtime.InteropServices;
using MiviTro.Render;
using MiviTro.Geometry;
using MiviTro.DrawElements;
using MiviTro.Professional.Actions;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using System.Security.Permissions;
using MiviTro.WinMessages;
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Diagnostics.CodeAnalysis;

namespace MiviTro.Actions
{
    /// <summary>
    /// Represents a base action.
    /// </summary>
    [ComVisible(true), Guid("D9438708-F873-41b1-A381-CCD3D05E8A63")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IBaseAction))]
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]
    public abstract class BaseAction : BaseObject, IBaseAction
    {
        protected bool m_Visible;
        protected bool mIsParsed;
        protected object mUserValue;
        protected object mDefaultValue;
        private ActionWrapperRender mRender;
        private gPoint mReferencePoint;
        private gPoint mMouseLocation;
        private Point mGdiMouseLocation;
        private ValuePointCoordinateSystem mValuePointCS;
        private OsnapPoints mOsnapPoints;
        private OsnapPoint mApparentEntity;
        private bool mFreezeEvents;
        private valueType mValueType;
        private string[] mUserStrings;
        private bool mIsPolarTrackOn;
        private bool mIsOrthoPointFixed;
        private OsnapMode mOsnapOverrideMode;
        private int mOsnapPos;
        private bool mOverrideHasPointZValue;
        private bool m_Started;
        private bool m_Cancelled;
        private bool mIsGripLocation;
        private bool mIsActivated;
        private bool mIsFocused;
        private bool mIsOnLoop;
        private BaseActionMouseEventArgs mouseargs;
        private Cursor selectedCursor;
        private Cursor saveCursor;
        private ISupportObjectSnaps mObjectSnap;
        private object mOwner;

        /// <summary>
        /// These static settings are shared by every action in the process.
        /// </summary>
        private static MouseLogicActionEnum mMouseLogic = MouseLogicActionEnum.Default;
        private static AcceptedPointsFlag mAcceptedPoints = AcceptedPointsFlag.All;

        private static bool mDoEventsWithWin32API = true;
        public static bool DoEventsWithWin32API
        {
            get
            {
                // The Win32 message loop is used only on Windows. Elsewhere WaitToFinish falls
                // back to Application.DoEvents.
                if (!Kernel32.IsWindowsPlatform) return false;
                return mDoEventsWithWin32API;
            }
            set { mDoEventsWithWin32API = value; }
        }

        /// <summary>
        /// Occurs when the mouse leaves the the <see cref=" ActionWrapperRender"/> .
        /// </summary>
        public event ActionMouseEventHandler? OnMouseLeave;

        /// <summary>
        /// Occurs when the mouse enters the <see cref=" ActionWrapperRender"/>.
        /// </summary>
        public event ActionMouseEventHandler? OnMouseEnter;

        /// <summary>
        /// Occurs when the mouse moves over the <see cref="ActionWrapperRender"/>.
        /// </summary>
        public event ActionMouseEventHandler? OnMouseMove;

        /// <summary>
        /// Occurs when  a <see cref=" MouseButtons "/> button is pressed down  over the <see cref=" ActionWrapperRender "/> and MouseButtons  are flagged with variable as MouseButtons.Left, MouseButtons.Right , MouseButtons.Middle constated.
        /// </summary>
        public event ActionMouseEventHandler? OnMouseDown;

        /// <summary>
        /// Occurs when a <see cref="MouseButtons"/> button is released while the mouse pointer is within the <see cref="ActionWrapperRender"/> .
        /// </summary>
        public event ActionMouseEventHandler? OnMouseUp;

        /// <summary>
        /// Occurs when  a <see cref=" MouseButtons "/> button is double clicked over the <see cref=" ActionWrapperRender "/> .
        /// </summary>
        public event ActionMouseEventHandler OnMouseDoubleClick;

        /// <summary>
        /// Occurs when the <see cref="Application"/> becomes idle and <see cref="BaseAction"/> is activated. 
        /// Look <see cref="OnIdle"/> for more details.
        /// </summary>
        public event ActionMouseEventHandler? OnTimerIdle;

        /// <summary>
        /// Occurs when user's world matrix has changed. 
        /// </summary>
        public event WorldToUserMatrix? OnWorldToUserMatrix;

        /// <summary>
        /// Occurs when <see cref="BaseAction.CancelAction"/> method is called.
        /// </summary>
        public event ActionCancel? OnCancel;

        /// <summary>
        /// Occurs when <see cref="BaseAction.FinishAction"/> method is called.
        /// </summary>
        public event ActionFinish? OnFinish;

        /// <summary>
        /// Occurs on Action paint event before the <see cref="BaseAction"/> draws everything.
        /// </summary>
        public event ActionDraw? OnDraw;

        /// <summary>
        /// Occurs on Action paint event after the <see cref="BaseAction"/> draws everything.
        /// </summary>
        public event ActionDrawAfter? OnDrawAfter;

        /// <summary>
        /// Occurs if the <see cref="BaseAction"/>  draws osnaps cross mark on hot point.
        /// </summary>
        public event DrawOsnapsEventHandler? OnDrawOsnaps;

        /// <summary>
        /// Occurs if <see cref="BaseAction"/> on painting calculates fixed cursor position.
        /// The new value of fixed X must be sets in the ref gdiMouseLocation.X variable.
        /// The new value of fixed Y must be sets in the ref gdiMouseLocation.Y variable.
        /// </summary>
        public event OnGetFixPositionEventHandler? OnGetFixPosition;


        /// <summary>
        /// Occurs if <see cref="BaseAction"/> shows a cross reference or  cursor live ortho mode.
        /// </summary>
        public event OnShowEventHandler? OnShow;

        /// <summary>
        /// Occurs if <see cref="BaseAction"/>  hides a cross reference or  cursor live ortho mode.
        /// </summary>
        public event OnHideEventHandler? OnHide;

        /// <summary>
        /// Occurs in <see cref="BaseAction"/> waiting loop .
        /// The loop is break if the return value is true.
        /// </summary>
        [Obsolete("Please use OnJobLoopEx for additional information")]
        public event JobLoopEventHandler? OnJobLoop;

        /// <summary>
        /// Occurs in <see cref="BaseAction"/> waiting loop .
        /// The loop is break if the return value is true.
        /// </summary>
        public event JobLoopExEventHandler? OnJobLoopEx;

        public static void SetControlWindowCursor(Control control, Cursor cursor)
        {
            if (control == null || cursor == null) return;
            control.Cursor = cursor;
        }

        /// <summary>
        /// Returns the current Cursor for the control.
        /// </summary>
        /// <param name="control"></param>
        public static Cursor GetControlWindowCursor(Control control)
        {
            if (control == null) return null;
            return control.Cursor;
        }

        /// <summary>
        /// Gets or sets the owner of this object.
        /// The owner could be the btObject holder.
        /// </summary>
        [BrowsableAttribute(false)]
        public virtual object Owner
        {
            get
            {
                // An object with no owner is its own owner. The document lookups through
                // IHasDocument then fail, and the defaults are used.
                if (mOwner == null) return this;
                return mOwner;
            }
            set { mOwner = value; }
        }

        public override void Dispose()
        {

        }

        /// <summary>
        /// Sets / Gets the Accepted points for all actions.
        /// </summary>
        public static AcceptedPointsFlag AcceptedPoints { get { return mAcceptedPoints; } set { mAcceptedPoints = value; } }

        /// <summary>
        /// Sets / Gets the MouseLogicActionEnum value.
        /// </summary>
        public static MouseLogicActionEnum MouseLogic { get { return mMouseLogic; } set { mMouseLogic = value; } }

        /// <summary>
        /// Returns true if the <see cref="MouseLogic"/> is on TouchScrean mode.
        /// See also <see cref="MouseLogicActionEnum"/> for more information.
        /// </summary>
        public static bool IsTouchScreen { get { return (MouseLogic & MouseLogicActionEnum.TouchScreen) == MouseLogicActionEnum.TouchScreen; } }

       
        internal bool IsSingleClkActionPoint
        {
            get
            {
                if ((MouseLogic & MouseLogicActionEnum.SingleClkActionPoint) != MouseLogicActionEnum.SingleClkActionPoint) return false;
                // In single-click mode, an action that uses object snaps counts as a single-click
                // point action only when no snap mode bit is set. If snaps are disabled or
                // unsupported, it always counts.
                if (SupportOsnaps && mObjectSnap != null && (mObjectSnap.osnapMode & OsnapMode.DISABLE) != OsnapMode.DISABLE) return mObjectSnap.osnapMode.GetHashCode() == 0;
                return true;
            }
        }

        /// <summary>
        /// Sets / Gets if the polar tracking is on.
        /// </summary>
        public bool IsPolarTrackOn
        {
            get { return mIsPolarTrackOn; }
            set
            {
                mIsPolarTrackOn = value;
            }
        }

        /// <summary>
        /// Sets / Gets if the Ortho mode is on.
        /// </summary>
        public bool IsOrthoPointFixed
        {
            get { return mIsOrthoPointFixed; }
            set { mIsOrthoPointFixed = value; }
        }

        /// <summary>
        /// Gets all possible values of this action. 
        /// The <see cref="BaseAction"/> first initialized for String accepted values.
        /// Call <see cref="BaseAction.SetAcceptedStringValues"/> to set accepted values.
        /// </summary>
        /// <returns>The array of all possible values.</returns>
        public string[] GetAcceptedStringValues()
        {
            if (mUserStrings == null || mUserStrings.Length == 0) return null;

            string[] asrray = new string[mUserStrings.Length];
            int count = 0;
            foreach (string s in mUserStrings)
            {
                // The caller receives copies, so changing the returned array does not change the
                // accepted values.
                asrray[count] = new string(s.ToCharArray());
                count++;
            }
            return asrray;
        }

        /// <summary>
        /// Sets all possible values of this action. 
        /// The <see cref="BaseAction"/> first initialized for String accepted values.
        /// </summary>
        /// <param name="userStrings">The array of all possible values</param>
        /// <param name="defaultValue">The default value. if null then the default value</param>
        public void SetAcceptedStringValues(string[] userStrings, object defaultValue)
        {
            mDefaultValue = defaultValue;
            mUserStrings = null;
            if (userStrings == null) return;
            mUserStrings = new string[userStrings.Length];
            int count = 0;
            foreach (string s in userStrings)
            {
                // Each key is translated through the globalized dictionary before it is stored.
                // Parse therefore matches the localized text, not the key passed in.
                mUserStrings[count] = new string(GlobalizedDictionary.Dictionary[s].ToCharArray());
                count++;
            }
        }


        /// <summary>
        /// Gets the mouse arguments.
        /// </summary>
        public BaseActionMouseEventArgs MouseArgs => mouseargs;

        /// <summary>
        /// Gets the selected entity.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public object? SelectedEntity
        {
            get
            {
                if ((this.ValueTypeProp & valueType.OBJECTSELECT) != 0) return mouseargs.MouseOverEntity;
                return null;
            }
        }

        /// <summary>
        /// Gets the selected entity(s).
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public MiviTro.Render.RenderSelect.RenterSelectObjectArray? SelectedEntities
        {
            get
            {
                if (this.SupportOsnaps || (this.ValueTypeProp & valueType.OBJECTSELECT) != 0) return mouseargs.SelectedEntities;
                return null;
            }
        }

        /// <summary>
        /// OnJobLoopEx runs before the obsolete OnJobLoop. Both write to the same cancel flag, so
        /// either can cancel the action.
        /// </summary>
        private bool RaiseJobLoop(MessageManager.MSG msg)
        {
            bool cancel = false;
            if (!mFreezeEvents && OnJobLoopEx != null) OnJobLoopEx(this, msg, ref cancel);
            if (!mFreezeEvents && OnJobLoop != null) OnJobLoop(this, ref cancel);
            return cancel;
        }


        /// <summary>
        /// Gets the reference point of the Action.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public virtual gPoint ReferencePoint
        {
            get { return mReferencePoint; }
            set { mReferencePoint = value; }
        }

       
        /// <summary>
        /// Gets the extended reference point.
        /// <see cref="ReferencePoint"/>  if no extension is found
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public gPoint ExtensionReferencePoint
        {
            get
            {
                if (this.HasOsnapPoint)
                {
                    OsnapPoint theOp = this.CurrentOsnap;
                    if (theOp != null && theOp.Mode == OsnapMode.EXTENSION && theOp.ObjectSnap is ILineSegment)
                    {
                        ILineSegment segLine = theOp.ObjectSnap as ILineSegment;
                        // The segment ends are taken from object space through view space into
                        // world space. They are compared with the world cursor, and the nearer end
                        // becomes the reference.
                        Matrix objectToCS = segLine.ECSMatrix.GetInvertion() * theOp.Object2view *  Render.View2Worldmatrix;
                        gPoint startPoint = objectToCS.Transform(segLine.StartPoint);
                        gPoint endPoint = objectToCS.Transform(segLine.EndPoint);
                        gPoint TempStart = OsnapOrthoMouseLocation;
                        if (TempStart.Distance2D(startPoint) < TempStart.Distance2D(endPoint)) return startPoint;
                        return endPoint;
                    }
                    else return ReferencePoint;

                }
                else return ReferencePoint;
            }
        }

        /// <summary>
        /// Gets the index to <see cref="Render.GdiReferencePoint"/>.
        /// Null if the pixel corrds are not an integer value.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public Point GdiReferencePoint
        {
            get
            {
                if (mReferencePoint != null)
                {
                    return Render.World2Pixelmatrix.Transform2GDIPoint(mReferencePoint);
                }
                else
                    return new Point();
            }
        }

        /// <summary>
        /// Gets or sets  the world mouse position. 
        /// In Windows forms C# this field gets the value in view port MouseMove event.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public gPoint MouseLocation
        {
            get { return mMouseLocation; }
            set { mMouseLocation = value; }
        }

        /// <summary>
        /// Gets or sets the gdi mouse position.
        /// In Windows forms C# this field gets the value in view port MouseMove event.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public Point GdiMouseLocation
        {
            get { return mGdiMouseLocation; }
            set { mGdiMouseLocation = value; }
        }

        /// <summary>
        /// Gets the render associated with this Action Object.
        /// </summary>
        /// <returns></returns>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public vdRender GetRender()
        {
            return this.Render;
        }

        /// <summary>
        /// Gets or sets the vdRender.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public virtual ActionWrapperRender? Render
        {
            get { return mRender; }
            set
            {
                if (object.ReferenceEquals(mRender, value)) return;
                mRender = value;
                // Temporary osnaps follow the render, so they always draw on the current render.
                if (mTemporaryOsnaps != null) mTemporaryOsnaps.RenderingObject = mRender;
            }
        }

        /// <summary>
        /// Starts the <see cref="BaseAction"/>.
        /// </summary>
        public virtual void Start()
        {
            mUserValue = null;
            m_Started = true;
            m_Cancelled = false;
            // Starting clears the user value and the cancel state. It clears the tracking list
            // with true, while End clears it with false.
            if (mOsnapTrackingList != null) mOsnapTrackingList.Clear(true);
            RaiseOnWorldToUserMatrix();
            
        }


        [BrowsableAttribute(false)]
        public gPoint OsnapOrthoMouseLocation
        {
            get
            {
                if (this.HasOsnapPoint && CurrentOsnap != null) return CurrentOsnap.GetPosition(OsnapPoint.PointCoordSystem.World);
                return new gPoint(OrthoPoint);
            }
        }

        /// <summary>
        /// Ends the <see cref="BaseAction"/>.
        /// </summary>
        protected virtual void End()
        {
            ClearTemporaryOsnaps();
            if (mOsnapTrackingList != null) mOsnapTrackingList.Clear(false);
            m_Started = false;
            mObjectSnap = null;
            MouseLeave();
        }


        /// <summary>
        /// The Action activation method.
        /// Override this to implement more .
        /// </summary>
        public virtual bool Activated()
        {
            // Activation happens only once until DeActivated is called. Pending WM_MOUSEMOVE
            // messages are removed so that stale moves are not replayed.
            if (mIsActivated) return false;
            mIsActivated = true;
            Show();
            //We have to remove all wm_mousemove,toset the wm_timer.

            if (this.Render != null) MessageManager.ClearMessageQue(DoEventsWithWin32API, this.Render.WindowControlHandle, (int)MessageManager.Messages.WM_MOUSEMOVE, (int)MessageManager.Messages.WM_MOUSEMOVE);

         

            return true;
        }


        /// <summary>
        /// The Action activation method.
        /// Override this to implement more .
        /// </summary>
        public virtual bool DeActivated()
        {
            if (!mIsActivated) return false;
            mIsActivated = false;
            if (IsFocused) MouseLeave();

            return true;
        }

        /// <summary>
        /// Determines if this Action allows the deactivation of its state
        /// when other action is activated.
        /// </summary>
        public virtual bool AllowDeactivateFromAction(BaseAction newAction)
        {
            return true;
        }

        private void RaiseMouseMove(MouseEventArgs e)
        {
            if (!mFreezeEvents && OnMouseMove != null)
            {
                mouseargs.SetMouseArgs(e);

                OnMouseMove(mouseargs);
            }
        }

        private void RaiseMouseDoubleClick(MouseEventArgs e)
        {

            if (!mFreezeEvents && OnMouseDoubleClick != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseDoubleClick(mouseargs);
            }
        }


        private void RaiseMouseDown(MouseEventArgs e)
        {
            if (!mFreezeEvents && OnMouseDown != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseDown(mouseargs);
            }
        }


        private void RaiseMouseUp(MouseEventArgs e)
        {
            if (!mFreezeEvents && OnMouseUp != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseUp(mouseargs);
            }
        }

        private void UpdateCursoPos()
        {
            mouseargs.SetStatus(vdRender.DrawStatus.Failed);
            IsGripLocation = false;
            Point gdiMouseCursorPosition = Render.MousePosition();
            gPoint mouseCursorPos = this.Render.ViewToRealWorldPoint(Render.Pixel2ViewMatrix.projectTransform(new gPoint(gdiMouseCursorPosition.X, gdiMouseCursorPosition.Y)));
            gPoint mouseOrthoPos = new gPoint(mouseCursorPos);
            Point gdiMouseFixedPosition = gdiMouseCursorPosition;
            GetFixPosition(ref gdiMouseFixedPosition, ref mouseCursorPos, ref mouseOrthoPos);
            GdiMouseLocation = gdiMouseFixedPosition;
            MouseLocation = mouseCursorPos;
            OrthoPoint = mouseOrthoPos;
            OnPositionChanged(OrthoPoint);

        }

        private void GetFixPosition(ref Point gdiMouseLocation, ref gPoint mouseLocation, ref gPoint orthoPoint)
        {
            if (!mFreezeEvents && OnGetFixPosition != null) OnGetFixPosition(this, ref gdiMouseLocation, ref mouseLocation, ref orthoPoint);
        }

        protected void RaiseOnShow()
        {
            if (!mFreezeEvents && OnShow != null) OnShow(this);
        }

        protected void RaiseOnHide()
        {
            if (!mFreezeEvents && OnHide != null) OnHide(this);
        }

        protected bool RaiseOnDrawOsnaps(OsnapMode mode, vdRender render)
        {
            bool cancel = false;
            if (!mFreezeEvents && OnDrawOsnaps != null) OnDrawOsnaps(this, mode, render, ref cancel);
            return cancel;
        }

        public Matrix RaiseOnWorldToUserMatrix()
        {
            // Handlers can replace the world-to-user matrix through ref, and the new value is kept
            // for later calls. Frozen events leave the last matrix in place.
            if (!mFreezeEvents && OnWorldToUserMatrix != null) OnWorldToUserMatrix(this, ref mWorld2UserMatrix);
            return mWorld2UserMatrix;
        }

        protected virtual void OnFinishAction() { }

        /// <summary>
        /// Raises OnFinish event
        /// </summary>
        /// <param name="Action"></param>
        protected void RaiseOnFinishAction(BaseAction Action)
        {
            if (!mFreezeEvents && OnFinish != null) OnFinish(Action);
            OnFinishAction();
        }

        /// <summary>
        /// Raises OnCancel event
        /// </summary>
        /// <param name="Action"></param>
        protected void RaiseOnCancelAction(BaseAction Action)
        {
            if (!mFreezeEvents && OnCancel != null) OnCancel(Action);
        }

        protected virtual void OnPositionChanged(gPoint newPosition)
        {

        }

        /// <summary>
        /// Raises OnDrawAfter event
        /// </summary>
        /// <param name="Action"></param>
        /// <param name="isHideMode"></param>
        protected void RaiseOnDrawAfterAction(BaseAction Action, bool isHideMode)
        {
            if (!mFreezeEvents && OnDrawAfter != null) OnDrawAfter(Action, isHideMode);
        }

        /// <summary>
        /// Raises OnDraw event
        /// </summary>
        /// <param name="Action"></param>
        /// <param name="isHideMode"></param>
        /// <param name="cancel"></param>
        protected void RaiseOnDrawAction(BaseAction Action, bool isHideMode, ref bool cancel)
        {
            if (!mFreezeEvents && OnDraw != null) OnDraw(Action, isHideMode, ref cancel);
        }

        protected FixPointLocationEnum mFixPointLocation = FixPointLocationEnum.All;
        private gPoint mOrthoPoint = new gPoint();
        private Matrix mWorld2UserMatrix = new Matrix();

        private vdTemporaryOsnapPoints mTemporaryOsnaps = new vdTemporaryOsnapPoints(OsnapPoints.DefaultMaximumOsnaps);
        private OsnapTrackingList mOsnapTrackingList = new OsnapTrackingList();
        private double mParalleAngle = -1;

        /// <summary>
        /// Gets or sets the paralle angle.
        /// Default is -1;
        /// </summary>
        public double ParalleAngle
        {
            get { return mParalleAngle; }
            set { mParalleAngle = value; }
        }

        public BaseAction()
        {
            mouseargs = new BaseActionMouseEventArgs(this);
        }

        public void SetsupportObjectSnapObject(ISupportObjectSnaps obj)
        {
            mObjectSnap = obj;
        }

        public OsnapPoints TemporaryOsnaps => mTemporaryOsnaps;

        private void ClearTemporaryOsnaps()
        {
            TemporaryOsnaps.RemoveAll();
        }

        /// <summary>
        /// The index wraps in both directions. Going past the last element returns to 0, and going
        /// below 0 returns to the last element. This lets KeyDown step mOsnapPos freely.
        /// </summary>
        public OsnapPoint? CurrentOsnap
        {
            get
            {
                OsnapPoint? op = null;
                if (osnapPoints != null && osnapPoints.Count > 0)
                {
                    if (mOsnapPos >= osnapPoints.Count) mOsnapPos = 0;
                    if (mOsnapPos < 0) mOsnapPos = osnapPoints.Count - 1;
                    op = osnapPoints[mOsnapPos];
                }

                // An active tracking osnap wins over the indexed osnap. The index is still
                // normalised even when it is not used.
                if (mOsnapTrackingList.ActiveOsnap != null) return mOsnapTrackingList.ActiveOsnap;
                return op;
            }
        }

        private void AddTemporaryOsnap(OsnapPoint? opt)
        {
            // A candidate becomes temporary only if all of its mode bits are contained in
            // OsnapCrossPointsAddvalue.
            if (opt != null && ((int)opt.Mode & (int)OsnapCrossPointsAddvalue) == (int)opt.Mode) TemporaryOsnaps.AddItem(opt);
        }

        private void AddTemporaryOsnaps()
        {
            if (this.osnapPoints == null) return;
            foreach (OsnapPoint opt in osnapPoints)
            {
                AddTemporaryOsnap(opt);
            }
        }

        #region Properties

        private static OsnapPoints.OsnapCrossPointsAddenum mOsnapCrossPointsAddvalue = OsnapPoints.OsnapCrossPointsAddenum.DEFAULT_ALL;

        /// <summary>
        /// Gets or sets the temporary cross add status
        /// </summary>
        public static OsnapPoints.OsnapCrossPointsAddenum OsnapCrossPointsAddvalue
        {
            get { return mOsnapCrossPointsAddvalue; }
            set { mOsnapCrossPointsAddvalue = value; }
        }
       
        /// <summary>
        /// Sets / Gets  the freeze events.
        /// </summary>
        public bool FreezeEvents { get { return mFreezeEvents; } set { mFreezeEvents = value; } }


        /// <summary>
        /// Returns false if the action  does not require to Draw. true  besides.
        /// </summary>
        [ComVisible(false)]
        public virtual bool ShowOnPaint => true;

        /// <summary>
        /// Gets a value indicating if the action receives key events.
        /// </summary>

        [ComVisible(false)]
        public virtual bool SendKeyEvents => true;

        /// <summary>
        /// Gets true if the action does not accepts focus lose.
        /// </summary>

        [ComVisible(false)]
        public virtual bool KeepFocus => false;

        /// <summary>
        /// Gets true if the action cancels the model state if the action  lost focus.
        /// If <see cref="KeepFocus"/> returs false the action caller cancel model state on lost focus.
        /// You must override both to implement action behavious on lost focus.
        /// The <see cref="KeepFocus"/> by default return false.
        /// </summary>

        [ComVisible(false)]
        public virtual bool CancelOnFocus => true;


        /// <summary>
        /// Sets /Gets the fixed cursor position logic mode.
        /// </summary>

        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public FixPointLocationEnum FixPointLocation { get { return mFixPointLocation; } set { mFixPointLocation = value; } }

      

        /// <summary>
        /// Gets the overridden osnap points from <see cref="BaseAction"/> to vdSelection.Active osnapPoints..
        /// May return null  if the <see cref="SupportOsnaps"/>  returns false. 
        /// </summary>
        [BrowsableAttribute(false)]
        public OsnapPoint? ApparentEntity => mApparentEntity;

        /// <summary>
        /// Gets true if the <see cref="BaseAction.Parse"/> is succeded. 
        /// </summary>
        [BrowsableAttribute(false)]
        public bool IsParsed => mIsParsed;

        /// <summary>
        /// Sets or gets the value type of the <see cref="BaseAction"/>.
        /// </summary>
        [BrowsableAttribute(false)]
        public valueType ValueTypeProp { get { return mValueType; } set { mValueType = value; } }

        /// <summary>
        /// Returns true if this Action is typed on a new document.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public bool IsStartUpAction { get { return (this.ValueTypeProp & valueType.STARTUP) == valueType.STARTUP; } }

        /// <summary>
        /// Returns true if the the BaseAction is Started.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public bool IsStarted => m_Started;

        
        
        /// <summary>
        /// Gets or sets if the action is visible.
        /// The action is visible after the Show() method is explicitly called.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public bool IsVisible => m_Visible && Render != null && !Render.IsFinalized;

        /// <summary>
        /// Determines if the action has an osnap point on the OnPaint event
        /// </summary>
        [BrowsableAttribute(false)]
        public bool HasOsnapPoint => WaitingPoint && CurrentOsnap != null;

        /// <summary>
        /// Gets or sets if the Mouse location is an Action Grip location
        /// </summary>
        [BrowsableAttribute(false)]
        public bool IsGripLocation { get { return mIsGripLocation; } set { mIsGripLocation = value; } }

        /// <summary>
        /// Gets if the MouseLocation has z value. i.e the object Osnap has z value.
        /// Orthomode does not affect this value.
        /// </summary>
        [BrowsableAttribute(false)]
        public bool HasPointZValue
        {
            get
            {
                return mOverrideHasPointZValue || HasOsnapPoint || IsGripLocation;
            }
            set
            {
                mOverrideHasPointZValue = value;
            }
        }


        /// <summary>
        /// Gets the current osnap mode.
        /// </summary>
        /// <returns></returns>
        ///
        internal OsnapMode GetOsnapMode()
        {
            IHasDocument idoc = Owner as IHasDocument;
            if (idoc == null) return this.OsnapOverrideMode;
            return idoc.DocProperties.ActionOsnapMode(this);
        }

        /// <summary>
        /// Gets / Sets  the value that overrides modal osnaps mode for this action object.
        /// </summary>
        public OsnapMode OsnapOverrideMode
        {
            get { return mOsnapOverrideMode; }
            set { mOsnapOverrideMode = value; }
        }

        /// <summary>
        /// Gets true if the action  support and accepts osnaps.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public bool SupportOsnaps => WaitingPoint && (this.ValueTypeProp & valueType.IGNORE_OSNAPS) != valueType.IGNORE_OSNAPS;

        /// <summary>
        /// Gets the osnapPoints.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public OsnapPoints? osnapPoints => SupportOsnaps? mOsnapPoints : null;

        /// <summary>
        /// Determines thei draw method to calculate Osnaps.
        /// </summary>
        /// <returns></returns>
        public bool CanProcessOsnaps(bool isIdle)
        {
            // Osnaps are recalculated unless the cursor is within 2 pixels of the location where
            // they were last found. Near that spot, a recalculation happens only on idle and only
            // while not all osnaps have been found.
            if (osnapPoints == null || osnapPoints.Count == 0) return true;
            if (Globals.AreEqual(osnapPoints.Location, GdiMousePos, OsnapPixelEquality))
            {
                if (!isIdle || osnapPoints.IsAllOsnapsFind) return false;
            }

            return true;
        }

        /// <summary>
        /// Sets the osnaps points for the Action, it will be drawn on the next Action paint.
        /// </summary>
        /// <param name="osnaps">The <see cref="OsnapPoints"/>.</param>
        /// <param name="flag">The penstyle to draw the osnaps.</param>
        public void SetOsnapPoints(OsnapPoints? osnaps, object? flag)
        {
            // Osnaps are accepted only while the action waits for a point and does not ignore
            // osnaps. The cycling index restarts at the first candidate.
            if (!SupportOsnaps) return;
            mOsnapPoints = osnaps;
            mOsnapPos = 0;
            // Eligible candidates are also kept as temporary osnaps. They are drawn as small
            // crosses until End clears them.
            AddTemporaryOsnaps();
            mOsnapTrackingList.UpdateActionOsnap(this);
        }

        private const int OsnapPixelEquality = 2;

        #endregion Properties

        internal Rectangle GetMousePickRectangle()
        {
            // The pick rectangle is centred on the mouse pixel. With a size of 8, it spans from -4
            // to +3.
            int deltastart = -(int)Math.Round(Render.GlobalProperties.PickSizeScaled * 0.5);
            Rectangle rect = new Rectangle(deltastart, deltastart, Render.GlobalProperties.PickSizeScaled, Render.GlobalProperties.PickSizeScaled);
            rect.Offset(GdiMousePos);
            return rect;
        }

        /// <summary>
        /// Determines if the Action requires some user input i.e mouse or keyboard values.
        /// </summary>
        public virtual bool UserWaiting => false;


        /// <summary>
        /// Determines if the Action requires some point i.e mouse or keyboard values
        /// </summary>
        public virtual bool WaitingPoint => false;

        /// <summary>
        /// Gets the Current mouse position in GDI point structure. Reletive to <see cref="vdRender.GdiHwnd"/>.
        /// </summary>
        [ComVisible(false)]
        public virtual Point GdiMousePos
        {
            get
            {
                if (MouseLocation == null) return Point.Empty;
                gPoint mousepoint = Render.World2Pixelmatrix.projectTransform(MouseLocation);
                // Truncating to int discards the fractional pixel. This can differ by one from the
                // rounding used by Transform2GDIPoint.
                return new Point((int)mousepoint.x, (int)mousepoint.y); 
            }
        }

        public static Keys PressedKeyCode => Control.ModifierKeys;

        /// <summary>
        /// Gets true if the <see cref="BaseAction"/> is setted to <see cref="CancelAction"/> state.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public bool Cancelled => m_Cancelled;

        /// <summary>
        /// Sets / gets the <see cref="ValuePointCoordinateSystem" />.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(true)]
        public virtual ValuePointCoordinateSystem ValuePointCS
        {
            get { return mValuePointCS; }
            set
            {
                mValuePointCS = value;
            }
        }

        /// <summary>
        /// Gets the <see cref="BaseAction.Value"/> of the action i.e user input points, objects, strings.
        /// Override this to implement the custom formatting to string.
        /// </summary>
        /// <returns></returns>
        public string GetValueString(LUnits lunits, AUnits aunits)
        {
            if (Value == null) return null;
            if (Value is gPoint)
            {
                gPoint member = (gPoint)Value;
                return lunits.FormatLength(member.x) + "," + lunits.FormatLength(member.y) + "," + lunits.FormatLength(member.z);
            }
            if (Value is double)
            {
                if ((ValueTypeProp & MiviTro.Actions.BaseAction.valueType.ANGLE) == MiviTro.Actions.BaseAction.valueType.ANGLE) return aunits.FormatAngle((double)Value);
                return lunits.FormatLength((double)Value);
            }
            return GlobalizedDictionary.Dictionary[Value.ToString()];
        }

        

        /// <summary>
        /// Gets the <see cref="BaseAction"/> value.
        /// </summary>
        [ComVisible(false)]
        public virtual object? Value
        {
            get
            {
                // A parsed or default user value takes precedence over the cursor position.
                if (mUserValue != null) return mUserValue;
                return OsnapOrthoMouseLocation;
            }
        }

        /// <summary>
        /// Gets the Ortho mode point.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public gPoint OrthoPoint { get { return mOrthoPoint; } set { mOrthoPoint.CopyFrom(value); } }


        /// <summary>
        /// Starts the Action.This method is called by <see cref="BaseAction"/> implementer.
        /// </summary>
        public virtual void Show()
        {
            // A show waits until the action is started, has a render and the mouse is over that
            // render. Entering focus may call Show again recursively, so m_Visible is checked
            // after that.
            if (!IsStarted || Render == null) return;
            if (!Render.ContainsMouse()) return;
            if (!IsFocused) MouseEnter();
            if (m_Visible) return;
            // The cursor position is refreshed before the first draw, so the action does not
            // appear at a stale location.
            UpdateCursoPos();
            m_Visible = true;
            Draw();
            RaiseOnShow();
        }


        /// <summary>
        /// Only ActionBridge MouseMove event calls this method.
        /// </summary>
        /// <returns></returns>
        public virtual void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            if (!IsStarted) return;
            if (Render == null) return;

            // A move outside the viewport counts as a leave. It hides or restores the cursor
            // through MouseLeave and raises nothing else.
            if (!ContainsMouse(e))
            {
                if (IsFocused) MouseLeave();
                return;
            }
            if (!IsFocused) MouseEnter();
            else if (!m_Visible) Show();
            // The selection-preview index restarts on every move. Up and down keys then cycle
            // through the entities under the new cursor position.
            mouseargs.ClrearPos();

            gPoint mouseCursorPos = cursorpos;
            Point gdiMouseCursorPosition = new Point(e.X, e.Y);
            
            // The first move after MouseLocation is null only records the position and raises
            // OnMouseMove. No osnap fixing and no draw happen for that move.
            if (MouseLocation == null)
            {
                MouseLocation = mouseCursorPos;
                GdiMouseLocation = gdiMouseCursorPosition;
                OrthoPoint = orthoPoint;
                OnPositionChanged(OrthoPoint);
                RaiseMouseMove(e);
                return;
            }
            // Moves that land on the same pixel are ignored. This avoids redraws and duplicate
            // OnMouseMove events when the cursor has not moved.
            if (GdiMouseLocation.X == gdiMouseCursorPosition.X && GdiMouseLocation.Y == gdiMouseCursorPosition.Y) return;

            MouseLocation = mouseCursorPos;
            GdiMouseLocation = gdiMouseCursorPosition;
            OrthoPoint = orthoPoint;
            OnPositionChanged(OrthoPoint);
            RaiseMouseMove(e);
            // Snapping runs after OnMouseMove, because a handler may recalculate the osnaps. If an
            // osnap now lies within the osnap box around the cursor, the cursor location is moved
            // onto it before Draw.
            FixOsnapMouseLocation(); //user might use the OnMouseMove event to implement a pickbox....so the temporaryOsnaps are reclaculated.
            Draw();
        }

        public virtual bool UsesDraw => true;


        /// <summary>
        /// Will draw immediately the action object, if it is visible.
        /// </summary>
        public bool Draw(bool refresh) => InternalDraw(refresh);
        

        /// <summary>
        /// Will draw immediately the action object, if it is visible.
        /// </summary>
        public virtual bool Draw()=> InternalDraw(true);

        /// <summary>
        /// This is the shared draw path. If no render pass is open, it opens one and closes it
        /// afterwards. If a pass was already started outside, it draws into that pass and leaves it
        /// open.
        /// </summary>
        bool InternalDraw(bool refresh)
        {
            if (!UsesDraw) return false;
            if (!m_Visible) return false;

            bool isRenderStartedOutSide = Render.Started;
            Iviewport? viewport = null;
            if (!isRenderStartedOutSide)
            {
                // Drawing is skipped while any render of a MultiRender is started, for example
                // while layouts print. Opening a second pass at that point would interfere.
                if (Render.ControlRender != null && Render.ControlRender is MultiRender && ((MultiRender)Render.ControlRender).IsAnyStarted()) return false; //Layouts while printing does not allow.
                viewport = Owner as Iviewport;
                if (viewport != null)
                    viewport.PushFrozenLayers();
                Render.StartDraw(true);
            }
            if (Render.Started)
            {
                // ActionObject is set only for the length of this draw and reset to null
                // afterwards. Code called during the pass can tell that it is drawing on behalf of
                // this action.
                Render.ActionObject = this;
                bool cancel = false;
                string polarTrackStr = "";
                string osnapstr = "";
                IHasDocument? idoc = Owner as IHasDocument;
                ToolTipDisplayProps tooltipDraw = null;

                if (idoc != null) tooltipDraw = idoc.DocProperties.PolarTrackDispProps;

                if (tooltipDraw != null && this.IsPolarTrackOn == true && this.ReferencePoint != null)
                {
                    Matrix world2user = RaiseOnWorldToUserMatrix();
                    gPoint firstUCSPoint = world2user.Transform(this.ReferencePoint);
                    gPoint SecondUCSPoint = world2user.Transform(this.OrthoPoint);
                    double dist = SecondUCSPoint.Distance3D(firstUCSPoint);
                    double angle = firstUCSPoint.GetAngle(SecondUCSPoint);
                    LUnits lunits;
                    AUnits aunits;
                    this.GetUnits(out lunits, out aunits);

                    // The tooltip shows the UCS distance with 4 decimals and trailing zeros
                    // removed, then "<", then the angle. For example, from (0,0) to (3,4) it reads
                    // as the label then "5<" followed by the formatted angle of about 53.13
                    // degrees.
                    polarTrackStr = string.Format("{0} :", GlobalizedDictionary.Dictionary["Polar"]) + lunits.FormatDecimalPrecision(dist, 4, LUnits.LZeroSuppression.DecimalTrailing) + "<" + aunits.FormatAngle(angle, aunits.Precision, AUnits.AZeroSuppression.Trailing) + " ";

                    // The cancel flag is shared with OnDraw. It is reset around the tooltip event
                    // so that a polar tooltip veto cannot suppress the action drawing.
                    cancel = false;
                    if (idoc != null) idoc.DocProperties.RaisePolaTrackToolTip(firstUCSPoint, SecondUCSPoint, ref polarTrackStr, ref cancel);
                    // A tooltip handler can cancel the text by setting cancel to true. It can also
                    // change polarTrackStr through the ref parameter.
                    if (cancel) { polarTrackStr = ""; cancel = false; }
                }
                RaiseOnDrawAction(this, false, ref cancel);

                // An OnDraw handler that sets cancel skips the built-in cursor and osnap drawing.
                // OnDrawAfter is still raised, and any polar text is still shown.
                if (!cancel)
                {
                    PureDraw();
                    osnapstr = DrawAllOsnaps();
                }

                RaiseOnDrawAfterAction(this, false);

                // The polar and osnap texts are joined and trimmed. The tooltip is drawn only if
                // something remains and the document provides display properties.
                string trimTotal = polarTrackStr + osnapstr;
                trimTotal = trimTotal.Trim();

                if (trimTotal != string.Empty && tooltipDraw != null)
                    tooltipDraw.Draw(Render, GdiMousePos, trimTotal);

                Render.ActionObject = null;

                if (!isRenderStartedOutSide)
                {
                    Render.EndDraw();
                    if (viewport != null)
                        viewport.PopFrozenLayers();
                }
                if (refresh) Render.Refresh();
            }

            return true;

        }

        /// <summary>
        /// Will hide the action.
        /// </summary>
        public virtual void Hide()
        {
            if (!m_Visible) return;
            // Hiding also turns polar tracking off. It must be turned on again after the next
            // Show.
            mIsPolarTrackOn = false;
            RaiseOnHide();
          
            m_Visible = false;
            mouseargs.SetStatus(vdRender.DrawStatus.Failed);
           
        }

        /// <summary>
        /// Draws the action.
        /// The action must check Render.Started, and Outer Draw must be setted for the definite time windows to draw the action.
        /// </summary>
        [ComVisible(false)]
        protected virtual void PureDraw()
        {
            // Both the axis and the pick box are drawn in the Visible colour mix. The caller's
            // mode is restored afterwards.
            vdglTypes.COLOR_MIX originalMixMode = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
            DrawAxis();
            DrawPick();
            Render.SetColorMixMode(originalMixMode);
        }

        /// <summary>
        /// Returns true if the <see cref="BaseAction"/> wants to call ScreenPaint(vdRender) event on each paint event.
        /// </summary>
        
        public virtual bool ContainsScreenPaints => false;

        /// <summary>
        /// This event is called after the view port has draw its contents.
        /// Its like ceating a new dipos object and call the dipos ScreenPaint(vdRender) event.
        /// Use this event to draw and ovveride objects.
        /// </summary>
        
        public virtual void ScreenPaint(ActionWrapperRender render)
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        
        public virtual void DragOver(DragEventArgs drgevent)
        {
            if (!IsVisible)
            {
                Show();
                return;
            }
            UpdateCursoPos();
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        
        public virtual void DragLeave(EventArgs e)
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        
        public virtual void DragEnter(DragEventArgs drgevent)
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        
        public virtual void DragDrop(DragEventArgs drgevent)
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        
        public virtual void GotFocus()
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        
        public virtual void LostFocus()
        {
            if (!KeepFocus) return;
            if (Render.control != null) Render.control.Focus();
        }

        /// <summary>
        /// Called if the rendered control is destroyed by WM_DESTROY
        /// However when the Action is destroyed CancelAction must be called.
        /// </summary>
        public virtual void HandleDestroyed(object sender)
        {
            CancelAction(this);
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void KeyDown(KeyEventArgs e)
        {
            Keys pressedKeys = 0;
            if (e.Control) pressedKeys = pressedKeys | Keys.Control;
            if (e.Alt) pressedKeys = pressedKeys | Keys.Alt;
            if (e.Shift) pressedKeys = pressedKeys | Keys.Shift;

            // The arrow keys without modifiers cycle through the osnap candidates only when there
            // is more than one. Otherwise, for object-selection actions, the document's preview
            // keys cycle the picked entities.
            if ((int)pressedKeys == 0 && osnapPoints != null && osnapPoints.Count > 1)
            {
                if (e.KeyCode == Keys.Up)
                    mOsnapPos += 1;
                else if (e.KeyCode == Keys.Down)
                    mOsnapPos -= 1;
                Draw();
            }
            else if ((ValueTypeProp & valueType.OBJECTSELECT) != 0)
            {
                IHasDocument? theDoc = Owner as IHasDocument;
                if (theDoc != null)
                {
                    if (e.KeyData == theDoc.DocProperties.SelectionPreviewUpKey)
                    {
                        mouseargs.AddPos(1);
                        Draw();
                    }
                    else if (e.KeyData == theDoc.DocProperties.SelectionPreviewDownKey)
                    {
                        mouseargs.AddPos(-1);
                        Draw();
                    }
                }
            }
            // Shift with an arrow key nudges the system cursor by 2 pixels in that direction. The
            // move is converted to screen coordinates, so the ordinary mouse-move path then
            // updates the action.
            if (e.Shift && Render.control != null && Render.ContainsMouse())
            {

                if (e.KeyCode == Keys.Up)
                {
                    Point newpos = new Point(GdiMouseLocation.X, GdiMouseLocation.Y - 2);
                    newpos = Render.control.PointToScreen(newpos);
                    Cursor.Position = newpos;
                }
                else if (e.KeyCode == Keys.Down)
                {
                    Point newpos = new Point(GdiMouseLocation.X, GdiMouseLocation.Y + 2);
                    newpos = Render.control.PointToScreen(newpos);
                    Cursor.Position = newpos;
                }
                else if (e.KeyCode == Keys.Left)
                {
                    Point newpos = new Point(GdiMouseLocation.X - 2, GdiMouseLocation.Y);
                    newpos = Render.control.PointToScreen(newpos);
                    Cursor.Position = newpos;
                }
                else if (e.KeyCode == Keys.Right)
                {
                    Point newpos = new Point(GdiMouseLocation.X + 2, GdiMouseLocation.Y);
                    newpos = Render.control.PointToScreen(newpos);
                    Cursor.Position = newpos;
                }

            }
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void KeyUp(KeyEventArgs e)
        {

        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void WndProc(MessageManager.MSG m)
        {

        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void KeyPress(KeyPressEventArgs e)
        {

        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseDoubleClick(MouseEventArgs e)
        {
            if (!IsStarted) return;
            if (!m_Visible) Show();
            if (!m_Visible) return;
            RaiseMouseDoubleClick(e);

        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseClick(MouseEventArgs e)
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseDown(MouseEventArgs e)
        {
            if (!IsStarted) return;
            if (!m_Visible) Show();
            if (!m_Visible) return;
            RaiseMouseDown(e);
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseUp(MouseEventArgs e)
        {
            if (!IsStarted) return;
            RaiseMouseUp(e);
        }




        /// <summary>
        /// Called if  the <see cref="Application"/> becomes idle.
        /// </summary>
        public virtual void OnIdle()
        {
            // The idle event uses the live system cursor converted to client coordinates and is
            // marked as idle. It is raised only while the mouse is over the render.
            if (!mFreezeEvents && this.OnTimerIdle != null && Render.ContainsMouse())
            {
                Point gdipt = Render.control.PointToClient(Control.MousePosition);
                mouseargs.SetMouseArgs(new MouseEventArgs(Control.MouseButtons, 0, gdipt.X, gdipt.Y, 0), true);
                OnTimerIdle(mouseargs);
            }
        }
       

        /// <summary>
        /// Determines if the x,y pixel position is in the view port rectangle.
        /// </summary>
        /// <param name="X"></param>
        /// <param name="Y"></param>
        public bool PureContainsMouse(int X, int Y)
        {
            if (Render == null) return false;
            Iviewport vp = Render.OwnerObject as Iviewport;
            if (vp != null && vp.LayoutRender != null)
            {
                // The viewport's clip boundary is projected into pixels and tested with a polygon
                // test. For other renders a plain rectangle test is used.
                gPoints pts = vp.ClipBoundaryPoints;
                vp.LayoutRender.World2Pixelmatrix.projectTransform(pts);
                return pts.IsPointInside(new gPoint(X, Y));
            }
            
            return Render.Contains(new Point(X, Y));
        }



        public virtual bool ContainsMouse(int X, int Y)
        {
            if (Render == null) return false;

            // In multi-view layouts, a point inside the layout but outside this viewport's clip
            // boundary still counts as contained. The action cursor is hidden there and shown
            // again inside.
            if (WaitingPoint && (Render.ActionProperties & vdRenderGlobalProperties.ActionFlags.MultiView) != 0)
            {
                Iviewport vp = Render.OwnerObject as Iviewport;
                if (vp != null && vp.LayoutRender != null)
                {
                    bool found = vp.LayoutRender.Contains(new Point(X, Y));
                    if (found && !PureContainsMouse(X, Y))
                    {
                        ShowCursor(null);
                        return found;
                    }
                    ShowCursor(Render.GlobalProperties.ActionCursor);
                    return found;
                }
            }
            return PureContainsMouse(X, Y);
        }

        /// <summary>
        /// Determines if the gdi point is in the view port rectangle.
        /// </summary>
        /// <param name="pixPoi">The point in pixel coordinates.</param>
        public bool ContainsMouse(Point pixPoi) => ContainsMouse(pixPoi.X, pixPoi.Y);

        /// <summary>
        /// Determines if the gdi point is in the view port rectangle.
        /// </summary>
        /// <param name="e">A MouseEventArg that contains the event data.</param>
        public bool ContainsMouse(MouseEventArgs e) => ContainsMouse(e.X, e.Y);
        

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseWheel(MouseEventArgs e)
        {
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseHover(EventArgs e)
        {
            if (!IsStarted) return;
        }

        /// <summary>
        /// OEL Compatible
        /// </summary>
        public virtual void MouseEnter()
        {
            if (!IsStarted) return;
            if (Render == null) return;
            Point gdipt = Render.control.PointToClient(System.Windows.Forms.Control.MousePosition);
            MouseEventArgs args = new MouseEventArgs(MouseButtons.None, 0, gdipt.X, gdipt.Y, 0);
            if (!ContainsMouse(args)) return;
            if (mIsFocused) return;
            mIsFocused = true;

            // With no cursor chosen yet, the global action cursor is used. selectedCursor is reset
            // afterwards, so the global cursor is picked again on the next enter.
            if (selectedCursor == null)
            {
                ShowCursor(Render.GlobalProperties.ActionCursor);
                selectedCursor = null;
            }
            else ShowCursor(selectedCursor);

            if (!mFreezeEvents && OnMouseEnter != null)
            {
                mouseargs.SetMouseArgs(args);
                OnMouseEnter(mouseargs);
            }
            Show();
        }

        /// <summary>
        /// Sets / Gets if this Action has focus.
        /// </summary>
        public bool IsFocused => mIsFocused;

        /// <summary>
        /// Restores the mouse defined cursor of the window
        /// become visible and called.
        /// </summary>
        public virtual void MouseLeave()
        {
            if (!IsFocused) return;
            RestoreCursor();
            // Focus is cleared before the events are raised. A handler that checks IsFocused sees
            // false.
            mIsFocused = false;
            if (Render == null) return;
            if (Render.control == null) { Hide(); return; }
            Point gdipt = Render.control.PointToClient(System.Windows.Forms.Control.MousePosition);
            MouseEventArgs args = new MouseEventArgs(MouseButtons.None, 0, gdipt.X, gdipt.Y, 0);
            if (!mFreezeEvents && OnMouseLeave != null)
            {
                mouseargs.SetMouseArgs(args);
                OnMouseLeave(mouseargs);
            }
            // The action and the render are hidden on leave for touch screens, or when the render
            // flags ask for that. Otherwise the action stays drawn while the mouse is outside.
            if (IsTouchScreen == true || (Render != null && (Render.ActionProperties & (vdRenderGlobalProperties.ActionFlags.HideOnMouseLeave | vdRenderGlobalProperties.ActionFlags.VisisbleOnGotFocus)) != 0))
            {
                Hide();
                Render.Hide();
            }
        }

        /// <summary>
        /// This matches the input without changing the action's state. Each accepted string may
        /// list aliases separated by ';'. The match ignores case and always yields the first alias,
        /// so "Close;C" turns "c" into "Close".
        /// </summary>
        public bool ParseAcceptedValues(string value, out object parsedValue)
        {
            parsedValue = null;
            // Empty input always succeeds. The result is the default value, or null when there is
            // no default.
            if (value == "")
            {
                if (mDefaultValue != null) { parsedValue = mDefaultValue; return true; }
                return true;
            }
            if (mUserStrings == null) return false;
            foreach (string userValues in mUserStrings)
            {
                string[] valstrs = userValues.Split(';');
                if (valstrs != null)
                {
                    for (int i = 0; i < valstrs.Length; i++)
                    {
                        if (string.Compare(valstrs[i], value, true) == 0)
                        {
                            parsedValue = valstrs[0];
                            return true;
                        }
                    }
                }
            }
            return false;
        }


        /// <summary>
        /// Parses the input value of the action.
        /// Overrides to speciffie custom parsed value of the action.
        /// </summary>
        /// <param name="value">Value to parse.</param>
        /// <returns>True on Success, false elsewhere.</returns>
        public virtual bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            // Empty input ends the action. With a default value it finishes with that value;
            // without one it cancels. Either way the input counts as parsed.
            if (value == "")
            {
                if (mDefaultValue != null) { mUserValue = mDefaultValue; mIsParsed = true; FinishAction(this); return true; }
                else { CancelAction(this); mIsParsed = true; return true; }
            }
            if (mUserStrings == null) return false;

            // A failed match leaves mUserValue null. Value then falls back to the snapped or ortho
            // cursor point.
            mUserValue = null;
            foreach (string userValues in mUserStrings)
            {
                string[] valstrs = userValues.Split(';');
                if (valstrs != null)
                {
                    for (int i = 0; i < valstrs.Length; i++)
                    {
                        if (string.Compare(valstrs[i], value, true) == 0)
                        {
                            mUserValue = valstrs[0];
                            mIsParsed = true;
                            return true;
                        }
                    }
                }
            }

            return false;
        }


        public void ShowCursor(Cursor newCursor)
        {
            selectedCursor = newCursor;
            if (newCursor == null)
            {
                RestoreCursor();
                return;
            }
            if (Render == null || Render.control == null) return;
            Cursor cur = GetControlWindowCursor(Render.control);
            // Setting the same cursor again does nothing, so the saved cursor is not overwritten.
            if (cur == newCursor) return;
            if (IsFocused)
            {
                // The window's own cursor is saved only once, on the first change. RestoreCursor
                // puts it back and forgets it.
                if (saveCursor == null) saveCursor = cur;
                SetControlWindowCursor(Render.control, newCursor);

            }
        }
        public void RestoreCursor()
        {
            if (saveCursor != null) SetControlWindowCursor(this.Render.control, saveCursor);
            saveCursor = null;
        }

        internal void GetUnits(out LUnits lunits, out AUnits aunits)
        {
            IHasDocument? theDoc = Owner as IHasDocument;
            LUnits defUnits = LUnits.DefaultTypeConverter;
            AUnits defaUnits = AUnits.DefaultTypeConverter;

            lunits = defUnits;
            aunits = defaUnits;
            if (theDoc != null)
            {
                lunits = theDoc.DocProperties.lunits;
                aunits = theDoc.DocProperties.aunits;
            }
        }

        private static string draw_extended_segment(object sender, OsnapPoint op, vdRender render)
        {
            string osnapstr = string.Empty;
            if (op == null) return osnapstr;
            LUnits drawLUnits;
            AUnits drawAUnits;
            ((BaseAction)sender).GetUnits(out drawLUnits, out drawAUnits);
            osnapstr += string.Format("{0} ", GlobalizedDictionary.Dictionary["Extension"]);

            if (op.ObjectSnap is ISegment)
            {
                ISegment segment = op.ObjectSnap as ISegment;
                if (segment is ILineSegment)
                {
                    Matrix objectToCS = segment.ECSMatrix.GetInvertion() * op.Object2view;
                    ILineSegment segLine = segment as ILineSegment;
                    gPoint startPoint = objectToCS.Transform(segLine.StartPoint);
                    gPoint endPoint = objectToCS.Transform(segLine.EndPoint);
                    // The extension is drawn toward the line end that is nearer to the osnap. The
                    // line runs from the osnap origin to that end, and the label gives the
                    // distance and angle to it.
                    if (op.Distance2D(startPoint) < op.Distance2D(endPoint))
                    {
                        render.DrawLine(sender, new gPoint(), startPoint - op);
                        osnapstr += drawLUnits.FormatDecimalPrecision(op.Distance3D(startPoint), 4, LUnits.LZeroSuppression.DecimalTrailing) + "<" + drawAUnits.FormatAngle(startPoint.GetAngle(op), drawAUnits.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    }
                    else
                    {
                        render.DrawLine(sender, new gPoint(), endPoint - op);
                        osnapstr += drawLUnits.FormatDecimalPrecision(op.Distance3D(endPoint), 4, LUnits.LZeroSuppression.DecimalTrailing) + "<" + drawAUnits.FormatAngle(endPoint.GetAngle(op), drawAUnits.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    }
                }
                else if (segment is IArcSegment)
                {

                    IArcSegment segArc = segment as IArcSegment;
                    double startAngle, endAngle;
                    startAngle = 0;
                    // The full circle of 2π is only the initial range. FixArcOsnapExtension
                    // replaces it whenever the snap's object is an arc.
                    endAngle = 6.2831853071796;
                    FixArcOsnapExtension(op, null, ref startAngle, ref endAngle);

                    double arcAngle = Globals.FixAngle(endAngle - startAngle);
                    // The label is the arc length, radius times swept angle. For example, a radius
                    // of 2 with π/2 gives about 3.1416.
                    osnapstr += drawLUnits.FormatDecimalPrecision(segArc.Radius * arcAngle, 4, LUnits.LZeroSuppression.DecimalTrailing) + string.Format("< {0} ", GlobalizedDictionary.Dictionary["arc"]);
                    gPoints arcPoints = (Globals.GetArcSamplePoints(Globals.getArcNumSegments(render.CurveResolution, render.PixelSize, segArc.Radius, arcAngle), segArc.Radius, startAngle, endAngle));
                    arcPoints.Add(gPoint.Polar(new gPoint(), endAngle, segArc.Radius));
                    Matrix obj2view = new Matrix(op.Object2view);
                    // The points are shifted by minus the osnap so that they are drawn relative to
                    // the osnap. The caller has already translated the matrix to that position.
                    obj2view.TranslateMatrix((gPoint)op * (-1));
                    obj2view.Transform(arcPoints);
                    render.DrawPLine(sender, arcPoints);
                }
            }
            return osnapstr;
        }

        /// <summary>
        /// Gets the start and the end angle of an arc interpolating the <see cref="OsnapPoint"/> position with the geometry.
        /// When interpolating the <see cref="OsnapPoint"/> we are sure that the osnap extended point is on geometry.
        /// <param name="op">The <see cref="OsnapPoint"/>.</param>
        /// <param name="intpt">If different from null, the position in the world coordinate system from which we extend to the <see cref="OsnapPoint"/> geometry.
        /// If null or not specified the <see cref="OsnapPoint"/> is used as temp position.</param>
        /// <param name="sa">The start angle.</param>
        /// <param name="ea">The end angle.</param>
        /// </summary>
        internal static double FixArcOsnapExtension(OsnapPoint op, gPoint intpt, ref double sa, ref double ea)
        {
            if (op == null)
            {
                return 0;
            }
            IArcSegment? segment = op.ObjectSnap as IArcSegment;
            if (segment == null) { return 0; }
            // The arc centre is taken into object coordinates so that its angle to the location
            // can be compared with the segment angles.
            gPoint ocs = segment.ECSMatrix.GetInvertion().Transform(segment.Center);
            if (intpt == null) intpt = op;

            gPoint tempLocation = op.View2Object.Transform(intpt);
            bool outside = !segment.PointOnThis(tempLocation, true);
            double midAngle, angle;
            angle = ocs.GetAngle(tempLocation);
            // midAngle is the middle of the arc's sweep. For start 0 and end π/2 it is π/4.
            midAngle = Globals.FixAngle(segment.StartAngle + Globals.FixAngle(segment.EndAngle - segment.StartAngle) / 2);
            double deltaAngle = Globals.FixAngle(angle - midAngle);
            double id = 0;
            // A deltaAngle below π means the location is on the end side of the arc's middle. The
            // extension then runs between the end angle and the location; otherwise it runs
            // between the start angle and the location. When the location lies on the arc, the
            // direction is reversed.
            if (deltaAngle < 3.1415926535898)
            {
                if (outside)
                {
                    sa = segment.EndAngle;
                    ea = angle;
                    id = sa;
                }
                else
                {
                    sa = angle;
                    ea = segment.EndAngle;
                    id = -ea;
                }
            }
            else
            {
                if (outside)
                {
                    sa = angle;
                    ea = segment.StartAngle;
                    id = -ea;
                }
                else
                {
                    sa = segment.StartAngle;
                    ea = angle;
                    id = sa;
                }
            }
            // The return value carries the anchoring angle. A negative sign marks the cases where
            // the anchor is the end of the returned range.
            return id;
        }

        private string PureDrawOsnaps(OsnapPoint op, vdRender render)
        {
            string osnapstr = string.Empty;
            OsnapMode acceptedmode = op.Mode;
            Box box = new Box();
            box.AddPoint(new gPoint(0, 0, 0));
            // The marker box is half the osnap size in pixels, converted to drawing units through
            // PixelSize. Its centre is the origin, because the caller has already translated to
            // the osnap.
            box.AddWidth(render.PixelSize * render.GlobalProperties.OsnapSizeScaled / 2);

            switch (acceptedmode)
            {
                case OsnapMode.INTERS:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Top));
                        render.DrawPLine(this, pts);
                        pts.RemoveAll();
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.APPARENTINT:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Top));
                        render.DrawPLine(this, pts);
                        pts.RemoveAll();
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.Add(new gPoint(box.Right + box.Width / 2.0, box.Bottom));
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.END:
                    {
                        render.DrawBoundBox(this, box);
                    }
                    break;
                case OsnapMode.NODE:
                    {
                        grCircle circle = new grCircle();
                        circle.Center = box.MidPoint;
                        circle.Radius = box.Width / 2;
                        circle.Draw(render);
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Top));
                        render.DrawPLine(this, pts);
                        pts.RemoveAll();
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.CEN:
                    {

                        grCircle circle = new grCircle();
                        circle.Center = box.MidPoint;
                        circle.Radius = box.Width / 2;
                        circle.Draw(render);
                    }
                    break;
                case OsnapMode.NEA:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Top));
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.NEA_3D:
                    {
                        render.DrawBoundBox(this, box);
                        render.DrawLine(this, new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Top));
                        render.DrawLine(this, new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Bottom));
                    }
                    break;
                case OsnapMode.INS:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Left, box.Top)));
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Bottom)));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Right, box.Bottom), new gPoint(box.Right, box.Top)));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.MID:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Top)));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.QUA:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Left, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Right, box.Bottom), new gPoint(box.Right, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Bottom)));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.PER:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Left, box.Top));

                        render.DrawPLine(this, pts);
                        pts = new gPoints();

                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Bottom)));
                        pts.Add(new gPoint((box.Left + (box.Width / 2)), (box.Bottom + (box.Height / 2))));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Left, box.Top)));
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.TANG:
                    {
                        grCircle circle = new grCircle();
                        circle.Center = box.MidPoint;
                        circle.Radius = box.Width / 2;
                        circle.Draw(render);
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Top + render.PixelSize * 2));
                        pts.Add(new gPoint(box.Right, box.Top + render.PixelSize * 2));
                        render.DrawPLine(this, pts);
                    }
                    break;
                case OsnapMode.EXTENSION:
                    {
                        render.DrawLine(this, new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Top));
                        render.DrawLine(this, new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Bottom));

                        if (op.ObjectSnap is ISegment)
                        {
                            render.PushPenstyle(new vdGdiPenStyle(render.GetVisibleColor(render.GlobalProperties.RubberBandColor), LineType.DPI_Hidden, 1.0d));
                            osnapstr += draw_extended_segment(this, op, render);
                            // Both the snapped segment and the reference osnap's segment, when
                            // there is one, get an extension line and text.
                            osnapstr += draw_extended_segment(this, op.ReferenceObjectSnap as OsnapPoint, render);
                            render.PopPenstyle();
                        }
                    }
                    break;
                case OsnapMode.GEOCENTER:
                    {
                        grCircle circle = new grCircle();
                        circle.Center = box.MidPoint;
                        circle.Radius = box.Width / 2;
                        circle.Draw(render);
                    }
                    break;
                default:
                    {
                        render.DrawBoundBox(this, box);
                    }
                    break;
            }
            return osnapstr;
        }

        private void DrawTemporaryOsnap(OsnapPoint item, double size, Matrix curmat)
        {
            gPoint mouse = item.GetPosition(OsnapPoint.PointCoordSystem.World);
            mouse = curmat.Transform(mouse);
            Matrix matrix = new Matrix();
            matrix.TranslateMatrix(mouse.x, mouse.y, mouse.z);
            Render.PushMatrix(matrix);
            Render.DrawLine(this, new gPoint(0, size), new gPoint(0, -size));
            Render.DrawLine(this, new gPoint(size, 0), new gPoint(-size, 0));
            Render.PopMatrix();
        }

        /// <summary>
        /// This returns true only when the current osnap is not a nearest mode and projects to a
        /// different pixel that lies inside the OsnapSizeScaled square centred on the cursor. With
        /// a size of 10, snapDistance is 5 and the square spans from -5 to +4 pixels.
        /// </summary>
        private bool FixOsnapMouseLocation()
        {
            if (!HasOsnapPoint) return false;
            // Nearest osnaps follow the cursor along the geometry, so they never pull the cursor.
            if ((CurrentOsnap.Mode & (OsnapMode.NEA | OsnapMode.NEA_3D)) != 0) return false;

            gPoint mouseLocation = OsnapOrthoMouseLocation;
            Point gdiMouseNewLocation = Render.World2Pixelmatrix.Transform2GDIPoint(mouseLocation);
            Point gdiMouseFixedLocation = GdiMousePos;
            if (gdiMouseFixedLocation.Equals(gdiMouseNewLocation)) return false;
            int snapDistance = Render.GlobalProperties.OsnapSizeScaled / 2;
            Rectangle rect = new Rectangle(new Point(gdiMouseFixedLocation.X - snapDistance, gdiMouseFixedLocation.Y - snapDistance), new Size(Render.GlobalProperties.OsnapSizeScaled, Render.GlobalProperties.OsnapSizeScaled));
            if (!rect.Contains(gdiMouseNewLocation)) return false;
            MouseLocation = mouseLocation;
            GdiMouseLocation = gdiMouseNewLocation;
            // OrthoPoint is overwritten with the snapped point, so a snap takes precedence over
            // the ortho result.
            OrthoPoint = MouseLocation;
            OnPositionChanged(OrthoPoint);
            return true;
        }

        /// <summary>
        /// Draws the osnaps if they are eneabled.
        /// </summary>
        /// <returns>The osnap tooltip text.</returns>
        private string DrawAllOsnaps()
        {
            if (!SupportOsnaps) return string.Empty;
            OsnapPoint op = CurrentOsnap;
            // The tracking list may draw the osnap itself and return text. The default marker is
            // drawn only when it returns no text.
            string message = mOsnapTrackingList.DrawOsnap(op, this);
            if (message == string.Empty && op != null)
            {
                Render.PushToViewMatrix();
                Matrix newMatrix = new Matrix();
                newMatrix.TranslateMatrix(op.x, op.y, op.z);
                Render.PushMatrix(newMatrix);
                Render.PushPenstyle(new vdGdiPenStyle(Render.GlobalProperties.OsnapColor, 255, false, 50));

                // An OnDrawOsnaps handler that returns cancel suppresses the built-in marker and
                // its tooltip text.
                if (!RaiseOnDrawOsnaps(op.Mode, Render)) message = PureDrawOsnaps(op, Render);

                Render.PopPenstyle();
                Render.PopMatrix();
                // There are two pops: one for the translation matrix and one for PushToViewMatrix.
                Render.PopMatrix();
            }

            if (TemporaryOsnaps.Count > 0)
            {
                double mysize = Render.PixelSize * Render.GlobalProperties.OsnapSizeScaled / 2;
                // The current matrix is captured before PushToViewMatrix. The temporary osnaps are
                // transformed with it and then drawn in view space.
                Matrix actmat = Render.CurrentMatrix;
                Render.PushToViewMatrix();
                Render.PushPenstyle(Render.Palette.Forground, 0.0);
                foreach (OsnapPoint item in TemporaryOsnaps) DrawTemporaryOsnap(item, mysize, actmat);
                Render.PopPenstyle();
                Render.PopMatrix();
            }

            if (mOsnapTrackingList != null) mOsnapTrackingList.DrawAllSelectedCross(Render);

            return message;
        }

        /// <summary>
        /// Gets true if the <see cref="BaseAction.WaitToFinish"/> method is running.
        /// </summary>
        [ComVisible(false)]
        [BrowsableAttribute(false)]
        public bool IsInWaitingLoop => mIsOnLoop;

        /// <summary>
        /// Any time if the action is on wait for finish, it enters a waiting loop.
        /// </summary>
        [ComVisible(false)]
        public StatusCode WaitToFinish()
        {
            // The action is cancelled before it enters the loop when there is no render or
            // control. It is also cancelled when the control refuses focus and CancelOnFocus is
            // true. In those cases IsStarted becomes false and the method returns without looping.
            if(Render == null || Render.control == null || !Render.control.Focus() && CancelOnFocus )
               CancelAction(this);

            if (IsStarted)
            {
                mIsOnLoop = true;
                if (DoEventsWithWin32API)
                {
                    MessageManager.MSG msg = new MessageManager.MSG();
                    // The loop runs until FinishAction or CancelAction clears m_Started. Those are
                    // normally called from handlers that run inside TranslateAndDispatchMessage,
                    // so the flag is checked again before each blocking wait.
                    while (m_Started)
                    {
                        if (!m_Started) break;
                        // The last argument 1 asks PeekMessage to remove the message from the
                        // queue. Every message is therefore dispatched exactly once, and
                        // RaiseJobLoop sees it after it has been handled.
                        if (MessageManager.PeekMessage(ref msg, 0, 0, 0, 1))
                        {
                            MessageManager.TranslateAndDispatchMessage(ref msg);
                            // A handler that sets cancel to true ends the loop through
                            // CancelAction. That call clears m_Started and sets m_Cancelled, which
                            // makes the result StatusCode.Cancel.
                            if (RaiseJobLoop(msg)) CancelAction(this);
                        }
                        else
                        {
                            if (!m_Started) break;
                            // The thread blocks here until a new message arrives, so an idle
                            // action does not spin the CPU. m_Started is re-checked just before,
                            // so a finish raised by the last message cannot leave the loop
                            // waiting.
                            MessageManager.WaitMessage();
                        }
                    }
                }
                else
                {
                    // This path pumps messages with Application.DoEvents in a busy loop.
                    // RaiseJobLoop gets MSG.Empty because no message is available to pass on.
                    do
                    {
                        System.Windows.Forms.Application.DoEvents();
                        if (RaiseJobLoop(MessageManager.MSG.Empty)) CancelAction(this);
                    }
                    while (m_Started == true);
                }
                mIsOnLoop = false;
            }

            // The accepted strings and the default value are cleared on every exit. A later Parse
            // therefore starts with no accepted values unless SetAcceptedStringValues is called
            // again.
            SetAcceptedStringValues(null,null);

            // Cancel takes priority over the other results. Success means the action ended through
            // FinishAction. Other means the action was not started when the loop was skipped and
            // was not cancelled.
            if (m_Cancelled) return StatusCode.Cancel;
            if (!m_Started) return StatusCode.Success;
            return StatusCode.Other;
        }


        /// <summary>
        /// Sets the sucess state of the <see cref="BaseAction"/>. 
        /// <see cref="BaseAction"/> calls this method after it has completed its task.
        /// </summary>
        public virtual void FinishAction(BaseAction Action)
        {
            // The guards make Finish and Cancel mutually exclusive and idempotent. Only the first
            // of them, and only while started, hides, ends and raises its event.
            if (!IsStarted) return;
            if (m_Cancelled == true) return;
            // The per-action osnap override is reset only on finish. A cancelled action keeps its
            // OsnapOverrideMode.
            mOsnapOverrideMode = OsnapMode.NONE;
            Hide();
            m_Cancelled = false;
            // End runs before OnFinish is raised. Handlers see IsStarted false, and the temporary
            // osnaps and the object-snap source are already cleared.
            End();
            RaiseOnFinishAction(Action);
        }


        /// <summary>
        /// Cancels the <see cref="BaseAction"/>. <see cref="BaseAction"/> calls this method after it has completed its task.
        /// </summary>
        public virtual void CancelAction(BaseAction Action)
        {
            if (!IsStarted) return;
            if (m_Cancelled == true) return;
            // Hide runs before m_Cancelled is set and before End. OnHide handlers therefore still
            // see the action as started and not cancelled.
            Hide();
            m_Cancelled = true;
            End();
            RaiseOnCancelAction(Action);
        }

        /// <summary>
        /// The first apparent-intersection osnap is latched as mApparentEntity and the candidate
        /// list is emptied. The next pick can then look for the second entity. Once the value is
        /// set, later calls return false.
        /// </summary>
        internal bool UpdateApparentEntity()
        {
            if (mApparentEntity == null && HasOsnapPoint && CurrentOsnap != null && CurrentOsnap.ObjectSnap != null && CurrentOsnap.Mode == OsnapMode.APPARENTINT)
            {
                mApparentEntity = CurrentOsnap;
                osnapPoints.RemoveAll();
                return true;
            }
            return false;
        }

        /// <summary>
        /// draws in user world coordinate system rectangle.
        /// </summary>
        protected void drawrect(double picksize)
        {
            if (MouseLocation == null) return;
            picksize /= 2;
            gPoint pnt = this.Render.WorldToView(MouseLocation);
            grPLine rect = new grPLine();
            rect.Points.Add(new gPoint(pnt.x - picksize, pnt.y - picksize, 0.0));
            rect.Points.Add(new gPoint(pnt.x + picksize, pnt.y - picksize, 0.0));
            rect.Points.Add(new gPoint(pnt.x + picksize, pnt.y + picksize, 0.0));
            rect.Points.Add(new gPoint(pnt.x - picksize, pnt.y + picksize, 0.0));
            rect.Points.Add(new gPoint(pnt.x - picksize, pnt.y - picksize, 0.0));
            Render.PushPenstyle(Render.GlobalProperties.CursorPickColor, true);
            Render.PushToViewMatrix();
            rect.Draw(this.Render);
            Render.PopMatrix();
            Render.PopPenstyle();
        }

        protected bool IsPerspectiveOn { get { return Render != null && Render.ControlRender != null && Render.ControlRender.ActiveRender != null && Render.ControlRender.ActiveRender.IsPerspectiveModeOn; } }

        public virtual void DrawAxis()
        {
            if (!Render.GlobalProperties.ShowCursor) return;
            if (MouseLocation == null) return;

            // For non-startup selection actions, the axis cross is hidden when the visibility
            // setting requests it.
            if (!IsStartUpAction && Render.GlobalProperties.AxisVisibility == vdRenderGlobalProperties.AxisVisibilityFlag.HideOnSelectActions && (this.ValueTypeProp & valueType.OBJECTSELECT) == valueType.OBJECTSELECT) return;
            // Breaking on messages is switched off while the cursor is drawn and restored
            // afterwards. This keeps the crosshair from being drawn only in part.
            MessageManager.BreakMessageMethod originalbmd = Render.BreakOnMessage;
            Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
            Render.PushPenstyle(Render.GlobalProperties.CursorAxisColor, true);

            // In perspective the cross is drawn directly in pixels at the GDI location, and ortho
            // alignment is not applied.
            if (IsPerspectiveOn)
            {//draw cross position,orthomode not supported.
                this.Render.DrawGdiLine(GdiMouseLocation.X - Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0, GdiMouseLocation.X + Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0);
                this.Render.DrawGdiLine(GdiMouseLocation.X, GdiMouseLocation.Y - Render.GlobalProperties.AxisSizeScaled, 0, GdiMouseLocation.X, GdiMouseLocation.Y + Render.GlobalProperties.AxisSizeScaled, 0);
            }
            else
            {
                gPoint pt = MouseLocation;
                double crossSize = Render.GlobalProperties.AxisSizeScaled * this.Render.PixelSize;
                Matrix world2user = RaiseOnWorldToUserMatrix();
                Matrix againMat = world2user.GetInvertion();
                pt = world2user.Transform(pt);
                Render.PushMatrix(againMat);
                // These are the default axes: vertical at π/2 and horizontal at 0. In isometric
                // snap styles the axes use π/6 and 5π/6 instead, depending on the iso plane.
                double secondAngle = 1.5707963267948;
                double firstAngle = 0.0;
                if (Render.SnapStyle != vdRender.VdConstSnapStyle.Standard)
                {
                    switch (Render.SnapIso)
                    {
                        case vdRender.VdConstSnapIso.IsoLEFT: secondAngle = 1.5707963267948; firstAngle = 2.6179938779914; break;
                        case vdRender.VdConstSnapIso.IsoTOP: secondAngle = 0.5235987755983; firstAngle = 2.6179938779914; break;
                        case vdRender.VdConstSnapIso.IsoRIGHT: secondAngle = 1.5707963267948; firstAngle = 0.5235987755983; break;
                        default: secondAngle = 0.5235987755983; firstAngle = 2.6179938779914; break;
                    }
                }
                secondAngle += Render.SnapAngle;
                firstAngle += Render.SnapAngle;

                Vector verticalVector = new Vector(secondAngle), horizVector = new Vector(firstAngle);
                Render.CurrentMatrix.TransformVector(verticalVector, false); Render.CurrentMatrix.TransformVector(horizVector, false);
                // Each half-length is divided by the transformed length of its direction. This
                // keeps the arms at AxisSizeScaled pixels even when the user matrix scales them.
                gPoint W = gPoint.Polar(pt, firstAngle + 3.1415926535898, crossSize / horizVector.Length), E = gPoint.Polar(pt, firstAngle, crossSize / horizVector.Length);
                gPoint N = gPoint.Polar(pt, secondAngle + 3.1415926535898, crossSize / verticalVector.Length), S = gPoint.Polar(pt, secondAngle, crossSize / verticalVector.Length);
                Render.PixelLineDraw(Render.World2Pixelmatrix.projectTransform(N), Render.World2Pixelmatrix.projectTransform(S));
                Render.PixelLineDraw(Render.World2Pixelmatrix.projectTransform(W), Render.World2Pixelmatrix.projectTransform(E));
                Render.PopMatrix();

            }
            Render.PopPenstyle();
            Render.BreakOnMessage = originalbmd;
        }

        public virtual void DrawPick()
        {
            if (!Render.GlobalProperties.ShowCursor) return;
            // The pick box is hidden for point actions when the visibility flag asks for that.
            // Object-selection actions always show it.
            if (Render.GlobalProperties.PickBoxVisibility == vdRenderGlobalProperties.PickBoxVisibilityFlag.HideOnPointActions && (this.ValueTypeProp & valueType.OBJECTSELECT) != valueType.OBJECTSELECT) return;
            MessageManager.BreakMessageMethod originalbmd = Render.BreakOnMessage;
            Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
            Render.PushPenstyle(Render.GlobalProperties.CursorPickColor, true);

            if (IsPerspectiveOn)
            {//draw cross position,orthomode not supported.
                Render.DrawGdiBox(GdiMouseLocation, Render.GlobalProperties.PickSizeScaled);
            }
            else
            {
                Render.DrawGdiBox(Render.World2Pixelmatrix.Transform2GDIPoint(MouseLocation), Render.GlobalProperties.PickSizeScaled);
            }

            Render.PopPenstyle();
            Render.BreakOnMessage = originalbmd;
        }


        protected void DrawCross(gPoint pt)
        {
            if (pt == null) return;

            MessageManager.BreakMessageMethod originalbmd = Render.BreakOnMessage;
            Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
            double crossSize = Render.GlobalProperties.CrossSizeScaled * this.Render.PixelSize;
            Render.PushPenstyle(Render.GlobalProperties.ReferenceCrossColor, true);
            if (IsPerspectiveOn)
            {
                this.Render.DrawGdiLine(GdiMouseLocation.X - Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0, GdiMouseLocation.X + Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0);
                this.Render.DrawGdiLine(GdiMouseLocation.X, GdiMouseLocation.Y - Render.GlobalProperties.AxisSizeScaled, 0, GdiMouseLocation.X, GdiMouseLocation.Y + Render.GlobalProperties.AxisSizeScaled, 0);
            }
            else
            {
                gPoint refrpt = this.Render.WorldToView(pt);
                Render.PixelLineDraw(this.Render.View2PixelMatrix.projectTransform(new gPoint(refrpt.x - crossSize, refrpt.y, refrpt.z)), Render.View2PixelMatrix.projectTransform(new gPoint(refrpt.x + crossSize, refrpt.y, refrpt.z)));
                Render.PixelLineDraw(this.Render.View2PixelMatrix.projectTransform(new gPoint(refrpt.x, refrpt.y - crossSize, refrpt.z)), Render.View2PixelMatrix.projectTransform(new gPoint(refrpt.x, refrpt.y + crossSize, refrpt.z)));
            }
            Render.PopPenstyle();
            Render.BreakOnMessage = originalbmd;
        }


        #region BaseActionMouseEventArgs Class

        /// <summary>
        /// Represents a mouse events args for the <see cref="BaseAction"/> mouse events.
        /// </summary>
        public class BaseActionMouseEventArgs : EventArgs
        {
            int pos;

            private vdRender.DrawStatus mEntityDrawStatus = vdRender.DrawStatus.Failed;

            bool mIsIdle;
            BaseAction mSender;
            MiviTro.Render.RenderSelect.RenterSelectObjectArray? mPickItems;

            private System.Windows.Forms.MouseEventArgs mMouseArgs = new MouseEventArgs(MouseButtons.None, 0, 0, 0, 0);

            /// <summary>
            /// Returns true if the mouse is on idle state.
            /// Can be called only from <see cref="BaseAction.OnTimerIdle"/> event.
            /// Ruturns false if the parameter from OnMouseMove.
            /// </summary>
            /// <remarks>
            ///   <para>
            ///     The BaseAction Mouse events are called in following ways:
            ///   </para>
            ///   <para>
            ///     1)Every mouse move <see cref="BaseAction.OnMouseMove"/> event is raised.
            ///   </para>
            ///   <para>
            ///     2)If media is on idle state and the mouse is over the view port <see cref="BaseAction.OnTimerIdle"/> event is raised.
            ///   </para>
            ///   <para>
            ///     3)Every mouse down/up <see cref="BaseAction.OnMouseDown"></see> / <see cref="BaseAction.OnMouseUp"/> events are raised.
            ///   </para>
            ///   <para>
            ///     4)Every mouse wheel event is raised: <see cref="BaseAction.OnIdle"/>.
            ///   </para>
            /// </remarks>
            public bool IsIdle => mIsIdle;

          

            /// <summary>
            /// Gets the mouse over <see cref="RenderSelect.RenterSelectObjectArray"/> on view port.
            /// </summary>
            public MiviTro.Render.RenderSelect.RenterSelectObjectArray? SelectedEntities => mPickItems;

            /// <summary>
            /// Returns the inner entity tree <see cref="MiviTro.Render.RenderSelect.RenterSelectObject"/> that is on cursor position.
            /// Use this field to get the inner most entity.
            /// Use the <see cref="MiviTro.Render.RenderSelect.RenterSelectObject.Outer"/>  method to get the outer most entity.
            /// </summary>
            public MiviTro.Render.RenderSelect.RenterSelectObject? InnerEntityTree
            {
                get
                {
                    // The preview index is normalised modulo the entity count, so negative steps
                    // wrap around. With 3 entities, pos -1 becomes 2.
                    if (mPickItems == null) return null;
                    int count = mPickItems.Count;
                    if (count == 0) return null;
                    if (pos != 0) pos = pos % count;
                    else pos = 0;
                    if (pos < 0) pos += count;
                    return mPickItems[pos];
                }
            }

            internal void ClrearPos()
            {
                pos = 0;
            }

            /// <summary>
            /// A step repeats in the same direction until the outer entity changes. If every entity
            /// has the same outer entity, it stops after count extra steps.
            /// </summary>
            internal void AddPos(int ipos)
            {
                if (mPickItems != null)
                {
                    object lastEnt = this.MouseOverEntity;
                    int count = mPickItems.Count;
                    pos += ipos;
                    if (lastEnt != null && count > 1)
                    {
                        int index = 0;
                        while (this.MouseOverEntity == lastEnt)
                        {
                            if (index == count) return;
                            pos += ipos;
                            index++;
                        }
                    }
                }
                else pos = 0;
            }

            internal BaseActionMouseEventArgs(BaseAction action)
            {
                mSender = action;
            }

            public void SelectActionMouseOverEntity(MiviTro.Render.RenderSelect.RenterSelectObjectArray? items)
            {
                // The previous pick list is emptied when it is replaced by a different one. A null
                // list also resets the position and the draw status.
                if (mPickItems != null && mPickItems != items) mPickItems.RemoveAll();
                mPickItems = items;
                if (mPickItems == null) { Clear(); return; }
                ClrearPos();
            }

            /// <summary>
            /// Gets the native <see cref="MouseEventArgs"/>.
            /// The mouse cordinates are <see cref="Control.PointToClient"/>.
            /// </summary>
            public MouseEventArgs MouseArgs => mMouseArgs;

            /// <summary>
            /// Gets the container sender object <see cref="ActionWrapperRender "/> interface.
            /// </summary>
            public BaseAction Sender => mSender;

            /// <summary>
            /// Gets the mouse over entity at the cursor position.
            /// </summary>
            public object? MouseOverEntity
            {
                get
                {
                    MiviTro.Render.RenderSelect.RenterSelectObject? tree = InnerEntityTree;
                    if (tree == null) return null;
                    return tree.Outer();
                }
            }

            /// <summary>
            /// Gets or sets the entity mouse draw status, internal Use only.
            /// </summary>
            public vdRender.DrawStatus EntityDrawStatus
            {
                get { return mEntityDrawStatus; }
                set { mEntityDrawStatus = value; }
            }

            internal void SetMouseArgs(MouseEventArgs args)
            {
                SetMouseArgs(args, false);
            }

            internal void SetMouseArgs(MouseEventArgs args, bool isIdle)
            {
                mIsIdle = isIdle;
                if (Sender != null)
                {
                    Point convertedPoint = new Point(args.X, args.Y);
                    // A new MouseEventArgs is built from the incoming one. The stored args keep
                    // the client coordinates of the incoming event.
                    mMouseArgs = new MouseEventArgs(args.Button, args.Clicks, convertedPoint.X, convertedPoint.Y, args.Delta);

                }
                else mMouseArgs = args;
            }

            internal void SetStatus(vdRender.DrawStatus status)
            {
                EntityDrawStatus = status;

            }

            internal void Clear()
            {
                ClrearPos();
                mPickItems = null;
                EntityDrawStatus = vdRender.DrawStatus.Failed;
            }
        };

        #endregion BaseActionMouseEventArgs Class

        #region Delegates

        public delegate void ActionCancel(BaseAction theAction);

        public delegate void ActionDraw(BaseAction theAction, bool isHideMode, ref bool cancel);

        public delegate void ActionDrawAfter(BaseAction theAction, bool isHideMode);

        public delegate void ActionEnd(BaseAction theAction);

        public delegate void ActionFinish(BaseAction theAction);

        public delegate void ActionMouseEventHandler(BaseActionMouseEventArgs args);

        public delegate void ActionScreenPaint(BaseAction theAction);

        public delegate void ActionStart(BaseAction theAction);

        public delegate void DrawOsnapsEventHandler(BaseAction theAction, OsnapMode mode, vdRender render, ref bool cancel);

        public enum FilterPointValue
        {
            FILTERPOINT_X = 256,
            FILTERPOINT_Y = 512,
            FILTERPOINT_Z = 1024,
            FILTERPOINT_XY = 2048,
            FILTERPOINT_XZ = 4096,
            FILTERPOINT_YZ = 8192,
        }

        [Flags]
        public enum FixPointLocationEnum
        {
            None = 0,
            OthoMode = 1,
            PolarTrack = 2,
            All = OthoMode | PolarTrack
        }

        public delegate void JobLoopEventHandler(BaseAction theAction, ref bool cancel);

        public delegate void JobLoopExEventHandler(BaseAction theAction, MessageManager.MSG msg, ref bool cancel);

        public delegate void OnGetFixPositionEventHandler(BaseAction theAction, ref Point gdiMouseLocation, ref gPoint mouseLocation, ref gPoint orthoPoint);

        public delegate void OnHideEventHandler(BaseAction theAction);

        public delegate void OnShowEventHandler(BaseAction theAction);

        public delegate void WorldToUserMatrix(BaseAction theAction, ref Matrix world2user);

        #endregion Delegates

        #region valueType enum

        /// <summary>
        /// Represents a BaseAction valueType. 
        /// </summary>
        [ComVisible(true), Flags]
        public enum valueType
        {
            /// <summary>
            /// Represents the no value type.
            /// </summary>
            DEFAULT = 0,

            /// <summary>
            /// Represents a 3d point.
            /// </summary>
            POINT = 1,

            /// <summary>
            /// Represents a 3d point.
            /// Works as single point, but shows a rubberband line from center of view port to cursor
            /// </summary>
            REFPOINT = 2,

            /// <summary>
            /// Represents a double value.
            /// </summary>
            DOUBLE = 4,

            /// <summary>
            /// Represents an integer value.
            /// </summary>
            INTEGER = 8,

            /// <summary>
            /// Represents a string value.
            /// </summary>
            STRING = 16,
            /// <summary>
            /// Represents a double value and shows distance from center.
            /// </summary>
            DISTANCE = 32,

            /// <summary>
            /// Represents a double value and shows angle from center.
            /// </summary>
            ANGLE = 64,

            /// <summary>
            /// Accepts a single hit test.
            /// </summary>
            OBJECTSELECT = 128,

            /// <summary>
            /// This valuetype will run even if no document is present.
            /// This valuetype will run even if the document has no entities present.
            /// </summary>
            STARTUP = 256,

            /// <summary>
            /// Sames as singleselect, but accept multiple selections.
            /// </summary>
            MULTIOBJECTSELECT = 128 | 512,

            HOLDKEYANDMOUSEINPUT = 1024,

            /// <summary>
            /// Waits on an OnTimeOn event.
            /// Events doesn't raised and MiviTro application locks.
            /// The application will be responsible to Invoke Application.DoEvents.
            /// </summary>
            LOCKTIMER = 2048,

           
            /// <summary>
            /// Not used !.Behaviour of MiviTro Rendering for perspective purposes.
            /// <see cref="vdFramedControl.PerspectiveFocalLenght"/>.
            /// </summary>
            SUPPORT_PERSPECTIVEMOD = 4096,

            /// <summary>
            /// Ignores OSNAPS.
            /// </summary>
            IGNORE_OSNAPS = 8192,

            REFPOINTDISTANCE = REFPOINT | DISTANCE,
            REFPOINTANGLE = REFPOINT | ANGLE,

            FILTERPOINT_X = 0x100,
            FILTERPOINT_Y = 0x200,
            FILTERPOINT_Z = 0x400,
            FILTERPOINT_XY = 2048,
            FILTERPOINT_XZ = 4096,
            FILTERPOINT_YZ = 8192,
        }
        #endregion
    }
}
