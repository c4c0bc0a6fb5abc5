/*
 * Keeps a named list of vdLayersFilterClass condition sets, turns it into the layers they match,
 * and converts it to and from an " OR "/" AND " exchange text. GetFilteredLayers takes candidate
 * layers from GroupOwner or from the document's layers. GroupOwner may be a vdLayersGroup, or
 * another vdLayersFilter whose own result is computed first. The method then keeps each candidate
 * that any non-empty set accepts through IsLayerAcceptable. FromString builds sets from text and
 * ToDXFString writes them back through each set's ToDXFstring, so the colour offset, the
 * Solid/Continuous swap and the line-weight codes are applied in opposite directions by the two.
 * Renames are kept in step with an owning vdLayersFilters lookup, and Serialize and DeSerialize
 * store the name, GroupOwner and the sets.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Exceptions;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdPrimaries
{
    /// <summary>
    /// A named filter holding several condition sets; a layer is accepted when any non-empty set
    /// accepts it, so the sets are ORed.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLayersFilter))]
    [Guid("8E60D4F8-E4A6-4c42-AD34-A59B8DA76DEB")]
    public class vdLayersFilter : vdPrimary, IEnumerable, IvdLayersFilter
    {
        public const string classname = "vdLayersFilter";
        #region Constructors

        public vdLayersFilter()
            : base()
        {
        }
        /// <summary>
        /// Stores the name in the field directly, so none of the FilterName setter's validation,
        /// owner lookup or history runs.
        /// </summary>
        public vdLayersFilter(String name)
            : base()
        {
            mFilterName = name;
        }
        public vdLayersFilter(String name, vdDocument Document)
            : base()
        {
            // The document is supplied through SetUnRegisterDocument before the name is stored
            // directly in the field, again bypassing the FilterName setter.
            this.SetUnRegisterDocument(Document);
            mFilterName = name;
        }
        /// <summary>
        /// Items are only cleared when the filter has no owner.
        /// </summary>
        public override void Dispose()
        {
            // Base disposal runs first; while an owner is still set the method returns here and
            // the sets stay in place.
            base.Dispose();
            if (Owner != null)
                return;
            this.GroupOwner = null;
            // Clears every condition set from mList.
            this.RemoveAll();
        }

        #endregion
        #region Members
        /// <summary>
        /// Read and written directly by the constructors, InitializeProperties, Serialize and
        /// DeSerialize, none of which go through the FilterName setter's checks.
        /// </summary>
        String mFilterName;
        /// <summary>
        /// A null name reads back as "Unonymus". Renaming checks name validity and, inside a
        /// vdLayersFilters owner, throws if another filter already uses the name, then updates the
        /// owner's name lookup before recording history.
        /// </summary>
        public String FilterName
        {
            get
            {
                if (mFilterName == null)
                    mFilterName = "Unonymus";
                return mFilterName;
            }
            set
            {
                // An unchanged name, including null compared with null, returns before any event
                // or history is raised.
                if (String.Compare(value, mFilterName, StringComparison.InvariantCulture) == 0)
                    return;
                // When RaiseOnBeforeModify returns false the rename is abandoned without an error
                // and the old name stays.
                if (!this.RaiseOnBeforeModify("FilterName", value))
                    return;
                if (!InvalidTableNameException.IsTableNameValid(value))
                    throw new InvalidTableNameException();
                // The owner's name lookup is updated before the local field changes, so DictRename
                // is still given the old name from mFilterName.
                if (this.Owner != null && this.Owner is vdLayersFilters)
                {
                    vdLayersFilters dic = this.Owner as vdLayersFilters;
                    vdLayersFilter _object = dic.FindName(value);
                    // Finding this same filter under the new name is allowed; only a different
                    // filter holding the name blocks the rename.
                    if (_object != null && _object != this)
                        throw new CannotRenameException(value);
                    dic.DictRename(this, mFilterName, value);
                }
                // History is recorded before the field is assigned.
                AddHistory("FilterName", value);
                // A fresh copy of the string is stored, not the caller's reference.
                if (value == null)
                    mFilterName = null;
                else
                    mFilterName = new String(value.ToCharArray());
                this.RaiseOnAfterModify("FilterName");
            }
        }
        public int Count
        {
            get
            {
                return mList.Count;
            }
        }
        /// <summary>
        /// Condition sets that GetFilteredLayers ORs together; enumeration and the indexer read
        /// this list directly.
        /// </summary>
        vdArray<vdLayersFilterClass> mList = new vdArray<vdLayersFilterClass>();
        public vdLayersFilterClass this[int index]
        {
            get
            {
                return mList[index];
            }
        }
        public void RemoveAll()
        {
            mList.RemoveAll();
        }
        /// <summary>
        /// Null and duplicate items, by Equals, are ignored.
        /// </summary>
        public void AddItem(vdLayersFilterClass value)
        {
            if (value == null)
                return;
            // Duplicates are found by a linear scan in FindItem, so each add costs one comparison
            // per existing set.
            if (FindItem(value))
                return;
            mList.AddItem(value);
        }
        public void Add(object item)
        {
            // An item that is not a vdLayersFilterClass becomes null through the as cast and is
            // then ignored by AddItem.
            AddItem(item as vdLayersFilterClass );
        }
        public void RemoveAt(int Index)
        {
            // The index is checked first so an out-of-range value throws
            // ArgumentOutOfRangeException here rather than reaching vdArray.RemoveAt.
            if (!mList.IsValidRemoveIndex(Index))
                throw new System.ArgumentOutOfRangeException("vdArray:((index < 0) || (index >= this._size))");
            vdLayersFilterClass _item = mList[Index];
                mList.RemoveAt(Index);
        }
        public bool RemoveItem(vdLayersFilterClass Object)
        {
            if (Object == null)
                return false;
            // A set not found in the list returns false without calling into mList.
            if (!FindItem(Object))
                return false;
            return mList.RemoveItem(Object);
        }
        public bool FindItem(vdLayersFilterClass item)
        {
            if (item == null)
                return false;
            // Enumerates mList through GetEnumerator; vdLayersFilterClass does not override
            // Equals, so only the same instance matches.
            foreach (object _obj in this)
                if (((vdLayersFilterClass )_obj).Equals(item)) return true;
            return false;
        }
        /// <summary>
        /// Empty body: nothing is copied from _from.
        /// </summary>
        public override void MatchProperties(MiviTro.Professional.vdObjects.vdPrimary _from, vdDocument thisdocument)
        {
        }
        public override void InitializeProperties()
        {
            // Clears the sets and resets the name field directly, then lets the base initialise
            // its own state.
            this.RemoveAll();
            mFilterName = "Unonymus";
            base.InitializeProperties();
        }
        public override string ToString()
        {
            // For example, a filter with three sets appends " 3 Items" to the base text.
            return base.ToString() + " " + this.Count.ToString() + " Items";
        }
        #endregion
        #region IEnumerable
        public IEnumerator GetEnumerator()
        {
            return this.mList.GetEnumerator();
        }
        #endregion

        /// <summary>
        /// Source of candidate layers in GetFilteredLayers; set through the GroupOwner setter or
        /// directly by DeSerialize.
        /// </summary>
        vdPrimary mGroupOwner;
        /// <summary>
        /// Only a vdLayersFilter or vdLayersGroup is accepted; null and other types are ignored, so
        /// the setter can never clear an existing owner.
        /// </summary>
        public vdPrimary GroupOwner
        {
            get { return mGroupOwner; }
            set
            {
                if (value != null)
                {
                    if (value is vdLayersFilter || value is vdLayersGroup)
                        this.mGroupOwner = value;
                }
            }
        }

        /// <summary>
        /// Also true when there are no sets at all, since the loop then never returns false.
        /// </summary>
        private bool AreAllEmpty()
        {
            foreach (vdLayersFilterClass _v in this)
                if (_v.IsFilterEmpty() == false)
                    return false;
            return true;
        }

        /// <summary>
        /// Candidates come from the owner group, the owner filter's result, or all document layers
        /// when there is no owner. If every set is empty, all candidates are returned unfiltered.
        /// </summary>
        public vdLayers GetFilteredLayers()
        {
            // The result is always a new vdLayers; when Document is null it is returned empty.
            vdLayers layers = new vdLayers();
            if (this.Document == null)
                return layers;
            // With no constraining set the candidates pass through unchanged, e.g. a filter with
            // no sets under a group returns all of that group's layers.
            if (this.AreAllEmpty())
            {
                // The dangling else chain binds to the inner if statements; each branch tests
                // GroupOwner's type in turn.
                if (this.GroupOwner == null)
                    foreach (vdLayer layer in this.Document.Layers)
                        layers.AddItem(layer);
                else
                    if (this.GroupOwner is vdLayersGroup )
                        foreach (vdLayer layer in this.GroupOwner as vdLayersGroup)
                            layers.AddItem(layer);
                else
                    if (this.GroupOwner is vdLayersFilter)
                        foreach (vdLayer layer in (this.GroupOwner as vdLayersFilter).GetFilteredLayers())
                            layers.AddItem(layer);
                return layers;
            }
            // Empty condition sets are skipped so they do not accept every layer.
            if (this.GroupOwner == null)
            {
                // res holds the OR over the non-empty sets for one layer and is reset for each
                // layer; resone holds only the latest set's answer.
                bool res = false;
                bool resone = false;
                // Without an owner every layer of the document is a candidate.
                foreach (vdLayer layer in this.Document.Layers)
                {
                    res = false;
                    foreach (vdLayersFilterClass LP in this)
                    {
                        if (LP.IsFilterEmpty() == false)
                        {
                            resone = LP.IsLayerAcceptable(layer);
                            res |= resone;
                        }
                    }
                    // A layer is added only if at least one non-empty set accepted it; skipped
                    // empty sets never make res true.
                    if (res)
                        layers.AddItem(layer);
                }
            }
            else
            {
                bool res = false;
                bool resone = false;
                // The same per-layer OR as above, run over the owning group's layers in that
                // group's order.
                if (this.GroupOwner is vdLayersGroup)
                {
                    foreach (vdLayer layer in this.GroupOwner as vdLayersGroup)
                    {
                        res = false;
                        foreach (vdLayersFilterClass LP in this)
                        {
                            if (LP.IsFilterEmpty() == false)
                            {
                                resone = LP.IsLayerAcceptable(layer);
                                res |= resone;
                            }
                        }
                        if (res)
                            layers.AddItem(layer);
                    }
                }
                else
                    if (this.GroupOwner is vdLayersFilter)
                    {
                        // A filter owned by another filter narrows that filter's result, which is
                        // itself computed recursively.
                        foreach (vdLayer layer in (this.GroupOwner as vdLayersFilter).GetFilteredLayers())
                        {
                            // Runs after the owner filter's full result has been built, so
                            // candidates arrive in the order of that result.
                            res = false;
                            foreach (vdLayersFilterClass LP in this)
                            {
                                if (LP.IsFilterEmpty() == false)
                                {
                                    resone = LP.IsLayerAcceptable(layer);
                                    res |= resone;
                                }
                            }
                            if (res)
                                layers.AddItem(layer);
                        }
                    }
            }
            return layers;
        }

        /// <summary>
        /// Parses exchange text: sets are split on " OR ", conditions within a set on " AND ". Null
        /// or empty text keeps the current items; otherwise the items are replaced.
        /// </summary>
        public void FromString(String str)
        {
            // Null or empty text returns before RemoveAll, so the existing sets survive.
            if (str == null || str == "")
                return;
            // The separators are case-sensitive and need their surrounding spaces, e.g. NAME=="A"
            // or NAME=="B" stays a single set.
            String[] Filter = str.Split(new String[] { " OR " }, StringSplitOptions.None);
            if (Filter.Length == 0)
                return;
            // From here the old sets are discarded even when no condition in the text is
            // recognised, which leaves the filter with no sets.
            this.RemoveAll();
            // Shared by every quoted-value branch and overwritten by each one.
            string data = "";

            foreach (string f in Filter)
            {
                // For example NAME=="A*" AND OFF=="True" gives two conditions for one new set.
                String[] Single = f.Split(new String[] { " AND " }, StringSplitOptions.None);
                if (Single.Length == 0)
                    continue;
                vdLayersFilterClass filter = new vdLayersFilterClass();
                foreach (string s in Single)
                {
                    // Keywords are tested in this order with case-sensitive Contains, so a quoted
                    // value containing an earlier keyword can claim the condition. The text after
                    // the first quote, with trailing quotes trimmed, is taken as the value.
                    if (s.Contains("FROZEN"))
                    {
                        // TRUE and FALSE are matched case-insensitively anywhere in the condition;
                        // text containing neither clears the field to empty, which removes that
                        // constraint.
                        if (s.ToUpper().Contains("TRUE"))
                            filter.Frozen = "true";
                        else if (s.ToUpper().Contains("FALSE"))
                            filter.Frozen = "false";
                        else
                            filter.Frozen = "";
                    }
                    else
                        if (s.Contains("LOCKED"))
                        {
                            if (s.ToUpper().Contains("TRUE"))
                                filter.Lock = "true";
                            else if (s.ToUpper().Contains("FALSE"))
                                filter.Lock = "false";
                            else
                                filter.Lock = "";
                        }
                        else
                            if (s.Contains("PLOTTABLE"))
                            {
                                if (s.ToUpper().Contains("TRUE"))
                                    filter.Plot = "true";
                                else if (s.ToUpper().Contains("FALSE"))
                                    filter.Plot = "false";
                                else
                                    filter.Plot = "";
                            }
                            else
                                if (s.Contains("COLOR"))
                                {
                                    // The value is taken only when a quote is present; a COLOR
                                    // condition without quotes leaves PenColor unchanged.
                                    int index = s.IndexOf('"');
                                    if (index != -1)
                                    {
                                        data = s.Substring(index + 1);
                                        data = data.TrimEnd(new char[] { '"' });
                                        int iData = 0;
                                        // Non-numeric colour text is stored exactly as written.
                                        if (int.TryParse(data, out iData))
                                        {
                                            // Converts the one-based COLOR back to the stored
                                            // zero-based value, e.g. "2" becomes "1".
                                            iData--;
                                            filter.PenColor = iData.ToString();
                                        }
                                        else
                                            filter.PenColor = data;
                                    }
                                }
                                else
                                    if (s.Contains("LINETYPE"))
                                    {
                                        int index = s.IndexOf('"');
                                        if (index != -1)
                                        {
                                            data = s.Substring(index + 1);
                                            data = data.TrimEnd(new char[] { '"' });

                                            // Case-insensitive, so CONTINUOUS also becomes Solid;
                                            // other line-type names are kept verbatim.
                                            if (String.Compare(data, "Continuous", StringComparison.InvariantCultureIgnoreCase) == 0)
                                                data = "Solid";

                                            filter.LineType = data;
                                        }
                                    }
                                    else
                                        if (s.Contains("LINEWEIGHT"))
                                        {
                                            int index = s.IndexOf('"');
                                            if (index != -1)
                                            {
                                                data = s.Substring(index + 1);
                                                data = data.TrimEnd(new char[] { '"' });
                                                double iData = 0;
                                                // TryParse uses the current culture; text it cannot
                                                // parse goes to the else branch and sets the
                                                // document-default weight.
                                                if (double.TryParse(data, out iData))
                                                {
                                                    if (iData < 0)
                                                    {
                                                        // Negative values map to the special weights, e.g.
                                                        // -0.02 times 100 gives -2, meaning by block. Other
                                                        // negatives set nothing.
                                                        int iTempBy100 = (int)(iData * 100);
                                                        if (iTempBy100 == -3)
                                                            filter.LineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT.ToString();
                                                        else if (iTempBy100 == -2)
                                                            filter.LineWeight = VdConstLineWeight.LW_BYBLOCK.ToString();
                                                        else if (iTempBy100 == -1)
                                                            filter.LineWeight = VdConstLineWeight.LW_BYLAYER.ToString();
                                                    }
                                                    else
                                                    {
                                                        // Positive values become the enum by hundredths, so
                                                        // 0.25 maps to 25; numbers outside the enum give a
                                                        // plain numeric name.
                                                        VdConstLineWeight LWeight = (VdConstLineWeight)(int)(iData * 100);
                                                        // Goes through the LineWeight setter, which adds the
                                                        // LW_ prefix when the enum text lacks it, e.g. an
                                                        // undefined value 7 is stored as LW_7.
                                                        filter.LineWeight = LWeight.ToString();
                                                    }
                                                }
                                                else
                                                    filter.LineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT.ToString();
                                            }
                                        }
                                        else
                                            if (s.Contains("OFF"))
                                            {
                                                // OFF is the inverse of On, mirroring ToDXFstring.
                                                if (s.ToUpper().Contains("TRUE"))
                                                    filter.On = "false";
                                                else if (s.ToUpper().Contains("FALSE"))
                                                    filter.On = "true";
                                                else
                                                    filter.On = "";
                                            }

                                            else
                                                if (s.Contains("NAME"))
                                                {
                                                    int index = s.IndexOf('"');
                                                    if (index != -1)
                                                    {
                                                        data = s.Substring(index + 1);
                                                        data = data.TrimEnd(new char[] { '"' });
                                                        // Assigning through the Name setter also rebuilds
                                                        // the regular expression used for matching, so the
                                                        // parsed pattern is ready for IsLayerAcceptable.
                                                        filter.Name = data;
                                                    }
                                                }
                }
                // Sets with no recognised condition are dropped.
                if (!filter.IsFilterEmpty())
                    this.AddItem(filter);
            }
        }
        /// <summary>
        /// Joins the non-empty item strings with " OR ". The separator test uses the item count, so
        /// a leading empty item still results in no leading " OR ".
        /// </summary>
        public string ToDXFString()
        {
            // Each set's text comes from vdLayersFilterClass.ToDXFstring, and count counts every
            // set visited, whether its text is empty or not.
            string str = "";
            string single = "";
            int count = 0;
            foreach (vdLayersFilterClass f in this)
            {
                single = f.ToDXFstring();
                // For example, sets giving "A", "" and "B" produce "A OR B": the empty one adds
                // nothing and the third still gets its separator.
                if (count != 0 && single != "")
                    str += " OR ";
                if (single != "")
                    str += single;
                count++;
            }
            return str;
        }
        #region IVDSerialise
        public override bool DeSerialize(DeSerializer deserializer, string fieldname,
            object value)
        {
            // Base fields are handled first; only field names the base rejects reach the checks
            // below.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            else if (fieldname == "Name")
                mFilterName = (String)value;
            else
                if (fieldname == "_Item" && value != null)
                {
                    // Sets re-enter through AddItem, so the duplicate check also applies while
                    // loading.
                    this.AddItem((vdLayersFilterClass)value);
                    return true;
                }
            else
                if (fieldname == "GroupOwner")
                    mGroupOwner = (vdPrimary)value;
            else
                return false;
            // Reached after Name or GroupOwner has been stored; GroupOwner is written to the field
            // directly, skipping the setter's type check. An _Item with a null value matches no
            // branch and returns false.
            return true;
        }
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            // Written from the field, so a null name is stored as null rather than as "Unonymus".
            serializer.Serialize(mFilterName, "Name");
            serializer.Serialize(mGroupOwner, "GroupOwner");
            // The sets are written last, after the name and the owner.
            mList.Serialize(serializer);
        }
        #endregion
    }
}
