using System;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Render;
using MiviTro.DrawElements;
using MiviTro.WinMessages;
using MiviTro.Professional.Actions;
using System.Drawing;
using System.Windows.Forms;

using System.Security.Permissions;
using System.Runtime.InteropServices;

namespace MiviTro.Actions
{
    /// <summary>
    /// Abstract class that represents a miviTro user action.
    /// It provides methods that raise action events, Draw actions axis and all inptics logic of miviTro.
    /// It is designed to work with GDI + Surface, so any developer can write his onw Action implementation and use it on either miviTro.NET,
    /// Utilities or Professional UI.
    /// </summary>	
    [
    ClassInterface(ClassInterfaceType.None), Guid("D9438708-F873-41b1-A381-CCD3D05E8A63"),
        ComVisible(true), ComDefaultInterface(typeof(IBaseAction))
    ]
    [UIPermission(SecurityAction.Assert, Window = UIPermissionWindow.AllWindows)]

    public abstract class BaseAction : BaseObject, IBaseAction
    {
        #region ActionCancel Delegates
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> Cancel a new <see cref="BaseAction">BaseAction</see>.
        /// </summary>
        public delegate void ActionCancel(BaseAction theAction);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> position real-time draw .
        /// </summary>
        public delegate void ActionDraw(BaseAction theAction, bool isHideMode, ref bool cancel);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> position real-time draw .
        /// </summary>
        public delegate void ActionDrawAfter(BaseAction theAction, bool isHideMode);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> End.
        /// </summary>
        public delegate void ActionEnd(BaseAction theAction);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> Finish a new <see cref="BaseAction">BaseAction</see>.
        /// </summary>
        public delegate void ActionFinish(BaseAction theAction);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> MouseMove a new <see cref="BaseAction">BaseAction</see>.
        /// </summary>
        public delegate void ActionMouseEventHandler(BaseAction.BaseActionMouseEventArgs args);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> ScreenPaint a new <see cref="BaseAction">BaseAction</see>.
        /// </summary>
        public delegate void ActionScreenPaint(BaseAction theAction);
        /// <summary>
        ///  Declares a new delegate used for <see cref="BaseAction">BaseAction</see> Start a new <see cref="BaseAction">BaseAction</see>.
        /// </summary>
        public delegate void ActionStart(BaseAction theAction);
        /// <summary>
        ///Declares a delegate for draw custom graphcis for this action
        /// <param name="theAction">The current action</param>
        /// <param name="mode">the current mode for osnap drawing</param>
        /// <param name="render">the render to paint into</param>
        /// <param name="cancel">if set to true, vectodraw will not draw any more objects of this action</param>
        /// </summary>
        public delegate void DrawOsnapsEventHandler(BaseAction theAction, OsnapMode mode, vdRender render, ref bool cancel);
        /// <summary>
        /// Declares a new delegate used for <see cref="BaseAction">BaseAction</see> idleloop.
        /// </summary>
        public delegate void JobLoopEventHandler(BaseAction theAction, ref bool cancel);
        /// <summary>
        /// Declares a new delegate used for <see cref="BaseAction">BaseAction</see> idleloop.
        /// </summary>
        public delegate void JobLoopExEventHandler(BaseAction theAction, MiviTro.WinMessages.MessageManager.MSG msg, ref bool cancel);

        /// <summary>
        /// Declares a new delegate for use with the BaseAction.OnGetFixPosition
        /// </summary>
        public delegate void OnGetFixPositionEventHandler(BaseAction theAction, ref Point gdiMouseLocation, ref gPoint mouseLocation, ref gPoint orthoPoint);
        /// <summary>
        /// Declares a new delegate used for <see cref="BaseAction">BaseAction</see> hide.
        /// </summary>
        public delegate void OnHideEventHandler(BaseAction theAction);
        /// <summary>
        /// Declares a new delegate used for <see cref="BaseAction">BaseAction</see> show.
        /// </summary>
        public delegate void OnShowEventHandler(BaseAction theAction);
        /// <summary>
        /// Declares a new delegate used for <see cref="BaseAction">BaseAction</see> Converting GDI mouse to -  orthoMouse.
        /// </summary>
        public delegate void WorldToUserMatrix(BaseAction theAction, ref Matrix world2user);
        #endregion

        /// <summary>
        /// Displays flags to be used with <see cref="BaseAction">BaseAction</see> callbacks.
        /// </summary>	
        [Flags, ComVisible(true)]
        public enum valueType
        {
            /// <summary>
            /// none.
            /// </summary>
            DEFAULT = 0,
            /// <summary>
            /// Returns value of point type.
            /// </summary>
            POINT = 1,
            /// <summary>
            /// Sets as reference point value of point type.
            /// </summary>
            REFPOINT = 2,
            /// <summary>
            /// Returns value of double type.
            /// </summary>
            DOUBLE = 4,
            /// <summary>
            /// Returns value of integer type
            /// </summary>
            INTEGER = 8,
            /// <summary>
            /// Returns value of string type.
            /// </summary>
            STRING = 16,
            /// <summary>
            /// Returns value of a distance type.
            /// </summary>
            DISTANCE = 32,
            /// <summary>
            /// Returns value of a angle type.
            /// </summary>
            ANGLE = 64,
            /// <summary>
            /// Returns value of vdObject type, means that an object should be selected.
            /// </summary>
            OBJECTSELECT = 128,
            /// <summary>
            /// Valid only for <see cref="Commands.CommandAction">CommandAction</see>, declares startup commands,
            /// a CommandAction.ValueType should has this Value Type or <see cref="valueType.DEFAULT">valueType.DEFAULT</see>.
            /// </summary>
            STARTUP = 256,
            /// <summary>
            /// Returns a collection of vdObject type.
            /// </summary>
            MULTIOBJECTSELECT = 128 | 512,
            /// <summary>
            /// Disables keys and mouse inputs for user commands. It is designed for real-Time-Actions
            /// that need hole the Action inputs and let developer to use them with own code.
            /// Activation of that value type on an Action, disables rendering of cursor watcher, depending of Action's design and implementation.
            /// </summary>
            HOLDKEYANDMOUSEINPUT = 1 << 10,//1024,
            /// <summary>
            /// This flag is used at action mouse move and is used to push a timer to evaluate function in short intervals 
            /// </summary>
            LOCKTIMER = 1 << 11, //2048
            /// <summary>
            /// This flag is used by actions on PointDraw so they support inserting points in perspective mode
            /// </summary>
            SUPPORT_PERSPECTIVEMOD = 1 << 12, //4096
            /// <summary>
            /// this flag instructs Action and osnapTrackingList to ignore osnapable or trackable entities
            /// </summary>
            IGNORE_OSNAPS = 1 << 13, //8192

            /// <summary>
            /// This value is 2 + 32 = 34, so flag tests for REFPOINT or for DISTANCE both match it.
            /// </summary>
            REFPOINTDISTANCE = REFPOINT + DISTANCE,
            REFPOINTANGLE = REFPOINT + ANGLE,

            FILTERPOINT_X = 0x100,
            FILTERPOINT_Y = 0x200,
            FILTERPOINT_Z = 0x400,
            FILTERPOINT_XY = 0x800,
            FILTERPOINT_XZ = 0x1000,
            FILTERPOINT_YZ = 0x2000
        }

        #region private members

        /// <summary>
        /// Flag that enable or disable mouse move and draw response events.
        /// </summary>
        protected bool m_Visible;

        private ActionWrapperRender mRender;

        private object mOwner;

        private OsnapTrackingList mOsnapTrackingList = new OsnapTrackingList((int)OsnapTrakingMarksMarksCount);

        #endregion
        #region Event declarations

        /// <summary>
        /// Occurs when mouse leaves action area.
        /// </summary>
        public event ActionMouseEventHandler OnMouseLeave = null;

        /// <summary>
        /// Occurs when mouse enters action area.
        /// </summary>
        public event ActionMouseEventHandler OnMouseEnter = null;

        /// <summary> 
        /// Occurs when mouse moves inside action area.
        /// </summary>
        public event ActionMouseEventHandler OnMouseMove = null;

        /// <summary>
        /// Occurs when mouse down clicked inside action area.
        /// </summary>
        public event ActionMouseEventHandler OnMouseDown = null;

        /// <summary>
        /// Occurs when mouse up clicked inside action area.
        /// </summary>
        public event ActionMouseEventHandler OnMouseUp = null;

        /// <summary>
        /// Occurs when mouse double clicked inside action area.
        /// </summary>
        public event ActionMouseEventHandler OnMouseDoubleClick = null;

        /// <summary>
        /// Occurs when the action is idle.
        /// </summary>
        public event ActionMouseEventHandler OnTimerIdle = null;

        /// <summary>
        /// Occurs to provide user to WorldMatrdix.
        /// </summary>
        public event WorldToUserMatrix OnWorldToUserMatrix = null;

        /// <summary>
        /// Occurs when action Cancel.
        /// </summary>
        public event ActionCancel OnCancel = null;

        /// <summary>
        /// Occurs when action Finish.
        /// </summary>
        public event ActionFinish OnFinish = null;

        /// <summary>
		/// Occurs to provide user to draw real-time around the current position.
		/// </summary>
		public event ActionDraw OnDraw = null;

        /// <summary>
        /// Occurs to provide user to draw real-time around the current position.
        /// </summary>
        public event ActionDrawAfter OnDrawAfter = null;

        /// <summary>
        /// This event occurs when BaseAction paints Snap marks.
        /// </summary>
        public event DrawOsnapsEventHandler OnDrawOsnaps = null;

        /// <summary>
        /// Occurs when BaseAction requires to get fix positions.
        /// </summary>
		public event OnGetFixPositionEventHandler OnGetFixPosition = null;

        /// <summary>
        /// Occurs when action Show.
        /// </summary>
        public event OnShowEventHandler OnShow = null;

        /// <summary>
        /// Occurs when action Hide.
        /// </summary>
        public event OnHideEventHandler OnHide = null;

        /// <summary>
        /// Occurs when action Idle loop.
        /// </summary>
        public event JobLoopEventHandler OnJobLoop = null;

        /// <summary>
        /// Occurs when action Idle loop.
        /// </summary>
        public event JobLoopExEventHandler OnJobLoopEx = null;
        #endregion

        #region static controll
        /// <summary>
        /// This method is used to set the cursor after trying to find the appropriate control and that it exists, if cursor is null, this function has no effect
        /// </summary>
        /// <param name="control">the control this cursor is refering to</param>
        /// <param name="cursor">the new cursor</param>
        public static void SetControlWindowCursor(Control control, Cursor cursor)
        {
            if (control == null || cursor == null)
                return;

            control.Cursor = cursor;

        }

        /// <summary>
        /// this method is used to get the cursor of the supplied control, if control is null then null is returned
        /// </summary>
        /// <param name="control">the control to get the cursor from</param>
        /// <returns>the cursor</returns>
        public static Cursor GetControlWindowCursor(Control control)
        {
            if (control == null)
                return null;

            return control.Cursor;
        }

        #endregion
        /// <summary>
        /// Gets or sets the owner of the Action.
        /// </summary>
        public virtual object Owner
        {
            get
            {
                // With no owner set, the action is its own owner, so Owner casts such as
                // IHasDocument fall back to the action itself.
                if (mOwner == null)
                    return this;
                return mOwner;
            }
            set
            {
                mOwner = value;
            }
        }

        public override void Dispose() { }


        /// <summary>
        /// Gets or sets if the DoEvents should be intercepted and do the same with win32 API.
        /// </summary>
        private static bool mDoEventsWithWin32API = true;


        /// <summary>
        /// Gets or sets the osnap cross points add magnetic force value.
        /// </summary>
        private static OsnapPoints.OsnapCrossPointsAddenum mOsnapCrossPointsAddvalue = OsnapPoints.OsnapCrossPointsAddenum.DEFAULT_ALL;
        /// <summary>
        /// Gets or sets the mouse logic for action.
        /// It declares the mouse clicks access needed for action.
        /// SingleClick  - Any single click after teh lastone on action definition, will be taken as action point.
        /// DoubleClick           - Any ap least two clicks are required for taking action point.
        /// SingleClickChange     - Let take any action point with single click, but not allows consecutive points to be the same (DX==DY==DZ==0), Default Behavior
        /// TouchScreen           - This flag is used to disable the mouseDown events and finilize the points one the MOUSEUP is raised.
        /// SingleClkActionPoint  - this flag enables action points to be taken via a single click instead of double no matter if an osnap is available
        /// </summary>
        private static MouseLogicActionEnum mMouseLogic = MouseLogicActionEnum.Default;

        /// <summary>
        /// This flag restricts points to be accepted by current action.
        /// It is designed to constraint X or Y or Z values, so its Action know how 
        /// to act in some small cases such as real time for perpedicular etc.
        /// With the actual release only actions FilterPoint.
        /// </summary>
        protected BaseAction.FixPointLocationEnum mFixPointLocation = FixPointLocationEnum.All;

        private static AcceptedPointsFlag mAcceptedPoints = AcceptedPointsFlag.All;

        private gPoint mReferencePoint = null;

        private gPoint mMouseLocation = null;

        private Point mGdiMouseLocation;

        /// <summary>
        /// Store the current temporary osnap points for the current rendering.
        /// </summary>
        private vdTemporaryOsnapPoints mTemporaryOsnaps = new vdTemporaryOsnapPoints((int)OsnapCrossMarksCount);

        /// <summary>
        /// Gets the initial osnap Marks count.
        /// </summary>
        public static uint OsnapCrossMarksCount = 20;

        /// <summary>
        /// Gets the initial vdOsnapTrackingList real-time paint marks count.
        /// </summary>
        public static uint OsnapTrakingMarksMarksCount = 20;

        /// <summary>
        /// Gets the initial osnap extension paint marks count
        /// </summary>
        public static uint OsnapExtensionMarksCount = 20;

        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        private ValuePointCoordinateSystem mValuePointCS;

        /// <summary>
        /// Defined the Operation modifier keys.
        /// </summary>
        public static ModifierKeys OsnapMarksClearKey = ModifierKeys.CONTROL | ModifierKeys.SHIFT;

        private OsnapPoints mOsnapPoints;

        private double mParalleAngle = -1;

        ///<summary>
        /// Gets or sets the key to be used for locking osnap points, default is Shift
        ///</summary>
        public static ModifierKeys ExtensionLockKey = ModifierKeys.SHIFT;

        private vdTemporaryOsnapPoints mExtensionMarks = new vdTemporaryOsnapPoints((int)OsnapExtensionMarksCount);

        private OsnapPoint mApparentEntity = null;

        /// <summary>
        /// Flag that enable or disable mouse move and draw response events.
        /// </summary>
        private bool mFreezeEvents;

        protected bool mIsParsed;

        private gPoint mOrthoPoint = new gPoint();

        protected object mUserValue;

        /// <summary>
        /// Gets or sets value type for <see cref="BaseAction">BaseAction</see>.
        /// </summary>
        private valueType mValueType;

        /// <summary>
        /// Gets or sets user definded strings that accepts as input to action.
        /// </summary>
        private string[] mUserStrings = null;

        /// <summary>
        /// Gets or sets the action Default Value.
        /// </summary>
        protected object mDefaultValue;

        /// <summary>
        /// The current world2user matrix.
        /// </summary>
        private Matrix mWorld2UserMatrix = new Matrix();

        private bool mIsPolarTrackOn = false;
        private bool mIsOrthoPointFixed = false;

        private OsnapMode mOsnapOverrideMode = OsnapMode.NONE;

        private int mOsnapPos = 0;

        private bool mOverrideHasPointZValue = false;

        /// <summary>
        /// occurs when an action doesnt use the render's commit/sleep function to update the visual itself, since all actions use RendererSharedPaintHandler
        /// the action activated (the last actoin) will be repainted, since this flag is true, the action visual is drawn with overriden is the following call
        /// CancelAction(s) called                      -> nothig special is done to do so, the normal finishaction code is called, the call to draw leads to the base class draw that sets this flag to true
        /// GetApparentExtension in PointDraw is called -> since this function has get, the flag is finally reset so right after this function ends, its ok to create an action like pointdrag
        /// other instances                             -> some actions, like the polyline use the begincommit in the actiondraw event, these actions are the ones using this flag except for the above case (hence the name could be misleading)
        /// </summary>
        private bool m_Started = false;

        private bool m_Cancelled = false;

        private bool mIsGripLocation = false;

        internal OsnapMode GetOsnapMode()
        {
            // An owner that has a document supplies the osnap mode. Otherwise the per-action
            // override is used.
            IHasDocument a = Owner as IHasDocument;
            if (a == null)
                return OsnapOverrideMode;

            return a.DocProperties.ActionOsnapMode(this);
        }
        #region ActionFlow variables
        private bool mIsActivated;
        private bool mIsFocused;
        private bool mIsOnLoop;
        private BaseActionMouseEventArgs mouseargs;
        private Cursor selectedCursor;
        private Cursor saveCursor;
        #endregion
        #region supported objects members

        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        private ISupportObjectSnaps mObjectSnap;
        #endregion
        /// <summary>
        /// set the object suported by objectsnaps 
        /// </summary>
        /// <param name="obj"></param>
        public void SetsupportObjectSnapObject(ISupportObjectSnaps obj)
        {
            mObjectSnap = obj;
        }

        public OsnapPoints TemporaryOsnaps
        {
            get { return mTemporaryOsnaps; }
        }
        /// <summary>
        /// cleares all temporary osnap points, tracking lines and reference pointst to exte extension
        /// </summary>
        public void ClearTemporaryOsnaps()
        {
            TemporaryOsnaps.RemoveAll();
            ExtensionMarks.RemoveAll();
            mOsnapTrackingList.Clear(true);
            LockOsnapExtension = null;
        }

        /// <summary>
        ///  Returns the current entity point in the world space.
        /// </summary>
        public OsnapPoint CurrentOsnap
        {
            get
            {
                OsnapPoint osAPt = null;
                if (osnapPoints != null && osnapPoints.Count > 0)
                {
                    // This getter also normalises mOsnapPos, which KeyDown moves up and down
                    // freely. With 3 osnap points, an index of 3 wraps to 0 and an index of -1
                    // wraps to 2.
                    if (mOsnapPos >= osnapPoints.Count)
                        mOsnapPos = 0;
                    if (mOsnapPos < 0)
                        mOsnapPos = osnapPoints.Count - 1;
                    osAPt = osnapPoints[mOsnapPos];
                }
                // An active tracking osnap always wins over the cycled point. The index is still
                // normalised first, so cycling stays consistent once tracking ends.
                if (mOsnapTrackingList.ActiveOsnap != null)
                    return mOsnapTrackingList.ActiveOsnap;

                return osAPt;
            }
        }
        private void AddTemporaryOsnap(OsnapPoint opt)
        {
            if (opt == null)
                return;

            // The osnap mode must lie fully inside the add mask. With mask END|MID, END is added,
            // but a mode carrying CEN as well is not.
            if (((int)opt.Mode & (int)OsnapCrossPointsAddvalue) != (int)opt.Mode)
                return;

            TemporaryOsnaps.AddItem(opt);
        }
        private void AddTemporaryOsnaps()
        {
            if (osnapPoints == null)
                return;

            foreach (OsnapPoint opt in osnapPoints)
            {
                AddTemporaryOsnap(opt);
            }
        }

        /// <summary>
        /// Gets or sets the osnap cross points add magnetic force value.
        /// </summary>
        public static OsnapPoints.OsnapCrossPointsAddenum OsnapCrossPointsAddvalue
        {
            get { return mOsnapCrossPointsAddvalue; }
            set { mOsnapCrossPointsAddvalue = value; }
        }

        static int mLastId = 0;
        readonly int mId = System.Threading.Interlocked.Increment(ref mLastId);
        /// <summary>
        /// A number that tells this action apart from every other action created in the program.
        /// </summary>
        public int Id
        {
            get { return mId; }
        }

        /// <summary>
        /// Gets or sets if this Action processes events or not
        /// </summary>
        public bool FreezeEvents
        {
            get { return mFreezeEvents; }
            set { mFreezeEvents = value; }
        }

        /// <summary>
        /// Gets or sets the points accepted by the actions.
        /// </summary>
        public static AcceptedPointsFlag AcceptedPoints
        {
            get { return mAcceptedPoints; }
            set { mAcceptedPoints = value; }
        }

        /// <summary>
        /// Gets or sets the mouse logic for action.
        /// It declares the mouse clicks access needed for action.
        /// SingleClick  - Any single click after teh lastone on action definition, will be taken as action point.
        /// DoubleClick           - Any ap least two clicks are required for taking action point.
        /// SingleClickChange     - Let take any action point with single click, but not allows consecutive points to be the same (DX==DY==DZ==0), Default Behavior
        /// TouchScreen           - This flag is used to disable the mouseDown events and finilize the points one the MOUSEUP is raised.
        /// </summary>
        public static MouseLogicActionEnum MouseLogic
        {
            get { return mMouseLogic; }
            set { mMouseLogic = value; }
        }
        /// <summary>
        /// checks if the touchScreen Flag is on in action mouselogic
        /// </summary>
        public static bool IsTouchScreen
        {
            get { return (MouseLogic & MouseLogicActionEnum.TouchScreen) == MouseLogicActionEnum.TouchScreen; }
        }
        /// <summary>
        /// Returns true if the following conditions are match :
        /// the action single click action point flag is on, 
        /// and either the action does not support osnaps or its osnap mode is disabled or empty
        /// otherwise returns false
        /// </summary>
        internal bool IsSingleClkActionPoint
        {
            get
            {
                if ((MouseLogic & MouseLogicActionEnum.SingleClkActionPoint) != MouseLogicActionEnum.SingleClkActionPoint)
                    return false;

                // While osnaps are active, a single click takes the point only when the osnap mode
                // value is zero.
                if (SupportOsnaps && mObjectSnap != null && (mObjectSnap.osnapMode & OsnapMode.DISABLE) != OsnapMode.DISABLE)
                    return mObjectSnap.osnapMode.GetHashCode() == 0;

                return true;
            }
        }

        /// <summary>
        /// Gets or set the ortho point fixed mode. When it is setted to true, polar track will update reference point to the ortho point
        /// </summary>
        public bool IsPolarTrackOn
        {
            get { return mIsPolarTrackOn; }
            set { mIsPolarTrackOn = value; }
        }
        /// <summary>
        /// Gets or sets if ortho point is fixed, only makes sense when polar track is turned off
        /// </summary>
        public bool IsOrthoPointFixed
        {
            get { return mIsOrthoPointFixed; }
            set { mIsOrthoPointFixed = value; }
        }

        public string[] GetAcceptedStringValues()
        {
            if (mUserStrings == null)
                return null;
            // An empty array is reported as null, the same as no strings.
            if (mUserStrings.Length == 0)
                return null;

            string[] strs = new string[mUserStrings.Length];
            int pos = 0;
            foreach (string s in mUserStrings)
            {
                strs[pos] = new string(s.ToCharArray());
                pos++;
            }
            return strs;
        }

        public void SetAcceptedStringValues(string[] userStrings, object defaultValue)
        {
            mDefaultValue = defaultValue;
            mUserStrings = null;
            if (userStrings == null)
                return;

            mUserStrings = new string[userStrings.Length];
            int pos = 0;
            foreach (string s in userStrings)
            {
                // Strings are translated through the dictionary when they are set, so Parse
                // compares input against the translated text.
                mUserStrings[pos] = new string(GlobalizedDictionary.Dictionary[s].ToCharArray());
                pos++;
            }
        }

        public BaseActionMouseEventArgs MouseArgs
        {
            get { return mouseargs; }
        }
        /// <summary>
        /// Gets the entity under the mouse when the action selects objects.
        /// </summary>
        public object SelectedEntity
        {
            get
            {
                // MULTIOBJECTSELECT includes the OBJECTSELECT bit, so this test also passes for
                // multi-selection.
                if ((ValueTypeProp & valueType.OBJECTSELECT) == 0) return null;
                return mouseargs.MouseOverEntity;
            }
        }

        /// <summary>
        /// Gets the collection of selected entities
        /// </summary>
        public RenterSelectObjectArray SelectedEntities
        {
            get
            {
                // The pick list is also exposed to point actions that use osnaps, not only to
                // object selection.
                if (!SupportOsnaps && (ValueTypeProp & valueType.OBJECTSELECT) == 0)
                    return null;

                return mouseargs.SelectedEntities;
            }
        }
        /// <summary>
        /// Raises On Idle event.
        /// </summary>
        private bool RaiseJobLoop(MiviTro.WinMessages.MessageManager.MSG msg)
        {
            bool cancel = false;
            // Both job-loop handlers share one cancel flag. The Ex handler runs first, and either
            // one can set it.
            if (!FreezeEvents && OnJobLoopEx != null)
                OnJobLoopEx(this, msg, ref cancel);
            if (!FreezeEvents && OnJobLoop != null)
                OnJobLoop(this, ref cancel);

            return cancel;
        }
        /// <summary>
        /// Raises On GetFixPotision event :
        /// gdiMouseLocation will look if raose the new postion can be taken from here
        /// mouseLocation final location inside the control area
        /// mouselocation also works as an input to OnGetFix event where the current
        /// position is supplied to help suppliers brand new action points using 
        /// one that is already there as source
        /// </summary>
        /// <param name="gdiMouseLocation"></param>
        /// <param name="mouseLocation"></param>
        /// <param name="orthoPoint"></param>
        private void GetFixPosition(ref Point gdiMouseLocation, ref gPoint mouseLocation, ref gPoint orthoPoint)
        {
            if (!FreezeEvents && OnGetFixPosition != null)
                OnGetFixPosition(this, ref gdiMouseLocation, ref mouseLocation, ref orthoPoint);
        }
        /// <summary>
        /// Raises On Show Event.
        /// </summary>
        protected void RaiseOnShow()
        {
            if (!FreezeEvents && OnShow != null) OnShow(this);
        }
        /// <summary>
        /// Raises On Hide Event.
        /// </summary>
        protected void RaiseOnHide()
        {
            if (!FreezeEvents && OnHide != null) OnHide(this);
        }
        /// <summary>
        /// Raises the OnDrawOsnaps event.
        /// </summary>
        /// <param name="mode"></param>
        /// <param name="render"></param>
        protected bool RaiseOnDrawOsnaps(OsnapMode mode, vdRender render)
        {
            bool cancel = false;
            if (!FreezeEvents && OnDrawOsnaps != null)
                OnDrawOsnaps(this, mode, render, ref cancel);
            return cancel;
        }
        /// <summary>
        /// Raises On WorldToUserMatrix Event.
        /// </summary>
        public Matrix RaiseOnWorldToUserMatrix()
        {
            if (!FreezeEvents && OnWorldToUserMatrix != null)
                OnWorldToUserMatrix(this, ref mWorld2UserMatrix);
            return mWorld2UserMatrix;
        }

        protected virtual void OnFinishAction()
        {
        }
        /// <summary>
        /// Raises On Finish Event.
        /// </summary>
        /// <param name="Action"></param>
        protected void RaiseOnFinishAction(BaseAction Action)
        {
            if (!FreezeEvents && OnFinish != null) OnFinish(Action);
            // OnFinishAction runs even while events are frozen. Only the public event is
            // suppressed.
            OnFinishAction();
        }
        /// <summary>
        /// Raises On Cancel Event.
        /// </summary>
        /// <param name="Action"></param>
        protected void RaiseOnCancelAction(BaseAction Action)
        {
            if (!FreezeEvents && OnCancel != null) OnCancel(Action);
        }

        protected virtual void OnPositionChanged(gPoint newPosition)
        {
        }

        /// <summary>
        /// Raises the OnDrawAfter event and allows some actions to be drawn after paint.
        /// </summary>
        /// <param name="Action"></param>
        /// <param name="isHideMode"></param>
        protected void RaiseOnDrawAfterAction(BaseAction Action, bool isHideMode)
        {
            if (!FreezeEvents && OnDrawAfter != null) OnDrawAfter(Action, isHideMode);
        }

        /// <summary>
        /// Raises the OnDraw event.
        /// </summary>
        /// <param name="Action"></param>
        /// <param name="isHideMode"></param>
        /// <param name="cancel"></param>
        protected void RaiseOnDrawAction(BaseAction Action, bool isHideMode, ref bool cancel)
        {
            if (!FreezeEvents && OnDraw != null) OnDraw(Action, isHideMode, ref cancel);
        }

        /// <summary>
        /// Indicates if the action is shown on paint. Default is true
        /// </summary>
        public virtual bool ShowOnPaint
        {
            get { return true; }
        }

        /// <summary>
        /// Indicates if the key events are sent to the action. Default is true
        /// </summary>
        public virtual bool SendKeyEvents
        {
            get { return true; }
        }

        /// <summary>
        /// Indicates if the action takes the focus back when it is lost. Default is false
        /// </summary>
        public virtual bool KeepFocus
        {
            get { return false; }
        }

        /// <summary>
        /// Indicates if the action is cancelled when its control can not get the focus. Default is true
        /// </summary>
        public virtual bool CancelOnFocus
        {
            get { return true; }
        }

        /// <summary>
        /// Gets or sets the locations that are allowed to be used to fix the current point.
        /// Returns None while an osnap extension is locked.
        /// </summary>
        public BaseAction.FixPointLocationEnum FixPointLocation
        {
            get
            {
                // While an extension is locked, no ortho or polar fixing applies.
                if (LockOsnapExtension != null)
                    return FixPointLocationEnum.None;
                return mFixPointLocation;
            }
            set { mFixPointLocation = value; }
        }

        /// <summary>
        /// Gets the apparent intersection osnap kept by the action.
        /// </summary>
        public OsnapPoint ApparentEntity
        {
            get { return mApparentEntity; }
        }

        private void DrawTemporaryOsnap(OsnapPoint item, double size, Matrix curmat)
        {
            if (item.Mode == OsnapMode.EXTENSION)
            {
                ISegment seg = item.ObjectSnap as ISegment;
                if (seg == null)
                    return;
                gPoint st = seg.getStartPoint();
                gPoint et = seg.getEndPoint();
                // An extension mark is a cross at both ends of its segment, moved from segment ECS
                // through object space into the current matrix.
                Matrix mat = seg.ECSMatrix.GetInvertion() * item.Object2World * curmat;

                DrawTemporaryOsnapX(mat.Transform(st), size);
                DrawTemporaryOsnapX(mat.Transform(et), size);
                return;
            }
            DrawTemporaryOsnapX(curmat.Transform(item.GetPosition(OsnapPoint.PointCoordSystem.World)), size);
        }
        private void DrawTemporaryOsnapX(gPoint pt, double size)
        {
            Matrix m1 = new Matrix();

            m1.TranslateMatrix(pt.x, pt.y, pt.z);
            Render.PushMatrix(m1);
            Render.DrawLine(this, new gPoint(0, size, 0), new gPoint(0, -size, 0));
            Render.DrawLine(this, new gPoint(size, 0, 0), new gPoint(-size, 0, 0));
            Render.PopMatrix();
        }

        /// <summary>
        /// This pulls the cursor onto the current osnap when the osnap's pixel lies inside a square
        /// of OsnapSizeScaled pixels centred on the mouse. NEA and NEA_3D snaps never pull the
        /// cursor. It returns false when nothing changed, including when the osnap is already at
        /// the mouse pixel.
        /// </summary>
        private bool FixOsnapMouseLocation()
        {

            if (!HasOsnapPoint)
                return false;

            if ((CurrentOsnap.Mode & (OsnapMode.NEA | OsnapMode.NEA_3D)) != 0)
                return false;
            gPoint wop = OsnapOrthoMouseLocation;
            Point pop = Render.World2Pixelmatrix.Transform2GDIPoint(wop);
            Point pos = GdiMousePos;
            if (pos.Equals(pop)) return false;


            // With OsnapSizeScaled = 10, TOLL is 5 and the rectangle starts at (x-5, y-5) with
            // size 10. Rectangle.Contains excludes the right and bottom edges, so pixels x-5 to
            // x+4 are accepted.
            int TOLL = Render.GlobalProperties.OsnapSizeScaled / 2;
            Rectangle r = new Rectangle(new Point(pos.X - TOLL, pos.Y - TOLL),
                new Size(Render.GlobalProperties.OsnapSizeScaled, Render.GlobalProperties.OsnapSizeScaled));


            if (!r.Contains(pop)) return false;

            MouseLocation = wop;
            GdiMouseLocation = pop;
            OrthoPoint = MouseLocation;
            OnPositionChanged(OrthoPoint);

            return true;
        }

        internal void GetUnits(out LUnits lunits, out AUnits aunits)
        {
            IHasDocument hd = Owner as IHasDocument;
            lunits = LUnits.DefaultTypeConverter;
            aunits = AUnits.DefaultTypeConverter;
            if (hd != null)
            {
                lunits = hd.DocProperties.lunits;
                aunits = hd.DocProperties.aunits;
            }
        }

        /// <summary>
        /// The caller has already translated to the osnap point, so geometry here is drawn relative
        /// to the osnap, which sits at the origin. For a line, only the leg to the nearer end is
        /// drawn and measured.
        /// </summary>
        private static string draw_extended_segment(object sender, OsnapPoint op, vdRender render)
        {
            string txt = string.Empty;
            if (op == null)
                return txt;

            LUnits lunits;
            AUnits aunits;
            (sender as BaseAction).GetUnits(out lunits, out aunits);
            txt += string.Format("{0} ", GlobalizedDictionary.Dictionary[op.Mode.ToString()]);
            ISegment seg = op.ObjectSnap as ISegment;
            if (seg != null)
            {
                if (seg is ILineSegment)
                {
                    Matrix mat = seg.ECSMatrix.GetInvertion() * op.Object2view;
                    ILineSegment line = seg as ILineSegment;
                    gPoint sp = mat.Transform(line.StartPoint);
                    gPoint ep = mat.Transform(line.EndPoint);
                    if (op.Distance2D(sp) < op.Distance2D(ep))
                    {
                        render.DrawLine(sender, new gPoint(), sp - (gPoint)op);
                        txt += lunits.FormatDecimalPrecision(op.Distance3D(sp), 4, LUnits.LZeroSuppression.DecimalTrailing);
                        txt = txt + "<" + aunits.FormatAngle(sp.GetAngle(op), aunits.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    }
                    else
                    {
                        render.DrawLine(sender, new gPoint(), ep - (gPoint)op);
                        txt += lunits.FormatDecimalPrecision(op.Distance3D(ep), 4, LUnits.LZeroSuppression.DecimalTrailing);
                        txt = txt + "<" + aunits.FormatAngle(ep.GetAngle(op), aunits.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    }
                }
                else if (seg is IArcSegment)
                {
                    IArcSegment arc = seg as IArcSegment;
                    double sa = 0.0;
                    double ea = 2 * Consts.PI;
                    FixArcOsnapExtension(op, null, ref sa, ref ea);
                    double sweep = Globals.FixAngle(ea - sa);
                    // The arc extension length is radius times sweep. Radius 2 with a sweep of
                    // PI/2 gives about 3.1416.
                    txt = txt + lunits.FormatDecimalPrecision(arc.Radius * sweep, 4, LUnits.LZeroSuppression.DecimalTrailing) + string.Format("< {0} ", GlobalizedDictionary.Dictionary["arc"]);
                    gPoints pts = Globals.GetArcSamplePoints(Globals.getArcNumSegments(render.CurveResolution, render.PixelSize, arc.Radius, sweep), arc.Radius, sa, ea);
                    pts.Add(gPoint.Polar(new gPoint(), ea, arc.Radius));
                    Matrix mat = new Matrix(op.Object2view);
                    mat.TranslateMatrix((gPoint)op * -1.0);
                    mat.Transform(pts);
                    render.DrawPLine(sender, pts);
                }
            }
            return txt;
        }

        internal static double FixArcOsnapExtension(OsnapPoint op, gPoint intpt, ref double sa, ref double ea)
        {
            if (op == null)
                return 0.0;
            IArcSegment arc = op.ObjectSnap as IArcSegment;
            if (arc == null)
                return 0.0;

            gPoint center = arc.ECSMatrix.GetInvertion().Transform(arc.Center);
            if (intpt == null)
                intpt = op;
            gPoint pt = op.View2Object.Transform(intpt);
            bool onArc = arc.PointOnThis(pt, true);
            // The mid angle of the arc decides which arc end the point extends from. diff < PI
            // means the point lies on the end-angle side.
            double midAngle = Globals.FixAngle(arc.StartAngle + Globals.FixAngle(arc.EndAngle - arc.StartAngle) / 2.0);
            double angle = center.GetAngle(pt);
            double diff = Globals.FixAngle(angle - midAngle);
            double result = 0.0;
            // Example: an arc from 0 to PI/2 has mid angle PI/4. A point off the arc at angle 2
            // gives sa = PI/2 and ea = 2, and the result PI/2 is positive because the sweep starts
            // at an arc end. A negative result means the sweep ends at an arc end.
            if (diff < Consts.PI)
            {
                if (!onArc)
                {
                    sa = arc.EndAngle;
                    ea = angle;
                    result = sa;
                }
                else
                {
                    sa = angle;
                    ea = arc.EndAngle;
                    result = -ea;
                }
            }
            else if (!onArc)
            {
                sa = angle;
                ea = arc.StartAngle;
                result = -ea;
            }
            else
            {
                sa = arc.StartAngle;
                ea = angle;
                result = sa;
            }
            return result;
        }

        internal string PureDrawOsnaps(OsnapPoint op, vdRender render)
        {
            string txt = string.Empty;
            OsnapMode mode = op.Mode;
            Box box = new Box();
            box.AddPoint(new gPoint());
            // The box size is given in pixels times PixelSize, so markers keep the same screen
            // size at any zoom. With OsnapSizeScaled = 10 and PixelSize = 0.5, the added width is
            // 2.5 view units.
            box.AddWidth(render.PixelSize * render.GlobalProperties.OsnapSizeScaled / 2.0);
            switch (mode)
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
                        break;
                    }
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
                        break;
                    }
                case OsnapMode.END:
                    render.DrawBoundBox(this, box);
                    break;
                case OsnapMode.NODE:
                    {
                        grCircle circle = new grCircle() { Center = box.MidPoint, Radius = box.Width / 2.0 };
                        circle.Draw(render);
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Top));
                        render.DrawPLine(this, pts);
                        pts.RemoveAll();
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        render.DrawPLine(this, pts);
                        break;
                    }
                case OsnapMode.CEN:
                    {
                        grCircle circle = new grCircle() { Center = box.MidPoint, Radius = box.Width / 2.0 };
                        circle.Draw(render);
                        break;
                    }
                case OsnapMode.NEA:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Top));
                        pts.Add(new gPoint(box.Left, box.Top));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                        break;
                    }
                case OsnapMode.NEA_3D:
                    render.DrawBoundBox(this, box);
                    render.DrawLine(this, new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Top));
                    render.DrawLine(this, new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Bottom));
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
                        break;
                    }
                case OsnapMode.MID:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Top)));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                        break;
                    }
                case OsnapMode.QUA:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Left, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Right, box.Bottom), new gPoint(box.Right, box.Top)));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Bottom)));
                        pts.makeClosed();
                        render.DrawPLine(this, pts);
                        break;
                    }
                case OsnapMode.PER:
                    {
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Right, box.Bottom));
                        pts.Add(new gPoint(box.Left, box.Bottom));
                        pts.Add(new gPoint(box.Left, box.Top));
                        render.DrawPLine(this, pts);
                        pts = new gPoints();
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Bottom)));
                        pts.Add(new gPoint(box.Left + box.Width / 2.0, box.Bottom + box.Height / 2.0));
                        pts.Add(gPoint.MidPoint(new gPoint(box.Left, box.Bottom), new gPoint(box.Left, box.Top)));
                        render.DrawPLine(this, pts);
                        break;
                    }
                case OsnapMode.TANG:
                    {
                        grCircle circle = new grCircle() { Center = box.MidPoint, Radius = box.Width / 2.0 };
                        circle.Draw(render);
                        gPoints pts = new gPoints();
                        pts.Add(new gPoint(box.Left, box.Top + render.PixelSize * 2.0));
                        pts.Add(new gPoint(box.Right, box.Top + render.PixelSize * 2.0));
                        render.DrawPLine(this, pts);
                        break;
                    }
                case OsnapMode.EXTENSION:
                    render.DrawLine(this, new gPoint(box.Left, box.Bottom), new gPoint(box.Right, box.Top));
                    render.DrawLine(this, new gPoint(box.Left, box.Top), new gPoint(box.Right, box.Bottom));
                    if (op.ObjectSnap is ISegment)
                    {
                        render.PushPenstyle(new vdGdiPenStyle(render.GetVisibleColor(render.GlobalProperties.RubberBandColor), LineType.DPI_Hidden, 1.0));
                        txt += draw_extended_segment(this, op, render);
                        txt += draw_extended_segment(this, op.ReferenceObjectSnap as OsnapPoint, render);
                        render.PopPenstyle();
                        OsnapPoint refOsnap = op.ReferenceObjectSnap as OsnapPoint;
                        // An extension whose reference osnap wraps a plain line segment also draws
                        // that inner osnap's own marker at its position.
                        if (refOsnap != null && refOsnap.Mode != OsnapMode.EXTENSION && refOsnap.ObjectSnap != null && refOsnap.ObjectSnap is linesegment)
                        {
                            OsnapPoint inner = (refOsnap.ObjectSnap as linesegment).customObj as OsnapPoint;
                            if (inner != null)
                            {
                                Render.PushToViewMatrix();
                                Matrix mat = new Matrix();
                                mat.TranslateMatrix(inner.x, inner.y, inner.z);
                                Render.PushMatrix(mat);
                                PureDrawOsnaps(inner, render);
                                Render.PopMatrix();
                                Render.PopMatrix();
                            }
                        }
                    }
                    break;
                case OsnapMode.GEOCENTER:
                    {
                        grCircle circle = new grCircle() { Center = box.MidPoint, Radius = box.Width / 2.0 };
                        circle.Draw(render);
                        break;
                    }
                default:
                    render.DrawBoundBox(this, box);
                    break;
            }
            return txt;
        }

        internal string DrawOsnap(OsnapPoint op)
        {
            if (op == null)
                return "";

            string txt = "";
            gPoint op2 = new gPoint(op);
            // The view matrix comes first, then a translation to the osnap, so PureDrawOsnaps
            // draws every marker around the origin in view units.
            Render.PushToViewMatrix();
            Matrix m1 = new Matrix();
            m1.TranslateMatrix(op2);

            Render.PushMatrix(m1);

            Render.PushPenstyle(new vdGdiPenStyle(Render.GlobalProperties.OsnapColor, 255, false, 50.0));
            // A handler that cancels replaces the built-in marker, and no tooltip text is produced
            // for it.
            if (!RaiseOnDrawOsnaps(op.Mode, Render))
                txt = PureDrawOsnaps(op, Render);

            Render.PopPenstyle();

            Render.PopMatrix();
            Render.PopMatrix();
            return txt;
        }


        private string DrawAllOsnaps()
        {
            if (!SupportOsnaps) return string.Empty;

            OsnapPoint item = CurrentOsnap;

            // The tracking list draws first. When it returns text, the default marker for the same
            // osnap is not drawn again.
            string txt = mOsnapTrackingList.DrawOsnap(item, this);

            if (txt == string.Empty && item != null)
                txt = DrawOsnap(item);

            double size = 0;
            if (TemporaryOsnaps.Count > 0)
            {
                size = Render.PixelSize * Render.GlobalProperties.OsnapSizeScaled / 2.0;

                // The matrix is captured before PushToViewMatrix so the temporary marks are moved
                // with the world matrix and then drawn in view space.
                Matrix m = Render.CurrentMatrix;
                Render.PushToViewMatrix();
                System.Drawing.Color tempOsnapColor = Render.Palette.Forground;
                Render.PushPenstyle(tempOsnapColor, 0.0);
                foreach (OsnapPoint itemx in TemporaryOsnaps)
                    DrawTemporaryOsnap(itemx, size, m);
                Render.PopPenstyle();
                Render.PopMatrix();
            }

            if (ExtensionMarks.Count > 0)
            {
                if (size == 0)
                    size = Render.PixelSize * Render.GlobalProperties.OsnapSizeScaled / 2.0;

                Matrix m = Render.CurrentMatrix;
                Render.PushToViewMatrix();
                System.Drawing.Color tempOsnapColor = Render.Palette.Forground;
                Render.PushPenstyle(tempOsnapColor, 0.0);
                foreach (OsnapPoint itemx in ExtensionMarks)
                    DrawTemporaryOsnap(itemx, size, m);
                Render.PopPenstyle();
                Render.PopMatrix();
            }
            mOsnapTrackingList.DrawAllSelectedCross(Render);
            return txt;
        }
        public OsnapPoints ExtensionMarks
        {
            get { return mExtensionMarks; }
        }
        internal OsnapPoint LockOsnapExtension
        {
            get
            {
                if (mLockOsnapExtension == null) return null;
                // The lock only holds for the render matrix it was taken under. Once
                // Render.CurrentMatrix no longer equals the stored one, for example after a pan or
                // zoom, the next read drops the lock and returns null.
                if (Render == null || mLockOsnapMatrix == null || !mLockOsnapMatrix.Equals(Render.CurrentMatrix))
                {
                    mLockOsnapExtension = null;
                    mLockOsnapMatrix = null;
                }
                return mLockOsnapExtension;
            }
            private set
            {
                // Setting null, or setting while there is no render, clears both the lock and its
                // matrix.
                if (Render == null || value == null)
                {
                    mLockOsnapExtension = null;
                    mLockOsnapMatrix = null;
                    return;
                }

                mLockOsnapExtension = value;
                mLockOsnapMatrix = new Matrix(Render.CurrentMatrix);
            }
        }
        private OsnapPoint mLockOsnapExtension = null;
        private Matrix mLockOsnapMatrix = null;
        #region public functions
        /// <summary>
        /// Returns the current osnap position in the world space. The Osnap position shall took into consideration
        ///  of fix position mode and mouse constraints. 
        /// </summary>
        public gPoint OsnapOrthoMouseLocation
        {
            get
            {
                if (HasOsnapPoint)
                    return CurrentOsnap.GetPosition(OsnapPoint.PointCoordSystem.World);

                return new gPoint(OrthoPoint);
            }
        }
        private const int OsnapPixelEquality = 2;


        private Keys GetKeyModifiersPressed(KeyEventArgs e)
        {
            Keys modif = 0;
            // The modifier key's own press counts as well as the held flag, so pressing Shift
            // alone already yields Keys.Shift.
            if (e.Control || e.KeyData == Keys.ControlKey)
                modif |= Keys.Control;
            if (e.Alt || e.KeyData == Keys.Menu)
                modif |= Keys.Alt;
            if (e.Shift || e.KeyData == Keys.ShiftKey)
                modif |= Keys.Shift;
            return modif;
        }
        public virtual void KeyDown(KeyEventArgs e)
        {
            System.Console.WriteLine(e.KeyData);

            Keys modif = GetKeyModifiersPressed(e);
            // Keys are ignored while any mouse button is down, so osnap cycling and locking cannot
            // change a point during a drag.
            if (Control.MouseButtons != 0)
                return;
            // Up and Down cycle the osnap candidates only when there is more than one and no
            // modifier is held. The wrap-around happens in CurrentOsnap.
            if (modif == 0 && osnapPoints != null && osnapPoints.Count > 1)
            {
                if (e.KeyCode == Keys.Up)
                {
                    mOsnapPos++;
                    Draw();
                    return;
                }
                if (e.KeyCode == Keys.Down)
                {
                    mOsnapPos--;
                    Draw();
                    return;
                }
            }
            if (modif == 0 && (ValueTypeProp & valueType.OBJECTSELECT) != 0)
            {
                IHasDocument hd = Owner as IHasDocument;
                if (hd != null)
                    if (e.KeyData == hd.DocProperties.SelectionPreviewUpKey)
                    {
                        mouseargs.AddPos(1);
                        Draw();
                        return;
                    }
                    else if (e.KeyData == hd.DocProperties.SelectionPreviewDownKey)
                    {
                        mouseargs.AddPos(-1);
                        Draw();
                        return;
                    }
            }
            // ModifierKeys and Keys are compared by underlying value through GetHashCode, so the
            // lock key must use the same bit values as the Keys modifiers. The comparison is
            // exact: with the defaults, Shift alone matches here, and Ctrl+Shift falls through to
            // the clear branch below.
            if (((int)ExtensionLockKey != (int)ModifierKeys.NONE) && WaitingPoint && SupportOsnaps && modif.GetHashCode() == ExtensionLockKey.GetHashCode())
            {
                // Auto-repeat key-downs while the key is held keep the first lock instead of
                // replacing it.
                if (LockOsnapExtension != null)//it is already locked
                {
                    return;
                }
                // With polar track or fixed ortho, the lock is a line from the reference point to
                // the ortho point. The ortho point takes the reference point's z, so the line is
                // level with it.
                if (IsPolarTrackOn || IsOrthoPointFixed)
                {
                    if (ReferencePoint != null)
                    {
                        gPoint a = new gPoint(OrthoPoint);
                        a.z = ReferencePoint.z;
                        OsnapPoint op2 = new OsnapPoint(a, OsnapMode.EXTENSION, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World, new linesegment(new gPoint(ReferencePoint), new gPoint(a)), null);

                        LockOsnapExtension = op2;
                        LockOsnapExtension.CustomData = "PolarTrackOrthoPointExtension";
                        return;
                    }
                }
                // The lock source is tried in this order: a real extension line; the extension
                // line inside a track pair; a single straight track, turned into a unit-length
                // line along its angle; and finally a line from the reference point to the osnap.
                if (CurrentOsnap != null)//will lock the current tracking point
                {
                    OsnapPoint op = CurrentOsnap;
                    if (op != null)
                        if (op.Mode == OsnapMode.EXTENSION && op.ObjectSnap is ILineSegment)//get the real segment, not the dummy extended object
                        {
                            LockOsnapExtension = op;
                            return;
                        }
                        else if (op.Mode == OsnapMode.TRACK && op.CustomData is OsnapTrackingList.OsnapPointTrackData)
                        {
                            OsnapTrackingList.OsnapDistance trk = (op.CustomData as OsnapTrackingList.OsnapPointTrackData).op1;
                            OsnapTrackingList.OsnapDistance trk2 = (op.CustomData as OsnapTrackingList.OsnapPointTrackData).op2;
                            if (trk != null && trk.op != null && trk.op.Mode == OsnapMode.EXTENSION && trk.op.ObjectSnap is ILineSegment)
                            {
                                LockOsnapExtension = trk.op;
                                return;
                            }
                            else if (trk2 != null && trk2.op != null && trk2.op.Mode == OsnapMode.EXTENSION && trk2.op.ObjectSnap is ILineSegment)
                            {
                                LockOsnapExtension = trk2.op;
                                return;
                            }
                            else if (trk != null && trk2 == null && !trk.isArc)
                            {
                                LockOsnapExtension = new OsnapPoint(OrthoPoint, OsnapMode.EXTENSION, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World, new linesegment(trk.basePtWorld, trk.basePtWorld.Polar(trk.sangle, 1)), null);

                                LockOsnapExtension.CustomData = "OsnapTrackExtension";
                                return;
                            }
                        }
                        else if (ReferencePoint != null)
                        {
                            // CurrentOsnap is held in view space here and is taken to world space
                            // before it becomes a line end.
                            gPoint a = Render.View2Worldmatrix.Transform(CurrentOsnap);
                            OsnapPoint op2 = new OsnapPoint(a, OsnapMode.EXTENSION, Matrix.Identity, Matrix.Identity, OsnapPoint.PointCoordSystem.World, new linesegment(new gPoint(ReferencePoint), new gPoint(a)), null);

                            LockOsnapExtension = op2;
                            LockOsnapExtension.CustomData = "OsnapTrackExtension";
                            return;
                        }
                }
            }
            if (((int)OsnapMarksClearKey != (int)ModifierKeys.NONE) && WaitingPoint && SupportOsnaps && modif.GetHashCode() == OsnapMarksClearKey.GetHashCode())
            {
                ClearTemporaryOsnaps();
                Draw();
                return;
            }
            // When Shift is also the extension lock key and a lock is active, the lock branch
            // above returns first. The 2-pixel cursor nudge then only runs while no lock is held.
            if (modif == Keys.Shift && Render.ContainsMouse())
            {
                if (e.KeyCode == Keys.Up)
                {
                    var p2 = new Point(GdiMouseLocation.X, GdiMouseLocation.Y - 2);
                    p2 = Render.control.PointToScreen(p2);
                    Cursor.Position = p2;
                    return;
                }
                if (e.KeyCode == Keys.Down)
                {
                    var p2 = new Point(GdiMouseLocation.X, GdiMouseLocation.Y + 2);
                    p2 = Render.control.PointToScreen(p2);
                    Cursor.Position = p2;
                    return;
                }
                if (e.KeyCode == Keys.Left)
                {
                    Point p2 = new Point(GdiMouseLocation.X - 2, GdiMouseLocation.Y);
                    p2 = Render.control.PointToScreen(p2);
                    Cursor.Position = p2;
                    return;
                }
                if (e.KeyCode == Keys.Right)
                {
                    var p2 = new Point(GdiMouseLocation.X + 2, GdiMouseLocation.Y);
                    p2 = Render.control.PointToScreen(p2);
                    Cursor.Position = p2;
                    return;
                }
            }
        }
        /// <summary>
        /// Processes the keyup event
        /// </summary>
        /// <param name="e"></param>
        public virtual void KeyUp(KeyEventArgs e)
        {
            // Any key release whose modifier set equals the lock key drops the lock.
            if (GetKeyModifiersPressed(e).GetHashCode() == ExtensionLockKey.GetHashCode())
                LockOsnapExtension = null;
        }
        public virtual void WndProc(MiviTro.WinMessages.MessageManager.MSG m)
        {

        }


        /// <summary>
        /// Initializes a new instance of <see cref="BaseAction">BaseAction</see> class.
        /// </summary>
        public BaseAction()
        {
            mouseargs = new BaseActionMouseEventArgs(this);
        }

        public virtual void KeyPress(KeyPressEventArgs e)
        {
        }

        public virtual void MouseDoubleClick(MouseEventArgs e)
        {
            if (!IsStarted) return;
            if (!m_Visible) Show();
            if (!m_Visible) return;


            RaiseMouseDoubleClick(e);
        }

        public virtual void MouseClick(MouseEventArgs e)
        {

        }

        public virtual void MouseDown(MouseEventArgs e)
        {
            if (!IsStarted) return;
            if (!m_Visible) Show();
            // Show can refuse, for example when the mouse is outside the render, so visibility is
            // tested again before the event is raised.
            if (!m_Visible) return;

            RaiseMouseDown(e);
        }

        public virtual void MouseUp(MouseEventArgs e)
        {
            if (!IsStarted) return;

            RaiseMouseUp(e);
        }

        public virtual void OnIdle()
        {
            if (!FreezeEvents && OnTimerIdle != null && Render.ContainsMouse())
            {
                Point pOl = Render.control.PointToClient(Control.MousePosition);
                // Idle calls rebuild the mouse args from the live cursor position and mark them as
                // idle.
                mouseargs.SetMouseArgs(new MouseEventArgs(Control.MouseButtons, 0, pOl.X, pOl.Y, 0), true);
                OnTimerIdle(mouseargs);
            }
        }

        /// <summary>
        /// return true if the given coordinates (pixels) are within the rendering valid region, doesnt use the mouse position internally
        /// </summary>
        public bool PureContainsMouse(int X, int Y)
        {
            if (Render == null) return false;
            Iviewport v = Render.OwnerObject as Iviewport;
            if (v != null && v.LayoutRender != null)
            {
                // For a viewport placed in a layout, the clip boundary is projected to layout
                // pixels and the test is a point-in-polygon check rather than the render
                // rectangle.
                gPoints pts2 = v.ClipBoundaryPoints;
                v.LayoutRender.World2Pixelmatrix.projectTransform(pts2);
                return pts2.IsPointInside(new gPoint(X, Y));
            }

            return Render.Contains(new Point(X, Y));
        }

        public virtual bool ContainsMouse(int X, int Y)
        {
            if (Render == null) return false;

            // In multi-view, while a point is awaited, the whole layout counts as inside. Outside
            // the viewport's clip boundary the default cursor is shown, but true is still
            // returned.
            if (WaitingPoint && (Render.ActionProperties & vdRenderGlobalProperties.ActionFlags.MultiView) != 0)
            {
                Iviewport v = Render.OwnerObject as Iviewport;
                if (v != null && v.LayoutRender != null)
                {
                    bool result = v.LayoutRender.Contains(new Point(X, Y));
                    if (result && !PureContainsMouse(X, Y))
                    {
                        ShowCursor(null);
                        return result;
                    }
                    ShowCursor(Render.GlobalProperties.ActionCursor);
                    return result;

                }
            }
            return PureContainsMouse(X, Y);
        }

        public bool ContainsMouse(Point pixPoi)
        {
            return ContainsMouse(pixPoi.X, pixPoi.Y);
        }

        public bool ContainsMouse(MouseEventArgs e)
        {
            return ContainsMouse(e.X, e.Y);
        }

        public virtual void MouseWheel(MouseEventArgs e)
        {
        }

        public virtual void MouseHover(EventArgs e)
        {
            if (!IsStarted) return;
            vdRender render = this.Render;
            if (render == null) return;
        }

        public virtual void MouseEnter()
        {
            if (!IsStarted) return;

            vdRender render = this.Render;

            if (render == null) return;

            Point p3 = render.control.PointToClient(Control.MousePosition);
            MouseEventArgs e2 = new MouseEventArgs(MouseButtons.None, 0, p3.X, p3.Y, 0);

            if (!ContainsMouse(e2)) return;
            if (mIsFocused) return;
            mIsFocused = true;

            if (selectedCursor == null)
            {
                ShowCursor(render.GlobalProperties.ActionCursor);
                // ShowCursor stored the ActionCursor in selectedCursor. Clearing it makes the next
                // enter pick up the render's current ActionCursor again.
                selectedCursor = null;
            }
            else
                ShowCursor(selectedCursor);

            if (!FreezeEvents && OnMouseEnter != null)
            {
                mouseargs.SetMouseArgs(e2);
                OnMouseEnter(mouseargs);
            }
            Show();
        }
        /// <summary>
        /// Gets if this action has focus.
        /// </summary>
        public bool IsFocused
        {
            get { return mIsFocused; }
        }

        /// <summary>
		///Raises OnMouseUp event.
		/// </summary>
		/// <param name="e"><see cref="MouseEventArgs">MouseEventArgs</see></param>
		private void RaiseMouseUp(MouseEventArgs e)
        {
            if (!FreezeEvents && OnMouseUp != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseUp(mouseargs);
            }
        }

        private void UpdateCursoPos()
        {
            mouseargs.SetStatus(vdRender.DrawStatus.Failed);
            IsGripLocation = false;
            Point posi = Render.MousePosition();
            gPoint tmp = Render.ViewToRealWorldPoint(Render.Pixel2ViewMatrix.projectTransform(new gPoint(posi.X, posi.Y)));
            gPoint tmp2 = new gPoint(tmp);
            // The fix-position handler may move the pixel, the world point and the ortho point.
            // The ortho point starts as a copy of the world point.
            GetFixPosition(ref posi, ref tmp, ref tmp2);
            GdiMouseLocation = posi;
            MouseLocation = tmp;
            OrthoPoint = tmp2;
            OnPositionChanged(OrthoPoint);
        }
        /// <summary>
        /// Show's the Action on the current postion.
        /// </summary>
        public virtual void Show()
        {
            if (!IsStarted || Render == null) return;

            if (!Render.ContainsMouse()) return;

            if (!IsFocused)//this fixes a new problem with 3D actions
                MouseEnter();

            // MouseEnter above ends by calling Show, which may already have made the action
            // visible. This check stops a second cursor update and draw.
            if (m_Visible) return;

            UpdateCursoPos();

            m_Visible = true;
            Draw();
            RaiseOnShow();
        }

        #endregion
        #region properties
        /// <summary>
        /// Processes a mouse move at the given position.
        /// </summary>
        /// <param name="e"></param>
        /// <param name="cursorpos"></param>
        /// <param name="orthoPoint"></param>
        public virtual void MouseMove(MouseEventArgs e, gPoint cursorpos, gPoint orthoPoint)
        {
            if (!IsStarted) return;

            if (Render == null)
                return;

            if (!ContainsMouse(e))//if it doenst contain the mouse return without doing anything
            {
                if (IsFocused)
                    MouseLeave();
                return;
            }

            if (!IsFocused)
                MouseEnter();
            else if (!m_Visible) Show();

            // Any mouse move resets selection cycling back to the first picked entity.
            mouseargs.ClrearPos();

            gPoint loc = cursorpos;

            Point point = new Point(e.X, e.Y);
            // On the first move after start, the positions are only seeded and the move event
            // raised. The osnap fix and the redraw are skipped.
            if (this.MouseLocation == null)//null on first new position change
            {
                //world data
                MouseLocation = loc;
                //gdi point
                GdiMouseLocation = point;
                OrthoPoint = orthoPoint;
                OnPositionChanged(OrthoPoint);
                RaiseMouseMove(e);
                return;
            }
            else if (GdiMouseLocation.X == point.X && GdiMouseLocation.Y == point.Y)
                return;


            //world data
            MouseLocation = loc;
            //gdi point
            GdiMouseLocation = point;
            OrthoPoint = orthoPoint;


            // While an extension is locked and the osnap is a TRACK point, OnPositionChanged is
            // held back until after the osnap fix and gets the osnap location. Otherwise it gets
            // the raw ortho point before the move event.
            bool fixPosAfterOsnap = LockOsnapExtension != null && HasOsnapPoint && CurrentOsnap.Mode == OsnapMode.TRACK;//this cant be locked at anytime, since a new osnap could come later
            if (!fixPosAfterOsnap)
                OnPositionChanged(OrthoPoint);

            RaiseMouseMove(e);
            //this command will fix the ortho mouse position base on the current osnap
            FixOsnapMouseLocation();
            if (fixPosAfterOsnap)
                OnPositionChanged(OsnapOrthoMouseLocation);
            Draw();
        }

        /// <summary>
        /// Indicates if this action draws anything.  Default is true
        /// </summary>
        public virtual bool UsesDraw
        {
            get { return true; }
        }
        /// <summary>
        /// Forces the engine to render the osnaps again, no matter the refresh is set or not,
        /// only works if this action is visible.
        /// </summary>
        /// <returns>true if the operation success</returns>
        public bool Draw(bool refresh)
        {
            return InternalDraw(refresh);
        }

        /// <summary>
        /// Draws the redering .
        /// </summary>
        public virtual bool Draw()
        {
            return InternalDraw(true);
        }

        /// <summary>
        /// Draws the redering.
        /// </summary>
        private bool InternalDraw(bool refresh)
        {
            if (!UsesDraw || !m_Visible)
                return false;

            bool isstarted = Render.Started;
            Iviewport viewport = null;
            // When no draw pass is running, this method opens its own and must close it below. It
            // backs off when another render of a MultiRender is already drawing.
            if (!isstarted)
            {
                if (Render.ControlRender != null && Render.ControlRender is MultiRender && ((MultiRender)Render.ControlRender).IsAnyStarted())
                    return false;
                viewport = Owner as Iviewport;
                // Frozen layers are pushed only for a pass started here. They are popped after
                // EndDraw in the same branch.
                if (viewport != null)
                    viewport.PushFrozenLayers();

                Render.StartDraw(true);
            }
            if (Render.Started)
            {
                Render.ActionObject = this;
                bool cancel = false;
                string before = "";
                string after = "";

                IHasDocument hd = Owner as IHasDocument;
                ToolTipDisplayProps tooltips = null;
                if (hd != null)
                    tooltips = hd.DocProperties.PolarTrackDispProps;
                // The polar tooltip measures distance and angle in user coordinates, from the
                // reference point to the ortho point.
                if (tooltips != null && IsPolarTrackOn && ReferencePoint != null)
                {
                    Matrix m1 = RaiseOnWorldToUserMatrix();
                    gPoint rp = m1.Transform(ReferencePoint);
                    gPoint cp = m1.Transform(OrthoPoint);


                    double dst = cp.Distance3D(rp);
                    double ang = rp.GetAngle(cp);

                    LUnits lunits;
                    AUnits aunits;
                    GetUnits(out lunits, out aunits);

                    before = GlobalizedDictionary.Dictionary["Polar"] + " :" + lunits.FormatDecimalPrecision(dst, 4, LUnits.LZeroSuppression.DecimalTrailing) + "<" +
                        aunits.FormatAngle(ang, aunits.Precision, AUnits.AZeroSuppression.Trailing) + " ";
                    cancel = false;
                    if (hd != null)
                        hd.DocProperties.RaisePolaTrackToolTip(rp, cp, ref before, ref cancel);

                    if (cancel)
                        before = "";
                }
                cancel = false;
                RaiseOnDrawAction(this, false, ref cancel);
                if (cancel == false)
                {
                    PureDraw();
                    ////osnaps also here to the right action dlls can call , and also other actions can use all their functionality  
                    after = DrawAllOsnaps();
                }
                RaiseOnDrawAfterAction(this, false);

                // A tooltip is drawn only when there is polar text or osnap text and the document
                // supplies tooltip properties.
                string msg = (before + after);
                msg = msg.Trim();
                if (msg != string.Empty && tooltips != null)
                    tooltips.Draw(Render, GdiMousePos, msg);

                Render.ActionObject = null;
                if (!isstarted)
                {
                    Render.EndDraw();
                    if (viewport != null)
                        viewport.PopFrozenLayers();
                }
                if (refresh)
                    Render.Refresh();
            }
            return true;
        }


        /// <summary>
        /// Hide the action on the current position.
        /// </summary>
        public virtual void Hide()
        {
            if (!m_Visible) return;
            // Hiding also switches polar tracking off. It must be turned on again after the next
            // show.
            mIsPolarTrackOn = false;
            RaiseOnHide();
            m_Visible = false;
            mouseargs.SetStatus(vdRender.DrawStatus.Failed);
        }

        protected virtual void PureDraw()
        {
            vdglTypes.COLOR_MIX mix = Render.SetColorMixMode(vdglTypes.COLOR_MIX.Visible);
            DrawAxis();
            DrawPick();
            Render.SetColorMixMode(mix);
        }
        /// <summary>
        /// Indicates if this action at any time will send data to the render ScreenPaint.
        /// </summary>
        public virtual bool ContainsScreenPaints
        {
            get { return false; }
        }
        /// <summary>
        /// Overrides the Render.ScreenPaint call back.
        /// </summary>
        /// <param name="render"><see cref="ActionWrapperRender">ActionWrapperRender</see></param>
        public virtual void ScreenPaint(ActionWrapperRender render)
        {
            if (!IsStarted) return;
        }
        /// <summary>
        /// Called by the engine on a DragOver event.
        /// </summary>
        /// <param name="drgevent"><see cref="DragEventArgs">DragEventArgs</see></param>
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
        /// Called by the engine on a DragLeave event.
        /// </summary>
        /// <param name="e"><see cref="EventArgs">EventArgs</see></param>
        public virtual void DragLeave(EventArgs e)
        {
        }
        /// <summary>
        /// Called by the engine on a DragEnter event.
        /// </summary>
        /// <param name="drgevent"><see cref="DragEventArgs">DragEventArgs</see></param>
        public virtual void DragEnter(DragEventArgs drgevent)
        {
        }
        /// <summary>
        /// Called by the engine on a DragDrop event.
        /// </summary>
        /// <param name="drgevent"><see cref="DragEventArgs">DragEventArgs</see></param>
        public virtual void DragDrop(DragEventArgs drgevent)
        {
        }
        /// <summary>
        ///Called by the engine on GotFocus event.
        /// </summary>
        public virtual void GotFocus()
        {

        }
        /// <summary>
        ///Called by the engine on LostFocus event.
        /// </summary>
        public virtual void LostFocus()
        {
            if (!KeepFocus)
                return;

            if (Render.control != null) Render.control.Focus();
        }
        /// <summary>
        ///Called by the engine on HandleDestroyed event.
        /// </summary>
        /// <param name="sender"><see cref="Object">Object</see></param>
        public virtual void HandleDestroyed(object sender)
        {
            CancelAction(this);
        }

        public virtual void MouseLeave()
        {
            if (!IsFocused) return;

            RestoreCursor();

            mIsFocused = false;
            if (Render == null) return;
            if (Render.control == null)
            {
                Hide();
                return;
            }
            Point posi = Render.control.PointToClient(Control.MousePosition);
            MouseEventArgs e2 = new MouseEventArgs(MouseButtons.None, 0, posi.X, posi.Y, 0);

            if (!FreezeEvents && OnMouseLeave != null)
            {
                mouseargs.SetMouseArgs(e2);
                OnMouseLeave(mouseargs);
            }

            // On touch screens, or when the render flags ask for it, leaving hides both the action
            // and the render.
            if (IsTouchScreen || (Render != null && (Render.ActionProperties & (vdRenderGlobalProperties.ActionFlags.HideOnMouseLeave | vdRenderGlobalProperties.ActionFlags.VisisbleOnGotFocus)) != 0))
            {
                Hide();
                Render.Hide();
            }

        }

        public bool ParseAcceptedValues(string value, out object parsedValue)
        {
            parsedValue = null;
            // Empty input is always accepted. parsedValue is the default, or null when there is
            // none.
            if (value == "")
            {
                if (mDefaultValue != null)
                {
                    parsedValue = mDefaultValue;
                    return true;
                }
                return true;
            }
            if (mUserStrings == null)
            {
                return false;
            }
            foreach (string s in mUserStrings)
            {
                // Each accepted string may hold aliases separated by ';'. The match ignores case
                // and always yields the first alias. With "Close;C", the input "c" gives "Close".
                string[] sptrs = s.Split(';');
                if (sptrs != null)
                    for (int i = 0; i < sptrs.Length; i++)
                        if (string.Compare(sptrs[i], value, true) == 0)
                        {
                            parsedValue = sptrs[0];
                            return true;
                        }
            }
            return false;
        }

        public virtual bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            // Empty input finishes with the default value when there is one, and cancels
            // otherwise. Both paths count as parsed and return true.
            if (value == "")
            {
                if (mDefaultValue != null)
                {
                    this.mUserValue = mDefaultValue;
                    mIsParsed = true;
                    FinishAction(this);
                    return true;
                }
                CancelAction(this);
                mIsParsed = true;
                return true;

            }
            else if (mUserStrings == null)
                return false;

            mUserValue = null;
            foreach (string s in mUserStrings)
            {
                string[] sptrs = s.Split(';');
                if (sptrs != null)
                    for (int i = 0; i < sptrs.Length; i++)
                        if (string.Compare(sptrs[i], value, true) == 0)
                        {
                            mUserValue = sptrs[0];
                            mIsParsed = true;
                            return true;
                        }
            }
            return false;
        }

        /// <summary>
        /// Gets or sets the value type.
        /// </summary>
        public valueType ValueTypeProp
        {
            get { return mValueType; }
            set { mValueType = value; }
        }

        public bool IsParsed
        {
            get { return mIsParsed; }
        }

        public bool IsStartUpAction
        {
            get { return (ValueTypeProp & valueType.STARTUP) == valueType.STARTUP; }
        }
        /// <summary>
        /// Gets if the action has already started.
        /// </summary>
        public bool IsStarted
        {
            get
            {
                return m_Started;
            }
        }
        /// <summary>
        /// Gets if this Action is visible.
        /// </summary>
        public bool IsVisible
        {
            get
            {
                return m_Visible && Render != null && !Render.IsFinalized;
            }
        }
        /// <summary>
        /// Indicates if the current action has an osnap point
        /// </summary>
        public bool HasOsnapPoint
        {
            get
            {
                return WaitingPoint && CurrentOsnap != null;
            }
        }
        public bool IsGripLocation
        {
            get { return mIsGripLocation; }
            set { mIsGripLocation = value; }
        }

        #region ActionFlow

        public void ShowCursor(Cursor newCursor)
        {
            selectedCursor = newCursor;

            // A null cursor means restoring the saved one.
            if (newCursor == null)
            {
                RestoreCursor();
                return;
            }

            if (Render == null || Render.control == null) return;
            Cursor last = GetControlWindowCursor(Render.control);

            if (last == newCursor) return;

            if (IsFocused)
            {
                // Only the first cursor change saves the control's own cursor, so RestoreCursor
                // always returns to the cursor from before the action.
                if (saveCursor == null)
                    saveCursor = last;
                SetControlWindowCursor(Render.control, newCursor);
            }
        }

        public void RestoreCursor()
        {
            if (saveCursor != null)
                SetControlWindowCursor(Render.control, saveCursor);

            saveCursor = null;
        }
        #endregion

        public bool HasPointZValue
        {
            // A point has a z value when it was forced, came from an osnap, or came from a grip.
            get { return mOverrideHasPointZValue || HasOsnapPoint || IsGripLocation; }
            set { mOverrideHasPointZValue = value; }
        }

        public OsnapMode OsnapOverrideMode
        {
            get { return mOsnapOverrideMode; }
            set
            {
                mOsnapOverrideMode = value;
            }
        }
        /// <summary>
        /// Indicates if this action is waiting for points so it actives osnaps
        /// </summary>
        public bool SupportOsnaps
        {
            get
            {
                return WaitingPoint && !((ValueTypeProp & valueType.IGNORE_OSNAPS) == valueType.IGNORE_OSNAPS);
            }
        }

        public OsnapPoints osnapPoints
        {
            get
            {
                if (!SupportOsnaps)
                    return null;

                return mOsnapPoints;
            }
        }

        /// <summary>
        /// Determines wether the action has any pending osnaps processing of the current point or not.
        /// </summary>
        /// <param name="isIdle">indicates if it is a idle call or not</param>
        /// <returns></returns>
        public bool CanProcessOsnaps(bool isIdle)
        {
            if (osnapPoints == null || osnapPoints.Count == 0)
                return true;

            // A mouse within 2 pixels of where the osnaps were found counts as the same place.
            // Only idle calls with an unfinished search may go on searching there.
            if (Geometry.Globals.AreEqual(osnapPoints.Location, GdiMousePos, OsnapPixelEquality))
                if (!isIdle || osnapPoints.IsAllOsnapsFind)//the osnapPoints.IsAllOsnapsFind forces  the mouse to go further and allows to find new osnaps while staying at the same place
                    return false;

            return true;
        }

        public void SetOsnapPoints(OsnapPoints osnaps, object flag)
        {
            if (!SupportOsnaps)
                return;

            mOsnapPoints = osnaps;

            // Index 0 is the nearest osnap, so each new set starts from it.
            mOsnapPos = 0;//0 - means the near one
            AddTemporaryOsnaps();

            mOsnapTrackingList.UpdateActionOsnap(this);
        }

        internal Rectangle GetMousePickRectangle()
        {
            // Math.Round rounds halves to even. PickSizeScaled 5 gives offset -2 and covers x-2 to
            // x+2. PickSizeScaled 6 gives offset -3 and covers x-3 to x+2.
            int offset = -(int)Math.Round(Render.GlobalProperties.PickSizeScaled * 0.5);
            Rectangle rect = new Rectangle(offset, offset, Render.GlobalProperties.PickSizeScaled, Render.GlobalProperties.PickSizeScaled);
            rect.Offset(GdiMousePos);
            return rect;
        }

        public virtual bool UserWaiting
        {
            get { return false; }
        }

        public virtual bool WaitingPoint
        {
            get { return false; }
        }

        public virtual Point GdiMousePos
        {
            get
            {
                if (this.MouseLocation == null)
                    return System.Drawing.Point.Empty;
                Geometry.gPoint pt2 = Render.World2Pixelmatrix.projectTransform(this.MouseLocation);
                // The cast truncates toward zero, so 10.7 becomes 10 and -0.5 becomes 0.
                return new System.Drawing.Point((int)pt2.x, (int)pt2.y);
            }

        }
        /// <summary>
        /// Gets the control and alt and shift key pressed at that moment.
        /// </summary>
        public static Keys PressedKeyCode
        {
            get { return Control.ModifierKeys; }
        }

        /// <summary>
        /// Gets if the action has been cancelled.
        /// </summary>
        public bool Cancelled
        {
            get
            { return m_Cancelled; }
        }
        /// <summary>
        /// Gets the constraint point value coordinate system.
        /// </summary>
        public virtual ValuePointCoordinateSystem ValuePointCS
        {
            get { return mValuePointCS; }
            set { mValuePointCS = value; }
        }
        /// <summary>
        /// Gets the value as a representitive string.
        /// </summary>
        /// <param name="lunits">the units to be used to print the distances</param>
        /// <param name="aunits">the angle to be user to print the angle</param>
        /// <returns></returns>
        public string GetValueString(LUnits lunits, AUnits aunits)
        {
            if (Value == null) return null;
            string str;
            if (Value is gPoint)
            {
                gPoint pnt = Value as gPoint;
                str = lunits.FormatLength(pnt.x) + "," + lunits.FormatLength(pnt.y) + "," + lunits.FormatLength(pnt.z);
            }
            else if (Value is double)
            {
                if ((ValueTypeProp & valueType.ANGLE) == valueType.ANGLE)
                    str = aunits.FormatAngle((double)Value);
                else
                    str = lunits.FormatLength((double)Value);

            }
            else
                str = GlobalizedDictionary.Dictionary[Value.ToString()];
            return str;
        }
        /// <summary>
		/// Gets the value according to Action's <see cref="valueType">ActionValueType</see> . 
		/// </summary>
		public virtual object Value
        {
            get
            {
                if (mUserValue != null)
                    return mUserValue;

                return OsnapOrthoMouseLocation;
            }
        }
        /// <summary>
        /// Gets the Fix Reference Point.
        /// </summary>
        public gPoint OrthoPoint
        {
            get { return mOrthoPoint; }
            set
            {
                mOrthoPoint.CopyFrom(value);
            }
        }


        /// <summary>
        /// Gets or sets paralle units.
        /// </summary>
        public double ParalleAngle
        {
            get
            {
                return mParalleAngle;
            }
            set { mParalleAngle = value; }
        }
        /// <summary>
        /// Gets or sets the Reference Point.
        /// </summary>
        public virtual gPoint ReferencePoint
        {
            get { return mReferencePoint; }
            set
            {
                mReferencePoint = value;
            }
        }

        /// <summary>
        /// Gets or sets the exetnded ReferencePoint.
        /// </summary>
        public gPoint ExtensionReferencePoint
        {
            get
            {
                // For an extension along a line, the reference is whichever end of the extended
                // line is nearer the current osnap location.
                if (HasOsnapPoint)
                {
                    OsnapPoint tmp = CurrentOsnap;
                    if (tmp != null && tmp.Mode == OsnapMode.EXTENSION && tmp.ObjectSnap is ILineSegment)
                    {
                        ILineSegment line = tmp.ObjectSnap as ILineSegment;
                        Matrix m = line.ECSMatrix.GetInvertion() * tmp.Object2view * Render.View2Worldmatrix;
                        gPoint pt1 = m.Transform(line.StartPoint);
                        gPoint pt2 = m.Transform(line.EndPoint);
                        gPoint val = OsnapOrthoMouseLocation;
                        if (val.Distance2D(pt1) < val.Distance2D(pt2))
                            return pt1;
                        else
                            return pt2;
                    }
                }
                return ReferencePoint;
            }
        }

        /// <summary>
        /// Gets the GDI Reference Point.
        /// </summary>
        public Point GdiReferencePoint
        {
            get
            {
                if (mReferencePoint == null) return new Point();
                return Render.World2Pixelmatrix.Transform2GDIPoint(mReferencePoint);
            }
        }
        /// <summary>
        /// Gets or sets the current mouse position.
        /// </summary>
        public gPoint MouseLocation
        {
            get { return mMouseLocation; }
            set { mMouseLocation = value; }
        }

        public Point GdiMouseLocation
        {
            get { return mGdiMouseLocation; }
            set { mGdiMouseLocation = value; }
        }


        #endregion
        /// <summary>
        /// raises the OnMouseMove event
        /// </summary>
        /// <param name="e"></param>
        private void RaiseMouseMove(MouseEventArgs e)
        {
            if (!FreezeEvents && OnMouseMove != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseMove(mouseargs);
            }
        }
        /// <summary>
        /// raises the OnMouseDoubleclick event
        /// </summary>
        /// <param name="e"></param>
        private void RaiseMouseDoubleClick(MouseEventArgs e)
        {
            if (!FreezeEvents && OnMouseDoubleClick != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseDoubleClick(mouseargs);
            }
        }
        /// <summary>
        /// raises the OnMouseDown event
        /// </summary>
        /// <param name="e"></param>
        private void RaiseMouseDown(MouseEventArgs e)
        {
            if (!FreezeEvents && OnMouseDown != null)
            {
                mouseargs.SetMouseArgs(e);
                OnMouseDown(mouseargs);
            }
        }

        #region internal functions
        /// <summary>
        /// Gets the render.
        /// </summary>
        public vdRender GetRender()
        {
            return Render;
        }
        /// <summary>
        /// Gets or sets the Render.
        /// </summary>
        public virtual ActionWrapperRender Render
        {
            get { return mRender; }
            set
            {
                if (mRender == value)
                {
                    return;
                }
                mRender = value;
                // Both mark lists are kept pointing at the current render.
                TemporaryOsnaps.RenderingObject = mRender;
                ExtensionMarks.RenderingObject = mRender;
            }
        }

        /// <summary>
        /// Starts the action.
        /// </summary>
        public virtual void Start()
        {
            // Start fully clears the tracking list. End only calls Clear(false).
            mUserValue = null;
            m_Started = true;
            m_Cancelled = false;
            mOsnapTrackingList.Clear(true);
            RaiseOnWorldToUserMatrix();
        }

        protected virtual void End()
        {
            mOsnapTrackingList.Clear(false);
            m_Started = false;
            mObjectSnap = null;
            MouseLeave();
        }

        public virtual bool Activated()
        {
            if (mIsActivated) return false;
            mIsActivated = true;

            Show();

            if (Render != null)
            {
                // Mouse moves queued before activation are dropped so the action does not replay
                // stale positions. The min and max filters are both WM_MOUSEMOVE.
                MessageManager.ClearMessageQue(DoEventsWithWin32API, Render.WindowControlHandle, MessageManager.Messages.WM_MOUSEMOVE.GetHashCode(), MessageManager.Messages.WM_MOUSEMOVE.GetHashCode());
            }
            return true;
        }

        public virtual bool DeActivated()
        {
            if (!mIsActivated) return false;
            mIsActivated = false;
            if (IsFocused) MouseLeave();
            return true;
        }

        public virtual bool AllowDeactivateFromAction(BaseAction newAction)
        {
            return true;
        }
        public static bool DoEventsWithWin32API
        {
            get
            {
                // Off Windows, the plain DoEvents loop is always used.
                if (!Kernel32.IsWindowsPlatform)
                    return false;

                return mDoEventsWithWin32API;
            }
            set { mDoEventsWithWin32API = value; }
        }
        /// <summary>
        /// Gets if the action is in waiting loop.
        /// </summary>
        public bool IsInWaitingLoop
        {
            get
            {
                return mIsOnLoop;
            }
        }

        /// <summary>
        /// Holds the thread until the action has finished.
        /// </summary>
        /// <returns>Cancel if the action has been cancelled, Success if it has been finished, otherwise Other</returns>
        public StatusCode WaitToFinish()  //does not work if closed from the outside
        {
            ////this is used to prevent actions of losing some keyboard input since they lose focus!
            if (Render == null || Render.control == null || (!Render.control.Focus() && CancelOnFocus))
                CancelAction(this);

            // If the control could not take focus and CancelOnFocus is true, the action was
            // already cancelled above. IsStarted is then false, the loop is skipped, and the call
            // returns Cancel at once.
            if (IsStarted)
            {
                mIsOnLoop = true;

                if (DoEventsWithWin32API)
                {
                    MiviTro.WinMessages.MessageManager.MSG msg = new MiviTro.WinMessages.MessageManager.MSG();
                    // PeekMessage with PM_REMOVE takes one message off the queue. When the queue
                    // is empty, the loop blocks in WaitMessage instead of spinning. m_Started is
                    // checked again before blocking so that a finish or cancel raised by the last
                    // dispatch ends the loop without waiting for one more message.
                    while (m_Started)//Application.DoEvents(), like win32 version but when no events are in queue
                    {
                        if (!MessageManager.PeekMessage(ref msg, IntPtr.Zero, 0, 0, 1))
                        {
                            if (!m_Started) break;
                            MessageManager.WaitMessage(); //wait while it recieves at least 1 message, then block
                            continue; //and continue the loop
                        }
                        MessageManager.TranslateAndDispatchMessage(ref msg);//actual processing

                        // The job-loop handlers run after every dispatched message. A cancel from
                        // them goes through CancelAction, whose End clears m_Started, so the while
                        // condition ends the loop.
                        if (RaiseJobLoop(msg))
                            CancelAction(this);
                    }
                }
                else
                {
                    do
                    {
                        Application.DoEvents();
                        if (RaiseJobLoop(MiviTro.WinMessages.MessageManager.MSG.Empty))
                            CancelAction(this);
                    }
                    while (m_Started);
                }
                mIsOnLoop = false;
            }

            // Accepted strings and the default value are cleared once the loop ends, so the next
            // prompt never sees the previous prompt's keywords.
            SetAcceptedStringValues(null, null);

            // Cancelled is tested before started because CancelAction also clears m_Started
            // through End. In the other order, a cancel would be reported as Success.
            if (m_Cancelled)
                return StatusCode.Cancel;

            if (!m_Started)
                return StatusCode.Success;

            return StatusCode.Other;
        }


        /// <summary>
        /// Finish the action.
        /// </summary>
        public virtual void FinishAction(BaseAction Action)
        {
            if (!IsStarted)
                return;

            if (m_Cancelled)
                return;
            mOsnapOverrideMode = OsnapMode.NONE;
            // Hide runs while the action is still started, then End clears the state. The osnap
            // override is reset only on finish, not on cancel.
            Hide();
            m_Cancelled = false;
            End();
            RaiseOnFinishAction(Action);
        }
        /// <summary>
        /// Cancels the action.
        /// </summary>
        public virtual void CancelAction(BaseAction Action)
        {
            if (!IsStarted)
                return;

            if (m_Cancelled)
                return;

            // Repeated cancels do nothing, and so does a cancel after a finish, because End has
            // already cleared IsStarted.
            Hide();
            m_Cancelled = true;
            End();
            RaiseOnCancelAction(Action);
        }

        internal bool UpdateApparentEntity()
        {
            if (mApparentEntity == null && HasOsnapPoint
                && CurrentOsnap != null && CurrentOsnap.ObjectSnap != null
                && CurrentOsnap.Mode == OsnapMode.APPARENTINT)
            {
                mApparentEntity = CurrentOsnap;
                // The first apparent-intersection osnap is kept and the candidate list is emptied.
                // Later calls return false while it is held.
                osnapPoints.RemoveAll();

                return true;
            }
            return false;
        }
        #endregion
        #region Axis
        /// <summary>
        /// Draws a square of the given size around the mouse location.
        /// </summary>
        /// <param name="picksize"></param>
        protected void drawrect(double picksize)
        {
            if (MouseLocation == null)
                return;

            // picksize is the full side length, so it is halved to get the offset from the centre.
            // The square is drawn in view coordinates.
            picksize /= 2.0;
            gPoint center = Render.WorldToView(MouseLocation);
            grPLine pline = new grPLine();
            pline.Points.Add(new gPoint(center.x - picksize, center.y - picksize, 0));
            pline.Points.Add(new gPoint(center.x + picksize, center.y - picksize, 0));
            pline.Points.Add(new gPoint(center.x + picksize, center.y + picksize, 0));
            pline.Points.Add(new gPoint(center.x - picksize, center.y + picksize, 0));
            pline.Points.Add(new gPoint(center.x - picksize, center.y - picksize, 0));
            Render.PushPenstyle(Render.GlobalProperties.CursorPickColor, true);
            Render.PushToViewMatrix();
            pline.Draw(Render);
            Render.PopMatrix();
            Render.PopPenstyle();
        }

        protected bool IsPerspectiveOn { get { return Render != null && Render.ControlRender != null && Render.ControlRender.ActiveRender != null && Render.ControlRender.ActiveRender.IsPerspectiveModeOn; } }

        public virtual void DrawAxis()
        {
            if (!Render.GlobalProperties.ShowCursor)
                return;

            if (this.MouseLocation == null)
                return;
            ////if show cursor hide on startupaction only, check this id its a startup action
            if (!IsStartUpAction && Render.GlobalProperties.AxisVisibility == vdRenderGlobalProperties.AxisVisibilityFlag.HideOnSelectActions && (this.ValueTypeProp & valueType.OBJECTSELECT) == valueType.OBJECTSELECT)
                return;
            // Message breaking is switched off while the cursor is drawn and restored at the end.
            // A return added between these points would leave it off.
            MessageManager.BreakMessageMethod breakmethod = Render.BreakOnMessage;
            Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
            Render.PushPenstyle(Render.GlobalProperties.CursorAxisColor, true);

            if (IsPerspectiveOn)
            {
                Render.DrawGdiLine(GdiMouseLocation.X - Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0, GdiMouseLocation.X + Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0);
                Render.DrawGdiLine(GdiMouseLocation.X, GdiMouseLocation.Y - Render.GlobalProperties.AxisSizeScaled, 0, GdiMouseLocation.X, GdiMouseLocation.Y + Render.GlobalProperties.AxisSizeScaled, 0);
            }
            else
            {
                gPoint tmp = MouseLocation;
                double awidth = Render.GlobalProperties.AxisSizeScaled * Render.PixelSize;
                Matrix m = RaiseOnWorldToUserMatrix();
                Matrix u2w = m.GetInvertion();

                tmp = m.Transform(tmp);

                Render.PushMatrix(u2w);

                double ang1 = Geometry.Consts.HalfPI;
                double ang2 = 0;
                if (Render.SnapStyle != vdRender.VdConstSnapStyle.Standard)
                {

                    switch (Render.SnapIso)
                    {
                        case vdRender.VdConstSnapIso.IsoLEFT:
                            ang1 = Consts.HalfPI;
                            ang2 = 2.6179938779914;
                            break;
                        case vdRender.VdConstSnapIso.IsoTOP:
                            ang1 = Consts.PI_div_6;
                            ang2 = 2.6179938779914;
                            break;
                        case vdRender.VdConstSnapIso.IsoRIGHT:
                            ang1 = Consts.HalfPI;
                            ang2 = Consts.PI_div_6;
                            break;
                        default:
                            ang1 = Consts.PI_div_6;
                            ang2 = 2.6179938779914;
                            break;
                    }
                }
                ang1 += Render.SnapAngle;
                ang2 += Render.SnapAngle;

                Vector vec1 = new Vector(ang1);
                Vector vec2 = new Vector(ang2);

                Render.CurrentMatrix.TransformVector(vec1, false);
                Render.CurrentMatrix.TransformVector(vec2, false);


                // Arm lengths are divided by the on-screen length of each direction vector, so
                // both arms stay AxisSizeScaled pixels long under the user matrix.
                gPoint pt1 = gPoint.Polar(tmp, ang2 + Consts.PI, awidth / vec2.Length);
                gPoint pt2 = gPoint.Polar(tmp, ang2, awidth / vec2.Length);

                gPoint pt3 = gPoint.Polar(tmp, ang1 + Consts.PI, awidth / vec1.Length);
                gPoint pt4 = gPoint.Polar(tmp, ang1, awidth / vec1.Length);

                Render.PixelLineDraw(Render.World2Pixelmatrix.projectTransform(pt1), Render.World2Pixelmatrix.projectTransform(pt2));
                Render.PixelLineDraw(Render.World2Pixelmatrix.projectTransform(pt3), Render.World2Pixelmatrix.projectTransform(pt4));
                Render.PopMatrix();
            }


            Render.PopPenstyle();
            Render.BreakOnMessage = breakmethod;
        }

        public virtual void DrawPick()
        {
            if (!Render.GlobalProperties.ShowCursor)
                return;

            // HideOnPointActions hides the pick box only for actions that do not select objects.
            if (Render.GlobalProperties.PickBoxVisibility == vdRenderGlobalProperties.PickBoxVisibilityFlag.HideOnPointActions && (this.ValueTypeProp & valueType.OBJECTSELECT) != valueType.OBJECTSELECT)
                return;

            MessageManager.BreakMessageMethod breakmethod = Render.BreakOnMessage;
            Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
            Render.PushPenstyle(Render.GlobalProperties.CursorPickColor, true);

            if (IsPerspectiveOn)
                Render.DrawGdiBox(GdiMouseLocation, Render.GlobalProperties.PickSizeScaled) ;
            else
                Render.DrawGdiBox(Render.World2Pixelmatrix.Transform2GDIPoint(MouseLocation), Render.GlobalProperties.PickSizeScaled);


            Render.PopPenstyle();
            Render.BreakOnMessage = breakmethod;
        }
        /// <summary>
        /// Draws an axis on a point.
        /// </summary>
        /// <param name="pt">World pt <see cref="gPoint">gPoint</see></param>
        protected void DrawCross(gPoint pt)
        {
            if (pt == null)
                return;

            MessageManager.BreakMessageMethod breakmethod = Render.BreakOnMessage;
            Render.BreakOnMessage = MessageManager.BreakMessageMethod.None;
            double awidth = Render.GlobalProperties.CrossSizeScaled * Render.PixelSize;
            Render.PushPenstyle(Render.GlobalProperties.ReferenceCrossColor, true);

            if (IsPerspectiveOn)
            {
                Render.DrawGdiLine(GdiMouseLocation.X - Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0, GdiMouseLocation.X + Render.GlobalProperties.AxisSizeScaled, GdiMouseLocation.Y, 0);
                Render.DrawGdiLine(GdiMouseLocation.X, GdiMouseLocation.Y - Render.GlobalProperties.AxisSizeScaled, 0, GdiMouseLocation.X, GdiMouseLocation.Y + Render.GlobalProperties.AxisSizeScaled, 0);
            }
            else
            {
                gPoint tmp = Render.WorldToView(pt);
                Render.PixelLineDraw(Render.View2PixelMatrix.projectTransform(new gPoint(tmp.x - awidth, tmp.y, tmp.z)),
                    Render.View2PixelMatrix.projectTransform(new gPoint(tmp.x + awidth, tmp.y, tmp.z)));
                Render.PixelLineDraw(Render.View2PixelMatrix.projectTransform(new gPoint(tmp.x, tmp.y - awidth, tmp.z)),
                    Render.View2PixelMatrix.projectTransform(new gPoint(tmp.x, tmp.y + awidth, tmp.z)));
            }

            Render.PopPenstyle();
            Render.BreakOnMessage = breakmethod;
        }
        #endregion

        #region /// action events
        /// <summary>
        /// Represents user mouse events arguments.
        /// </summary>
        public class BaseActionMouseEventArgs : System.EventArgs
        {
            private vdRender.DrawStatus mEntityDrawStatus = vdRender.DrawStatus.Failed;

            private MouseEventArgs mMouseArgs = new MouseEventArgs(MouseButtons.None, 0, 0, 0, 0);
            private int pos = 0;
            private bool mIsIdle = false;
            private BaseAction mSender;
            private RenterSelectObjectArray mPickItems = null;

            public bool IsIdle
            {
                get { return mIsIdle; }
            }

            public RenterSelectObjectArray SelectedEntities
            {
                get { return mPickItems; }
            }

            public RenterSelectObject InnerEntityTree
            {
                get
                {
                    if (mPickItems == null)
                        return null;

                    int cnt = mPickItems.Count;

                    if (cnt == 0)
                        return null;

                    // C# % keeps the sign of the dividend, so a negative pos stays negative here
                    // and is moved into range below. With 3 items, pos -1 gives -1 % 3 = -1, then
                    // -1 + 3 = 2. pos 4 gives 1.
                    if (pos != 0)
                        pos %= cnt;
                    else
                        pos = 0;
                    if (pos < 0)
                        pos += cnt;

                    return mPickItems[pos];
                }
            }

            internal void ClrearPos()
            {
                pos = 0;
            }

            internal void AddPos(int ipos)
            {
                if (mPickItems != null)
                {
                    object tmp = MouseOverEntity;
                    int cnt = mPickItems.Count;
                    pos += ipos;
                    // Several pick items can share one outer entity. Stepping continues past those
                    // so each key press shows a different entity.
                    if (tmp != null && cnt > 1)////remove shadow objects!
                    {
                        int count = 0;
                        while (MouseOverEntity == tmp)
                        {
                            // This stops after cnt + 1 steps, so a list whose items all resolve to
                            // the same outer entity cannot loop forever.
                            if (count++ >= cnt)
                                return;
                            pos += ipos;
                        }
                    }
                }
                else
                    pos = 0;
            }

            internal BaseActionMouseEventArgs(BaseAction action)
            {
                mSender = action;
            }

            public void SelectActionMouseOverEntity(RenterSelectObjectArray items)
            {
                // The previous pick list is emptied when a different list replaces it.
                if (mPickItems != null && mPickItems != items)
                    mPickItems.RemoveAll();
                mPickItems = items;

                if (mPickItems == null)
                {
                    Clear();
                    return;
                }

                ClrearPos();
            }

            public MouseEventArgs MouseArgs
            {
                get { return mMouseArgs; }

            }

            public BaseAction Sender
            {
                get { return mSender; }

            }

            public object MouseOverEntity
            {
                get
                {
                    RenterSelectObject np = InnerEntityTree;
                    if (np == null)
                        return null;
                    return np.Outer();
                }

            }

            public vdRender.DrawStatus EntityDrawStatus
            {
                get
                { return mEntityDrawStatus; }
                set { mEntityDrawStatus = value; }
            }

            internal void SetMouseArgs(MouseEventArgs args)
            {
                SetMouseArgs(args, false);
            }
            internal void SetMouseArgs(MouseEventArgs args, bool isIdle)
            {
                this.mIsIdle = isIdle;
                if (Sender != null)
                {
                    Point pos = new Point(args.X, args.Y);
                    mMouseArgs = new MouseEventArgs(args.Button, args.Clicks, pos.X, pos.Y, args.Delta);
                }
                else
                    this.mMouseArgs = args;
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
        }
        /// <summary>
        /// Specifies flags to be used with PointDraw actions to filter desired axis on user input 
        /// to be used with flag <see cref="valueType.FILTERPOINT_X">valueType.FILTERPOINT_X</see>...
        ///
        /// </summary>
        public enum FilterPointValue
        {
            /// <summary>
            /// Forces point filter to clear X.
            /// </summary>
            FILTERPOINT_X = 0x100,
            /// <summary>
            /// Forces point filter to clear Y.
            /// </summary>
            FILTERPOINT_Y = 0x200,
            /// <summary>
            /// Forces point filter to clear Z.
            /// </summary>
            FILTERPOINT_Z = 0x400,
            /// <summary>
            /// Forces point filter to clear X-Y.
            /// </summary>
            FILTERPOINT_XY = 0x800,
            /// <summary>
            /// Forces point filter to clear X- Z.
            /// </summary>
            FILTERPOINT_XZ = 0x1000,
            /// <summary>
            /// Forces point filter to clear Y- Z.
            /// </summary>
            FILTERPOINT_YZ = 0x2000
        }

        /// <summary>
        /// Sets the lications that are allowed to be used to fix the current point at the same time
        /// </summary>
        [Flags]
        public enum FixPointLocationEnum
        {
            /// <summary>
            /// this enum is for fixed points such as axis ortho etc
            /// </summary>
            None = 0,
            OthoMode = 1,
            PolarTrack = 2,
            All = OthoMode | PolarTrack

        }
        #endregion
    }
}
