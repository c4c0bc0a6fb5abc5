using System;


using MiviTro.Geometry;

using MiviTro.Professional.ActionUtilities;

using MiviTro.Professional.vdFigures;


namespace IxreNia
{
    /// <summary>
    /// Represents a Circle figure in the document. A circle is a closed curve around a center
    /// point, having a radius equal for all points in its perimeter.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("DFED15D2-4474-4144-9156-4E4B13FA3E1C")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdCircle))]

    public class cvdCircle : cvdFillFigure , IxveVo.vdCircle
    {
        #region "your private methods here"
        internal MiviTro.Professional.vdFigures.vdCircle Wrapper
        {
            // Casts the shared base field to the circle type; a mismatch would throw
            // InvalidCastException.
            get { return (MiviTro.Professional.vdFigures.vdCircle)mObj; }
        }
        internal cvdCircle(MiviTro.Professional.vdFigures.vdCircle wrapObj)
        {
            mObj = wrapObj;
        }

        #endregion "your private methods here"

        #region "your public properties here"
        /// <summary>
        /// Gets or sets the center point of the circle.
        /// </summary>
        public System.Object CenterPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.Center);
            }
            set
            {
                // Accepts the same variant point layout that the CenterPoint getter returns.
                Wrapper.Center=Variants.Variant2GPoint(value);
            }
        }
        /// <summary>
        /// Gets or sets the radius of the circle.
        /// </summary>
        public double Radius
        {
            get
            {
                return Wrapper.Radius;
            }
            set
            {
                Wrapper.Radius = value;

            }

        }


        #endregion "your public properties here"

        #region "Methods"

        public override double Area
        {
            get
            {
                // Math.Abs makes the result independent of the sign convention of the library's
                // area.
                return Math.Abs(Wrapper.Area());
            }
        }


        public override double Length
        {
            get
            {
                return Wrapper.Length();
            }
        }


        public override double Thickness
        {
            get
            {
                return Wrapper.Thickness;
            }
            set
            {
                Wrapper.Thickness = value;
            }
        }
        /// <summary>
        /// Gets or sets the normal vector of the figure. If there is no rotation the ExtrusionVector is
        /// a vector of (0,0,1).
        /// </summary>
        public override System.Object ExtrusionVector
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.ExtrusionVector);
            }
            set
            {
                // The given point is taken as a direction and wrapped in a Vector.
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }
        /// <summary>
        /// Gets an array with the sample points of the figure.
        /// </summary>
        public override System.Object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // The points are converted from the figure's own coordinate system to world
            // coordinates before being handed to the caller.
            MiviTro.Geometry.gPoints pts = Wrapper.GetSamplePoints(CurveResolution,PixelSize);
            Wrapper.ECSMatrix.Transform(pts);
            return Variants.GPoints2Variant(pts);
        }
        #endregion "Methods"
    }
}
