using System;
using System.Runtime.InteropServices;

namespace IxreNia
{
    /// <summary>
    ///Automation Interface of the Image entity.
    /// </summary>
    [ComVisible(true)]
    [GuidAttribute("3A86ED36-2E9A-45b7-A9F2-CDEE58C72E51")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdImage))]
    public class cvdImage : cvdRect
        ,IxveVo.vdImage
    {
        /// <summary>
        /// A .NET Wrapper of the native image entity.
        /// </summary>
        internal MiviTro.Professional.vdFigures.vdImage Wrapper { get { return mObj as MiviTro.Professional.vdFigures.vdImage; } }

        /// <summary>
        /// The image wrapper passes nothing to the base constructor and stores the native image
        /// itself.
        /// </summary>
        internal cvdImage(MiviTro.Professional.vdFigures.vdImage wrapObj)
            :base()
        {
            mObj = wrapObj;
        }

        #region vdImage Members
        /// <summary>
        /// Overriden <see cref="cvdFigure.ExtrusionVector"/>.
        /// </summary>
        public override object ExtrusionVector
        {
            get
            {
                // Unlike the base class, an image keeps its own extrusion vector.
                return Variants.GPoint2Variant(Wrapper.ExtrusionVector);
            }
            set
            {
                Wrapper.ExtrusionVector = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }
        /// <summary>
        /// String Value.Return or manipulate the URI (path and filename or URL)  of the image file.
        /// </summary>
        public string ImageFileName
        {
            get
            {
                // An image with no definition reports an empty file name instead of throwing.
                if (Wrapper.ImageDefinition == null) return "";
                return Wrapper.ImageDefinition.FileName;
            }
            set
            {
                // Only an image definition already in the document can be assigned; an unknown
                // path is ignored without an error and the image keeps its current definition.
                MiviTro.Professional.vdPrimaries.vdImageDef imageDef = Wrapper.Document.Images.FindFullPathName(value);
                if (imageDef != null)
                    Wrapper.ImageDefinition = imageDef;
            }
        }
        /// <summary>
        /// Integer Value. Get or set the image display option.
        /// </summary>
        public IxveVo.VdConstImg Display
        {
            get
            {
                // The automation and native display enums are cast directly, so their values must
                // stay in step.
                return (IxveVo.VdConstImg)Wrapper.Display;
            }
            set
            {
                Wrapper.Display = (MiviTro.Professional.Constants.VdConstImg) value;
            }
        }
        /// <summary>
        /// Double Value. Get or set the scale of the image.
        /// </summary>
        public double ImageScale
        {
            get
            {
                return Wrapper.ImageScale;
            }
            set
            {
                Wrapper.ImageScale = value;
            }
        }
        /// <summary>
        /// Variant Value.Return or manipulate the polyline with the points that define the clipping boundary.
        /// </summary>
        public object ClipBoundary
        {
            get
            {
                 // The clip points go to the client as a variant array.
                 return Variants.GPoints2Variant(Wrapper.ClipBoundary);
            }
            set
            {
                // The whole boundary is replaced by the points passed in.
                Wrapper.ClipBoundary = Variants.Variant2GPoints(value);
            }
        }
        #endregion
    }
}
