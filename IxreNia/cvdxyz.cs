/*
 * Exposes a 3D point over COM by reading and writing a wrapped MiviTro gPoint. Value and
 * Transformby write their results into the existing gPoint through CopyFrom, not into a new one,
 * so every holder of the wrapper sees the change.
 */
using System;
using System.Runtime.InteropServices;
using System.Globalization;

namespace IxreNia
{
	[System.Runtime.InteropServices.GuidAttribute("02209453-C8D0-4fff-A365-D662B6EE67DA")]
	[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
	[System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IxveVo.vdxyz))]
	[System.Runtime.InteropServices.ComVisibleAttribute(true)]
	public class cvdxyz : IxveVo.vdObject, IxveVo.vdxyz
	{
		protected MiviTro.Geometry.gPoint mObj;

		public cvdxyz()
		{
			// The parameterless form starts from a newly constructed gPoint.
			mObj = new MiviTro.Geometry.gPoint();
		}

		internal MiviTro.Geometry.gPoint Wrapper
		{
			get
			{
				return mObj;
			}
		}

		public cvdxyz(MiviTro.Geometry.gPoint wrapObj)
		{
			mObj = wrapObj;
		}
		public object WrapperObject
		{
			get
			{
				return Wrapper; 
			}
		}

		public int objectptr 
		{
			get 
			{
				// The pointer is truncated to 32 bits on 64-bit processes. The IUnknown reference
				// obtained here is never released.
				IntPtr handle = System.Runtime.InteropServices.Marshal.GetIUnknownForObject(Wrapper);
				return unchecked((int)handle.ToInt64());
			}
		}

		public object Value
		{
			get
			{
				return IxreNia.Variants.GPoint2Variant(Wrapper);
			}

			set
			{
				// The variant is converted to a gPoint, and its coordinates are copied into the
				// wrapped point.
				Wrapper.CopyFrom(IxreNia.Variants.Variant2GPoint(value));
			}
		}

		public double x
		{
			get
			{
				return Wrapper.x;
			}

			set
			{
				Wrapper.x = value;
			}
		}

		public double y
		{
			get
			{
				return Wrapper.y;
			}

			set
			{
				Wrapper.y = value;
			}
		}

		public double z
		{
			get
			{
				return Wrapper.z;
			}

			set
			{
				Wrapper.z = value;
			}
		}

		public void Transformby(IxveVo.vdmatrix mat)
		{
			// The matrix must be a cvdmatrix; the transformed result overwrites this point's
			// coordinates.
			MiviTro.Geometry.Matrix matrix = ((IxreNia.cvdmatrix)mat).Wrapper;
			Wrapper.CopyFrom(matrix.Transform(Wrapper));
		}

		public void SetValueEx(
			double x,
			double y,
			double z)
		{
			Wrapper.x = x;
			Wrapper.y = y;
			Wrapper.z = z;
		}

		public string ObjectType
		{
			get
			{
				// Upper-cases the runtime type name with the invariant culture, so the result does
				// not change with the current culture.
				return Wrapper.GetType().Name.ToUpper(CultureInfo.InvariantCulture);
			}		
		}


	}
}
