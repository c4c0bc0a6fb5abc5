using System;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
    
    /// <summary>
    /// A class for Quaternions operations.
    /// </summary>
    [Serializable]
    [ClassInterface(ClassInterfaceType.AutoDual), ComDefaultInterface(typeof(IQuaternion))]
    [Guid("C1D1767E-9DED-42b7-B0C9-1580E3CB7065")]
    [ComVisible(true)]
    public class Quaternion : BaseObject, IQuaternion
    {
        public const string classname = "Quaternion";
        /// <summary>
        /// Gets or sets the X component of the Quaternion.
        /// </summary>
        public double x { get { return mX; } set { mX = value; } } //W X Y Z
        /// <summary>
        /// Gets or sets the Y component of the Quaternion.
        /// </summary>
        public double y { get { return mY; } set { mY = value; } } //W X Y Z
        /// <summary>
        /// Gets or sets the Z Component of the Quaternion.
        /// </summary>
        public double z { get { return mZ; } set { mZ = value; } } //W X Y Z
        /// <summary>
        /// Gets or sets the W component of the Quaternion.
        /// </summary>
        public double w { get { return mW; } set { mW = value; } } //W X Y Z

        /// <summary>
        /// Shared mutable instance: changing its components changes the reference used by
        /// IsUnitQuaternion.
        /// </summary>
        static public Quaternion Identity = new Quaternion();
        double mX, mY, mZ, mW = 1;

        #region overrides
        /// <summary>
        /// Returns a string representation of the Quaternion.
        /// </summary>
        /// <returns>A string object.</returns>
        public override string ToString()
        {
            return "x=" + x.ToString("0.00000000", Activator.GetNumberFormat()) + ",y=" + y.ToString("0.00000000", Activator.GetNumberFormat()) + ",z=" + z.ToString("0.00000000", Activator.GetNumberFormat()) + ",w=" + w.ToString("0.00000000", Activator.GetNumberFormat());
        }
        #endregion

        #region expressions

        /// <summary>
        /// Returns true if this is an unit quaternion.
        /// </summary>
        /// <returns></returns>
        public bool IsUnitQuaternion()
        {
            // Compares component-wise against (0,0,0,1), so (0,0,0,-1), which is the same
            // rotation, is not reported as unit.
            return AreEqual(this, Identity, Globals.Default3DMatrixEquality);
        }

        /// <summary>
        /// Returns true if the two quaternions are equal with the specified equality.
        /// </summary>
        /// <param name="q1"></param>
        /// <param name="q2"></param>
        /// <param name="equality"></param>
        /// <returns></returns>
        public static bool AreEqual(Quaternion q1, Quaternion q2, double equality)
        {
            return (Globals.AreEqual(q1.x, q2.x, equality) && Globals.AreEqual(q1.y, q2.y, equality) && Globals.AreEqual(q1.z, q2.z, equality) && Globals.AreEqual(q1.w, q2.w, equality));
        }

        /// <summary>
        /// Multiplies two quaternions and returns the result.
        /// </summary>
        /// <param name="q1"></param>
        /// <param name="q2"></param>
        /// <returns></returns>
        public static Quaternion Multiply(Quaternion q1, Quaternion q2)
        {
            Quaternion q = new Quaternion();

            // Hamilton product, not commutative: Multiply(q1,q2) and Multiply(q2,q1) differ in
            // general.
            q.w = q1.w * q2.w - q1.x * q2.x - q1.y * q2.y - q1.z * q2.z;
            q.x = q1.w * q2.x + q1.x * q2.w + q1.y * q2.z - q1.z * q2.y;
            q.y = q1.w * q2.y + q1.y * q2.w + q1.z * q2.x - q1.x * q2.z;
            q.z = q1.w * q2.z + q1.z * q2.w + q1.x * q2.y - q1.y * q2.x;

            return q;
        }



        /// <summary>
        /// Copies the quaternion data from the specified quaternions inside the current quaternion.
        /// </summary>
        /// <param name="q"></param>
        public void CopyFrom(Quaternion q)
        {
            this.x = q.x;
            this.y = q.y;
            this.z = q.z;
            this.w = q.w;
        }
        #endregion

        #region Constructors
        /// <summary>
        /// Constructs a <see cref="Quaternion"/> as a copy of the specified <see cref="Quaternion"/>.
        /// </summary>
        /// <param name="q"></param>
        public Quaternion(Quaternion q)
        {
            CopyFrom(q);
        }

        /// <summary>
        /// Constructs a <see cref="Quaternion"/> pointing from the one vector to the other vector.
        /// </summary>
        /// <param name="pvFrom"></param>
        /// <param name="pvTo"></param>
        public Quaternion(Vector pvFrom, Vector pvTo)
        {
            Vector v1 = new Vector(pvFrom);
            Vector v2 = new Vector(pvTo);

            v1.Normalize();
            v2.Normalize();

            // Antiparallel vectors give a zero half vector, so this construction does not yield a
            // usable rotation for them.
            Vector half = v1 + v2;

            half.Normalize();

            Vector axis = new Vector(v1);
            axis.Cross(half);

            x = axis.x;
            y = axis.y;
            z = axis.z;
            // With both inputs unit length this is the cosine of half the angle between them;
            // equal vectors give (0,0,0,1).
            w = v1.Dot(half);
        }

        /// <summary>
        /// Constructs a <see cref="Quaternion"/> by applying a transformation on the specified vector.
        /// </summary>
        /// <param name="v"></param>
        /// <param name="angle"></param>
        public Quaternion(Vector v, double angle)
        {
            Matrix mat = new Matrix();
            mat.RotateZMatrix(angle);
            mat.ApplyECS2WCS(v);

            CopyFrom(new Quaternion(mat));
        }

        /// <summary>
        ///  Concatenates the current Quaternion with the specified <see cref="Quaternion"/>.
        /// </summary>
        /// <param name="q"></param>
        public void mult(Quaternion q)
        {
            CopyFrom(Multiply(this, q));
        }

        /// <summary>
        /// Initialize the current quaternion with the specified NURB element (x, y, z- unit and w - weight)
        /// </summary>
        /// <param name="_x"></param>
        /// <param name="_y"></param>
        /// <param name="_z"></param>
        /// <param name="_w"></param>
        public void InitializeFrom(double _x, double _y, double _z, double _w)
        {
            CopyFrom(new Quaternion(_x, _y, _z, _w));
        }

        /// <summary>
        /// Initialize the current quaternion with the specified vector anf angle(in radians)
        /// </summary>
        /// <param name="v"></param>
        /// <param name="angle"></param>
        public void InitializeFrom(Vector v, double angle)
        {
            CopyFrom(new Quaternion(v, angle));
        }

        /// <summary>
        /// Initializes the quaternion from the specified 4x4 matrix.
        /// </summary>
        /// <param name="mat"></param>
        public void InitializeFrom(Matrix mat)
        {
            CopyFrom(new Quaternion(mat));
        }

        /// <summary>
        /// Constructs a quaternion initializing its x,y,z and w components.
        /// </summary>
        /// <param name="_x"></param>
        /// <param name="_y"></param>
        /// <param name="_z"></param>
        /// <param name="_w"></param>
        public Quaternion(double _x, double _y, double _z, double _w)
        {
            this.x = _x;
            this.y = _y;
            this.z = _z;
            this.w = _w;
        }


        /// <summary>
        /// Constructs a quaternion initializing x, y, z to zero and w to one.
        /// </summary>
        public Quaternion()
        {
            this.x = (this.y = (this.z = 0));
            this.w = 1;
        }
        #endregion

        /// <summary>
        /// Inverts the current quaternion().
        /// </summary>
        public void Invert()
        {
            // Conjugate; it is the inverse only when the quaternion has unit magnitude.
            this.x *= -1;
            this.y *= -1;
            this.z *= -1;
        }

        public static void getAxisAngle(Matrix m, out double angle, out double x, out double y, out double z)
        {
            angle = 0;
            x = 0; y = 0; z = 1;
            double epsilon = 1.0e-9;
            // First we want to extract the axis of rotation.

            if ((System.Math.Abs(m.A10 - m.A01) < epsilon) && (System.Math.Abs(m.A20 - m.A02) < epsilon) && (System.Math.Abs(m.A21 - m.A12) < epsilon))
            {
                // Matrix is symmetric, and we might have a singularity.

                if ((System.Math.Abs(m.A10 + m.A01) < epsilon) && (System.Math.Abs(m.A20 + m.A02) < epsilon) && (System.Math.Abs(m.A21 + m.A12) < 0.1) && (System.Math.Abs(m.A00 + m.A11 + m.A22 - 3) < 0.1))
                {
                    // We have  Singularity, check if matrix is identity

                    angle = 0;
                    x = 1;
                    y = 0;
                    z = 0;
                    return;
                }

                double xx, yy, zz;

                // A symmetric matrix that is not identity is taken as a half turn, and each axis
                // component comes from a diagonal term: A00 = -1 gives x = sqrt(0) = 0.
                angle = Math.PI;

                xx = (m.A00 + 1) / 2;

                // Rounding can push the diagonal slightly below -1; clamping to 0 keeps Sqrt from
                // returning NaN.
                if (xx > 0)
                    xx = System.Math.Sqrt(xx);

                else
                    xx = 0;

                yy = (m.A11 + 1) / 2;
                if (yy > 0)
                    yy = System.Math.Sqrt(yy);

                else
                    yy = 0;

                zz = (m.A22 + 1) / 2;
                if (zz > 0)
                    zz = System.Math.Sqrt(zz);

                else
                    zz = 0;

                bool xNeg1 = (System.Math.Abs(xx) < epsilon);
                bool yNeg1 = (System.Math.Abs(yy) < epsilon);
                bool zNeg1 = (System.Math.Abs(zz) < epsilon);
                bool xp = (m.A10 > 0);
                bool zp = (m.A20 > 0);
                bool yp = (m.A21 > 0);

                x = xx;
                y = yy;
                z = zz;

                // Signs cannot be read from the diagonal, so off-diagonal signs are used to flip
                // components.
                if (!xNeg1 && !yNeg1 && !zNeg1)
                {
                    if (!xp)
                        y = -y;
                    if (!zp)
                        z = -z;
                }
                else
                    if (xNeg1 && !yNeg1 && !zNeg1)
                {
                    if (!yp)
                        y = -y;
                }
                else
                    if (yNeg1 && !zNeg1)
                {
                    if (!zp)
                        z = -z;
                }
                else
                    if (zNeg1 && !xp)
                {
                    x = -x;
                }
                return;
            }
            // as we have reached here there are no singularities so we can handle normally

            double fTrace = System.Math.Sqrt((m.A12 - m.A21) * (m.A12 - m.A21) + (m.A20 - m.A02) * (m.A20 - m.A02) + (m.A01 - m.A10) * (m.A01 - m.A10));

            // Near zero angle the axis is unknown; dividing by 1 avoids divide by zero and leaves
            // small components.
            if (System.Math.Abs(fTrace) < 0.001)

                // this implies that angle near to zero

                fTrace = 1;

            // Acos returns NaN if rounding puts the argument outside [-1,1].
            angle = System.Math.Acos(((m.A00 + m.A11 + m.A22) - 1) / 2);

            x = (m.A12 - m.A21) / fTrace;
            y = (m.A20 - m.A02) / fTrace;
            z = (m.A01 - m.A10) / fTrace;

            return;
        }

       


        private void rotate(double yrot, double zrot, double xrot)
        {
            double c1 = System.Math.Cos(yrot);
            double s1 = System.Math.Sin(yrot);
            double c2 = System.Math.Cos(zrot);
            double s2 = System.Math.Sin(zrot);
            double c3 = System.Math.Cos(xrot);
            double s3 = System.Math.Sin(xrot);

            // Takes the square root of an expression that can be zero or negative, giving w = 0 or
            // NaN and then a divide by zero below.
            w = System.Math.Sqrt(1 + c1 * c2 + c1 * c3 - s1 * s2 * s3 + c2 * c3) / 2;

            double w4 = (4.0 * w);
            x = (c2 * s3 + c1 * s3 + s1 * s2 * c3) / w4;
            y = (s1 * c2 + s1 * c3 + c1 * s2 * s3) / w4;
            z = (-s1 * s3 + c1 * s2 * c3 + s2) / w4;
            return;
        }

        /// <summary>
        /// Gets the rotations in radians.
        /// </summary>
        /// <returns></returns>
        public Vector getRotations()
        {

            double heading = 0, attitude = 0, bank = 0;
            // Values beyond ±0.499 are treated as the ±90° poles, where heading and attitude
            // cannot be separated; attitude is then set to 0.
            double test = x * y + z * w;
            if (test > 0.499)
            { // singularity at north pole
                heading = 2 * System.Math.Atan2(x, w);
                bank = Math.PI / 2;
                return new Vector(Globals.FixAngle(0), Globals.FixAngle(heading), Globals.FixAngle(bank));
            }
            if (test < -0.499)
            { // singularity at south pole
                heading = -2 * System.Math.Atan2(x, w);
                bank = -Math.PI / 2;
                return new Vector(Globals.FixAngle(0), Globals.FixAngle(heading), Globals.FixAngle(bank));
            }
            double sqx = x * x;
            double sqy = y * y;
            double sqz = z * z;
            heading = System.Math.Atan2(2 * y * w - 2 * x * z, 1 - 2 * sqy - 2 * sqz);
            bank = System.Math.Asin(2 * test);
            attitude = System.Math.Atan2(2 * x * w - 2 * y * z, 1 - 2 * sqx - 2 * sqz);

            // Output order is (attitude, heading, bank).
            return new Vector(Globals.FixAngle(attitude), Globals.FixAngle(heading), Globals.FixAngle(bank));
        }

        private enum QuaternionMatrixType
        {
            Zdir = 0,
            Zangle = 1,
        }

        /// <summary>
        /// Builds a quaternion from only one part of the matrix: either the Z direction frame or
        /// the rotation about Z, never scale, shear or offset.
        /// </summary>
        private static Quaternion getMatrixQuaternion(Matrix m, QuaternionMatrixType type)
        {
            Quaternion q = new Quaternion();
            MatrixProperties properties = m.Properties;

            Vector Zdir = properties.Zdir;

            Zdir.Normalize();
            double zangle = properties.Zangle;

            Matrix mat = new Matrix();
            if (type == QuaternionMatrixType.Zdir)
            {
                mat.ApplyECS2WCS(Zdir);
            }
            else if (type == QuaternionMatrixType.Zangle)
            {
                mat.RotateZMatrix(zangle);
            }

            double trace = mat.A00 + mat.A11 + mat.A22 + 1;

            double S;
            // Trace method; the threshold keeps the square root away from zero. Below it, the
            // largest diagonal term is used so S stays as large as possible.
            if (trace > 1.0e-8)
            {
                S = 0.5 / System.Math.Sqrt(trace);
                q.w = 0.25 / S;
                q.x = (mat.A12 - mat.A21) * S;
                q.y = (mat.A20 - mat.A02) * S;
                q.z = (mat.A01 - mat.A10) * S;
            }
            else
                if (mat.A00 > mat.A11 && mat.A00 > mat.A22)
            {
                S = 2.0 * System.Math.Sqrt(1.0 + mat.A00 - mat.A11 - mat.A22);
                q.x = 0.25 * S;
                q.y = (mat.A10 + mat.A01) / S;
                q.z = (mat.A20 + mat.A02) / S;
                q.w = (mat.A21 - mat.A12) / S;
            }
            else
                    if (mat.A11 > mat.A22)
            {
                S = 2.0 * System.Math.Sqrt(1.0 + mat.A11 - mat.A00 - mat.A22);
                q.x = (mat.A10 + mat.A01) / S;
                q.y = 0.25 * S;
                q.z = (mat.A21 + mat.A12) / S;
                q.w = (mat.A20 - mat.A02) / S;
            }
            else
            {
                S = 2.0 * System.Math.Sqrt(1.0 + mat.A22 - mat.A00 - mat.A11);
                q.x = (mat.A20 + mat.A02) / S;
                q.y = (mat.A21 + mat.A12) / S;
                q.z = 0.25 * S;
                q.w = (mat.A10 - mat.A01) / S;
            }
            return q;
        }

        /// <summary>
        /// Constructs a quaternion equating to the specified 4x4 matrix.
        /// </summary>
        /// <param name="mat"> A 4x4 Matrix.</param>
        public Quaternion(Matrix mat)
        {
            // The rotation about Z is applied as the left factor and the Z direction frame as the
            // right factor; swapping them changes the result.
            CopyFrom(Multiply(getMatrixQuaternion(mat, QuaternionMatrixType.Zangle), getMatrixQuaternion(mat, QuaternionMatrixType.Zdir)));
        }

        /// <summary>
        /// Calculates the Magnitude of the Quaternion.
        /// </summary>
        /// <returns>magnitude value.</returns>
        public double Magnitude()
        {
            return System.Math.Sqrt(x * x + y * y + z * z + w * w);
        }

        /// <summary>
        /// Normalizes the quaternion.
        /// </summary>
        public void Normalize()
        {
            // A zero quaternion gives NaN in every component.
            double magn = Magnitude();

            x /= magn;
            y /= magn;
            z /= magn;
            w /= magn;
        }


        /// <summary>
        /// Gets the axis angle of the current quaternion.
        /// </summary>
        /// <param name="v"></param>
        /// <returns></returns>
        public double getAxis_Angle(out Vector v)
        {
            // No vector part means no axis; a w that is not ±1 is returned as-is instead of an
            // angle.
            if ((x == 0.0) && (y == 0.0) && (z == 0.0))
            {
                v = new Vector();
                if (System.Math.Abs(w) == 1.0)
                {
                    //is identity - no rotations
                    return 0;
                }
                return w;
            }

            Matrix mat = new Matrix(this);
            MatrixProperties mp = mat.Properties;


            v = mp.Zdir;
            return mp.Zangle;

        }



    }
}
