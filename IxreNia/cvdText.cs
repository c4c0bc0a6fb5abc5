/*
 * Exposes a single-line text figure to COM by forwarding geometry, style, justification and string
 * properties to a wrapped vdText. Points pass through the Variants helpers, and enumerations are
 * cast by value between the COM-side and library-side enum types. The style is set by looking up a
 * name in the owning document's text style table. GetTextBox returns the four corners of the text
 * box, mapped through the ECS matrix, as a flat array of twelve doubles.
 */
using System;
using System.Collections.Generic;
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
    [Guid("D8F01C8D-4873-4d83-BF47-878C16259C5A")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdText))]
    public class cvdText : cvdFigure, IxveVo.vdText
    {
        internal new vdText Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdText)mObj; }
        }

        /// <summary>
        /// Leaves mObj unassigned, so it must be set before any property that goes through Wrapper
        /// is used.
        /// </summary>
        internal cvdText() { }

        internal cvdText(vdText wrapObj)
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
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }

 
       public override  double Thickness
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

 
        public double Height
        {
            get
            {
                return Wrapper.Height;
            }
            set
            {
                Wrapper.Height = value;
            }
        }

        public double Rotation
        {
            get
            {
                return Wrapper.Rotation;
            }
            set
            {
                Wrapper.Rotation = value;
            }
        }

        public string StyleName
        {
            get
            {
                // Reads the name from the current style object, so the text must have a style
                // assigned.
                return Wrapper.Style.Name;
            }
            set
            {
                // Names are compared ignoring case, so setting "abc" while the current style is
                // "ABC" returns without a lookup.
                if (string.Compare(value,Wrapper.Style.Name,true)==0)
                    return;
                // The text must belong to a document, because the lookup runs against that
                // document's TextStyles table; an unknown name raises vdGeneralException before
                // the style is changed.
                vdTextstyle ts = Wrapper.Document.TextStyles.FindName(value);
                if (ts == null)
                    throw new vdGeneralException("Table Name does not exist.");
                Wrapper.Style = ts;
            }
        }

        public string TextString
        {
            get
            {
                return Wrapper.TextString;
            }
            set
            {
                Wrapper.TextString = value;
            }
        }

        public IxveVo.VdConstVerJust VerJustify
        {
            get
            {
                // The cast keeps the underlying integer, so both enum types must use the same
                // numeric value for each justification; the same holds for HorJustify and flag
                // below.
                return (IxveVo.VdConstVerJust)Wrapper.VerJustify;
            }
            set
            {
                Wrapper.VerJustify = (MiviTro.Professional.Constants.VdConstVerJust)value;
            }
        }

        public IxveVo.VdConstHorJust HorJustify
        {
            get
            {
                return (IxveVo.VdConstHorJust)Wrapper.HorJustify;
            }
            set
            {
                Wrapper.HorJustify = (MiviTro.Professional.Constants.VdConstHorJust)value;
            }
        }

        public object GetTextBox()
        {
            // Collects the text box corners into a new list, then maps them through the figure's
            // ECS matrix to world coordinates.
            gPoints bPoints = new gPoints();
            bPoints.AddRange(Wrapper.TextBox);
            Wrapper.ECSMatrix.Transform(bPoints);
            // Fills x, y, z of corners 0 through 3 in order, so indices 0 to 2 hold the first
            // corner and 9 to 11 the last; the box must hold at least four points.
            double[] lst = new double[12];
            int indx= 0;
            lst[indx]=bPoints[0].x;
            indx++;
            lst[indx] = bPoints[0].y;

            indx++;
            lst[indx] = bPoints[0].z;
            indx++;

            lst[indx]=bPoints[1].x;
            indx++;
            lst[indx] = bPoints[1].y;
            indx++;
            lst[indx] = bPoints[1].z;
            indx++;

            lst[indx] = bPoints[2].x;
            indx++;
            lst[indx] = bPoints[2].y;
            indx++;
            lst[indx] = bPoints[2].z;
            indx++;

            lst[indx] = bPoints[3].x;
            indx++;
            lst[indx] = bPoints[3].y;
            indx++;
            lst[indx] = bPoints[3].z;
      
           
            return lst;
        }

        public IxveVo.VdConstTextstyleFlag flag
        {
            get
            {
                return (IxveVo.VdConstTextstyleFlag)Wrapper.Flag;
            }
            set
            {
                Wrapper.Flag = (MiviTro.Professional.Constants.VdConstTextstyleFlag)value;
            }
        }

        public double WidthFactor
        {
            get
            {
                return Wrapper.WidthFactor;
            }
            set
            {
                Wrapper.WidthFactor = value;
            }
        }

        public object AlignmentPoint
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.AlignmentPoint);
            }
            set
            {
                Wrapper.AlignmentPoint = Variants.Variant2GPoint(value);
            }
        }
    }
}
