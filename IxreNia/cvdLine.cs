/*
 * Exposes a line figure to COM clients by forwarding each property to the vdLine held in the
 * inherited mObj field. Points are converted between COM variants and gPoint values through the
 * Variants helpers. The constructor stores the wrapped object, and every later call reads it back
 * through the Wrapper cast, so mObj must hold a vdLine. Sample points are mapped through the
 * figure's ECS matrix before being packed into a variant.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;


namespace IxreNia
{
    [ComVisible(true)]
    [Guid("FC7A3914-8BBF-4fba-A0CB-76E7CED5424D")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdLine))]
    public class cvdLine : cvdFigure, IxveVo.vdLine
    {
        /// <summary>
        /// Hides the base Wrapper with a cast of mObj to vdLine, so mObj must hold a vdLine for any
        /// member below to work.
        /// </summary>
        internal new vdLine Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdLine)mObj; }
        }

        internal cvdLine(vdLine wrapObj)
        {
            mObj = wrapObj;
        }

        public object StartPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.StartPoint);
            }
            set
            {
                Wrapper.StartPoint = Variants.Variant2GPoint(value);
            }
        }

        public object EndPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.EndPoint);
            }
            set
            {
                Wrapper.EndPoint = Variants.Variant2GPoint(value);
            }
        }

        /// <summary>
        /// A line encloses no region, so its area is reported as zero whatever its endpoints are.
        /// </summary>
        public override double Area { get { return 0; } }


        public override double Length
        {
            get
            {
                // Length is computed by the wrapped line on each read rather than stored here.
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
            get
            {
                return Variants.GPoint2Variant(Wrapper.ExtrusionVector);
            }
            set
            {
                // The variant is first read as a point, and that point's x, y and z become the
                // components of the new extrusion Vector.
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }

        public override object GetSamplePoints(int CurveResolution, double PixelSize)
        {
            // The samples come back in the figure's own coordinate system; the next line maps them
            // through ECSMatrix before they are converted, so callers receive world coordinates.
            gPoints pts = Wrapper.GetSamplePoints(CurveResolution, PixelSize);
            Wrapper.ECSMatrix.Transform(pts);
            return Variants.GPoints2Variant(pts);
        }


    }
}
