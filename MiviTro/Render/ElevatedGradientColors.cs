using System;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.ComponentModel.Design;
using System.Drawing;
using System.Drawing.Design;
namespace MiviTro.Render
{	/// <summary>
	/// Represents a keyed gradient between colors indexed by their Elevation (to be used with Planar extrusion objects)
	/// </summary>
	[Guid("8354A437-1585-4c79-A2FC-099A2238B5BC")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IElevatedGradientColors))]
	[ComVisible(true)]
	[TypeConverter(typeof(MiviTro.Serialize.vdBaseObjectExpandableObjectConverter))]
	[Editor(typeof(MiviTro.Generics.vdCollectionDialogEditorNOSorted), typeof(UITypeEditor))]
	public class ElevatedGradientColors: BaseObject,IElevatedGradientColors, IElevatedColors
	{
	    public const string classname = "ElevatedGradientColors";
        /// <summary>
        /// Gets or sets whether the gradient will be calculated on the wire-edges of the extrusion
        /// </summary>
        public bool IgnoreForWireEdges
        {
            get { return mIgnoreForWireEdges; }
            set { mIgnoreForWireEdges = value; }
        }
        bool mIgnoreForWireEdges = false;
        /// <summary>
        /// True specifies that <see cref="GetAt(double,Color)"/> will not interpolate between elevations and create artificail ones for all the rest of Elevation (everything between min and max).
        /// </summary>
        public bool IsIndexed
        {
            get { return mIsIndexed; }
            set { mIsIndexed = value; }
        }
        bool mIsIndexed = false;

		/// <summary>
		/// Collection of the elevation colors sorted by Elevation 
		/// </summary>
		SortedList<double,System.Drawing.Color>  mItems = new SortedList<double,System.Drawing.Color>();
		/// <summary>
		/// Constructs an empty ElevatedGradientColors
		/// </summary>
		public ElevatedGradientColors()
		{
		}
		/// <summary>
		/// Gets the number of colors per elevation in this collection
		/// </summary>
		public int Count
		{
			get
			{
				return mItems.Count;
			}
		}
		/// <summary>
		/// Gets the array of Elevations
		/// </summary>
        [XmlIgnore]
        public MiviTro.Geometry.DoubleArray Elevations
		{
            get
            {
                MiviTro.Geometry.DoubleArray elevs = new MiviTro.Geometry.DoubleArray();
                foreach (var item in mItems)
                {
                    elevs.Add(item.Key);
                }
                return elevs;
            }
		}
		/// <summary>
		/// Gets the color at a specific Elevation. 
		/// </summary>
		/// <param name="Elevation">Elevation value</param>
		/// <param name="defaultValue">The value that wil be returned when no value is found</param>
		/// <returns>Returns the a valid color or the <paramref name="defaultValue"/></returns>
		/// im If <see cref="IsIndexed"/> is false then If the Elevation does not match an Elevation then the elevation is estimated between near elevations. If elevation exists in collection, the color is returned.
		public System.Drawing.Color GetAt(double Elevation, System.Drawing.Color defaultValue)
		{
			// An exact key hit is returned even when IsIndexed is true. Only misses differ between
			// the two modes.
			if (mItems.ContainsKey(Elevation))
				return mItems[Elevation];
			if (IsIndexed)
				return defaultValue;
			// This check must stay before elevs[0] below, which would fail on an empty list.
			if (mItems.Count == 0)
				return defaultValue;

			MiviTro.Geometry.DoubleArray elevs = Elevations;
			// If the loop finds no bracket, these defaults stay: the smallest key and the largest
			// key. The checks below then clamp to the end colors.
			double higherElev = elevs[0];
			double lowerElev = elevs[Count - 1];

			// Keys come out of the SortedList in ascending order, so the first matching adjacent
			// pair is the bracket. An Elevation equal to a key was already answered by the exact
			// lookup above.
			for (int i = 0; i < elevs.Count - 1; i++)
			{
				if (Elevation >= elevs[i] && Elevation <= elevs[i + 1])
				{
					higherElev = elevs[i];
					lowerElev = elevs[i + 1];
					break;
				}
			}
			// Below the smallest key, the color of the smallest key is returned. There is no
			// extrapolation.
			if (Elevation < higherElev)
				return mItems[higherElev];
			// Above the largest key, the color of the largest key is returned.
			if (Elevation > lowerElev)
				return mItems[lowerElev];

			Color higherValue = mItems[higherElev];
			Color lowerValue = mItems[lowerElev];
			// The names are the reverse of the values here: higherElev is the smaller bracketing
			// key and lowerElev the larger one. So f runs from 0 to 1. For example, keys 0 (R=0)
			// and 10 (R=200) at Elevation 2.5 give f=0.25 and R=50. The casts to byte truncate, so
			// 49.9 becomes 49.
			double f = (Elevation - higherElev) / (lowerElev - higherElev);			
			return vdGdiPenStyle.FromArgb((byte)(higherValue.R + (lowerValue.R - higherValue.R) * f),
                (byte)(higherValue.G + (lowerValue.G - higherValue.G) * f), (byte)(higherValue.B + (lowerValue.B - higherValue.B) * f));
		}
        /// <summary>
        /// Setting an existing Elevation replaces its color, because keys are unique in the
        /// SortedList.
        /// </summary>
        public void SetAt(double Elevation, System.Drawing.Color colorValue)
        {
            mItems[Elevation] = colorValue;
        }
        /// <summary>
		/// Gets the color gradient at a specific Elevation. 
		/// </summary>
		/// <param name="ElevationKey">Elevation value</param>
		/// <returns>Returns the a valid color or the <see cref="System.Drawing.Color.Empty"/></returns>
		/// im If <see cref="IsIndexed"/> is false then If the Elevation does not match an Elevation then the elevation is estimated between near elevations. If elevation exists in collection, the color is returned.
		[XmlIgnore]
		public System.Drawing.Color this[double ElevationKey]
		{
			get
			{
				return GetAt(ElevationKey,System.Drawing.Color.Empty);
			}
		}
		
		/// <summary>
		/// Clears the collection
		/// </summary>
		public void Clear()
		{
			mItems.Clear();
		}
        /// <summary>
        /// Serialize this object
        /// </summary>
        /// <param name="serializer">see <see cref="MiviTro.Serialize.Serializer"/></param>
        public void Serialize(MiviTro.Serialize.Serializer serializer)
        {
            serializer.Serialize(IsIndexed, "IsIndexed");
            serializer.Serialize(IgnoreForWireEdges, "IgnoreForWireEdges");
            foreach (var item in mItems)
            {
                // Each entry is written as "elevation,R,G,B". Only R, G and B are stored, so alpha
                // is not saved. DeSerialize splits on commas, so the elevation text must contain
                // no comma.
                serializer.Serialize(string.Format("{0},{1},{2},{3}", MiviTro.Serialize.Serializer.DoubleToString(item.Key, serializer.DoublePrecisionFormat), item.Value.R.ToString(), item.Value.G.ToString(), item.Value.B.ToString()), "_Item");
            }
        }
        /// <summary>
        /// Deserializes this object
        /// </summary>
        /// <param name="deserializer">see <see cref="MiviTro.Serialize.DeSerializer"/></param>
        /// <param name="fieldname">field name to be deserialized</param>
        /// <param name="value">field's value</param>
        /// <returns>True if deserialization was succesfull. Returns false if field or value were null</returns>
        public bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "_Item" && value != null && value is string)
            {
                string[] items = ((string)value).Split(',');
                // The key is parsed with the library number format, so it reads back what
                // DoubleToString wrote. A malformed string throws from double.Parse or byte.Parse.
                // Fewer than four parts throws on the index.
                double key = double.Parse(items[0],MiviTro.Serialize.Activator.GetNumberFormat());
                System.Drawing.Color color = vdGdiPenStyle.FromArgb(byte.Parse(items[1]), byte.Parse(items[2]), byte.Parse(items[3]));
                // A repeated elevation keeps the last color read.
                mItems[key] = color;
            }
            else if (fieldname == "IsIndexed")
                IsIndexed = (bool)value;
            else if (fieldname == "IgnoreForWireEdges")
                IgnoreForWireEdges = (bool)value;
            else
                return false;
            return true;
        }
		/// <summary>
        /// Creates a deep copy of this ElevatedGradientColors
		/// </summary>
		/// <returns>Returns the new ElevatedGradientColors object</returns>
		public object Clone()
		{
            ElevatedGradientColors egradColors = new ElevatedGradientColors();
            egradColors.IsIndexed = IsIndexed;
            egradColors.IgnoreForWireEdges = IgnoreForWireEdges;
            // Color is a struct, so the copied entries are independent of this list.
            foreach (var item in this.mItems)
            {
                egradColors.mItems[item.Key] = item.Value;
            }
            return egradColors;
		}



        /// <summary>
        /// The enumerator returns pairs bound to this owner, so editing a pair's Value writes
        /// through SetAt. The pairs are built into a separate array, so changing values while
        /// enumerating does not touch the list being iterated.
        /// </summary>
        public IEnumerator GetEnumerator()
        {
            MiviTro.Generics.vdArray<vdElevatedGradientColorKeyValuePair> keys = new MiviTro.Generics.vdArray<vdElevatedGradientColorKeyValuePair>();
            foreach (var item in mItems)
            {
                keys.AddItem(new vdElevatedGradientColorKeyValuePair(this, item.Key));
            }
            return keys.GetEnumerator();
        }

        /// <summary>
        /// Items of any other type are ignored without error. An existing key gets its color
        /// overwritten.
        /// </summary>
        public void Add(object item)
        {
            vdElevatedGradientColorKeyValuePair kvp = item as vdElevatedGradientColorKeyValuePair;
            if (kvp == null)
                return;
            // For an ownerless pair, Value returns the stored mColor. For a pair bound to an
            // owner, Value reads that owner's color at Key.
            mItems[kvp.Key] = kvp.Value;
        }

        public class vdElevatedGradientColorKeyValuePair
        {
            private double mKey;
            private Color mColor = Color.Empty;
            private ElevatedGradientColors mOwner;
            public vdElevatedGradientColorKeyValuePair()
            {
            }
            public vdElevatedGradientColorKeyValuePair(ElevatedGradientColors owner, double key)
            {
                mKey = key;
                mOwner = owner;
            }
            /// <summary>
            /// Gets or sets the key of <see cref="ElevatedGradientColors"/> item
            /// </summary>
            [MiviTro.Serialize.ScriptSerialize]
            [Browsable(false)]
            public double Key
            {
                get { return mKey; }
                set
                {
                    // A bound pair's key cannot change. Otherwise it would point at a different
                    // entry than the one it was created for.
                    if (mOwner == null)
                        mKey = value;
                }
            }
            /// <summary>
            /// Gets or sets the value of <see cref="ElevatedGradientColors"/> item 
            /// </summary>
            [MiviTro.Serialize.ScriptSerialize]
            [Browsable(true)]
            public Color  Value
            {
                get
                {
                    if (mOwner == null)
                        return mColor;
                    // A bound pair reads live from its owner, so it always shows the current
                    // color. If the key was removed, it gets Color.Empty or the interpolated
                    // color, depending on the owner's IsIndexed setting.
                    return mOwner.GetAt(Key, Color.Empty); 
                }
                set 
                {
                    // The color is also kept locally, so the pair still holds its value if it is
                    // later used without an owner.
                    mColor = value;
                    if (mOwner != null)
                        mOwner.SetAt(Key, value);
                }
            }
            
            public override string ToString()
            {
                return this.Key.ToString();
            }
        }
	}
}
