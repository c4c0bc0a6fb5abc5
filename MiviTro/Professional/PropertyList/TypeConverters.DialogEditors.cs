/*
 * Property-grid editors that fill a value either by picking in the drawing or through a standard
 * dialog. The vector and point editors use the document's ActionUtility, which works in user
 * coordinates, so stored world values are converted on the way in and out. The file and folder
 * editors show their dialogs through VdrawDialogs.ShowDialog with the document taken from the
 * context. Each EditValue calls ThrowEditValue first and returns the incoming value unchanged when
 * there is no document or the user cancels. The image editor only swaps the virtual FileFilter.
 */
using System;
using MiviTro.Serialize;

namespace MiviTro.Professional.PropertyList
{
	/// <summary>
	/// A Vector Type Editor
	/// </summary>
	public class vdPickVectorDialog : CustomizeUITypeEditor
	{
		#region UITypeEditor Members

		/// <summary>
		/// The button is offered only when the document has an active action control to pick in;
		/// otherwise the style is None.
		/// </summary>
		public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(System.ComponentModel.ITypeDescriptorContext context)
		{
			MiviTro.Professional.vdObjects.vdDocument doc=MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
			if (doc==null || doc.ActiveActionControl==null)
				return System.Drawing.Design.UITypeEditorEditStyle.None;
			return System.Drawing.Design.UITypeEditorEditStyle.Modal;
		}

		public override object EditValue(System.ComponentModel.ITypeDescriptorContext context, System.IServiceProvider provider,   object value)
		{
			ThrowEditValue(context,provider,value);
			MiviTro.Professional.vdObjects.vdDocument doc=MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
			if (doc==null)
				return value;
            // Prompt sets the command-line text and Prompt(null) clears it after each pick. A null
            // result means the pick was cancelled, and the old value is kept.
            doc.Prompt("Origin point:");
			MiviTro.Geometry.gPoint _resultPoint=doc.ActionUtility.getUserPoint() as MiviTro.Geometry.gPoint;
			doc.Prompt(null);
            if (_resultPoint == null)
                return value;
            // The origin comes back in user coordinates, the space getUserRefPoint takes its
            // reference point in for the rubber line.
            doc.Prompt("Target position:");
			MiviTro.Geometry.gPoint _resultPoint1=doc.ActionUtility.getUserRefPoint(_resultPoint) as MiviTro.Geometry.gPoint;
			doc.Prompt(null);
            if (_resultPoint1 == null)
                return value;
            // Both the origin and the target are converted back to world coordinates.
            _resultPoint1 = doc.User2WorldMatrix.Transform(_resultPoint1);
			// The vector runs from the origin point to the target point, both in world
			// coordinates.
			return new MiviTro.Geometry.Vector(doc.User2WorldMatrix.Transform(_resultPoint),_resultPoint1);
		}
		#endregion	
	}

    /// <summary>
    /// A Point Type Editor
    /// </summary>
    public class vdPickPointDialog : CustomizeUITypeEditor
    {
        #region UITypeEditor Members

        /// <summary>
        /// Same rule as the vector editor: picking needs a document with an active action control.
        /// </summary>
        public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(System.ComponentModel.ITypeDescriptorContext context)
        {
            MiviTro.Professional.vdObjects.vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
            if (doc == null || doc.ActiveActionControl == null)
                return System.Drawing.Design.UITypeEditorEditStyle.None;
            return System.Drawing.Design.UITypeEditorEditStyle.Modal;
        }

        public override object EditValue(System.ComponentModel.ITypeDescriptorContext context, System.IServiceProvider provider, object value)
        {
            ThrowEditValue(context, provider, value);
            MiviTro.Professional.vdObjects.vdDocument doc = MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context);
            if (doc == null)
                return value;

            // An existing point is converted to user coordinates and used as the reference for
            // getUserRefPoint, so the pick starts from the current value; without one a free point
            // is requested. The result is converted back to world.
            MiviTro.Geometry.gPoint _resultPoint1 = value as MiviTro.Geometry.gPoint;
            object res = null;
            if (_resultPoint1 != null)
            {
                _resultPoint1 = doc.World2UserMatrix.Transform(_resultPoint1);
                res = doc.ActionUtility.getUserRefPoint(_resultPoint1);
            }
            else
            {
                res = doc.ActionUtility.getUserPoint();
            }
            MiviTro.Geometry.gPoint _resultPoint = res as MiviTro.Geometry.gPoint;
            if (_resultPoint == null)
                return value;
            _resultPoint =  doc.User2WorldMatrix.Transform(_resultPoint);
            return _resultPoint;
        }
        #endregion	
    }

	/// <summary>
	/// A OpenFileDialog
	/// </summary>
	public class vdFileOpenDialog:MiviTro.Serialize.CustomizeUITypeEditor
	{
        /// <summary>
        /// Gets the file dialog filter.
        /// </summary>
        /// <value>The file filter.</value>
		public virtual string FileFilter
		{
			// Pairs of description and pattern; the last pair accepts all three drawing formats at
			// once.
			get {return "VDML files (*.vdml)|*.vdml|vdcl files(*.vdcl)|*.vdcl|VDF files (*.vdf)|*.vdf|All files (*.vdf;*.vdml;*.vdcl)|*.vdf;*.vdml;*.vdcl";}
		}

        /// <summary>
        /// Returns the edit style
        /// </summary>
        /// <param name="context"></param>
        /// <returns></returns>
		public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(System.ComponentModel.ITypeDescriptorContext context)
		{
			return System.Drawing.Design.UITypeEditorEditStyle.Modal;
		}

        /// <summary>
        /// The user interface for type editor
        /// </summary>
        /// <param name="context"></param>
        /// <param name="provider"></param>
        /// <param name="value"></param>
        /// <returns></returns>
		public override object EditValue(System.ComponentModel.ITypeDescriptorContext context, System.IServiceProvider provider,   object value)
		{
			ThrowEditValue(context,provider,value);
			// A non-string value gives a null file name. Any exception from GetExtension or
			// GetDirectoryName is ignored, and the dialog keeps its defaults.
			string filename=value as string;

            System.Windows.Forms.OpenFileDialog dialog = new System.Windows.Forms.OpenFileDialog();
			dialog.ShowReadOnly=false;
			dialog.Filter=FileFilter;
			dialog.RestoreDirectory=true;
            dialog.AddExtension = true;
            dialog.FileName = filename;
            try{dialog.DefaultExt = MiviTro.Serialize.Activator.GetExtension(filename);
			dialog.InitialDirectory=System.IO.Path.GetDirectoryName(filename);}
            catch{ }
            // Only an OK result replaces the value with the chosen file name.
            if (MiviTro.Professional.Dialogs.VdrawDialogs.ShowDialog(dialog, MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context)) == System.Windows.Forms.DialogResult.OK)
				value=dialog.FileName;
			return value;
			}
		}

    /// <summary>
    /// A OpenFileDialog
    /// </summary>
    public class vdFileImageOpenDialog : vdFileOpenDialog
    {
        /// <summary>
        /// Gets the file dialog filter.
        /// </summary>
        /// <value>The file filter.</value>
		public override string FileFilter
		{
			get {return "All Images(*.bmp;*.gif;*.jpg;*.tif;*.ico;*.png)|*.bmp;*.gif;*.jpg;*.tif;*.ico;*.png|Bitmaps (*.bmp)|*.bmp|GIF Files (*.gif)|*.gif|JPEG Files (*.jpg)|*.jpg|TIFF Files (*.tif)|*.tif|ICO Files (*.ico)|*.ico|PNG Files (*.png)|*.png||";}
		}
    }



    /// <summary>
    /// A folder browser dialog
    /// </summary>
	public class vdFolderOpenDialog:MiviTro.Serialize.CustomizeUITypeEditor
	{
		public override System.Drawing.Design.UITypeEditorEditStyle GetEditStyle(System.ComponentModel.ITypeDescriptorContext context)
		{
			return System.Drawing.Design.UITypeEditorEditStyle.Modal;
		}

		public override object EditValue(System.ComponentModel.ITypeDescriptorContext context, System.IServiceProvider provider,   object value)
		{
			ThrowEditValue(context,provider,value);

			System.Windows.Forms.FolderBrowserDialog dialog=new System.Windows.Forms.FolderBrowserDialog();
			// The browser always starts at the desktop; the current value is not used to preselect
			// a folder.
			dialog.RootFolder=System.Environment.SpecialFolder.Desktop;
            if (MiviTro.Professional.Dialogs.VdrawDialogs.ShowDialog(dialog, MiviTro.Professional.Utilities.TypeConverterUtilities.getDocument(context)) == System.Windows.Forms.DialogResult.OK)
				value=value+";"+dialog.SelectedPath;
			return value;
                }
	}
}
