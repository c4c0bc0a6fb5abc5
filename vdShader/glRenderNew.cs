/*
 * Caches the draw buffers that an item produces in managed lists, keyed by the item's drawing
 * handle, and replays them on later draws. While vdrawglRender_3 is locked, it registers overrides
 * for array and mesh drawing. When DrawList meets a handle with no cached list, it records the
 * item's output into a ListManager slot, stores the slot id per handle in glListItems, and then
 * calls itself again to replay it. Handles marked deleted are recorded again into their old slot,
 * and items whose output depends on DPI or view alignment are drawn directly every time.
 * glListItems can come from a shared object, so several renderers reuse the same lists.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Render;
using static MiviTro.Render.vdglTypes;

namespace vdShader
{
    /// <summary>
    /// Keeps recorded draw buffers in slots addressed by 1-based ids, so id 0 can mean "no list".
    /// </summary>
    class ListManager
    {
        /// <summary>
        /// Id of the slot being recorded, or 0 when none; FillList refuses to store anything while
        /// it is 0.
        /// </summary>
        public uint activelist;

        /// <summary>
        /// Holds the display lists, for active renderer or it's only the renderer
        /// </summary>
        public vdArray<vdArray<IBufferWrapper>> mLists = new vdArray<vdArray<IBufferWrapper>>();
        public ListManager()
        {
        }
        /// <summary>
        /// Frees the buffers of every slot and then drops the slots, so ids handed out earlier no
        /// longer index anything; CallGLList then skips them through its bounds check.
        /// </summary>
        public void Clear()
        {
            foreach (vdArray<IBufferWrapper> item in mLists)
            {
                ClearList(item);
            }
            mLists.RemoveAll();
        }
        /// <summary>
        /// Frees the buffers but keeps the slot itself, so its id stays valid for re-recording.
        /// </summary>
        void ClearList(vdArray<IBufferWrapper> item)
        {
            foreach (IBufferWrapper i in item)
            {
                i.Free();
            }
            item.RemoveAll();
        }
        /// <summary>
        /// Start a new list to be used by the active gl render context or it's only the render.
        /// </summary>
        /// <param name="listid"></param>
        /// <returns></returns>
        public uint NewList(uint listid)
        {
            // An unknown id gets a fresh slot at the end. For example, with 3 slots, NewList(0) or
            // NewList(5) both append and return 4, while NewList(2) reuses index 1.
            if (listid == 0 || listid > mLists.Count)
            {
                mLists.AddItem(new vdArray<IBufferWrapper>());
                listid = (uint)mLists.Count;
            }
            vdArray<IBufferWrapper> l = mLists[(int)listid - 1];
            // Clearing first makes re-recording replace the old buffers instead of appending to
            // them.
            ClearList(l);

            // From here until EndList, OnDrawArrays stores buffers through FillList instead of
            // drawing them.
            activelist = listid;
            return listid;
        }
        public void EndList()
        {
            activelist = 0;
        }
        /// <summary>
        /// Stores a clone, made according to AsManage, in the active slot. It returns false when
        /// nothing is recording or the clone fails, so the caller draws the buffer itself.
        /// </summary>
        public bool FillList(IBufferWrapper drawbuffer, bool AsManage)
        {
            if (activelist == 0)
                return false;
            IBufferWrapper Gl_p = drawbuffer.Clone(AsManage);
            if (Gl_p == null)
                return false;
            mLists[(int)activelist - 1].AddItem(Gl_p);
            return true;
        }
    }

    /// <summary>
    /// A container class for GL Lists
    /// Can on or usually are share the same context group
    /// </summary>
    class glListItems
    {
        /// <summary>
        /// Holds the recorded buffers; the uint values in mgllists are ids into its slots.
        /// </summary>
        public ListManager listmanager = new ListManager();

        /// <summary>
        ///  Contains Item and GL list. Items that are self draw excludded from 3d list.
        ///  This maybe happen when we use acad2012+ TextAnnotationScale
        /// </summary>
        public Dictionary<IRenderListItem, uint> mExcludeFromList = new Dictionary<IRenderListItem, uint>();
        /// <summary>
        /// Only released and cleared in ClearAllLists here, with its values treated as GL list
        /// names.
        /// </summary>
        public Dictionary<IRenderListItem, uint> mSub_gllists = new Dictionary<IRenderListItem, uint>();
        /// <summary>
        /// Values are treated as GL texture names and deleted as textures in ClearAllLists.
        /// </summary>
        public Dictionary<IntPtr, uint> mImageBinds = new Dictionary<IntPtr, uint>();

        /// <summary>
        /// Holds the GL Lists for items of each renderer.
        /// When removing item from here check if it's in _mWithTransparent also
        /// </summary>
        public Dictionary<IntPtr, uint> mgllists = new Dictionary<IntPtr, uint>();

        /// <summary>
        /// Indicates gl lists that we have marked with transparency
        /// </summary>
        public Dictionary<IntPtr, uint> mgllists_WithTransparent = new Dictionary<IntPtr, uint>();

        /// <summary>
        /// Holds the GL_EDGEON_LISTS for items of each renderer.
        /// </summary>
        public Dictionary<IntPtr, uint> mgllists_EdgeOn = new Dictionary<IntPtr, uint>();

        /// <summary>
        /// Handles whose cached list must be recorded again on their next DrawList; only the keys
        /// are read, the value is not.
        /// </summary>
        public Dictionary<IntPtr, uint> mgllists_Deleted = new Dictionary<IntPtr, uint>();

        /// <summary>
        /// These single-list fields hold GL list names that ClearAllLists deletes when glIsList
        /// accepts them and then resets to 0.
        /// </summary>
        public uint bkcolorlist;
        public uint forcolorlist;
        public uint texture2dlist;
        public uint texturedisablelist;
        public uint hideshaonlist;
        public uint ShadowTextureBind;
        public uint solidforcevisibility;
        public uint edgeonInvisible;
        public uint edgeonVisible;
        public uint edgeonColor;
        public uint edgeonWidth;
        public uint linewidth0;
        public uint forceDisableColorOnHide;

        public glListItems()
        {
        }

        /// <summary>
        /// Its called when shared context
        /// </summary>
        public void UpdateAllLists()
        {
            // Marks every cached handle as deleted without dropping it from mgllists, so each one
            // is recorded again into the same slot the next time it is drawn.
            foreach (var kv in mgllists)
            {
                if (!mgllists_Deleted.ContainsKey(kv.Key))
                {
                    mgllists_Deleted.Add(kv.Key, kv.Value);
                }
            }
        }

        /// <summary>
        /// Its called from render_glShared
        /// </summary>
        /// <param name="glcontext"></param>
        public void ClearAllLists(IopenglControl glcontext)
        {
            // With a null context no GL objects are deleted; only the managed lists and
            // dictionaries below are reset.
            if (glcontext != null)
            {
                lock (glcontext)
                {
                    // If the context is already locked it is not locked again, and the finally
                    // block unlocks it only when it was locked here.
                    bool blocked = glcontext.IsLock();
                    if (!blocked)
                        glcontext.LockOpenGLContect();//need to be locked if called from render_gl_3 to ensure that current context is set
                    try
                    {
                        // glIsList filters out 0 and names that are no longer lists, so each
                        // delete runs only on a live list.
                        if (OpenGLImports.glIsList(bkcolorlist) != 0) OpenGLImports.glDeleteLists(bkcolorlist, 1);
                        if (OpenGLImports.glIsList(forcolorlist) != 0) OpenGLImports.glDeleteLists(forcolorlist, 1);
                        if (OpenGLImports.glIsList(texture2dlist) != 0) OpenGLImports.glDeleteLists(texture2dlist, 1);
                        if (OpenGLImports.glIsList(texturedisablelist) != 0) OpenGLImports.glDeleteLists(texturedisablelist, 1);
                        if (OpenGLImports.glIsList(hideshaonlist) != 0) OpenGLImports.glDeleteLists(hideshaonlist, 1);
                        if (OpenGLImports.glIsList(ShadowTextureBind) != 0) OpenGLImports.glDeleteLists(ShadowTextureBind, 1);
                        if (OpenGLImports.glIsList(solidforcevisibility) != 0) OpenGLImports.glDeleteLists(solidforcevisibility, 1);
                        if (OpenGLImports.glIsList(edgeonInvisible) != 0) OpenGLImports.glDeleteLists(edgeonInvisible, 1);
                        if (OpenGLImports.glIsList(edgeonVisible) != 0) OpenGLImports.glDeleteLists(edgeonVisible, 1);
                        if (OpenGLImports.glIsList(edgeonColor) != 0) OpenGLImports.glDeleteLists(edgeonColor, 1);
                        if (OpenGLImports.glIsList(edgeonWidth) != 0) OpenGLImports.glDeleteLists(edgeonWidth, 1);
                        if (OpenGLImports.glIsList(linewidth0) != 0) OpenGLImports.glDeleteLists(linewidth0, 1);
                        if (OpenGLImports.glIsList(forceDisableColorOnHide) != 0) OpenGLImports.glDeleteLists(forceDisableColorOnHide, 1);

                        //Delete lists
                        //--------------------------------------------------------------------
                        foreach (KeyValuePair<IntPtr, uint> kv in mgllists)
                        {//this if of primitives only
                            // The global list counter is decremented only for names that were
                            // still lists, keeping it in step with real deletions.
                            if (OpenGLImports.glIsList(kv.Value) != 0)
                            {
                                OpenGLImports.glDeleteLists(kv.Value, 1);
                                vdgl.nLists--;
                            }
                        }
                        foreach (KeyValuePair<IntPtr, uint> kv in mgllists_EdgeOn)
                        {//this if of primitives only
                            if (OpenGLImports.glIsList(kv.Value) != 0)
                            {
                                OpenGLImports.glDeleteLists(kv.Value, 1);
                                vdgl.nLists--;
                            }
                        }
                        foreach (KeyValuePair<IRenderListItem, uint> kv in mSub_gllists)
                        {
                            if (OpenGLImports.glIsList(kv.Value) != 0)
                            {
                                OpenGLImports.glDeleteLists(kv.Value, 1);
                                vdgl.nLists--;
                            }
                        }
                        // Image binds hold texture names, so they are checked with glIsTexture and
                        // tracked by the texture counter instead.
                        foreach (KeyValuePair<IntPtr, uint> kv in mImageBinds)
                        {
                            if (OpenGLImports.glIsTexture(kv.Value) != 0)
                            {
                                OpenGLImports.glDeleteTextures(1, new uint[1] { kv.Value });
                                vdgl.nTextures--;
                            }
                        }
                    }
                    catch
                    {

                    }
                    finally
                    {
                        if (!blocked)
                            glcontext.UnLockOpenGLContect();
                    }
                }

            }
            // Everything below runs even when a GL call above threw, because the catch swallows
            // the exception.
            listmanager.Clear();


            // Resetting to 0 makes a later glIsList check on these fields fail, so a second
            // ClearAllLists does not delete them again.
            bkcolorlist =
                     forcolorlist =
                     texture2dlist =
                     texturedisablelist =
                     hideshaonlist =
                     solidforcevisibility =
                     edgeonInvisible =
                     edgeonVisible =
                     edgeonColor =
                     edgeonWidth =
                     linewidth0 =
                     forceDisableColorOnHide = 0;
            ShadowTextureBind = 0;
            // Emptying mgllists forces every item to be recorded again on its next DrawList.
            mExcludeFromList.Clear();
            mgllists.Clear();
            mSub_gllists.Clear();
            mgllists_WithTransparent.Clear();
            mgllists_EdgeOn.Clear();
            mgllists_Deleted.Clear();
            mImageBinds.Clear();
        }
    }

    /// <summary>
    /// Load/Locks the opengl 3.x context.Calling thread is synced with the GL context.
    /// </summary>
    class vdrawglRender_3 : vdrawglRender
    {
        /// <summary>
        /// When set, ListItems comes from this shared object instead of mListItems, so renderers
        /// sharing it replay the same lists.
        /// </summary>
        IvdOpenGLShared mShared;
        /// <summary>
        /// Stays None outside Lock/UnLock, which turns FlushDrawBuffers into a no-op.
        /// </summary>
        lockStatus mLockStatus = lockStatus.None;
        glListItems mListItems = new glListItems();

        public vdrawglRender_3(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }
        /// <summary>
        /// While registered, array and mesh draws from the native side reach OnDrawArrays and
        /// OnDrawMesh, which is how DrawList records buffers.
        /// </summary>
        void RegisterFunctionOverrride(bool bregister)
        {
            if (bregister)
            {
                RegisterFunction(FunctionType.DRAWARRAYS);
                RegisterFunction(FunctionType.DRAWMESH);
            }
            else
            {
                UnRegisterFunction(FunctionType.DRAWARRAYS);
                UnRegisterFunction(FunctionType.DRAWMESH);
            }
        }
        /// <summary>
        /// The overrides are registered before the context is locked, so draws issued under the
        /// lock reach the managed hooks.
        /// </summary>
        public override void Lock()
        {
            base.Lock();//do not delete this
            //need to lock context
            RegisterFunctionOverrride(true);
            mLockStatus = vdgl.LockGL(vdContext, lockStatus.OPENGL);
        }
        /// <summary>
        /// Runs in the reverse order of Lock: the context is unlocked first, and the overrides are
        /// removed before base.UnLock.
        /// </summary>
        public override void UnLock()
        {
            vdgl.UnLockGL(vdContext);
            mLockStatus = lockStatus.None;
            RegisterFunctionOverrride(false);
            base.UnLock();
        }
        glListItems ListItems { get => (mShared != null) ? mShared.ListItems : mListItems; }
        uint ActiveGLList { get => ListItems.listmanager.activelist; }
        private void FlushDrawBuffers(int mode)
        {
            if (mLockStatus == lockStatus.None) return;
            vdgl.FlushDrawBuffers(vdContext, mode);
        }
        /// <summary>
        /// Blending is reported only if the base allows it and transparency is known, either from a
        /// recorded list or from bit 0 of the context's HAS_TRANSPARENT; with no context only the
        /// first is checked.
        /// </summary>
        internal override bool SupportAlphaBlending
        {
            get
            {
                double ifhastransp = 0;
                if (vdContext != IntPtr.Zero)
                    vdgl.GetPropertyValue(vdContext, PropertyTypeGet.HAS_TRANSPARENT, ref ifhastransp);
                return base.SupportAlphaBlending && (ListItems.mgllists_WithTransparent.Count > 0 || ((int)ifhastransp & 1) != 0);
            }
        }
        /// <summary>
        /// Excluded items leave the exclude set so they get a fresh status check, and the handle is
        /// queued for re-recording rather than freed, keeping its slot id for reuse.
        /// </summary>
        public override void ListDeleted(IRenderListItem fig)
        {
            IntPtr handle = fig.DrawingList;
            if (ListItems.mExcludeFromList.ContainsKey(fig))
            {
                ListItems.mExcludeFromList.Remove(fig);
            }
            if (handle == IntPtr.Zero) return;
            if (ListItems.mgllists_Deleted.ContainsKey(handle)) return;
            uint renderposition = 0;
            ListItems.mgllists_Deleted.Add(handle, renderposition);
        }
        /// <summary>
        /// The item is drawn through base while a slot is active, so every buffer it emits lands in
        /// that slot. The final flush pushes pending buffers into the slot before EndList stops
        /// recording.
        /// </summary>
        private uint CreateGLList(IRenderListItem listItem, uint listid)
        {
            listid = ListItems.listmanager.NewList(listid);
            base.DrawList(listItem);
            FlushDrawBuffers(-1);
            ListItems.listmanager.EndList();
            return listid;
        }
        public override int DrawList(IRenderListItem listItem)
        {
            // Returns -1 for a null item or a zero handle, and 0 after replaying a cached list.
            if (listItem == null) return -1;
            IntPtr handle = listItem.DrawingList;
            if (handle == IntPtr.Zero) return -1;
            // Several cases bypass caching and draw directly: flagged items, nested items drawn
            // while another list is recording (they go into that list), and draws under a locked
            // pen style or while a list is being created.
            if ((listItem.Draw3DFlag & Draw3DFlagEnum.ExcludeFrom3DList) != 0) return base.DrawList(listItem);
            if (ActiveGLList > 0) return base.DrawList(listItem);
            if ((LockPenStyle != null && ActiveGLList == 0) || IsCreatingList) return base.DrawList(listItem);

            glListItems GLListItems = ListItems;

            if (GLListItems.mExcludeFromList.ContainsKey(listItem)) return base.DrawList(listItem);

            uint list = 0;
            //------------------------------------------------------------
            if (GLListItems.mgllists_Deleted.ContainsKey(handle))
            {
                // A deleted handle keeps its old slot id so CreateGLList can reuse that slot. Its
                // map entries are dropped here and added back after recording.
                if (GLListItems.mgllists.ContainsKey(handle))
                {
                    list = GLListItems.mgllists[handle];
                }
                GLListItems.mgllists_Deleted.Remove(handle);
                GLListItems.mgllists.Remove(handle);
                if (GLListItems.mgllists_WithTransparent.ContainsKey(handle))
                {
                    GLListItems.mgllists_WithTransparent.Remove(handle);
                }
            }
            //------------------------------------------------------------
            else if (GLListItems.mgllists.ContainsKey(handle))
            {
                list = GLListItems.mgllists[handle];
                // With blending on, only lists marked transparent are replayed; with blending off,
                // every cached list plays.
                if (!IsBlendingOn || (ListItems.mgllists_WithTransparent.ContainsKey(handle)))
                    CallGLList(list);

                // Replaying a transparent list raises the context's transparency flag, as if the
                // content had been drawn live.
                if (ListItems.mgllists_WithTransparent.ContainsKey(handle))
                    vdgl.SetPropertyValue(vdContext, PropertyType.HAS_TRANSPARENT, new double[] { 1.0 });

                // The timer event is tested only when no draw break is pending.
                if (!TestDrawBreak())
                    TestTimerEvent();
                return 0;
            }
            //------------------------------------------------------------
            ListStatus listStatus = vdgl.GetListStatus(vdContext, handle);
            // Output that depends on DPI or view alignment, or stretch-dependent text when
            // stretching is off, cannot be cached. Such an item is put in the exclude set and
            // drawn directly from then on.
            if ((listStatus & (ListStatus.DPI | ListStatus.ALIGNTOVIEW)) != 0 ||
                    (!GlobalProperties.StrechText && ((listStatus & ListStatus.ALIGNTOVIEW__STRECHTEXT) != 0)))
            {
                GLListItems.mExcludeFromList.Add(listItem, 0);
                return base.DrawList(listItem);
            }
            //------------------------------------------------------------
            FlushDrawBuffers(-1);
            // The current context properties are saved first so they can be restored after
            // recording with fixed values.
            PushToViewMatrix();

            double currTransparentOrder = 0;
            vdgl.GetPropertyValue(vdContext, PropertyTypeGet.TRANSPARENT_ORDER, ref currTransparentOrder);
            double currhastransp = 0;
            vdgl.GetPropertyValue(vdContext, PropertyTypeGet.HAS_TRANSPARENT, ref currhastransp);
            double currpolymode = 0;
            vdgl.GetPropertyValue(vdContext, PropertyTypeGet.POLYGONMODE, ref currpolymode);
            double currDRAWEDGE_MODE = 0;
            vdgl.GetPropertyValue(vdContext, PropertyTypeGet.DRAWEDGE_MODE, ref currDRAWEDGE_MODE);
            double currTEXTURE = 0;
            vdgl.GetPropertyValue(vdContext, PropertyTypeGet.ENABLE_TEXTURE, ref currTEXTURE);

            //--------------------------------
            // set the glLists attributes
            vdgl.SetPropertyValue(vdContext, PropertyType.TRANSPARENT_ORDER, new double[] { (double)PropertyValues.TEXTURE_OFF });
            // HAS_TRANSPARENT is cleared before recording, so reading it afterwards tells whether
            // this item alone produced transparency.
            vdgl.SetPropertyValue(vdContext, PropertyType.HAS_TRANSPARENT, new double[] { 0.0, });
            vdgl.SetPropertyValue(vdContext, PropertyType.DRAWEDGE_MODE, new double[] { (double)PropertyValues.TEXTURE_OFF });
            vdgl.SetPropertyValue(vdContext, PropertyType.POLYGONMODE, new double[] { (double)vdRender.PolygonModeEnum.FILL });
            vdgl.SetPropertyValue(vdContext, PropertyType.ENABLE_TEXTURE, new double[] { (double)PropertyValues.POLYGON_MODE_LINES });
            //set default values like acad
            vdGdiPenStyle penStyle = new vdGdiPenStyle();
            // A default pen with width 0 and all properties set to ByBlock is used while
            // recording.
            penStyle.SetLwWidth(0, null);
            penStyle.ByBlockProperties = vdGdiPenStyle.ByblockTypeEnum.All;
            PushPenstyle(penStyle);//start defining a list so set a default pen

            OnImageBind(IntPtr.Zero, MATERIAL_FLAG.NONE);
            // IS_GL_LIST is raised only around recording, so the context knows the draws it sees
            // are going into a list.
            vdgl.SetPropertyValue(vdContext, PropertyType.IS_GL_LIST, new double[] { 1.0 });
            list = CreateGLList(listItem, list);
            vdgl.SetPropertyValue(vdContext, PropertyType.IS_GL_LIST, new double[] { 0.0 });
            double ifhastranspafter = 0;
            vdgl.GetPropertyValue(vdContext, PropertyTypeGet.HAS_TRANSPARENT, ref ifhastranspafter);

            PopPenstyle();
            //reset the properties back
            vdgl.SetPropertyValue(vdContext, PropertyType.TRANSPARENT_ORDER, new double[] { currTransparentOrder });
            vdgl.SetPropertyValue(vdContext, PropertyType.HAS_TRANSPARENT, new double[] { currhastransp });
            vdgl.SetPropertyValue(vdContext, PropertyType.POLYGONMODE, new double[] { currpolymode });
            vdgl.SetPropertyValue(vdContext, PropertyType.DRAWEDGE_MODE, new double[] { currDRAWEDGE_MODE });
            vdgl.SetPropertyValue(vdContext, PropertyType.ENABLE_TEXTURE, new double[] { currTEXTURE });
            //--------------------------------

            OnImageBind(IntPtr.Zero, MATERIAL_FLAG.NONE);
            PopMatrix();

            // For a new handle, list is 0 and CreateGLList returns a fresh id. For a deleted
            // handle, the old id comes back, so the slot is reused.
            GLListItems.mgllists.Add(handle, list);
            // Bit 0 of the post-recording value marks the list as transparent, which controls
            // whether it is replayed while blending is on.
            if (((int)ifhastranspafter & 1) != 0)
            {
                vdgl.SetPropertyValue(vdContext, PropertyType.HAS_TRANSPARENT, new double[] { 1.0 });
                if (!GLListItems.mgllists_WithTransparent.ContainsKey(handle))
                {
                    GLListItems.mgllists_WithTransparent.Add(handle, list);
                }
            }
            // The handle is now in mgllists and not in the deleted set, so this second call takes
            // the replay branch and draws the freshly recorded list.
            return DrawList(listItem);
        }
        internal override void OnDrawArrays(IntPtr vdcontext, IntPtr drawbufferPtr)
        {
            // While a slot is recording, the buffer is stored as a clone and not drawn now;
            // otherwise it is drawn immediately and its wrapper freed.
            IBufferWrapper wrapBufferPtr = vdgl.WrapBuffer(drawbufferPtr);
            if (ListItems.listmanager.FillList(wrapBufferPtr, false))//if to list we had loaded from dll
                return;
            CallDrawBuffer(wrapBufferPtr, false);
            wrapBufferPtr.Free();
        }
        public override void ClearDisplayLists(bool bFinalized)
        {
            base.ClearDisplayLists(bFinalized);

            // With a null context no GL names are deleted; only the managed slots and handle maps
            // are emptied.
            ListItems.ClearAllLists(null);
        }
        void CallGLList(uint listid)
        {
            // Ids outside 1..Count are ignored, which covers lists dropped by Clear and the 0 used
            // for "no list".
            if (listid == 0 || listid > ListItems.listmanager.mLists.Count)
                return;
            foreach (IBufferWrapper item in ListItems.listmanager.mLists[(int)listid - 1])
            {
                // Every buffer is replayed in recording order, flagged as coming from a list.
                CallDrawBuffer(item, true);
            }
        }
        void CallDrawBuffer(IBufferWrapper drawbuffer, bool iscallFromList)
        {
            // The buffer is pinned only for the native call and released right after. If no handle
            // is allocated, nothing is drawn.
            GCHandle drawbufferPtr = drawbuffer.ToHandle();
            if (!drawbufferPtr.IsAllocated) return;
            vdgl.DrawBuffer(vdContext, drawbufferPtr.AddrOfPinnedObject(), iscallFromList);
            drawbufferPtr.Free();
        }
        /// <summary>
        /// Meshes are forwarded straight to the native drawer and are not recorded into lists here.
        /// </summary>
        internal override void OnDrawMesh(IntPtr contextPtr, int mesh_items, byte mesh_stride, double[] midpoint, IntPtr mesh_verts, IntPtr mesh_normals, IntPtr colors, IntPtr textures, IntPtr edges, byte[] color)
        {
            vdgl.DrawMesh(contextPtr, mesh_items, mesh_stride, midpoint, mesh_verts, mesh_normals, colors, textures, edges, color);
        }
    }

    /// <summary>
    /// Load/Locks the opengl context.Calling thread is synced with the GL context.
    /// </summary>
    class vdrawglRender_2 : vdrawglRender
    {
        public vdrawglRender_2(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }
        /// <summary>
        /// Locks the context with the VBO status and registers no overrides, so array and mesh
        /// draws are not routed through any list caching here.
        /// </summary>
        public override void Lock()
        {
            base.Lock();//do not delete this
            vdgl.LockGL(vdContext, lockStatus.VDRAW_VBO);
        }
        public override void UnLock()
        {
            vdgl.UnLockGL(vdContext);
            base.UnLock();
        }
    }
}
