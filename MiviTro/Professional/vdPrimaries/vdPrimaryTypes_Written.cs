using System;
using System.Collections.Generic;
using System.Collections;
using System.Drawing.Design;
using System.ComponentModel;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdPrimaries
{
	/// <summary>
	/// Represents a dynamic collection of <see cref="vdMultilineStyleElement">vdMultilineStyleElement</see> objects.
	/// </summary>
	[TypeConverter(typeof(MiviTro.Generics.vdCollectionDialogEditor))]
	[Editor(typeof(MiviTro.Generics.vdCollectionDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
	[ComVisible(true)]
	[ClassInterface( ClassInterfaceType.None )]
	[ComDefaultInterfaceAttribute(typeof(IvdMultilineStyleElements))]
	[Guid("2BE04C49-1860-4bcb-B571-991E9BBCB78A")]

	public class vdMultilineStyleElements : vdBaseObject, IvdMultilineStyleElements, IEnumerable
	{
	    public const string classname = "vdMultilineStyleElements";
        private vdArray<vdMultilineStyleElement> marr = new vdArray<vdMultilineStyleElement>();

		/// <summary>
		/// Create a new instance of vdMulilineElements Class. Default initial capacity is 10.
		/// </summary>
		public vdMultilineStyleElements()
		{
            // The field initializer already creates an array; this replaces it with a fresh one,
            // so no state is carried from the initializer.
            marr = new vdArray<vdMultilineStyleElement>();
		}

		/// <summary>
		/// Create a new instance of vdMulilineElements Class.
		/// </summary>
        /// <param name="capacity">The initial capacity of the frame array.</param>
		public vdMultilineStyleElements(int capacity)
		{
            marr = new vdArray<vdMultilineStyleElement>(capacity);
		}
		/// <summary>
		/// Represent the number of items actually contained in the list.
		/// </summary>
		public int Count
		{
			get
			{
				return marr.Count;
			}
		}
		/// <summary>
		/// Gets or sets the 'vdMultilineStyleElement' at the specified index.
		/// </summary>
		/// <param name="index">The index to access the Row.</param>
		public vdMultilineStyleElement this[int index]
		{
			get
			{
                return marr[index];
			}
			set
			{
				marr[index] = value;
			}
		}
        /// <summary>
        /// Gets the string representation of vdMultilineStyleElements. The string shows the number of contained elements.
        /// </summary>
        /// <returns>The string representation of vdMultilineStyleElements.</returns>
		public override string ToString()
		{
			return this.Count.ToString() + " Items";
		}
		/// <summary>
		/// Append a vdMultilineStyleElement Object to the array
		/// </summary>
		/// <param name="value">The vdMultilineStyleElement.</param>
		public void Add(vdMultilineStyleElement value)
		{
            // The element is appended before its owner is set, so the sort below works on an array
            // that already contains it.
            marr.AddItem(value);
			value.InternalSetOwner(this);
			// The document is passed on so the element's color and linetype register with the same
			// document as this collection.
			value.SetDocument(Document, !IsDocumentRegister);
			// The collection is kept sorted after every add, so an element's index can change as
			// soon as it is added. Callers must not assume it lands at the end.
			marr.Sort(new ElementComparer());
		}
        /// <summary>
        /// Called by an element when its Offset changes, so the owner's order follows the new
        /// offset.
        /// </summary>
        internal void Sort(IComparer<vdMultilineStyleElement> comparer)
        {
            marr.Sort(comparer);
        }
		/// <summary>
		/// Adds an object to the collection if it is a vdMultilineStyleElement.
		/// </summary>
		/// <param name="item">An object to add to the collection; it can be null.</param>
		public void Add(object item)
		{
			vdMultilineStyleElement melem = item as vdMultilineStyleElement;
			if (melem == null) return;
			Add(melem);
			// Add(vdMultilineStyleElement) has already sorted, so this second sort leaves the
			// order unchanged.
			marr.Sort(new ElementComparer());
		}

		/// <summary>
		/// Adds the elements in the specified vdMultilineStyleElements at the end of this collection.
		/// </summary>
		/// <param name="c">The vdMultilineStyleElemens whose  row should be added to this.</param>
		public void AddRange(vdMultilineStyleElements c)
		{
			if (c == null)
				return;
			foreach (vdMultilineStyleElement o in c)
				this.Add((vdMultilineStyleElement)o.Clone());
			// Every Add already sorts, so after the loop the array is already in order; for an
			// empty source nothing is added.
			marr.Sort(new ElementComparer());
		}
		/// <summary>
		/// Inserts the vdMultilineStyleElement into the collection at a given index.
		/// </summary>
		/// <param name="index">Index where the item should be added.</param>
		/// <param name="Object">The vdMultilineStyleElement to insert.</param>
		public void InsertAt(int index, vdMultilineStyleElement Object)
		{
            marr.InsertAt(index, Object);
			// Sorting right after the insert means the given index only decides where the item
			// goes before sorting; the final position follows its offset.
			marr.Sort(new ElementComparer());
		}

		/// <summary>
		/// Removes the <see cref="vdMultilineStyleElement">vdMultilineStyleElement</see> at the specified index.
		/// </summary>
		/// <param name="index">The zero-based index of the item to remove.</param>
		/// <exception cref="ArgumentOutOfRangeException">Index is out of the list range.</exception>
		public void RemoveAt(int index)
		{
			// The owner is cleared only when it is this collection, so an element that another
			// owner has claimed keeps that owner.
			if (marr[index].Owner == this)
				marr[index].InternalSetOwner(null);
            marr.RemoveAt(index);
		}
		/// <summary>
		/// Removes a vdMultilineStyleElement row from the collection.
		/// </summary>
		/// <param name="Object">The vdMultilineStyleElement row to remove.</param>
		/// <returns>True if the row was found and successfully removed; otherwise, False.</returns>
		public bool RemoveItem(vdMultilineStyleElement Object)
		{
			if (Object.Owner == this)
				Object.InternalSetOwner(null);
            return marr.RemoveItem(Object);
		}

		/// <summary>
		/// Removes all elements of vdMultilineStyleElets
		/// </summary>
		public void RemoveAll()
		{
            // Owners are cleared while the array still holds the items, before the array is
            // emptied.
            foreach(vdMultilineStyleElement melem in this)
                if (melem.Owner == this)
				melem.InternalSetOwner(null);
            marr.RemoveAll();
		}
		///<summary>
		///Ensures that the capacity of the collection is at least the given minimum.
		///</summary>
		///<param name="min">The minimum capacity to ensure.</param>
		///<exception cref="OutOfMemoryException">There is not enough memory available on the system.</exception>
		public void EnsureCapacity(int min)
		{
			this.marr.EnsureCapacity(min);
		}
		/// <summary>
		/// returns the Enumerator of the list.
		/// </summary>
		/// <returns>The enumeration.</returns>
		public IEnumerator GetEnumerator()
		{
			return marr.GetEnumerator();
		}

		/// <summary>
		/// Removes the element at the last index.
		/// </summary>
		public void RemoveLast()
		{
			// An empty collection makes Count - 1 equal -1, so this index access fails before
			// anything is removed.
			if (marr[marr.Count - 1].Owner == this)
                marr[marr.Count - 1].InternalSetOwner(null);
            marr.RemoveLast();
		}
		/// <summary>
		/// Creates and returns a copy of this object.
		/// </summary>
        /// <returns>The vdMultilineStyleElements.</returns>
		public object Clone()
		{
			vdMultilineStyleElements mElements = new vdMultilineStyleElements();
			// The copy holds clones of the elements, not the same instances.
			mElements.AddRange(this);
			return mElements;
		}
		/// <summary>
		/// Gets the last contained vdMultilineStyleElement
		/// </summary>
        /// <returns>The vdMultilineStyleElement.</returns>
		public vdMultilineStyleElement Last()
		{
			// Returns null on an empty collection instead of failing.
			if(Count>0)
				return this[Count-1];
			return null;
		}
        /// <summary>
        /// Gets the vdMultilineStyleElement with the defined offset property (Span).
        /// </summary>
        /// <param name="offset">The offset property</param>
        /// <returns>The found element, or null if none has this offset.</returns>
		public vdMultilineStyleElement FindOffset(double offset)
		{
            // Offsets are compared with a length tolerance, not exactly, and the first match in
            // sorted order is returned.
            foreach (vdMultilineStyleElement melem in this)
            {
                if(Globals.AreEqualLength(melem.Offset,offset))
                    return melem;
            }
            return null;
		}
        /// <summary>
        /// Returns the zero-based position in the current sorted order of the first element whose
        /// offset matches within the length tolerance, or -1 when none matches.
        /// </summary>
        public int FindIndexofOffsetElement(double offset)
        {
            int index = 0;
            foreach (vdMultilineStyleElement melem in this)
            {
                if (Globals.AreEqualLength(melem.Offset, offset))
                    return index;
                index++;
            }
            return -1;
        }
		/// <summary>
		/// Serializes this object.
		/// </summary>
		/// <remarks>
		/// This method is called from document internaly to serialize this object in the file.
		/// </remarks>
		/// <param name="serializer">The serializer class that does the actual serialization job.</param>
		public override void Serialize(Serializer serializer)
		{
			this.marr.Serialize(serializer);
		}
		/// <summary>
		/// DeSerializes this object.
		/// </summary>
		/// <remarks>
		/// This method is called from document internaly to deserialize this object from the file. 
		/// </remarks>
		/// <param name="deserializer">The deserializer class that does the actual deserialization job.</param>
		/// <param name="fieldname">The deserializer class that does the actual deserialization job.</param>
		/// <param name="value">The deserializer class that does the actual deserialization job.</param>
		/// <returns>True if successful false if not.</returns>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
            return this.marr.DeSerialize(deserializer, fieldname, value);
		}
        internal class ElementComparer : IComparer<vdMultilineStyleElement>
        {
            public ElementComparer()
            {
            }

            #region IComparer Members

            /// <summary>
            /// Sorts in descending order of offset: the larger offset comes first. For example,
            /// offsets 0.5, -0.5 and 0 are ordered 0.5, 0, -0.5.
            /// </summary>
            public int Compare(vdMultilineStyleElement x, vdMultilineStyleElement y)
            {
                // Same instance short-circuits; equal offsets in different instances also return
                // 0, so their relative order after a sort is not fixed.
                if (x == y) return 0;
                double diff = x.Offset- y.Offset;
                if (diff == 0) return 0;
                else if (diff < 0) return 1;
                else return -1;
            }
            #endregion
        }
	}
	/// <summary>
    /// Represents a Multiline element in a <SEE cref="vdStyleLine"></SEE>.
	/// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IvdMultilineStyleElement))]
    [Guid("BFF104F3-C03A-4e44-B97A-65DB41C64D63")]
	public class vdMultilineStyleElement : vdBaseObject, IvdMultilineStyleElement, ICloneable
	{
	    public const string classname = "vdMultilineStyleElement";
		double mOffset = .5;
        vdColor mElementColor;
        vdLineType mElementLinestyle;
        VdConstLineWeight mElementLineWeight = VdConstLineWeight.LW_DOCUMENTDEFAULT;
		/// <summary>
		/// Constructs a new instance of the class 'vdMultilineStyleElement'.
		/// </summary>
		public vdMultilineStyleElement()
		{
		}

		/// <summary>
		/// Gets or sets the offset of the line element from the previous line element or the central line .
		/// </summary>
		[TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverterDecimalDefault))]
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("Offset")]
		[GlobalizedDescription("Get/Set a value that represents the offset of the Element from the previous line.")]
		public double Offset
		{
			get
			{
				return mOffset;
			}
			set
			{
                // Values within the scale tolerance of the current offset count as unchanged, so
                // no history is recorded and no sort runs.
                if (Globals.AreEqualScale(this.Offset, value))
					return;
				if (RaiseOnBeforeModify("Offset", value) == false)
					return;
				// History is recorded before the field changes, so undo has the step even if a
				// later step fails.
				AddHistory("Offset",value);
				this.mOffset = value;
				// The owner is re-sorted because the comparer orders by Offset; without this the
				// owner's order would go stale.
				if (this.Owner != null)
				{
					((vdMultilineStyleElements)this.Owner).Sort(new vdMultilineStyleElements.ElementComparer());
				}
				RaiseOnAfterModify("Offset");
			}
		}
        /// <summary>
        /// Gets or sets the color of the element
        /// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("ElementColor")]
		[GlobalizedDescription("Get/Set the color of the Element Line.")]
		public vdColor ElementColor
		{
			get
			{
				// Created on first access and owned by this element, so the getter never returns
				// null.
				if(mElementColor==null)
				{
                    mElementColor = new vdColor();
                    mElementColor.InternalSetOwner(this);
				}
				return mElementColor;
			}
			set
			{
				if (RaiseOnBeforeModify("ElementColor", value) == false)
					return;
				AddHistory("ElementColor",value);
				// The value is copied into the element's own color instance rather than replacing
				// it, so the owner link of that instance stays in place.
				ElementColor.CopyFrom(value);
				RaiseOnAfterModify("ElementColor");
			}
		}
        /// <summary>
        /// Gets or sets the linetype of the element.
        /// </summary>
		[GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ElementLinestyle")]
		[GlobalizedDescription("Get/Set the Linetype of the Element Line.")]
        [TypeConverter(typeof(MiviTro.Professional.vdPrimaries.LineTypeConverterNoExpand))]
        public vdLineType ElementLineType
		{
			get
			{
                // Without a document a standalone linetype is created; with one, the document's
                // Solid linetype is used. Once set, the field is not re-resolved when the document
                // changes.
                if (mElementLinestyle == null)
                {
                    if (this.Document == null)
                    {
                        mElementLinestyle = new vdLineType();
                    }
                    else
                    {
                        mElementLinestyle = this.Document.LineTypes.Solid;
                    }
                }
                return mElementLinestyle;
			}
			set
			{
                // Compares references, so an equal but distinct linetype still counts as a change.
                if (ElementLineType == value)
					return;
				if (RaiseOnBeforeModify("ElementLineType", value) == false)
					return;
				AddHistory("ElementLineType",value);
                mElementLinestyle = value;
				RaiseOnAfterModify("ElementLineType");
			}
		}
        /// <summary>
        /// Gets or sets line weight of the element.
        /// </summary>
		[GlobalizedCategory("Misc")]
		[GlobalizedDisplayName("LineWeight")]
		[GlobalizedDescription("Get/Set the line weight of the Element line.")]
		public VdConstLineWeight ElementLineWeight
		{
			get
			{
				return mElementLineWeight;
			}
			set
			{
                if (ElementLineWeight.Equals(value))
					return;
				if (RaiseOnBeforeModify("ElementLineWeight", value) == false)
					return;
				AddHistory("ElementLineWeight",value);
				this.mElementLineWeight = value;
				RaiseOnAfterModify("ElementLineWeight");
			}
		}
        public override void Dispose()
        {
            base.Dispose();
            // Owned elements stop here; only elements without an owner clear their color and
            // linetype.
            if (this.Owner != null)
                return;
            ElementLineType = null;
            this.ElementColor = null;
        }
		/// <summary>
		/// Try to get all tableObjects owned by this instance
		/// </summary>
		/// <param name="args">Specified arguments</param>
		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			base.GetTableDependecies(args);
            if (args.IsObjectFound)
                return;
            // The raw fields are used so that reading dependencies never creates a default color
            // or linetype.
            args.AddItem(this.mElementColor);
			if (this.mElementColor != null)
			{
				this.mElementColor.GetTableDependecies(args);
			}
            args.AddItem(this.mElementLinestyle);
            if (this.mElementLinestyle != null)
            {
                this.mElementLinestyle.GetTableDependecies(args);
            }
		}
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
            base.SetDocument(document, isDocumentUnregister);
			// The getters are used, so color and linetype are created on demand before the
			// document is passed on.
			this.ElementColor.SetDocument(document, isDocumentUnregister);
			this.ElementLineType.SetDocument(document, isDocumentUnregister);
			return true;
		}
        /// <summary>
        /// Creates a copy of this instance.
        /// </summary>
        /// <returns>The cloned object.</returns>
        public virtual object Clone()
        {
            vdMultilineStyleElement melem = new vdMultilineStyleElement();
            melem.CopyFrom(this);
            return melem;
        }
		/// <summary>
		/// Copy values from another instance of vdMultilineStyleElement.
		/// </summary>
        /// <param name="p1">The source primary instance.</param>
		public void CopyFrom(vdMultilineStyleElement p1)
		{
			if (p1 == null)
				return;
			// This copy goes through the setters, so it raises modify events and records history,
			// and if the target is owned it also re-sorts the owner.
			this.Offset = p1.Offset;
			this.ElementColor.CopyFrom(p1.ElementColor);
			this.ElementLineType = p1.ElementLineType;
			this.ElementLineWeight = p1.ElementLineWeight;
		}
		/// <summary>
		/// DeSerializes this object.
		/// </summary>
		/// <remarks>
		/// This method is called from document internaly to deserialize this object from the file. 
		/// </remarks>
		/// <param name="deserializer">The deserializer class that does the actual deserialization job.</param>
		/// <param name="fieldname">The deserializer class that does the actual deserialization job.</param>
		/// <param name="value">The deserializer class that does the actual deserialization job.</param>
		/// <returns>True if successful false if not.</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "Offset")
            {
                // Deserialization writes the fields directly, with no history, events or re-sort
                // of the owner.
                this.mOffset = (double)value;
            }

            else if (fieldname == "ElementColor")
            {
                this.mElementColor = (vdColor)value;
            }
            else if (fieldname == "ElementLinestyle")
            {
                this.mElementLinestyle = (vdLineType)value;
            }
            else if (fieldname == "ElementLineWeight")
            {
                this.mElementLineWeight = (VdConstLineWeight)value;
            }
            else
                return false;
            return true;
        }

		/// <summary>
		/// Serializes this object.
		/// </summary>
		/// <remarks>
		/// This method is called from document internaly to serialize this object in the file.
		/// </remarks>
		/// <param name="serializer">The serializer class that does the actual serialization job.</param>
		public override void Serialize(Serializer serializer)
		{
			base.Serialize(serializer);
			serializer.Serialize(this.mOffset, "Offset");
			// The fields are written even when null, so unset color and linetype are saved as
			// null.
			serializer.Serialize(this.mElementColor, "ElementColor");
			serializer.Serialize(this.mElementLinestyle, "ElementLinestyle");
			serializer.Serialize(this.mElementLineWeight, "ElementLineWeight");
		}
	}
}
