/*
 * Exposes an engine filter object to COM. Each list property converts between a COM variant array
 * of strings and one of the wrapped object's string collections through the Variants helpers. Each
 * list setter replaces the whole collection rather than merging into it. NestedObjects and Visible
 * pass straight through, and ObjectType reports the wrapped object's runtime type name. Unlike the
 * other wrappers, it stores its own engine object instead of deriving from cvdObject.
 */
using System.Runtime.InteropServices;
using IxveVo;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// Summary description for cvdFilterObject.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("98CCC316-FD57-40e9-ABAB-B601EF877DB9")]
	[ComDefaultInterface(typeof(IxveVo.vdFilterObject))]
	[ComVisible(true)]
    public class cvdFilterObject : IxveVo.vdObject, IxveVo.vdFilterObject
    {
        protected MiviTro.Professional.vdObjects.vdFilterObject mObj;

        /// <summary>
        /// Typed access to the wrapped filter, used by every property below.
        /// </summary>
        internal MiviTro.Professional.vdObjects.vdFilterObject Wrapper { get { return mObj; } }

        /// <summary>
        /// Internal constructor, so only this assembly can wrap a filter.
        /// </summary>
        internal cvdFilterObject(MiviTro.Professional.vdObjects.vdFilterObject wrapObj)
        {
            mObj = wrapObj;
        }

		#region vdFilterObject Members

		public object WrapperObject
		{
			get
			{
				return Wrapper;
			}
		}

        /// <summary>
        /// The IUnknown pointer is cut to its low 32 bits, so on a 64-bit process the upper half is
        /// lost.
        /// </summary>
        public int objectptr => unchecked((int)Marshal.GetIUnknownForObject(Wrapper).ToInt64());

        public object LayOuts
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.LayOuts);
			}
			set
			{
                // The collection is emptied before the new value is converted, so if conversion
                // throws, the list stays empty. Setting ["C"] on a list holding ["A","B"] leaves
                // just ["C"].
                Wrapper.LayOuts.RemoveAll();
                Wrapper.LayOuts.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object Layers
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.Layers);
			}
			set
			{
                // Same replace-all order as LayOuts: the list is cleared first, then refilled from
                // the converted array.
                Wrapper.Layers.RemoveAll();
                Wrapper.Layers.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object Types
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.Types);
			}
			set
			{
                Wrapper.Types.RemoveAll();
                Wrapper.Types.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object Labels
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.Labels);
			}
			set
			{
                Wrapper.Labels.RemoveAll();
                Wrapper.Labels.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object PenStyles
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.PenStyles);
			}
			set
			{
                // Same replace-all order as LayOuts.
                Wrapper.PenStyles.RemoveAll();
                Wrapper.PenStyles.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object TextStyles
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.TextStyles);
			}
			set
			{
                Wrapper.TextStyles.RemoveAll();
                Wrapper.TextStyles.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object DimStyles
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.DimStyles);
			}
			set
			{
                Wrapper.DimStyles.RemoveAll();
                Wrapper.DimStyles.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object Blocks
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.Blocks);
			}
			set
			{
                Wrapper.Blocks.RemoveAll();
                Wrapper.Blocks.AddRange(Variants.Variant2StringsArray(value));
			}
		}
		public object PenColors
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.PenColors);
			}
			set
			{
                // Same replace-all order; colors travel as strings here, not as color objects.
                Wrapper.PenColors.RemoveAll();
                Wrapper.PenColors.AddRange(Variants.Variant2StringsArray(value));
			}
		}

		public object XProperties
		{
			get
			{
                return Variants.StringsArray2Variant(Wrapper.XProperties);
			}
			set
			{
                // Same replace-all order as LayOuts.
                Wrapper.XProperties.RemoveAll();
                Wrapper.XProperties.AddRange(Variants.Variant2StringsArray(value));
			}
		}

		public bool NestedObjects
		{
			get
			{
				return Wrapper.NestedObjects;
			}
			set
			{
				Wrapper.NestedObjects = value;
			}
		}

		public short Visible
		{
			get
			{
                return Wrapper.Visible; 
			}
			set
			{
                // Passed through unchanged as a short, with no range check here.
                Wrapper.Visible = value;
			}
		}

		public string ObjectType
		{
			get
			{
                // Invariant-culture upper-casing keeps the result the same under any current
                // culture; a type named vdFilterObject gives "VDFILTEROBJECT".
                return Wrapper.GetType().Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
			}
		}

		#endregion
	}
}
