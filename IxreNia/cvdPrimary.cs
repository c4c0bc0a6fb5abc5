using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;

namespace IxreNia
{
	/// <summary>
	/// Base COM wrapper for named drawing items; derived classes reinterpret the stored object as
	/// their own engine type.
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(true),
		   System.Runtime.InteropServices.ClassInterface(
		System.Runtime.InteropServices.ClassInterfaceType.None),
	   System.Runtime.InteropServices.Guid("3CDA66C1-9977-45d8-90BF-604063F902B1"),
		   System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdPrimary))]
	public abstract class cvdPrimary : cvdObject, IxveVo.vdPrimary
	{
		internal cvdPrimary()
		{
		}
		internal cvdPrimary(MiviTro.Professional.vdObjects.vdPrimary wrapObj)
		{
			mObj=wrapObj;
		}
		internal MiviTro.Professional.vdObjects.vdPrimary Wrapper
		{
			get
			{
				return (MiviTro.Professional.vdObjects.vdPrimary)mObj;
			}
		}
		/// <summary>
		/// Creates a new primary of the given type.
		/// </summary>
		/// <param name="primarytype">"vdblock","vddimstyle","vdLayer","vdLayout","vdLayoutsplit","vdTextstyle"</param>
		/// <returns></returns>
		public static cvdPrimary Create(string primarytype)
		{
			// Type names match case-insensitively; an unknown name returns null instead of
			// throwing.
			switch (primarytype.ToLower(System.Globalization.CultureInfo.InvariantCulture))
			{
				case "vdblock": return new cvdBlock(new vdBlock());
				case "vddimstyle": return new cvdDimstyle(new vdDimstyle());
				case "vdlayer": return new cvdLayer(new vdLayer());
				case "vdlayout": return new cvdLayout(new vdLayout());
				// A split layout also gets the plain layout wrapper.
				case "vdlayoutsplit": return new cvdLayout(new vdLayoutSplit());
				case "vdtextstyle": return new cvdTextstyle(new vdTextstyle());
				default: break;
			}
			return null;
		}
        /// <summary>
        /// Creates the wrapper for an existing primary.
        /// </summary>
        /// <param name="wrapObj"></param>
        /// <returns></returns>
		public static IxveVo.vdPrimary  Create(vdPrimary  wrapObj)
		{
			if (wrapObj == null) return null;
			// Figures are checked first so that they get their own wrapper family.
			if(wrapObj is MiviTro.Professional.vdPrimaries.vdFigure)
				return cvdFigure.Create(wrapObj as MiviTro.Professional.vdPrimaries.vdFigure) as IxveVo.vdPrimary;

			// Matching is on the exact runtime type name, so subclasses such as vdLayoutSplit fall
			// through to null.
			switch (wrapObj.GetType().Name)
			{
				case "vdBlock": return new cvdBlock(wrapObj as vdBlock);
				case "vdDimstyle": return new cvdDimstyle(wrapObj as vdDimstyle);
				case "vdLayer": return new cvdLayer(wrapObj as vdLayer);
				case "vdLayout": return new cvdLayout(wrapObj as vdLayout);
				case "vdTextstyle": return new cvdTextstyle(wrapObj as vdTextstyle);
				default: break;
			}
			return null;
		}

		/// <summary>
		/// This string is used to set a name of the object  like a Label.
		/// </summary>
		public string Label
		{
			get { return Wrapper.Label; }
			set { Wrapper.Label = value; }
		}
		/// <summary>
		/// Gets the type of the object.
		/// </summary>
		/// <value>
		/// The type of the object.
		/// </value>
		public string Type
		{
			get
			{
                // Proxy figures keep their type name's case; all other types are upper-cased.
                if (Wrapper is MiviTro.Serialize.IvdProxyFigure)return Wrapper.GetType().Name;
                return Wrapper.GetType().Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
			}
		}
		/// <summary>
		/// Gets the ID.
		/// </summary>
		/// <value>
		/// The ID.
		/// </value>
		public int ID
		{
			get { return objectptr; }
		}
		/// <summary>
		/// Gets or sets the handle.
		/// </summary>
		/// <value>
		/// The handle.
		/// </value>
		public string Handle
		{
			get { return Wrapper.Handle.ToStringValue(); }
			set
			{
				// The new value is parsed into the existing handle before the document is told
				// about it, so the document sees the final value.
				Wrapper.Handle.SetValueFromString(value);
				Wrapper.ModifyHandle(Wrapper.Handle, Wrapper.Document);
			}
		}
		/// <summary>
		/// Updates the object.
		/// </summary>
		public void Update()
		{
			Wrapper.Update();
		}
		/// <summary>
		/// Erases the object.
		/// </summary>
		public void Erase()
		{
			// Erasing only marks the object as deleted; setting Deleted back to false restores it.
			Wrapper.Deleted = true;
		}
		/// <summary>
		/// Copies this object...
		/// </summary>
		/// <returns></returns>
		public IxveVo.vdPrimary Copy()
		{
			// The clone is created in the same document; types that Create does not map give null.
			return cvdPrimary.Create(Wrapper.Clone(Wrapper.Document));
		}
		/// <summary>
		/// To get the X-properties of the Primary
		/// </summary>
		public IxveVo.vdXProperties XProperties
		{
			get { return new cvdXproperties(Wrapper.XProperties); }
		}
		/// <summary>
		/// Gets or sets a value indicating whether this <see cref="cvdPrimary"/> is deleted.
		/// </summary>
		/// <value>
		///   <c>true</c> if deleted; otherwise, <c>false</c>.
		/// </value>
		public bool Deleted
		{
			get { return Wrapper.Deleted; }
			set { Wrapper.Deleted = value; }
		}
		/// <summary>
		/// Returns the default interface of an object.
		/// </summary>
		/// <returns></returns>
		public virtual object GetDefaultInterface()
		{
			// Builds a fresh wrapper of the most specific known type, so callers holding the base
			// interface can reach the derived one.
			return cvdPrimary.Create(this.Wrapper);
		}

	}
}
