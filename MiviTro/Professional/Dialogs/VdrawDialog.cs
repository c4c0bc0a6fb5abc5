using System;
using System.ComponentModel;
using System.Drawing.Design; 
using System.Windows.Forms;
using System.Windows.Forms.Design;
using System.Drawing;
using System.Runtime.InteropServices;
using Microsoft.Win32;
using MiviTro;
using MiviTro.Professional;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Render;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Exceptions; 
using MiviTro.Professional.ActionUtilities; 
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdCollections ;
using MiviTro.Professional.vdPrimaries ;
using MiviTro.Professional.vdObjects ;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.Dialogs
{       
		/// <summary>
		/// Implements the IVdrawDialogs interface.
		/// </summary>
		[ComVisible(true)]
    [Guid("E1F5FF70-5AE5-4637-9CCF-572B5025950C")]
		[ClassInterface(ClassInterfaceType.None)]
		[ComDefaultInterface(typeof(IVdrawDialogs))]
		public class VdrawDialogs : IVdrawDialogs
		{
     /// <summary>
     /// Selects how parent colors are applied; the static field below defaults it to ColorSelection
     /// rather than Default.
     /// </summary>
     public enum ApplyParentColorsEnum{
                                  Default = 0 ,
                                  ColorSelection = 1 ,
             }
       public static ApplyParentColorsEnum ApplyParentColors = ApplyParentColorsEnum.ColorSelection;

      /// <summary>
      /// Flag that show the position of the OK and Cancel button in Color dialog
      /// </summary>
	   [ComVisible(true)]
      public enum ColorDialogOKCancelAlignFlag
            {
							Left  = 0,
							Center= 1,
							Right = 2
            }
   
      /// <summary>
      /// Process-wide default for every color dialog; the instance property
      /// ColorDialogOKCancelAlign reads and writes this same static.
      /// </summary>
      internal static ColorDialogOKCancelAlignFlag mColorDialogOKCancelAlign = ColorDialogOKCancelAlignFlag.Right;

      /// <summary>
      /// These statics are shared by every VdrawDialogs instance and by the static* properties, so
      /// setting one through any instance changes all later dialogs.
      /// </summary>
      private static System.Windows.Forms.FormStartPosition mStartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
      private static System.Drawing.Point mLocation = new System.Drawing.Point(0, 0);
      private static String mFormTitle = "";
      private static bool mShowVertexPolylineCross = true;

      /// <summary>
      /// Flag that show the alignment of the OK and Cancel button in Color dialog
      /// </summary>
      public ColorDialogOKCancelAlignFlag ColorDialogOKCancelAlign
      {
			  get{return mColorDialogOKCancelAlign;}
			  set{mColorDialogOKCancelAlign=value;}
      }

      /// <summary>
      /// DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead.
      /// Width of button are auto sized depend their Text content.
      /// 
      ///Get/Sets the X Location (in pixels) of OK button in the Color Dialog form, relative to form's
      ///client area. Negative value desides position relative to right of the form.
      /// </summary>
      [Obsolete("DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead. Width of button are auto sized depend their Text content.")]
           public int ColorDialogOKLocationX {
            // Kept only so existing callers still compile; reads always return 0 and writes are
            // ignored.
            get {return 0; }
            set { }
         }

      /// <summary>
      /// DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead.
      /// Width of button are auto sized depend their Text content.
      /// 
      /// Get/Sets the Y Location (in pixels) of OK button in the Color Dialog form, relative to form's
      /// client area. Negative value desides position relative to bottom of the form.
      /// </summary>
      [Obsolete("DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead. Width of button are auto sized depend their Text content.")]
          public int ColorDialogOKLocationY {
            get {return 0; }
            set { }
         }
      
      /// <summary>
      /// DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead.
      /// Width of button are auto sized depend their Text content.
      /// 
      /// Get/Sets the X Location (in pixels) of Cancel button in the Color Dialog form, relative to form's
      ///client area. Negative value desides position relative to right of the form.
      /// </summary>
      [Obsolete("DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead. Width of button are auto sized depend their Text content.")]
      public int ColorDialogCancelLocationX {
            get {return 0; }
            set { }
         }

      /// <summary>
      /// DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead.
      /// Width of button are auto sized depend their Text content.
      /// 
      /// Get/Sets the Y Location (in pixels) of OK button in the Color Dialog form, relative to form's
      /// client area. Negative value desides position relative to bottom of the form.
      /// </summary>
      [Obsolete("DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead. Width of button are auto sized depend their Text content.")]
      public int ColorDialogCancelLocationY {
            get {return 0; }
            set { }
         }
      
      /// <summary>
      /// DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead.
      /// Width of button are auto sized depend their Text content.
      /// 
      /// Get/Sets the Width of OK button in the Color Dialog form.
      /// </summary>
      [Obsolete("DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead. Width of button are auto sized depend their Text content.")]
          public int ColorDialogOKWidth {
            get {return 0; }
            set { }
         }
 
      /// <summary>
      /// DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead.
      /// Width of button are auto sized depend their Text content.
      /// 
      /// Get/Sets the Width of Cancel button in the Color Dialog form.
      /// </summary>
      [Obsolete("DEPRECEATED.Use  MiviTro.Professional.Dialogs.ColorDialogOKCancelAlign instead. Width of button are auto sized depend their Text content.")]
      public int ColorDialogCancelWidth {
            get {return 0; }
            set { }
         }

      /// <summary>
      /// Get/Sets the X Location of the Windows Form
      /// </summary>
      public int LocationX
         {
			 get {return mLocation.X;}
			 set{mLocation.X=value;}
         }

      /// <summary>
      /// Get/Sets the Y Location of the Windows Form
      /// </summary>
      public int LocationY
         {
			 get {return mLocation.Y;}
			 set{mLocation.Y=value;}
         }

      /// <summary>
      /// Get/Sets the starting position of the form
      /// </summary>
      public System.Windows.Forms.FormStartPosition StartPosition
         {
			 get {return mStartPosition;}
			 set{mStartPosition=value;}
         }

      /// <summary>
      /// Get/Sets the form's title.
      /// </summary>
      public String FormTitle
         {
			 get {return mFormTitle;}
			 set{mFormTitle=value;}
         }

      /// <summary>
      /// Shows (if true) or Hides (if false) the position and bulge of each vertex of a Polyline, Polygon or Spline entity.
      /// </summary>
      public bool ShowVertexPolylineCross
      {
			get {return mShowVertexPolylineCross;}
			set{mShowVertexPolylineCross=value;}
      }

         
      #region statics
      /// <summary>
      /// Get/Sets the X,Y Location of the Windows Form, as a static option
      /// </summary>
        public static System.Drawing.Point staticLocation
         {
           get {return mLocation;}
           set{mLocation=value;}
         }

      /// <summary>
      /// Get/Sets the starting position of the form, as a static option
      /// </summary>
      public static System.Windows.Forms.FormStartPosition staticStartPosition
         {
          get {return mStartPosition;}
          set{mStartPosition=value;}
         }

      /// <summary>
      /// Get/Sets the form's title, as a static option
      /// </summary>
      public static String staticFormTitle
         {
         get {return mFormTitle;}
         set{mFormTitle=value;}
         }

      /// <summary>
      /// Shows (if true) or Hides (if false) the position and bulge of each vertex of a Polyline, Polygon or Spline entity, as a static option.
      /// </summary>
      public static bool staticShowVertexPolylineCross
      {
			get {return mShowVertexPolylineCross;}
			set{mShowVertexPolylineCross=value;}
      }

      #endregion

      /// <summary>
      /// Gets/Sets the cross color in the Editing vertices of Polyline, Polygon and Spline
      /// </summary>
      public System.Drawing.Color PointCrossColor
      {
         // Forwards to frmEditPointsDialog, so the color is shared by every vertex editing dialog,
         // not held per instance.
         get{return frmEditPointsDialog.PointCrossColor;}
         set{frmEditPointsDialog.PointCrossColor=value;}
      }

      #region globals
      /// <summary>
      /// Creates a dialog by type. A class named "vdFormsRes." plus the dialog's short name in the
      /// globalized forms assembly wins over dialogType itself, so a translated form replaces the
      /// built-in one. Then it applies the shared position, title and size. Throws if neither type
      /// has a public parameterless constructor.
      /// </summary>
      public static object getDialogRes(Type dialogType , vdDocument doc )
      {
         object ret = null ; 
         if ( dialogType != null )
         {
         // The directory string comes from the globalized dictionary; it is tried first as given,
         // then under the resources directory, then through the document's file search.
         string globaliedDir = GlobalizedDictionary.Dictionary["GlobalizedFormsDirectory"];
         if ( !vdGlobals.IsFileExist( globaliedDir ) )
         {
            globaliedDir=MiviTro.Serialize.Activator.GetResourcesDirectory( )+globaliedDir;
            if ( doc != null )
            {
               string found_file = globaliedDir;
                // found_file is overwritten by the out argument, so it is used only when FindFile
                // reports success.
                if ( doc.FindFile( globaliedDir , out found_file )) 
               {
                  globaliedDir = found_file;
               }
            }
         }
         System.Reflection.Assembly ScriptAss=null;
          ScriptAss = MiviTro.Serialize.Activator.LoadAssembly( globaliedDir );
          // If the globalized assembly cannot be loaded, the library's resource assembly is
          // searched for the vdFormsRes type instead.
          if (ScriptAss == null ){ ScriptAss = MiviTro.Serialize.vdResourceManager.ResourceAssembly; }

         if ( ScriptAss != null )
         {
            System.Type type = ScriptAss.GetType("vdFormsRes."+dialogType.Name,false);
            if ( type !=null )
            {
               System.Reflection.ConstructorInfo ci =type.GetConstructor(MiviTro.Serialize.Activator.EmptyTypes);
               if ( ci !=null)
               {
                  ret = ci.Invoke (null);
               }
            }
         }
         // Falls back to dialogType itself when no replacement type exists or it has no
         // parameterless constructor.
         if ( ret == null )
         {
            System.Reflection.ConstructorInfo ci =dialogType.GetConstructor(MiviTro.Serialize.Activator.EmptyTypes);
            if ( ci !=null)
            {
               ret = ci.Invoke (null);
            }
         }
      }
         // Also reached when dialogType is null; dialogType.FullName then throws
         // NullReferenceException instead of this message.
         if ( ret  ==null ) throw new Exception( "Can not create dialog of type \n"+dialogType.FullName);

         Form frm = ret as Form ;
         if ( frm!=null)
         {
            frm.StartPosition = mStartPosition ; 
            frm.Location = new System.Drawing.Point ( mLocation.X , mLocation.Y);
            // An empty title keeps the form's own Text; only a non-empty shared title overrides
            // it.
            if ( mFormTitle !="") frm.Text = mFormTitle;

            // The static vdFormSize is read from dialogType, not from the created type, and is
            // applied only when neither side is -1. Any reflection or cast failure is ignored and
            // the designer size is kept.
            System.Reflection.PropertyInfo prsize = dialogType.GetProperty("vdFormSize" , System.Reflection.BindingFlags.Static|System.Reflection.BindingFlags.Public);
            if (prsize != null )
            {
               try{
                  System.Drawing.Size size= (System.Drawing.Size )prsize.GetValue (ret , null);
                  if ( size.Width != -1 &&   size.Height != -1)
                  frm.Size = new System.Drawing.Size ( size.Width  ,  size.Height);
                  }
               catch { }
            }
         
            // Frm_Load runs once per form because it unsubscribes itself.
            frm.Load+= new EventHandler (Frm_Load);
         }
         return ret;
      }      
      /// <summary>
      /// After the first load the start position becomes Manual, so later Location changes are not
      /// overridden by the startup placement.
      /// </summary>
      private static void Frm_Load(object sender, EventArgs e)
      {
         (sender as Form ).StartPosition = System.Windows.Forms.FormStartPosition.Manual ;
         (sender as Form ).Load -= new EventHandler(Frm_Load);
      }
#endregion   

      /// <summary>
      /// context is not used; the form is shown through the property grid's editor service.
      /// </summary>
      internal static System.Windows.Forms.DialogResult ShowDialog (System.Windows.Forms.Design.IWindowsFormsEditorService  editorService,  System.ComponentModel.ITypeDescriptorContext context , System.Windows.Forms.Form form)
      {
         return editorService.ShowDialog(form);
      }

      /// <summary>
      /// Without an explicit owner, the document's active action control owns the dialog so it
      /// stays modal to the drawing.
      /// </summary>
      public static System.Windows.Forms.DialogResult ShowDialog (System.Windows.Forms.CommonDialog dlg , vdDocument doc , System.Windows.Forms.IWin32Window owner = null )
      {
         if ( owner == null && doc != null  ) owner = doc.ActiveActionControl;
         return dlg.ShowDialog(owner);
      }


      public static System.Windows.Forms.DialogResult ShowDialog (System.Windows.Forms.Form form , vdDocument doc , System.Windows.Forms.IWin32Window owner = null )
      {
         if ( owner == null && doc != null  ) owner = doc.ActiveActionControl;
         return form.ShowDialog(owner);
      }

      private vdDocument mDocument;
      private System.Windows.Forms.Control mParentControl ;
		#region constructors-destructors-initializators

      public VdrawDialogs()
		{
		}

      /// <summary>
      /// Both values are needed: every dialog method throws vdGeneralException if either is null.
      /// </summary>
      public VdrawDialogs(vdDocument Document , System.Windows.Forms.Control parent)
		{
         mDocument = Document ; 
            mParentControl = parent;
		}
		
		/// <summary>
		/// Initializes an instance of VdrawDialog in order to use its method. It ensures that vdDocument
		/// object will be passed to the calling methods of this class.        
		/// </summary>
		/// <param name="Document">The vdDocument input parameter</param>
		public void InitializeVdrawDialogs (vdDocument Document )
		{
         mDocument = Document ; 
            // The parent is taken from the document's current ActiveActionControl; if that is
            // null, the dialog methods still throw.
            mParentControl = Document.ActiveActionControl;
		}

      #endregion

      #region methods

         /// <summary>
		/// Opens a dialog where you define a color. This color is returned by the method.
		/// </summary>
		/// <returns>A vdColor object</returns>
         public vdColor GetColorDlg(vdColor defaultValue)
		{
            if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
            // The dialog edits a copy, so defaultValue is never changed. The copy is returned even
            // if the user cancels, and then it equals the input.
            vdColor retCol = new vdColor (); 
            retCol.CopyFrom (defaultValue);
            // Same as the overload below with the ByLayer/ByBlock buttons shown.
            ShowDialog( new frmColor(retCol , false), mDocument , mParentControl);
            return retCol ;
      }

      public vdColor GetColorDlg(vdColor defaultValue , bool HideByLayerByBlockButtons)
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         vdColor retCol = new vdColor (); 
         retCol.CopyFrom (defaultValue);
         ShowDialog( new frmColor(retCol , HideByLayerByBlockButtons), mDocument , mParentControl);
         return retCol ;
      }

		/// <summary>
      /// Opens a dialog where you define a lineweight. This lineweight is returned by the method.
      /// </summary>
      /// <returns>A VdConstLineWeight object</returns>		  
      public VdConstLineWeight GetLineWeightDlg (VdConstLineWeight defaultValue) 
      {
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         // Returns finalSelected whatever the dialog result; the dialog decides what that holds
         // after Cancel.
         return GetLineWeightDialog.Show(this.mDocument , mParentControl , defaultValue , true).finalSelected ; 
		}

      public vdLineType GetLineTypeDlg (vdLineType defaultValue , bool ShowBLayer) 
      {
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         // defaultValue must not be null, because its Name is read before the dialog opens.
         GetLineTypeDialog gld = GetLineTypeDialog.Show(this.mDocument , mParentControl , defaultValue.Name, ShowBLayer);
         // On OK the name is looked up again in the document's line types, so the result is null
         // if that name is not there.
         if ( gld.DialogResult == System.Windows.Forms.DialogResult.OK ) 
            return mDocument.LineTypes.FindName (gld.finalSelected );
         else return defaultValue ;
		}

		/// <summary>
		/// Gets if Attribute Value may be edited, if any, and if the user selected OK button. This method Gets
		/// a vdInsert object. If this object has attributes and can display them , it displays an Editing Attributes dialog
		/// with Tag, Prompt and Value of each attribute. This method returns a vdInsert object.
		/// </summary>
		/// <param name="EntityObject">The vdInsert input parameter.</param>
		/// <returns>True if attribute has edited or false otherwise.</returns>
      public bool EditAttrib (vdInsert EntityObject)
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         DialogResult dr= DialogResult.None ;
         // EntityObject must not be null. A block without attributes shows a message and counts as
         // Cancel, so the result is false.
         if ( EntityObject.Attributes.Count == 0 )
         {
            System.Windows.Forms.MessageBox.Show (MiviTro.Serialize.GlobalizedDictionary.Dictionary["The entity you selected is not an attribute block"]);
            dr = DialogResult.Cancel;
         }
         else
         {
            dr =EditAttribDialog.Show(mDocument, EntityObject);
         }
         return (dr  == System.Windows.Forms.DialogResult.OK); 
      
      }
      
		/// <summary>
		/// Gets if Point Style dialog is canceled or OK button is pressed. This method opens a routine action
		/// and in order to finish if OK pressed or Cancel is canceled.
		/// </summary>
		/// <returns>True if OK button is pressed, false otherwise.</returns>
		public bool PointStyleDlg()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         // The document is updated and redrawn only on OK, so that changed point styles become
         // visible.
         if ( frmPointStyleDialog.Show(mDocument ) == System.Windows.Forms.DialogResult.OK) 
            {
				mDocument.Update();
				mDocument.Redraw(false) ;
				return true;
            }

			return false;
		}

		/// <summary>
		/// Gets if there is a valid layer control dialog. This method opens all active layer in a layer control dialog.
		/// </summary>
		/// <returns>True if there is layer control , false otherwise.</returns>
		public bool LayerControl()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return (LayersDialog.Show(mDocument) == System.Windows.Forms.DialogResult.OK );
		}

		public bool CmdInsertBlockDialog(out string blockname ,out object insertionPoint, out object scales, out object rotationAngle)
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         blockname ="";
         // The string "user" is passed in for each value before the dialog runs; the out values
         // are then always replaced by the form's fields, whatever the result.
         insertionPoint="user";
         scales="user";
         rotationAngle="user";
         InsertBlockDialog frm = InsertBlockDialog.Show(mDocument , mParentControl ,false , "",  insertionPoint, scales, rotationAngle );
         blockname=frm.blockname;
         insertionPoint=frm.insertionPoint;
         scales=frm.scales;
         rotationAngle=frm.rotationAngle;
         return (frm.DialogResult == System.Windows.Forms.DialogResult.OK);
      
      }
            
		public vdHatchPattern GetHatchPatternDlg (vdHatchPattern defaultValue)
      {
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         // Returns finalSelected whatever the dialog result.
         GetHatchPatternsDialog gld = GetHatchPatternsDialog.Show(this.mDocument , mParentControl , defaultValue);
         return gld.finalSelected ;
      }

 		/// <summary>
		/// Gets if osnap dialog is showing and OK button is pressd. This method sets all active osnap in
      /// the a dialog. In the case of OK the osnap modes will be changed accordingly.
		/// </summary>
		/// <returns>True if OK button, false in the case of Cancel button.</returns>
		public bool GetOsnapDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return (OSnapDialog.Show(mDocument, mParentControl) == System.Windows.Forms.DialogResult.OK );
      }
		
		/// <summary>
		/// Opens the texstyledialog
		/// </summary>
		/// <returns>True if OK button pressed,false if cancel button pressed</returns>
		public bool GetTextStylesDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return (frmTextStyle.Show(mDocument)  == System.Windows.Forms.DialogResult.OK );         
      
      }
		
		
		/// <summary>
		/// Displays information about external references. This method opens a form form mananing the external
      /// references of the document.
		/// </summary>
		/// <returns>true if is successfull and false otherwhise </returns>
		public bool GetExternalReferencesDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return frmXrefManager.Show(mDocument);         
      }

		/// <summary>
		/// Displays information about Images. This method opens a form form mananing the images
      /// of the document.
		/// </summary>
		/// <returns>true if is successfull and false otherwhise </returns>
		public bool GetImagesDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return (FrmImageDefs.Show(mDocument) == DialogResult.OK);         
      }
      public bool GetEditImageDialog(vdImageDef image)
      {
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return (FrmImageEdit.Show(mDocument , image) == DialogResult.OK );         
      }

      public bool GetLightsDialog()
      {
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         return frmLightManager.Show(mDocument);
      }

 		/// <summary>
		/// Opens a dialog sho displays Boundary hatch with the ItemsLists control
		/// </summary>
		public void GetBhatchDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         frmGetHatchDialog.Show(null, mDocument, mParentControl);         
      }

 		/// <summary>
		/// Opens a dialog Group Manager
		/// </summary>
		public void GetGroupsDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         frmGroups.Show(mDocument);         
      }

		/// <summary>
		/// Opens the viewports split dialog for the active layout
		/// </summary>
		public void GetMultiViewDialog()
		{
         if ( mDocument ==null || mParentControl == null ) throw new vdGeneralException ( "UnInitialize VdrawDialog object."); 
         // The active layout is passed cast as vdLayoutSplit; when it is some other type, null is
         // passed.
         frmVPortsLayoutSplit.Show (mDocument , mDocument.ActiveLayOut as  vdLayoutSplit );
      }
      
      /// <summary>
      /// Mapping: 0 Bulge, 1 Altitude, 2 IncludedAngle; any other value falls back to Bulge. The
      /// setting is static and shared by all vertex dialogs.
      /// </summary>
      public void SetVertexDialogBulgeView(int value)
      {
         if ( value ==0 )
         {
            frmEditPointsDialog.BulgeView = frmEditPointsDialog.BulgeViewEnum.Bulge;
            return;
         }
         if ( value ==1 )
         {
            frmEditPointsDialog.BulgeView = frmEditPointsDialog.BulgeViewEnum.Altitude;
            return;
         }
         if ( value ==2 )
         {
            frmEditPointsDialog.BulgeView = frmEditPointsDialog.BulgeViewEnum.IncludedAngle;
            return;
         } 
         frmEditPointsDialog.BulgeView = frmEditPointsDialog.BulgeViewEnum.Bulge;

      }
      
      /// <summary>
      /// Reverse of SetVertexDialogBulgeView: values outside the three known views read as 0.
      /// </summary>
      public int GetVertexDialogBulgeView( )
      {
         if (frmEditPointsDialog.BulgeView == frmEditPointsDialog.BulgeViewEnum.Bulge)
         {
            return 0;
         }
         
         if (frmEditPointsDialog.BulgeView == frmEditPointsDialog.BulgeViewEnum.Altitude )
         {
            return 1;
         }
         if (frmEditPointsDialog.BulgeView == frmEditPointsDialog.BulgeViewEnum.IncludedAngle)
         {
            return 2;
         }
         return 0;
      }
		#endregion


	}
	} // end MiviTro.Professional.Dialogs
