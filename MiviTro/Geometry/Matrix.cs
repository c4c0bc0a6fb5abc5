/*
 * Represents a 4x4 transformation matrix of doubles, stored in the nested vdmatrix struct and
 * applied to points as column vectors (x' = A00*x + A01*y + A02*z + A03). Column 3 holds the
 * translation, and row 3 is read only by the projectTransform family for perspective division. The
 * rotation, scale, shear, translation, frame and view builders each make a small matrix and append
 * it through Multiply, so it takes effect after the transforms already present. Every change to
 * the entries goes through the A.. setters or a CopyFrom, IdentityMatrix, Invert or Multiply path
 * that clears the lazily built MatrixProperties cache. The remaining members map points, vertexes,
 * vectors and point lists (including GDI output and triangle-strip outline order), compare within
 * a tolerance, hash, and round-trip through text and the Serializer.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
    /// <summary>
    /// COM clients reach the class only through its default IMatrix interface, because no class
    /// interface is generated. The type converter lets a property grid expand the sixteen A..
    /// entries.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IMatrix)), Guid("107392e8-7bf9-4517-9fc4-934247fa35a2")]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    public class Matrix : BaseObject, IVDSerialise, IFromString, ICloneable, IMatrix, ICompareHash
    {
        public const string classname = "Matrix";
        /// <summary>
        /// Shared identity instance that IsUnitMatrix compares against. It is a mutable public
        /// field, so changing its entries changes what every Matrix treats as identity, and so
        /// which Invert, Multiply and Transform calls are skipped.
        /// </summary>
        public static Matrix Identity = new Matrix();
        /// <summary>
        /// Created on demand by Properties and reset to null by UpdateMatrixProperties whenever an
        /// entry changes, so derived values are always rebuilt from the current entries.
        /// </summary>
        private MatrixProperties mMatrixProperties;
        /// <summary>
        /// The sixteen entries. vdmatrix is a struct, so assigning it copies every value, and
        /// CopyFrom relies on that so two matrices never share storage.
        /// </summary>
        private vdmatrix mItems = vdmatrix.Identity();

        /// <summary>
        /// Flat storage where aRC is row R, column C. Transform treats points as column vectors, so
        /// a03, a13 and a23 are the translation and row 3 only feeds the perspective divisor w.
        /// </summary>
        internal struct vdmatrix
        {
            public double a00;
            public double a01;
            public double a02;
            public double a03;
            public double a10;
            public double a11;
            public double a12;
            public double a13;
            public double a20;
            public double a21;
            public double a22;
            public double a23;
            public double a30;
            public double a31;
            public double a32;
            public double a33;

            public static vdmatrix Identity()
            {
                // All other fields default to zero, so only the diagonal needs setting.
                return new vdmatrix() { a00 = 1.0, a11 = 1.0, a22 = 1.0, a33 = 1.0 };
            }


            /// <summary>
            /// Folds the sixteen entries, row by row, into a running value as hash*31 + element
            /// hash, starting from 17*31 = 527. Each entry is first reduced by
            /// Globals.GetCompareHash with the same second argument d.
            /// </summary>
            public override int GetHashCode()
            {
                int d = 10;
                int hash = unchecked(17 * 31);
                hash = hash * 31 + Globals.GetCompareHash(a00,d);
                hash = hash * 31 + Globals.GetCompareHash(a01, d);
                hash = hash * 31 + Globals.GetCompareHash(a02, d);
                hash = hash * 31 + Globals.GetCompareHash(a03, d);

                hash = hash * 31 + Globals.GetCompareHash(a10, d);
                hash = hash * 31 + Globals.GetCompareHash(a11, d);
                hash = hash * 31 + Globals.GetCompareHash(a12, d);
                hash = hash * 31 + Globals.GetCompareHash(a13, d);

                hash = hash * 31 + Globals.GetCompareHash(a20, d);
                hash = hash * 31 + Globals.GetCompareHash(a21, d);
                hash = hash * 31 + Globals.GetCompareHash(a22, d);
                hash = hash * 31 + Globals.GetCompareHash(a23, d);

                hash = hash * 31 + Globals.GetCompareHash(a30, d);
                hash = hash * 31 + Globals.GetCompareHash(a31, d);
                hash = hash * 31 + Globals.GetCompareHash(a32, d);
                hash = hash * 31 + Globals.GetCompareHash(a33, d);
                return hash;
            }

            /// <summary>
            /// Produces the conventional product m2·m1 rather than m1·m2: the new a01, for example,
            /// sums m2.a0k times m1.ak1. Applied to a column point, the result performs m1 first
            /// and m2 second, which is why Multiply appends later transforms this way.
            /// </summary>
            public static vdmatrix operator *(vdmatrix m1, vdmatrix m2)
            {
                vdmatrix retm =  new vdmatrix()
                {
                    a00 = m1.a00 * m2.a00 + m1.a10 * m2.a01 + m1.a20 * m2.a02 + m1.a30 * m2.a03,
                    a01 = m1.a01 * m2.a00 + m1.a11 * m2.a01 + m1.a21 * m2.a02 + m1.a31 * m2.a03,
                    a02 = m1.a02 * m2.a00 + m1.a12 * m2.a01 + m1.a22 * m2.a02 + m1.a32 * m2.a03,
                    a03 = m1.a03 * m2.a00 + m1.a13 * m2.a01 + m1.a23 * m2.a02 + m1.a33 * m2.a03,
                    a10 = m1.a00 * m2.a10 + m1.a10 * m2.a11 + m1.a20 * m2.a12 + m1.a30 * m2.a13,
                    a11 = m1.a01 * m2.a10 + m1.a11 * m2.a11 + m1.a21 * m2.a12 + m1.a31 * m2.a13,
                    a12 = m1.a02 * m2.a10 + m1.a12 * m2.a11 + m1.a22 * m2.a12 + m1.a32 * m2.a13,
                    a13 = m1.a03 * m2.a10 + m1.a13 * m2.a11 + m1.a23 * m2.a12 + m1.a33 * m2.a13,
                    a20 = m1.a00 * m2.a20 + m1.a10 * m2.a21 + m1.a20 * m2.a22 + m1.a30 * m2.a23,
                    a21 = m1.a01 * m2.a20 + m1.a11 * m2.a21 + m1.a21 * m2.a22 + m1.a31 * m2.a23,
                    a22 = m1.a02 * m2.a20 + m1.a12 * m2.a21 + m1.a22 * m2.a22 + m1.a32 * m2.a23,
                    a23 = m1.a03 * m2.a20 + m1.a13 * m2.a21 + m1.a23 * m2.a22 + m1.a33 * m2.a23,
                    a30 = m1.a00 * m2.a30 + m1.a10 * m2.a31 + m1.a20 * m2.a32 + m1.a30 * m2.a33,
                    a31 = m1.a01 * m2.a30 + m1.a11 * m2.a31 + m1.a21 * m2.a32 + m1.a31 * m2.a33,
                    a32 = m1.a02 * m2.a30 + m1.a12 * m2.a31 + m1.a22 * m2.a32 + m1.a32 * m2.a33,
                    a33 = m1.a03 * m2.a30 + m1.a13 * m2.a31 + m1.a23 * m2.a32 + m1.a33 * m2.a33,
                };
                return retm;
            }
            /// <summary>
            /// Full 24-term expansion of the 4x4 determinant over every permutation, with signs by
            /// parity. It is the divisor Invert uses.
            /// </summary>
            public double Determinant()
            {
                return  a03 * a12 * a21 * a30
                        - a02 * a13 * a21 * a30
                        - a03 * a11 * a22 * a30
                        + a01 * a13 * a22 * a30
                        + a02 * a11 * a23 * a30
                        - a01 * a12 * a23 * a30
                        - a03 * a12 * a20 * a31
                        + a02 * a13 * a20 * a31
                        + a03 * a10 * a22 * a31
                        - a00 * a13 * a22 * a31
                        - a02 * a10 * a23 * a31
                        + a00 * a12 * a23 * a31
                        + a03 * a11 * a20 * a32
                        - a01 * a13 * a20 * a32
                        - a03 * a10 * a21 * a32
                        + a00 * a13 * a21 * a32
                        + a01 * a10 * a23 * a32
                        - a00 * a11 * a23 * a32
                        - a02 * a11 * a20 * a33
                        + a01 * a12 * a20 * a33
                        + a02 * a10 * a21 * a33
                        - a00 * a12 * a21 * a33
                        - a01 * a10 * a22 * a33
                        + a00 * a11 * a22 * a33;
            }
            /// <summary>
            /// Inverts in place as the adjugate divided by the determinant, where each bRC is the
            /// signed 3x3 cofactor belonging at row R, column C of the inverse. All cofactors are
            /// computed into locals from the original entries before any entry is overwritten.
            /// There is no zero-determinant check, so then _det is infinite and the entries become
            /// infinite or NaN.
            /// </summary>
            public void Invert()
            {
                double det = Determinant();

                double b00 = a12 * a23 * a31 - a13 * a22 * a31 + a13 * a21 * a32 - a11 * a23 * a32 - a12 * a21 * a33 + a11 * a22 * a33;
                double b01 = a03 * a22 * a31 - a02 * a23 * a31 - a03 * a21 * a32 + a01 * a23 * a32 + a02 * a21 * a33 - a01 * a22 * a33;
                double b02 = a02 * a13 * a31 - a03 * a12 * a31 + a03 * a11 * a32 - a01 * a13 * a32 - a02 * a11 * a33 + a01 * a12 * a33;
                double b03 = a03 * a12 * a21 - a02 * a13 * a21 - a03 * a11 * a22 + a01 * a13 * a22 + a02 * a11 * a23 - a01 * a12 * a23;
                double b10 = a13 * a22 * a30 - a12 * a23 * a30 - a13 * a20 * a32 + a10 * a23 * a32 + a12 * a20 * a33 - a10 * a22 * a33;
                double b11 = a02 * a23 * a30 - a03 * a22 * a30 + a03 * a20 * a32 - a00 * a23 * a32 - a02 * a20 * a33 + a00 * a22 * a33;
                double b12 = a03 * a12 * a30 - a02 * a13 * a30 - a03 * a10 * a32 + a00 * a13 * a32 + a02 * a10 * a33 - a00 * a12 * a33;
                double b13 = a02 * a13 * a20 - a03 * a12 * a20 + a03 * a10 * a22 - a00 * a13 * a22 - a02 * a10 * a23 + a00 * a12 * a23;
                double b20 = a11 * a23 * a30 - a13 * a21 * a30 + a13 * a20 * a31 - a10 * a23 * a31 - a11 * a20 * a33 + a10 * a21 * a33;
                double b21 = a03 * a21 * a30 - a01 * a23 * a30 - a03 * a20 * a31 + a00 * a23 * a31 + a01 * a20 * a33 - a00 * a21 * a33;
                double b22 = a01 * a13 * a30 - a03 * a11 * a30 + a03 * a10 * a31 - a00 * a13 * a31 - a01 * a10 * a33 + a00 * a11 * a33;
                double b23 = a03 * a11 * a20 - a01 * a13 * a20 - a03 * a10 * a21 + a00 * a13 * a21 + a01 * a10 * a23 - a00 * a11 * a23;
                double b30 = a12 * a21 * a30 - a11 * a22 * a30 - a12 * a20 * a31 + a10 * a22 * a31 + a11 * a20 * a32 - a10 * a21 * a32;
                double b31 = a01 * a22 * a30 - a02 * a21 * a30 + a02 * a20 * a31 - a00 * a22 * a31 - a01 * a20 * a32 + a00 * a21 * a32;
                double b32 = a02 * a11 * a30 - a01 * a12 * a30 - a02 * a10 * a31 + a00 * a12 * a31 + a01 * a10 * a32 - a00 * a11 * a32;
                double b33 = a01 * a12 * a20 - a02 * a11 * a20 + a02 * a10 * a21 - a00 * a12 * a21 - a01 * a10 * a22 + a00 * a11 * a22;
                // One division, then sixteen multiplications.
                double _det = 1d / det;
                a00 = b00 * _det; a01 = b01 * _det; a02 = b02 * _det; a03 = b03 * _det;
                a10 = b10 * _det; a11 = b11 * _det; a12 = b12 * _det; a13 = b13 * _det;
                a20 = b20 * _det; a21 = b21 * _det; a22 = b22 * _det; a23 = b23 * _det;
                a30 = b30 * _det; a31 = b31 * _det; a32 = b32 * _det; a33 = b33 * _det;
            }
        }

        /// <summary>
        /// Builds a rotation from the quaternion components using the doubled products below. The
        /// quaternion is not normalized, so a non-unit quaternion gives a scaled, non-orthonormal
        /// 3x3 block. The field initializer has already set identity, and each assignment runs
        /// through the cache-clearing setters.
        /// </summary>
        public Matrix(Quaternion q)
        {
            double x2 = q.x * q.x;
            double xy = q.x * q.y;
            double xz = q.x * q.z;
            double xw = q.x * q.w;
           
            double y2 = q.y * q.y;
            double yz = q.y * q.z;
            double yw = q.y * q.w;

            double z2 = q.z * q.z;
            double zw = q.z * q.w;

            // Each diagonal entry is 1 - 2(sum of the other two squared components); q = (0,0,0,1)
            // gives all off-diagonal terms 0 and the identity.
            A00 = 1 - 2 * (y2 + z2);
            A10 = 2 * (xy - zw);
            A20 = 2 * (xz + yw);

            A01 = 2 * (xy + zw);
            A11 = 1 - 2 * (x2 + z2);
            A21 = 2 * (yz - xw);

            A02 = 2 * (xz - yw);
            A12 = 2 * (yz + xw);
            A22 = 1 - 2 * (x2 + y2);

            // Clears the translation column and the projective row and sets A33 to 1, keeping the
            // matrix affine. The setters skip any value that already matches identity.
            A13 = A23 = A03 = A32 = A31 = A30 = 0;
            A33 = 1;
           
        }
        /// <summary>
        /// Identity matrix
        /// </summary>
        public Matrix()
        {
            IdentityMatrix();
        }
        /// <summary>
        /// Copy matrix
        /// </summary>
        /// <param name="m"></param>
        public Matrix(Matrix m)
        {
            // A null source leaves the identity set by the field initializer, because CopyFrom
            // ignores null.
            CopyFrom(m);
        }
        /// <summary>
        /// Each setter returns without touching the cache when the new value is exactly equal;
        /// otherwise it clears the cached MatrixProperties and then stores. NaN never compares
        /// equal, so assigning NaN always clears the cache. All sixteen A.. properties follow this
        /// pattern.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A00 { get { return mItems.a00; } set { if (value == mItems.a00) return; UpdateMatrixProperties(); mItems.a00 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A01 { get { return mItems.a01; } set { if (value == mItems.a01) return; UpdateMatrixProperties(); mItems.a01 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A02 { get { return mItems.a02; } set { if (value == mItems.a02) return; UpdateMatrixProperties(); mItems.a02 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A03 { get { return mItems.a03; } set { if (value == mItems.a03) return; UpdateMatrixProperties(); mItems.a03 = value; } }

        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A10 { get { return mItems.a10; } set { if (value == mItems.a10) return; UpdateMatrixProperties(); mItems.a10 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A11 { get { return mItems.a11; } set { if (value == mItems.a11) return; UpdateMatrixProperties(); mItems.a11 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A12 { get { return mItems.a12; } set { if (value == mItems.a12) return; UpdateMatrixProperties(); mItems.a12 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A13 { get { return mItems.a13; } set { if (value == mItems.a13) return; UpdateMatrixProperties(); mItems.a13 = value; } }
        
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A20 { get { return mItems.a20; } set { if (value == mItems.a20) return; UpdateMatrixProperties(); mItems.a20 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A21 { get { return mItems.a21; } set { if (value == mItems.a21) return; UpdateMatrixProperties(); mItems.a21 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A22 { get { return mItems.a22; } set { if (value == mItems.a22) return; UpdateMatrixProperties(); mItems.a22 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A23 { get { return mItems.a23; } set { if (value == mItems.a23) return; UpdateMatrixProperties(); mItems.a23 = value; } }
        
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A30 { get { return mItems.a30; } set { if (value == mItems.a30) return; UpdateMatrixProperties(); mItems.a30 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A31 { get { return mItems.a31; } set { if (value == mItems.a31) return; UpdateMatrixProperties(); mItems.a31 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A32 { get { return mItems.a32; } set { if (value == mItems.a32) return; UpdateMatrixProperties(); mItems.a32 = value; } }
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))] public double A33 { get { return mItems.a33; } set { if (value == mItems.a33) return; UpdateMatrixProperties(); mItems.a33 = value; } }

        /// <summary>
        /// Built on first access from the current entries and reused until an entry changes.
        /// </summary>
        [Browsable(false)]
        public MatrixProperties Properties { get { if (mMatrixProperties == null) mMatrixProperties = new MatrixProperties(this); return mMatrixProperties; } }
        /// <summary>
        /// Xdir, Ydir and Zdir are columns 0, 1 and 2 of the 3x3 block, that is, the images of the
        /// unit axes without translation. The getters build new vectors from the entries, so
        /// editing a returned vector does not change the matrix. Each setter writes three entries
        /// through the cache-clearing setters.
        /// </summary>
        [Browsable(false)]
        public Vector Xdir { get { return new Vector(A00, A10, A20); } set { A00 = value.x; A10 = value.y; A20 = value.z; } }
        [Browsable(false)]
        public Vector Ydir { get { return new Vector(A01, A11, A21); } set { A01 = value.x; A11 = value.y; A21 = value.z; } }
        [Browsable(false)]
        public Vector Zdir { get { return new Vector(A02, A12, A22); } set { A02 = value.x; A12 = value.y; A22 = value.z; } }
        /// <summary>
        /// Offset of the coordinate system
        /// </summary>
        [Browsable(false)]
        public gPoint Offset { get { return new gPoint(A03, A13, A23); } set { A03 = value.x; A13 = value.y; A23 = value.z; } }
        /// <summary>
        /// Length of Zdir carrying the sign of A22, or 0 when A22 is within Default3DMatrixEquality
        /// of zero. Example: Zdir = (0, 0, -2) gives 2 * 2 / -2 = -2.
        /// </summary>
        [Browsable(false)]
        public double ZExtrusion
        {
            get
            {
                if (Globals.AreEqual(A22, 0, Globals.Default3DMatrixEquality)) return 0;
                return Zdir.Length * Math.Abs(A22) / (A22);
            }
        }

        /// <summary>
        /// Copies m1 and appends m2 through Multiply, so (m1 * m2).Transform(p) applies m1 and then
        /// m2. Neither operand is modified.
        /// </summary>
        public static Matrix operator*(Matrix m1, Matrix m2)
        {
            Matrix ret = new Matrix(m1);
            ret.Multiply(m2);
            return ret;
        }

        #region Inquire methods...

        /// <summary>
        /// Gets the properties of the  World to Current View Matrix
        /// </summary>
        /// <param name="direction">The view direction vector of the current view</param>
        /// <param name="azimouth">The azimouth angle (radians) of the current view,the angle of the view direction to the XY plane</param>
        /// <param name="tilt">The  tilt angle (radians) of the current view.The angle between the WEC's Y axis and the ECS's XY plane</param>
        /// <param name="twist">The twist angle of the current view</param>
        public void GetWorldToViewProperties(out Vector direction, out double azimouth, out double tilt, out double twist)
        {
            // Works on an inverted copy, so this matrix is unchanged. The copy's Zdir column gives
            // direction, and the copy's Zangle property gives twist.
            Matrix m = GetInvertion();
            MatrixProperties mp = m.Properties;
            direction = m.Zdir;
            twist = mp.Zangle;
            // Tilt comes from a helper vector whose x is the length of direction's XY projection
            // and whose y is direction.z, so it depends only on elevation. Azimouth comes from
            // direction itself.
            tilt = new Vector(new Vector(direction.x, direction.y, 0).Length, direction.z, 0).Angle2DDirection();
            azimouth = direction.Angle2DDirection();
        }
        #endregion

        /// <summary>
        /// Transforms the current plane based on a look point, target point, and twist angle (clockwise rotation around the Z axis) 
        /// </summary>
        /// <param name="eyePosition"></param>
        /// <param name="TagetPoint"></param>
        /// <param name="twistAngle"></param>
        public void SetLookAt(gPoint eyePosition, gPoint TagetPoint, double twistAngle)
        {
            // Builds an eye-to-world placement first, with each step applying after the previous:
            // twist about Z, the Z axis turned onto the vector between the two points by the
            // arbitrary-axis rule, then a move to eyePosition. It then inverts the result so the
            // final matrix maps world points into eye coordinates.
            IdentityMatrix();
            RotateZMatrix(twistAngle);
            ApplyECS2WCS(new Vector(TagetPoint, eyePosition));
            TranslateMatrix(eyePosition);
            Invert();
        }
        /// <summary>
        /// Transforms the current plane using a viewing direction and twist angle
        /// </summary>
        /// <param name="Direction"></param>
        /// <param name="twist"></param>
        public void SetToViewDirection(Vector Direction, double twist)
        {
            // Applies the world-to-ECS rotation for Direction first and the Z rotation after it.
            // ApplyWCS2ECS does nothing when Direction is null or equals +Z.
            IdentityMatrix();
            ApplyWCS2ECS(Direction);
            // A rotation by 2π - twist equals a rotation by -twist, so a positive twist turns X
            // away from Y.
            RotateZMatrix((Math.PI * 2) - twist);
        }
        /// <summary>
        /// Transforms the current view based on azimouth, tilt, and twist angles
        /// </summary>
        /// <param name="azimouth"></param>
        /// <param name="tilt"></param>
        /// <param name="twist"></param>
        public void SetToViewAngles(double azimouth, double tilt, double twist)
        {
            // The first pass builds a throwaway matrix only to compute a direction. It rotates
            // (1,0,0) about Y by tilt and about Z by π + azimouth, then negates it, giving (cos
            // tilt cos azimouth, cos tilt sin azimouth, sin tilt). Azimouth 0 with tilt 0 yields
            // about (1, 0, 0).
            IdentityMatrix();
            RotateYMatrix(tilt);
            RotateZMatrix(Math.PI + azimouth);
            // Not skipped, because -1 is neither 0 nor 1; the negation cancels the extra π added
            // to the Z rotation.
            ScaleMatrix(-1, -1, -1);
            Vector dirx = new Vector(Transform(new gPoint(1, 0, 0)));
            // The second pass discards the throwaway matrix and does the same work as
            // SetToViewDirection with the computed direction.
            IdentityMatrix();
            ApplyWCS2ECS(dirx);
            RotateZMatrix((Math.PI * 2) - twist);
        }
        #region ICloneable Members
        /// <summary>
        ///  Creates a copy if the current matrix.
        /// </summary>
        /// <returns>The copy matrix.</returns>
        public object Clone()
        {
            // The copy holds its own entries, because CopyFrom copies the value-type storage; the
            // properties cache is not shared.
            Matrix ret = new Matrix(); ret.CopyFrom(this); return ret;
        }
        #endregion

        /// <summary>
        /// Called alongside every entry change, so Properties rebuilds on its next access.
        /// </summary>
        internal void UpdateMatrixProperties()
        {
            mMatrixProperties = null;
        }
        /// <summary>
        /// Copy the contents of one matrix to this matrix.
        /// </summary>
        public void CopyFrom(Matrix m)
        {
            // Null is ignored and leaves this matrix unchanged.
            if (m == null) return;
            mItems = m.mItems;
            UpdateMatrixProperties();
        }

        /// <summary>
        /// returns the scale factor.The full multiplication factor of a 1 unit non-rotated block inside a BlockReference object in the y direction
        /// </summary>
        public double OneUnitDY()
        {
            // Read from the cached MatrixProperties, so it costs a rebuild only after the matrix
            // has changed.
            return Properties.Scales.y;
        }

        /// <summary>
        /// Returns an array representation of the matrix given to table transform the matrix into 2d[3x3]
        /// </summary>
        public double[] As2dMatrix()
        {
            // Projects three corners of the unit square with perspective division, then flattens
            // them to z = 0. The image of (0,1) becomes the 2D translation, the image of (1,1)
            // minus it becomes the x axis, and the image of (0,0) minus it becomes the y axis,
            // which flips Y. Identity gives {1, 0, 0, -1, 0, 1}.
            gPoint Ymp = projectTransform(new gPoint(0, 1)); //yupper
            gPoint Xmp = projectTransform(new gPoint(0, 0)); //xlower
            gPoint Dxy = projectTransform(new gPoint(1, 1));

            Ymp.z = Xmp.z = Dxy.z = 0;
            Dxy = Dxy - Ymp;
            Xmp = Xmp - Ymp;
            Vector dir = new Vector(Dxy + Xmp);

            double DyUnit = Dxy.Distance2D(Ymp);
            double distx = Xmp.Distance2D(Ymp);

            // Any of the three measured lengths within Default2DMatrixEquality of zero is reported
            // as null instead of an array.
            if (Globals.AreEqual(DyUnit, 0, Globals.Default2DMatrixEquality)) return null;
            if (Globals.AreEqual(distx, 0, Globals.Default2DMatrixEquality)) return null;
            if (Globals.AreEqual(dir.Length, 0, Globals.Default2DMatrixEquality)) return null;
            // The order is m11, m12, m21, m22, dx, dy, as GetSystemMatrix passes them to the GDI+
            // constructor.
            return new double[] { Dxy.x, Dxy.y, Xmp.x, Xmp.y, Ymp.x, Ymp.y };
        }
        /// <summary>
        /// Returns the System.Drawing.Drawing2D.Matrix representation.It converts the trancormation matrix to cartessian.This means taht the Z axis will be Y and the Y axis will be Z
        /// </summary>
        public System.Drawing.Drawing2D.Matrix GetSystemMatrix()
        {
            // A null from As2dMatrix is passed on. The values are narrowed to float, so large
            // coordinates lose precision.
            double[] M = As2dMatrix();
            if (M == null) return null;
            return new System.Drawing.Drawing2D.Matrix((float)M[0], (float)M[1], (float)M[2], (float)M[3],
                                                      (float)M[4], (float)M[5]);
        }

        #region Modify methods...

        /// <summary>
        /// Resets the Matrix to identity (no transformation takes place
        /// </summary>
        public void IdentityMatrix()
        {
            // Replaces all sixteen entries, including row 3, and clears the cache.
            mItems = vdmatrix.Identity();
            UpdateMatrixProperties();
        }

        public Matrix GetInvertion()
        {
            // Inverts a copy, so this matrix is unchanged.
            Matrix ret = new Matrix(this);
            ret.Invert();
            return ret;
        }
        /// <summary>
        /// Shears the coordinate system in both X and Y axes 
        /// </summary>
        /// <param name="Sx"></param>
        /// <param name="Sy"></param>
        public void Shear(double Sx, double Sy)
        {
            // Does nothing when both angles are near zero. Otherwise x' gains tan(Sx)*y and y'
            // gains tan(Sy)*x; for Sx = π/4, (0,1,0) maps to (1,1,0). The shear is appended after
            // the existing transforms.
            if (Globals.AreEqual(Sx, 0, Globals.Default3DMatrixEquality) && Globals.AreEqual(Sy, 0, Globals.Default3DMatrixEquality)) return;
            Matrix m = new Matrix();
            m.A01 = Math.Tan(Sx);
            m.A10 = Math.Tan(Sy);
            Multiply(m);
        }
        /// <summary>
        /// Scales the coordinate system by specified amounts along each axis and identity, if the values are equal to ZERO
        /// </summary>
        /// <param name="a">The x scale</param>
        /// <param name="b">The Y scale</param>
        /// <param name="c">The Z scale</param>
        public void ScaleMatrix(double a, double b, double c)
        {
            // A zero scale is replaced by 1, so this method never collapses an axis;
            // ScaleMatrix(0, 2, 0) scales only Y. All three equal to 1 is a no-op.
            if (Globals.AreEqual(a, 0, Globals.Default3DMatrixEquality)) a = 1;
            if (Globals.AreEqual(b, 0, Globals.Default3DMatrixEquality)) b = 1;
            if (Globals.AreEqual(c, 0, Globals.Default3DMatrixEquality)) c = 1;
            if (Globals.AreEqual(a, 1, Globals.Default3DMatrixEquality) && Globals.AreEqual(b, 1, Globals.Default3DMatrixEquality) && Globals.AreEqual(c, 1, Globals.Default3DMatrixEquality)) return;
            Matrix m = new Matrix();
            m.A00 = a; m.A11 = b; m.A22 = c;
            Multiply(m);
        }
        /// <summary>
        /// Rotates the coordinate system about a vector, a specified amount in radians
        /// </summary>
        /// <param name="axis">The vector to rotate</param>
        /// <param name="rotation">The angle of rotation in radians</param>
        public void RotateAboutAxis(Vector axis, double rotation)
        {
            // Turns the axis onto Z, rotates about Z, then turns back, each step applying after
            // the previous. A null axis gives a plain Z rotation. An axis equal to +Z does too,
            // because both frame methods skip it.
            if ((gPoint)axis != null) ApplyWCS2ECS(axis);
            RotateZMatrix(rotation);
            if ((gPoint)axis != null) ApplyECS2WCS(axis);
        }
        /// <summary>
        /// Rotates the coordinate system about the X axis.
        /// </summary>
        /// <param name="rads">The rotation angle in radians</param>
        public void RotateXMatrix(double rads)
        {
            // Angles within tolerance of zero are skipped. A positive angle turns Y toward Z:
            // (0,1,0) maps to (0, cos, sin).
            if (Globals.AreEqual(rads, 0, Globals.Default3DMatrixEquality)) return;
            double c;
            double s;
            Matrix m = new Matrix();
            c = Math.Cos(rads);
            s = Math.Sin(rads);
            m.A11 = c;
            m.A22 = c;
            m.A12 = -s;
            m.A21 = s;
            Multiply(m);
        }
        /// <summary>
        /// Rotates the coordinate system about the Y axis.
        /// </summary>
        /// <param name="rads">The rotation angle in radians</param>
        public void RotateYMatrix(double rads)
        {
            // A positive angle turns Z toward X: (0,0,1) maps to (sin, 0, cos), and (1,0,0) maps
            // to (cos, 0, -sin).
            if (Globals.AreEqual(rads, 0, Globals.Default3DMatrixEquality)) return;
            double c;
            double s;
            Matrix m = new Matrix();
            c = Math.Cos(rads);
            s = Math.Sin(rads);
            m.A00 = c;
            m.A22 = c;
            m.A02 = s;
            m.A20 = -s;
            Multiply(m);
        }
        /// <summary>
        ///  Rotates the coordinate system about the Z axis.
        /// </summary>
        /// <param name="rads">The rotation angle in radians</param>
        public void RotateZMatrix(double rads)
        {
            // A positive angle turns X toward Y: rads = π/2 maps (1,0,0) to (0,1,0).
            if (Globals.AreEqual(rads, 0, Globals.Default3DMatrixEquality)) return;
            double c;
            double s;
            Matrix m = new Matrix();
            c = Math.Cos(rads);
            s = Math.Sin(rads);
            m.A00 = c;
            m.A11 = c;
            m.A01 = -s;
            m.A10 = s;
            Multiply(m);
        }
        /// <summary>
        /// Translates the coordinate system by specified Vertex location.
        /// </summary>
        /// <param name="pt">The Vertex location to translate</param>
        public void TranslateMatrix(gPoint pt)
        {
            // pt must not be null, because its coordinates are read directly.
            TranslateMatrix(pt.x, pt.y, pt.z);
        }
        /// <summary>
        /// Translates the coordinate system by specified amount.
        /// </summary>
        /// <param name="dx">x coordinates</param>
        /// <param name="dy">y coordinates</param>
        /// <param name="dz">z coordinates</param>
        public void TranslateMatrix(double dx, double dy, double dz)
        {
            // Does nothing when all three offsets are near zero. The translation is appended, so
            // it moves points after the existing transforms: translating by (5,0,0) and then
            // calling ScaleMatrix(2,2,2) sends (1,0,0) to (12,0,0).
            if (Globals.AreEqual(dx, 0, Globals.Default3DMatrixEquality) && Globals.AreEqual(dy, 0, Globals.Default3DMatrixEquality) && Globals.AreEqual(dz, 0, Globals.Default3DMatrixEquality)) return;
            Matrix m = new Matrix();
            m.A03 += dx;
            m.A13 += dy;
            m.A23 += dz;
            Multiply(m);
        }

        #endregion

        #region Transform methods...



        /// <summary>
        /// Adds thickness to the source z, then applies an affine transform that ignores row 3. pt
        /// and v must be different objects, because v.x is written before pt.x is read again for
        /// v.y.
        /// </summary>
        public void TransformPt(gPoint pt, double thickness, gPoint v)
        {
            v.x = A00 * pt.x + A01 * pt.y + A02 * (pt.z + thickness) + A03;
            v.y = A10 * pt.x + A11 * pt.y + A12 * (pt.z + thickness) + A13;
            v.z = A20 * pt.x + A21 * pt.y + A22 * (pt.z + thickness) + A23;
        }
        /// <summary>
        /// Writes only v.x and v.y; v.z keeps whatever it held.
        /// </summary>
        public void TransformPt2d(gPoint pt, double thickness, gPoint v)
        {
            v.x = A00 * pt.x + A01 * pt.y + A02 * (pt.z + thickness) + A03;
            v.y = A10 * pt.x + A11 * pt.y + A12 * (pt.z + thickness) + A13;
        }
        public void TransformRefPt(ref gPoint pt)
        {
            // Computes into locals first so the source coordinates are not overwritten
            // mid-calculation, which lets this version work in place.
            double X = A00 * pt.x + A01 * pt.y + A02 * pt.z + A03;
            double Y = A10 * pt.x + A11 * pt.y + A12 * pt.z + A13;
            double Z = A20 * pt.x + A21 * pt.y + A22 * pt.z + A23;
            pt.x = X; pt.y = Y; pt.z = Z;
        }
        /// <summary>
        /// Affine only, with no perspective division. pt and v must be distinct objects for the
        /// same reason as the thickness overload, which is why Transform(gPoints) copies each point
        /// into a scratch point first.
        /// </summary>
        public void TransformPt(gPoint pt, gPoint v)
        {
            v.x = A00 * pt.x + A01 * pt.y + A02 * pt.z + A03;
            v.y = A10 * pt.x + A11 * pt.y + A12 * pt.z + A13;
            v.z = A20 * pt.x + A21 * pt.y + A22 * pt.z + A23;
        }
        public void TransformPt2d(gPoint pt, gPoint v)
        {
            // Writes x, y and z, and divides by w from row 3 when w is nonzero.
            projectTransform_ref(pt.x, pt.y, pt.z, ref v);
        }

        /// <summary>
        /// Transform the given Vertex array with the specified matrix.
        /// </summary>
        /// <param name="pts">The given array of points.</param>
        public void Transform(Vertexes pts)
        {
            Transform(pts, true);
        }
        public void Transform(Vertexes pts, bool CheckMirror)
        {
            // A matrix within tolerance of identity leaves the vertexes unchanged. isMirrorAngles
            // is evaluated once per call and only when CheckMirror is true; if it reports
            // mirroring, every Bulge is negated, and otherwise bulges are kept.
            if (IsUnitMatrix()) return;
            bool mirror = false;
            if (CheckMirror) mirror = Properties.isMirrorAngles();
            // Locals hold the new coordinates so all three are computed from the old ones before
            // any is written. Row 3 is ignored.
            double x = 0, y = 0, z = 0;
            foreach (Vertex vrt in pts)
            {
                x = A00 * vrt.x + A01 * vrt.y + A02 * vrt.z + A03;
                y = A10 * vrt.x + A11 * vrt.y + A12 * vrt.z + A13;
                z = A20 * vrt.x + A21 * vrt.y + A22 * vrt.z + A23;
                vrt.x = x; vrt.y = y; vrt.z = z;
                vrt.Bulge = vrt.Bulge * ((mirror) ? -1 : 1);
            }
        }
        /// <summary>
        ///	Transform the given System.Drawing.PointF array with the specified matrix.
        /// </summary>
        /// <param name="pts">The given array of points.</param>
        public void Transform(PointF[] pts)
        {
            // Uses only the 2D part (A00, A01, A03, A10, A11, A13), with z taken as 0. Input Y is
            // negated before transforming, and the result is stored as computed. With A13 = 5 and
            // otherwise identity, (0, 2) becomes (0, 3).
            if (IsUnitMatrix()) return;
            double x, y;
            for (int i = 0; i < pts.Length; i++)
            {
                x = pts[i].X;//row 0
                y = -pts[i].Y;//row 1

                pts[i].X = (float)(A00 * x + A01 * y + A03);
                pts[i].Y = (float)(A10 * x + A11 * y + A13);
            }
        }
        /// <summary>
        /// Transforms the given Vertex with the specified matrix.
        /// </summary>
        /// <param name="pt">The given Vertex.</param>
        /// <returns>Returns the transformed point.</returns>
        public Vertex Transform(Vertex pt)
        {
            // The bulge is copied unchanged; unlike the Vertexes overload, there is no mirror
            // check.
            return new Vertex(Transform(pt.VertexPoint), pt.Bulge);
        }
        public gPoint Transform(double x, double y, double z)
        {
            return Transform(new gPoint(x, y, z));
        }
        /// <summary>
        /// Transforms the given gPoint with the specified matrix.
        /// </summary>
        /// <param name="pt">The given gPoint.</param>
        /// <returns>Returns the transformed gPoint.</returns>
        public gPoint Transform(gPoint pt)
        {
            // Returns a new point and leaves pt untouched. Affine only, with row 3 ignored.
            return new gPoint()
            {
                x = A00 * pt.x + A01 * pt.y + A02 * pt.z + A03,
                y = A10 * pt.x + A11 * pt.y + A12 * pt.z + A13,
                z = A20 * pt.x + A21 * pt.y + A22 * pt.z + A23
            };
        }
        /// <summary>
        ///  Computes the position of the given gPoint against the XY plane of the current ECS.
        /// </summary>
        /// <param name="pt">The gPoint to check the position of</param>
        /// <returns>Returns the position of the gPoint in relation to the XY plane-of the current ECS: <0 below, 0 on, >0 above</returns>
        public double TestOffsetSide(gPoint pt)
        {
            // This is the transformed z; its sign tells the side.
            return (A20 * pt.x + A21 * pt.y + A22 * pt.z + A23);
        }
        /// <summary>
        /// Gets the Transformed point in GDI
        /// </summary>
        /// <param name="pt">The point to Convert.</param>
        /// <returns>Returns the Transformed point to be used in GDI+</returns>
        public System.Drawing.Point Transform2GDIPoint(gPoint pt)
        {
            // Applies perspective division, then rounds with Math.Round's default, which sends
            // halves to the even integer (2.5 becomes 2).
            gPoint P1 = projectTransform(pt);
            return new Point((int)Math.Round(P1.x), (int)Math.Round(P1.y));
        }
        /// <summary>
        /// Full homogeneous transform: w comes from row 3, and x, y and z are divided by it unless
        /// it is exactly zero, in which case the undivided values are returned. An affine matrix
        /// has w = 1. Example: an identity 3x3 with A32 = 1 and A33 = 0 gives w = z, so (2, 4, 2)
        /// maps to (1, 2, 1).
        /// </summary>
        public gPoint projectTransform(double x, double y, double z)
        {
            gPoint ret = new gPoint();
            ret.x = x * A00 + y * A01 + z * A02 + A03;
            ret.y = x * A10 + y * A11 + z * A12 + A13;
            ret.z = x * A20 + y * A21 + z * A22 + A23;
            double w = x * A30 + y * A31 + z * A32 + A33;
            if (w != 0)
            {
                ret.x /= w; ret.y /= w; ret.z /= w;
            }
            return ret;
        }
        /// <summary>
        /// Same as projectTransform but writes into ret, so loops can reuse one scratch point. The
        /// source arrives as plain doubles, so ret may be the source point itself.
        /// </summary>
        public void projectTransform_ref(double x, double y, double z, ref gPoint ret)
        {
            ret.x = x * A00 + y * A01 + z * A02 + A03;
            ret.y = x * A10 + y * A11 + z * A12 + A13;
            ret.z = x * A20 + y * A21 + z * A22 + A23;
            double w= x * A30 + y * A31 + z * A32 + A33;
            if (w != 0)
            {
                ret.x /= w; ret.y /= w; ret.z /= w;
            }
        }
        public gPoint projectTransform(gPoint pt)
        {
            return projectTransform(pt.x, pt.y, pt.z);
        }
        /// <summary>
        /// Converts the array of gPoints to an array of GDI gPoints
        /// </summary>
        public POINT[] gPoints2GDIPOINTArray(gPoints pts)
        {
            // Affine only, with no perspective division, unlike gPoints2POINTArray. Null or empty
            // input returns null. Coordinates use round-half-to-even.
            if (pts == null || pts.Count == 0) return null;
            POINT[] retVal = new POINT[pts.Count];
            int i = 0;
            foreach (gPoint vt in pts)
            {
                retVal[i].X = (int)Math.Round(A00 * (vt.x) + A01 * (vt.y) + A02 * (vt.z) + A03);
                retVal[i].Y = (int)Math.Round(A10 * (vt.x) + A11 * (vt.y) + A12 * (vt.z) + A13);
                ++i;
            }
            return retVal;
        }
        /// <summary>
        /// Converts the gPoints to an array of System gPoints
        /// </summary>
        public System.Drawing.PointF[] gPoints2POINTArrayFloat(gPoints pts)
        {
            if (pts == null || pts.Count == 0) return null;
            System.Drawing.PointF[] retVal = new PointF[pts.Count];
            int i = 0;
            // One scratch point is reused for every projection.
            gPoint p1 = new gPoint();
            foreach (gPoint vt in pts)
            {
                projectTransform_ref(vt.x, vt.y, vt.z, ref p1);
                retVal[i].X = (float)p1.x;
                retVal[i].Y = (float)p1.y;
                ++i;
            }
            return retVal;
        }
        /// <summary>
        /// Converts the gPoints to an array of System gPoints
        /// </summary>
        public System.Drawing.Point[] gPoints2POINTArray(gPoints pts)
        {
            // Same as the float version, but rounded to integers.
            if (pts == null || pts.Count == 0) return null;

            System.Drawing.Point[] retVal = new System.Drawing.Point[pts.Count];
            int i = 0;
            gPoint p1 = new gPoint();

            foreach (gPoint vt in pts)
            {
                projectTransform_ref(vt.x, vt.y, vt.z, ref p1);
                retVal[i].X = (int)Math.Round(p1.x);
                retVal[i].Y = (int)Math.Round(p1.y);
                ++i;
            }
            return retVal;
        }
        /// <summary>
        /// Converts the gPoints to an array of TRIANGLE SRIP System gPoints
        /// </summary>
        public System.Drawing.Point[] gPoints2POINTArrayTrig(gPoints pts)
        {
            // Reorders a triangle strip into its outline: the first point, odd indices ascending,
            // then even indices descending, stopping before 0. Five points give 0,1,3,4,2 and six
            // give 0,1,3,5,4,2, so the output has as many points as the input. Affine only.
            if (pts == null || pts.Count == 0) return null;

            System.Drawing.Point[] retVal = new System.Drawing.Point[pts.Count];
            int i = 0;
            int ptsCount = pts.Count;
            gPoint pt = pts[0];
            retVal[0].X = (int)Math.Round(A00 * (pt.x) + A01 * (pt.y) + A02 * (pt.z) + A03);
            retVal[0].Y = (int)Math.Round(A10 * (pt.x) + A11 * (pt.y) + A12 * (pt.z) + A13);
            i++;
            for (int j = 1; j < ptsCount; j = j + 2)
            {
                pt = pts[j];
                retVal[i].X = (int)Math.Round(A00 * (pt.x) + A01 * (pt.y) + A02 * (pt.z) + A03);
                retVal[i].Y = (int)Math.Round(A10 * (pt.x) + A11 * (pt.y) + A12 * (pt.z) + A13);
                i++;
            }

            // The descending pass starts at the largest even index, one below the last index when
            // that index is odd.
            int ptsCount_1 = (ptsCount - 1);
            if (((ptsCount - 1) % 2) != 0) ptsCount_1--;
            // j > 0 stops before index 0, which was already emitted first.
            for (int j = ptsCount_1; j > 0; j = j - 2)
            {
                pt = pts[j];
                retVal[i].X = (int)Math.Round(A00 * (pt.x) + A01 * (pt.y) + A02 * (pt.z) + A03);
                retVal[i].Y = (int)Math.Round(A10 * (pt.x) + A11 * (pt.y) + A12 * (pt.z) + A13);
                i++;
            }
            return retVal;
        }
        /// <summary>
        /// Converts the gPoints to an array of TRIANGLE SRIP System gPoints
        /// </summary>
        public System.Drawing.PointF[] gPoints2POINTArrayTrigFloat(gPoints pts)
        {
            // Same outline order as gPoints2POINTArrayTrig, but with perspective division and
            // float output.
            if (pts == null || pts.Count == 0) return null;
            System.Drawing.PointF[] retVal = new System.Drawing.PointF[pts.Count];
            gPoint p1 = new gPoint();
            int i = 0;
            int ptsCount = pts.Count;
            gPoint pt = pts[0];
            projectTransform_ref(pt.x, pt.y, pt.z, ref p1);
            retVal[0].X = (float)p1.x;
            retVal[0].Y = (float)p1.y;
            i++;
            for (int j = 1; j < ptsCount; j = j + 2)
            {
                pt = pts[j];
                projectTransform_ref(pt.x, pt.y, pt.z, ref p1);
                retVal[i].X = (float)p1.x;
                retVal[i].Y = (float)p1.y;
                i++;
            }

            int ptsCount_1 = (ptsCount - 1);
            if (((ptsCount - 1) % 2) != 0) ptsCount_1--;
            for (int j = ptsCount_1; j > 0; j = j - 2)
            {
                pt = pts[j];
                projectTransform_ref(pt.x, pt.y, pt.z, ref p1);
                retVal[i].X = (float)p1.x;
                retVal[i].Y = (float)p1.y;
                i++;
            }
            return retVal;
        }
        /// <summary>
        /// Converts gPoints to the gPoints System DrawingPoints
        /// </summary>
        public gPoints Transform(gPoints pts, bool isTrigleStrip)
        {
            // Without the strip flag, the points go into a new list that is then transformed by
            // the in-place Transform(gPoints). With the flag, each point is mapped to a new gPoint
            // in outline order: 0, odd indices ascending, even indices descending.
            if (pts == null || pts.Count == 0) return null;
            gPoints retVal = new gPoints();
            if (!isTrigleStrip)
            {
                retVal.AddRange(pts);
                Transform(retVal);
                return retVal;
            }
            int ptsCount = pts.Count;
            gPoint pt = pts[0];
            retVal.Add(Transform(pt));
            for (int j = 1; j < ptsCount; j = j + 2)
            {
                pt = pts[j];
                retVal.Add(Transform(pt));
            }

            int ptsCount_1 = (ptsCount - 1);
            if (((ptsCount - 1) % 2) != 0) ptsCount_1--;
            for (int j = ptsCount_1; j > 0; j = j - 2)
            {
                pt = pts[j];
                retVal.Add(Transform(pt));
            }
            return retVal;

        }
        /// <summary>
        /// Converts gPoints to the gPoints System DrawingPoints
        /// </summary>
        public gPoints projectTransform(gPoints pts, bool isTrigleStrip)
        {
            // Same as Transform(gPoints, bool), but with perspective division.
            if (pts == null || pts.Count == 0) return null;
            gPoints retVal = new gPoints();
            if (!isTrigleStrip)
            {
                retVal.AddRange(pts);
                projectTransform(retVal);
                return retVal;
            }
            int ptsCount = pts.Count;
            gPoint pt = pts[0];
            retVal.Add(projectTransform(pt));
            for (int j = 1; j < ptsCount; j = j + 2)
            {
                pt = pts[j];
                retVal.Add(projectTransform(pt));
            }

            int ptsCount_1 = (ptsCount - 1);
            if (((ptsCount - 1) % 2) != 0) ptsCount_1--;
            for (int j = ptsCount_1; j > 0; j = j - 2)
            {
                pt = pts[j];
                retVal.Add(projectTransform(pt));
            }
            return retVal;

        }
        /// <summary>
        /// Converts the gPoints to an array of System gPoints
        /// </summary>
        public POINT[] gPoints2GDIPOINTArrayTrig(gPoints pts)
        {
            // Same outline order and affine rounding as gPoints2POINTArrayTrig, producing POINT
            // structs.
            if (pts == null || pts.Count == 0) return null;
            POINT[] retVal = new POINT[pts.Count];
            int i = 0;
            int ptsCount = pts.Count;
            gPoint pt = pts[0];
            retVal[0].X = (int)Math.Round(A00 * (pt.x) + A01 * (pt.y) + A02 * (pt.z) + A03);
            retVal[0].Y = (int)Math.Round(A10 * (pt.x) + A11 * (pt.y) + A12 * (pt.z) + A13);
            i++;
            for (int j = 1; j < ptsCount; j = j + 2)
            {
                pt = pts[j];
                retVal[i].X = (int)Math.Round(A00 * (pt.x) + A01 * (pt.y) + A02 * (pt.z) + A03);
                retVal[i].Y = (int)Math.Round(A10 * (pt.x) + A11 * (pt.y) + A12 * (pt.z) + A13);
                i++;
            }

            int ptsCount_1 = (ptsCount - 1);
            if (((ptsCount - 1) % 2) != 0) ptsCount_1--;
            for (int j = ptsCount_1; j > 0; j = j - 2)
            {
                pt = pts[j];
                retVal[i].X = (int)Math.Round(A00 * (pt.x) + A01 * (pt.y) + A02 * (pt.z) + A03);
                retVal[i].Y = (int)Math.Round(A10 * (pt.x) + A11 * (pt.y) + A12 * (pt.z) + A13);
                i++;
            }
            return retVal;
        }
        /// <summary>
        /// Transforms an array of gPoints objects.
        /// </summary>
        /// <param name="pts">The array of gPoints</param>
        public void Transform(gPoints pts)
        {
            // Near-identity matrices leave the points unchanged. pret is a scratch copy, so
            // TransformPt never reads coordinates it has already overwritten.
            if (IsUnitMatrix()) return;
            gPoint pret = new gPoint();

            foreach (gPoint vt in pts)
            {
                pret.CopyFrom(vt);
                TransformPt(pret, vt);
            }
        }
        /// <summary>
        /// Transforms an array of gPoints objects.
        /// </summary>
        /// <param name="pts">The array of gPoints</param>
        public void projectTransform(gPoints pts)
        {
            // projectTransform_ref takes the coordinates by value, so the scratch point only saves
            // an allocation per point; results are copied back into each point.
            if (IsUnitMatrix()) return;
            gPoint pret = new gPoint();

            foreach (gPoint vt in pts)
            {
                projectTransform_ref(vt.x, vt.y, vt.z, ref pret);
                vt.x = pret.x;
                vt.y = pret.y;
                vt.z = pret.z;
            }
        }

        #region VECTOR TRANSFORMATION


        /// <summary>
        /// Transforms the  vector.
        /// </summary>
        /// <param name="v">The given vector.</param>
        /// <param name="normalize">The vector is normalized</param>
        public void TransformVector(Vector v, bool normalize)
        {
            // Uses only the 3x3 block, so translation does not affect directions: a pure
            // translation leaves v unchanged.
            double x = A00 * v.x + A01 * v.y + A02 * v.z;
            double y = A10 * v.x + A11 * v.y + A12 * v.z;
            double z = A20 * v.x + A21 * v.y + A22 * v.z;
            v.SetValue(x, y, z);
            if (normalize) v.Normalize();
        }
        /// <summary>
        /// Transforms the  vector.
        /// </summary>
        /// <param name="v">The given vector.</param>
        public void TransformVector(Vector v)
        {
            // This overload always normalizes.
            TransformVector(v, true);
        }
        #endregion
        #endregion

        #region compute methods..
        /// <summary>
        /// Sets the matrix coordinate system from origin, x direction, and y direction.
        /// </summary>
        /// <param name="origin">The origin of the new coordinate system.</param>
        /// <param name="xdir">The x direction of the new coordinate system.</param>
        /// <param name="ydir">The y direction of the new coordinate system.</param>
        public void SetFrom(gPoint origin, Vector xdir, Vector ydir)
        {
            // Zero-length axes fall back to world X and Y. Z is built from the cross product of x
            // and y, and Y is rebuilt from z and x, so the three columns are mutually
            // perpendicular even when ydir is not perpendicular to xdir; only the X direction is
            // kept as given.
            Vector xAxis = new Vector(xdir);
            if (Globals.AreEqual(xAxis.Length, 0, Globals.DefaultVectorEquality)) xAxis.SetValue(1, 0, 0);

            Vector yAxis = new Vector(ydir);
            if (Globals.AreEqual(yAxis.Length, 0, Globals.DefaultVectorEquality)) yAxis.SetValue(0, 1, 0);

            xAxis.Normalize();
            yAxis.Normalize();

            Vector zAxis = Vector.CrossProduct(xAxis, yAxis);
            zAxis.Normalize();
            yAxis = Vector.CrossProduct(zAxis, xAxis);
            // The columns and offset describe the new system in world terms; row 3 is not written
            // and keeps its previous values. Invert then makes the matrix map world points into
            // the new system: origin (1,2,3) with world axes maps world (1,2,3) to (0,0,0).
            Xdir = xAxis;
            Ydir = yAxis;
            Zdir = zAxis;
            this.Offset = origin;
            Invert();
        }
        /// <summary>
        /// creates  a world to Eye cordinate system based on the z axis vector.
        /// </summary>
        /// <param name="zAxis"></param>
        public void ApplyWCS2ECS(Vector zAxis)
        {
            // Null or +Z input does nothing. Otherwise it builds the arbitrary-axis ECS-to-WCS
            // rotation, inverts it and appends it, so points are then expressed in the frame whose
            // Z is zAxis.
            if ((gPoint)zAxis == null) return;
            if (zAxis.AreEqual((gPoint)Vector.v001, Globals.Default3DMatrixEquality)) return;
            Matrix WorldToObject = new Matrix();
            WorldToObject.ApplyECS2WCS(zAxis);
            WorldToObject.Invert();
            Multiply(WorldToObject);
        }

        /// <summary>
        /// Computes the Object CS-to-World CS/Eye coordinate system matrix from the specified extrusion direction and Ydir.
        /// </summary>
        /// <param name="_zAxis">Z Axis of the new coordinate system.</param>
        /// <param name="_xAxis">X Axis of the new coordinate system.</param>
        public void ApplyECS2WCS(Vector _zAxis, Vector _xAxis)
        {
            // Both axes are normalized, and if either is not unit length afterwards the method
            // returns without change. xAxis is used as given, not made perpendicular to zAxis. Y
            // comes from the cross product of z and x, and columns 0, 1 and 2 become X, Y and Z
            // before the rotation is appended.
            Vector zAxis = new Vector(_zAxis);
            zAxis.Normalize();

            Vector xAxis = new Vector(_xAxis);
            xAxis.Normalize();

            if (!zAxis.isUnitLength()) return;
            if (!xAxis.isUnitLength()) return;

            Matrix OCS2WorldMatrix = new Matrix();

            Vector yAxis = Vector.CrossProduct(zAxis, xAxis);
            yAxis.Normalize();

            OCS2WorldMatrix.A00 = xAxis.x; OCS2WorldMatrix.A01 = yAxis.x; OCS2WorldMatrix.A02 = zAxis.x;
            OCS2WorldMatrix.A10 = xAxis.y; OCS2WorldMatrix.A11 = yAxis.y; OCS2WorldMatrix.A12 = zAxis.y;
            OCS2WorldMatrix.A20 = xAxis.z; OCS2WorldMatrix.A21 = yAxis.z; OCS2WorldMatrix.A22 = zAxis.z;
            Multiply(OCS2WorldMatrix);
        }

        /// <summary>
        /// Computes the Arbitrary X-axis azis ,Eye coordinate system matrix from the specified extrusion direction .
        /// </summary>
        /// <param name="_zAxis">Z Axis of the new coordinate system.</param>
        public void ApplyECS2WCS(Vector _zAxis)
        {
            // After normalizing, +Z returns without change. Otherwise X is chosen by the
            // arbitrary-axis rule: when |z.x| and |z.y| are both below 1/64, X is the cross
            // product of (0,1,0) and z; otherwise it is the cross product of (0,0,1) and z. Y is
            // then the cross product of z and X.
            Vector zaxis = new Vector(_zAxis);
            zaxis.Normalize();
            if (zaxis.AreEqual((gPoint)Vector.v001, Globals.Default3DMatrixEquality)) return;
            Matrix OCS2WorldMatrix = new Matrix();
            Vector Xaxis;
            Vector Yaxis = new Vector(0, 1, 0);//AutoCAD description
            Yaxis.Normalize();
            Vector Waxis = new Vector(0, 0, 1);
            Waxis.Normalize();
            if (!zaxis.isUnitLength()) return;
            // Examples: z = (1,0,0) takes the second branch and gives X = (0,1,0), Y = (0,0,1). z
            // = (0,0,-1) takes the first branch and gives X = (-1,0,0), Y = (0,1,0).
            if (Math.Abs(zaxis.x) < 1.0 / 64.0 && Math.Abs(zaxis.y) < 1.0 / 64.0)
            {
                Xaxis = Vector.CrossProduct(Yaxis, zaxis);
            }
            else
            {
                Xaxis = Vector.CrossProduct(Waxis, zaxis);
            }
            Xaxis.Normalize();
            Vector yAxis = Vector.CrossProduct(zaxis, Xaxis);
            yAxis.Normalize();

            OCS2WorldMatrix.A00 = Xaxis.x; OCS2WorldMatrix.A01 = yAxis.x; OCS2WorldMatrix.A02 = zaxis.x;
            OCS2WorldMatrix.A10 = Xaxis.y; OCS2WorldMatrix.A11 = yAxis.y; OCS2WorldMatrix.A12 = zaxis.y;
            OCS2WorldMatrix.A20 = Xaxis.z; OCS2WorldMatrix.A21 = yAxis.z; OCS2WorldMatrix.A22 = zaxis.z;

            Multiply(OCS2WorldMatrix);
        }
        #endregion

        public int GetCompareHashCode()
        {
            // Hashes the whole matrix through Globals.GetCompareHash.
            return Globals.GetCompareHash(this);
        }

        public override bool Equals(Object obj)
        {
            // Accepts only Matrix instances, and the same reference is equal without comparing
            // entries.
            if (obj == null) return false;
            if (obj == this) return true;

            Matrix p = obj as Matrix;
            if (p == null)
                return false;

            return this.Equals(p);
        }

        public bool Equals(Matrix p)
        {
            // The casts to Object make these reference checks instead of calls to the overloaded
            // == below, which would call back into Equals. Entries are compared within
            // Default3DMatrixEquality, so matrices that differ slightly still count as equal.
            if ((Object)p == null)
                return false;

            if ((Object)p == this)
                return true;

            return IsEqualMatrix(p,Globals.Default3DMatrixEquality);
        }

        public static bool operator ==(Matrix a, Matrix b)
        {
            // The reference test comes first so two nulls compare equal; the object casts keep the
            // null checks from re-entering this operator.
            if (System.Object.ReferenceEquals(a, b))
                return true;

            if (((object) a == null) || ((object) b == null))
                return false;

                return a.Equals(b);
        }
        public static bool operator !=(Matrix obj1, Matrix obj2)
        {
            return !(obj1 == obj2);
        }
        #region compare methods...
        /// <summary>
        /// Compares entry by entry within equality and stops at the first entry outside it.
        /// </summary>
        public bool IsEqualMatrix(Matrix m,double equality)
        {
            if (!Globals.AreEqual(A00, m.A00, equality)) return false;//0
            if (!Globals.AreEqual(A01, m.A01, equality)) return false;//1
            if (!Globals.AreEqual(A02, m.A02, equality)) return false;//2
            if (!Globals.AreEqual(A03, m.A03, equality)) return false;//offsetX
            if (!Globals.AreEqual(A10, m.A10, equality)) return false;//4
            if (!Globals.AreEqual(A11, m.A11, equality)) return false;//5
            if (!Globals.AreEqual(A12, m.A12, equality)) return false;//6
            if (!Globals.AreEqual(A13, m.A13, equality)) return false;//offsetY
            if (!Globals.AreEqual(A20, m.A20, equality)) return false;//8
            if (!Globals.AreEqual(A21, m.A21, equality)) return false;//9
            if (!Globals.AreEqual(A22, m.A22, equality)) return false;//10
            if (!Globals.AreEqual(A23, m.A23, equality)) return false;//offsetZ
            if (!Globals.AreEqual(A30, m.A30, equality)) return false;//12
            if (!Globals.AreEqual(A31, m.A31, equality)) return false;//13
            if (!Globals.AreEqual(A32, m.A32, equality)) return false;//14
            if (!Globals.AreEqual(A33, m.A33, equality)) return false;//15
            return true;
        }

        /// <summary>
        /// True when any entry is NaN, as after inverting a matrix whose determinant is zero.
        /// </summary>
        public bool IsNaN
        {
            get
            {
                if (double.IsNaN(A00)) return true;
                if (double.IsNaN(A01)) return true;
                if (double.IsNaN(A02)) return true;
                if (double.IsNaN(A03)) return true;

                if (double.IsNaN(A10)) return true;
                if (double.IsNaN(A11)) return true;
                if (double.IsNaN(A12)) return true;
                if (double.IsNaN(A13)) return true;

                if (double.IsNaN(A20)) return true;
                if (double.IsNaN(A21)) return true;
                if (double.IsNaN(A22)) return true;
                if (double.IsNaN(A23)) return true;

                if (double.IsNaN(A30)) return true;
                if (double.IsNaN(A31)) return true;
                if (double.IsNaN(A32)) return true;
                if (double.IsNaN(A33)) return true;
                return false;
            }

        }
        /// <summary>
        /// Determines if the  matrix is identity.
        /// </summary>
        /// <returns>True is  the matrix origin is 0,0,0 and x,y,z axis unit-length</returns>
        public bool IsUnitMatrix()
        {
            // Compares against the shared Matrix.Identity within Default3DMatrixEquality, so a
            // nearly identity matrix counts as identity and Invert, Multiply and the in-place
            // Transform overloads skip it.
            return IsEqualMatrix(Matrix.Identity, Globals.Default3DMatrixEquality);
        }
        #endregion

        #region multiplications...
        /// <summary>
        /// Computes the Determinant.
        /// For matrix inversion
        /// </summary>
        /// <returns>Returns the Determinant.</returns>
        public double Determinant()
        {
            // Determinant of the full 4x4, including row 3.
            return mItems.Determinant();
        }
        /// <summary>
        ///	 The current matrix is inverted.
        /// </summary>
        public void Invert()
        {
            // A near-identity matrix is left as is rather than inverted.
            if (IsUnitMatrix()) return;
            mItems.Invert();
            UpdateMatrixProperties();
        }
        /// <summary>
        /// Multiply this matrix with another.
        /// </summary>
        /// <param name="m2">The matrix to multiply</param>
        public void Multiply(Matrix m2)
        {
            // Null or near-identity m2 does nothing. When this matrix is near identity, it simply
            // takes m2's entries. Otherwise this becomes m2·this, so m2 applies after the existing
            // transform.
            if (m2 == null) return;
            if (m2.IsUnitMatrix()) return;
            if (IsUnitMatrix())
            {
                CopyFrom(m2); return;
            }
            mItems *= m2.mItems;
            UpdateMatrixProperties();
        }
        #endregion

        public override string ToString()
        {
            // Eight decimal places. ToString(string) lists the sixteen entries row by row,
            // comma-separated, in the order FromString reads them back.
            return ToString("0.00000000");
        }
        public string ToString(string format)
        {
            string str = "";
            str = str + Serializer.DoubleToString(A00, format) + "," + Serializer.DoubleToString(A01, format) + "," + Serializer.DoubleToString(A02, format) + "," + Serializer.DoubleToString(A03, format) + ",";
            str = str + Serializer.DoubleToString(A10, format) + "," + Serializer.DoubleToString(A11, format) + "," + Serializer.DoubleToString(A12, format) + "," + Serializer.DoubleToString(A13, format) + ",";
            str = str + Serializer.DoubleToString(A20, format) + "," + Serializer.DoubleToString(A21, format) + "," + Serializer.DoubleToString(A22, format) + "," + Serializer.DoubleToString(A23, format) + ",";
            str = str + Serializer.DoubleToString(A30, format) + "," + Serializer.DoubleToString(A31, format) + "," + Serializer.DoubleToString(A32, format) + "," + Serializer.DoubleToString(A33, format);
            return str;
        }
        public string ToString(Serializer serializer)
        {
            // Uses the round-trip R format, so FromString gets full-precision values back.
            return ToString("R");
        }


        public void FromString(string str)
        {
            // Requires exactly sixteen comma-separated parts and throws otherwise; each part is
            // parsed with Activator.GetNumberFormat. Entries are assigned one at a time through
            // the setters, so a part that fails to parse throws after the earlier entries have
            // already changed.
            string[] strs = str.Split(new Char[] { ',' });
            if (strs.Length != 16) throw new Exception("Matrix value properties error");
            int i = 0;
            A00 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A01 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A02 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A03 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;

            A10 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A11 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A12 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A13 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;

            A20 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A21 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A22 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A23 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;

            A30 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A31 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A32 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
            A33 = double.Parse(strs[i], MiviTro.Serialize.Activator.GetNumberFormat());
            i++;
        }
        #region  IVDSerialise Members

        public void Serialize(Serializer serializer)
        {
            // Writes the sixteen entries under the names A00 to A33, which DeSerialize matches.
            serializer.Serialize(A00, "A00");
            serializer.Serialize(A01, "A01");
            serializer.Serialize(A02, "A02");
            serializer.Serialize(A03, "A03");
            serializer.Serialize(A10, "A10");
            serializer.Serialize(A11, "A11");
            serializer.Serialize(A12, "A12");
            serializer.Serialize(A13, "A13");
            serializer.Serialize(A20, "A20");
            serializer.Serialize(A21, "A21");
            serializer.Serialize(A22, "A22");
            serializer.Serialize(A23, "A23");
            serializer.Serialize(A30, "A30");
            serializer.Serialize(A31, "A31");
            serializer.Serialize(A32, "A32");
            serializer.Serialize(A33, "A33");
        }

        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // value is unboxed directly, so it must be a boxed double; any other numeric type
            // throws InvalidCastException. Unknown field names return false to the caller.
            if (fieldname == "A00") A00 = (double)value;
            else if (fieldname == "A01") A01 = (double)value;
            else if (fieldname == "A02") A02 = (double)value;
            else if (fieldname == "A03") A03 = (double)value;
            else if (fieldname == "A10") A10 = (double)value;
            else if (fieldname == "A11") A11 = (double)value;
            else if (fieldname == "A12") A12 = (double)value;
            else if (fieldname == "A13") A13 = (double)value;
            else if (fieldname == "A20") A20 = (double)value;
            else if (fieldname == "A21") A21 = (double)value;
            else if (fieldname == "A22") A22 = (double)value;
            else if (fieldname == "A23") A23 = (double)value;
            else if (fieldname == "A30") A30 = (double)value;
            else if (fieldname == "A31") A31 = (double)value;
            else if (fieldname == "A32") A32 = (double)value;
            else if (fieldname == "A33") A33 = (double)value;
            else return false;
            return true;
        }
        #endregion
        public override int GetHashCode()
        {
            // Uses the same compare hash as GetCompareHashCode.
            return GetCompareHashCode();
        }
    }
}
