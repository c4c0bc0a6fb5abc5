/*
 * Exposes a native list of extended properties to COM callers and wraps each item in a
 * cvdXproperty as it is handed out. Navigation, indexing, Count and enumeration each read the
 * static cvdDocument.mIgnoreDeleted flag and, when it is set, skip items whose Deleted is true.
 * Start, Last, Next and Previous share the cursor held in the wrapped list's ListPosition, so each
 * call moves that cursor and their results depend on call order. The static helpers map a stored
 * .NET value plus its TransformID to a COM type code and back, and AddXProperty uses them to build
 * new items.
 */
using System;
using System.Collections.Generic;
using MiviTro.Professional.vdCollections;

namespace IxreNia
{
    /// <summary>
    /// Represents a list of vdXproperty objects.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("B05627E2-B98F-457d-A5EC-868F917C42A3")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdXProperties))]
    public class cvdXproperties : cvdObject, IxveVo.vdXProperties, System.Collections.IEnumerable
    {
        #region "your private methods here"
        /// <summary>
        /// The constructor below stores the native list in the inherited mObj field, and this
        /// getter casts it back on each access.
        /// </summary>
        internal vdXProperties Wrapper
        {
            get { return (vdXProperties)mObj; }
        }
        internal cvdXproperties(vdXProperties wrapObj)
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// Reads the static document-wide flag on every call, so changing it changes what
        /// navigation, indexing, Count and enumeration return for every list at once.
        /// </summary>
        bool IgnoreDeleted {
            get {
                return cvdDocument.mIgnoreDeleted;
            }
        }
        #endregion "Methods"

        #region "your public properties here"

        /// <summary>
        /// Moves the cursor to the first item and, when deleted items are hidden, advances past
        /// leading deleted ones. Returns null for an empty list or when every item is deleted. For
        /// items [A(deleted), B] it returns B and leaves the cursor on B, so a following Next
        /// yields the item after B.
        /// </summary>
        public IxveVo.vdXProperty Start
        {
            get
            {
                
                object prop = Wrapper.ListPosition.Start();
                if (IgnoreDeleted) {
                    while (prop != null && (prop as MiviTro.Professional.vdObjects.vdXProperty).Deleted)
                        prop = Wrapper.ListPosition.Next();
                }
                if (prop == null)
                    return null;
                return new cvdXproperty(prop as MiviTro.Professional.vdObjects.vdXProperty);
            }
        }
        /// <summary>
        /// Mirror of Start: moves the cursor to the final item and steps backward past deleted
        /// ones, returning null if none remain visible.
        /// </summary>
        public IxveVo.vdXProperty Last
        {
            get
            {

                object prop = Wrapper.ListPosition.Last();
                if (IgnoreDeleted) {
                    while (prop != null && (prop as MiviTro.Professional.vdObjects.vdXProperty).Deleted)
                        prop = Wrapper.ListPosition.Previous();
                }
                if (prop == null)
                    return null;
                return new cvdXproperty(prop as MiviTro.Professional.vdObjects.vdXProperty);
            }
        }

        /// <summary>
        /// Advances the shared cursor one place, then keeps advancing while the item is deleted and
        /// deleted items are hidden; null means the end was reached. The result depends on where
        /// Start, Last, Previous or SetPosition last left the cursor.
        /// </summary>
        public IxveVo.vdXProperty Next
        {
            get
            {
                object prop = Wrapper.ListPosition.Next();
                if (IgnoreDeleted) {
                    while (prop != null && (prop as MiviTro.Professional.vdObjects.vdXProperty).Deleted)
                        prop = Wrapper.ListPosition.Next();
                }
                if (prop == null)
                    return null;
                return new cvdXproperty(prop as MiviTro.Professional.vdObjects.vdXProperty);
            }
        }
        /// <summary>
        /// Steps the shared cursor back one place and keeps stepping back over hidden deleted
        /// items; null means the front was passed.
        /// </summary>
        public IxveVo.vdXProperty Previous
        {
            get
            {
                object prop = Wrapper.ListPosition.Previous();
                if (IgnoreDeleted) {
                    while (prop != null && (prop as MiviTro.Professional.vdObjects.vdXProperty).Deleted)
                        prop = Wrapper.ListPosition.Previous();
                }
                if (prop == null)
                    return null;
                return new cvdXproperty(prop as MiviTro.Professional.vdObjects.vdXProperty);
            }
        }

        /// <summary>
        /// Places the cursor on the given item so a later Next or Previous continues from it. The
        /// argument must be a cvdXproperty, or the cast throws InvalidCastException; the bool is
        /// whatever the native SetPosition reports.
        /// </summary>
        public bool SetPosition(IxveVo.vdXProperty entity)
        {
            return Wrapper.ListPosition.SetPosition(((cvdXproperty)entity).Wrapper);
        }
        /// <summary>
        /// When deleted items are hidden, Index counts visible items only: for [A, B(deleted), C],
        /// index 1 skips B and returns C.
        /// </summary>
        public IxveVo.vdXProperty this[int Index]
        {
            get {
                if (IgnoreDeleted) {
                    int propIndex = 0;
                    foreach (MiviTro.Professional.vdObjects.vdXProperty xProp in Wrapper)
                    {
                        if (xProp.Deleted)
                            continue;
                        if (propIndex == Index)
                            return new cvdXproperty(xProp);
                        propIndex++;
                    }
                }
                // Reached when deleted items are not hidden; Index is then a plain position in the
                // native list, deleted items included.
                return new cvdXproperty(Wrapper[Index]);

                }
        }


        /// <summary>
        /// With deleted items hidden this walks the whole list on each call and counts items whose
        /// Deleted is false; otherwise it returns the native count. GetEnumerator sizes its array
        /// from this value, so both must apply the same skip rule.
        /// </summary>
        public int Count {
            get {
                if (IgnoreDeleted) {
                    int count = 0;
                    foreach (object p in Wrapper) {
                        if (!((MiviTro.Professional.vdObjects.vdXProperty)p).Deleted)
                            count++;
                    }
                    return count;
                }
                return Wrapper.Count;
            }
        }
        /// <summary>
        /// Returns true without consulting the native list, unlike RemoveItem, which passes on the
        /// native result.
        /// </summary>
        public bool AddItem(IxveVo.vdXProperty Object)
        {
            Wrapper.AddItem(((cvdXproperty)Object).Wrapper);
            return true;
        }
        public bool RemoveItem(IxveVo.vdXProperty Object)
        {
            return Wrapper.RemoveItem(((cvdXproperty)Object).Wrapper);
        }
       /// <summary>
       /// Removes every item from the native list, deleted or not.
       /// </summary>
       public void EraseAll() { Wrapper.RemoveAll(); }
        #endregion "your public properties here"
         /// <summary>
         /// Derives the COM type code from the runtime type of PropValue, tested in this order;
         /// bool is reported as XD_INT together with Int32 and Int16. For a double or a gPoint,
         /// TransformID selects the variant, and any transform not listed falls back to XD_REAL or
         /// XD_POINT. A value of any other type, null included, throws vdGeneralException.
         /// </summary>
         internal static IxveVo.VdConstXPropType getXpropType(MiviTro.Professional.vdObjects.vdXProperty prop)
        {

            if (prop.PropValue is string)
                return IxveVo.VdConstXPropType.XD_STRING;
            if (prop.PropValue is Int32 || prop.PropValue is Int16 || prop.PropValue is bool)
                return IxveVo.VdConstXPropType.XD_INT;
            if (prop.PropValue is long || prop.PropValue is Int64)
                return IxveVo.VdConstXPropType.XD_LONG;
            if (prop.PropValue is MiviTro.Professional.vdObjects.vdHandle)
                return IxveVo.VdConstXPropType.XD_OBJHANDLE;
            if (prop.PropValue is MiviTro.Geometry.ByteArray)
                return IxveVo.VdConstXPropType.XD_BINDATA;
            if (prop.PropValue is double)
            {
                // A double with WorldSpaceDist becomes XD_DIST and with WorldSpaceScale becomes
                // XD_SCALE, matching the TransformID that setXpropValue writes for those codes.
                if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.None)
                    return IxveVo.VdConstXPropType.XD_REAL;
                else if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpaceDist)
                    return IxveVo.VdConstXPropType.XD_DIST;
                else if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpaceScale)
                    return IxveVo.VdConstXPropType.XD_SCALE;
                else return IxveVo.VdConstXPropType.XD_REAL;
            }
            if (prop.PropValue is MiviTro.Geometry.gPoint)
            {
                if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.None)
                    return IxveVo.VdConstXPropType.XD_POINT;
                else if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpacePosition)
                    return IxveVo.VdConstXPropType.XD_WORLDPOS;
                else if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldDirection)
                    return IxveVo.VdConstXPropType.XD_WORLDDIR;
                else if (prop.TransformID == MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpaceDisplacement)
                    return IxveVo.VdConstXPropType.XD_WORLDDISP;
                else return IxveVo.VdConstXPropType.XD_POINT;
            }

            throw (new MiviTro.Professional.Exceptions.vdGeneralException("Incorect property value in Xproperty object."));
        }
        /// <summary>
        /// Converts the stored value into a form a COM caller can read, using the code from
        /// getXpropType: byte arrays and points go through the Variants converters, a handle
        /// becomes its string, and strings and numbers are returned as stored. An exception thrown
        /// by getXpropType for an unknown value type propagates from here.
        /// </summary>
        internal static object getXpropvariantValue(MiviTro.Professional.vdObjects.vdXProperty prop)
        {
            switch (getXpropType(prop))
            {
                case IxveVo.VdConstXPropType.XD_STRING:
                    return prop.PropValue;
                case IxveVo.VdConstXPropType.XD_BINDATA:
                    return Variants.BytesArray2Variant(prop.PropValue as MiviTro.Geometry.ByteArray);
                case IxveVo.VdConstXPropType.XD_DIST:
                    return prop.PropValue;
                case IxveVo.VdConstXPropType.XD_OBJHANDLE:
                    // Handles are returned as their string value, which setXpropValue accepts for
                    // XD_OBJHANDLE to rebuild a vdHandle.
                    return ((MiviTro.Professional.vdObjects.vdHandle)prop.PropValue).ToStringValue();
                case IxveVo.VdConstXPropType.XD_INT:
                    return prop.PropValue;
                case IxveVo.VdConstXPropType.XD_LONG:
                    return prop.PropValue;
                case IxveVo.VdConstXPropType.XD_POINT:
                    return Variants.GPoint2Variant(prop.PropValue as MiviTro.Geometry.gPoint);

                case IxveVo.VdConstXPropType.XD_REAL:
                    return prop.PropValue;

                case IxveVo.VdConstXPropType.XD_SCALE:
                    return prop.PropValue;

                case IxveVo.VdConstXPropType.XD_WORLDDIR:
                    return Variants.GPoint2Variant(prop.PropValue as MiviTro.Geometry.gPoint);
                case IxveVo.VdConstXPropType.XD_WORLDDISP:
                    return Variants.GPoint2Variant(prop.PropValue as MiviTro.Geometry.gPoint);
                case IxveVo.VdConstXPropType.XD_WORLDPOS:
                    return Variants.GPoint2Variant(prop.PropValue as MiviTro.Geometry.gPoint);
            }

            return null;
        }
        /// <summary>
        /// Stores Value into prop according to the requested code and sets TransformID for the
        /// DIST, SCALE and WORLD kinds, so getXpropType later reports the same code. A null Value
        /// is replaced by a per-kind default: 0.0, 0, an empty string or an origin point. Returns
        /// false for a code not handled, leaving prop untouched.
        /// </summary>
        internal static bool setXpropValue(MiviTro.Professional.vdObjects.vdXProperty prop, IxveVo.VdConstXPropType Type, object Value)
        {
            object objVal = Value;
            switch (Type)
            {
                case IxveVo.VdConstXPropType.XD_BINDATA:
                    prop.PropValue = Variants.Variant2Bytes(objVal);
                    break;
                // A string is parsed as a handle, and a COM primary object contributes its native
                // object's Handle. Anything else, null included, stores a default-constructed
                // vdHandle. If the primary wraps something that is not a vdPrimary, PropValue
                // keeps its previous value.
                case IxveVo.VdConstXPropType.XD_OBJHANDLE:
                    {
                        if (objVal is string)
                        {
                            MiviTro.Professional.vdObjects.vdHandle hdl = new MiviTro.Professional.vdObjects.vdHandle(objVal as string);
                            prop.PropValue = hdl;
                        }
                        else if (objVal is IxveVo.vdPrimary) {
                            MiviTro.Professional.vdObjects.vdPrimary pr = ((IxveVo.vdPrimary)objVal).WrapperObject as MiviTro.Professional.vdObjects.vdPrimary;
                            if (pr != null)
                                prop.PropValue = pr.Handle;
                        }
                        else
                        {
                            prop.PropValue = new MiviTro.Professional.vdObjects.vdHandle();
                        }
                    }
                    break;

                case IxveVo.VdConstXPropType.XD_DIST:
                    {
                        if (objVal == null)
                        {
                            objVal = 0.0;
                        }
                        prop.PropValue = objVal;

                        prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpaceDist;
                    };
                    break;
                case IxveVo.VdConstXPropType.XD_SCALE:
                    {

                        if (objVal == null)
                        {
                            objVal = 0.0;
                        }
                        prop.PropValue = objVal;
                        prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpaceScale;


                    }; break;
                // The null default is built as a variant and converted back, so both paths go
                // through Variant2GPoint the same way.
                case IxveVo.VdConstXPropType.XD_POINT:
                    {
                        if (objVal == null)
                        {
                            objVal = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint());
                        }
                        prop.PropValue = Variants.Variant2GPoint(objVal);

                    }; break;
                // INT and LONG share this branch, and the value is stored without conversion, so
                // its runtime type, not Type, decides what getXpropType reports later: a double
                // passed here reads back as XD_REAL.
                case IxveVo.VdConstXPropType.XD_INT:
                case IxveVo.VdConstXPropType.XD_LONG:
                    {
                        if (objVal == null)
                        {
                            objVal = 0;
                        }
                        prop.PropValue = objVal;

                    }; break;
                // The value is stored as given, so XD_REAL with an Int32 5 keeps an Int32, and
                // getXpropType later reports XD_INT.
                case IxveVo.VdConstXPropType.XD_REAL:
                    {
                        if (objVal == null)
                        {
                            objVal = 0.0;
                        }
                        prop.PropValue = objVal;

                    }; break;
                case IxveVo.VdConstXPropType.XD_STRING:
                    {
                        if (objVal == null)
                        {
                            objVal = "";
                        }
                        prop.PropValue = objVal;

                    }; break;

                case IxveVo.VdConstXPropType.XD_WORLDDIR:
                    {

                        if (objVal == null)
                        {
                            objVal = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint());
                        }
                        prop.PropValue = Variants.Variant2GPoint(objVal);
                        prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldDirection;


                    }; break;
                case IxveVo.VdConstXPropType.XD_WORLDDISP:
                    {
                        if (objVal == null)
                        {
                            objVal = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint());
                        }
                        prop.PropValue = Variants.Variant2GPoint(objVal);
                        prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpaceDisplacement;

                    }; break;
                case IxveVo.VdConstXPropType.XD_WORLDPOS:
                    {
                        if (objVal == null)
                        {
                            objVal = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint());
                        }
                        prop.PropValue = Variants.Variant2GPoint(objVal);
                        prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WorldSpacePosition;

                    }; break;
                default:
                    return false;
            }
            return true;
        }
        /// <summary>
        /// Builds and fills the property before adding it, so an unsupported Type returns null and
        /// leaves the list unchanged. It does not look for an existing item with the same Name.
        /// </summary>
        public IxveVo.vdXProperty AddXProperty(string Name, IxveVo.VdConstXPropType Type, object Value)
        {
            MiviTro.Professional.vdObjects.vdXProperty nProp = new MiviTro.Professional.vdObjects.vdXProperty();
            nProp.Name = Name;
            if (!setXpropValue(nProp, Type, Value))
                return null;
            Wrapper.AddItem(nProp);
            return new cvdXproperty(nProp);

        }

        /// <summary>
        /// Wraps whatever the native filter returns; a null result becomes a new empty list that is
        /// not attached to this one, so callers get a collection rather than null.
        /// </summary>
        public IxveVo.vdXProperties GetFilterData(string Name)
        {
            vdXProperties prps = Wrapper.GetFilterData(Name );
            if (prps == null)
                prps = new vdXProperties();
            return new cvdXproperties(prps);
        }
        /// <summary>
        /// Returns null rather than an empty wrapper when no item has that name.
        /// </summary>
        public IxveVo.vdXProperty FindName(string Name)
        {
            MiviTro.Professional.vdObjects.vdXProperty prop = Wrapper.FindName(Name);
            if (prop == null)
                return null;
            return new cvdXproperty(prop);
        }

        /// <summary>
        /// Snapshots the visible items into an array sized by Count and enumerates that array, so
        /// changes to the list during enumeration don't affect it. The skip rule here must match
        /// Count's, or SetValue would write past the array's end.
        /// </summary>
        public System.Collections.IEnumerator  GetEnumerator()
        {
            int i = 0;
            System.Array ret = System.Array.CreateInstance(typeof(object), Count);

            foreach (MiviTro.Professional.vdObjects.vdXProperty vd in Wrapper)
            {
                if (IgnoreDeleted && vd.Deleted)
                    continue;
                object obj = new cvdXproperty(vd);
                ret.SetValue(obj, i);
                i++;
                
            }
            return ret.GetEnumerator();

        }
    }
}
