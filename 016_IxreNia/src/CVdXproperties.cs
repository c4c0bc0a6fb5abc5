/*
 * Exposes a collection of named, typed extended properties to COM. Navigation, indexing, counting
 * and enumeration can hide entries marked Deleted, depending on a document-wide static flag that
 * is read on every call. The navigation members all move one cursor held by the wrapped
 * collection. Start or Last positions that cursor, and Next or Previous continue from wherever any
 * earlier call left it. Static helpers translate between the stored .NET value with its
 * TransformID and the COM-side type enum and variant value.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("B05627E2-B98F-457D-A5EC-868F917C42A3")]
	[ComDefaultInterface(typeof(IxveVo.vdXProperties))]
	[ComVisible(true)]
	public class cvdXproperties : cvdObject, IxveVo.vdXProperties, IEnumerable
	{
		#region used internal

		internal MiviTro.Professional.vdCollections.vdXProperties Wrapper  { get { return mObj as MiviTro.Professional.vdCollections.vdXProperties; } }

		internal cvdXproperties(MiviTro.Professional.vdCollections.vdXProperties wrapObj) 
		{
			mObj = wrapObj;
		}

		/// <summary>
		/// This is read on each access, so changing cvdDocument.mIgnoreDeleted changes the
		/// filtering of all instances at once.
		/// </summary>
		private bool IgnoreDeleted { get { return cvdDocument.mIgnoreDeleted; } }

		#endregion

		#region Enumerator

		public IxveVo.vdXProperty Start {
			get {
				MiviTro.Professional.vdObjects.vdXProperty obj = Wrapper.ListPosition.Start() as MiviTro.Professional.vdObjects.vdXProperty;
				// Deleted entries are skipped in the direction of travel. The result is null once
				// the cursor runs off the end, including when every remaining entry is deleted.
				if (IgnoreDeleted)
					while ((obj!=null) && (obj.Deleted))
						obj = Wrapper.ListPosition.Next() as MiviTro.Professional.vdObjects.vdXProperty;
				return (obj!=null)?new cvdXproperty(obj):null;
			}
		}
		
		public IxveVo.vdXProperty Last {
			get {
				MiviTro.Professional.vdObjects.vdXProperty obj;
				obj = Wrapper.ListPosition.Last() as MiviTro.Professional.vdObjects.vdXProperty;
				if (IgnoreDeleted)
					while ((obj!=null) && (obj.Deleted))
						obj = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdObjects.vdXProperty;
				return (obj!=null)?new cvdXproperty(obj):null;
			}
		}

		public IxveVo.vdXProperty Next {
			get {
				MiviTro.Professional.vdObjects.vdXProperty obj;
				obj = Wrapper.ListPosition.Next() as MiviTro.Professional.vdObjects.vdXProperty;
				if (IgnoreDeleted)
					while ((obj!=null) && (obj.Deleted))
						obj = Wrapper.ListPosition.Next() as MiviTro.Professional.vdObjects.vdXProperty;
				return (obj!=null)?new cvdXproperty(obj):null;
			}
		}

		public IxveVo.vdXProperty Previous {
			get {
				MiviTro.Professional.vdObjects.vdXProperty obj;
				obj = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdObjects.vdXProperty;
				if (IgnoreDeleted)
					while ((obj!=null) && (obj.Deleted))
						obj = Wrapper.ListPosition.Previous() as MiviTro.Professional.vdObjects.vdXProperty;
				return (obj!=null)?new cvdXproperty(obj):null;
			}
		}

		public bool SetPosition(IxveVo.vdXProperty entity){
			// Moves the shared cursor to the given entry so that Next and Previous continue from
			// it; the argument must be a cvdXproperty.
			return Wrapper.ListPosition.SetPosition(((cvdXproperty)entity).Wrapper);
		}


		#endregion

		#region vdXProperties Members

		public IxveVo.vdXProperty this[int Index]
		{
			get
			{
				// With filtering on, Index counts only entries not marked Deleted. For entries A,
				// B (deleted), C, index 1 returns C.
				if (IgnoreDeleted)
				{
					int count = 0;
					foreach (MiviTro.Professional.vdObjects.vdXProperty ent in Wrapper)
						if (!ent.Deleted)
						{
							if (count == Index)
								return new cvdXproperty(ent);
							count++;
						}
				}
				return new cvdXproperty(Wrapper[Index]);
			}
		}

		public int Count
		{
			get
			{
				// When filtering is on, this scans the whole collection; for A, B (deleted), C it
				// reports 2 instead of 3.
				if (IgnoreDeleted)
				{
					int count = 0;
					foreach (MiviTro.Professional.vdObjects.vdXProperty ent in Wrapper)
						if (!ent.Deleted)
							count++;
					return count;
				}
				return Wrapper.Count;
			}
		}


		public bool AddItem(IxveVo.vdXProperty Object)
		{
			Wrapper.AddItem(((cvdXproperty)Object).Wrapper);
			// Always reports true; the underlying AddItem gives no result to check here.
			return true;
		}


		public bool RemoveItem(IxveVo.vdXProperty Object)
		{
			return Wrapper.RemoveItem(((cvdXproperty)Object).Wrapper);
		}

		public void EraseAll()
		{
			Wrapper.RemoveAll();
		}


		/// <summary>
		/// Derives the COM type from the runtime type of PropValue, checked in this order: string,
		/// then 32- or 16-bit integers and booleans (all reported as integer), 64-bit integers,
		/// handles, byte arrays, doubles, points. Doubles and points are then split by TransformID,
		/// and unknown transform ids fall back to real or xyz. A value of any other type raises
		/// vdGeneralException.
		/// </summary>
		internal static IxveVo.VdConstXPropType getXpropType(MiviTro.Professional.vdObjects.vdXProperty prop)
		{
			if (prop.PropValue is String)
				return IxveVo.VdConstXPropType.VdXPTstring;
			if ((prop.PropValue is Int32 ) || (prop.PropValue is Int16) || (prop.PropValue is Boolean))
				return IxveVo.VdConstXPropType.VdXPTinteger;
			if ((prop.PropValue is Int64) || (prop.PropValue is long))
				return IxveVo.VdConstXPropType.VdXPTint64;
			if (prop.PropValue is MiviTro.Professional.vdObjects.vdHandle)
				return IxveVo.VdConstXPropType.VdXPTdxfHandle;
			if (prop.PropValue is MiviTro.Geometry.ByteArray)
				return IxveVo.VdConstXPropType.VdXPTbinData;
			// For example, a double with angleInDegree reads back as VdXPTprec, and a point with
			// UCS reads back as VdXPTlcs.
			if (prop.PropValue is Double)
				switch(prop.TransformID)
				{
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.none: return IxveVo.VdConstXPropType.VdXPTreal;
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.angleInRadian: return IxveVo.VdConstXPropType.VdXPTangle;
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.angleInDegree: return IxveVo.VdConstXPropType.VdXPTprec;
					default: return IxveVo.VdConstXPropType.VdXPTreal;
				}
			if (prop.PropValue is MiviTro.Geometry.gPoint)
				switch(prop.TransformID)
				{
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.none: return IxveVo.VdConstXPropType.VdXPTxyz;
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WCS: return IxveVo.VdConstXPropType.VdXPTxyza;
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.UCS: return IxveVo.VdConstXPropType.VdXPTlcs;
					case MiviTro.Professional.vdObjects.vdXProperty.TransformationType.ECS: return IxveVo.VdConstXPropType.VdXPTecs;
					default: return IxveVo.VdConstXPropType.VdXPTxyz;

				}
			throw new MiviTro.Professional.Exceptions.vdGeneralException("Incorect property value in Xproperty object.");
		}

		/// <summary>
		/// Builds the value handed to COM. Numbers and strings pass through as stored, byte arrays
		/// and points go through the Variants converters, and a handle becomes its string form. It
		/// throws in the same cases as getXpropType.
		/// </summary>
		internal static object getXpropvariantValue(MiviTro.Professional.vdObjects.vdXProperty prop)
		{
			switch (getXpropType(prop))
			{
				case IxveVo.VdConstXPropType.VdXPTint64:
				case IxveVo.VdConstXPropType.VdXPTangle:
				case IxveVo.VdConstXPropType.VdXPTprec:
				case IxveVo.VdConstXPropType.VdXPTreal:
				case IxveVo.VdConstXPropType.VdXPTinteger:
				case IxveVo.VdConstXPropType.VdXPTstring:return prop.PropValue;
				case IxveVo.VdConstXPropType.VdXPTbinData:return Variants.BytesArray2Variant(prop.PropValue as MiviTro.Geometry.ByteArray);
				case IxveVo.VdConstXPropType.VdXPTdxfHandle:
					return ((MiviTro.Professional.vdObjects.vdHandle)(prop.PropValue)).ToStringValue();
				case IxveVo.VdConstXPropType.VdXPTxyz:
				case IxveVo.VdConstXPropType.VdXPTxyza:
				case IxveVo.VdConstXPropType.VdXPTlcs:
				case IxveVo.VdConstXPropType.VdXPTecs:
					return Variants.GPoint2Variant(prop.PropValue as MiviTro.Geometry.gPoint);
			}
			return null;
		}

		/// <summary>
		/// Stores Value on prop as the kind named by Type, and sets TransformID for the angle and
		/// point kinds so that getXpropType can recover Type later. Null becomes a zero of the
		/// kind: 0.0, 0, an empty string or the origin point. The real, integer, int64, string and
		/// xyz kinds leave TransformID as it was. For a Type not handled below it returns false and
		/// leaves prop untouched.
		/// </summary>
		internal static bool setXpropValue(MiviTro.Professional.vdObjects.vdXProperty prop, IxveVo.VdConstXPropType Type, object Value)
		{
			object val = Value;
			switch (Type)
			{
				case IxveVo.VdConstXPropType.VdXPTbinData:prop.PropValue = Variants.Variant2Bytes(val);break;
				// A handle can come from a string, or from a COM primary whose wrapped object is a
				// vdPrimary, in which case its Handle is assigned. Any other value stores a new
				// vdHandle. A primary whose wrapped object is not a vdPrimary leaves PropValue
				// unchanged.
				case IxveVo.VdConstXPropType.VdXPTdxfHandle  :
					if (val is String)
					{
						MiviTro.Professional.vdObjects.vdHandle handle = new MiviTro.Professional.vdObjects.vdHandle(val as String);
						prop.PropValue = handle;
					}
					else if (val is IxveVo.vdPrimary)
					{
						MiviTro.Professional.vdObjects.vdPrimary prim = ((IxveVo.vdPrimary)val).WrapperObject as MiviTro.Professional.vdObjects.vdPrimary;
						if (prim!=null)
							prop.PropValue = prim.Handle;
					}
					else
						prop.PropValue = new MiviTro.Professional.vdObjects.vdHandle();
					break;
				
				case IxveVo.VdConstXPropType.VdXPTangle  :
					if (val==null)
						val = 0.0;
					prop.PropValue = val;
					prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.angleInRadian;
					break;
				case IxveVo.VdConstXPropType.VdXPTprec   :
					if (val==null)
						val = 0.0;
					prop.PropValue = val;
					prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.angleInDegree;
					break;
				case IxveVo.VdConstXPropType.VdXPTecs:
					if (val==null)
						val = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint(0.0,0.0,0.0));
					prop.PropValue = Variants.Variant2GPoint(val);
					prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.ECS;
					break;
				case IxveVo.VdConstXPropType.VdXPTxyz:
					if (val==null)
						val = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint(0.0,0.0,0.0));
					prop.PropValue = Variants.Variant2GPoint(val);
					break;
				case IxveVo.VdConstXPropType.VdXPTinteger   :
				case IxveVo.VdConstXPropType.VdXPTint64:
					if (val==null)
						val = 0;
					prop.PropValue = val;
					break;
				case IxveVo.VdConstXPropType.VdXPTreal:
					if (val==null)
						val = 0.0;
					prop.PropValue = val;
					break;
				case IxveVo.VdConstXPropType.VdXPTstring:
					if (val==null)
						val = "";
					prop.PropValue = val;
					break;
				case IxveVo.VdConstXPropType.VdXPTxyza:
					if (val==null)
						val = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint(0.0,0.0,0.0));
					prop.PropValue = Variants.Variant2GPoint(val);
					prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.WCS;
					break;
				case IxveVo.VdConstXPropType.VdXPTlcs:
					if (val==null)
						val = Variants.GPoint2Variant(new MiviTro.Geometry.gPoint(0.0,0.0,0.0));
					prop.PropValue = Variants.Variant2GPoint(val);
					prop.TransformID = MiviTro.Professional.vdObjects.vdXProperty.TransformationType.UCS;
					break;
				default:
					return false;
			}
			return true;
		}


		/// <summary>
		/// The property is filled before it joins the collection, so an unsupported Type returns
		/// null and adds nothing.
		/// </summary>
		public IxveVo.vdXProperty AddXProperty(string Name, IxveVo.VdConstXPropType Type, object Value)
		{
			MiviTro.Professional.vdObjects.vdXProperty prop = new MiviTro.Professional.vdObjects.vdXProperty();
			prop.Name = Name;
			if (!setXpropValue(prop,Type,Value))
				return null;
			Wrapper.AddItem(prop);
			return new cvdXproperty(prop);
		}

		public IxveVo.vdXProperties GetFilterData(string Name)
		{
			MiviTro.Professional.vdCollections.vdXProperties props = Wrapper.GetFilterData(Name);
			// Callers always get a collection object, and it is empty when the wrapped lookup
			// returns null.
			if (props == null)
				props = new MiviTro.Professional.vdCollections.vdXProperties();
			return new cvdXproperties(props);
		}

		public IxveVo.vdXProperty FindName(string Name)
		{
			MiviTro.Professional.vdObjects.vdXProperty prop = Wrapper.FindName(Name);
			if (prop==null)
				return null;
			return new cvdXproperty(prop);
		}

		#endregion

		#region IEnumerable Members

		/// <summary>
		/// Takes a snapshot. Wrappers for the entries visible under the current filter go into an
		/// array sized by Count, so later changes to the collection do not affect an enumeration in
		/// progress.
		/// </summary>
		public System.Collections.IEnumerator GetEnumerator()
		{
			int count = 0;
			Array params1 = Array.CreateInstance(typeof(object),Count);
			foreach(MiviTro.Professional.vdObjects.vdXProperty prop in Wrapper)
				if (!IgnoreDeleted || !prop.Deleted)
				{
					object obj = new cvdXproperty(prop);
					params1.SetValue(obj,count++);
				}
			return params1.GetEnumerator();
		}

		#endregion

	}
}
