using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.IO;
using System.Net.Mail;
using System.Security.Permissions;
using System.Threading;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.UndoRedo;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.WinMessages;

namespace MiviTro.Professional.vdObjects;

/// <summary>Document is the MiviTro document in memory container class</summary>
public sealed partial class vdDocument : vdBaseObject, IvdDocument, ISupportObjectSnaps
    ,MiviTro.Render.IDocumentProperties
{
    private string mToolTipText = "";
    private Stack<MatchXpropertiesFlag> mMachXproperties = new Stack<MatchXpropertiesFlag>();
    private System.Windows.Forms.Timer mTimer = new System.Windows.Forms.Timer();
    private bool mShowUCSAxis = true;
    private System.Drawing.Font mAltTTFFont = new System.Drawing.Font("Arial", 15f, System.Drawing.FontStyle.Regular);
    private gPoint mLastPoint = new gPoint();
    private System.Windows.Forms.Keys mSelectionPreviewDownKey = System.Windows.Forms.Keys.Down;
    private System.Windows.Forms.Keys mSelectionPreviewUpKey = System.Windows.Forms.Keys.Up;
    private System.Windows.Forms.Keys mUrlActionKey = System.Windows.Forms.Keys.Control;
    private System.Windows.Forms.MouseButtons mOsnapDialogButton = System.Windows.Forms.MouseButtons.Right;
    private System.Windows.Forms.Keys mOsnapDialogKey = System.Windows.Forms.Keys.Control;
    private PanMouseButtons mPanMouseButton = PanMouseButtons.Middle;
    private vdFileProperties mFileProperties = new vdFileProperties();
    private MiviTro.Serialize.vdGuidTable mHandleTableGuid = new vdDocumentGuidTable();
    internal Dictionary<ulong, vdObject> mHandleTable = new Dictionary<ulong, vdObject>(65535);
    private string mFileName = "";
    private VdConstVerJust mActiveTextVerJustify = VdConstVerJust.VdTextVerBaseLine;
    private double mLineTypeScale = 1d;
    [MiviTro.Serialize.IgnoreFromObjectWalker]
    private vdColor mActivePenColor = new vdColor();
    private VdConstLineWeight mActiveLineWeight = VdConstLineWeight.LW_BYLAYER;
    private Stack<bool> mFreezeEntityDrawEvents = new Stack<bool>();
    private int mPointStyleMode = 2;
    private double mPointStyleSize = 0.2;
    private MiviTro.Geometry.OsnapTrackFlag mOsnapTrack = MiviTro.Geometry.OsnapTrackFlag.ON;
    private MiviTro.Geometry.LUnits mLunits = new MiviTro.Geometry.LUnits();
    private MiviTro.Geometry.AUnits mAunits = new MiviTro.Geometry.AUnits();
    private bool mMirrorText = true;
    private gPoint mBasePoint = new gPoint();
    private bool mGripSnap = true;
    private bool mExplodeCustomObjectsOnSave = true;
    private bool mBhatchAutoDetectTexts = true;
    private double mActiveMTextLineSpacingFactor = 1d;
    private Stack<string> mCommandStringStack = new Stack<string>();
    internal Queue<string> mCommandStringQue = new Queue<string>();
    [MiviTro.Serialize.IgnoreFromObjectWalker]
    private vds_notes mNotes = new vds_notes();
    private Dictionary<string, string> mFindFiles = new Dictionary<string, string>();
    [MiviTro.Serialize.IgnoreFromObjectWalker]
    private MiviTro.Professional.vdCollections.vdLayers mXrefLayers = new MiviTro.Professional.vdCollections.vdLayers();

    [SecurityPermission(SecurityAction.Assert, Flags = SecurityPermissionFlag.ControlThread)]
    internal vdDocument(bool intializeNew)
    {
        // The global properties are bound to this document before anything else, because the
        // per-thread accessors used below resolve through the same thread state.
        mGlobalProperties.SetDocument(this);
        // Each freeze and lock stack gets one base entry, because the event raisers call Peek
        // without checking Count. Entity draw events start frozen, while modify events and actions
        // start enabled.
        mFreezeEntityDrawEvents.Push(true);
        mFreezeModifyEvents.Push(false);
        mFreezeActionsStack.Push(false);
        mLockLayerMethodStack.Push(LockLayerMethodEnum.Default);
        mCommandAction = new vdCommandAction(this);
        mOpenSaveDlg = new vdOpenSaveDialog(this);
        mActivePenColor.SetDocument(this, true);
        mIsDocumentRegister = true;
        mHistory.OnStoreValue += new ModificationHistory.StoreValueEventHandler(mHistory_OnStoreValue);
        mHistory.OnAfterStoreValue += new ModificationHistory.AfterStoreValueEventHandler(mHistory_OnAfterStoreValue);
        mProgressMeter.OnProgress += new ProgressEventHandler(mProgressMeter_OnProgress);
        mProgressMeter.OnProgressStart += new ProgressStartEventHandler(mProgressMeter_OnProgressStart);
        mProgressMeter.OnProgressStop += new ProgressStopEventHandler(mProgressMeter_OnProgressStop);
        mTimer.Interval = 200;
        mTimer.Tick += this.mTimer_Tick;
        // A new document is only initialized when the render library reports it is ready.
        // Otherwise Init is skipped and Initialized stays false until a model exists.
        intializeNew &= MiviTro.Render.vdgl.Initialized;
        if (intializeNew)
            Init();
        webscriptManager = new RenderFormats.JavaScriptObjectReader.WebScript(this);
    }

    /// <summary>True whether the document has been initialized</summary>
    public bool Initialized
    {
        get
        {
            return mModel != null;
        }
    }

    /// <summary>
    /// Get the timer interval for OnTimer on vdDocument, where the value is measured in milliseconds.
    /// </summary>
    /// <remarks>
    /// <para>
    /// The interval property specifies the time period between each timer tick event.
    /// </para>
    /// <para>
    /// You can set and retrieve the interval programmatically or through the visual interface, and you can respond to the tick event in order to execute actions or animations onscreen.
    /// </para>
    /// </remarks>
    [MiviTro.Serialize.NeedRedraw]
    [GlobalizedCategory("Misc")]           
    [GlobalizedDisplayName("TimerInterval")]
    [GlobalizedDescription("Gets or sets the time, in milliseconds, before the OnTimer event is raised.")]
    public int TimerInterval { 
        get => mTimer.Interval;
        // Values below 1 are raised to 1, so 0 or a negative value gives a 1 ms interval instead
        // of being passed to the timer as is.
        set => mTimer.Interval = Math.Max(value, 1); 
    }
  
    /// <summary>
    /// Disable the timer
    /// </summary>
    internal void UnInitTimer()
    {
        mTimer.Enabled = false;
    }
    internal void EnsureTimer()
    {
        if (!mTimer.Enabled)
        {
            mTimer.Enabled = true;
        }
    }

    private void mTimer_Tick(object sender, EventArgs e)
    {
        if (OnTimer != null)
            OnTimer(this, new EventArgs());
    }

    /// <summary>
    /// Returns the previous state so the caller can restore it afterwards, for example by passing
    /// the old value back to EnableTimer.
    /// </summary>
    internal bool EnableTimer(bool bEnable)
    {
        bool oldEnabled = mTimer.Enabled;
        mTimer.Enabled = bEnable;
        return oldEnabled;
    }

    /// <summary>
    /// Occurs when the specified timer interval has elapsed and the timer is enabled.
    /// </summary>
    public event System.EventHandler OnTimer;

    /// <summary>
    /// Every stored undo or redo value marks the document modified. A System.Drawing.Color is
    /// handed to listeners as an "A,R,G,B" string; for example, opaque red becomes "255,255,0,0".
    /// Any other value is passed on unchanged.
    /// </summary>
    private void mHistory_OnAfterStoreValue(object sender, bool isRedo, object propObject, string propName, object value)
    {
        IsModified = true;
        if (OnAfterUndoStoreValue != null)
        {
            if (value is System.Drawing.Color)
            {
                System.Drawing.Color color = (System.Drawing.Color)value;
                string colorString = string.Format("{0},{1},{2},{3}", color.A.ToString(), color.R.ToString(), color.G.ToString(), color.B.ToString());
                OnAfterUndoStoreValue(this, isRedo, propObject, propName, colorString);
                return;
            }
            OnAfterUndoStoreValue(this, isRedo, propObject, propName, value);
        }
    }

    /// <summary>
    /// Working state per worker thread. m_thread_Field is the default state used by the owning
    /// thread and by any thread that has not called StartThread.
    /// </summary>
    private Dictionary<Thread, thread_Fields> m_thread_Fields = new ();
    private readonly thread_Fields m_thread_Field=new ();
    /// <summary>Event that raises when a thread that run on this document has finished</summary>
    public event vdDocument.ThreadFinishedDelegate OnThreadFinished;
    /// <summary>Not for public use</summary>
    /// <param name="thread">Private param</param>
    internal void RaiseThreadFinished(IvdThread thread)
    {
        if(OnThreadFinished != null) OnThreadFinished(this, thread);
    }

    /// <summary>Not for public use.Will start a new thread and inform the component</summary>
    /// <param name="methodName">Method name</param>
    internal void StartThread(string methodName)
    {
        lock (m_thread_Fields)
        {
         System.Threading.Thread thr = System.Threading.Thread.CurrentThread;
            if (thr == m_thread_Field.mThread) return;
            
            thread_Fields current = null;
            if (m_thread_Fields.ContainsKey(thr))
                current = m_thread_Fields[thr];
            else
            {
                current = new thread_Fields(thr, m_thread_Field, this, methodName);
                m_thread_Fields.Add(thr, current);
            }
            current.count++;
        }
    }
    /// <summary>Not for public use. It is used from Ivdthread to inform the component about the state.</summary>
    internal void EndThread()
    {
        lock (m_thread_Fields)
        {
            if (m_thread_Fields.Count == 0) return;
        System.Threading.Thread thr = System.Threading.Thread.CurrentThread;
            if( !m_thread_Fields.ContainsKey(thr)) return;
            var current = m_thread_Fields[thr];
            current.count--;
            if(current.count == 0)
            {
                current.Clear();
                m_thread_Fields.Remove(thr);
            }
        }
    }

    /// <summary>
    /// The thread list is copied under the lock and joined outside it. Joining while holding the
    /// lock would deadlock, because a worker's EndThread needs the same lock to finish.
    /// </summary>
    private void WaitAllOpenThreads()
    {
        System.Threading.Thread[] keys = null;
        int i = 0;
        lock (m_thread_Fields)
        {
            keys = new Thread[m_thread_Fields.Count];
            foreach (var k in m_thread_Fields)
            {
                keys[i] = k.Key;
                i++;
            }
        }
        if (keys != null)
        {
            for (int j = 0; j < i; j++)
             keys[j].Join();
        }
    }
    /// <summary>
    /// Picks the calling thread's registered state, or the default state when the thread is not
    /// registered. Every m-prefixed property below resolves through this, so their values depend on
    /// which thread reads them.
    /// </summary>
    private thread_Fields getActive_thread_Fields()
    {
        lock (m_thread_Fields)
        {
            if (m_thread_Fields.Count == 0) return m_thread_Field;
            System.Threading.Thread thr = System.Threading.Thread.CurrentThread;
            if (!m_thread_Fields.ContainsKey(thr)) return m_thread_Field;
            return m_thread_Fields[thr];
        }
    }
    private DocumentRenderGlobalProperties mGlobalProperties { get => getActive_thread_Fields().mGlobalProperties; }
    private MiviTro.Professional.Utilities.ProgressMeter mProgressMeter { get => getActive_thread_Fields().mProgressMeter; }

    /// <summary>Not public use</summary>
    /// <param name="newprogressmeter">internal param</param>
    /// <returns>internal return value</returns>
    public MiviTro.Professional.Utilities.ProgressMeter InternalSetMeterProgress(MiviTro.Professional.Utilities.ProgressMeter newprogressmeter)
    {
        var progrMeter = mProgressMeter;
        thread_Fields choose_field = getActive_thread_Fields();
        choose_field.mProgressMeter = newprogressmeter;
        choose_field.mGlobalProperties.MeterProgress = newprogressmeter;
        return progrMeter;
    }

    private Stack<LockLayerMethodEnum> mLockLayerMethodStack { get => getActive_thread_Fields().mLockLayerMethodStack; }
    private MiviTro.Professional.UndoRedo.ModificationHistory mHistory { get => getActive_thread_Fields().mHistory; }
    private Stack<bool> mFreezeActionsStack { get => getActive_thread_Fields().mFreezeActionsStack; }
    private Stack<string> mPropmptStack { get => getActive_thread_Fields().mPropmptStack; }
    private Stack<MiviTro.Professional.vdFigures.vdViewport> mCheckFigureVisibilityExStack { get => getActive_thread_Fields().mCheckFigureVisibilityExStack; }
    private Stack<bool> mFreezeModifyEvents { get => getActive_thread_Fields().mFreezeModifyEvents; }
    internal byte CheckLayerPlot { get => getActive_thread_Fields().CheckLayerPlot; set => getActive_thread_Fields().CheckLayerPlot = value;}
    internal LockLayerMethodEnum mLockLayerMethodCheck  { get => getActive_thread_Fields().mLockLayerMethodCheck; set => getActive_thread_Fields().mLockLayerMethodCheck=value; }

    /// <summary>
    /// Get the ViewCube object that manage the view 3d cube
    /// </summary>
    /// <remarks> Maintains the visibility of the cube, the style and the event handlers
    /// </remarks>
    [GlobalizedCategory("View")]           
    [GlobalizedDisplayName("ViewCube")]
    [GlobalizedDescription("The Object that manage the View 3d cube.")]
    public vdViewCube ViewCube
    {
        get
        {
            return mScreenBlock;
        }
    }
    /// <summary>
    /// Returns null when the document is disposed, has no cube, or the cube block is not visible. A
    /// non-null result is always a visible cube.
    /// </summary>
    internal vdScreenCube3D getScreenBlock()
    {
        vdScreenCube3D ret = null;
        if (!IsDisposed && ViewCube != null)
        {
            ret = ViewCube.screencube;
        }
        if (ret == null || !ret.IsBlockVisible()) return null;
        return ret;
    }

    /// <summary>
    /// Disabling xref loading makes this always report false, whatever value was stored.
    /// </summary>
    internal bool NeedXrefReload
    {
        get
        {
            if (mDisableXrefLoad)
                return false;
            return mNeedXrefReload;
        }
        // Setting the flag also clears the XProperties of every xref layer that has XPropertiesRef
        // set, whether the value is true or false.
        set
        {
            mNeedXrefReload = value;
            foreach (MiviTro.Professional.vdPrimaries.vdLayer lay in mXrefLayers)
            {
                if (lay.XPropertiesRef != null)
                    lay.XProperties.RemoveAll();
            }
        }
    }

    /// <summary>Stack with matchxroperties flags. Current value will be the one on the top of the stack</summary>
    /// <param name="value">matchxproperties value</param>
    public void PushMatchXproperties(MatchXpropertiesFlag value)
    {
        mMachXproperties.Push(value);

    }
    /// <summary>Stack with matchxroperties flags. Pops from the stack the last pushed value item</summary>
    public void PopMatchXproperties()
    {
        if (mMachXproperties.Count > 0)
            mMachXproperties.Pop();
    }

    /// <summary>Gets the current matchxproperties flag, the one on the top of the stack</summary>
    [BrowsableAttribute(false)]
    public MatchXpropertiesFlag MatchXproperties
    {
        get
        {
            // With nothing pushed, the default is All.
            if (mMachXproperties.Count == 0)
                return MatchXpropertiesFlag.All;
            return mMachXproperties.Peek();
        }
    }

    /// <summary>
    /// Defines various flags to draw polylines with wide segments.<see cref="MiviTro.Professional.vdFigures.vdPolyline.PLineDrawFlags"/>
    /// </summary>       
    [GlobalizedCategory("Misc")]           
    [GlobalizedDisplayName("PLineDrawFlag")]
    [GlobalizedDescription(" Get/Set a value that represents how polyline widths are drawn.")]
    [MiviTro.Serialize.ScriptSerialize(vdPolyline.PLineDrawFlags.Default)]
    public vdPolyline.PLineDrawFlags PLineDrawFlag
    {
        get
        {
            return this.mPLineDrawFlag;
        }
        set
        {
            // An unchanged value returns early without raising modify events. A veto from
            // OnBeforeModify leaves the old value.
            if (mPLineDrawFlag == value) return;
            if (!RaiseOnBeforeModify("PLineDrawFlag", value)) return;
            mPLineDrawFlag = value;
            RaiseOnAfterModify("PLineDrawFlag");
        }
    }
    #region IvDDocument commands
    /// <summary>
    /// The string is copied before it is pushed, and the top of the stack is passed by ref, so a
    /// handler can change what it receives.
    /// </summary>
    private void PushPrompt(string String)
    {
        mPropmptStack.Push(new string(String.ToCharArray()));
        var prmpt = mPropmptStack.Peek();
        Document.RaiseOnPrompt(ref prmpt);
    }
    /// <summary>
    /// Raises the prompt with null when the stack is empty or becomes empty, which clears the
    /// prompt. Otherwise the new top prompt is shown again.
    /// </summary>
    private void PopPrompt()
    {
        string str = null;
        if (mPropmptStack.Count == 0)
        {
            Document.RaiseOnPrompt(ref str);
            return;
        }
        mPropmptStack.Pop();
        if (mPropmptStack.Count == 0)
        {
            Document.RaiseOnPrompt(ref str);
            return;
        }
        str = mPropmptStack.Peek();
        Document.RaiseOnPrompt(ref str);
    }
    /// <summary>Pushes/Pops a string that will be the prompt of the view</summary>
    /// <param name="str">string</param>
    public void Prompt(string str)
    {
        if (str == null)
        {
            PopPrompt();
            return;
        }
        PushPrompt(GlobalizedDictionary.Dictionary[str]);
    }
    /// <summary>True whether the item has been disposed</summary>
    [BrowsableAttribute(false)]
    public bool IsDisposed
    {
        get
        {
            return mIsDisposed;
        }
    }
    /// <summary>Destructor. All resources with not managed (win32) code are disposed</summary>
    ~vdDocument()
    { 
        Dispose();
    }

    /// <summary>
    /// Called when the component is about to be disposed by previously call the Dispose method
    /// </summary>    
    public override void Dispose()
    {
        // The timer is stopped and worker threads are joined before base disposal, so no tick or
        // thread runs against a half-disposed document.
        lock (this)
        {
            UnInitTimer();
            WaitAllOpenThreads();
            base.Dispose();
            mTimer.Tick -= this.mTimer_Tick;
            
            // Read before ClearAll, so the download cache is cleared only when the document being
            // disposed was the top-most one.
            bool istop=IsTopMostDocumet;
            if (mHistory != null)
            {
                mHistory.OnStoreValue -= new ModificationHistory.StoreValueEventHandler(mHistory_OnStoreValue);
                mHistory.OnAfterStoreValue -= new ModificationHistory.AfterStoreValueEventHandler(mHistory_OnAfterStoreValue);
            }
            if (mProgressMeter != null)
            {
                mProgressMeter.OnProgress -= new ProgressEventHandler(mProgressMeter_OnProgress);
                mProgressMeter.OnProgressStart -= new ProgressStartEventHandler(mProgressMeter_OnProgressStart);
                mProgressMeter.OnProgressStop -= new ProgressStopEventHandler(mProgressMeter_OnProgressStop);
            }
            if (mScreenBlock != null)
            {
                mScreenBlock.Dispose();
            }
            mScreenBlock = null;
            this.mDocument = null;

            ClearAll(false);
            if (istop)
            {
                vdTemporaryDownloadedFilesCollection.ClearCache();
            }

            this.SetDocument(null, true);
            // Runs last, after teardown. This calls getActive_thread_Fields, which on the
            // disposing thread resolves to the default state.
            mGlobalProperties.SetDocument(null);

            mIsDisposed = true;
        }
     } 
    #endregion
    
    
    #region vdDocument event methods

    /// <summary> 
    /// not for public use. Used internally to raise the OnScroll event.
    /// </summary>       
    internal bool RaiseOnScroll(MiviTro.Render.vdRender render, ref double cx, ref double cy)
    {
        bool bCancel = false;
        if (OnScroll != null)
            OnScroll(render, ref cx, ref cy, ref bCancel);
        return bCancel;
    }
    /// <summary> 
    /// not for public use. Used internally to inform the component that the cad window has been resized. private use
    /// </summary>       
    internal bool RaiseOnResizeControlWindow(int cx, int cy)
    {
        bool bCancel = false;
        if (OnResizeControlWindow != null)
            OnResizeControlWindow(this, cx, cy, ref bCancel);
        return bCancel;
    }
    /// <summary> 
    /// not for public use. Used internally to inform the component that the component is doing a job cycle.
    /// </summary>       
    internal bool RaiseOnActionJobLoop(BaseAction action, MessageManager.MSG msg)
    {
        bool bCancel = false;
        if (OnActionJobLoopEx != null)
            OnActionJobLoopEx(this, action, msg, ref bCancel);
        if (OnActionJobLoop != null)
#pragma warning disable CS0618 // Type or member is obsolete
            OnActionJobLoop(this, action, ref bCancel);
#pragma warning restore CS0618 // Type or member is obsolete
        return bCancel;
    }


    /// <summary> 
    /// Not for public use- used internally to inform the component that use action draw routine. <see cref="MiviTro.Professional.EventArguments.vdDocument.OnActionDraw"/>
    /// </summary>       
    internal bool RaiseOnActionDraw(BaseAction action, bool isHideMode)
    {
        bool bCancel = false;
        if (OnActionDraw != null)
            OnActionDraw(this, action, isHideMode, ref bCancel);
        return bCancel;
    }
    /// <summary>
    /// Not for public use- used internally to inform the component that use action draw routine for the osnaps. <see cref="MiviTro.Professional.vdObjects.vdDocument.OnActionDrawOsnap"/>
    /// </summary>
    internal bool RaiseOnActionDrawOsnap( OsnapMode mode, MiviTro.Render.vdRender render)
    {
        bool bCancel = false;
        if (OnActionDrawOsnap != null)
            OnActionDrawOsnap(this, mode, render, ref bCancel);
        return bCancel;

    }
    /// <summary>
    /// Not for public use- used internally to inform the component that is going to search for the filename.
    /// </summary>
    internal bool RaiseOnNoFileFind(ref string filename)
    {
        bool bCancel = false;
        if (OnNoFileFind != null)
            OnNoFileFind(this,ref filename, ref bCancel);
        return bCancel;
    }
    /// <summary>
    /// Not for public use- used internally to inform the component a click than contains url address.
    /// </summary>
    internal bool RaiseOnOpenUrl(ref string urlname)
    {
        bool bCancel = false;
        if (OnOpenUrl != null)
            OnOpenUrl(this,ref urlname,ref bCancel);
        return bCancel;
    }
    /// <summary>
    /// Not for public use- used internally to inform the component that a document is about to open.
    /// </summary>
    internal void RaiseOnBeforeOpenDocument(vdDocument document)
    {
        // Clears the evaluation flag only when the top-most document opens.
        if (document == TopMostDocumet)
        {
            TopMostDocumet.mGlobalProperties.IsEvaluationLicVal = false;
        }

        OnBeforeOpenDocument?.Invoke(document);
    }
   /// <summary>
    /// Not for public use- used internally to inform the component that a new clean document was created by the 'new' command.
    /// </summary>
    public void RaiseOnAfterNewDocument(MiviTro.Professional.vdObjects.vdDocument document)
    {
        //inquire external data if they are used on the document
        document.webscriptManager.Init();
        OnAfterNewDocument?.Invoke(document);
    }

    /// <summary>
    /// Fires just before the component is about to draw a figure's grips, even if its not selected.
    /// </summary>
    internal bool RaiseOnFigureDrawGrips(MiviTro.Professional.vdPrimaries.vdFigure obj, vdRender render)
    {
        // When draw events are frozen, listeners are skipped and the grips are drawn (false means
        // not cancelled).
        if (FreezeEntityDrawEvents.Peek())
            return false;

        bool bCancel = false;
        if (OnFigureDrawGrips != null)
            OnFigureDrawGrips(obj, render, ref bCancel);
        return bCancel;
    }

    /// <summary>
    /// Not for public use used internaly to raise the OnDrawAfter event
    /// </summary>        
    internal void RaiseOnDrawAfter(MiviTro.Render.vdRender render)
    {
        if (OnDrawAfter != null)
            OnDrawAfter(this, (vdRender)render);
    }

    /// <summary>
    /// Fires just before the document is drawn before the entities are drawn
    /// </summary>        
    internal bool RaiseOnDrawBackground(vdRender render)
    {
        bool bCancel = false;
        if (OnDrawBackground != null)
            OnDrawBackground(this, render, ref bCancel);
        return bCancel;
    }

    /// <summary> 
    /// Not for public use used internaly to inform that the document is about to be drawn
    /// </summary>       
    internal bool RaiseOnDraw(MiviTro.Render.vdRender render)
    {
        // The start matrices are captured before OnDraw runs, so handlers see the world-to-view
        // matrix and its inverse as they were when the draw began.
        render.StartedWorldToViewMatrix.CopyFrom(render.CurrentMatrix);
        render.StartedViewToWorldMatrix.CopyFrom(render.CurrentMatrix.GetInvertion());
        render.MatrixViewChanged();

        bool bCancel = false;
        if (OnDraw != null)
            OnDraw(this, (vdRender)render, ref bCancel);

        return bCancel;
    }

    /// <summary> 
    /// Fires just after the document has been drawn.
    /// </summary>       
    internal bool RaiseOnDrawOverAll(vdRender render)
    {
        bool bCancel = false;
        if (OnDrawOverAll != null)
            OnDrawOverAll(this, render, ref bCancel);
        return bCancel;
    }

    /// <summary> 
    /// Not for public use used internaly to inform that a figure is about to be filtered
    /// </summary>       
    internal bool RaiseOnFilterFigure(object sender, VdConstFilterFig JobId, MiviTro.Professional.vdPrimaries.vdFigure obj)
    {
        bool bCancel = false;
        if (OnFilterFigure != null)
            OnFilterFigure(sender, JobId, obj, ref bCancel);
        return bCancel;
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that a figure is need to draw
    /// </summary>
    internal bool RaiseOnDrawFigure(MiviTro.Professional.vdPrimaries.vdFigure obj, MiviTro.Render.vdRender render)
    {
        // The return value means "draw it": frozen events or no veto give true, and a handler
        // setting cancel gives false.
        if (FreezeEntityDrawEvents.Peek())
            return true;

        bool bCancel = false;
        if (OnDrawFigure != null)
            OnDrawFigure(obj, render, ref bCancel);
        return !bCancel;
    }

    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that a figure has been drawn
    /// </summary>
    internal void RaiseOnDrawAfterFigure(MiviTro.Professional.vdPrimaries.vdFigure obj, MiviTro.Render.vdRender render)
    {
        if (FreezeEntityDrawEvents.Peek())
            return;

        if (OnDrawAfterFigure != null)
            OnDrawAfterFigure(obj, render);
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that a figure grips are needed (GetGripsPoint)
    /// </summary>
    internal bool RaiseOnGetGripPoints(MiviTro.Professional.vdPrimaries.vdFigure obj, gPoints grippoints)
    {
        // A cancel replaces the component's grips with the handler's points. Without a cancel, the
        // handler's points are added to the existing ones.
        bool bCancel = false;
        if ( OnGetGripPoints != null )
        {
            gPoints tmpPt = new gPoints();
            OnGetGripPoints( obj, tmpPt, ref bCancel );
            if (bCancel)
                grippoints.RemoveAll();
            grippoints.AddRange(tmpPt);
        }
        return bCancel;
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that a figure gripeneeds to be moved
    /// </summary>
    internal bool RaiseOnMoveGripPointsAt(MiviTro.Professional.vdPrimaries.vdFigure obj, Int32Array Indexes, double dx, double dy, double dz)
    {
        // A figure on a locked layer cannot have its grips moved unless the lock method includes
        // EnableModifyEntity. In that case it returns true (cancelled) without consulting
        // handlers.
        if (obj != null && obj.Layer != null && (LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableModifyEntity) == 0 && obj.Layer.Lock == true)
        {
            RaiseGenericError("MoveGripPointsAt", LOCKENTITYMODIFYERROR);
            return true;
        }
        bool bCancel = false;
        if (OnMoveGripPointsAt != null)
            OnMoveGripPointsAt(obj, Indexes, dx, dy, dz, ref bCancel);
        return bCancel;
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that an item has been added on the component
    /// </summary>
    internal void RaiseOnAfterAddItem(object item)
    {
        if (FreezeModifyEvents.Peek())
            return;

        if (OnAfterAddItem != null)
            OnAfterAddItem(item);
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that an item is about to be added on the component
    /// </summary>
    internal bool RaiseOnAddItem(object item)
    {
        // Returns true when the item may be added. Frozen modify events allow the add without any
        // permission check, while a file without Edit permission refuses it.
        if (FreezeModifyEvents.Peek())
            return true;
        if (Document != null && (Document.FileProperties.FilePermissions & vdFileProperties.FilePermissionsEnum.Edit) != vdFileProperties.FilePermissionsEnum.Edit)
        {
            Document.RaiseGenericError("Action","File does not have permission to Edit");
            return false;
        }
        bool bCancel = false;
        if (OnAddItem != null)
            OnAddItem(item, ref bCancel);
        return !bCancel;
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that an object is goign to be removed from the component
    /// </summary>
    internal bool RaiseOnEraseObject(vdPrimary obj)
    {
        // The lock check runs before the freeze check, so a locked entity is protected even while
        // modify events are frozen. The return value true means the erase is cancelled.
        if ((LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableModifyEntity) == 0)
        {
            var ent = obj as MiviTro.Professional.vdPrimaries.vdFigure;
            if (ent != null && ent.Layer != null && ent.Layer.Lock == true)
            {
                RaiseGenericError("EraseObject", LOCKENTITYMODIFYERROR);
                return true;
            }
        }
        if (FreezeModifyEvents.Peek())
            return false;
        bool bCancel = false;
        if (OnEraseObject != null)
            OnEraseObject(obj, ref bCancel);
        return bCancel;
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that an object is about to be modified
    /// </summary> 
    internal bool RaiseOnBeforeModify(vdBaseObject obj, string propertyname, object newvalue)
    {
        // The file permission check comes first and applies even while modify events are frozen. A
        // return value of false blocks the change.
        if (Document != null && !Document.FileProperties.IsPropertyAllowed(obj, propertyname))
        {
            Document.RaiseGenericError("Modify", "File does not have permission to Edit");
            return false;
        }
        if (FreezeModifyEvents.Peek())
            return true;

        if ((LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableModifyEntity) == 0)
        {
            var ent = obj as MiviTro.Professional.vdPrimaries.vdFigure;
            if (ent != null)
            {
                if (ent.Layer != null && ent.Layer.Lock == true)
                {
                    // A viewport whose isLock is set may still be modified on a locked layer.
                    if(!((ent is vdViewport) && ((vdViewport)ent).isLock))
                    {
                        RaiseGenericError("BeforeModify", LOCKENTITYMODIFYERROR);
                        return false;
                    }
                }
            }
        }

        bool bCancel = false;
        if (OnBeforeModifyObject != null)
            OnBeforeModifyObject(obj, propertyname, newvalue, ref bCancel);
        if (bCancel == true )
            return false;
        else
            return true;
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that an object has been modified
    /// </summary>
    internal void RaiseOnAfterModify(vdBaseObject obj, string propertyname)
    {
        // ViewCenter and ViewSize changes on layouts and viewports are always reported, even while
        // modify events are frozen.
        if ( !((obj is MiviTro.Professional.vdPrimaries.vdLayout) || (obj is MiviTro.Professional.vdFigures.vdViewport))
            || (propertyname!="ViewCenter" && propertyname!="ViewSize"))
        {
            if (FreezeModifyEvents.Peek())
                return;
        }
        if (OnAfterModifyObject != null)
            OnAfterModifyObject(obj, propertyname);
    }
    /// <summary>
    /// not for public use. This is called from the component to inform outsiders that the underlyning renderer has been deleted a list
    /// </summary>
    /// <param name="listitem"></param>
    internal void OnDeleteFigureList(IRenderListItem listitem)
    {
        if (listitem == null) return;
        IRenderList irl = Model.Render as IRenderList;
        if (irl != null) irl.ListDeleted(listitem);
        foreach (vdLayout oViewLayout in LayOuts)
        {
            irl = oViewLayout.Render as IRenderList;
            if (irl != null) irl.ListDeleted(listitem);
            foreach (MiviTro.Professional.vdFigures.vdViewport oViewport in oViewLayout.GetViewports())
            {
                if (!oViewport.Deleted)
                {
                    // Viewports that do not share lists, or that use the document default when the
                    // document itself does not share, keep their own lists and are not told about
                    // the deletion.
                    if (oViewport.ShareLists == vdDocument.ShareListsEnum.Off) continue;
                    if (oViewport.ShareLists == vdDocument.ShareListsEnum.DocumentDefault && this.ShareLists == vdDocument.ShareListsEnum.Off)
                        continue;

                    irl = oViewport.Render as IRenderList;
                    if (irl != null) irl.ListDeleted(listitem);
                }
            }
        }
    }

    internal bool HasToolTipOrUrl(MiviTro.Professional.vdPrimaries.vdFigure fig, bool raiseFilterFigure)
    {
        if (fig == null)
            return false;

        // Xref inserts never show a tooltip or URL while DisableXrefToolTips is set.
        if (DisableXrefToolTips == true && fig is MiviTro.Professional.vdFigures.vdInsert)
        {
            if (((MiviTro.Professional.vdFigures.vdInsert)fig).Block != null && ((MiviTro.Professional.vdFigures.vdInsert)fig).Block.IsXref == true)
                return false;
        }
        // && binds tighter than ||, so this tests for an enabled tooltip or an enabled URL. When
        // raiseFilterFigure is set, a filter handler can still cancel it.
        if (EnableToolTips && !string.IsNullOrEmpty(fig.ToolTip) || EnableUrls && !string.IsNullOrEmpty(fig.URL))
        {
            if ( !raiseFilterFigure || (raiseFilterFigure && !RaiseOnFilterFigure(this,VdConstFilterFig.FILTERFIG_TOOLTIP,fig)))
                return true;
        }
        return false;

    }

    #endregion
    #region "       Get/Set "

    /// <summary> 
    /// Get a vdGuidTable object. Use this to find entities using the guid, or to get a unique identifier across different vdDocuments
    /// </summary>       
    [BrowsableAttribute(false)]
    public MiviTro.Serialize.vdGuidTable HandleTableGuid
    {
        get
        {
            return mHandleTableGuid;
        }
    }

    #endregion
    #region Reference SectionClip
    /// <summary>
    /// Keyed by figure Id, so each clip is registered at most once.
    /// </summary>
    private Dictionary<int, vdSectionClip> mReferenceSectionClipsDictionary = new Dictionary<int, vdSectionClip>();
    private bool ContainsReferenceSectionClip(vdSectionClip fig)
    {
        if (fig == null)
            return false;
        return mReferenceSectionClipsDictionary.ContainsKey(fig.Id);

    }
    internal void CreateSectionCoverFacesList(MiviTro.Render.vdRender render, IntPtr vdContext, MiviTro.Render.IRenderListItem listItem)
    {
        foreach (KeyValuePair<int, vdSectionClip> pair in mReferenceSectionClipsDictionary)
        {
            pair.Value.CreateSectionCoverFacesList(render, vdContext, listItem);
        }
    }
    internal void UpdateReferenceSectionClips()
    {
        foreach (KeyValuePair<int, vdSectionClip> pair in mReferenceSectionClipsDictionary)
        {        
            pair.Value.Update();
        }
    }
    internal void AddReferenceSectionClip(vdSectionClip fig)
    {
        if (fig == null)
            return;

        if (ContainsReferenceSectionClip(fig))
            return;
        
        // Only clips registered to a document are tracked. Null clips, duplicates and unregistered
        // clips are ignored without error.
        if (!fig.IsDocumentRegister)
            return;

        mReferenceSectionClipsDictionary.Add(fig.Id, fig);
    }

    internal void RemoveReferenceSectionClip(vdSectionClip fig)
    {
        if (fig == null)
            return;

        if (!ContainsReferenceSectionClip(fig))
            return;
        
        mReferenceSectionClipsDictionary.Remove(fig.Id);
    }
    #endregion
}
