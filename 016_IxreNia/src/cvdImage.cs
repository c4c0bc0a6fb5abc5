/*
 * Exposes a raster image figure to COM callers, extending the rectangle wrapper with
 * image-specific members read from and written to the vdImage in mObj. The file name is looked up
 * in the document's image table rather than loaded directly, while the extrusion vector and clip
 * boundary are converted through the Variants helpers.
 */
using System;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;

namespace IxreNia
{
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("3A86ED36-2E9A-45b7-A9F2-CDEE58C72E51")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterface(typeof(IxveVo.vdImage))]

    /// <summary>
    /// Implementation of IxveVo.vdImage
    /// </summary>
    public class cvdImage : cvdRect, IxveVo.vdImage
    {
        #region Constructors

        /// <summary>
        /// Hides the base Wrapper with one typed as vdImage; it throws if mObj holds another type.
        /// </summary>
        internal vdImage Wrapper { get { return (vdImage)mObj; } }

        internal cvdImage(vdImage wrapObj)
        {
            this.mObj = wrapObj;
        }
        #endregion

        #region IxveVo.vdImage Members

        public override object ExtrusionVector
        {
            get { return Variants.GPoint2Variant(Wrapper.ExtrusionVector); }
            set { Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value)); }
        }
        public string ImageFileName
        {
            get
            {
                // With no image definition attached, an empty string is returned instead of null.
                if (Wrapper.ImageDefinition == null)
                    return "";
                return Wrapper.ImageDefinition.FileName;
            }
            set
            {
                // The image is switched only when a definition with this full path already exists
                // in the document; any other name is ignored silently and nothing is loaded.
                vdImageDef def = Wrapper.Document.Images.FindFullPathName(value);
                if (def != null)
                    Wrapper.ImageDefinition = def;
            }
        }

        public IxveVo.VdConstImg Display
        {
            get
            {
                return Wrapper.Display;
            }
            set
            {
                Wrapper.Display = value;
            }
        }

        public double ImageScale
        {
            get
            {
                return Wrapper.ImageScale;
            }
            set
            {
                this.Wrapper.ImageScale = value;
            }
        }

        public Object ClipBoundary
        {
            get { return Variants.GPoints2Variant(Wrapper.ClipBoundary); }
            // The variant is converted to a point list that replaces the whole clip boundary.
            set { Wrapper.ClipBoundary = Variants.Variant2GPoints(value); }
        }
        #endregion


    }
}
