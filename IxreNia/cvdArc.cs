using System;
using MiviTro.Professional.ActionUtilities;


namespace IxreNia
{
    /// <summary>
    /// Represents an Arc figure in the document. A arc is part of the curve around a center
    /// point, having a radius and a start and end angle defined.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("F78D3410-A5C8-4609-B8A3-E2A62492C7A9")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdArc))]
    public class cvdArc : cvdFillFigure , IxveVo.vdArc
    {
        #region "your private methods here"
        /// <summary>
        /// Casts the shared base field; the wrapped object is set once in the constructor.
        /// </summary>
        internal MiviTro.Professional.vdFigures.vdArc Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdArc)mObj; }
        }
        internal cvdArc(MiviTro.Professional.vdFigures.vdArc wrapObj)
        {
            mObj = wrapObj;
        }

        #endregion "your private methods here"

        #region "your public properties here"
        /// <summary>
        /// Gets or sets the center point of the arc. 
        /// </summary>
        public System.Object CenterPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.Center);
            }
            set
            {
                // Converts the COM variant to a point, so the value must be in the form that
                // Variants.Variant2GPoint accepts.
                Wrapper.Center=Variants.Variant2GPoint(value);

            }
        }
        /// <summary>
        /// Gets or sets the radius of the arc.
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
        /// <summary>
        /// Gets or sets the end angle of the arc segment.
        /// </summary>
        public double EndAngle
        {
            get
            {
                return Wrapper.EndAngle;
            }
            set
            {
                Wrapper.EndAngle=value;                
            }
        }
        /// <summary>
        /// Gets or sets the start angle of the arc segment.
        /// </summary>
        public double StartAngle
        {
            get
            {
                return Wrapper.StartAngle;
            }
            set
            {
                Wrapper.StartAngle=value;
            }
        }



        #endregion "your public properties here"

        #region "Methods"

        public override double Area
        {
            get
            {
                // Math.Abs keeps the reported area non-negative even when the library returns a
                // signed value.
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
                return Wrapper.Thickness ;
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
                // The variant is read as a point and then wrapped as a Vector before it is stored.
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }
        /// <summary>
        /// Gets an array with the sample points of the figure.
        /// </summary>
        public override System.Object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // The sample points are in the figure's own coordinate system; ECSMatrix moves them
            // into world space before they are returned.
            MiviTro.Geometry.gPoints pts = Wrapper.GetSamplePoints(CurveResolution,PixelSize);
            Wrapper.ECSMatrix.Transform(pts);
            return Variants.GPoints2Variant(pts);
        }
        #endregion "Methods"
    }
}
