/*
 * Modal property-grid editors that let the user choose a subset of names from candidates collected
 * from the edited object's document. Each EditValue continues only when the provider supplies an
 * IWindowsFormsEditorService and the edited instance has the expected type. It then builds the
 * candidate list, copies the current value into a selection list, shows frmStringArrayEditor, and
 * returns a new TableNameArray on OK or the incoming value otherwise. The layer editors share one
 * implementation, and the section editor applies the same flow to a viewport's model sections.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

using MiviTro.Professional.Dialogs;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdFigures
{
    #region ModelEditor

    /// <summary>
    /// A <c> UITypeEditor </c> for a list of visible layer names.
    /// </summary>
    public class vdVisibleLayerListEditor : vdFrozenListEditor
    {
        public vdVisibleLayerListEditor()
        {
        }
    }

    /// <summary>
    /// A <c> UITypeEditor </c> for a list of layer names.
    /// </summary>
    public class vdFrozenListEditor : CustomizeUITypeEditor
    {
        /// <summary>
        /// Title handed to the dialog; it is virtual so a derived editor can supply its own.
        /// </summary>
        internal virtual string DialogTitle
        {
            get
            {
                return GlobalizedDictionary.Dictionary["Layer Names"];
            }
        }

        /// <summary>
        /// Modal style makes the property grid offer an ellipsis button that invokes EditValue.
        /// </summary>
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            ThrowEditValue(context, provider, value);

            IWindowsFormsEditorService edSvc = null;
            if (provider != null)
                edSvc = provider.GetService(typeof(IWindowsFormsEditorService)) as IWindowsFormsEditorService;
            // Without the editor service, or when the instance is not a vdBaseObject, the value is
            // returned unchanged.
            if (edSvc != null)
            {
                vdBaseObject vdBase = context.Instance as vdBaseObject;

                if (vdBase != null)
                {
                    // If Document is null the candidate list stays empty, but the dialog is still
                    // shown with only the current selection.
                    TableNameArray arrayAll = new TableNameArray();
                    if (vdBase.Document != null)
                    {
                        foreach (vdLayer lay in vdBase.Document.Layers)
                        {
                            if (lay.VisibleOnForms && !lay.Deleted)
                                arrayAll.AddItem(lay.Name);
                        }


                        // Layers of every external reference of the top-most document are offered
                        // as well, each prefixed with the reference's file name without extension
                        // and a bar: layer "Walls" in "Site.vdml" becomes "Site|Walls".
                        foreach (vdDocument doc in vdBase.Document.TopMostDocumet.ExternalReferences)
                        {
                            foreach (vdLayer lay in doc.Layers)
                            {
                                if (lay.VisibleOnForms && !lay.Deleted)
                                    arrayAll.AddItem(vdGlobals.GetFileNameWithoutExtension(doc.FileName) + "|" + lay.Name);
                            }
                        }
                    }

                    TableNameArray arraySel = new TableNameArray();
                    // The dialog receives this copy rather than the incoming value object.
                    arraySel.AddRange(value as StringArray);

                    frmStringArrayEditor frmEditor = null;
                    frmEditor = frmStringArrayEditor.Show(DialogTitle, arraySel, arrayAll, vdBase.Document);

                    // Only an OK result replaces the property; any other result hands back the
                    // original value.
                    if (frmEditor.DialogResult == DialogResult.OK)
                    {
                        // A fresh array is built from the dialog's result, so the returned object
                        // is never the original value.
                        TableNameArray res = new TableNameArray();
                        res.AddRange(frmEditor.mArray);
                        return res;
                    }
                    else
                        return value;
                }
            }
            return value;

        }
    }

    /// <summary>
    /// A modal editor for choosing model section names; it applies only when the edited instance is
    /// a vdViewport.
    /// </summary>
    public class vdIgnoreModelSectionsListEditor : CustomizeUITypeEditor
    {
        internal virtual string DialogTitle
        {
            get
            {
                return GlobalizedDictionary.Dictionary["Model Section Names"];
            }
        }

        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            return UITypeEditorEditStyle.Modal;
        }

        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            ThrowEditValue(context, provider, value);

            IWindowsFormsEditorService edSvc = null;
            if (provider != null)
                edSvc = provider.GetService(typeof(IWindowsFormsEditorService)) as IWindowsFormsEditorService;
            if (edSvc != null)
            {
                vdViewport vdViewport = context.Instance as vdViewport;

                if (vdViewport != null)
                {
                    TableNameArray arrayAll = new TableNameArray();
                    if (vdViewport.Document != null)
                    {
                        // Candidates are the sections of the document's model that are both not
                        // deleted and enabled.
                        foreach (vdSectionClip sec in vdViewport.Document.Model.Sections)
                        {
                            if(!sec.Deleted&&sec.Enable)
                                arrayAll.AddItem(sec.Name);
                        }
                    }

                    TableNameArray arraySel = new TableNameArray();
                    arraySel.AddRange(value as StringArray);

                    frmStringArrayEditor frmEditor = null;
                    frmEditor = frmStringArrayEditor.Show(DialogTitle, arraySel, arrayAll, vdViewport.Document);
                    // As with layers, the selection changes only on OK, through a new
                    // TableNameArray.
                    if (frmEditor.DialogResult == DialogResult.OK)
                    {
                        TableNameArray res = new TableNameArray();
                        res.AddRange(frmEditor.mArray);
                        return res;
                    }
                    else
                        return value;
                }
            }
            return value;

        }
    }

    #endregion
}
