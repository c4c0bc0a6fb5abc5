/*
 * Tracks the OpenGL display-list and texture ids the renderer has created. Some are held in single
 * named fields, others in dictionaries keyed by handle, render item, or text style and character.
 * UpdateAllLists copies the entries of mgllists into mgllists_Deleted without deleting any GL
 * object. ClearAllLists, given a context, deletes the GL objects while holding that context's lock
 * and lowers the global vdgl counters. With or without a context, it then zeroes every named id
 * and empties every dictionary.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;

using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Render
{
    class glListItems
    {
        public ListManager listmanager = new ListManager();
        /// <summary>
        /// Named display-list ids, where 0 means unset; OpenGL never treats 0 as a list name, so
        /// ClearAllLists skips unset ones.
        /// </summary>
        public uint bkcolorlist = 0;
        public uint forcolorlist = 0;
        public uint texture2dlist = 0;
        public uint texturedisablelist = 0;
        public uint hideshaonlist = 0;//disable shadows (hide=true)
        public uint ShadowTextureBind = 0;
        public uint solidforcevisibility = 0;
        public uint edgeonInvisible = 0;
        public uint edgeonVisible = 0;
        public uint edgeonColor = 0;
        public uint edgeonWidth = 0;
        public uint linewidth0 = 0;
        public uint forceDisableColorOnHide= 0;
        /// <summary>
        /// Both dictionaries are keyed by render item, but ClearAllLists deletes GL lists only for
        /// mSub_gllists and just empties mExcludeFromList.
        /// </summary>
        public Dictionary<IRenderListItem, uint> mExcludeFromList = new Dictionary<IRenderListItem, uint>();
        public Dictionary<IRenderListItem, uint> mSub_gllists = new Dictionary<IRenderListItem, uint>();
        /// <summary>
        /// Holds texture ids rather than display lists, so ClearAllLists removes them with
        /// glDeleteTextures.
        /// </summary>
        public Dictionary<IntPtr, uint> mImageBinds = new Dictionary<IntPtr, uint>();
        public Dictionary<IntPtr, uint> mgllists = new Dictionary<IntPtr, uint>();
        /// <summary>
        /// ListFlag values for each handle, kept next to the ids in mgllists.
        /// </summary>
        public Dictionary<IntPtr, glListItems.ListFlag> mgllists_Flag = new Dictionary<IntPtr, ListFlag>();
        public Dictionary<IntPtr, uint> mgllists_WithTransparent = new Dictionary<IntPtr, uint>();
        public Dictionary<IntPtr, uint> mgllists_EdgeOn = new Dictionary<IntPtr, uint>();
        /// <summary>
        /// ClearAllLists treats only element 0 of each array as a display list to delete.
        /// </summary>
        public Dictionary<IntPtr, uint[]> mgllists_EdgeOn_Flag = new Dictionary<IntPtr, uint[]>();
        /// <summary>
        /// Filled by UpdateAllLists; ClearAllLists only empties it and deletes nothing through it.
        /// </summary>
        public Dictionary<IntPtr, uint> mgllists_Deleted = new Dictionary<IntPtr, uint>();
        /// <summary>
        /// For each text style, one ShapeList per character.
        /// </summary>
        public Dictionary<grTextStyle, Dictionary<char, ShapeList>> mStyleFontLists = new Dictionary<grTextStyle, Dictionary<char, ShapeList>>();
        /// <summary>
        /// An entry already present for a handle is kept and not overwritten. The GL lists stay
        /// alive, and mgllists itself is unchanged.
        /// </summary>
        public void UpdateAllLists()
        {
            foreach (KeyValuePair<IntPtr, uint> item in mgllists)
            {
                if (!mgllists_Deleted.ContainsKey(item.Key))
                    mgllists_Deleted.Add(item.Key, item.Value);
            }
        }
        /// <summary>
        /// With a null context no GL call is made, but the reset of ids and dictionaries at the end
        /// still runs.
        /// </summary>
        public void ClearAllLists(IopenglControl glcontext)
        {
            if (glcontext != null)
            {
                // The monitor on the context object serializes this with any other code that locks
                // the same object.
                lock (glcontext)
                {
                    // When the caller already holds the OpenGL context lock it is neither taken
                    // nor released here; prevLocked drives the matching unlock in finally.
                    bool prevLocked = glcontext.IsLock();
                    if (!prevLocked)
                        glcontext.LockOpenGLContect();
                    // Any exception is caught and ignored, so the remaining deletions are skipped
                    // but the unlock and the reset still run.
                    try
                    {
                        // glIsList guards each delete, so ids that are 0 or no longer name a list
                        // are skipped.
                        if (OpenGLImports.glIsList(bkcolorlist) != 0)
                        {
                            OpenGLImports.glDeleteLists(bkcolorlist, 1);
                        }
                        if (OpenGLImports.glIsList(forcolorlist) != 0)
                        {
                            OpenGLImports.glDeleteLists(forcolorlist, 1);
                        }
                        if (OpenGLImports.glIsList(texture2dlist) != 0)
                        {
                            OpenGLImports.glDeleteLists(texture2dlist, 1);
                        }
                        if (OpenGLImports.glIsList(texturedisablelist) != 0)
                        {
                            OpenGLImports.glDeleteLists(texturedisablelist, 1);
                        }
                        if (OpenGLImports.glIsList(hideshaonlist) != 0)
                        {
                            OpenGLImports.glDeleteLists(hideshaonlist, 1);
                        }
                        if (OpenGLImports.glIsList(ShadowTextureBind) != 0)
                        {
                            OpenGLImports.glDeleteLists(ShadowTextureBind, 1);
                        }
                        if (OpenGLImports.glIsList(solidforcevisibility) != 0)
                        {
                            OpenGLImports.glDeleteLists(solidforcevisibility, 1);
                        }
                        if (OpenGLImports.glIsList(edgeonInvisible) != 0)
                        {
                            OpenGLImports.glDeleteLists(edgeonInvisible, 1);
                        }
                        if (OpenGLImports.glIsList(edgeonVisible) != 0)
                        {
                            OpenGLImports.glDeleteLists(edgeonVisible, 1);
                        }
                        if (OpenGLImports.glIsList(edgeonColor) != 0)
                        {
                            OpenGLImports.glDeleteLists(edgeonColor, 1);
                        }
                        if (OpenGLImports.glIsList(edgeonWidth) != 0)
                        {
                            OpenGLImports.glDeleteLists(edgeonWidth, 1);
                        }
                        if (OpenGLImports.glIsList(linewidth0) != 0)
                        {
                            OpenGLImports.glDeleteLists(linewidth0, 1);
                        }
                        if (OpenGLImports.glIsList(forceDisableColorOnHide) != 0)
                        {
                            OpenGLImports.glDeleteLists(forceDisableColorOnHide, 1);
                        }


                        // vdgl.nLists is lowered only for lists that still existed and were
                        // actually deleted.
                        foreach (KeyValuePair<IntPtr, uint> item in mgllists)
                        {
                            if (OpenGLImports.glIsList(item.Value) != 0)
                            {
                                OpenGLImports.glDeleteLists(item.Value, 1);
                                vdgl.nLists--;
                            }
                        }
                        foreach (KeyValuePair<IntPtr, uint> item in mgllists_EdgeOn)
                        {
                            if (OpenGLImports.glIsList(item.Value) != 0)
                            {
                                OpenGLImports.glDeleteLists(item.Value, 1);
                                vdgl.nLists--;
                            }
                        }
                        foreach (KeyValuePair<IntPtr, uint[]> item in mgllists_EdgeOn_Flag)
                        {
                            if (OpenGLImports.glIsList(item.Value[0]) != 0)
                            {
                                OpenGLImports.glDeleteLists(item.Value[0], 1);
                                vdgl.nLists--;
                            }
                        }
                        foreach (KeyValuePair<IRenderListItem, uint> item in mSub_gllists)
                        {
                            if (OpenGLImports.glIsList(item.Value) != 0)
                            {
                                OpenGLImports.glDeleteLists(item.Value, 1);
                                vdgl.nLists--;
                            }
                        }

                        foreach (KeyValuePair<grTextStyle, Dictionary<char, ShapeList>> stitem in mStyleFontLists)
                        {
                            foreach (KeyValuePair<char, ShapeList> titem in stitem.Value)
                            {
                                if (OpenGLImports.glIsList(titem.Value.listid) != 0)
                                {
                                    OpenGLImports.glDeleteLists(titem.Value.listid, 1);
                                    vdgl.nLists--;
                                }
                            }
                            // Emptying the inner dictionaries during the loop is allowed because
                            // the outer dictionary is not modified until the Clear below.
                            stitem.Value.Clear();
                        }
                        // Textures are counted separately, in vdgl.nTextures.
                        foreach (KeyValuePair<IntPtr, uint> item in mImageBinds)
                        {
                            if (OpenGLImports.glIsTexture(item.Value) != 0)
                            {
                                OpenGLImports.glDeleteTextures(1, new uint[] { item.Value });
                                vdgl.nTextures--;
                            }
                        }
                        listmanager.Clear();
                    }
                    catch (Exception ex)
                    {

                    }
                    finally
                    {
                        if (!prevLocked)
                            glcontext.UnLockOpenGLContect();
                    }
                }
            }
            // Runs after the locked block, or directly when no context was given.
            bkcolorlist = 0;
            forcolorlist = 0;
            texture2dlist = 0;
            texturedisablelist = 0;
            hideshaonlist = 0;
            solidforcevisibility = 0;
            edgeonInvisible = 0;
            edgeonVisible = 0;
            edgeonColor = 0;
            edgeonWidth = 0;
            linewidth0 = 0;
            forceDisableColorOnHide = 0;
            ShadowTextureBind = 0;
            mExcludeFromList.Clear();
            mgllists.Clear();
            mgllists_Flag.Clear();
            mSub_gllists.Clear();
            mgllists_WithTransparent.Clear();
            mgllists_EdgeOn.Clear();
            mgllists_EdgeOn_Flag.Clear();
            mgllists_Deleted.Clear();
            mStyleFontLists.Clear();
            mImageBinds.Clear();
        }
        /// <summary>
        /// Pairs a display-list id with the font outline flag it was built with.
        /// </summary>
        public struct ShapeList
        {
            public uint listid;
            public vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag flag;
            public ShapeList(uint ListId, vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag glflag)
            {
                listid = ListId;
                flag = glflag;
            }
        }
        /// <summary>
        /// Values are distinct bits: HAS_TRANSPARENT 1, HASNO_TRANSPARENT 2 and _ISDPI 64, so
        /// _ISDPI can be combined with either; HAS_TRANSPARENT | _ISDPI is 65.
        /// </summary>
        public enum ListFlag
        {
            NONE = 0,
            HAS_TRANSPARENT = 1,
            HASNO_TRANSPARENT = 2,
            _ISDPI = 1 << 6,
        }
    }

}
