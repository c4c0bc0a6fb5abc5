using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
    /// <summary>
    /// This class provides information about a transformation matrix like the Axis rotation vector and angle,scalings and offset.
    /// </summary>
    [Serializable, ComVisible(true), ClassInterface(ClassInterfaceType.AutoDual), ComDefaultInterface(typeof(IMatrixProperties)), Guid("40CBB464-E635-4c76-896C-9233B1FF00D9")]
    [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
    public class MatrixProperties : BaseObject, IMatrixProperties
    {
        #region Public properties
        /// <summary>
        /// Gets the Z direction unit vector of the matrix..
        /// </summary>
        public Vector Zdir => mZdir;

        /// <summary>
        /// Gets the Offset gPoint of the matrix..
        /// </summary>
        public gPoint Offset => mOffset;

        /// <summary>
        /// Gets the Z axis angle. Only for 2D meaning.
        /// </summary>
        public double Zangle => mZangle;

        /// <summary>
        /// Gets the scaling in X,Y and Z directions as a Vector.
        /// </summary>
        public Vector Scales => mScales;

        /// <summary>
        /// Gets the Shear X factor.
        /// </summary>
        public double ShearX => mShearX;

        /// <summary>
        /// Gets the Shear Y factor.
        /// </summary>
        public double ShearY => mShearY;
        #endregion // of Public properties

        #region Data Members
        double mZangle;
        double mShearX, mShearY;
        bool mIsMirrorAngles;
        Vector mZdir = new Vector(0.0, 0.0, 1.0);
        gPoint mOffset = new gPoint(0.0, 0.0, 0.0);
        Vector mScales = new Vector(1.0, 1.0, 1.0);
        #endregion // of Data Members
        #region Public functions

        /// <summary>
        /// Returns the uniform scale. If Scales.x != Scales.y then return 1
        /// </summary>
        public double GetScaleXY()
        {
            if (Globals.AreEqual(Math.Abs(mScales.x), Math.Abs(mScales.y), Globals.Default3DMatrixEquality))
                return mScales.x;
            return 1.0;
        }


        public bool isMirrorAngles()
        {
            return mIsMirrorAngles;
        }

        #endregion // of Public functions

        #region Constructors
        /// <summary>
        /// Default class constructor.
        /// </summary>
        public MatrixProperties()
        {
        }

        /// <summary>
        /// Constructs a <see cref="MatrixProperties"/> object that holds the matrix properties of the given matrix.
        /// </summary>
        /// <param name="mat"></param>
        public MatrixProperties(Matrix mat)
        {
            GetMatrixProperties(mat);
        }
        #endregion //  of constructors

        static Matrix _mat = new Matrix();

        static double TestMatrixMirroring(Matrix m)
        {
            Vector nrml = Vector.CrossProduct(m.Xdir, m.Ydir);

            // Lengths are squared; an exact zero check, since Double.Epsilon is the smallest
            // positive double.
            double len = nrml.SquaredLenght();

            // cross products between two base vectors of sub-matrix is 0 (m Xdir and Ydir are nearly parallel)
            if (-Double.Epsilon < len && len < Double.Epsilon)
                return 0;

            double azimuth = nrml.Dot(m.Zdir);

            // Negative when the Z axis points against X cross Y, which means the matrix is a
            // mirror.
            return (azimuth < 0.0) ? -1 : 1;
        }

        void GetMatrixProperties(Matrix mat)
        {
            // Locks the shared static work matrix, so calls on different threads run one at a
            // time.
            lock (_mat)
            {
                double mirrored = TestMatrixMirroring(mat);
                mIsMirrorAngles = mirrored < 0.0;
                mZdir.CopyFrom(mat.Zdir);
                mOffset.CopyFrom(mat.Offset);
                _mat.CopyFrom(mat);
                // Offset is removed first so that the steps below see only the linear part.
                _mat.TranslateMatrix(-mat.Offset.x, -mat.Offset.y, -mat.Offset.z);
                _mat.ApplyWCS2ECS(mZdir);
                // After mapping into the Z direction's own frame, the X axis angle in the XY plane
                // is the rotation about Z.
                mZangle = _mat.Xdir.Angle2DDirection();
                _mat.RotateZMatrix(-mZangle);
                mShearY = 0.0; mShearX = 0.0;
                double aa = _mat.Ydir.Angle2DDirection();
                // A Y axis that is not at 90° or 270° after the Z rotation is removed means shear;
                // only ShearX is ever set and ShearY stays 0.
                if (!Globals.AreEqual(Globals.FixAngle(aa), Globals.HALF_PI, Globals.DefaultLinearEquality) &&
                    !Globals.AreEqual(Globals.FixAngle(aa), Globals.VD_270PI, Globals.DefaultLinearEquality))
                {
                    mShearX = Globals.HALF_PI - aa;
                    _mat.Shear(-mShearX, -mShearY);
                }
                // Scales are read from the diagonal once rotation and shear are removed, so a
                // mirror shows up as a negative value here.
                mScales.x = _mat.A00; mScales.y = _mat.A11; mScales.z = _mat.A22;
            }
        }

        public static bool getRotationsRadians(Matrix matrix, out double xrot, out double yrot, out double zrot)
        {
            xrot = 0.0;
            yrot = 0.0;
            zrot = 0.0;

            // we have 3 basic rotations around each axis  - with special properties;
            //if we extract a rotation around an axis we will not disturb the rotation around any other of the axies

            //from http://web.mit.edu/2.05/www/Handout/HandoutThree.pdf  
            //1) rotate around z an angle alpha (Rotation along the Z axis) and we get the system P1
            //2) then we rotate on Y1 axis an angle Beta
            //3) last we rotate on x2 axis an angle Csi

            Vector vX = new Vector(1, 0, 0);
            matrix.TransformVector(vX);

            Vector vY = new Vector(0, 1, 0);
            matrix.TransformVector(vY);

            Vector vZ = new Vector(0, 0, 1);
            matrix.TransformVector(vZ);

            // Y is rebuilt from Z cross X, so the source matrix's own Y axis, including any skew
            // or mirroring, is ignored.
            vY = Vector.CrossProduct(vZ, vX);

            Matrix R = new Matrix();

            R.Xdir = vX;
            R.Ydir = vY;
            R.Zdir = vZ;

            // we get Beta2
            double arg1, arg2, arg3, arg4, arg5, arg6;
            //beta2
            arg1 = R.A20;
            // Beyond ±1 through rounding this is NaN, but such values hit the ±1 branches first.
            arg2 = Math.Sqrt(1.0 - R.A20 * R.A20);

            // Gimbal lock where cos(beta) is about 0; yrot is set to ±90°, xrot to 0 and the
            // remaining rotation goes to zrot.
            if (Globals.AreEqual(R.A20, -1.0, 0.0001))
            {
                yrot = Math.PI / 2.0;
                xrot = 0.0;
                zrot = Globals.FixAngle(Math.Atan2(R.A12, R.A11));
                return true;
            }
            else if (Globals.AreEqual(R.A20, 1.0, 0.0001))
            {
                yrot = Globals.FixAngle(-Math.PI / 2.0);
                xrot = 0.0;
                zrot = Globals.FixAngle(Math.Atan2(-R.A12, R.A11));
                return true;
            }

            //cosineBeta2 > 0
            // cosine and negativeSine
            arg3 = -R.A10 / arg2;
            arg4 = R.A00 / arg2;
            arg5 = -R.A21 / arg2;
            arg6 = R.A22 / arg2;

            xrot = Globals.FixAngle(-Math.Atan2(arg5, arg6));
            yrot = Globals.FixAngle(-Math.Atan2(arg1, arg2));
            zrot = Globals.FixAngle(-Math.Atan2(arg3, arg4));
            return true;
        }

        /// <summary>
        /// Same as getRotationsRadians with each angle turned into degrees; always returns true.
        /// </summary>
        public static bool getRotations(Matrix matrix, out double xrot, out double yrot, out double zrot)
        {
            getRotationsRadians(matrix, out double xrot_rad, out double yrot_rad, out double zrot_rad);

            xrot = Globals.RadiansToDegrees(xrot_rad);
            yrot = Globals.RadiansToDegrees(yrot_rad);
            zrot = Globals.RadiansToDegrees(zrot_rad);

            return true;
        }
    }
}
