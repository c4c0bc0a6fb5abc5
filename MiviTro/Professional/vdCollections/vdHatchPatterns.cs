/*
 * Keeps a document's table of hatch patterns: an ordered vdArray for enumeration, index access and
 * serialization, plus two dictionaries for lookup by name and by Id that every add and remove path
 * keeps in step. Items enter through AddItem, which either merges an incoming pattern into an
 * existing one of the same name or registers it, sets its owner and document, and raises the
 * document's add events. The built-in patterns are created or revived on demand through
 * EnsureDefault, which the named properties and AddStandards reach. AddDefaults adds a fixed
 * library of line-based patterns, and Load reads more from .pat text. Serialize writes only
 * non-deleted items, and DeSerialize feeds each item it reads back through AddItem.
 */
namespace MiviTro.Professional.vdCollections
{
    using Generics;
    using Serialize;
    using vdPrimaries;
    using MiviTro.Professional.Constants;
    using MiviTro.Professional.Exceptions;
    using MiviTro.Professional.vdObjects;
    using System;
    using System.Collections.Generic;
    using System.ComponentModel;
    using System.ComponentModel.Design;
    using System.Drawing.Design;
    using System.IO;
    using System.Reflection;
    using System.Runtime.InteropServices;
    using System.Text;

    /// <summary>
    /// Class that represents the hatch pattern table.
    /// </summary>
    [Editor(typeof(vdCollectionDialogEditor), typeof(UITypeEditor))]
    [TypeConverter]
    [GlobalizedCategory("Collections")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdHatchPatterns))]
    [Guid("3708E45D-2A92-43B1-B2FF-A81AF496CDFA")]

#pragma warning disable CS0618 // Type or member is obsolete
    public sealed class vdHatchPatterns : vdBaseObject, System.Collections.IEnumerable, IvdObjectCollection, IvdObjectCollectionAddItem
        , IItemTypeCollection, IvdHatchPatterns, IvdCollectionMove
#pragma warning restore CS0618 // Type or member is obsolete
    {
        public const string classname = "vdHatchPatterns";
        /// <summary>
        /// ItemType tells generic collection code and editors that this table holds vdHatchPattern
        /// objects. The attribute hides it from the property grid, so it is only read through code
        /// or the IItemTypeCollection interface.
        /// </summary>
        [BrowsableAttribute(false)]
        public System.Type ItemType
        {
            get { return typeof(vdHatchPattern); }
        }
        /// <summary>
        /// Name index over the same objects that mList holds, built with vdStringEqualityComparer,
        /// so name matching follows that comparer's rules. Values are stored as object and cast
        /// back with "as" in FindName. AddItem consults this index first to decide between merging
        /// and adding, so a stale entry here changes how later adds behave.
        /// </summary>
        Dictionary<string, object> mdictionary = new Dictionary<string, object>(new vdStringEqualityComparer());
        /// <summary>
        /// Id index over the same objects, used by FindItem for membership tests. A pattern counts
        /// as in the table when its Id is a key here, whatever its name or its position in mList.
        /// </summary>
        Dictionary<int, object> mdictionaryid = new Dictionary<int, object>();

        /// <summary>
        /// Moves a pattern's name entry from oldname to newName without touching the Id index or
        /// mList. Dictionary.Add throws ArgumentException if newName is already a key, and by then
        /// the old entry has been removed, so callers need to be sure the new name is free before
        /// calling.
        /// </summary>
        internal void DictRename(vdHatchPattern obj, string oldname, string newName)
        {
            mdictionary.Remove(oldname);
            mdictionary.Add(newName, obj);
        }

        /// <summary>
        /// Registers a pattern in both indexes. Dictionary.Add throws on a key already present, so
        /// a second pattern with the same name or the same Id fails here; AddItem avoids the name
        /// case by calling FindName first, and InternalAddItem avoids the Id case through FindItem.
        /// </summary>
        private void DictAdd(vdHatchPattern obj)
        {
            mdictionary.Add(obj.Name, obj);
            mdictionaryid.Add(obj.Id, obj);
        }

        /// <summary>
        /// Removes a pattern from both indexes using its current Name and Id. Dictionary.Remove
        /// returns false rather than throwing when a key is absent, so a missing entry is ignored.
        /// </summary>
        private void DictRemove(vdHatchPattern obj)
        {
            mdictionary.Remove(obj.Name);
            mdictionaryid.Remove(obj.Id);
        }

        /// <summary>
        /// Empties both indexes; RemoveAll pairs this with mList.RemoveAll so that the three stores
        /// stay empty together.
        /// </summary>
        private void DictClear()
        {
            mdictionary.Clear();
            mdictionaryid.Clear();
        }

        #region Resolving Properties 

        /// <summary>
        /// Method that adds a resolve property to the array for after the file loading
        /// </summary>
        /// <param name="_ObjectOfProperty">The object with a not yet loaded property</param>
        /// <param name="_PropertyName">The property name</param>
        /// <param name="_TableName">The table name of the property</param>
        public void AddResolveProperty(object _ObjectOfProperty, string _PropertyName, string _TableName)
        {
            // Queues a deferred assignment: after loading, the property _PropertyName on
            // _ObjectOfProperty will be set to the pattern named _TableName. Nothing is resolved
            // here; entries wait in resolvelist until ResolveProperties runs.
            resolvelist.AddItem(new resolveproperty(_ObjectOfProperty, _PropertyName, _TableName));
        }

        /// <summary>
        /// Pending property assignments recorded by AddResolveProperty and consumed by
        /// ResolveProperties, which empties the list after each run so every entry is applied at
        /// most once.
        /// </summary>
        vdArray<resolveproperty> resolvelist = new vdArray<resolveproperty>();

        /// <summary>
        /// Method that resolves the properties. Excecuted after the file loades
        /// </summary>
        public void ResolveProperties()
        {
            // Each entry is resolved by reflection on the runtime type of its target object. An
            // entry whose property name does not exist on that type is skipped without any
            // message.
            foreach (resolveproperty _resolveproperty in resolvelist)
            {
                // Type.GetProperty looks up a public instance or static property by exact name; a
                // null result means no such public property exists, and the entry is then ignored.
                System.Reflection.PropertyInfo property = _resolveproperty.ObjectOfProperty.GetType().GetProperty(_resolveproperty.PropertyName);
                if (property != null)
                {
                    // A name that fails InvalidTableNameException.IsTableNameValid is replaced by
                    // a fresh unique name from getUniqueTableName, such as "FenberelFix_1_"
                    // followed by a new GUID string, so the property still receives a pattern even
                    // when the stored name cannot be used.
                    string tablename = _resolveproperty.TableName;
                    // check if table name is valid
                    if (!InvalidTableNameException.IsTableNameValid(tablename))
                        tablename = getUniqueTableName("FenberelFix_");
                    try
                    {
                        // Add(string) returns the pattern already stored under that name or
                        // creates and adds a new one, so resolving a property can grow the table.
                        // The pattern is then assigned through PropertyInfo.SetValue with no index
                        // arguments.
                        property.SetValue(_resolveproperty.ObjectOfProperty, Add(tablename), null);
                    }
                    catch
                    {
                        // Any failure in SetValue, such as a property without a setter or a type
                        // that does not accept vdHatchPattern, is caught and only reported on the
                        // console, and the loop moves on to the next entry.
                        Console.WriteLine("Wrong resolving property");
                    }
                }
            }
            // The list is cleared even when some entries failed or were skipped, so failed
            // assignments are not retried on a later call.
            resolvelist.RemoveAll();
        }

        /// <summary>
        /// Method that returns a unique table name
        /// </summary>
        /// <param name="prefix">The prefix of the unique table name</param>
        /// <returns>Returns the unique table name</returns>
        public string getUniqueTableName(string prefix)
        {
            // One GUID is created per call and reused across every attempt, so only the counter
            // part of the name changes between tries.
            string unique = System.Guid.NewGuid().ToString();
            int cnd = 0;
            string NewName;
            do
            {
                // The counter starts at 1 and rises until FindName finds no pattern with the built
                // name. For prefix "P_" the first try is "P_1_" plus the GUID string; only if that
                // name is taken does it try "P_2_" plus the same GUID, and so on.
                cnd++;
                NewName = prefix + cnd.ToString() + "_" + unique;
            }
            while (FindName(NewName) != null);
            return NewName;
        }

        #endregion

        #region Method that returns not deleted items 
        /// <summary>
        /// Builds an array of the patterns that are neither deleted nor hidden from forms, in mList
        /// order. The first pass counts matches so the array can be created at its exact size, and
        /// the second pass fills it; both passes apply the same test, so the count and the fill
        /// always agree.
        /// </summary>
        public System.Array GetNotDeletedItemsAndVisibleOnForms()
        {
            int count = 0;
            foreach (vdHatchPattern obj in this)
                if (!obj.Deleted && obj.VisibleOnForms)
                    count++;
            // Array.CreateInstance gives a vdHatchPattern[] typed array; with a count of zero the
            // caller receives an empty array, not null.
            System.Array _item = System.Array.CreateInstance(typeof(vdHatchPattern), count);
            count = 0;
            foreach (vdHatchPattern obj in this)
                if (!obj.Deleted && obj.VisibleOnForms)
                {
                    _item.SetValue(obj, count);
                    count++;
                }

            return _item;
        }


        /// <summary>
        /// Same two-pass approach as the method above, but only the Deleted flag is tested, so
        /// patterns hidden from forms are included. Order follows mList, and an empty or fully
        /// deleted table yields an empty array.
        /// </summary>
        public System.Array GetNotDeletedItems()
        {
            int count = 0;
            foreach (vdHatchPattern obj in this)
                if (!obj.Deleted)
                    count++;
            System.Array _item = System.Array.CreateInstance(typeof(vdHatchPattern), count);
            count = 0;
            foreach (vdHatchPattern obj in this)
                if (!obj.Deleted)
                {
                    _item.SetValue(obj, count);
                    count++;
                }

            return _item;
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Cached references to the built-in patterns, filled by EnsureDefault when a matching
        /// property is read or AddStandards runs. A null or stale field is repaired on the next
        /// access, and RemoveAll sets mSolid through mDiagCross back to null when the table is
        /// emptied.
        /// </summary>
        vdHatchPattern mInvisible, mSolid, mSingle, mDouble, mHorizontal, mCross, mBDiagonal, mFDiagonal, mVertical, mDiagCross;

        /// <summary>
        /// Returns the "invisible" pattern(no pattern).
        /// </summary>
        public vdHatchPattern Invisible
        {
            // Reading this property can change the table: EnsureDefault may add a new pattern or
            // clear the Deleted flag of an existing one before the reference is returned.
            get { EnsureDefault(ref mInvisible, "INVISIBLE"); return mInvisible; }
        }
        /// <summary>
        /// Returns the "solid" pattern.
        /// </summary>
        public vdHatchPattern Solid
        {
            // Ensures the pattern named "SOLID" exists and is not deleted, creating it with a
            // solid generator when it is missing.
            get { EnsureDefault(ref mSolid, "SOLID"); return mSolid; }
        }
        /// <summary>
        /// Returns the "single" pattern.
        /// </summary> 
        public vdHatchPattern Single
        {
            // Ensures a pattern named "U1" exists and is not deleted; the same lazy
            // create-or-revive path applies to every built-in property below.
            get { EnsureDefault(ref mSingle, "U1"); return mSingle; }
        }
        /// <summary>
        /// Returns the "double" pattern.
        /// </summary> 
        public vdHatchPattern Double
        {
            // Backed by the pattern named "U2", created with a grPatternDouble generator when
            // missing.
            get { EnsureDefault(ref mDouble, "U2"); return mDouble; }
        }
        /// <summary>
        /// Returns the "horizontal" pattern.
        /// </summary>
        public vdHatchPattern Horizontal
        {
            // Backed by the pattern named "U10", created with a grPatternHorizontal generator when
            // missing.
            get { EnsureDefault(ref mHorizontal, "U10"); return mHorizontal; }
        }
        /// <summary>
        /// Returns the "cross" pattern.
        /// </summary> 
        public vdHatchPattern Cross
        {
            // Backed by the pattern named "U20", created with a grPatternCross generator when
            // missing.
            get { EnsureDefault(ref mCross, "U20"); return mCross; }
        }
        /// <summary>
        /// Returns the "U10_45" diagonal pattern.
        /// </summary>
        public vdHatchPattern BDiagonal
        {
            // Backed by the pattern named "U10_45", created with a grPatternBDiagonal generator
            // when missing.
            get { EnsureDefault(ref mBDiagonal, "U10_45"); return mBDiagonal; }
        }
        /// <summary>
        /// Returns the "U10_135" diagonal pattern.
        /// </summary> 
        public vdHatchPattern FDiagonal
        {
            // Backed by the pattern named "U10_135", created with a grPatternFDiagonal generator
            // when missing.
            get { EnsureDefault(ref mFDiagonal, "U10_135"); return mFDiagonal; }
        }
        /// <summary>
        /// Returns the "vertical" pattern.
        /// </summary>
        public vdHatchPattern Vertical
        {
            // Backed by the pattern named "U10_90", created with a grPatternVertical generator
            // when missing.
            get { EnsureDefault(ref mVertical, "U10_90"); return mVertical; }
        }
        /// <summary>
        /// Returns the "diagonal cross" pattern.
        /// </summary>
        public vdHatchPattern DiagCross
        {
            // Backed by the pattern named "U10_45_135", created with a grPatternDiagCross
            // generator when missing.
            get { EnsureDefault(ref mDiagCross, "U10_45_135"); return mDiagCross; }
        }
        /// <summary>
        /// Tests whether the passed object is one of the default ones.
        /// </summary>
        public bool IsDefault(vdPrimary obj)
        {
            // Compares by reference against the cached fields mSolid through mDiagCross only, so a
            // pattern whose name matches a built-in but which was never cached by EnsureDefault is
            // not reported as a default.
            return (ReferenceEquals(obj, mSolid) || ReferenceEquals(obj, mSingle) || ReferenceEquals(obj, mDouble) ||
                ReferenceEquals(obj, mHorizontal) || ReferenceEquals(obj, mCross) ||
                ReferenceEquals(obj, mBDiagonal) || ReferenceEquals(obj, mFDiagonal) ||
                ReferenceEquals(obj, mVertical) || ReferenceEquals(obj, mDiagCross));
        }
        /// <summary>
        /// Makes sure the cached field for a built-in pattern points at a live, non-deleted member
        /// of this table. There are three outcomes: the cached pattern is still owned here and is
        /// only revived; the cache is empty or refers to a pattern whose Id is not in the table, so
        /// the pattern is looked up by name or created; or the cached pattern's Id is present but
        /// its owner differs, in which case it is only revived at the end.
        /// </summary>
        void EnsureDefault(ref vdHatchPattern item, string name)
        {
            // Fast path: a cached pattern already owned by this table needs no lookup, only a
            // possible undelete.
            if (item != null && ReferenceEquals(item.Owner, this))
            {
                if (item.Deleted) item.Deleted = false;
                return;
            }
            vdHatchPattern pat = null;
            // FindItem checks by Id, so a cached object from another table, or one that was
            // removed, takes this branch and is replaced by the name lookup or a new pattern.
            if (item == null || (!FindItem(item)))
            {
                // Reusing an existing pattern of the same name keeps a single entry per built-in
                // name, for example after a file load already brought in a pattern named "SOLID".
                pat = this.FindName(name);
                if (pat != null)
                    item = pat;
                else
                {
                    // A new pattern is bound to the document without registering it, and then
                    // takes the document's default settings before it gets its generator and is
                    // added.
                    item = new vdHatchPattern();
                    item.SetUnRegisterDocument(Document);
                    item.setDocumentDefaults();
                }


                // string.Compare with ignoreCase true picks the generator, so "solid" and "SOLID"
                // select the same branch. Every one of the ten names that AddStandards and the
                // properties pass has a branch, so each call assigns a generator, replacing any
                // generator a reused pattern had.
                if (string.Compare(name, "SOLID", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternSolid();
                }
                else
                    if (string.Compare(name, "U1", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternSingle();
                }
                else
                    if (string.Compare(name, "U2", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternDouble();
                }
                else
                    if (string.Compare(name, "U10", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternHorizontal();
                }
                else
                    if (string.Compare(name, "U20", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternCross();
                }
                else
                    if (string.Compare(name, "U10_45", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternBDiagonal();
                }
                else
                    if (string.Compare(name, "U10_135", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternFDiagonal();
                }
                else
                    if (string.Compare(name, "U10_90", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternVertical();
                }
                else
                    if (string.Compare(name, "U10_45_135", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternDiagCross();
                }
                else
                    if (string.Compare(name, "INVISIBLE", true) == 0)
                {
                    item.mgrPattern = new MiviTro.DrawElements.grPatternInvisible();
                }

                // Only a freshly created pattern is added; one found by name is already in the
                // indexes, and adding it again would make AddItem take its merge path.
                if (pat == null)
                    AddItem(item);
            }
            // Reached by the lookup path and by the case where the cached pattern's Id is still in
            // the table but its owner differs; in both the pattern ends up not deleted.
            if (item.Deleted) item.Deleted = false;
        }

        #endregion

        /// <summary>
        /// Counts only patterns that are visible on forms and not deleted, so a table of five
        /// patterns with one deleted and one hidden shows "3 Items".
        /// </summary>
        public override string ToString()
        {
            int count = 0;
            foreach (vdHatchPattern ent in this)
                if (ent.VisibleOnForms && !ent.Deleted) count++;
            return count.ToString() + " Items";
        }

        /// <summary>
        /// Ordered storage behind enumeration, indexing, Count and serialization. It holds the same
        /// objects as the two dictionaries; Move, ChangeOrder and swap reorder it without touching
        /// them, since neither dictionary depends on position.
        /// </summary>
        vdArray<vdHatchPattern> mList;

        /// <summary>
        /// Propagates the document binding to every stored pattern after the collection itself is
        /// bound, passing the same unregister flag through. It always reports true.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            base.SetDocument(document, isDocumentUnregister);
            foreach (vdHatchPattern item in this)
                item.SetDocument(document, isDocumentUnregister);
            return true;
        }

        public vdHatchPatterns()
        {
            // mList is created here; RemoveAll still checks it for null before use.
            mList = new vdArray<vdHatchPattern>();
        }

        /// <summary>
        /// An owned collection keeps its items after Dispose; only a collection with no owner
        /// empties itself through RemoveAll, which also detaches its items and clears their
        /// handles.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            if (Owner != null)
                return;
            this.RemoveAll();
        }


        /// <summary>
        /// Delete all the unused items and returns the number of items deleted.
        /// </summary>
        public int Purge()
        {
            // Asks the document which hatch patterns nothing refers to and deletes each of them,
            // returning how many were deleted. Document must be set, since it is used without a
            // null check.
            int Pcountn = 0;
            // The arguments restrict the dependency scan to the hatch pattern table; the first
            // argument is passed as null.
            vdTableDependeciesArgs tableDependeciesArgs = new vdTableDependeciesArgs(null, vdTableDependeciesArgs.TableTypes.HatchPatterns);
            Document.GetUnUsedTables(tableDependeciesArgs);

            // Each unused pattern is deleted through InternalDeleteNoCheck and counted once, so a
            // table with two unreferenced patterns returns 2. The patterns stay in mList; the
            // deletion state is kept on each pattern.
            foreach (vdHatchPattern _item in tableDependeciesArgs.HatchPatterns)
            {
                _item.InternalDeleteNoCheck();
                Pcountn++;
            }
            // The dependency arguments are disposed once the loop has finished with their
            // HatchPatterns list.
            tableDependeciesArgs.Dispose();
            return Pcountn;
        }


        /// <summary>
        /// Exposes the underlying vdArray through its IListPosition interface by a direct cast.
        /// </summary>
        public IListPosition ListPosition
        {
            get
            {
                return (IListPosition)this.mList;
            }
        }


        /// <summary>
        /// Enumerates mList directly, so deleted patterns are included; callers such as ToString,
        /// Serialize and GetNotDeletedItems filter on Deleted themselves.
        /// </summary>
        public System.Collections.IEnumerator GetEnumerator()
        {
            return mList.GetEnumerator();
        }
        /// <summary>
        /// Index access goes straight to mList, so the position is the current list order,
        /// including deleted patterns.
        /// </summary>
        public vdHatchPattern this[int index]
        {
            get
            {
                return mList[index];
            }
        }
        /// <summary>
        /// Returns null for an empty table instead of letting the indexer fail; with three patterns
        /// it returns this[2].
        /// </summary>
        [BrowsableAttribute(false)]
        public vdHatchPattern Last
        {
            get
            {
                if (Count == 0)
                    return null;
                return this[this.Count - 1];
            }
        }
        /// <summary>
        /// Counts every stored pattern, deleted ones included.
        /// </summary>
        public int Count
        {
            get
            {
                return mList.Count;
            }
        }

        /// <summary>
        /// Sets this collection's owner, then points each item's owner at this collection while the
        /// collection has an owner, or clears each item's owner when the collection is detached.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);

            // For example, passing null leaves every item with a null owner, while passing a
            // document object makes each item's owner this collection rather than the document.
            vdBaseObject _owner = owner == null ? null : this;
            foreach (vdBaseObject item in this)
                item.InternalSetOwner(_owner);
        }
        /// <summary>
        /// Membership is decided by Id alone: a different object with the same name but another Id
        /// is reported as absent. A null item returns false.
        /// </summary>
        public bool FindItem(vdHatchPattern item)
        {
            if (item == null) return false;
            return mdictionaryid.ContainsKey(item.Id);
        }

        /// <summary>
        /// Low-level insertion into all three stores. It returns false for null, for a pattern
        /// whose Id is already present when checkExist is true, and when a registered document
        /// vetoes the add; otherwise it returns the result of mList.AddItem.
        /// </summary>
        private bool InternalAddItem(vdHatchPattern value, bool checkExist)
        {
            if (value == null) return false;

            // A duplicate Id is reported through DublicateItemInCollection.Execute together with
            // the document, and the pattern is not added.
            if (checkExist && FindItem(value))
            {
                DublicateItemInCollection.Execute(value, Document);
                return false;
            }

            // RaiseOnAddItem is asked only when a document is set and this collection is
            // registered with it; a false answer cancels the add before any store changes.
            if (Document != null && IsDocumentRegister && !Document.RaiseOnAddItem(value))
                return false;

            // The dictionaries are filled before the list, so after this point FindItem and
            // FindName already see the pattern.
            DictAdd(value);
            return mList.AddItem(value);
        }

        /// <summary>
        /// True only when this object is the document's own HatchPatterns table; a detached or
        /// secondary table gets false, which changes how AddItem treats name clashes.
        /// </summary>
        private bool IsDocumentDefaultTable
        {
            get { return Document != null && ReferenceEquals(this, Document.HatchPatterns); }
        }

        /// <summary>
        /// Adds a pattern or merges it into the one already stored under the same name. The name
        /// path decides first, so the Id duplicate check in InternalAddItem is only reached for new
        /// names. Value.Name must not be null, because FindName passes it to
        /// Dictionary.ContainsKey, which throws ArgumentNullException on a null key.
        /// </summary>
        public void AddItem(vdHatchPattern value)
        {
            if (value == null)
                return;
            // A name match means the incoming object is not added at all: at most it donates its
            // properties and handle to the stored pattern, which keeps its place in the list.
            vdHatchPattern hatchPattern = this.FindName(value.Name);
            if (hatchPattern != null)
            {
                // Merging happens only in the document's own table and only for a different
                // object. For example, deserializing a second "ANSI31" into Document.HatchPatterns
                // copies its properties and handle onto the stored "ANSI31" instead of storing two
                // entries; the same object added twice changes nothing except the undelete below.
                if (IsDocumentDefaultTable && (object)hatchPattern != (object)value)
                {
                    hatchPattern.MatchProperties(value, Document);
                    hatchPattern.SetNewHandle(value);
                }

                // A name match always revives a deleted pattern, including the case where the
                // incoming object is the stored one.
                if (hatchPattern.Deleted)
                    hatchPattern.Deleted = false;
            }
            else
            {
                // The new-name path keeps the Id duplicate check on, so adding a pattern whose Id
                // is already stored under another name is reported and refused.
                if (!InternalAddItem(value, true))
                    return;
                // The owner is set only while the collection itself has an owner, matching what
                // InternalSetOwner does for the existing items.
                if (Owner != null)
                    value.InternalSetOwner(this);
                // The document binding uses the inverse of IsDocumentRegister as its unregister
                // flag, so items added to an unregistered table stay unregistered too.
                value.SetDocument(Document, !IsDocumentRegister);
                if (Document != null)
                    value.AddHistoryEx("Deleted", true);
                // The after-add notification mirrors the before-add check in InternalAddItem: both
                // fire only for a registered collection with a document.
                if (Document != null && IsDocumentRegister)
                    Document.RaiseOnAfterAddItem(value);
            }
        }

        /// <summary>
        /// Non-pattern arguments become null through the "as" cast and are ignored by AddItem.
        /// </summary>
        public void Add(object item) { AddItem(item as vdHatchPattern); }

        /// <summary>
        /// Empties the table: items owned by this collection are detached and have their handle
        /// values set to 0 before the stores are cleared, so a pattern taken out this way no longer
        /// carries its old handle. Items owned elsewhere are left untouched.
        /// </summary>
        public void RemoveAll()
        {
            if (mList == null)
                return;
            foreach (vdHatchPattern obj in this)
                if (ReferenceEquals(obj.Owner, this))
                {
                    obj.InternalSetOwner(null);
                    obj.Handle.InternalSetValue(0);

                }

            // Dictionaries and list are cleared together so that FindItem, FindName and Count all
            // report an empty table afterwards.
            DictClear();
            mList.RemoveAll();
            // The cached built-ins are dropped so that the next property read or AddStandards call
            // rebuilds them through EnsureDefault instead of returning patterns no longer in the
            // table.
            this.mSolid = null;
            this.mSingle = null;
            this.mDouble = null;
            this.mHorizontal = null;
            this.mCross = null;
            this.mBDiagonal = null;
            this.mFDiagonal = null;
            this.mVertical = null;
            this.mDiagCross = null;

        }
        /// <summary>
        /// Removes a pattern found by Id, returning false when it is not in the table. The name
        /// index entry is removed under the pattern's current name, and the owner is cleared only
        /// when the list removal succeeded and this collection was the owner.
        /// </summary>
        public bool RemoveItem(vdHatchPattern Object)
        {
            if (!FindItem(Object))
                return false;

            // The indexes are cleared before the list, so FindItem reports false from here on even
            // if the list removal that follows fails.
            DictRemove(Object);

            bool result = mList.RemoveItem(Object);
            if (result && ReferenceEquals(Object.Owner, this))
                Object.InternalSetOwner(null);

            return result;
        }
        /// <summary>
        /// The "as" cast turns anything that is not a pattern into null, which FindItem rejects, so
        /// such calls return false.
        /// </summary>
        public bool RemoveItem(object item) { return RemoveItem(item as vdHatchPattern); }

        /// <summary>
        /// Removes by position after checking the index with IsValidRemoveIndex, which rejects
        /// indexes below 0 or at or above Count; for three items, index 3 throws
        /// ArgumentOutOfRangeException.
        /// </summary>
        public void RemoveAt(int Index)
        {
            if (!mList.IsValidRemoveIndex(Index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            }
            // The item is read before the list shrinks so its name and Id can still be removed
            // from the indexes and its owner cleared.
            vdHatchPattern item = this[Index];
            DictRemove(item);
            if (ReferenceEquals(item.Owner, this))
                item.InternalSetOwner(null);

            mList.RemoveAt(Index);
        }

        /// <summary>
        /// Inserts at a position; IsValidInsertIndex also accepts an index equal to Count, so for
        /// three items index 3 appends. Unlike AddItem there is no name merge, no document veto or
        /// after-add event, and no history entry.
        /// </summary>
        public void InsertAt(int Index, vdHatchPattern Object)
        {
            if (!mList.IsValidInsertIndex(Index))
            {
                throw new ArgumentOutOfRangeException("vdArray:((index < 0) || (index > this._size))");
            }
            // A pattern whose Id is already present is ignored without any report. Only the Id is
            // checked, so a new object whose name is already stored reaches DictAdd, where
            // Dictionary.Add throws on the name key.
            if (FindItem(Object)) return;
            DictAdd(Object);
            mList.InsertAt(Index, Object);
            if (Owner != null)
                Object.InternalSetOwner(this);
            Object.SetDocument(Document, !IsDocumentRegister);

        }

        /// <summary>
        /// Moves one item by removing it and reinserting it at the target index, after checking
        /// both indexes against the current size. With [A, B, C], Move(0, 2) removes A to give [B,
        /// C] and inserts it at 2 to give [B, C, A]. Only the list changes, and no history is
        /// recorded.
        /// </summary>
        bool IvdCollectionMove.Move(int from, int to)
        {
            if (!mList.IsValidIndex(from) || !mList.IsValidIndex(to)) return false;
            vdHatchPattern item = this[from];
            mList.RemoveAt(from);
            mList.InsertAt(to, item);
            return true;
        }

        /// <summary>
        /// Records an undo position before the move: position 0 when ToBack is true, otherwise
        /// Count - 1, so with five items a move to the front records 4. The reordering itself is
        /// done by vdArray.ChangeOrder.
        /// </summary>
        public void ChangeOrder(vdHatchPattern Object, bool ToBack)
        {
            ObjectPosition.AddObjectPositionHistory(Object, ToBack ? 0 : this.Count - 1, this);
            mList.ChangeOrder(Object, ToBack);
        }

        /// <summary>
        /// Both index-dictionary calls pass straight to mList and affect only its internal position
        /// lookup, not the name or Id dictionaries.
        /// </summary>
        public void MakeIndexDictionary()
        {
            this.mList.MakeIndexDictionary();
        }
        public void ClearIndexDictionary()
        {
            this.mList.ClearIndexDictionary();
        }

        /// <summary>
        /// Swaps two patterns' positions in mList and returns its result; the name and Id
        /// dictionaries are unaffected because they do not store positions.
        /// </summary>
        public bool swap(vdHatchPattern Object1, vdHatchPattern Object2)
        {
            return mList.Swap(Object1, Object2);
        }

        /// <summary>
        /// Returns the stored pattern with this name if there is one, whether or not it is deleted,
        /// so the Deleted flag of an existing match is not changed here. Otherwise a new pattern is
        /// named and passed to AddItem, and the new object is returned even if AddItem refused it.
        /// </summary>
        public vdHatchPattern Add(string Name)
        {
            vdHatchPattern objecx = this.FindName(Name);
            if (objecx != null) return objecx;
            objecx = new vdHatchPattern();
            objecx.Name = Name;
            AddItem(objecx);
            return objecx;
        }
        /// <summary>
        /// Looks up by name through the name index only. A null Name throws ArgumentNullException,
        /// since Dictionary.ContainsKey rejects null keys; a missing name returns null.
        /// </summary>
        public vdHatchPattern FindName(string Name)
        {
            if (mdictionary.ContainsKey(Name))
                return mdictionary[Name] as vdHatchPattern;
            return null;
        }

        /// <summary>
        /// Adds any standard hatch patterns that are not already in the table.
        /// </summary>											  
        public void AddStandards()
        {
            #region prefefinedpatterns
            // Each call creates, revives or re-links one built-in pattern in this fixed order,
            // ending with INVISIBLE; calling AddStandards again on a complete table only clears
            // any Deleted flags.
            EnsureDefault(ref this.mSolid, "SOLID");
            EnsureDefault(ref this.mSingle, "U1");
            EnsureDefault(ref this.mDouble, "U2");
            EnsureDefault(ref this.mHorizontal, "U10");
            EnsureDefault(ref this.mCross, "U20");
            EnsureDefault(ref this.mBDiagonal, "U10_45");
            EnsureDefault(ref this.mFDiagonal, "U10_135");
            EnsureDefault(ref this.mVertical, "U10_90");
            EnsureDefault(ref this.mDiagCross, "U10_45_135");
            EnsureDefault(ref this.mInvisible, "INVISIBLE");
            #endregion
        }

        /// <summary>
        /// Load hatch pattern from external file
        /// </summary>
        /// <param name="Filename">File for load hatch pattern</param>
        /// <param name="redefineIfExist">If true overwrite pattern</param>
        public bool Load(string Filename, bool redefineIfExist)
        {
            // Opens a .pat file by name and loads it through the stream overload. It returns false
            // without loading when no document is set, when the extension check fails, when
            // Document.FindFile cannot resolve the name, or when the file cannot be opened.
            if (Document == null) return false;
            // The extension test comes first, so a name with the wrong extension is refused with
            // an "Unsupported File Format" error before any file lookup is done.
            if (!MiviTro.Serialize.Activator.IsExtensionOf(Filename, ".pat"))
            {
                Document.RaiseGenericError("vdHatchPatterns.Load", "Unsupported File Format");
                return false;
            }
            FileStream fileStream = null;
            string fullName = Filename;
            // FindFile supplies the resolved path in fullName; only that resolved path is opened.
            if (!Document.FindFile(Filename, out fullName))
            {
                Document.RaiseGenericError("vdHatchPatterns.Load", "File not found");
                return false;
            }
            try
            {
                // FileShare.ReadWrite lets the file be opened even when another process holds it
                // open for writing. Any exception from File.Open is swallowed, leaving fileStream
                // null and leading to the false return below.
                fileStream = File.Open(fullName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite);
            }
            catch
            { }
            if (fileStream == null) return false;
            bool res = Load(fileStream, redefineIfExist);
            // The stream overload closes its StreamReader, which also closes this FileStream;
            // closing it again here has no further effect.
            fileStream.Close();
            return res;
        }

        /// <summary>
        /// Load hatch pattern from external file
        /// </summary>
        /// <param name="stream">Stream of file source (.pat)</param>
        /// <param name="redefineIfExist">If true overwrite pattern</param>
        public bool Load(Stream stream, bool redefineIfExist)
        {
            // Parses .pat text into patterns and adds or updates them in this table. The stream
            // must support Length and Position, because both are read for progress reporting. It
            // returns false for a null stream or a missing document, and true once the whole
            // stream has been read, even if no pattern was found.
            if (stream == null) return false;
            long totalLength = stream.Length;
            if (Document == null) return false;
            string patternName = "";
            // UTF8 is only the fallback used when code page 28591 cannot be obtained; in that case
            // an error is raised but loading continues with UTF8.
            Encoding CodePage = Encoding.UTF8;
            try
            {
                CodePage = Encoding.GetEncoding(28591);
            }
            catch
            {
                Document.RaiseGenericError("vdHatchPatterns.Load", "Missing Codepage 28591");
            }
            // Closing this reader at the end also closes the passed stream, so callers should not
            // expect to reuse the stream after Load returns.
            StreamReader streamReader = new StreamReader(stream, CodePage);
            // StoreUndoGroup(true) here and StoreUndoGroup(false) after the loop bracket every add
            // and redefinition done by the import.
            Document.UndoHistory.StoreUndoGroup(true);
            RecordPat record = new RecordPat();
            Record.StatusRead status = Record.StatusRead.Empty;
            // The meter is started with the stream length as its total, and both loops then report
            // Position divided by that length. StreamReader reads ahead in buffered blocks, so
            // Position can run ahead of the record just parsed and the bar moves in steps.
            Document.MeterProgress.start("Importing Patterns", totalLength);
            bool pendingName = false;
            do
            {
                // Outer loop: when pendingName is set, the name record left over from the previous
                // pattern is used again without reading a new one, because RecordPat still holds
                // its values. Trace for name A, two data records, name B, one data record, end: A
                // is read here; the inner loop takes both data records and stops on B; A is
                // stored; the next pass reuses B; the inner loop takes its data and hits EOF; B is
                // stored and the outer loop ends.
                status = pendingName ? Record.StatusRead.NameInfo : record.ReadRecord(streamReader);
                pendingName = false;
                Document.MeterProgress.SetProgressBarPercent(((double)stream.Position) / totalLength);
                if (status == Record.StatusRead.EOF) break;
                // Records other than names, such as data lines that appear before any name, are
                // skipped by the outer loop.
                if (status == Record.StatusRead.NameInfo && record.ValueStr != null)
                {
                    // Only the first field of the name record is used as the pattern name, trimmed
                    // of surrounding whitespace.
                    patternName = record.ValueStr[0].Trim();
                    // A blank name skips the pattern: continue jumps to the loop condition, and
                    // since the status is not EOF the following records are read and ignored by
                    // the outer loop until the next name.
                    if (patternName == "") continue;
                    // All line records that follow a name are collected into this list. A name
                    // followed directly by another name or by the end produces a pattern with an
                    // empty line list.
                    MiviTro.DrawElements.grPatternLines hatchPatternLines = new MiviTro.DrawElements.grPatternLines();
                    long pos = -1;
                    status = Record.StatusRead.Data;
                    do
                    {
                        // Stream position before the next record is read.
                        pos = stream.Position;
                        // Inner loop: data and comment records keep the pattern open; any other
                        // status, including the next name record, ends it.
                        status = record.ReadRecord(streamReader);
                        Document.MeterProgress.SetProgressBarPercent(((double)stream.Position) / totalLength);
                        if (status == Record.StatusRead.EOF) break;
                        // Only data records with parsed values become pattern lines; comment
                        // records just keep the inner loop running.
                        if (status == Record.StatusRead.Data && record.ValueStr != null)
                        {
                            MiviTro.DrawElements.grPatternLine line = new MiviTro.DrawElements.grPatternLine();
                            // FromString parses the first field of the record into angle, origin,
                            // offset and dash values on a temporary line object.
                            line.FromString(record.ValueStr[0]);
                            // The dash values are copied into a plain array so they can be passed
                            // to the constructor below; a line with no dashes passes null.
                            double[] dashes = null;
                            if (line.Dashes.Count > 0)
                            {
                                dashes = new double[line.Dashes.Count];
                                for (int k = 0; k < line.Dashes.Count; k++)
                                    dashes[k] = line.Dashes[k];
                            }
                            // The parsed line is rebuilt through the same constructor AddDefaults
                            // uses, whose first argument receives values such as 45.0 and 90.0, so
                            // the parsed Angle is converted with RadiansToDegrees first. The other
                            // arguments are origin x and y, offset x and y, and the dashes, in
                            // that order.
                            line = new MiviTro.DrawElements.grPatternLine(
                                MiviTro.Geometry.Globals.RadiansToDegrees(line.Angle),
                                line.Origin.x, line.Origin.y,
                                line.Offset.x, line.Offset.y,
                                dashes, true);
                            // Lines keep their file order inside the pattern.
                            hatchPatternLines.AddItem(line);
                        }
                    }
                    while (status == Record.StatusRead.Data || status == Record.StatusRead.Comment);
                    // The name record of the next pattern has already been consumed, so the outer
                    // loop takes it as its next record instead of reading another one.
                    if (status == Record.StatusRead.NameInfo)
                        pendingName = true;
                    // The parsed pattern is built unregistered with document defaults before
                    // deciding what to do with it, so it can serve as a property source even when
                    // it is never added.
                    vdHatchPattern hatchPattern = new vdHatchPattern();
                    hatchPattern.SetUnRegisterDocument(Document);
                    hatchPattern.setDocumentDefaults();
                    hatchPattern.Name = patternName;
                    hatchPattern.PatternLines = hatchPatternLines;
                    // Three outcomes: with redefineIfExist, an existing pattern of that name
                    // copies the parsed properties through MatchProperties; a new name is added
                    // through AddItem; an existing pattern without redefinition keeps its lines
                    // and is only revived if it was deleted.
                    vdHatchPattern hatch = FindName(hatchPattern.Name);
                    if (hatch != null && redefineIfExist) hatch.MatchProperties(hatchPattern, Document);
                    else if (hatch == null)
                        AddItem(hatchPattern);
                    else if (hatch.Deleted)
                        hatch.Deleted = false;
                }
            }
            while (status != Record.StatusRead.EOF);
            // The undo group is closed and the progress meter stopped only after the whole stream
            // has been consumed.
            Document.UndoHistory.StoreUndoGroup(false);
            Document.MeterProgress.stop();
            streamReader.Close();
            return true;
        }

        /// <summary>
        /// Ensures the built-in patterns, then adds each library pattern whose name is not present
        /// yet, so existing patterns with these names keep their definitions. Every grPatternLine
        /// below takes angle, origin x, origin y, offset x, offset y, dash array and a flag, in the
        /// order Load uses.
        /// </summary>
        public void AddDefaults()
        {
            this.AddStandards();
            vdHatchPattern pHatchPattern;
            // Each block is guarded by FindName, so calling AddDefaults again adds nothing that is
            // already stored, including patterns that are only deleted.
            if (FindName("ANGLE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANGLE";
                // Two lines at 0.0 and 90.0 share the same offset y of 6.985 and the same
                // two-value dash array.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.985, new double[] { 5.08, -1.905 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 6.985, new double[] { 5.08, -1.905 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI31") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI31";
                // A single line at 45.0 with offset y 3.175 and an empty dash array; unlike Load,
                // which passes null when there are no dashes, these definitions pass an empty
                // array.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI32") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI32";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 9.525, new double[] { }, true));
                // The second line differs from the first only in origin x, 4.49013, so both run
                // parallel at 45.0 with offset y 9.525.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 4.49013, 0.0, 0.0, 9.525, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI33") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI33";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 4.49013, 0.0, 0.0, 6.35, new double[] { 3.175, -1.5875 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI34") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI34";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 19.05, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 4.49013, 0.0, 0.0, 19.05, new double[] { }, true));
                // Four parallel 45.0 lines whose origin x values step by about 4.49: 0, 4.49013,
                // 8.98026 and 13.4704, all with offset y 19.05.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 8.98026, 0.0, 0.0, 19.05, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 13.4704, 0.0, 0.0, 19.05, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI35") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI35";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 4.49013, 0.0, 0.0, 6.35, new double[] { 7.9375, -1.5875, 0, -1.5875 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI36") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI36";
                // One line whose offset has a nonzero x part, 5.55625, along with offset y 3.175
                // and a four-value dash array.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 5.55625, 3.175, new double[] { 7.9375, -1.5875, 0, -1.5875 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI37") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI37";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ANSI38") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ANSI38";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 0.0, 0.0, 6.35, 3.175, new double[] { 7.9375, -4.7625 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-B816") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-B816";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 203.2, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 203.2, 203.2, new double[] { 203.2, -203.2 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-B816C") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-B816C";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 203.2, 203.2, new double[] { 396.875, -9.525 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, -203.2, 9.525, 203.2, 203.2, new double[] { 396.875, -9.525 }, true));
                // The two 90.0 lines here use dash arrays that start with a negative value,
                // -212.725, followed by 193.675.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 203.2, 203.2, new double[] { -212.725, 193.675 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, -9.525, 0.0, 203.2, 203.2, new double[] { -212.725, 193.675 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-B88") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-B88";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 203.2, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 203.2, 101.6, new double[] { 203.2, -203.2 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-BRELM") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-BRELM";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 135.484, new double[] { 193.675, -9.525 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 57.15, 0.0, 135.484, new double[] { 193.675, -9.525 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 50.8, 67.7418, 0.0, 135.484, new double[] { 92.075, -9.525 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 50.8, 124.892, 0.0, 135.484, new double[] { 92.075, -9.525 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 203.2, new double[] { 57.15, -78.3336 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, -9.525, 0.0, 0.0, 203.2, new double[] { 57.15, -78.3336 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 50.8, 67.7418, 0.0, 101.6, new double[] { 57.15, -78.3336 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 41.275, 67.7418, 0.0, 101.6, new double[] { 57.15, -78.3336 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-BRSTD") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-BRSTD";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 67.7418, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 67.7418, 101.6, new double[] { 67.7418, -67.7418 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-CONC") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-CONC";
                // AR-CONC mixes angles that are not multiples of 15, such as 100.451 and 46.1842,
                // with negative offset y values; the numbers are passed to the constructor exactly
                // as listed.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(50.0, 0.0, 0.0, 104.896, -149.807, new double[] { 19.05, -209.55 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(355.0, 0.0, 0.0, -51.7604, 187.258, new double[] { 15.24, -167.64 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(100.451, 15.182, -1.32825, 145.557, -176.27, new double[] { 16.19, -178.09 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(46.1842, 0.0, 50.8, 157.343, -224.71, new double[] { 28.575, -314.325 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(96.6356, 22.5899, 47.2965, 218.335, -264.405, new double[] { 24.285, -267.135 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(351.184, 0.0, 50.8, 196.679, 280.887, new double[] { 22.86, -251.46 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(21.0, 25.4, 38.1, 104.896, -149.807, new double[] { 19.05, -209.55 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(326.0, 25.4, 38.1, -51.7604, 187.258, new double[] { 15.24, -167.64 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(71.4514, 38.0345, 29.5779, 145.557, -176.27, new double[] { 16.19, -178.09 }, true));
                // These lines use six-value dash arrays that alternate 0 with a negative value.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(37.5, 0.0, 0.0, 53.9242, 65.2018, new double[] { 0, -165.608, 0, -170.18, 0, -168.275 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(7.5, 0.0, 0.0, 79.3242, 90.6018, new double[] { 0, -97.028, 0, -161.798, 0, -64.135 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(-32.5, -56.642, 0.0, 117.434, 68.0212, new double[] { 0, -63.5, 0, -198.12, 0, -262.89 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(-42.5, -82.042, 0.0, 92.0344, 118.821, new double[] { 0, -82.55, 0, -131.572, 0, -186.69 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-HBONE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-HBONE";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 101.6, 101.6, new double[] { 304.8, -101.6 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 71.842, 71.842, 101.6, -101.6, new double[] { 304.8, -101.6 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-PARQ1") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-PARQ1";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 50.8, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 101.6, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 152.4, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 203.2, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 254.0, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 304.8, 0.0, 304.8, 304.8, new double[] { 304.8, -304.8 }, true));
                // After seven 90.0 lines stepping origin x by 50.8, the pattern switches to 0.0
                // lines stepping origin y by 50.8 from 304.8 to 609.6, each with offset x 304.8
                // and offset y -304.8.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 304.8, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 355.6, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 406.4, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 457.2, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 508.0, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 558.8, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 609.6, 304.8, -304.8, new double[] { 304.8, -304.8 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-RROOF") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-RROOF";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 55.88, 25.4, new double[] { 381, -50.8, 127, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 33.782, 12.7, -25.4, 33.782, new double[] { 76.2, -8.382, 152.4, -19.05 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 12.7, 21.59, 132.08, 17.018, new double[] { 203.2, -35.56, 101.6, -25.4 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-RSHKE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-RSHKE";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 647.7, 304.8, new double[] { 152.4, -127, 177.8, -76.2, 228.6, -101.6 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 152.4, 12.7, 647.7, 304.8, new double[] { 127, -482.6, 101.6, -152.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 457.2, -19.05, 647.7, 304.8, new double[] { 76.2, -787.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 304.8, 215.9, new double[] { 292.1, -927.1 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 152.4, 0.0, 304.8, 215.9, new double[] { 285.75, -933.45 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 279.4, 0.0, 304.8, 215.9, new double[] { 266.7, -952.5 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 457.2, -19.05, 304.8, 215.9, new double[] { 292.1, -927.1 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 533.4, -19.05, 304.8, 215.9, new double[] { 292.1, -927.1 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 762.0, 0.0, 304.8, 215.9, new double[] { 279.4, -939.8 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("AR-SAND") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "AR-SAND";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(37.5, 0.0, 0.0, 28.5242, 39.8018, new double[] { 0, -38.608, 0, -43.18, 0, -41.275 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(7.5, 0.0, 0.0, 53.9242, 65.2018, new double[] { 0, -20.828, 0, -34.798, 0, -13.335 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(-32.5, -31.242, 0.0, 66.6344, 42.6212, new double[] { 0, -12.7, 0, -45.72, 0, -59.69 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(-42.5, -31.242, 0.0, 41.2344, 68.0212, new double[] { 0, -6.35, 0, -29.972, 0, -34.29 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("BOX") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "BOX";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 25.4, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 6.35, 0.0, 0.0, 25.4, new double[] { }, true));
                // The horizontal lines of BOX begin their dash arrays with -6.35 on the first two
                // lines and with 6.35 on the next two.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 25.4, new double[] { -6.35, 6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 6.35, 0.0, 25.4, new double[] { -6.35, 6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 12.7, 0.0, 25.4, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 19.05, 0.0, 25.4, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 12.7, 0.0, 0.0, 25.4, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 19.05, 0.0, 0.0, 25.4, new double[] { 6.35, -6.35 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("BRASS") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "BRASS";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 3.175, 0.0, 6.35, new double[] { 3.175, -1.5875 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("BRICK") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "BRICK";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 12.7, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 6.35, 0.0, 0.0, 12.7, new double[] { -6.35, 6.35 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("BRSTONE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "BRSTONE";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 0, 8.382, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 22.86, 0, 8.382, 12.7, new double[] { 8.382, -8.382 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 20.32, 0, 8.382, 12.7, new double[] { 8.382, -8.382 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 22.86, 1.397, 12.7, 8.382, new double[] { -22.86, 2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 22.86, 2.794, 12.7, 8.382, new double[] { -22.86, 2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 22.86, 4.191, 12.7, 8.382, new double[] { -22.86, 2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 22.86, 5.588, 12.7, 8.382, new double[] { -22.86, 2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 22.86, 6.985, 12.7, 8.382, new double[] { -22.86, 2.54 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("CLAY") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "CLAY";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 4.7625, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.79375, 0.0, 4.7625, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 1.5875, 0.0, 4.7625, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 3.175, 0.0, 4.7625, new double[] { 4.7625, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("CORK") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "CORK";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 1.5875, -1.5875, 0, 8.98026, new double[] { 4.49013, -4.49013 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 2.38125, -1.5875, 0, 8.98026, new double[] { 4.49013, -4.49013 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 3.175, -1.5875, 0, 8.98026, new double[] { 4.49013, -4.49013 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("CROSS") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "CROSS";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 6.35, 6.35, new double[] { 3.175, -9.525 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 1.5875, -1.5875, 6.35, 6.35, new double[] { 3.175, -9.525 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("DASH") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "DASH";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 3.175, 3.175, new double[] { 3.175, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("DOLMIT") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "DOLMIT";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 17.9605, new double[] { 8.98026, -17.9605 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("DOTS") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "DOTS";
                // DOTS has one line whose dash array is 0 followed by -1.5875, with offset x
                // 0.79375 and offset y 1.5875.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.79375, 1.5875, new double[] { 0, -1.5875 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("EARTH") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "EARTH";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 6.35, 6.35, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 2.38125, 6.35, 6.35, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 4.7625, 6.35, 6.35, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 0.79375, 5.55625, 6.35, 6.35, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 3.175, 5.55625, 6.35, 6.35, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 5.55625, 5.55625, 6.35, 6.35, new double[] { 6.35, -6.35 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ESCHER") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ESCHER";
                // ESCHER uses angles 60, 180 and 300 for its first lines and 0, 120 and 240 for
                // its last ones, with offset x of either -15.24 or 15.24 and offset y 26.3965
                // throughout.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, 0, 0, -15.24, 26.3965, new double[] { 27.94, -2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(180, 0, 0, -15.24, 26.3965, new double[] { 27.94, -2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(300, 0, 0, 15.24, 26.3965, new double[] { 27.94, -2.54 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, 2.54, 0, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(300, 2.54, 0, 15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, -1.27, 2.1997, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(180, -1.27, 2.1997, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(300, -1.27, -2.1997, 15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(180, -1.27, -2.1997, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, -10.16, 0, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(300, -10.16, 0, 15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, 5.08, -8.79882, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(180, 5.08, -8.79882, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(300, 5.08, 8.79882, 15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(180, 5.08, 8.79882, -15.24, 26.3965, new double[] { 5.08, -25.4 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 5.08, 4.39941, -15.24, 26.3965, new double[] { 17.78, -12.7 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 5.08, -4.39941, -15.24, 26.3965, new double[] { 17.78, -12.7 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120, 1.27, 6.59911, 15.24, 26.3965, new double[] { 17.78, -12.7 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120, -6.35, 2.1997, 15.24, 26.3965, new double[] { 17.78, -12.7 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(240, -6.35, -2.1997, 15.24, 26.3965, new double[] { 17.78, -12.7 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(240, 1.27, -6.59911, 15.24, 26.3965, new double[] { 17.78, -12.7 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("FLEX") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "FLEX";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.35, new double[] { 6.35, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 6.35, 0.0, 4.49013, 4.49013, new double[] { 1.5875, -5.80526, 1.5875, -8.98026 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("GRASS") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "GRASS";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 17.9605, 17.9605, new double[] { 4.7625, -31.1585 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 25.4, new double[] { 4.7625, -20.6375 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(135.0, 0.0, 0.0, 0.0, 25.4, new double[] { 4.7625, -20.6375 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("GRATE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "GRATE";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 0.79375, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("HEX") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "HEX";
                // Three lines at 0.0, 120.0 and 60.0 share offset y 5.49926 and dash array 3.175,
                // -6.35; the 60.0 line starts at origin x 3.175.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 5.49926, new double[] { 3.175, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120.0, 0.0, 0.0, 0.0, 5.49926, new double[] { 3.175, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60.0, 3.175, 0.0, 0.0, 5.49926, new double[] { 3.175, -6.35 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("HONEY") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "HONEY";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 4.7625, 2.74963, new double[] { 3.175, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120, 0, 0, 4.7625, 2.74963, new double[] { 3.175, -6.35 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, 0, 0, 4.7625, 2.74963, new double[] { -6.35, 3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("HOUND") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "HOUND";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 6.35, 1.5875, new double[] { 25.4, -12.7 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, -6.35, 1.5875, new double[] { 25.4, -12.7 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("INSUL") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "INSUL";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 9.525, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 3.175, 0.0, 9.525, new double[] { 3.175, -3.175 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 6.35, 0.0, 9.525, new double[] { 3.175, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("LINE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "LINE";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("MUDST") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "MUDST";
                // MUDST is a single 0 line with offset x 12.7, offset y 6.35 and a six-value dash
                // array.
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 12.7, 6.35, new double[] { 6.35, -6.35, 0, -6.35, 0, -6.35 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("NET") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "NET";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("NET3") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "NET3";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("PLAST") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "PLAST";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.79375, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 1.5875, 0.0, 6.35, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("PLASTI") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "PLASTI";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.79375, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 1.5875, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 3.96875, 0.0, 6.35, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("SACNCR") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "SACNCR";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 2.38125, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 1.6838, 0.0, 0.0, 2.38125, new double[] { 0, -2.38125 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("SQUARE") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "SQUARE";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 3.175, new double[] { 3.175, -3.175 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90.0, 0.0, 0.0, 0.0, 3.175, new double[] { 3.175, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("STARS") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "STARS";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 0, 5.49926, new double[] { 3.175, -3.175 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60.0, 0.0, 0.0, 0.0, 5.49926, new double[] { 3.175, -3.175 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120.0, 1.5875, 2.74963, 0.0, 5.49926, new double[] { 3.175, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("STEEL") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "STEEL";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 0.0, 0.0, 3.175, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(45.0, 0.0, 1.5875, 0.0, 3.175, new double[] { }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("SWAMP") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "SWAMP";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 12.7, 21.997, new double[] { 3.175, -22.225 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 1.5875, 0, 21.997, 12.7, new double[] { 1.5875, -42.4066 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 1.98438, 0, 21.997, 12.7, new double[] { 1.27, -42.7241 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 1.19062, 0, 21.997, 12.7, new double[] { 1.27, -42.7241 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60, 2.38125, 0, 12.7, 21.997, new double[] { 1.016, -24.384 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120, 0.79375, 0, 12.7, 21.997, new double[] { 1.016, -24.384 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("TRANS") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "TRANS";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 0.0, 0.0, 6.35, new double[] { }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, 0.0, 3.175, 0.0, 6.35, new double[] { 3.175, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("TRIANG") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "TRIANG";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(60.0, 0, 0, 4.7625, 8.24889, new double[] { 4.7625, -4.7625 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(120.0, 0, 0, 4.7625, 8.24889, new double[] { 4.7625, -4.7625 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0.0, -2.38125, 4.12445, 4.7625, 8.24889, new double[] { 4.7625, -4.7625 }, true));
                this.AddItem(pHatchPattern);
            }
            if (FindName("ZIGZAG") == null)
            {
                pHatchPattern = new vdHatchPattern();
                pHatchPattern.Name = "ZIGZAG";
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(0, 0, 0, 3.175, 3.175, new double[] { 3.175, -3.175 }, true));
                pHatchPattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(90, 3.175, 0, 3.175, 3.175, new double[] { 3.175, -3.175 }, true));
                this.AddItem(pHatchPattern);
            }
            // Pending property assignments are resolved once the library is in place; each pending
            // name not found here is created through Add and then assigned.
            this.ResolveProperties();
        }

        /// <summary>
        /// Writes the base fields, then the number of non-deleted patterns as "_Count", then each
        /// of those patterns as "_Item", so the count matches the number of items written. A table
        /// of four patterns with one deleted writes 3 and three items; deleted patterns are not
        /// saved.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            int count = 0;
            foreach (vdPrimary di in this)
                if (!di.Deleted)
                { count++; }
            serializer.Serialize(count, "_Count");
            foreach (vdPrimary di in this)
                if (!di.Deleted)
                    serializer.Serialize(di, "_Item");
        }

        /// <summary>
        /// Reading gives the base class the first chance at each field. An "_Item" with a value
        /// goes through AddItem, so a loaded pattern whose name already exists is merged into the
        /// stored one rather than duplicated; every other field is passed to mList.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            if (fieldname == "_Item" && value != null)
            {
                // The direct cast throws InvalidCastException if the value read under "_Item" is
                // not a vdHatchPattern.
                AddItem((vdHatchPattern)value);
                return true;
            }
            else
                return mList.DeSerialize(deserializer, fieldname, value);
        }

        /// <summary>
        /// Interface adapter; the "as" cast sends null for anything that is not a pattern, and
        /// AddItem ignores null.
        /// </summary>
        public void AddItem(object value)
        {
            AddItem(value as vdHatchPattern);
        }

        /// <summary>
        /// Interface adapter; a non-pattern argument becomes null and is reported as not found.
        /// </summary>
        public bool FindItem(object item)
        {
            return FindItem(item as vdHatchPattern);
        }

        /// <summary>
        /// Explicit interface access by position, returning the same object as the typed indexer.
        /// </summary>
        object IvdObjectCollection.Item(int Index)
        {
            return this[Index];
        }

        /// <summary>
        /// Asks mList for the position of the item after an "as" cast to vdHatchPattern.
        /// </summary>
        public int GetObjectRealPosition(object item)
        {
            return mList.GetObjectRealPosition(item as vdHatchPattern);
        }
        /// <summary>
        /// Interface adapter onto the typed InsertAt, which validates the index and ignores a
        /// pattern whose Id is already present.
        /// </summary>
        public void InsertAt(int index, object item)
        {
            this.InsertAt(index, item as vdHatchPattern);
        }

        /// <summary>
        /// Detaches and tears down the table: each pattern is updated first, then the owner is
        /// cleared, which also clears every item's owner. InternalSetOwner(null) comes before
        /// Dispose because Dispose empties the table through RemoveAll only when Owner is null.
        /// </summary>
        internal void Disconect()
        {
            // Update runs on every stored pattern, deleted ones included, while they are still in
            // the table.
            foreach (vdHatchPattern item in this)
                item.Update();
            InternalSetOwner(null);
            Dispose();
        }
    }
}
