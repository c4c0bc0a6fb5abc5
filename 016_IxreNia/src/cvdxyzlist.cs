/*
 * Exposes a list of 3D points to COM, either created empty or wrapping an existing gPoints list.
 * Single points go in and out through cvdxyz wrappers, and the whole list through a variant via
 * the Variants helpers. Changes act on the wrapped list itself, so anything else holding the same
 * gPoints sees them.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.Collections;
using System.Globalization;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("26AE8BA0-8197-403D-87D3-860AE5C9B838")]
	[ComDefaultInterface(typeof(IxveVo.vdxyzlist))]
	[ComVisible(true)]
	public class cvdxyzlist : IxveVo.vdObject, IxveVo.vdxyzlist, IEnumerable 
	{
		protected MiviTro.Geometry.gPoints mObj;

		public cvdxyzlist()
		{
			mObj = new MiviTro.Geometry.gPoints();
		}

		internal MiviTro.Geometry.gPoints Wrapper
		{
			get
			{
				return mObj;
			}
		}

		public cvdxyzlist(MiviTro.Geometry.gPoints wrapObj)
		{
			mObj = wrapObj;
		}

		public object  WrapperObject
		{
			get
			{ return Wrapper; }
		}

		public int objectptr
		{
			get
			{ 
				IntPtr ptr = System.Runtime.InteropServices.Marshal.GetIUnknownForObject(Wrapper);
				return ptr.ToInt32();
			}
		}

		#region vdxyzlist Members

		public IxveVo.vdxyz this[int Index]
		{
			get
			{
				return new cvdxyz(Wrapper[Index]);
			} 
			set
			{
				this.Wrapper[Index] = ((cvdxyz)value).Wrapper;
			}
		}

		public int Count
		{
			get 
			{
				return Wrapper.Count;
			}
			set
			{
				// Resizing appends default gPoint values or removes points from the end; a
				// negative or unchanged value is ignored. Going from 3 to 5 adds two points, and
				// going from 3 to 1 removes the last two.
				int wrapperCount = Wrapper.Count;
				if (value < 0 || value == wrapperCount)
					return;
				if (value > wrapperCount)
				{
					int n = value - wrapperCount;
					for (int i=0;i<n;i++)
						Wrapper.Add(new MiviTro.Geometry.gPoint());
				}
				else
				{
					int n = wrapperCount - value;
					for (int i=0;i<n;i++)
						Wrapper.RemoveLast();
				}
			}
		}
    
        public IxveVo.vdxyz Add(double x, double y, double z)
		{
			MiviTro.Geometry.gPoint pt = new MiviTro.Geometry.gPoint(x,y,z);
			Wrapper.Add(pt);
			return new cvdxyz(pt);
		}
    
    
		public bool AddItem(IxveVo.vdxyz  Object )
		{
			Wrapper.Add(((cvdxyz)Object).Wrapper);
            return true;
		}
    
		public void RemoveAll()
		{
			Wrapper.RemoveAll();
		}

		public object Value
		{
			get
			{
				return Variants.GPoints2Variant(Wrapper);
			} 
			set
			{
				// Contents are replaced in place instead of swapping the list object, so the same
				// gPoints instance stays wrapped.
				Wrapper.RemoveAll();
				Wrapper.AddRange(Variants.Variant2GPoints(value));
			}
		}

		public void Transformby(IxveVo.vdmatrix mat)
		{
			((cvdmatrix)mat).Wrapper.Transform(Wrapper);
		}

        #endregion
		#region IEnumerable Members

		/// <summary>
		/// Builds a snapshot array of cvdxyz wrappers, so later changes to the list's length do not
		/// affect the enumeration.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			int count = 0;
			Array params1 = Array.CreateInstance(typeof(object),Wrapper.Count);
			foreach(MiviTro.Geometry.gPoint pt in Wrapper)
			{
				object obj = new cvdxyz(pt);
				params1.SetValue(obj,count++);
			}
			return params1.GetEnumerator();
		}

		#endregion

		public string ObjectType
		{
			// Reports the wrapped list's runtime type name in upper case, using invariant culture
			// so the result does not vary with locale.
			get { return this.Wrapper.GetType().Name.ToUpper(CultureInfo.InvariantCulture); }
		}

	}

}
