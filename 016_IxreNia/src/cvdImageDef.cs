/*
 * Exposes an image definition to COM callers: its file name, pixel size, colour count and
 * transparency colour, plus an export of the image to a file. The transparency colour is passed as
 * an ARGB integer, with -1 standing for no colour in both directions, and the export reports
 * failure by returning false instead of raising errors.
 */
using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;

namespace IxreNia
{
    [System.Runtime.InteropServices.ComVisible(true)]
    [System.Runtime.InteropServices.Guid("554FFDDA-F50F-4526-AA67-1877F7A56516")]
    [System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
    [System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(IxveVo.vdImageDef))]

    public class cvdImageDef : cvdObject, IxveVo.vdImageDef
    {
        #region Constructors

        internal cvdImageDef(vdImageDef wrapObj)
        {
            this.mObj = wrapObj;
        }
        internal vdImageDef Wrapper { get { return (vdImageDef)mObj; } }
        #endregion

        #region IxveVo.vdImageDef Members

        /// <summary>
        /// The file name.
        /// </summary>
        public string Name
        {
            get
            {
                // Returns a new string built from the file name's characters rather than the
                // stored instance.
                return new string(Wrapper.FileName.ToCharArray());
            }
        }
        /// <summary>
        /// The width of the Image. Read only property.
        /// </summary>
        public int Width
        {
            get
            {
                return Wrapper.Width;
            }
        }
        /// <summary>
        ///The Height of the Image. Read only property.
        /// </summary>
        public int Height
        {
            get
            {
                return Wrapper.Height;
            }
        }
        /// <summary>
        /// The number of colors of the image. Read only property
        /// </summary>
        public int NumColors
        {
            get
            {
                return Wrapper.NumColors;
            }
        }

        public int Transparency
        {
            get
            {
                // Color.Empty maps to -1, and any other colour maps to its ARGB integer.
                if (Wrapper.Transparency == System.Drawing.Color.Empty)
                    return -1;
                return Wrapper.Transparency.ToArgb();
            }
            set
            {
                // -1 is mapped back to Color.Empty, and any other value is read as an ARGB
                // integer.
                if (value == -1)
                    Wrapper.Transparency = System.Drawing.Color.Empty;
                else Wrapper.Transparency = System.Drawing.Color.FromArgb(value);
            }
        }

        public bool ExportToFile(string FileName)
        {
            // Returns false without trying to save when there is no image or the image is not
            // valid.
            if (Wrapper.Image == null || !Wrapper.Image.IsValid())
                return false;
            try
            {
                Wrapper.Image.Save(FileName);
                return true;
            }
            catch
            {
                return false;
            }

        }

        #endregion

    }
}
