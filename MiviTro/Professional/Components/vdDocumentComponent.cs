/*
 * Wraps a vdDocument in a designer component. Each constructor first validates a license through
 * LicManager, then copies any key text beyond 32 characters into vdFileProperties._glcse, and
 * finally creates the container and the document. detach hands the document to the caller;
 * otherwise Dispose releases the document, the license and the container together.
 */
using System.ComponentModel;
using System.Drawing;
using System.Security.Permissions;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Resources;  

namespace MiviTro.Professional.Components
{
    [PermissionSet(SecurityAction.Assert, Name = "FullTrust")]
    [ToolboxBitmapAttribute(typeof(MiviTro.Professional.Resources.toolboximage), "vdDocumentComponent")]
    public sealed class vdDocumentComponent : System.ComponentModel.Component
    {
        License license;
        vdDocument mDocument;
        private System.ComponentModel.IContainer components;

        public vdDocumentComponent()
        {
            // GetCallingAssembly runs inside this constructor, so the assembly checked is the
            // caller of the constructor. A result that is not a License leaves license null.
            this.license = Components.LicManager.Validate(typeof(vdDocumentComponent), this, System.Reflection.Assembly.GetCallingAssembly()) as License;
            // Text is copied only when the key is longer than 32 characters. For example, a
            // 40-character key passes on its last 8 characters.
            if (license != null)
                if (this.license.LicenseKey.Length > 32)
                    vdFileProperties._glcse = this.license.LicenseKey.Substring(32);
            InitializeComponent();
            this.mDocument = new vdDocument(true);
        }

        public vdDocumentComponent(System.ComponentModel.IContainer container)
        {
            // Adding this component to the container lets the container dispose it later.
            if (container != null)
                container.Add(this);
            this.license = Components.LicManager.Validate(typeof(vdDocumentComponent), this, System.Reflection.Assembly.GetCallingAssembly()) as License;
            if (license != null)
                if (this.license.LicenseKey.Length > 32)
                    vdFileProperties._glcse = this.license.LicenseKey.Substring(32);
            InitializeComponent();
            this.mDocument = new vdDocument(true);

        }
        public MiviTro.Professional.vdObjects.vdDocument Document
        {
            get
            {
                return mDocument;
            }
        }
        public vdDocument detach()
        {
            vdDocument res = Document;
            // Clearing the field hands ownership to the caller, so Dispose will no longer dispose
            // the returned document.
            mDocument = null;
            return res;
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
            {
                if (this.mDocument != null)
                    this.mDocument.Dispose();
                this.mDocument = null;
                if (license != null)
                {
                    license.Dispose();
                    license = null;
                }
                if (components != null)
                {   components.Dispose();
                    components = null;
                }
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
        }

    }

}
