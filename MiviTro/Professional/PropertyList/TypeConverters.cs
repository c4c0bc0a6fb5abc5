/*
 * Property-grid editors that let the user change a distance, an angle, a box or a point list by
 * picking in the drawing instead of typing. Each editor's GetEditStyle offers a modal button only
 * when the context yields a document that has an active action control. Otherwise the grid shows
 * no button. EditValue then runs the document's ActionUtility picks, or the points dialog, and
 * returns the picked result. If the value has an unexpected type or the pick is cancelled, it
 * hands back the old value or a copy of it.
 */
using System;

using System.Drawing.Design;
using System.ComponentModel;

using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Dialogs;

namespace MiviTro.Professional.PropertyList
{
    #region typeEditors

    public class getDistUITypeEditor : MiviTro.Serialize.CustomizeUITypeEditor
    {
        /// <summary>
        /// Returning None hides the edit button, so EditValue is only reached while a document with
        /// an active action control is available.
        /// </summary>
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            if (doc == null || doc.ActiveActionControl == null)
                return System.Drawing.Design.UITypeEditorEditStyle.None;

            return UITypeEditorEditStyle.Modal;

        }
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            // Any value that is not a double is passed back untouched, so the grid keeps whatever
            // it had.
            if (!(value is double))
                return value;
            ThrowEditValue(context, provider, value);
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            double start = (double)value;

            object retval = doc.ActionUtility.getUserDist();
            // A cancelled or non-numeric pick leaves the property at its previous value rather
            // than writing null.
            if (retval == null || !(retval is double))
                return value;
            return retval;

        }

    }
    public class getAngleUITypeEditor : MiviTro.Serialize.CustomizeUITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            if (doc == null || doc.ActiveActionControl == null)
                return System.Drawing.Design.UITypeEditorEditStyle.None;

            return UITypeEditorEditStyle.Modal;

        }
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            // Same flow as the distance editor, but the pick comes from getUserAngle.
            if (!(value is double))
                return value;
            ThrowEditValue(context, provider, value);
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            double start = (double)value;

            object retval = doc.ActionUtility.getUserAngle();
            if (retval == null || !(retval is double))
                return value;
            return retval;

        }
    }
    public class getUCSBoxUITypeEditor : MiviTro.Serialize.CustomizeUITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            if (doc == null || doc.ActiveActionControl == null)
                return System.Drawing.Design.UITypeEditorEditStyle.None;

            return UITypeEditorEditStyle.Modal;

        }
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            // retval is a new Box built from the old one, so each cancelled step below returns
            // that box and not the instance the grid passed in.
            if (!(value is Box))
                return value;
            ThrowEditValue(context, provider, value);
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            Box start = (Box)value;
            object retval = new Box((Box)value);
            
            doc.Prompt("First corner:");
            gPoint p1 = doc.ActionUtility.getUserRefPoint(start.Min) as gPoint;
            // Clearing the prompt after each pick keeps the text from staying on the command line
            // when the user cancels.
            doc.Prompt(null);
            if (p1 == null)
                return retval;

            doc.Prompt("Other corner:");
            Vector v = doc.ActionUtility.getUserRect(p1) as Vector;
            doc.Prompt(null);
            if (v == null)
                return retval;

            // The rectangle pick comes back as a Vector used as angle x, width y and height z: p2
            // is reached by going y along angle x, then z at right angles to it. With p1 (0,0) and
            // v (0,4,3), p2 becomes (4,0) and then (4,3).
            gPoint p2 = p1.Polar(v.x, v.y);
            p2 = p2.Polar(v.x + Globals.HALF_PI, v.z);
            return new Box(p1, p2);

        }
    }
    public class getDCSBoxUITypeEditor : MiviTro.Serialize.CustomizeUITypeEditor
    {
        public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
        {
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            if (doc == null || doc.ActiveActionControl == null)
                return System.Drawing.Design.UITypeEditorEditStyle.None;

            return UITypeEditorEditStyle.Modal;

        }
        public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
        {
            if (!(value is Box))
                return value;
            ThrowEditValue(context, provider, value);
            vdDocument doc = TypeConverterUtilities.getDocument(context);
            object retval = new Box((Box)value);
            Box pView=null;
            doc.Prompt("Pick Window Points:");
            // The rectangle is picked in view coordinates and delivered through pView. Any status
            // other than Success keeps the copy of the old box.
            StatusCode retCode=doc.ActionUtility.getUserRectViewCS(null,out pView);
            doc.Prompt(null);

            if (retCode != StatusCode.Success)
                return retval;

            return pView;
        }
    }
	[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Maintainability", "CA1506:AvoidExcessiveClassCoupling")]
    public class gPointsTypeEditor : MiviTro.Serialize.CustomizeUITypeEditor
   {
   		public override UITypeEditorEditStyle GetEditStyle(ITypeDescriptorContext context)
   		{
   			vdDocument doc = TypeConverterUtilities.getDocument(context);
		    if (doc == null || doc.ActiveActionControl == null)
			   return System.Drawing.Design.UITypeEditorEditStyle.None;

		   return UITypeEditorEditStyle.Modal;
   		}
		[System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1031:DoNotCatchGeneralExceptionTypes")]
		public override object EditValue(ITypeDescriptorContext context, IServiceProvider provider, object value)
		{
			// Unlike the other editors, the value's type is not checked before this call; it is
			// checked only in the dispatch below.
			ThrowEditValue(context,provider,value);
			vdDocument doc = TypeConverterUtilities.getDocument(context);
			vdFigure figure = null;
			// The edited object is passed to the dialog only when it is a vdFigure; otherwise the
			// dialog gets null.
			if(context != null)
				figure = context.Instance as vdFigure;
			gPoints gpoints = value as gPoints;
   			// gPoints is tried before Vertexes, and any other value type is returned unchanged.
   			if( gpoints != null ) 
				return frmEditPointsDialog.Show(doc,gpoints,doc.ActiveActionControl,figure);
			Vertexes vertexes = value as Vertexes;
			if( vertexes != null ) 
				return frmEditPointsDialog.Show(doc,vertexes ,doc.ActiveActionControl,figure);
			else
				return value;
		}
   }
   #endregion
}
