/*
 * Adapts a text style's rendering settings to the object that owns it, routing code page, style
 * name, TrueType font lookup and file lookup through the owner's document when one exists. When
 * the owner or its document is null, each override falls back to the base grTextStyle behaviour.
 * The owner is fixed at construction and is read as a vdTextstyle only for the code page and the
 * name.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using System.Drawing.Drawing2D;
using System.Drawing.Design;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdPrimaries
{
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IgrTextStyle))]
    [Guid("EEFBB5FC-1B7A-43B3-A94E-DEB989A00D3E")]
    internal class grTextStyle2 : grTextStyle
    {
        /// <summary>
        /// Set only by the constructor and may be null or a non-textstyle object, in which case
        /// OwnerStyle is null.
        /// </summary>
        private vdBaseObject mOwner;
        public override VdConstCodePage BigShxDrawingCodePage
        {
            get
            {
                if (this.OwnerStyle == null)
                    return base.BigShxDrawingCodePage;
                // A style set to DrawingDefault takes the document's default drawing code page;
                // without a document it returns the raw DrawingDefault value.
                if (this.OwnerStyle.CodePage == VdConstCodePage.DrawingDefault && this.OwnerStyle.Document != null)
                    return this.OwnerStyle.Document.FileProperties.DefaultDrawingCodePage;
                return this.OwnerStyle.CodePage;
            }
        }
        internal vdTextstyle OwnerStyle
        {
            get
            {
                return this.mOwner as vdTextstyle;
            }
        }
        public override string OwnerStyleName
        {
            get
            {
                vdTextstyle ownerStyle = this.OwnerStyle;
                if (ownerStyle != null)
                    return ownerStyle.Name;
                else
                    return base.OwnerStyleName;
            }
        }
        public grTextStyle2(vdBaseObject owner)
        {
            this.mOwner = owner;
        }
        protected override string FindTTFName(string name)
        {
            if (this.mOwner == null || this.mOwner.Document == null)
                return base.FindTTFName(name);
            return this.mOwner.Document.GetTTFFonts().GetValue(name, true, grTextStyle.DefaultTTFName);
        }
        protected override String FindFile(string fileName)
        {
            if (this.mOwner == null || this.mOwner.Document == null)
                return base.FindFile(fileName);

            string newFileName = fileName;
            // Returns null when the document cannot locate the file, not the unchanged input name.
            if (!this.mOwner.Document.FindFile(fileName, out newFileName))
                return null;
            return newFileName;
        }
    }
}
