/*
 * Exposes a point figure to COM by wrapping a vdPoint in the inherited mObj field and forwarding
 * the extrusion vector and insertion point to it. Each property converts between a COM variant and
 * a gPoint through the Variants helpers, so callers work with plain coordinate values rather than
 * geometry objects.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;


namespace IxreNia
{
    [ComVisible(true)]
    [Guid("4CBC49AA-AF68-4933-AF4E-ED52B17DDF2D")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdPoint))]
    public class cvdPoint : cvdFigure, IxveVo.vdPoint
    {
        /// <summary>
        /// Casts mObj to vdPoint, so the constructor must have stored one.
        /// </summary>
        internal new vdPoint Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdPoint)mObj; }
        }

        internal cvdPoint(vdPoint wrapObj)
        {
            mObj = wrapObj;
        }

        public override object ExtrusionVector
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.ExtrusionVector);
            }
            set
            {
                // The incoming variant is first read as a point, and its coordinates then become
                // the extrusion Vector.
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }

        public object InsertionPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.InsertionPoint);
            }
            set
            {
                Wrapper.InsertionPoint = Variants.Variant2GPoint(value);
            }
        }
    }
}
