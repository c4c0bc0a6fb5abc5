using System;
using MiviTro.Render;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The render settings of a document (one set per document thread), bound to its document.
    /// A document whose licence value was found invalid is marked IsEvaluationLicVal and
    /// renders with the evaluation text.
    /// </summary>
    public class DocumentRenderGlobalProperties : vdRenderGlobalProperties
    {
        public const string classname = "DocumentRenderGlobalProperties";

        [MiviTro.Serialize.IgnoreFromObjectWalker]
        vdDocument mDocument;
        bool mIsEvaluationLicVal = false;

        public DocumentRenderGlobalProperties()
            : this(true)
        {
        }

        public DocumentRenderGlobalProperties(bool isDefault)
            : base(isDefault)
        {
            // The drawing context of the document's action control (vdLayout hands it to the
            // first control; vdDocument.ActionControl reads the control from it).
            GraphicsContext = new BitmapWrapper();
        }

        /// <summary>The document the settings belong to.</summary>
        public vdDocument Document
        {
            get { return mDocument; }
        }

        internal void SetDocument(vdDocument document)
        {
            mDocument = document;
        }

        /// <summary>True when the document's licence value was refused.</summary>
        public bool IsEvaluationLicVal
        {
            get { return mIsEvaluationLicVal; }
            set { mIsEvaluationLicVal = value; }
        }

        public override string GetEvTxt()
        {
            string txt = base.GetEvTxt();
            if (txt == null && mIsEvaluationLicVal)
                txt = "MiviTro Evaluation";
            return txt;
        }
    }
}
