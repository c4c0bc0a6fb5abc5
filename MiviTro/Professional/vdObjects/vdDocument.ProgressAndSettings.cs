using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing.Design;
using System.Drawing;
using System.Drawing.Text;
using System.ComponentModel;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.IO;
using MiviTro.Render;
using MiviTro.Generics;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Actions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.vdObjects
{
    //------------------------------------vdDocument--------------------
    public sealed partial class vdDocument : vdBaseObject, IvdDocument, IDisposable, MiviTro.Actions.ISupportObjectSnaps, MiviTro.Render.IDocumentProperties
    {
        #region Undo/Redo
        /// <summary>
        /// Subscribers are handed colors as an "A,R,G,B" decimal string rather than a Color struct.
        /// For example, opaque red becomes "255,255,0,0". All other values are passed through
        /// unchanged, and Cancel is forwarded by reference so a handler can stop the store.
        /// </summary>
        private void mHistory_OnStoreValue(object sender, bool isRedo, object propObject, string propName, object value, ref bool Cancel)
        {
            if (OnUndoStoreValue != null)
            {
                if (value is Color)
                {
                    Color col = (Color)value;
                    string s = col.A.ToString() + "," + col.R.ToString() + "," +
                        col.G.ToString() + "," + col.B.ToString();

                    OnUndoStoreValue(this, isRedo, propObject, propName, s,
                        ref Cancel);
                }
                else
                    OnUndoStoreValue(this, isRedo, propObject, propName, value,
                        ref Cancel);
            }
        }
        #endregion

        #region Progress
        /// <summary>
        /// <para>Raises the progress event.</para>
        /// </summary>
        /// <param name="percent">The percent completed.</param>
        /// <param name="jobDescription">The process description.</param>
        /// <remarks>
        /// <para>User must define the meter limit for a specific process</para>
        /// <para>defining a negative number means that meter limit is not known</para>
        /// <para>Example: progress.RaiseProgress(11, "Calculating surface data");</para>
        /// <para>percent parameter range is : 0 &lt; percent &gt; 100.</para>
        /// </remarks>
        public void RaiseProgressEx(int percent, string jobDescription)
        {
            // The int percent is widened to long and goes through the same clamping.
            this.RaiseProgress(percent, jobDescription);
        }
        /// <summary>
        /// <para>Raises the progress event.</para>
        /// </summary>
        /// <param name="percent">The percent completed.</param>
        /// <param name="jobDescription">The process description.</param>
        /// <remarks>
        /// <para>User must define the meter limit for a specific process</para>
        /// <para>defining a negative number means that meter limit is not known</para>
        /// <para>Example: progress.RaiseProgress(11, "Calculating surface data");</para>
        /// <para>percent parameter range is : 0 &lt; percent &gt; 100.</para>
        /// </remarks>

        public void RaiseProgress(long percent, string jobDescription)
        {
            // percent is clamped into 0..100 before any handler sees it. For example, -5 becomes 0
            // and 150 becomes 100.
            percent = Math.Max(percent, 0);
            percent = Math.Min(percent, 100);

            if (OnProgress != null)
                OnProgress(this, percent, jobDescription);
        }
        /// <summary>
        /// <para>Raises the ProgressStart event.</para>
        /// </summary>
        /// <param name="jobDescription">The process description.</param>
        internal void RaiseProgressStart(string jobDescription, long meterLimit)
        {
            if (OnProgressStart != null)
                OnProgressStart(this, jobDescription, meterLimit);
        }
        /// <summary>
        /// <para>Raises the ProgressStop event.</para>
        /// </summary>
        /// <param name="jobDescription">The process description.</param>
        internal void RaiseProgressStop(string jobDescription)
        {
            if (OnProgressStop != null)
                OnProgressStop(this, jobDescription);
        }

        /// <summary>
        /// Meter events are forwarded to TopMostDocumet, so progress from this document is raised
        /// on that document's events.
        /// </summary>
        private void mProgressMeter_OnProgress(object sender, long percent, string jobDescription)
        {
            this.TopMostDocumet.RaiseProgress(percent, jobDescription);
        }
        private void mProgressMeter_OnProgressStop(object sender, string jobDescription)
        {
            this.TopMostDocumet.RaiseProgressStop(jobDescription);
        }
        private void mProgressMeter_OnProgressStart(object sender, string jobDescription, long meterLimit)
        {
            this.TopMostDocumet.RaiseProgressStart(jobDescription, meterLimit);
        }
        #endregion

        #region Active document properties
        /// <summary>
        /// Get/Set an active layer.
        /// </summary>
        /// <param name="layer">A vdLayer object.</param>
        /// <returns>The old layer.</returns>
        /// <remarks>
        /// <para>The new layer can not be deleted,renamed,changed its flags or frozen.</para>
        /// <para>If the value is null the "0" layer will be used instead.</para>
        /// <para>Example</para>
        /// <code>
        ///     vdDocument Doc = new vdDocument();
        ///     //create new layer
        ///     vdLayer layer = doc.Layers.Add("MyLayer");           
        ///     //set this layer as active
        ///     Doc.SetActiveLayer(layer);
        /// </code>
        /// </remarks>
        public vdLayer SetActiveLayer(vdLayer layer)
        {
            // The previous layer is captured first because it is the return value. When none is
            // set, Layers.Standard stands in.
            vdLayer tmp = this.ActiveLayer;
            if (tmp == null)
                tmp = this.Layers.Standard;

            // A null argument re-applies the previous (or Standard) layer, so ActiveLayer never
            // becomes null through this method.
            if (layer == null)
                layer = tmp;

            ActiveLayer = layer;

            return tmp;
        }
        /// <summary>
        /// Get/Set the active linetype.
        /// </summary>
        /// <param name="linetype">A vdLineType object.</param>
        /// <returns>The old linetype.</returns>
        /// <remarks>
        /// <para>If the value is null the "Continuous" linetype will be used instead.</para>
        /// <para>Example</para>
        /// <code>
        ///     vdDocument Doc = new vdDocument();
        ///     //set a specific linetype
        ///     vdLineType linetype = doc.LineTypes.Add("Dashed");           
        ///     //set the current linetype to "Dashed"
        ///     Doc.SetActiveLineType(linetype);
        /// </code>
        /// </remarks>
        public vdLineType SetActiveLineType(vdLineType linetype)
        {
            // The same pattern as SetActiveLayer applies here: a null current value falls back to
            // LineTypes.Solid, and a null argument keeps that value.
            vdLineType tmp = this.ActiveLineType;
            if (tmp == null)
                tmp = this.LineTypes.Solid;

            if (linetype == null)
                linetype = tmp;

            ActiveLineType = linetype;

            return tmp;
        }
        /// <summary>
        /// Get/Set the active textstyle.
        /// </summary>
        /// <param name="textstyle">A vdTextstyle object.</param>
        /// <returns>The old textstyle.</returns>
        /// <remarks>
        /// <para>If the value is null is uses the "Standard" textstyle instead.</para>
        /// <para>Example</para>
        /// <code>
        ///     vdDocument Doc = new vdDocument();
        ///     //set a specific textstyle
        ///     vdTextstyle textstyle = doc.TextStyles.Add("BoldItalicFont");
        ///     textstyle.TTFItalic = true;
        ///     textstyle.TTFBold   = true;
        ///     textstyle.TTFPrintFont = false;
        ///     textstyle.TTFFontName = "Arial";
        ///     //set this textstyle as active
        ///     Doc.SetActiveTextStyle(textstyle);
        /// </code>
        /// </remarks>
        public vdTextstyle SetActiveTextStyle(vdTextstyle textstyle)
        {
            // A null current value falls back to TextStyles.Standard, and a null argument
            // re-applies it.
            vdTextstyle tmp = this.ActiveTextStyle;
            if (tmp == null)
                tmp = this.TextStyles.Standard;

            if (textstyle == null)
                textstyle = tmp;

            ActiveTextStyle = textstyle;

            return tmp;
        }
        /// <summary>
        /// Get/Set the active lineweight.
        /// </summary>
        /// <param name="lineweight">A VdConstLineWeight constant.</param>
        /// <returns>The old lineweight.</returns>
        public VdConstLineWeight SetActiveLineWeight(VdConstLineWeight lineweight)
        {
            // The enum value is swapped with no null handling, and the prior value is returned.
            VdConstLineWeight tmp = this.ActiveLineWeight;
            ActiveLineWeight = lineweight;

            return tmp;
        }

        /// <summary>
        /// Get/Set the active penwidth.
        /// </summary>
        /// <param name="penwidth">The penwidth value.</param>
        /// <returns>The old penwidth.</returns>
        /// <remarks>
        /// <para>Example</para>
        /// <code>
        ///     vdDocument Doc = new vdDocument();
        ///     double penwidht = Doc.SetActivePenWidth(0.4);
        /// </code>
        /// <para>See Also</para>
        /// <para><see cref="vdFigure.PenWidth">PenWidth</see></para>
        /// </remarks>
        public double SetActivePenWidth(double penwidth)
        {
            double tmp = this.ActivePenWidth;
            ActivePenWidth = penwidth;

            return tmp;
        }

        /// <summary>
        /// Get/Set the active pencolor.
        /// </summary>
        /// <param name="color">A vdColor object.</param>
        /// <returns>The old vdColor.</returns>
        /// <remarks>
        /// <para>Example</para>
        /// <code>
        ///     vdDocument Doc = new vdDocument();
        ///     vdColor color = Doc.SetActivePenColor(new vdColor(255,0,0));
        /// </code>
        /// <para>See Also</para>
        /// <para><see cref="vdFigure.PenColor">PenColor</see></para>
        /// </remarks>
        public vdColor SetActivePenColor(vdColor color)
        {
            vdColor tmp;
            // The return value is a new vdColor or the result of Clone, never the reference
            // currently held in ActivePenColor.
            if (this.ActivePenColor == null)
                tmp = new vdColor();
            else
                tmp = this.ActivePenColor.Clone() as vdColor;

            // A null argument installs that same returned object as the active color.
            if (color == null)
                color = tmp;
            ActivePenColor = color;

            return tmp;
        }
        /// <summary>
        /// Get/Set the active hatch properties.
        /// </summary>
        /// <param name="hatchprop">A vdHatchProperties object.</param>
        /// <returns>The old vdHatchProperties object.</returns>
        /// <remarks>
        /// <para>Example</para>
        /// <code>
        ///     vdDocument Doc = new vdDocument();
        ///     vdHatchProperties hatchprop1 = Doc.SetActiveHatchProperties(new vdHatchProperties("ansi37",0,1));
        ///     vdHatchProperties hatchprop1 = Doc.SetActiveHatchProperties(new vdHatchProperties("5.0$_yi_$ANSI13",Math.PI/2,1));
        /// </code>
        /// <para>See Also</para>
        /// <para><see cref="vdHatch.HatchProperties">vdHatch.HatchProperties</see></para>
        /// </remarks>
        public vdHatchProperties SetActiveHatchProperties(vdHatchProperties hatchprop)
        {
            // A null current value becomes a fresh vdHatchProperties, which is then both installed
            // (for a null argument) and returned.
            vdHatchProperties tmp = this.ActiveHatchProperties;
            if (tmp == null)
                tmp = new vdHatchProperties();

            if (hatchprop == null)
                hatchprop = tmp;

            ActiveHatchProperties = hatchprop;

            return tmp;
        }
        #endregion

        #region Properties
        /// <summary>
        /// Get/Set the lighting smoothness of polyfaces.
        /// </summary>
        /// <remarks>
        /// <para>Example</para>
        /// <code>
        /// Doc.SmoothAngle=160;
        /// </code>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("SmoothAngle")]
        [GlobalizedDescription("Controls the lighting smoothness of polyfaces.")]
        public double SmoothAngle
        {
            get { return this.GlobalRenderProperties.SmoothAngle; }
            set
            {
                // Assigning an equal value returns early, so no undo entry or modify events are
                // produced.
                if (SmoothAngle.Equals(value))
                    return;
                // Handlers can veto the change. In that case nothing is recorded or changed.
                if (!RaiseOnBeforeModify("SmoothAngle", value))
                    return;

                // History is written before the assignment, so the undo record is taken before the
                // new value is stored. The after-modify event fires only once the change has been
                // applied.
                AddHistory("SmoothAngle", value);
                GlobalRenderProperties.SmoothAngle = value;

                RaiseOnAfterModify("SmoothAngle");
            }
        }
        private bool mDisableXrefLoad = false;
        /// <summary>
        /// <para>Enable/Disable load of External References.</para>
        /// <para>This setting will take effect at the next document load.</para>  
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DisableExternalReferencesLoad")]
        [GlobalizedDescription("Enable/Disable load of External References.")]
        public bool DisableExternalReferencesLoad
        {
            get { return mDisableXrefLoad; }
            set { mDisableXrefLoad = value; }
        }
        /// <summary>
        /// Controls the scaling of linetypes drawn inside a viewport.
        /// </summary>
        [NeedRedraw(true)]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("ViewportLTScale")]
        [GlobalizedDescription("Controls the scaling of linetypes drawn inside a viewport.")]
        public MiviTro.Render.vdRender.ViewportLTScaleFlag ViewportLTScale
        {
            get { return this.ActiveLayOut.ViewportLTScale; }
            set { this.ActiveLayOut.ViewportLTScale = value; }
        }
        /// <summary>
        /// Controls the mouse logic when showing a vdGrip object.
        /// </summary>
        /// <remarks>
        /// <para>This option is focused to control the mouse state when the user pick-on a grip point.</para>
        /// <para>In some cases maybe the user wants to expose a grip and reset(exit) the current command state. 
        /// So by setting this option (vdDocument.MouseLogic=vdDocument.MouseLogicEnum.ResetCommandLogic)
        /// you achieve the above.</para>
        /// </remarks>
        [System.ComponentModel.Browsable(false)]
        public static MouseLogicEnum MouseLogic
        {
            // This value is static on BaseAction and is shared by every document. The two enums
            // are converted by underlying value in both directions.
            get { return (MouseLogicEnum)BaseAction.MouseLogic; }
            set { BaseAction.MouseLogic = (MouseLogicActionEnum)value; }
        }

        private byte mXrefFadeEffect = 0;
        /// <summary>
        /// Get/Set the color Fading effect percentage for all External reference drawings.
        /// </summary>
        /// <values>
        /// <para>Values are in the range 0 to 99.</para>
        /// <para>Default value is : vdDocument.XrefFadeEffect=0;</para>
        /// </values>
        /// <remarks>
        /// <para>This value, if set, will overwrite all values defined in xrefs in 
        /// the document, thus all the xrefs' objects, like vdCircle, etc, will have
        /// the same fading effect which could not be change via the object's property 
        /// browser.</para>
        /// <para>The best way to control the fading effect per xref object is to set 
        /// this vdDocument.XrefFadeEffect = 0, which is by far the default value and 
        /// control each xref's fading effect via each object's XrefProperties class.</para>
        /// <para>Example</para>
        /// <code>
        /// vdDocument Doc = new vdDocument();
        /// Doc.XrefFadeEffect = 50;
        /// </code>
        /// <para>See Also</para>
        /// <para><see cref="MiviTro.Render.vdXrefProperties.FadeEffect"/></para>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("XrefFadeEffect")]
        [GlobalizedDescription("Get/Set the color Fading effect percentage for all External reference drawings.")]
        public byte XrefFadeEffect
        {
            // Stored values above 99 read back as 99. For example, setting 150 returns 99. The
            // stored byte itself is kept as given.
            get { return Math.Max((byte)0, Math.Min(this.mXrefFadeEffect, (byte)99)); }
            set { mXrefFadeEffect = value; }
        }

        private byte mLockLayerFadeEffect = 0;
        /// <summary>
        /// Get/Set the color Fading effect percentage for all objects on locked layer.
        /// </summary>
        /// <values>
        /// <para>Values are in the range 0 to 99.</para>
        /// <para>Default value is : vdDocument.LockLayerFadeEffect=0;</para>
        /// </values>
        /// <remarks>
        /// <para>This value, if set, will overwrite all values defined in vdLayer.</para>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("LockLayerFadeEffect")]
        [GlobalizedDescription("Get/Set the color Fading effect percentage for all objects on locked layer.")]
        public byte LockLayerFadeEffect
        {
            // This clamps to 99 on read only, in the same way as XrefFadeEffect.
            get { return Math.Max((byte)0, Math.Min(this.mLockLayerFadeEffect, (byte)99)); }
            set { this.mLockLayerFadeEffect = value; }
        }

        private PickEntityMode mEntitySelectMode = PickEntityMode.Auto;
        /// <summary>
        /// Get/Set the method used for single entity picking operation.
        /// </summary>
        /// <values>
        /// <para>Default value is : PickEntityMode.Auto</para>
        /// </values>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("EntitySelectMode")]
        [GlobalizedDescription("Get/Set the method used for single entity picking operation.")]
        public PickEntityMode EntitySelectMode
        {
            get { return mEntitySelectMode; }
            set { mEntitySelectMode = value; }
        }

        /// <summary>
        /// An explicit mode always wins. Auto resolves to DrawOrder for 2D wireframe rendering, and
        /// otherwise to EyeNearest.
        /// </summary>
        internal PickEntityMode GetEntitySelectMode(vdRender render)
        {
            if (EntitySelectMode != PickEntityMode.Auto)
                return EntitySelectMode;
            if (render.IsWire2d)
                return PickEntityMode.DrawOrder;

            return PickEntityMode.EyeNearest;
        }



        private bool mSortGripWindowSelection = false;
        /// <summary>
        /// Defines if the user Window or Crossing Grip Selection will be sorted according to the EntitySelectMode.
        /// </summary>
        /// <remarks>
        /// implies an overhoad to the execution, so this property maybe will be removed in future releases.
        /// </remarks>
        [Browsable(false)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("SortGripWindowSelection")]
        [GlobalizedDescription("Defines if the user Window or Crossing Grip Selection will be sorted according to the EntitySelectMode.")]
        public bool SortGripWindowSelection
        {
            get { return mSortGripWindowSelection; }
            set { mSortGripWindowSelection = value; }
        }

        private bool mSortSelection = false;
        /// <summary>
        /// Defines if the user Window Fence or Crossing Selection will be sorted according to the EntitySelectMode.
        /// </summary>
        /// <remarks>
        /// implies an overhoad to the execution, so this property maybe will be removed in future releases.
        /// </remarks>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("SortSelection")]
        [GlobalizedDescription("Defines if the user Window Fence or Crossing Selection will be sorted according to the EntitySelectMode.")]
        public bool SortSelection
        {
            get { return mSortSelection; }
            set { mSortSelection = value; }
        }


        private BlockStdLayerOperFlag mBlockStdLayerOper = BlockStdLayerOperFlag.Default;
        /// <summary>
        /// Get/Set the PenStyle method of entities inside blocks.
        /// </summary>   
        /// <values>
        /// <para>Default value is : vdDocument.BlockStdLayerOper=BlockStdLayerOperEnum.Default;</para>
        /// </values>
        /// <remarks>
        /// <para>If you set this property to vdDocument.BlockStdLayerOperEnum.StandardLayerOper this means that all objects will be drawn by using their layer's property or if entity's layer is Standard then will takes color by entitie's inserted. </para>
        /// <para>If you set this property to vdDocument.BlockStdLayerOperEnum.Default then using the default method that we are using, always the entities (textentities as well) inherit the layer's property or they own the property.</para>
        /// <para>There is one exception in textentities. If a textentity is not anonymous and has not color property then will take the color from the objects that has inserted.</para>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("BlockStdLayerOper")]
        [GlobalizedDescription("Get/Set the PenStyle method of entities inside blocks.")]
        [ScriptSerialize(BlockStdLayerOperFlag.Default)]
        public BlockStdLayerOperFlag BlockStdLayerOper
        {
            get { return mBlockStdLayerOper; }
            set { mBlockStdLayerOper = value; }
        }


        /// <summary>
        /// Get/Set the color method of entities inside blocks.
        /// </summary>
        /// <remarks>
        /// <para>This explicit property modifies exactly the same method as apposite the mBlockStdLayerOper member.</para>
        /// <para>If you set this property to vdDocument.BlockColorOper.BlockColorOper this means that all objects will obtain the inserted color of the block.</para>
        /// <para>If you set this property to vdDocument.BlockColorOper.ObjectColorOper then the objects own their color always.</para>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("BlockColorOper")]
        [GlobalizedDescription("Get/Set the color method of entities inside blocks.")]
        [Browsable(false)]
        public BlockColorOperEnum BlockColorOper
        {
            // Only the BlockColor bit (1) of the stored flags is read, so Default (6) reads as
            // BlockLayer and 6|1 = 7 as BlockColor.
            get { return (BlockColorOperEnum)(mBlockStdLayerOper & BlockStdLayerOperFlag.BlockColor); }
            // The value replaces the BlockColor bit of the stored flags, so the linetype and
            // lineweight bits already there are kept.
            set { mBlockStdLayerOper = (mBlockStdLayerOper & ~BlockStdLayerOperFlag.BlockColor) | (BlockStdLayerOperFlag)value; }
        }

        /// <summary>
        ///  Set/Set if the debug on deleted entities will take place.
        /// </summary>
        [Browsable(false)]
        [Obsolete("This property is no longer in use.Default value remains false.")]
        public bool ExtendedDeletedCheck
        {
            get { return false; }
            set { mExtendedDeletedCheck = value; }
        }
        /// <summary>
        /// <para>Get/Set the alternative true type font to use when rendering text.</para>
        /// </summary>
        /// <remarks>
        /// <para>This member is used when rendering text and the require font of the text cannot be rendered.</para>
        /// <para>In case of failure to load a true type font or to create a GDI font the usage of the United Sans Unicode MS font is used instead.</para>
        /// </remarks>
        [System.Xml.Serialization.XmlIgnore]
        [Browsable(false)]
        public System.Drawing.Font AltTTFFont
        {
            get { return mAltTTFFont; }
            // null is ignored, so a font that has been set cannot be cleared back to null through
            // this setter.
            set { if (value == null) return; mAltTTFFont = value; }
        }


        internal InsUnitsEnum mInsUnits = InsUnitsEnum.Unspecified;
        /// <summary>
        /// <para>Get/Set a value used for scaling when inserting blocks from a drawing.</para>
        /// </summary>
        /// <remarks>
        /// <para>This value is used when inserting a block from a drawing.</para>
        /// </remarks>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("InsUnits")]
        [GlobalizedDescription("Get/Set a value used for scaling when inserting blocks from a drawing.")]
        [ScriptSerialize()]
        public InsUnitsEnum InsUnits
        {
            get { return mInsUnits; }
            set
            {
                // The same sequence as SmoothAngle applies: an equal value is skipped, the change
                // can be vetoed, and history is recorded before the field changes.
                if (this.InsUnits.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("InsUnits", value))
                    return;

                AddHistory("InsUnits", value);
                mInsUnits = value;

                RaiseOnAfterModify("InsUnits");
            }
        }

        /// <summary>
        /// Get/Set the rendering quality.
        /// </summary>
        /// <remarks>
        /// <para>The default value is RenderingQualityMode.High.</para>
        /// <para>Example</para>
        /// <code>
        /// vdDocument.RenderingQuality = RenderingQualityMode.Interactive;
        /// //Set higher quality
        /// vdDocument.RenderingQuality =RenderingQualityMode.High;
        /// </code>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("RenderingQuality")]
        [GlobalizedDescription("Get/Set the rendering quality.")]
        public MiviTro.Render.vdRender.RenderingQualityMode RenderingQuality
        {
            get { return mGlobalProperties.RenderingQuality; }
            set { mGlobalProperties.RenderingQuality = value; }
        }

        private string mLicVal = "";
        /// <summary>
        /// Get/Set the license key (depricated-do not use).
        /// </summary>
        [Browsable(false)]
        public string LicVal
        {
            get { return mLicVal; }
            set { mLicVal = value; }
        }

        /// <summary>
        /// Get/Set a static value which represents if the lines with width ends with square or round cap.
        /// </summary>
        [NeedRedraw(true)]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("PenCapsSquare")]
        [GlobalizedDescription("Get/Set a static value which represents if the lines with width ends with square or round cap.")]
        public bool PenCapsSquare
        {
            get { return MiviTro.Render.vdRender.PenCapsSquare; }
            // This is static on vdRender, so changing it affects every document, not just this
            // one.
            set { MiviTro.Render.vdRender.PenCapsSquare = value; }
        }

        private bool mEnableAutoFocus = true;
        /// <summary>
        /// Get/Set a boolean value representing if the mouse enters the control automatically will set the focus to the control.
        /// </summary>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("EnableAutoFocus")]
        [GlobalizedDescription("Get/Set a boolean value representing if the mouse enters the control automatically will set the focus to the control.")]
        public bool EnableAutoFocus
        {
            get { return mEnableAutoFocus; }
            set { this.mEnableAutoFocus = value; }
        }

        private bool mDisableRedraw = false;
        /// <summary>
        /// Get/Set a value representing if we want to disable all the redraw operations.
        /// </summary>
        [Browsable(false)]
        public bool DisableRedraw
        {
            get { return mDisableRedraw; }
            set
            {
                // An unchanged value returns early. Otherwise the graphics context's NeedRedraw is
                // kept as the inverse of this flag.
                if (value == mDisableRedraw)
                    return;
                mDisableRedraw = value;

                GlobalRenderProperties.GraphicsContext.NeedRedraw = !this.mDisableRedraw;
            }
        }

        /// <summary>
        /// Get/Set a boolean value which disables or enables zoom change when the control is resized.
        /// </summary>
        /// <remarks>
        /// <para>Most CAD applications when the control is resized the control does not do zoom so the
        /// distance between the control border and the active layout zoom extents will be increased or decreased,
        /// showing more or less empty space.</para>
        /// <para>This value is set to false so any attempt to resize the control will not change the zoom of the
        /// active model or layout entities.Thus more empty space will be added or the user will have to do a zoom extent manually.</para>
        /// </remarks>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("DisableZoomOnResize")]
        [GlobalizedDescription("Get/Set a boolean value which disables or enables zoom change when the control is resized.")]
        public bool DisableZoomOnResize
        {
            get { return this.mDisableZoomOnResize; }
            set { this.mDisableZoomOnResize = value; }
        }

        private bool mBackupOnSave = true;
        /// <summary>
        /// Get/Set a boolean value representing if a backup file will be kept before saving an existing file.
        /// </summary>
        /// <remarks>
        /// <para>This setting is used only when saving a file with the same file name as the existing file to be overwrite.
        /// In case the user want to save a new file with different name that already existed the overwrite will be done by default.</para>
        /// <para>In case of backup the "oldfile.bak" will be created and the new file saved with the same name as the existing file.</para>
        /// </remarks>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("BackupOnSave")]
        [GlobalizedDescription("Get/Set a boolean value representing if a backup file will be kept before saving an existing file.")]
        public bool BackupOnSave
        {
            get { return this.mBackupOnSave; }
            set { this.mBackupOnSave = value; }
        }
        
        private double mMouseWheelZoomScale = 0.75;
        /// <summary>
        /// Get/Set the zooming scale used when zooming with the mouse wheel.Set this value under 1.0 to inverse the mouse wheel operation.
        /// </summary>
        /// <remarks>
        /// <para>The default value is 0.75.</para>
        /// <para>This comes in the form both for pan zoom in or zoom out.</para>
        /// </remarks>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("MouseWheelZoomScale")]
        [GlobalizedDescription("Get/Set the zooming scale used when zooming with the mouse wheel.Set this value under 1.0 to inverse the mouse wheel operation.")]
        public double MouseWheelZoomScale
        {
            get { return this.mMouseWheelZoomScale; }
            set { this.mMouseWheelZoomScale = value; }
        }

        private double mSketchDistance = 0.0;
        /// <summary>
        /// Get/Set the Distance that will be used as default value for the sketch command.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("SketchDistance")]
        [GlobalizedDescription("Get/Set the Distance that will be used as default value for the sketch command.")]
        public double SketchDistance
        {
            get { return this.mSketchDistance; }
            set { this.mSketchDistance = value; }
        }

        private ActionGetTranfromSelection.ScaleModeFlag mScaleMode = ActionGetTranfromSelection.ScaleModeFlag.Default;
        /// <summary>
        /// Get/Set the way that user scale action is applied.
        /// </summary>
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("ActionScaleMode")]
        [GlobalizedDescription("Get/Set the way that user scale action is applied.")]
        public ActionGetTranfromSelection.ScaleModeFlag ActionScaleMode
        {
            get { return this.mScaleMode; }
            set { this.mScaleMode = value; }
        }

        private double mFilletRadius = 5.0;
        /// <summary>
        /// Get/Set the Distance in drawing units that will be used as default value for the FilletRadius command.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("FilletRadius")]
        [GlobalizedDescription("Get/Set the Distance in drawing units that will be used as default value for the FilletRadius command.")]
        public double FilletRadius
        {
            get { return this.mFilletRadius; }
            set { this.mFilletRadius = value; }
        }

        private double mOffsetDistance = 0.5;
        /// <summary>
        /// Get/Set the Distance in drawing units that will be used as default value for the Offset command.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("OffsetDistance")]
        [GlobalizedDescription("Get/Set the Distance in drawing units that will be used as default value for the Offset command.")]
        public double OffsetDistance
        {
            get { return this.mOffsetDistance; }
            set { this.mOffsetDistance = value; }
        }


        private double mCloudDistance;
        /// <summary>
        /// Get/Set the Distance in drawing units that will be used as default value for the Cloud command.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("CloudDistance")]
        [GlobalizedDescription("Get/Set the Distance in drawing units that will be used as default value for the Cloud command.")]
        public double CloudDistance
        {
            get { return this.mCloudDistance; }
            set { this.mCloudDistance = value; }
        }

        private ChamferSettingsClass mChamferSettings = null;
        /// <summary>
        /// Get/Set the settings used in chamfer command.
        /// </summary>
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("ChamferSettings")]
        [GlobalizedDescription("Get/Set the settings used in chamfer command.")]
        public ChamferSettingsClass ChamferSettings
        {
            get { return this.mChamferSettings; }
            set { this.mChamferSettings = value; }
        }


        private bool mEdgeExtendTrim = true;
        /// <summary>
        /// Get/Set the edge setting used in Extend and Trim commands.
        /// </summary>
        [GlobalizedCategory("CommandSettings")]
        [GlobalizedDisplayName("EdgeExtendTrim")]
        [GlobalizedDescription("Get/Set the edge setting used in Extend and Trim commands.")]
        public bool EdgeExtendTrim
        {
            get { return this.mEdgeExtendTrim; }
            set { this.mEdgeExtendTrim = value; }
        }

        /// <summary>
        /// Get/Set the default image quality (0=lowest to 100=highest) when saving a raster JPG image to disk.
        /// </summary>
        /// <remarks>
        /// <para>The jpg image formats uses interpolation for compressing image so in this case the more the percentage
        /// the more the compress rate.</para>
        /// </remarks>
        [Browsable(false)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("ImageSaveJPGQuality")]
        [GlobalizedDescription("Get/Set the default image quality (0=lowest to 100=highest) when saving a raster JPG image to disk.")]
        public byte ImageSaveJPGQuality
        {
            get
            {
                return this.FileProperties.ImageSaveJPGQuality;
            }
            set
            {
                this.FileProperties.ImageSaveJPGQuality = value;
            }
        }


        private int mImageSaveSize = 768;
        /// <summary>
        /// Get/Set the default image size (height pixels) when saving in a raster image(BMP,EMF etc...).
        /// </summary>
        /// <remarks>
        /// <para>The default value here is 768.This value determines how much big will be the raster image showing a vector drawn if it is saved
        /// in a raster image such as emf,bmp etc...while the width of the image is adapted according to height parameter, the zoom extents of the
        /// vector drawing and the preserve or do-not preserve while zooming aspect ratio option is being set.The higher the value is , the 
        /// higher quality the image has.</para>
        /// </remarks>        
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("ImageSaveSize")]
        [GlobalizedDescription("Get/Set the default image size (height pixels) when saving in a raster image(BMP,EMF etc...).")]
        public int ImageSaveSize
        {
            get { return this.mImageSaveSize; }
            set
            {
                this.mImageSaveSize = value;

                // Zero or negative sizes are replaced by the default. For example, setting 0 or
                // -10 stores 768.
                if (this.mImageSaveSize <= 0)
                    this.mImageSaveSize = 768;
            }
        }

        //---------------------------Grips properties
        /// <summary>
        /// Controls the display of the grips of the vdInsert object.
        /// </summary>
        /// <remarks>
        /// <para>Generally speaking the control of grips of entities is made by the vdDocument.Model.Grips
        /// and vdDocument.ActiveLayOut.Grips collections that derives from vdGripCollection.In addition to this
        /// we have added the VdConstGripBlock flag so when over the insert entity we can edit by grips the internal structure of
        /// the block that the insert belongs.</para>
        /// </remarks>
        [GlobalizedCategory("Grips")]
        [GlobalizedDisplayName("GripBlock")]
        [GlobalizedDescription("Get/Set a value that controls the display of the grips of the vdInsert object.")]
        public VdConstGripBlock GripBlock
        {
            get { return mGripBlock; }
            set { mGripBlock = value; }
        }

        /// <summary>
        /// <para>Get/Set a value representing if the mouse is locked in the center of the grip rectangle when the mouse pointer enters the grip rectangle.</para>
        /// <para>This value holds only if EnableAutoGripOn=true; by calling vdGrip.AutoGripOn method.</para>
        /// </summary>
        /// <example>
        /// By setting this to true...
        /// <para>
        /// <code>
        ///      MiviTro.Actions.vdGrip grip=new MiviTro.Actions.vdGrip(); 
        ///      Point p=Point.Origin;
        ///      doc.GripSnap=true;
        ///      grip.AutoGripOn(e.X,e.Y);
        /// </code>
        /// </para>
        /// </example>    
        /// <seealso cref="MiviTro.Professional.vdObjects.vdDocument.GripSize">See <c>vdDocument.GripSize</c></seealso>
        /// <seealso cref="MiviTro.Professional.vdObjects.vdDocument.EnableAutoGripOn">See <c>vdDocument.EnableAutoGripOn</c></seealso>
        [GlobalizedCategory("Grips")]
        [GlobalizedDisplayName("GripSnap")]
        [GlobalizedDescription("Get/Set a value representing if the mouse is locked in the center of the grip rectangle when the mouse pointer enters the grip rectangle.")]
        public bool GripSnap
        {
            get { return mGripSnap; }
            set { mGripSnap = value; }
        }

        private string mGripMoveInVisibleTypes = "all";
        /// <summary>
        /// Get/Set a string value representing the entity type names for which the original position will be invisible while moving grip points.
        /// </summary>
        /// <remarks>
        /// If your entity has no GDI concept like solids, you can enable redrawbyregen property for bettter result. 
        /// </remarks>
        [GlobalizedCategory("Grips")]
        [GlobalizedDisplayName("GripMoveInVisibleTypes")]
        [GlobalizedDescription("Get/Set a string value representing the entity type names for which the original position will be invisible while moving grip points.")]
        public string GripMoveInVisibleTypes
        {
            get { return mGripMoveInVisibleTypes; }
            set { mGripMoveInVisibleTypes = value; }
        }

        /// <summary>
        /// This decides whether type t is listed in GripMoveInVisibleTypes. A blank string matches
        /// nothing. "all" in any letter case matches every type.
        /// </summary>
        internal bool TestGripMoveInVisibleType(Type t)
        {
            if (this.GripMoveInVisibleTypes.Trim() == "")
                return false;
            if (string.Compare(this.GripMoveInVisibleTypes.Trim(), "all", true) == 0)
                return true;
            // Entries are compared case-insensitively against the short type name (Type.Name,
            // without namespace). Entries are not trimmed, so " vdLine" with a leading space does
            // not match vdLine.
            string ln = t.Name;
            // Empty entries from doubled commas are dropped before matching.
            string[] lns = this.GripMoveInVisibleTypes.Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries);
            if (lns == null || lns.Length == 0)
                return false;

            foreach (string s in lns)
                if (string.Compare(s, ln, true) == 0)
                    return true;

            return false;
        }

        /// <summary>
        /// Get the current vdCommandAction of the document/vdControl object.
        /// </summary>    
        [Browsable(false)]
        public MiviTro.Professional.ActionUtilities.vdCommandAction CommandAction
        {
            get { return mCommandAction; }
        }

        /// <summary>
        /// Get a reference to the control that will recieve the mouse messages and also will be proper for drawing
        /// the current layout/model.
        /// </summary>
        [Browsable(false)]
        public System.Windows.Forms.Control ActiveActionControl
        {
            get
            {
                // This reads the control of the active action render rather than
                // GlobalRenderProperties, so it can differ from ActionControl.
                return this.ActiveActionRender.control;
            }
        }

        /// <summary>
        /// Get/Set a reference to the control that will recieve the mouse messages.
        /// </summary>   
        /// <remarks>
        /// <para>When document is been rendered on a control your code MUST ALWAYS implement the control's event.
        /// Furthermore you must implement the Redraw event,so in the someControl_Paint(object sender, PaintEventArgs 
        /// e) set a flag i.e bool NeedRedraw; This flag must indicate  if the document needs drawing the current 
        /// entities in the current layout. Most times you get NeedRedraw=false, for performance reasons. You must also 
        /// implement the HandleCreated event of the control. You must call the Document.Redraw() right after the 
        /// activation of the control.</para>
        /// </remarks> 
        [Browsable(false)]
        [XmlIgnore]
        public System.Windows.Forms.Control ActionControl
        {
            // The control is held by the graphics context. The setter re-creates that context
            // rather than storing the control directly.
            get { return this.GlobalRenderProperties.GraphicsContext.control; }
            set
            {
                // The document is locked so the context re-creation and the timer setup or
                // teardown below run as one step against other threads that lock the document.
                lock (this)
                {
                    // The old control has to be read before Create replaces it, or the change
                    // check at the end could never detect a switch.
                    System.Windows.Forms.Control con = this.ActionControl;
                    Color backColor = this.ActiveLayOut.BkColorEx;
                    // An empty layout background falls back to the palette background, and only
                    // when a palette exists.
                    if (vdRender.IsColorEmpty(backColor) && Palette != null)
                        backColor = Palette.Background;
                    this.GlobalRenderProperties.GraphicsContext.Create(value, this, backColor);

                    // The timer exists only while a control is attached. Assigning null tears it
                    // down.
                    if (value != null)
                        EnsureTimer();
                    else UnInitTimer();

                    // The graphics context is invalidated only when the control actually changed.
                    // An empty rectangle is passed, so no specific area is named.
                    if (con != ActionControl)
                        this.GlobalRenderProperties.GraphicsContext.Invalidate(System.Drawing.Rectangle.Empty);
                }
            }
        }

        private vdDocument.OpenFlagsEnum mOpenflags = OpenFlagsEnum.None;
        /// <summary>
        /// Get/Set recover flags when opening a file to the document
        /// </summary>
        /// <remarks>
        ///     Since there is no passworted file that is damaged as standard output. These flags is turn on only if the password file does not exist. 
        ///     Upon opening files with passwords not existing: vdDocument.Openflags=OpenFlagsEnum.PasswordedOverwrite
        /// </remarks>
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("Openflags")]
        [GlobalizedDescription("Get/Set recover flags when opening a file to the document")]
        public OpenFlagsEnum Openflags
        {
            get
            {
                // A file-property timeout of 0 adds DisableLoadLocalNetworkFiles to the returned
                // value only. The stored mOpenflags is not changed, so a later nonzero timeout
                // removes the flag again.
                return (mOpenflags | (FileProperties.LoadLocalNetworkFilesTimeout == 0 ? OpenFlagsEnum.DisableLoadLocalNetworkFiles : 0));
            }
            set { mOpenflags = value; }
        }
        internal int LoadLocalNetworkFilesTimeout
        {
            get
            {
                // This returns 0 whenever the disable flag is set, whether it was set explicitly
                // or derived from a zero timeout.
                if ((Openflags & OpenFlagsEnum.DisableLoadLocalNetworkFiles) != 0)
                    return 0;
                return FileProperties.LoadLocalNetworkFilesTimeout;
            }
        }

        /// <summary>
        /// Get the vdRenderGLobalProperties object of the document.
        /// </summary>
        /// <remarks>
        /// <para>This property contains the actual global rendering properties of the document.</para>
        /// </remarks>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("GlobalRenderProperties")]
        [GlobalizedDescription("Get the vdRenderGlobalProperties object of the document.")]
        [ScriptSerialize()]
        public MiviTro.Render.vdRenderGlobalProperties GlobalRenderProperties
        {
            get { return mGlobalProperties; }
        }
        
        private bool mIsModified = false;
        /// <summary>
        /// Get/Set a value used internally by elements of the vdDocument.
        /// </summary>
        [Browsable(false)]
        public bool IsModified
        {
            get { return mIsModified; }
            set { mIsModified = value; }
        }
        /// <summary>
        /// Get the last handle id used from the document.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("HandleCurrent")]
        [GlobalizedDescription("The last handle id used from the document.")]
        [ScriptSerialize()]
        public ulong HandleCurrent
        {
            get { return mHandleCurrent; }
        }

        bool mKeepAttributeHeight = false;
        [Browsable(false)]
        public bool KeepAttributeHeight
        {
            get { return mKeepAttributeHeight; }
            set { mKeepAttributeHeight = value; }
        }
        [Browsable(false)]
        public bool EnableFullCircleArc
        {
            get { return Globals.mEnableFullCircleArc; }
            // This is stored in a static Globals field and is shared across all documents.
            set { Globals.mEnableFullCircleArc = value; }
        }

        private bool mDisableShowPrinterPaper = false;
        /// <summary>
        /// Get/Set if the default paper printer will be drawn at the active layout.
        /// </summary>   
        /// <remarks>
        /// <para>Normally the document is showing a 100x100 rectangle at the 1,1 position '5x5-'105x105 of the active layout
        /// where the model space entities are located.Set this property to true to avoid drawing this printer area geometry.</para>
        /// </remarks>
        [NeedRedraw(true)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("DisableShowPrinterPaper")]
        [GlobalizedDescription("Get/Set if the default paper printer will be drawn at the active layout.")]
        public bool DisableShowPrinterPaper
        {
            get { return mDisableShowPrinterPaper; }
            set
            {
                this.mDisableShowPrinterPaper = value;
            }
        }

        #region LockLayer Methods

        [Browsable(false)]
        public bool IgnoreLockLayers
        {
            // The result is true whenever the Default bit (1) is missing. For example, DisableAll
            // (0) gives true, EnableSelect|Fade (4|8 = 12) gives true, and Default|Fade (9) gives
            // false.
            get { if ((this.LockLayerMethod & LockLayerMethodEnum.Default) != 0) return false; else return true; }
            set
            {
                // false maps to exactly Default and true maps to DisableAll, so any other flags on
                // the top entry are discarded.
                if (!value)
                    this.LockLayerMethod = LockLayerMethodEnum.Default;
                else this.LockLayerMethod = LockLayerMethodEnum.DisableAll;
            }
        }

        /// <summary>
        /// Get/Set a value representing how entities in Lock layers are used in methods.
        /// </summary>
        /// <remarks>
        /// <para>vdDocument.IgnoreLockLayers is false when this value contains the LockLayerMethodEnum.Default flag and true otherwise.</para>
        /// </remarks>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("LockLayerMethod")]
        [GlobalizedDescription("Get/Set a value representing how entities in Lock layers are used in methods.")]
        public LockLayerMethodEnum LockLayerMethod
        {
            // The stack's top entry is the current method. The LockLayerMethodStack getter ensures
            // there is always at least one entry to peek at.
            get { return LockLayerMethodStack.Peek(); }
            // Setting replaces only the top entry, so lower entries pushed by callers are left as
            // they are. Pop never meets an empty stack, because reading LockLayerMethodStack first
            // pushes Default when the stack is empty.
            set { LockLayerMethodStack.Pop(); LockLayerMethodStack.Push(value); }
        }

        [Browsable(false)]
        [XmlIgnore()]
        public Stack<LockLayerMethodEnum> LockLayerMethodStack
        {
            get
            {
                // An empty stack is seeded with Default on every access, so Peek and Pop callers
                // never see zero entries.
                if (mLockLayerMethodStack.Count == 0)
                    mLockLayerMethodStack.Push(LockLayerMethodEnum.Default);
                return mLockLayerMethodStack;
            }
        }
        #endregion

        private bool mDisableXrefToolTips = false;
        /// <summary>
        /// Get/Set a boolean value representing if the objects that belong to external references of the document will show their tooltip.
        /// </summary>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("DisableXrefToolTips")]
        [GlobalizedDescription("Get/Set a boolean value representing if the objects that belong to external references of the document will show their tooltip.")]
        public bool DisableXrefToolTips
        {
            get { return this.mDisableXrefToolTips; }
            set { this.mDisableXrefToolTips = value; }
        }

        private bool mEnableToolTips = false;
        /// <summary>
        /// Get/Set a value representing if the tooltips of the objects will be shown.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("EnableToolTips")]
        [GlobalizedDescription("Get/Set a value representing if the tooltips of the objects will be shown.")]
        public bool EnableToolTips
        {
            get { return this.mEnableToolTips; }
            set { this.mEnableToolTips = value; }
        }

        private bool mEnableAutoGripOn = false;
        /// <summary>
        /// Get/Set a value representing if the mouse click will show the grips of the entities.
        /// </summary>  
        [Browsable(false)]
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("EnableAutoGripOn")]
        [GlobalizedDescription("Get/Set a value representing if the mouse click will show the grips of the entities.")]
        public bool EnableAutoGripOn
        {
            get { return mEnableAutoGripOn; }
            set
            {
                // Only switching auto-grip off does extra work. Switching it on just stores the
                // flag.
                if (this.mEnableAutoGripOn == value)
                    return;
                this.mEnableAutoGripOn = value;

                if (this.mEnableAutoGripOn == true)
                    return;

                // Turning auto-grip off clears action-manager grips on the model and on every
                // layout, then refreshes the active layout's control.
                if (mModel != null)
                    mModel.ClearActionManagerGrips();
                if (this.mLayOuts == null)
                    return;
                foreach (vdLayout l in mLayOuts)
                    l.ClearActionManagerGrips();
                // ActiveLayOut is used here without a null check, after the mLayOuts null check
                // above.
                ActiveLayOut.RefreshGraphicsControl(ActiveLayOut.ActiveActionRender.control);
            }
        }

        private bool mEnableUrls = false;
        /// <summary>
        /// Get/Set a value representing if the URL of the objects will be opened.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("EnableUrls")]
        [GlobalizedDescription("Get/Set a value representing if the URL of the objects will be opened.")]
        public bool EnableUrls
        {
            get { return mEnableUrls; }
            set { mEnableUrls = value; }
        }

        /// <summary>
        /// Controls the key value used in Block selection mode interactions.
        /// </summary>
        /// <remarks>
        /// By holding down the key the user will instantly enter in Block select mode.
        /// For the default key is the CTRL vkey.
        /// </remarks>
        [GlobalizedCategory("Keyboard")]
        [GlobalizedDisplayName("SelectActionKey")]
        [GlobalizedDescription("Get/Set a key value used in combination with mouse-down to add or remove selected item(s) from a selection.")]
        [EditorAttribute(typeof(vdShortcutKeysEditor), typeof(UITypeEditor))]
        public Keys SelectActionKey
        {
            get { return this.GlobalRenderProperties.SelectActionKey; }
            set { this.GlobalRenderProperties.SelectActionKey = value; }
        }
        #endregion
    }
    //------------------------------------End vdDocument--------------------
}
