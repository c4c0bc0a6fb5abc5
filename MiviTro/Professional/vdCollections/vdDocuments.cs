/*
 * Keeps the child documents that an owning document loads as external references, and manages how
 * they are found, loaded, bound, detached, unloaded, reloaded, purged and released. Add first
 * searches the top-most document's whole reference tree, so a file referenced more than once
 * resolves to one shared child. LoadDocument opens that child with undo, modify events and layer
 * locking suspended on both parent and child, and it passes progress to the parent. The xref
 * operations match blocks to children by the vdGlobals.GetFileName form of each path, ignoring
 * case, and recurse into every child's own ExternalReferences. The documents are disposed only
 * when the collection itself has no owner.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Generics;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// <para>
    /// <p class="JM_SourceHeader">
    /// MiviTro .NET Professional. vdDocument Collection Class.
    /// </p>
    /// vdDocuments collection is a list of <see cref="vdDocument"/> class.
    /// This class represents a collection of documents which contains referenced or inserted MiviTro .NET files. 
    /// When the parent document is released, the child documents will also be released and their resources are freed.
    /// Each vdDocument object has a collection for inserted and referenced vdDocument objects.
    /// </para>
    /// </summary>
    [GlobalizedCategory("Collections")]
    [TypeConverter("MiviTro.Professional.Serialization.vdExpandableObjectConverter, MiviTro.Professional")]
    [Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor))]
    #region COM Register  Methods
    [ComVisible(true), ClassInterface(ClassInterfaceType.None), ComDefaultInterface(typeof(IvdDocuments)), Guid("36691D59-2ED3-4BA9-B88A-739D3516B295")]
    #endregion
    public sealed class vdDocuments : vdBaseObject, IvdDocuments
    {
        public const string classname = "vdDocuments";
        public override string ToString()
        {
            // For a collection holding 3 documents this gives "3 Items".
            return Count.ToString() + " Items";
        }
        #region Variables
        /// <summary>
        /// Backing store for the collection; enumeration, Count, lookups and serialization all read
        /// from it.
        /// </summary>
        private vdArray<vdDocument> mList = new vdArray<vdDocument>();
        #endregion
        internal vdDocuments() : base() { }
        #region ObjectCode Methods
        /// <exclude/>
        public override void Dispose()
        {

            // The base cleanup runs first. An owned collection stops here and leaves its documents
            // alive, so only a collection without an owner (for example after Disconect) releases
            // its children.
            base.Dispose();
            if (Owner != null)
                return;
            RemoveAll();
        }
        /// <exclude/>
        private void RemoveAll()
        {
            // With no list there is nothing to release.
            if (this.mList == null)
                return;
            foreach (vdDocument item in this)
            {
                // A document owned by some other collection is shared and is not disposed here,
                // although RemoveAll below still drops it from this list. The owner is cleared
                // before Dispose so the disposed document no longer points back here.
                if (item.Owner == null || item.Owner == this)
                {
                    item.InternalSetOwner(null);
                    item.Dispose();
                }
            }
            // The list is emptied after the loop, so it is not changed while it is being
            // enumerated.
            mList.RemoveAll();
        }
        #endregion

        #region Enumerator
        /// <include file='vdCollections.xml' path='ActiveLayouts/DOCUMENTATIONID[@id="CIEnumerable.GetEnumerator"]/*'/> 
        public IEnumerator GetEnumerator()
        {
            // Every foreach over this collection in the class runs through this enumerator of
            // mList.
            return mList.GetEnumerator();
        }
        #endregion
        /// <include file='vdCollections.xml' path='vdDocuments/DOCUMENTATIONID[@id="Count"]/*'/> 
        [Browsable(false)]
        public int Count
        {
            get
            {
                return mList.Count;
            }
        }
        /// <exclude/>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            // A null owner passes null to every item, while a non-null owner makes each item owned
            // by this collection, not by the owner passed in. Dispose and RemoveAll depend on
            // these owner values.
            base.InternalSetOwner(owner);
            vdBaseObject vdBaseObject = null;
            if (owner != null)
                vdBaseObject = this;
            foreach (vdBaseObject item in this)
            {
                item.InternalSetOwner(vdBaseObject);
            }
        }

        #region AddItem RemoveItem and helpers
        private bool FindItem(vdDocument item)
        {
            // A negative position means the document is not in the list.
            int pos = mList.GetObjectRealPosition(item);
            if (pos < 0)
                return false;
            return true;
        }
        /// <summary>
        /// Returns false for a null value, for a duplicate when checkExist is set, or when the
        /// registered parent document's add event rejects the item. Otherwise it returns the result
        /// of adding to the list.
        /// </summary>
        private bool InternalAddItem(vdDocument value, bool checkExist)
        {
            if (value == null)
                return false;
            if (checkExist && FindItem(value))
                return false;
            if (Document != null)
                if (IsDocumentRegister)
                    if (!Document.RaiseOnAddItem(value))
                        return false;
            return mList.AddItem(value);
        }
        /// <include file='vdCollections.xml' path='vdDocuments/DOCUMENTATIONID[@id="AddItem"]/*'/>
        private void AddItem(vdDocument value)
        {
            // A rejected item is skipped silently, and no owner or document is set on it.
            if (!InternalAddItem(value, true))
                return;
            // The owner and parent document are set only after the item is in the list.
            value.InternalSetOwner(this);
            value.SetDocument(Document, false);
            // With a parent document present, a history entry for the new item is recorded under
            // the name "Deleted".
            if (Document != null)
                value.AddHistoryEx("Deleted", true);
            // The after-add event fires only for a registered parent document, the same condition
            // checked before adding.
            if (Document != null)
                if (IsDocumentRegister)
                    Document.RaiseOnAfterAddItem(value);

        }
        /// <include file='vdCollections.xml' path='vdDocuments/DOCUMENTATIONID[@id="RemoveItem"]/*'/>
        public bool RemoveItem(vdDocument Object)
        {
            // The document is disposed whether or not it was in the list. The return value only
            // reports whether the list held it, and the owner is cleared only when this collection
            // owned it.
            if (Object == null)
                return false;
            bool handled = mList.RemoveItem(Object);
            if (handled && Object.Owner == this)
                Object.InternalSetOwner(null);
            Object.Dispose();
            return handled;
        }
        #endregion

        #region Methods that manage Xrefs
        internal void MarkAllAsReload()
        {
            // Each document in the tree is flagged, so a later Add for any of them reloads it
            // instead of returning it as it is.
            foreach (vdDocument item in this)
            {
                item.NeedXrefReload = true;
                item.ExternalReferences.MarkAllAsReload();
            }
        }
        private bool LoadDocument(vdDocument document, string name)
        {
            // With loading disabled, the child is marked as needing a reload and as not found, so
            // a later Add can try again once loading is enabled.
            if (Document.DisableExternalReferencesLoad)
            {
                document.NeedXrefReload = true;
                document.mIsXrefFileNotFound = true;
                return false;
            }
            // A name equal to the top-most document or to this parent would load a document into
            // its own tree. It is marked not found and not pending reload, so it is not retried.
            if (string.Compare(vdGlobals.GetFileName(Document.TopMostDocumet.FileName), vdGlobals.GetFileName(name), true) == 0 ||
                string.Compare(vdGlobals.GetFileName(Document.FileName), vdGlobals.GetFileName(name), true) == 0)
            {
                document.NeedXrefReload = false;
                document.mIsXrefFileNotFound = true;
                return false;
            }
            // Each Push on the parent and on the child is matched by exactly one Pop after Open.
            // The child takes render settings from the top-most document and DWG import settings
            // from its direct parent.
            document.FileName = name;
            Document.UndoHistory.PushEnable(false);
            Document.FreezeModifyEvents.Push(true);
            Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
            document.GlobalRenderProperties.CopyFrom(Document.TopMostDocumet.GlobalRenderProperties);
            document.UndoHistory.PushEnable(false);
            document.FreezeModifyEvents.Push(true);
            document.EnableActiveLayerFrozen = true;
            document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
            // While Open runs, the child's progress events are forwarded through the parent's
            // progress events.
            document.OnProgress += new ProgressEventHandler(document_OnProgress);
            document.OnProgressStart += new ProgressStartEventHandler(document_OnProgressStart);
            document.OnProgressStop += new ProgressStopEventHandler(document_OnProgressStop);
            document.NeedXrefReload = false;
            document.FileProperties.ImportDWGFlags = Document.FileProperties.ImportDWGFlags;
            document.FileProperties.DwgMeshTessellation = Document.FileProperties.DwgMeshTessellation;
            // FileName is set again after Open, so the child ends with the path passed in here.
            bool hr= document.Open(name);
            document.FileName = name;
            // Delegates are compared by target and method on removal, so these new instances
            // detach the handlers added above.
            document.OnProgress -= new ProgressEventHandler(document_OnProgress);
            document.OnProgressStart -= new ProgressStartEventHandler(document_OnProgressStart);
            document.OnProgressStop -= new ProgressStopEventHandler(document_OnProgressStop);
            // The child's three stacks and the parent's three stacks are restored.
            document.LockLayerMethodStack.Pop();
            // These pops run whether Open succeeded or failed.
            document.UndoHistory.PopEnable();
            document.FreezeModifyEvents.Pop();
            Document.UndoHistory.PopEnable();
            Document.FreezeModifyEvents.Pop();
            Document.LockLayerMethodStack.Pop();
            // The not-found flag ends up as the inverse of the Open result.
            if (!hr)
            {
                document.mIsXrefFileNotFound = true;
                return hr;
            }
            document.mIsXrefFileNotFound = false;
            return hr;
        }


        /// <include file='vdCollections.xml' path='vdDocuments/DOCUMENTATIONID[@id="Add"]/*'/>
        internal vdDocument Add(string Name, bool Unloadded)
        {
            // Without a parent document there is no tree to search, and null is returned.
            string tmpFileName = "";
            if (Document == null)
                return null;
            // The search starts at the top-most document, so a file already referenced anywhere in
            // the tree is reused and not loaded a second time.
            vdDocument tmpDoc = Document.TopMostDocumet.ExternalReferences.FindName(Name);
            if (tmpDoc != null)
            {
                // A known document that needs a reload is marked not found if the file cannot be
                // located. Otherwise it is reloaded unless Unloadded is set. A document that needs
                // no reload is returned unchanged.
                if (tmpDoc.NeedXrefReload)
                {
                    if (!Document.TopMostDocumet.FindFile(Name, out tmpFileName, false, false))
                    {
                        tmpDoc.mIsXrefFileNotFound = true;
                        tmpDoc.NeedXrefReload = false;
                        return tmpDoc;
                    }
                    if (!Unloadded)
                    {
                        LoadDocument(tmpDoc, tmpFileName);
                        // LoadDocument leaves the resolved path in FileName; setting it back keeps
                        // the name as requested.
                        tmpDoc.FileName = Name;
                    }
                    return tmpDoc;
                }
                else
                    return tmpDoc;
            }
            else
            {
                // The result of FindFile is not checked here. The new child is added and then
                // loaded with whatever path FindFile produced.
                Document.TopMostDocumet.FindFile(Name, out tmpFileName);
                tmpDoc = new vdDocument(true);
                // The child takes on the open flags of the top-most document in addition to its
                // own.
                tmpDoc.Openflags = tmpDoc.Openflags | Document.TopMostDocumet.Openflags;
                tmpDoc.FileName = Name;
                // The child is added before loading, so it has its owner and parent document
                // during Open. If AddItem rejects it, it is still loaded and returned.
                AddItem(tmpDoc);
                if (!Unloadded)
                {
                    LoadDocument(tmpDoc, tmpFileName);
                    tmpDoc.FileName = Name;
                }
                return tmpDoc;
            }
        }
        /// <include file='vdCollections.xml' path='vdDocuments/DOCUMENTATIONID[@id="LoadAll"]/*'/>
        internal void LoadAll()
        {
            // Only the effect of reading the getter is wanted for each parent block; the value is
            // discarded. Layer properties are updated once afterwards.
            foreach (vdBlock item in Document.Blocks)
            {
                _ = item.ExternalReference;
            }
            Document.UpdateAllDocumentLayersProperties();
        }

        private void document_OnProgress(object sender, long percent, string jobDescription)
        {
            // When the collection has no parent document, the child's progress is dropped.
            if (Document == null)
                return;
            Document.RaiseProgress(percent, jobDescription);
        }
        private void document_OnProgressStop(object sender, string jobDescription)
        {
            if (Document == null)
                return;
            Document.RaiseProgressStop(jobDescription);
        }
        private void document_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            if (Document == null)
                return;
            Document.RaiseProgressStart(jobDescription, meterLimit);
        }
        /// <summary>
        /// The tree is walked depth first. Items are added straight to the target list, bypassing
        /// AddItem, so their owner, document and events stay untouched.
        /// </summary>
        internal void GetAllXrefs(vdDocuments docs)
        {
            foreach (vdDocument item in this)
            {
                // Every nested reference is gathered into one flat collection; the existence check
                // keeps a document reached by two paths from being added twice.
                if (!docs.FindItem(item))
                    docs.mList.AddItem(item);
                item.ExternalReferences.GetAllXrefs(docs);
            }
        }
        internal vdDocument FindName(string Name)
        {
            // The search is depth first in pre-order: each document is compared before its own
            // references, and the first match is returned. Null is returned when nothing matches.
            string curName = vdGlobals.GetFileName(Name);
            foreach (vdDocument item in this)
            {
                if (string.Compare(vdGlobals.GetFileName(item.FileName), curName, true) == 0)
                    return item;
                vdDocument tmpDoc = item.ExternalReferences.FindName(Name);
                if (tmpDoc != null)
                    return tmpDoc;
            }
            return null;
        }
        internal vdDocument FindNameWithoutExtension(string Name)
        {
            // This is the same walk as FindName, but the names are compared in their
            // GetFileNameWithoutExtension form.
            string curName = vdGlobals.GetFileNameWithoutExtension(Name);
            foreach (vdDocument item in this)
            {
                if (string.Compare(vdGlobals.GetFileNameWithoutExtension(item.FileName), curName, true) == 0)
                    return item;
                vdDocument tmpDoc = item.ExternalReferences.FindNameWithoutExtension(Name);
                if (tmpDoc != null)
                    return tmpDoc;
            }
            return null;
        }
        internal bool DetachDocument(string FileName)
        {
            // A name not found anywhere below this collection cannot be detached.
            vdDocument doc = FindName(FileName);
            if (doc == null)
                return false;
            vdArray<vdBlock> blocks = new vdArray<vdBlock>();
            string nameNoPath = vdGlobals.GetFileName(FileName);
            // Detaching is refused while any child still has a live xref block to the same file,
            // because that nested reference would lose its document.
            foreach (vdDocument item in this)
            {
                foreach (vdBlock otherBlock in item.Blocks)
                {
                    if (otherBlock.Deleted)
                        continue;
                    if (!otherBlock.IsXref)
                        continue;
                    if (string.Compare(vdGlobals.GetFileName(otherBlock.ExternalReferencePath), nameNoPath, true) == 0)
                        return false;
                }
            }
            // Only live xref blocks of the parent that point to this file are collected. If there
            // are none, nothing is changed and false is returned.
            foreach (vdBlock item in Document.Blocks)
            {
                if (item.Deleted)
                    continue;
                if (!item.IsXref)
                    continue;
                if (string.Compare(vdGlobals.GetFileName(item.ExternalReferencePath), nameNoPath, true) == 0)
                    blocks.AddItem(item);
            }
            if (blocks.Count == 0)
                return false;
            // Every live insert of a collected block is marked deleted before the blocks
            // themselves are removed.
            foreach (var item in Document.mHandleTable)
            {
                vdInsert ins = item.Value as vdInsert;
                if (ins == null)
                    continue;
                if (ins.Deleted)
                    continue;
                if (blocks.GetObjectRealPosition(ins.Block) != -1)
                    ins.Deleted = true;
            }
            foreach (vdBlock item in blocks)
            {
                item.InternalDeleteNoCheck();
            }
            
            // RemoveItem also disposes the detached document.
            RemoveItem(doc);
            return true;
        }

        internal bool BindDocument(string FileName)
        {
            vdDocument doc = FindName(FileName);
            if (doc == null)
                return false;
            vdArray<vdBlock> blocks = new vdArray<vdBlock>();
            string nameNoPath = vdGlobals.GetFileName(FileName);
            // As in DetachDocument, binding is refused while a child still references the same
            // file.
            foreach (vdDocument item in this)
            {
                foreach (vdBlock referencingBlock in item.Blocks)
                {
                    if (referencingBlock.Deleted)
                        continue;
                    if (!referencingBlock.IsXref)
                        continue;
                    if (string.Compare(vdGlobals.GetFileName(referencingBlock.ExternalReferencePath), nameNoPath, true) == 0)
                        return false;
                }
            }
            foreach (vdBlock item in Document.Blocks)
            {
                if (item.Deleted)
                    continue;
                if (!item.IsXref)
                    continue;
                // Unloaded xref blocks are skipped, so only blocks with loaded content are bound.
                if (item.IsXrefUnloaded)
                    continue;
                if (string.Compare(vdGlobals.GetFileName(item.ExternalReferencePath), nameNoPath, true) == 0)
                    blocks.AddItem(item);
            }
            if (blocks.Count == 0)
                return false;
            foreach (vdBlock item in blocks)
            {
                // Clearing the path turns the block into an ordinary one. Its content is then
                // merged from the child under the block's name, with the child using the parent's
                // insertion units.
                item.ExternalReferencePath = "";
                doc.InsUnits = Document.InsUnits;
                Document.Blocks.AddFromDocument(item.Name, doc, vdDocument.MergeTablesFlags.CreateNew);
            }

            // The child's content now lives in the parent, so the child is removed and disposed.
            RemoveItem(doc);
            return true;
        }
        internal void ReloadDocument(string FileName)
        {
            string nameNoPath = vdGlobals.GetFileName(FileName);
            foreach (vdBlock item in Document.Blocks)
            {
                if (!item.IsXref)
                    continue;
                string xrefName = vdGlobals.GetFileName(item.ExternalReferencePath);
                // "*" matches every xref. Otherwise the name is compared in its GetFileName form,
                // ignoring case.
                if (nameNoPath == "*" || string.Compare(xrefName, nameNoPath, true) == 0)
                    item.IsXrefUnloaded = false;
            }
            foreach (vdDocument doc in this)
            {
                if (doc == null)
                    continue;
                string docName = vdGlobals.GetFileName(doc.FileName);
                foreach (vdBlock item in doc.Blocks)
                {
                    if (!item.IsXref)
                        continue;
                    string xrefName = vdGlobals.GetFileName(item.ExternalReferencePath);
                    if (nameNoPath == "*" || string.Compare(xrefName, nameNoPath, true) == 0)
                        item.IsXrefUnloaded = false;
                }
                // Nested references are cleared first. The matching child is then flagged and
                // passed to Add, which finds it through the top-most tree and loads it again,
                // since Unloadded is false.
                doc.ExternalReferences.ReloadDocument(FileName);
                if (nameNoPath == "*" || string.Compare(docName, nameNoPath, true) == 0)
                {
                    doc.NeedXrefReload = true;
                    Add(doc.FileName, false);
                }
            }
        }
        /// <summary>
        /// This mirrors ReloadDocument. Matching xref blocks are flagged as unloaded, and matching
        /// children are emptied.
        /// </summary>
        internal void UnloadDocument(string FileName)
        {
            string nameNoPath = vdGlobals.GetFileName(FileName);
            foreach (vdBlock item in Document.Blocks)
            {
                if (!item.IsXref)
                    continue;
                string xrefName = vdGlobals.GetFileName(item.ExternalReferencePath);
                if (nameNoPath == "*" || string.Compare(xrefName, nameNoPath, true) == 0)
                    item.IsXrefUnloaded = true;
            }
            foreach (vdDocument doc in this)
            {
                if (doc == null)
                    continue;
                string docName = vdGlobals.GetFileName(doc.FileName);
                foreach (vdBlock item in doc.Blocks)
                {
                    if (!item.IsXref)
                        continue;
                    string xrefName = vdGlobals.GetFileName(item.ExternalReferencePath);
                    if (nameNoPath == "*" || string.Compare(xrefName, nameNoPath, true) == 0)
                        item.IsXrefUnloaded = true;
                }
                doc.ExternalReferences.UnloadDocument(FileName);
                if (nameNoPath == "*" || string.Compare(docName, nameNoPath, true) == 0)
                {
                    // New resets the child. The file name is saved and restored so that
                    // ReloadDocument and FindName can still match it, and with NeedXrefReload
                    // false, Add returns it without loading.
                    string tmpFileName = doc.FileName;
                    doc.New();
                    doc.FileName = tmpFileName;
                    doc.NeedXrefReload = false;
                }
            }
        }

        internal void Purge()
        {
            // A child is removed only if every parent xref block naming it is deleted. For
            // example, with one deleted and one live block for the same file, the child is in both
            // lists and is kept. A child with no matching block is in neither list and also stays.
            vdArray<vdDocument> toDelete = new vdArray<vdDocument>();
            vdArray<vdDocument> toDeleteNot = new vdArray<vdDocument>();
            foreach (vdDocument doc in this)
            {
                if (doc == null)
                    continue;
                string nameNoPath = vdGlobals.GetFileName(doc.FileName);
                foreach (vdBlock item in Document.Blocks)
                {
                    if (!item.IsXref)
                        continue;
                    string xrefName = vdGlobals.GetFileName(item.ExternalReferencePath);
                    if (string.Compare(xrefName, nameNoPath, true) == 0)
                    {
                        if (item.Deleted)
                            toDelete.AddItem(doc);
                        else
                            toDeleteNot.AddItem(doc);
                    }
                }
                // Nested collections are purged before this level removes anything.
                doc.ExternalReferences.Purge();
            }
            // Removal happens after the scan, so the collection is not changed while it is being
            // enumerated.
            foreach (vdDocument item in toDelete)
            {
                if (toDeleteNot.GetObjectRealPosition(item) < 0)
                    RemoveItem(item);
            }
        }

        #endregion

        #region Serialization


        public override void Serialize(Serializer serializer)
        {
            // The base fields are written first, then the list of documents.
            base.Serialize(serializer);
            mList.Serialize(serializer);
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Each field is offered to the base class first; fields it does not claim go to the
            // list.
            if (base.DeSerialize(deserializer, fieldname, value)) 
                return true;
            return mList.DeSerialize(deserializer, fieldname, value);
        }
        #endregion


        internal void Disconect()
        {
            // Clearing the owner first sets every item's owner to null and makes Dispose take the
            // path without an owner, so RemoveAll disposes every document in the list.
            InternalSetOwner(null);
            Dispose();
        }
    }
}
