/*
 * Exposes a viewport figure to COM, forwarding its frame, view and display settings to a wrapped
 * vdViewport. The constructor also builds two companion objects that live as long as this wrapper:
 * a cvdColor seeded from the viewport background, whose change event writes back to BkColorEx, and
 * a cvdRender bound to the viewport's render object and document. View orientation and target are
 * handled by rebuilding or editing World2ViewMatrix, whose inverse holds the target point as its
 * offset. Draw modes are mapped case by case between the COM and rendering enumerations.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;


namespace IxreNia
{
    [ComVisible(true)]
    [Guid("3750F35C-345A-4dc2-93C7-42093526B0B2")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdViewport))]
    public class cvdViewport : cvdFigure, IxveVo.vdViewport
    {
        internal new vdViewport Wrapper
        {
            get { return (MiviTro.Professional.vdFigures.vdViewport)mObj; }
        }

        /// <summary>
        /// Bound to the viewport in the constructor; Render returns this same instance on every
        /// read.
        /// </summary>
        cvdRender mRender = new cvdRender();
        /// <summary>
        /// Holds the background colour handed to COM; BkColorEx returns this instance, and edits to
        /// it reach the viewport only through the change handler.
        /// </summary>
        cvdColor color = new cvdColor(new MiviTro.Professional.vdObjects.vdColor());

        internal cvdViewport(vdViewport wrapObj)
        {
            mObj = wrapObj;
            // The colour is seeded from the viewport and tied to its document before the change
            // handler is attached two lines below.
            color.Wrapper.FromSystemColor(Wrapper.BkColorEx);
            color.Wrapper.SetUnRegisterDocument(Wrapper.Document);
            color.OnColorValueChanged += new cvdColor.ColorValueChanged(color_OnColorValueChanged);
            mRender.SelectWrapper(Wrapper.Render, Wrapper.Document);
        }

        /// <summary>
        /// Detaches the handler using a new delegate instance; this works because C# delegate
        /// removal matches on target and method rather than on the instance.
        /// </summary>
        ~cvdViewport()
        {
            color.OnColorValueChanged -= new cvdColor.ColorValueChanged(color_OnColorValueChanged);
        }

        /// <summary>
        /// Runs when the COM colour changes; colours that are neither an index nor a true colour
        /// clear BkColorEx to Color.Empty, and any other colour is converted to a system colour.
        /// </summary>
        void color_OnColorValueChanged(object sender)
        {
            if (!color.Wrapper.IsColorIndexOrTrueColor)
            {
                Wrapper.BkColorEx = System.Drawing.Color.Empty;
                return;
            }
            Wrapper.BkColorEx = color.Wrapper.AsSystemColor();
        }

        public object Center
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.Center);
            }
            set
            {
                Wrapper.Center = Variants.Variant2GPoint(value);
            }
        }

        public double Width
        {
            get
            {
                return Wrapper.Width;
            }
            set
            {
                Wrapper.Width = value;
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

        public string ClipObjHandle
        {
            get
            {
                // Returns an empty string when no clipping curve is set.
                if (Wrapper.ClipObj == null)
                    return "";
                return Wrapper.ClipObj.Handle.ToStringValue();
            }
            set
            {
                // The handle string is resolved in the viewport's document; a handle that does not
                // find a vdCurve makes the as-cast yield null, which clears ClipObj.
                MiviTro.Professional.vdObjects.vdHandle hndl = new MiviTro.Professional.vdObjects.vdHandle(value);
                Wrapper.ClipObj = Wrapper.Document.FindFromHandle(hndl, typeof(MiviTro.Professional.vdFigures.vdCurve)) as MiviTro.Professional.vdFigures.vdCurve;
            }
        }

        public object Axis3DRotations
        {

            get
            {
                double [] lst=new double[3];
                // The rotations are read from the inverse of World2ViewMatrix, the view-to-world
                // transform.
                Matrix transfo = Wrapper.World2ViewMatrix.GetInvertion();
                MatrixProperties.getRotations(transfo, out lst[0], out lst[1], out lst[2]);
                return lst;
            }
            set
            {
                // Input angles are in degrees, one per axis as x, y and z; each is converted to
                // radians and passed through FixAngle before use.
                gPoint rot = Variants.Variant2GPoint(value);
                rot.x = Globals.FixAngle(Globals.DegreesToRadians(rot.x));
                rot.y = Globals.FixAngle(Globals.DegreesToRadians(rot.y));
                rot.z = Globals.FixAngle(Globals.DegreesToRadians(rot.z));

                // The offset of the current inverse is saved before IdentityMatrix discards it,
                // then the matrix is rebuilt as a translation by its negative followed by
                // rotations by the negated angles about z, y and x, in that order.
                gPoint ptOff = new gPoint(Wrapper.World2ViewMatrix.GetInvertion().Offset);
                Wrapper.World2ViewMatrix.IdentityMatrix();
                Wrapper.World2ViewMatrix.TranslateMatrix(-ptOff.x, -ptOff.y, -ptOff.z);
                 Wrapper.World2ViewMatrix.RotateZMatrix(-rot.z);
                Wrapper.World2ViewMatrix.RotateYMatrix(-rot.y);
                Wrapper.World2ViewMatrix.RotateXMatrix(-rot.x);

            }
 
        }

        public object TargetPoint
        {
            get
            {
                // Works on a copy so that reading leaves World2ViewMatrix unchanged; the offset of
                // the inverted copy is the target point.
                Matrix Mtr = new Matrix(Wrapper.World2ViewMatrix);
                Mtr.Invert();
                return Variants.GPoint2Variant(new gPoint(Mtr.Offset));

            }
            set
            {
                gPoint target = Variants.Variant2GPoint(value);

                // Inverts a copy, translates it by the difference between the new target and the
                // current offset, for example (4,2,0) minus (1,2,0) gives (3,0,0), then inverts it
                // back and stores it as the new World2ViewMatrix.
                Matrix Mtr = new Matrix(Wrapper.World2ViewMatrix);
                Mtr.Invert();
                MiviTro.Geometry.gPoint tip = new MiviTro.Geometry.gPoint(Mtr.Offset);
                Mtr.TranslateMatrix(target - tip);
                Mtr.Invert();
                Wrapper.World2ViewMatrix = Mtr;

            }
        }

        public IxveVo.VdConstDrawMode View3DMode
        {
            get
            {
                // Any render mode not listed falls through to vdc_PLANW.
                switch (Wrapper.RenderMode)
                {
                    case MiviTro.Render.vdRender.Mode.Wire2d:
                        return IxveVo.VdConstDrawMode.vdc_3D_NODEPTH;
                    case MiviTro.Render.vdRender.Mode.Wire3d:
                        return IxveVo.VdConstDrawMode.vdc_3D;
                    case MiviTro.Render.vdRender.Mode.Shade:
                        return IxveVo.VdConstDrawMode.vdc_SHADE;
                    case MiviTro.Render.vdRender.Mode.ShadeOn:
                        return IxveVo.VdConstDrawMode.vdc_SHADE_ON;
                    case MiviTro.Render.vdRender.Mode.Hide:
                        return IxveVo.VdConstDrawMode.vdc_HIDE;
                    case MiviTro.Render.vdRender.Mode.Render:
                        return IxveVo.VdConstDrawMode.vdc_RENDER;
                    case MiviTro.Render.vdRender.Mode.RenderOn:
                        return IxveVo.VdConstDrawMode.vdc_RENDER_ON;
                }
                return IxveVo.VdConstDrawMode.vdc_PLANW;
            }
            set
            {
                switch (value)
                {
                    // Both vdc_3D_NODEPTH and vdc_PLANW map to Wire2d, which the getter reports as
                    // vdc_3D_NODEPTH, so a written vdc_PLANW reads back as vdc_3D_NODEPTH; values
                    // not listed leave the render mode unchanged.
                    case IxveVo.VdConstDrawMode.vdc_3D_NODEPTH:
                    case IxveVo.VdConstDrawMode.vdc_PLANW:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                        break;
                    case IxveVo.VdConstDrawMode.vdc_3D:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                        break;
                    case IxveVo.VdConstDrawMode.vdc_HIDE:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
                        break;
                    case IxveVo.VdConstDrawMode.vdc_SHADE:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                        break;
                    case IxveVo.VdConstDrawMode.vdc_SHADE_ON:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                        break;
                    case IxveVo.VdConstDrawMode.vdc_RENDER:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.Render;
                        break;
                    case IxveVo.VdConstDrawMode.vdc_RENDER_ON:
                        Wrapper.RenderMode = MiviTro.Render.vdRender.Mode.RenderOn;
                        break;
                }
 
            }
        }

        public IxveVo.VdConstShowEdge showEdge
        {
            get
            {
                if (!Wrapper.ShowHidenEdges)
                    return IxveVo.VdConstShowEdge.EdgeOFF;
                return IxveVo.VdConstShowEdge.EdgeON;
            }
            set
            {
                // For an int-based enum GetHashCode returns the underlying value, so a value of 0
                // turns hidden edges off and any other value turns them on.
                Wrapper.ShowHidenEdges = value.GetHashCode() == 0 ? false : true;
            }
        }

        public object ViewCenter
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.ViewCenter);
            }
            set
            {
                Wrapper.ViewCenter = Variants.Variant2GPoint(value);
            }
        }

        public double ViewSize
        {
            get
            {
                return Wrapper.ViewSize;
            }
            set
            {
                Wrapper.ViewSize = value;
            }
        }

        public object FrozenLayerList
        {
            get
            {
                return Variants.StringsArray2Variant(Wrapper.FrozenLayerList);
            }
            set
            {
                Wrapper.FrozenLayerList = Variants.Variant2StringsArray(value);
            }
        }

        public IxveVo.vdSectionClips Sections
        {
            get
            {
                // A new wrapper around the viewport's Sections collection is created on each read.
                return new cvdSectionCLips(Wrapper.Sections);
            }
        }

        public IxveVo.vdColor BkColorEx
        {
            get
            {
                return color;
            }
        }

        public IxveVo.vdRender Render
        {
            get
            {
                return mRender;
            }
        }

        public int EdgeColor
        {
            get
            {
                // Color.Empty converts to 0 here, matching the setter's use of 0 for no colour.
                return Wrapper.EdgeColor.ToArgb();
            }
            set
            {
                // Zero stands for no colour and stores Color.Empty; any other value is read as a
                // packed ARGB integer.
                if (value == 0)
                    Wrapper.EdgeColor = System.Drawing.Color.Empty;
                else
                    Wrapper.EdgeColor = System.Drawing.Color.FromArgb(value);
            }
        }
    }

}
