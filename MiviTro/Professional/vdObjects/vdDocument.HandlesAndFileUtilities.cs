/*
 * Keeps the document's handle table, a dictionary from handle number to object in mHandleTable,
 * and runs file-level operations that depend on it. Handles are allocated above the high-water
 * mark mHandleCurrent. Registration, renumbering, lookup and removal all read or change that
 * table, and a GUID mirror in HandleTableGuid is updated alongside it. Preview, format checks and
 * import of non-native files each try built-in extension rules first and then fall back to event
 * handlers. ImportFromFile, ClearEraseItems and XrefAttach disable undo recording and freeze
 * events with push calls, and each push is paired with a pop before the method returns.
 */
namespace MiviTro.Professional.vdObjects
{
    using System;
    using System.ComponentModel;
    using System.Drawing;
    using System.Windows.Forms;
    using System.Runtime.InteropServices;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Serialize;
    using Activator = MiviTro.Serialize.Activator;
    using MiviTro.Geometry;
    using MiviTro.Professional.UndoRedo;
    using MiviTro.Actions;
    using MiviTro.Render;
    using System.IO;
    using System.Collections;
    using MiviTro.Generics;
    using System.Collections.Generic;
    using MiviTro.Professional.Memory;
    using System.Drawing.Imaging;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.Utilities;
    using System.Security.Cryptography;

    #region vdDocument

    /// <summary>
    ///  Documement containing all the drawings
    /// </summary>
    public sealed partial class vdDocument : vdBaseObject, IvdDocument, IDisposable, ISupportObjectSnaps, IDocumentProperties
    {

        #region Protected & Private methodes
        /// <summary>
        /// Registers an object to the document handle table. A new handle value is created if the object has none
        /// </summary>
        /// <param name="obj"> obj to add to document table</param>
        public void AddObjectHandleToTable(vdObject obj)
        {
            // A null object is ignored silently, so callers need no null check of their own.
            if (obj == null)
                return;
            // Objects that do not ask for document registration never enter the handle table.
            if (!obj.IsDocumentRegister)
                return;
            // A zero handle means none has been assigned yet. For example, if mHandleCurrent is 10
            // and 11 is already in the table, the object gets 12.
            if (obj.Handle.Value == 0)
                obj.Handle.InternalSetValue(CreateNewHandle());
            // Clash handling happens here: re-registering the same object is a no-op, and a
            // different object under the same id either gets a fresh handle or causes an
            // exception.
            PureRegisterObjectHandle(obj.Handle.Value, obj);
        }

        /// <summary>
        /// Gets a new handle value
        /// </summary>
        /// <returns> New unique handle Value </returns>
        public ulong CreateNewHandle()
        {
            // Unlike GetNextValidHandle, this call moves mHandleCurrent forward, so two calls in a
            // row return different values. Two peeks without it return the same value.
            mHandleCurrent = GetNextValidHandle();
            return mHandleCurrent;
        }

        /// <summary>
        /// Gets a new handle value
        /// </summary>
        /// <returns> New unique handle Value </returns>
        public ulong GetNextValidHandle()
        {
            // The search starts one above the high-water mark and skips keys already taken. With
            // current 5 and keys 6 and 7 present, it returns 8.
            ulong val = mHandleCurrent;
            val++;
            while (mHandleTable.ContainsKey(val))
                val++;
            return val;
        }

        /// <summary>
        /// Assigns the id, or a freshly allocated one when id is 0, marks the handle resolved and
        /// adds it to the table. Dictionary.Add throws on an existing key, so callers pass 0 or an
        /// id they have already checked is free.
        /// </summary>
        private bool ModifyObjectHandle(ulong id, vdObject obj)
        {
            if (obj == null)
                return false;
            if (id == 0)
                id = CreateNewHandle();
            obj.Handle.InternalSetValue(id);
            obj.Handle.IsResoved = true;
            mHandleTable.Add(obj.Handle.Value, obj);
            // Raising the high-water mark to every registered id keeps later allocations above all
            // existing handles.
            SetCurrentHandle(obj.Handle.Value);
            #region Guid
            // The GUID mirror is updated only when the file properties enable it.
            if (FileProperties.UseGuidHandleTable)
                HandleTableGuid.SetObjectGuid(obj, Guid.Empty);
            #endregion
            return true;
        }

        /// <summary>
        /// Gets the HandleTable is sorted order 
        /// </summary>
        /// <returns> SortedList Object</returns>
        public SortedList GetSortedHandleTable()
        {
            // The copy, keyed by ulong in ascending order, is a separate snapshot. ResolveHandles
            // can therefore re-register objects while iterating, which it could not do while
            // enumerating the dictionary it changes.
            SortedList newTable = new SortedList();
            foreach (KeyValuePair<ulong, vdObject> keyVal in mHandleTable)
            {
                newTable.Add(keyVal.Key, keyVal.Value);
            }
            return newTable;
        }

        /// <summary>
        /// Renumbers the handle values of all the registered objects
        /// </summary>
        public void ResolveHandles()
        {
            // Resetting to 0 makes renumbering start at 1, and each registration raises the mark
            // again through SetCurrentHandle.
            mHandleCurrent = 0;
            ulong prelHandle = 0;// last created object has the greatest handle value
            // Ascending order keeps the relative order of objects. For example, handles 3, 7 and
            // 20 become 1, 2 and 3.
            foreach (DictionaryEntry DE in GetSortedHandleTable())
            {
                vdObject obj = DE.Value as vdObject;
                ulong prevHandle = obj.HandleId;
                prelHandle++;
                RegisterObjectHandle(obj, new vdHandle(prelHandle));
                // Only objects whose handle actually changed are updated and reported, with the
                // old value passed to listeners.
                if (prevHandle != obj.HandleId)
                {
                    if (obj is IUpdate)
                        ((IUpdate)obj).Update();
                    ObjectHandleChanged(obj, prevHandle);
                }
            }
        }

        /// <summary>
        /// Sets the value of current handle
        /// </summary>
        /// <param name="value">handle value</param>
        public void SetCurrentHandle(ulong value)
        {
            // The mark only moves upward; a smaller value leaves it unchanged.
            mHandleCurrent = Math.Max(mHandleCurrent, value);
        }

        internal void ClearHandles()
        {
            mHandleTable.Clear();
            mHandleCurrent = 0;
            // A new dictionary with initial capacity 65535 replaces the cleared one, and since the
            // counter is 0 the next handle allocated is 1.
            mHandleTable = new Dictionary<UInt64, vdObject>(65535);
            // The GUID mirror is emptied too, so it does not point at objects that are no longer
            // registered.
            HandleTableGuid.ClearGuids();
        }

        /// <summary>
        /// Returns a List of vdPrimaries
        /// </summary>
        /// <param name="ignoreDeleted"> if true do not return deleted primaries</param>
        /// <returns>vdPrimariesList object</returns>
        public vdPrimariesList GetPrimaries(bool ignoreDeleted)
        {
            vdPrimariesList list = new vdPrimariesList();
            vdPrimary prim;
            // Scans the whole table in dictionary order, so the list order follows no handle
            // sequence.
            foreach (KeyValuePair<ulong, vdObject> keyVal in mHandleTable)
            {
                prim = (keyVal.Value as vdPrimary);
                if ((prim != null))
                {
                    // With ignoreDeleted false every primary is returned; with true, primaries
                    // flagged Deleted are skipped.
                    if ((!ignoreDeleted || !prim.Deleted))
                    {
                        list.AddItem(prim);
                    }
                }
            }
            return list;
        }

        /// <summary>
        /// Finds vdObject from its handle value
        /// </summary>
        /// <param name="value">handle value</param>
        /// <param name="type">type of the object</param>
        /// <returns>vdObject object</returns>
        public vdObject FindFromHandle(vdHandle value, Type type)
        {
            // Zero is the unassigned marker, so it never matches a table entry.
            if (value == null || value.Value == 0)
                return null;
            if (type == null)
                type = typeof(vdObject);

            vdObject retVal = null;
            mHandleTable.TryGetValue(value.Value, out retVal);

            if (retVal == null)
                return null;

            Type objType = retVal.GetType();
            // The stored object must be exactly of the requested class or derive from it,
            // otherwise null is returned even though the handle exists.
            if (!objType.Equals(type) && !objType.IsSubclassOf(type))
                return null;
            return retVal;
        }

        /// <summary>
        /// Central registration step used by AddObjectHandleToTable and the deserializer callback;
        /// it resolves how an object and a requested id fit into the table.
        /// </summary>
        private void PureRegisterObjectHandle(UInt64 id, vdObject obj)
        {
            if (obj == null)
                return;
            // An object that already holds a different nonzero handle has its old key removed
            // first, so it is not left under two keys.
            if (obj.Handle.Value != 0 && obj.Handle.Value != id)
            {
                if (mHandleTable.ContainsKey(obj.Handle.Value))
                    mHandleTable.Remove(obj.Handle.Value);
            }
            if (mHandleTable.ContainsKey(id))
            {
                vdObject curObj = mHandleTable[id];
                // Registering the same object under the id it already holds changes nothing.
                if (curObj == obj)
                    return;
                // When duplicate recovery is enabled, the first object keeps the id and the
                // newcomer gets the next free handle. For example, two objects claiming 42 end up
                // as 42 and, say, 43; listeners are told that 42 was the newcomer's old handle.
                if ((Openflags & OpenFlagsEnum.RecoverDublicateHandles) == OpenFlagsEnum.RecoverDublicateHandles)
                {
                    ModifyObjectHandle(0, obj);
                    ObjectHandleChanged(obj, id);
                    return;
                }
                // Without recovery, the exception message carries the id and the type names of
                // both objects.
                throw (new Exception("Deferent objects with same handle!!" + id.ToString() + "(" + obj.GetType().Name + "-" + curObj.GetType().Name));
            }
            // The id is free here, so ModifyObjectHandle can add it without a key clash.
            ModifyObjectHandle(id, obj);
        }

        /// <summary>
        /// Passes the new handle to subscribers, formatted as text by vdHandle.ToStringValue.
        /// </summary>
        internal void FireVDSObjectHandleChanged(vdObject obj, ulong newhandel)
        {
            if (OnVDSObjectHandleChanged != null)
                OnVDSObjectHandleChanged(this, obj, new vdHandle(newhandel).ToStringValue());
        }
        /// <summary>
        /// Listeners receive the object, whose handle is already the new value, and its previous
        /// handle as text.
        /// </summary>
        private void ObjectHandleChanged(vdObject obj, ulong ExistingHandleId)
        {
            if (OnObjectHandleChanged != null)
                OnObjectHandleChanged(this, obj, new vdHandle(ExistingHandleId).ToStringValue());
        }


        /// <summary>
        /// Called by the serializer when a saved object's handle clashes. The object gets a newly
        /// allocated handle, and handleValueFixed reports whether the reassignment happened, which
        /// is false when the object is not a vdObject.
        /// </summary>
        internal void serializer_OnDublicateHandle(object sender, object previusSavingObject, object SavingObject, ulong id, ModifyHandlereason reason, ref bool handleValueFixed)
        {
            vdObject obj = SavingObject as vdObject;
            handleValueFixed = ModifyObjectHandle(0, obj);
            ObjectHandleChanged(obj, id);
        }

        /// <summary>
        /// Called during loading. Objects without a handle id are skipped here rather than given a
        /// new one.
        /// </summary>
        private void deSerializer_OnAddObjectHandleToTable(object sender, object objToadd, ulong id)
        {
            vdObject obj = objToadd as vdObject;
            if (obj == null)
                return;
            if (id == 0)
                return;
            PureRegisterObjectHandle(id, obj);
        }
        #endregion

        #region History

        /// <summary>
        /// Document history stack
        /// </summary>
        [Browsable(false)]
        public ModificationHistory UndoHistory
        {
            get
            {
                // A nested document shares the top-most document's history when that document has
                // XrefUndo set; otherwise it keeps its own mHistory.
                if (!IsTopMostDocumet && TopMostDocumet.XrefUndo)
                    return TopMostDocumet.UndoHistory;
                else
                    return mHistory;
            }
        }

        /// <summary>
        /// True - support external reference Undo
        /// </summary>
        [Browsable(false)]
        public Boolean XrefUndo
        {
            get { return mSupportExternalReferenceUndo; }
            set { mSupportExternalReferenceUndo = value; }
        }
        #endregion

        #region External references
        /// <summary> XrefAttach
        ///</summary>
        public vdInsert XrefAttach(String filename, gPoint insertionpoint, vdEntities EntitiesCollectionToAdd)
        {
            // Without a target collection, or when Blocks.Add returns no block, nothing is created
            // and null is returned.
            if (EntitiesCollectionToAdd == null)
                return null;
            string blockName = vdGlobals.GetFileNameWithoutExtension(filename);
            vdBlock newBlk = Blocks.Add(blockName);
            if (newBlk == null)
                return null;
            // The new block is marked as an external reference by storing the file path given.
            newBlk.ExternalReferencePath = filename;
            vdInsert xrefIs = new vdInsert();
            EntitiesCollectionToAdd.AddItem(xrefIs);
            // The property setup below happens with undo recording disabled, and PopEnable must
            // follow to restore the previous state.
            UndoHistory.PushEnable(false);
            xrefIs.setDocumentDefaults();
            xrefIs.Block = newBlk;
            xrefIs.InsertionPoint = insertionpoint;
            // The insert starts at unit scale on both axes with no rotation.
            xrefIs.Xscale = 1.000;
            xrefIs.Yscale = 1.000;
            xrefIs.Rotation = 0.0;
            xrefIs.CreateDefaultAttributes();
            UndoHistory.PopEnable();

            return xrefIs;
        }

        #endregion

        #region FILE SAVE LOAD UTILITIES

        /// <summary>
        /// Gets the preview image of a file
        /// </summary>
        /// <param name="filename"> filename</param>
        /// <returns> an System.Drawing.Image object</returns>
        public System.Drawing.Image GetImageFromFile(string filename)
        {
            System.Drawing.Image img = null;
            try
            {
                // The built-in preview is tried first and event handlers only when it yields
                // nothing; any exception from either gives null.
                img = GetFileImagePreview(filename);
                if (img == null)
                    img = RaiseOnGetFileImagePreview(filename);
            }
            catch { img = null; }
            return img;
        }

        /// <summary>
        /// Gets a string value of a found existing file or an empty string
        /// </summary>
        /// <param name="DefExt"> Extention to use if filename does not include it</param>
        /// <param name="FileName"> filename</param>
        /// <param name="MultiSelect"> MultiSelect the file</param>
        /// <param name="parent"> parent on the confirm file function </param>
        /// <returns> string </returns>
        public object GetOpenFileNameDlg(Int16 DefExt, String FileName, Int16 MultiSelect, Control parent)
        {
            return mOpenSaveDlg.GetOpenFileName(parent, DefExt, FileName, MultiSelect, "");
        }

        /// <summary>
        /// Gets a string value of a found existing file or an empty string
        /// </summary>
        /// <param name="DefExt">default extention</param>
        /// <param name="FileName">filename</param>
        ///  /// <param name="MultiSelect"> MultiSelect the file</param>
        /// <returns>string</returns>
        public object GetOpenFileNameDlg(Int16 DefExt, String FileName, Int16 MultiSelect)
        {
            return GetOpenFileNameDlg(DefExt, FileName, MultiSelect, ActiveActionControl);
        }

        /// <summary>
        /// Opens the open image file dialog
        /// </summary>
        /// <returns>string</returns>
        public string GetOpenImageFileDlg()
        {
            return mOpenSaveDlg.GetOpenImageFile(ActiveActionControl);
        }

        /// <summary>
        /// Opens the confirm file dialog and returns the filepath
        /// </summary>
        /// <param name="defaultFileName">default name</param>
        /// <param name="version">version of file</param>
        /// <returns>string</returns>
        public string GetSaveFileNameDlg(string defaultFileName, out string version)
        {
            return mOpenSaveDlg.GetSaveFileName(ActiveActionControl, defaultFileName, out version);
        }

        /// <summary>
        /// Gets the preview image of the selected file in the open file dialog box
        /// from binary files or text files
        /// </summary>
        /// <param name="FileName">string FileName</param>
        /// <returns> System.Drawing.Image</returns>
        internal System.Drawing.Image GetFileImagePreview(string FileName)
        {
            Image retVal = null;

            // Formats that cannot be opened, and .vds files, have no preview.
            if (!IsvalidOpenFormat(FileName) || IsvalidVdrawWebFormat(FileName))
                return retVal;

            if (IsvalidOpenRasterFormat(FileName))
            {
                Image intImg = null;
                try
                {
                    intImg = System.Drawing.Image.FromFile(FileName);
                    if (intImg != null)
                        retVal = intImg.GetThumbnailImage(150, 150 * intImg.Height / intImg.Width, null, System.IntPtr.Zero);
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);
                    retVal = null;
                }

                // The full-size image is released once the thumbnail exists, which also frees the
                // file it was loaded from.
                if (intImg != null)
                    intImg.Dispose();
            }
            else
            {
                // IFC files get no preview from this method.
                if (Activator.IsExtensionOf(FileName, ".ifc") || Activator.IsExtensionOf(FileName, ".ifcxml"))
                {
                    return retVal;
                }
                // Native and other formats alike read the preview stored in the file properties
                // returned by GetFileProperties.
                if (Activator.IsExtensionOf(FileName, ".vdml") || Activator.IsExtensionOf(FileName, ".vdcl"))
                {
                    vdFileProperties fp = GetFileProperties(FileName);
                    if (fp != null)
                        retVal = fp.GetPreviewImage();
                }
                else
                {
                    vdFileProperties fp = GetFileProperties(FileName);
                    if (fp != null)
                        retVal = fp.GetPreviewImage();
                }
            }
            return retVal;
        }

        internal static ImageFormat RasterType(string filename)
        {
            return ImageBind.RasterType(filename);
        }


        /// <summary>
        /// Check for raster file format support
        /// </summary>
        /// <param name="filename">filename</param>
        /// <returns>bool</returns>
        public static bool IsvalidOpenRasterFormat(string filename)
        {
            // Matches by extension only; metafiles count as raster here even though the import
            // path handles them separately.
            return Activator.IsExtensionOf(filename, ".bmp")
                || Activator.IsExtensionOf(filename, ".gif")
                || Activator.IsExtensionOf(filename, ".jpg")
                || Activator.IsExtensionOf(filename, ".png")
                || Activator.IsExtensionOf(filename, ".tif")
                || Activator.IsExtensionOf(filename, ".ico")
                || IsMetafile(filename)
                ;
        }

        static bool IsMetafile(string filename)
        {
            return Activator.IsExtensionOf(filename, ".emf") || Activator.IsExtensionOf(filename, ".wmf");
        }

        /// <summary>
        /// The .vds extension is checked on its own because preview, validation and import each
        /// treat it differently.
        /// </summary>
        static bool IsvalidVdrawWebFormat(string filename) => Activator.IsExtensionOf(filename, ".vds");
        /// <summary>
        /// Check for filename save extention to see if it is valid as a save file(MiviTro Extention schema)
        /// </summary>
        /// <param name="filename">filename</param>
        /// <returns>bool</returns>
        public bool IsvalidSaveFormat(string filename)
        {
            bool bvalid = false;
            // The external validator answers first; when it reports a definite result, that result
            // is final.
            bool gotResult = vdOpenSaveValidation.IsvalidSaveFormat(filename, out bvalid);

            if (gotResult)
                return bvalid;
            // The dialog's own list is checked next, then any OnIsValidSaveFormat handlers for the
            // file's extension. Exceptions from that step are swallowed.
            bool intRes = mOpenSaveDlg.IsvalidSaveFormat(filename);
            if (!intRes)
            {
                try
                {
                    if (System.IO.Path.HasExtension(filename))
                        intRes = RaiseOnIsValidSaveFormat(Activator.GetExtension(filename));
                }
                catch { }
            }

            // A .vds name counts as a valid save target whenever the external validator gives no
            // definite result.
            return intRes || IsvalidVdrawWebFormat(filename);
        }

        /// <summary>
        /// Check for filename save extention to see if it is valid as a open file(MiviTro Extention schema)
        /// </summary>
        /// <param name="filename">filename</param>
        /// <returns>bool</returns>
        public bool IsvalidOpenFormat(string filename)
        {
            bool bvalid = false;
            if (vdOpenSaveValidation.IsvalidOpenFormat(filename, out bvalid))
                return bvalid;

            // Built-in open formats are the two native extensions, the raster and metafile types
            // and .vds; only other extensions are handed to event handlers.
            bvalid =
                Activator.IsExtensionOf(filename, ".vdml") ||
                Activator.IsExtensionOf(filename, ".vdcl") ||
                IsvalidOpenRasterFormat(filename) ||
                IsvalidVdrawWebFormat(filename);
            if (bvalid)
                return bvalid;
            try
            {
                if (System.IO.Path.HasExtension(filename))
                    return RaiseOnIsValidOpenFormat(Activator.GetExtension(filename));
            }
            catch { }
            return false;
        }

        /// <summary>
        /// Every subscriber receives the same variable by reference, so later handlers see earlier
        /// answers and the final value wins; with no subscribers the result is false.
        /// </summary>
        bool RaiseOnIsValidSaveFormat(string extension)
        {
            bool val = false;
            if (OnIsValidSaveFormat != null)
                OnIsValidSaveFormat(this, extension, ref val);
            return val;
        }
        bool RaiseOnIsValidOpenFormat(string extension)
        {
            bool val = false;
            if (OnIsValidOpenFormat != null)
                OnIsValidOpenFormat(this, extension, ref val);
            return val;
        }
        #endregion

        #region Memory collector

        /// <summary>
        /// Collects the unused memory
        /// </summary>
        public void GarbageCollector()
        {
            // Delegates to the memory collector used by the library.
            vdMemory.Collect();
        }

        #endregion

        internal void RemoveObjectFromHandleTable(vdObject obj)
        {
            // The GUID entry is removed before the table entry is checked.
            HandleTableGuid.RemoveObjectGuid(obj);
            if (obj != null && mHandleTable.ContainsKey(obj.Handle.Value))
            {
                // The entry is removed only when the table still maps this handle to this very
                // object, so a stale handle cannot evict another object; the object's handle is
                // then reset to 0.
                if (mHandleTable[obj.Handle.Value] == obj)//remove here only the old 
                {
                    mHandleTable.Remove(obj.Handle.Value);
                    obj.Handle.InternalSetValue(0);
                }
            }
        }
        /// <summary>
        /// Removes every deleted entity from the document 
        /// </summary>
        public void ClearEraseItems()
        {
            // Undo history is cleared because purged objects could not be restored; recording
            // stays disabled until PopEnable at the end.
            UndoHistory.Clear();
            UndoHistory.PushEnable(false);
            IvdDeleted pr;
            IvdBaseObject baseObj;
            // Keys are collected and removed after the loop because the dictionary cannot change
            // while it is being enumerated.
            vdArray<UInt64> removeKeyTable = new vdArray<ulong>();
            Dictionary<MiviTro.Professional.vdCollections.IvdObjectCollection, IvdClearEraseItems> clearEraseItemsCollection = new Dictionary<MiviTro.Professional.vdCollections.IvdObjectCollection, MiviTro.Professional.vdCollections.IvdClearEraseItems>();

            foreach (KeyValuePair<ulong, vdObject> KeyVal in mHandleTable)
            {
                // Print objects with no owner are purged whether or not they are flagged deleted.
                if (KeyVal.Value is vdPrint && KeyVal.Value.Owner == null)
                {
                    removeKeyTable.AddItem(KeyVal.Key);
                    continue;
                }
                pr = KeyVal.Value as IvdDeleted;
                // For a deleted object, an owner collection that supports IvdClearEraseItems is
                // queued once for a batch purge, while other collections drop the item directly.
                if ((pr != null) && (pr.Deleted))
                {
                    baseObj = KeyVal.Value as IvdBaseObject;
                    IvdObjectCollection baseObjOwner = baseObj.Owner as IvdObjectCollection;
                    if (baseObjOwner != null)
                    {
                        if (baseObjOwner is IvdClearEraseItems && baseObjOwner != null)
                        {
                            if (!clearEraseItemsCollection.ContainsKey(baseObjOwner))
                                clearEraseItemsCollection.Add(baseObjOwner, (IvdClearEraseItems)baseObjOwner);
                        }
                        else
                            baseObjOwner.RemoveItem(pr);
                    }
                    else if (baseObj.Owner != null)
                        continue;
                    removeKeyTable.AddItem(KeyVal.Key);
                }
            }

            // The batch purges run with modify events frozen, so no change notifications are
            // raised while collections shrink.
            FreezeModifyEvents.Push(true);

            foreach (var clearEraseItemCollection in clearEraseItemsCollection)
                clearEraseItemCollection.Value.ClearEraseItems();

            FreezeModifyEvents.Pop();


            // Objects are disposed in reverse order of collection while still in the table. Only
            // after that are their GUID and table entries removed.
            for (int i = removeKeyTable.Count - 1; i >= 0; i--)
                (mHandleTable[removeKeyTable[i]] as IDisposable).Dispose();

            foreach (ulong keytotRemove in removeKeyTable)
            {
                HandleTableGuid.RemoveObjectGuid(mHandleTable[keytotRemove]);
                mHandleTable.Remove(keytotRemove);
            }
            UndoHistory.PopEnable();
        }

        /// <summary>
        /// Clears entities of the defined layout
        /// </summary>
        /// <param name="layout">the target layout </param>
        public void ClearLayoutEntities(vdLayout layout)
        {
            UndoHistory.Clear();
            UndoHistory.PushEnable(false);

            // Each entity's GUID and handle entries are removed before the collection itself is
            // emptied, with undo cleared and disabled so no record refers to them.
            foreach (vdFigure fig in layout.Entities)
            {
                HandleTableGuid.RemoveObjectGuid(fig);
                mHandleTable.Remove(fig.Handle.Value);
            }
            layout.Entities.RemoveAll();
            UndoHistory.PopEnable();
        }

        /// <summary>
        /// Saves a file backuped as 'filename'.~bak
        /// </summary>
        /// <param name="FileName">filename</param>
        /// <returns>true if succeded</returns>
        private bool BackupFile(string FileName)
        {
            // A backup is made if either this document or the top-most document asks for one; an
            // empty name or neither flag returns false.
            bool val = BackupOnSave || TopMostDocumet.BackupOnSave;

            if (FileName != "" & val)
            {
                bool isfile = true;
                try
                {
                    // Names that parse as non-file URIs, such as web addresses, are not backed up.
                    // Strings that fail to parse as a URI are treated as local files.
                    isfile = new Uri(FileName).IsFile;
                }
                catch
                {
                    isfile = true;
                }
                if (!isfile)
                    return false;
                FileInfo fileInfo = null;
                try { fileInfo = new FileInfo(FileName); }
                catch { }
                if (fileInfo == null || !fileInfo.Exists)
                    return false;

                // The copy sits next to the original with the suffix appended; plan.vdml becomes
                // plan.vdml.~bak, and an existing backup is overwritten.
                string backupfile = (fileInfo.FullName + ".~bak");
                // Failures of the copy itself are not caught here and reach the caller.
                File.Copy(fileInfo.FullName, backupfile, true);
                try { fileInfo = new FileInfo(backupfile); }
                catch { }
                // Success is reported only if the backup file exists afterwards.
                if (fileInfo == null || !fileInfo.Exists)
                    return false;
                return true;
            }
            return false;
        }
        /// <summary>
        /// Globally identifies a file, path is checked and file is searched
        /// </summary>
        /// <param name="filename">filename</param>
        /// <returns>true if opened</returns>
        /// <remarks> provided for compatibility </remarks>
        public bool ImportFromFile(String filename)
        {
            // The two native extensions go straight to Open and skip all the import handling
            // below.
            if (Activator.IsExtensionOf(filename, ".vdcl") | Activator.IsExtensionOf(filename, ".vdml"))
            {
                return Open(filename);
            }
            string pathfilename = filename;
            // Format validity and the file search are both decided by the top-most document.
            if (!TopMostDocumet.IsvalidOpenFormat(pathfilename))
            {
                RaiseGenericError("vdDocument.ImportFromFile", UNSUPPORTEDFORMAT);
                return false;
            }
            TopMostDocumet.RaiseOnBeforeOpenDocument(this);
            // FindFile supplies the resolved path in pathfilename, and the rest of the method
            // reads from that path.
            if (!TopMostDocumet.FindFile(filename, out pathfilename))
            {
                RaiseGenericError("vdDocument.ImportFromFile", FILENOTFOUND);
                return false;
            }
            //File found 
            string tempFileName = mFileName;
            // The requested name is exposed while importing; the earlier name is restored if the
            // import fails.
            mFileName = filename;

            bool retVal = false;

            bool tempdisableRedraw = mDisableRedraw;
            // Redraw stays off during the import and returns to its earlier setting near the end.
            mDisableRedraw = true;

            // Actions, modify events, layer locking and undo on both this and the top-most
            // document are suspended, and each push is matched by a pop after the branches.
            PushFreezeActionsTrue();
            FreezeModifyEvents.Push(true);
            LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
            UndoHistory.PushEnable(false);
            TopMostDocumet.UndoHistory.PushEnable(false);

            PushMatchXproperties(MatchXpropertiesFlag.TypeSameAndInsert);
            TopMostDocumet.PushMatchXproperties(MatchXpropertiesFlag.TypeSameAndInsert);
            if (IsvalidVdrawWebFormat(pathfilename))
            {
                // A .vds script is loaded into a cleared document with duplicate handles and table
                // names recovered. The caller's open flags are restored afterwards, and on failure
                // New resets the document.
                ClearAll();
                var openFlag = Openflags;
                Openflags |= OpenFlagsEnum.RecoverDublicateHandles;
                Openflags |= OpenFlagsEnum.RecoverTableNames;
                retVal = ImportScript(pathfilename);
                Openflags = openFlag;
                Version = "VDS";
                if (!retVal)
                    New();
            }
            else if (OpenLas.Native.IsFormatSupported(pathfilename))
            {
                Init();
                // The point cloud is built with digit quality 0 and point size 1 and is added to
                // Model only if its own import succeeds.
                vdPointCloud pnts = new vdPointCloud(this) { digitQuality = 0, PointSize = 1};
                if (pnts.ImportFromFile(pathfilename, false))
                {
                    UndoHistory.PushEnable(false);
                    Model.Entities.AddItem(pnts);
                    Model.ZoomExtents();
                    UndoHistory.PopEnable();
                    retVal = true;
                    // The stored name is rewritten to the same folder with a .vdcl extension,
                    // joined with '/'. A file named scan becomes scan.vdcl, which is what
                    // mFileName holds after success.
                    try { filename = System.IO.Path.GetDirectoryName(filename) + "/" + System.IO.Path.GetFileNameWithoutExtension(filename) + ".vdcl"; }
                    catch { }
                }
            }
            else if (IsMetafile(pathfilename))
            {
                Init();
                // If the image definition cannot be created, retVal stays false and nothing is
                // added.
                vdImageDef imgDef = Images.Add(pathfilename);
                if (imgDef != null)
                {
                    vdImage newImg = new vdImage();
                    newImg.SetUnRegisterDocument(this);
                    newImg.setDocumentDefaults();
                    newImg.ImageDefinition = imgDef;
                    // For EMF content the image scale equals the image width, and the image is
                    // excluded from the 3D list.
                    if (imgDef.Image.IsEMF)
                    {
                        newImg.ImageScale = imgDef.Image.Width;
                        newImg.Draw3DFlag = Draw3DFlagEnum.ExcludeFromList;
                    }
                    retVal = true;
                    // AsImage adds the image itself, AsBlockRef adds the figures from one explode,
                    // and AsExploded explodes each of those again. In the exploded modes the image
                    // itself is not added, and any other value adds nothing although the import
                    // still reports success.
                    vdFileProperties.EMFImportPropertiesFlags emfopts = Document.FileProperties.EMFImportProperties;
                    switch (emfopts)
                    {
                        case vdFileProperties.EMFImportPropertiesFlags.AsImage:
                            Model.Entities.AddItem(newImg);
                            break;
                        case vdFileProperties.EMFImportPropertiesFlags.AsBlockRef:
                            var exp0 = newImg.Explode();
                            foreach (vdFigure ex in exp0)
                                Model.Entities.AddItem(ex);
                            break;
                        case vdFileProperties.EMFImportPropertiesFlags.AsExploded:
                            var exp = newImg.Explode();
                            foreach (vdFigure ex in exp)
                            {
                                var exp2 = ex.Explode();
                                foreach (vdFigure ex2 in exp2)
                                    Model.Entities.AddItem(ex2);
                            }
                            break;
                        default:
                            break;
                    }
                    var box = newImg.BoundingBox;
                    // The view zooms to the image's bounding box whichever mode was chosen.
                    ZoomWindow(box.Min, box.Max);
                }
            }
            else if (IsvalidOpenRasterFormat(pathfilename) && !IsMetafile(pathfilename))
            {
                Init();
                // Other raster formats always become a single image entity in Model.
                vdImageDef imgDef = Images.Add(pathfilename);
                if (imgDef != null)
                {
                    vdImage newImg = new vdImage();
                    newImg.SetUnRegisterDocument(this);
                    newImg.setDocumentDefaults();
                    newImg.ImageDefinition = imgDef;
                    UndoHistory.PushEnable(false);
                    Model.Entities.AddItem(newImg);
                    UndoHistory.PopEnable();
                    retVal = true;
                }
            }
            else if (Activator.IsExtensionOf(pathfilename, ".rtf"))
            {
                Init();
                vdMText MtxtRTF = new vdMText(this);
                StreamReader f1;
                try
                {
                    // The whole file is read into memory and set as RTF content, in a text box 152
                    // units wide with height 3. Any exception is reported through
                    // RaiseGenericError and leaves retVal false.
                    f1 = new StreamReader(pathfilename);
                    String rtfcnt = f1.ReadToEnd();
                    f1.Dispose();
                    MtxtRTF.setContentsRTF(rtfcnt);
                    MtxtRTF.BoxWidth = 152;
                    MtxtRTF.Height = 3;

                    UndoHistory.PushEnable(false);
                    Model.Entities.AddItem(MtxtRTF);
                    Model.ZoomExtents();
                    UndoHistory.PopEnable();
                    retVal = true;
                }
                catch (Exception e)
                {
                    RaiseGenericError("vdDocument.ImportFromFile", e.Message);
                }

            }
            else if (Activator.IsExtensionOf(pathfilename, ".pdf") && (Document.FileProperties.PDFImportProperties & vdFileProperties.PDFImportPropertiesFlags.AsUnderlayImage) != 0)
            {
                Init();
                Palette.Background = Color.White;
                // A negative default page means all pages: the count comes from GetPDFPages and
                // numbering starts at 0. Otherwise only the one page given is imported.
                int pagenum = MiviTro.Professional.vdObjects.vdFileProperties.mDefaultPDFPage;
                int pagecount = 1;

                if (pagenum < 0)
                {
                    pagecount = Reflections.GetPDFPages(Document, filename);
                    pagenum = 0;
                }

                for (int ln = 0; ln < pagecount; ln++)
                {
                    double pdfScale = 1;
                    // With millimetre scaling, the PDF size is multiplied by 25.4.
                    if ((Document.FileProperties.PDFImportProperties & vdFileProperties.PDFImportPropertiesFlags.ScaleToMillimeters) != 0)
                        pdfScale = 25.4;

                    // Each page gets its own image definition named after the file and page, such
                    // as plan_0 and plan_1; ActiveFrame selects which page is rendered.
                    var Imgdef = Images.Add(Path.GetFileNameWithoutExtension(filename) + "_" + (ln + pagenum).ToString(), filename);
                    Imgdef.Transparency = System.Drawing.Color.White;
                    Imgdef.ActiveFrame = ln + pagenum;

                    vdImage newImg = new vdImage();
                    newImg.SetUnRegisterDocument(this);
                    newImg.setDocumentDefaults();
                    newImg.ImageDefinition = Imgdef;
                    newImg.Display |= MiviTro.Professional.Constants.VdConstImg.VdImageTransparent;
                    newImg.ImageScale = 1;
                    // When the PDF size is known, the image scale is its width times the factor;
                    // otherwise the scale stays 1.
                    if ((gPoint)newImg.ImageDefinition.PDFImageSize != (gPoint)null)
                        newImg.ImageScale = newImg.ImageDefinition.PDFImageSize.x * pdfScale;

                    var layout = Model;
                    // The first page goes to Model and each later page to a new layout named "Page
                    // 1", "Page 2" and so on.
                    if (ln > 0)
                        layout = LayOuts.Add("Page " + ln.ToString());

                    layout.DisableShowPrinterPaper = false;

                    bool hasPdfSize = (gPoint)Imgdef.PDFImageSize != (gPoint)null;
                    double w = hasPdfSize ? Imgdef.PDFImageSize.x : 0;
                    double h = hasPdfSize ? Imgdef.PDFImageSize.y : 0;
                    Box box = new Box(newImg.BoundingBox);
                    layout.ZoomWindow(box.Min, box.Max);
                    // The print scale is 25.4 over the factor, so it is 25.4:1 without millimetre
                    // scaling and 1:1 with it.
                    layout.Printer.PrintScale.Numerator = 25.4;
                    layout.Printer.PrintScale.Denumerator = pdfScale;
                    if (hasPdfSize)
                        layout.Printer.paperSize = new Rectangle(0, 0, (int)(w * 100), (int)(h * 100));
                    layout.Printer.PrintWindow = box;
                    layout.Printer.PrinterName = layout.Name + ".pdf";
                    layout.Entities.AddItem(newImg);
                }
                retVal = true;
            }
            else
                TopMostDocumet.FireLoadUnknownFileName(this, pathfilename, out retVal);

            if (retVal)
            {
                // On success the final name, possibly rewritten to .vdcl, is kept, external
                // references are loaded and the after-open event is raised.
                mFileName = filename;
                ExternalReferences.LoadAll();
                if (IsTopMostDocumet)
                {
                    // In the top-most document, printer paper is shown only for PDF imports, on a
                    // white background.
                    if (Activator.IsExtensionOf(mFileName, ".pdf"))
                    {
                        Palette.Background = Color.White;
                        Model.DisableShowPrinterPaper = false;
                    }
                    else
                    {
                        Model.DisableShowPrinterPaper = true;
                    }
                }
                TopMostDocumet.RaiseOnAfterOpenDocument(this);
            }
            if (!retVal)
                mFileName = tempFileName;

            TopMostDocumet.PopMatchXproperties();
            PopMatchXproperties();
            FreezeModifyEvents.Pop();
            LockLayerMethodStack.Pop();
            UndoHistory.PopEnable();
            TopMostDocumet.UndoHistory.PopEnable();

            mDisableRedraw = tempdisableRedraw;
            PopFreezeActions();
            // The document is marked unmodified whether or not the import succeeded.
            IsModified = false;
            return retVal;
        }

        private void AddEvalTextAtBoundingFace(gPoint midpoint, vdLayout item, double h, string str, Vector dir, double angle, System.Drawing.Color col, gPoint dz)
        {
            // The text is centred on the midpoint shifted by dz, uses the standard style and is
            // oriented by the extrusion direction and rotation passed in.
            gPoint insPnt = new gPoint(midpoint.x, midpoint.y, midpoint.z) + dz;
            vdText txt = new vdText(item.Document, str, insPnt, h, VdConstHorJust.VdTextHorCenter, VdConstVerJust.VdTextVerCen, item.Document.TextStyles.Standard);
            txt.ExtrusionVector = dir;
            txt.Rotation = angle;
            txt.PenColor = new vdColor(col);
            item.Entities.AddItem(txt);
        }
        private void AddLayoutEvalText(vdLayout item)
        {
            Box box = new Box(item.Entities.GetBoundingBox(true, false, true));
            // The offset is half the box diagonal, and text height is a tenth of that offset. A
            // diagonal of 200 gives offsets of ±100 on each axis and text height 10.
            double dx = box.Min.Distance3D(box.Max);

            dx *= (0.50);
            gPoint midpoint = box.MidPoint;
            string str = "MiviTro Evaluation";

            double h = dx / 10;
            // Six texts are placed, one at each side of the box along the three axes, each with
            // its own direction, rotation and colour.
            AddEvalTextAtBoundingFace(midpoint, item, h, str, (new Vector(0, 0, 1)), 5.4977871437822, System.Drawing.Color.LightBlue, new gPoint(0, 0, (dx)));
            AddEvalTextAtBoundingFace(midpoint, item, h, str, (new Vector(0, 0, 1)), 0.7853981633974, System.Drawing.Color.Blue, new gPoint(0, 0, (-dx)));
            AddEvalTextAtBoundingFace(midpoint, item, h, str, (new Vector(1, 0, 0)), 5.4977871437822, System.Drawing.Color.RosyBrown, new gPoint((-dx), 0, 0));
            AddEvalTextAtBoundingFace(midpoint, item, h, str, (new Vector(1, 0, 0)), 0.7853981633974, System.Drawing.Color.Red, new gPoint((dx), 0, 0));
            AddEvalTextAtBoundingFace(midpoint, item, h, str, (new Vector(0, -1, 0)), 0.7853981633974, System.Drawing.Color.LightGreen, new gPoint(0, (-dx), 0));
            AddEvalTextAtBoundingFace(midpoint, item, h, str, (new Vector(0, -1, 0)), 5.4977871437822, System.Drawing.Color.Green, new gPoint(0, (dx), 0));
        }
        private void AddEvalText(vdDocument Doc)
        {
            // Model is processed first, then every layout in the collection.
            AddLayoutEvalText(Doc.Model);

            foreach (vdLayout item in Doc.LayOuts)
            {
                AddLayoutEvalText(item);
            }
        }
        private void RemoveEvalText(vdDocument doc)
        {
            // Removes the last six entities from Model and from each layout that has more than
            // five, which relies on the six added texts still being the last entities.
            if (doc.Model.Entities.Count > 5)
            {
                for (int i = 0; i < 6; i++)
                    doc.Model.Entities.RemoveLast();
            }
            foreach (vdLayout item in doc.LayOuts)
            {
                if (item.Entities.Count > 5)
                {
                    for (int i = 0; i < 6; i++)
                        item.Entities.RemoveLast();
                }
            }
        }

        internal bool testevl(int typetest)
        {
            // Only when isevl equals 1 is the counter decremented on each call; any other value
            // returns false without counting.
            if (Activator.isevl > 0)
            {
                if (Activator.isevl == 1)
                {
                    maxevlconversions--;
                    // Once the counter drops below zero, the message is shown and true is
                    // returned; if the message box cannot be shown, an exception with the same
                    // text is thrown instead.
                    if (maxevlconversions < 0)
                    {
                        try
                        {
                            MessageBox.Show(evlconversionmessage, "MiviTro Components", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1);
                        }
                        catch
                        {
                            throw new System.Exception(evlconversionmessage);
                        }

                        return true;
                    }
                }
            }
            return false;
        }
    }
    #endregion
}
