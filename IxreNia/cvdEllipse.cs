using System;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;



namespace IxreNia
{


    /// <summary>
    /// Represents an Ellipse figure in the document. An ellipse curve is defined from two lengths
    /// of major and minor axis around a center point.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("B9BD7977-1969-40ec-8A47-12315D11C0C8")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdEllipse))]
    public class cvdEllipse : cvdFillFigure , IxveVo.vdEllipse
    {
        #region "your private methods here"
        internal MiviTro.Professional.vdFigures.vdEllipse Wrapper
        {
            // Casts the shared base field to the ellipse type; it is set only by the constructor.
            get { return (MiviTro.Professional.vdFigures.vdEllipse)mObj; }
        }
        internal cvdEllipse(MiviTro.Professional.vdFigures.vdEllipse wrapObj)
        {
            mObj = wrapObj;
        }

        #endregion "your private methods here"

        #region "your public properties here"
        /// <summary>
        /// Gets or sets the center point of the ellipse. 
        /// </summary>
        public System.Object CenterPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.Center);
            }
            set
            {
                Wrapper.Center=Variants.Variant2GPoint(value);
            }
        }

        /// <summary>
        /// Gets or sets the end angle of the ellipse segment
        /// </summary>
        public double EndAngle
        {
            get
            {
                return Wrapper.EndAngle;
            }
            set
            {
                Wrapper.EndAngle = value;
            }
        }

        /// <summary>
        /// Gets or sets the start angle of the ellipse
        /// </summary>
        public double StartAngle
        {
            get
            {
                return Wrapper.StartAngle;
            }
            set
            {
                Wrapper.StartAngle = value;
            }
        }


        /// <summary>
        /// Gets or sets the major (ax) length of the ellipse
        /// </summary>
        public double MajorLength
        {
            get
            {
                return Wrapper.MajorLength;
            }
            set
            {
               // Negative input is turned positive, so -4 is stored as 4. MajorLength never holds
               // a negative value through this setter.
               Wrapper.MajorLength=Math.Abs(value);
            }
        }
        /// <summary>
        /// Gets or sets the minor (ay) length of the ellipse
        /// </summary>
        public double MinorLength
        {
            get
            {
                return Wrapper.MinorLength;
            }
            set
            {
                // Negative lengths are stored as their absolute value, the same as MajorLength.
                Wrapper.MinorLength = Math.Abs(value);
            }
        }
        /// <summary>
        /// Gets or sets the major axis length rotation angle.
        /// </summary>
        public double MajorAngle
        {
            get
            {
                return Wrapper.MajorAngle;
            }
            set
            {
                Wrapper.MajorAngle = value;
            }
        }





        #endregion "your public properties here"

        #region "Methods"

        public override double Area
        {
            get
            {
                // Reported without its sign; for example, -12.5 from the library becomes 12.5.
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
                Wrapper.Thickness = value ;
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
                // The variant point becomes the figure's normal vector.
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }
        /// <summary>
        /// Gets an array with the sample points of the figure.
        /// </summary>
        public override System.Object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // World-space sample points: the figure's ECSMatrix is applied before the points are
            // converted to a variant.
            MiviTro.Geometry.gPoints pts = Wrapper.GetSamplePoints(CurveResolution,PixelSize);
            Wrapper.ECSMatrix.Transform(pts);
            return Variants.GPoints2Variant(pts);
        }
        #endregion "Methods"
    }
}
