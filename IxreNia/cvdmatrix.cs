/*
 * Wraps a geometry Matrix for COM. It offers element access, in-place transformations,
 * decomposition into rotations and properties, and point transformation. Instead of deriving from
 * cvdObject, it implements vdObject itself with its own mObj field. Elements are reached by
 * reflection on properties named A followed by row and column. The enumerator and the indexer both
 * use that access path. Rotate, Translate, Scale, Mult, Inverse and ExtrudeMatrix change the
 * wrapped matrix in place.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using MiviTro.Geometry;

namespace IxreNia {
	[
		ComVisible(true),
		Guid("DA142D0C-8C2B-4a95-BD7C-717A25DBD81A"),
		ClassInterface(ClassInterfaceType.None),
		ComDefaultInterfaceAttribute(typeof(IxveVo.vdmatrix))
	]
	public class cvdmatrix : IxveVo.vdObject, IxveVo.vdmatrix, System.Collections.IEnumerable {
		protected Matrix mObj;
		public cvdmatrix()
		{
			mObj = new Matrix();
		}
		internal Matrix Wrapper => mObj;
		public cvdmatrix(Matrix wrapObj)
		{
			mObj = wrapObj;
		}
		public object WrapperObject => Wrapper;
		/// <summary>
		/// Returns the IUnknown pointer of the wrapped matrix cut down to its low 32 bits.
		/// </summary>
		public int objectptr => unchecked((int)Marshal.GetIUnknownForObject(Wrapper).ToInt64());

		public double this[short Index0, short Index1]
		{
			get
			{
				// Row and column digits are joined into a property name: (1,2) looks up "A12". An
				// index with no matching property throws.
				string str = "A" + Index0.ToString() + Index1.ToString();
				var prop = Wrapper.GetType().GetProperty(str);
				if (prop == null)
					throw new System.Exception("Incorrect property parameters");
				return (double)prop.GetValue(Wrapper, null);
			}
			set
			{
				string str = "A" + Index0.ToString() + Index1.ToString();
				var prop = Wrapper.GetType().GetProperty(str);
				if (prop == null)
					throw new System.Exception("Incorrect property parameters");
				prop.SetValue(Wrapper, value, null);
			}
		}
		public void Init()
		{
			Wrapper.IdentityMatrix();
		}
		public void RotateX(double rotvalue)
		{
			Wrapper.RotateXMatrix(rotvalue);
		}
		public void RotateY(double rotvalue)
		{
			Wrapper.RotateYMatrix(rotvalue);
		}
		public void RotateZ(double rotvalue)
		{
			Wrapper.RotateZMatrix(rotvalue);
		}
		public void Translate(double dx, double dy, double dz)
		{
			Wrapper.TranslateMatrix(dx, dy, dz);
		}

		public void ScaleMatrix(double xvalue, double yvalue, double zvalue)
		{
			Wrapper.ScaleMatrix(xvalue, yvalue, zvalue);
		}
		public void Mult(IxveVo.vdmatrix mat)
		{
			// The argument must be a cvdmatrix, because its wrapped Matrix is read directly.
			Wrapper.Multiply(((cvdmatrix)mat).Wrapper);
		}
		public void Inverse()
		{
			Wrapper.Invert();
		}
		public IxveVo.vdxyz Rotations
		{
			get
			{
				double xAngle = 0, yAngle = 0, zAngle = 0;
				// The angles are read from the inverted matrix, and the wrapped matrix itself
				// stays as it is.
				MiviTro.Geometry.MatrixProperties.getRotations(Wrapper.GetInvertion(), out xAngle, out yAngle, out zAngle);
				return new cvdxyz(new gPoint(xAngle, yAngle, zAngle));
			}
		}
		public void ExtrudeMatrix(double extrutionX, double extrutionY, double extrutionZ)
		{
			Wrapper.ApplyECS2WCS(new Vector(extrutionX, extrutionY, extrutionZ));
		}
		public object TransformPt(object point)
		{
			return Variants.GPoint2Variant(Wrapper.Transform(Variants.Variant2GPoint(point)));
		}

		public object MatrixProperties
		{
			get
			{
				// The order is fixed: three scales, Zangle, three Zdir components, then three
				// offset components, ten values in all.
				return new double[] { Wrapper.Properties.Scales.x, Wrapper.Properties.Scales.y, Wrapper.Properties.Scales.z, Wrapper.Properties.Zangle, Wrapper.Properties.Zdir.x, Wrapper.Properties.Zdir.y, Wrapper.Properties.Zdir.z, Wrapper.Properties.Offset.x, Wrapper.Properties.Offset.y, Wrapper.Properties.Offset.z };
			}
		}
		public System.Collections.IEnumerator GetEnumerator()
		{
			// The 4x4 array is filled through the reflection indexer, so enumeration yields A00 to
			// A33 in row-major order.
			Array arr = Array.CreateInstance(typeof(double), 4, 4);
			for (short i = 0; i < 4; i++)
			{
				short j = 0;
				while (j < 4) { arr.SetValue(this[i, j], i, j); j++; }
			}
			return arr.GetEnumerator();
		}
		public string ObjectType
		{
			get
			{
				// For a plain Matrix this gives "MATRIX"; the invariant culture keeps the
				// upper-casing the same on every system locale.
				return Wrapper.GetType().Name.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
			}
		}
	}
}
