/*
 * Exposes an ellipse figure to COM callers by forwarding each property to the vdEllipse held in
 * the shared mObj field. Point-valued properties go through the Variants helpers, which convert
 * between variant objects and geometry points in both directions. Major and minor lengths are
 * stored as absolute values, and the area is reported unsigned, so callers never see a negative
 * size from this layer. Sample points are taken from the ellipse and passed through its ECS matrix
 * before they are converted for the caller.
 */
using System;
using MiviTro.Professional.vdFigures;

namespace IxreNia
{
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("B9BD7977-1969-40ec-8A47-12315D11C0C8")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdEllipse))]

    /// <summary>
    /// Implementation of IxveVo.vdEllipse
    /// </summary>
    public class cvdEllipse : cvdFillFigure, IxveVo.vdEllipse
    {
        #region Constructors
        /// <summary>
        /// Casts mObj to vdEllipse on every access, so the cast throws if mObj holds any other
        /// type; the constructor below is what sets it.
        /// </summary>
        internal vdEllipse Wrapper
        {
            get { return (vdEllipse)mObj; }
        }
        internal cvdEllipse(vdEllipse wrapObj)
        {
            this.mObj = wrapObj;
        }
        #endregion

        #region IxveVo.vdEllipse Members

        public Object CenterPoint
        {
            get { return Variants.GPoint2Variant(Wrapper.Center); }
            set { Wrapper.Center = Variants.Variant2GPoint(value); }
        }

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

        public double MajorLength
        {
            get
            {
                return Wrapper.MajorLength;
            }
            set
            {
                // Math.Abs drops the sign, so setting -5 stores 5 and a negative length can never
                // be set through this property.
                Wrapper.MajorLength = Math.Abs(value);
            }
        }

        public double MinorLength
        {
            get
            {
                return Wrapper.MinorLength;
            }
            set
            {
                // Same rule as MajorLength: the sign of the value is dropped before it is stored.
                Wrapper.MinorLength = Math.Abs(value);
            }
        }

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

        public override double Area
        {
            get
            {
                // The underlying Area() result may carry a sign; a value of -12.5 is reported as
                // 12.5.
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
        public override object ExtrusionVector
        {
            get { return Variants.GPoint2Variant(Wrapper.ExtrusionVector); }
            // The variant is read as a point and then wrapped in a Vector, because the underlying
            // ExtrusionVector takes a Vector rather than a point.
            set { Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value)); }
        }
        public override object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // The sample points are computed first and then given to the ECS matrix, so the
            // returned coordinates reflect the ellipse's ECS rather than the untransformed sample
            // set.
            MiviTro.Geometry.gPoints res = Wrapper.GetSamplePoints(CurveResolution, PixelSize);
            Wrapper.ECSMatrix.Transform(res);
            return Variants.GPoints2Variant(res);

        }
        #endregion

    }

}
