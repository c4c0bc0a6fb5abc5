/*
 * A single-line text entity that keeps an insertion point, an alignment point, height, width
 * factor, rotation, justification, flags and a text style, and turns them into an entity-to-world
 * matrix (ECSMatrix). The Height, WidthFactor and Rotation getters fall back to the style. For
 * Aligned or Fit justification they are recomputed from the distance and angle between the
 * insertion and alignment points. TextBox measures the display string through the style's
 * grTextStyle and fills cached underline and overline spans. Bounding box, grips, drawing,
 * exploding and background-mask polylines all build on TextBox and ECSMatrix. Public setters share
 * one sequence (equality check, RaiseOnBeforeModify veto, AddHistory, store, RaiseOnAfterModify),
 * and Update drops the cached text box and spans so they are rebuilt on next use.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Geometry;

using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;
using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Generics;

namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	/// With ClassInterfaceType.None no class interface is generated, so COM clients reach this
	/// class through IvdText, which is declared as the default interface.
	/// </summary>
	[GuidAttribute("6C1580B6-9E64-4D9F-B406-7A1F86C79168"), ClassInterface(ClassInterfaceType.None), ComVisible(true), ComDefaultInterface(typeof(IvdText))]
	public	class vdText : vdFigure, IvdText, IAlignToView, IvdTextCommon
	{
	    public const string classname = "vdText";	
        /// <summary>
        /// Stores the string directly, with no modify events, no history and none of the
        /// ConvertString/TestUnderLine processing the TextString setter applies. The cached TextBox
        /// is not cleared here either.
        /// </summary>
        internal void InternalSetTextString(string value)
        {
            mTextString = value;
        }

        /// <summary>
        /// Leaves every field at its initializer: no document and no style. Until a style is set,
        /// Height reads as 1 and ECSMatrix is the identity.
        /// </summary>
        public vdText()
        {
        }

        /// <summary>
        /// The document is attached without registering the entity, and then the document defaults
        /// are applied. InternalsetDocumentDefaults below is this class's part of that step; it
        /// picks the active style, the justifications and the thickness.
        /// </summary>
        public vdText(vdDocument doc) : this()
        {
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }
        /// <summary>
        /// Each assignment goes through the public setter, so every one raises the before/after
        /// modify events and records history.
        /// </summary>
        public vdText(vdDocument doc, string textstring, gPoint insertionpoint, double height) : this(doc)
        {
            TextString = textstring;
            InsertionPoint = insertionpoint;
            Height = height;
        }
        /// <summary>
        /// This chains to the four-argument constructor, so text, point and height are assigned
        /// twice. The second assignment is a no-op because each setter returns early on an equal
        /// value. A null style keeps the document default picked by the base constructor.
        /// </summary>
        public vdText(vdDocument doc, string textstring, gPoint insertionpoint,double height,
            VdConstHorJust horJustify, VdConstVerJust verJustify, vdTextstyle style)
            : this(doc,textstring,insertionpoint, height)
        {
            TextString = textstring;
            InsertionPoint = insertionpoint;
            Height = height;
            HorJustify = horJustify;
            VerJustify = verJustify;
            if (style != null)
            {
                Style = style;
            }
        }

        /// <summary>
        /// Created lazily, so the InsertionPoint getter never returns null. The setter writes
        /// through CopyFrom into this same instance rather than replacing the reference.
        /// </summary>
        private gPoint mInsertionPoint = null;
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("InsertionPoint")]
        [GlobalizedDescription("Get/Set the Insertion point of the text in World Coordinate System(WCS).")]
        [Editor(typeof(PropertyList.vdPickPointDialog), typeof(UITypeEditor))]
        [ScriptSerialize]
        public gPoint InsertionPoint
        {
            get
            {
                #region Code
                if (mInsertionPoint == null) mInsertionPoint = new gPoint();
                return mInsertionPoint;
                #endregion
            }
            set
            {
                #region Code
                // Early exit on equal coordinates keeps unchanged assignments out of the history
                // and the modify events.
                if (InsertionPoint.AreEqual(value)) return;
                if (!RaiseOnBeforeModify("InsertionPoint", value)) return;
                AddHistory("InsertionPoint", value);
                InsertionPoint.CopyFrom(value);
                RaiseOnAfterModify("InsertionPoint");
                #endregion
            }
        }


        /// <summary>
        /// Zero means the height is not set here and the getter inherits the style height. A
        /// negative value is also treated as unset.
        /// </summary>
        private double mHeight = 0;
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Height")]
        [GlobalizedDescription("Get/Set the height of the text in drawing units.")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [Editor(typeof(PropertyList.getDistUITypeEditor), typeof(UITypeEditor))]
        [ScriptSerialize]
        public double Height
        {
            get
            {
                #region Code
                // Fallback chain, for example: mHeight 0 with Style.Height 2.5 gives 2.5; if both
                // are 0, or the value is negative, the result is 1.
                double val = mHeight;
                if (Globals.AreEqual(val, 0.0, Globals.DefaultTextSizeEquality) && Style != null) val = Style.Height;
                if (Globals.AreEqual(val, 0.0, Globals.DefaultTextSizeEquality) || val < 0) val = 1;
                // With Aligned justification the height is scaled so the text exactly spans the
                // insertion-to-alignment distance, keeping the proportions set by WidthFactor.
                if ((Style != null) && (HorJustify == VdConstHorJust.VdTextHorAligned))
                {
                    // Both points are moved into the extrusion plane so the distance is measured
                    // in the text's own plane.
                    Matrix m = new Matrix();
                    m.ApplyWCS2ECS(ExtrusionVector);
                    gPoint p1 = m.Transform(InsertionPoint);
                    gPoint p2 = m.Transform(AlignmentPoint);
                    // TextBox is in font units, where Ascent units equal one text height. So
                    // WidthFactor*val/Ascent*Width is the drawn width: Ascent 1000, box width
                    // 4000, val 2 and factor 1 give 8.
                    double w = TextBox.Width;
                    double expectedWidth = this.WidthFactor*val / Style.GrTextStyle.Ascent * w;
                    double distance = gPoint.Distance2D(p1, p2);
                    // If either width or distance is near zero the scaling is skipped. This avoids
                    // a division by zero and a text collapsed to nothing when both points
                    // coincide.
                    if (!Globals.AreEqual(expectedWidth, 0, Globals.DefaultTextSizeEquality)
                        && !Globals.AreEqual(distance, 0, Globals.DefaultTextSizeEquality))
                    {
                        // For example, a distance of 16 against an expected width of 8 doubles the
                        // height from 2 to 4.
                        val *=(distance/expectedWidth);
                    }

                }
                return val;
                #endregion
            }
            set
            {
                #region Code
                // Compares against the raw field, not the derived getter, so writing back the
                // value the getter showed can still store a new value.
                if (Globals.AreEqualLength(mHeight, value)) return;
                if (!RaiseOnBeforeModify("Height", value)) return;
                AddHistory("Height", value);
                mHeight = value;
                RaiseOnAfterModify("Height");
                #endregion
            }
        }
        /// <summary>
        /// Zero means unset and the style's width factor is inherited. Negative values are also
        /// treated as unset by the getter.
        /// </summary>
        private double mWidthFactor = 0;
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("WidthFactor")]
        [GlobalizedDescription("Get/Set a value used to stretch the vdText object by changing it's width.")]
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [ScriptSerialize(0.0)]
        public double WidthFactor
        {
            get
            {
                #region Code
                double w = mWidthFactor;
                // Same fallback as Height: own value, then the style's value, then 1 when still
                // zero or negative.
                if (Globals.AreEqual(w, 0, Globals.DefaultTextSizeEquality) && Style != null) w = Style.WidthFactor;
                if (Globals.AreEqual(w, 0, Globals.DefaultTextSizeEquality) || w < 0) w = 1;
                // With Fit justification the height stays fixed and the width factor is stretched
                // so the text spans the insertion-to-alignment distance.
                if ((Style != null) && (HorJustify == VdConstHorJust.VdTextHorFit))
                {
                    Matrix m = new Matrix();
                    m.ApplyWCS2ECS(this.ExtrusionVector);
                    gPoint p1 = m.Transform(this.InsertionPoint);
                    gPoint p2 = m.Transform(this.AlignmentPoint);
                    double width = TextBox.Width;
                    // This uses the Height getter. With Fit that getter does not apply its Aligned
                    // rescale, so there is no recursion between the two properties.
                    double expectedWidth = this.Height / Style.GrTextStyle.Ascent * width;
                    double distance = gPoint.Distance2D(p1, p2);
                    if (!Globals.AreEqual(expectedWidth, 0, Globals.DefaultTextSizeEquality)
                        && !Globals.AreEqual(distance, 0, Globals.DefaultTextSizeEquality))
                    {
                        // For example, Height 2, Ascent 1000 and box width 4000 give an expected
                        // width of 8. A distance of 12 then yields a width factor of 1.5.
                        w = distance / expectedWidth;
                    }

                }
                return w;
                #endregion
            }
            set
            {
                #region Code
                // The equality test uses scale tolerance, then infinite and NaN values are
                // rejected before any event is raised.
                if (Globals.AreEqualScale(mWidthFactor, value)) return;
                if (Double.IsInfinity(value) || double.IsNaN(value)) return;
                if (!RaiseOnBeforeModify("WidthFactor", value)) return;
                AddHistory("WidthFactor", value);
                mWidthFactor = value;
                RaiseOnAfterModify("WidthFactor");
                #endregion
            }
        }
        /// <summary>
        /// Angle in radians. For Aligned and Fit justification the getter replaces it with the
        /// direction from the insertion point to the alignment point.
        /// </summary>
        private double mRotation = 0;
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Rotation")]
        [GlobalizedDescription("Get/Set the rotation of the text in radians.")]
        [TypeConverter(typeof(DoubleAngularConverter))]
        [Editor(typeof(PropertyList.getAngleUITypeEditor), typeof(UITypeEditor))]
        [ScriptSerialize(0.0)]
        public double Rotation
        {
            get
            {
                #region Code
                double rot = mRotation;
                if (Style != null)
                {
                    if ((HorJustify == VdConstHorJust.VdTextHorAligned) || (HorJustify == VdConstHorJust.VdTextHorFit))
                    {
                        // When both points coincide the angle would be undefined, so the stored
                        // rotation is used instead.
                        if (!InsertionPoint.AreEqual(AlignmentPoint))
                        {
                            Matrix m = new Matrix();
                            m.ApplyWCS2ECS(this.ExtrusionVector);
                            gPoint p1 = m.Transform(this.InsertionPoint);
                            gPoint p2 = m.Transform(this.AlignmentPoint);
                            // GetAngle works on the extrusion-plane coordinates, so the rotation
                            // is measured inside the text plane.
                            rot = Globals.GetAngle(p1,p2);
                        }
                    }

                }
                return rot;
                #endregion
            }
            set 
            {
                #region Code
                if (Globals.AreEqualAngle(mRotation, value)) return;
                if (!RaiseOnBeforeModify("Rotation", value)) return;
                AddHistory("Rotation", value);
                mRotation = value;
                RaiseOnAfterModify("Rotation");
                #endregion
            }
        }
        /// <summary>
        /// Sets the rotation without events or history, using an exact comparison. When update is
        /// true, Update resets the cached text box and line spans.
        /// </summary>
        internal void InternalSetRotation(double rot, bool update)
        {
            #region Code
            if (mRotation == rot) return;
            mRotation = rot;
            if (update) Update();
            #endregion
        }
		[IgnoreFromObjectWalker]
		private vdTextstyle mStyle = null;
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("Style")]
		[GlobalizedDescription("Get/Set the vdTextstyle object of the vdText.")]
		[TypeConverter(typeof(TextstyleTypeConverterNoExpand))]
        [ScriptSerialize]
		public vdTextstyle Style
		{
			get{ return mStyle;}
			// Setting the same style is a no-op. Otherwise the value passes the veto, is stored,
			// and Update runs before the after-modify event so listeners see a text box measured
			// with the new font.
			set{
                if (Style == value) return;
                if (!RaiseOnBeforeModify("Style", value)) return;
                // A live text revives a deleted style it is given, so a visible entity never
                // points at a style marked deleted.
                if (!Deleted && value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("Style", value);
				mStyle = value;
                Update();
                RaiseOnAfterModify("Style");
            }
		}
        /// <summary>
        /// Baseline and Left are the defaults. InitializeProperties and the ScriptSerialize
        /// defaults use the same pair.
        /// </summary>
        private VdConstVerJust mVerJustify = VdConstVerJust.VdTextVerBaseLine;

        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("VerJustify")]
        [GlobalizedDescription("Get/Set the vertical Justification of the text.")]
        [ScriptSerialize(VdConstVerJust.VdTextVerBaseLine)]
        public VdConstVerJust VerJustify
        {
            get { return mVerJustify; }
            set
            {
                #region Code
                // Equals on the enum avoids recording history for an unchanged value.
                if (VerJustify.Equals(value)) return;
                if (!RaiseOnBeforeModify("VerJustify", value)) return;
                AddHistory("VerJustify", value);
                mVerJustify = value;
                RaiseOnAfterModify("VerJustify");
                #endregion
            }
        }
        private VdConstHorJust mHorJustify = VdConstHorJust.VdTextHorLeft;

        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("HorJustify")]
        [GlobalizedDescription("Get/Set the horizontal justification of the text.")]
        [ScriptSerialize(VdConstHorJust.VdTextHorLeft)]
        public VdConstHorJust HorJustify
        {
            get { return mHorJustify; }
            set
            {
                #region Code
                if (HorJustify.Equals(value)) return;
                if (!RaiseOnBeforeModify("HorJustify", value)) return;
                AddHistory("HorJustify", value);
                mHorJustify = value;
                RaiseOnAfterModify("HorJustify");
                #endregion
            }
        }
        /// <summary>
        /// Own flag bits. The effective Flag also carries the style's bits.
        /// </summary>
        private VdConstTextstyleFlag mFlag = VdConstTextstyleFlag.LEFTTORIGHT;
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("Flag")]
		[GlobalizedDescription("Get/Set a flag indicating how the letters of the text will be drawn.")]
        [ScriptSerialize(VdConstTextstyleFlag.LEFTTORIGHT)]
		public VdConstTextstyleFlag Flag
		{
			get 
			{
                // Text owned by an mtext always reports LEFTTORIGHT.
                if (IsMtext) return VdConstTextstyleFlag.LEFTTORIGHT;
                // The own flags and the style flags are combined with OR. The entity's own value
                // can add bits but cannot clear bits the style sets.
                return (VdConstTextstyleFlag)((int)mFlag | (Style != null ? (int)Style.Flag : 0));
            }
			set
			{
                #region Code
                // Compares with the raw field, not the combined getter value.
                if (mFlag.Equals(value)) return;
                if (!RaiseOnBeforeModify("Flag", value)) return;
                AddHistory("Flag", value);
                mFlag = value;
                RaiseOnAfterModify("Flag");
                #endregion
            }
		}
        /// <summary>
        /// Lazily created, like the insertion point. It only shapes the text when HorJustify is
        /// Aligned or Fit, where it fixes the far end of the text.
        /// </summary>
        private gPoint mAlignmentPoint = null;
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("AlignmentPoint")]
        [GlobalizedDescription("Get/Set a point used to stretch the object when HorJustify is Fit or Aligned.")]
        [Editor(typeof(PropertyList.vdPickPointDialog), typeof(UITypeEditor))]
        [ScriptSerialize]
        public gPoint AlignmentPoint
        {
            get 
            { 
                if (mAlignmentPoint == null) mAlignmentPoint=new gPoint();
                return mAlignmentPoint; 
            }
            set 
            {
                #region Code
                if (AlignmentPoint.AreEqual(value)) return;
                if (!RaiseOnBeforeModify("AlignmentPoint", value)) return;
                AddHistory("AlignmentPoint", value);
                AlignmentPoint.CopyFrom(value);
                RaiseOnAfterModify("AlignmentPoint");
                #endregion
            }
        }
        /// <summary>
        /// X coordinates in text-box units of underline segment ends, taken in pairs. getLineWidths
        /// fills them whenever TextBox is measured, and Update clears them.
        /// </summary>
        [IgnoreFromObjectWalker]
        private Generics.vdArray<double> m_uwidths;
        /// <summary>
        /// Same pairing as the underline spans, for overline segments.
        /// </summary>
        [IgnoreFromObjectWalker]
        private Generics.vdArray<double> m_owidths;

        /// <summary>
        /// Beyond the base invalidation, a text whose box is flagged AlignToView also passes an
        /// empty rectangle to the document's Invalidate, because its drawn shape depends on the
        /// current view.
        /// </summary>
        public override void Invalidate()
        {
            #region Code
            base.Invalidate();
            if (Document != null && BoundingBox.AlignToView)
                Document.Invalidate(System.Drawing.Rectangle.Empty);
            #endregion
        }

		/// <summary>
		/// Reports the style as a table this entity depends on and lets the style add its own
		/// dependencies. Nothing is added when the search has already found its object or the
		/// entity is deleted.
		/// </summary>
		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
            #region Code
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (this.Deleted) return;
            args.AddItem(this.Style);
            if (this.Style != null)
                this.Style.GetTableDependecies(args);
            #endregion
        }
        /// <summary>
        /// Text always gets a line width of 0, whatever the entity's line weight, and the method
        /// reports success.
        /// </summary>
        internal override bool SelectPenWidth(vdGdiPenStyle rendPenStyle, vdRender render, vdFigure fig)
		{
            rendPenStyle.SetLwWidth(0, null);
			return true;
		}
		/// <summary>
		/// Only the insertion snap is offered. The return value tells whether a point was actually
		/// added to the collection.
		/// </summary>
		public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
		{
            if (mode == OsnapMode.NONE) return false;
            int prevCount = osnaps.Count;
            if (mode==OsnapMode.INS )
                osnaps.AddItem(new OsnapPoint(InsertionPoint, mode, object2viewcs, ECSMatrix,OsnapPoint.PointCoordSystem.World,this,osnaps.RenderingObject as IvdRenderViewProperties));
            return (osnaps.Count != prevCount);
		}
        /// <summary>
        /// Copies the text-specific state after the base properties. Setters are used where
        /// possible, so the copy is recorded in history.
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
            #region Code
			if (this==_from) return;
			base.MatchProperties (_from, thisdocument);
            vdText fromText = _from as vdText;
            if (fromText == null) return;
            // A style from another document is copied into this document's style table, so the
            // entity never references a foreign table. A null source style is kept out when both
            // share a document.
            if (Document != null && Document != fromText.Document)
            {
                Style = Document.TextStyles.InsertCopyOf(fromText.Style);
            }
            else if (fromText.Style != null) Style = fromText.Style;
            Thickness = fromText.Thickness;

            // The extrusion is set before the points so the plane-dependent getters read the new
            // plane.
            this.ExtrusionVector = fromText.ExtrusionVector;
            this.InsertionPoint = fromText.InsertionPoint;
            // The raw source height is copied, so a height the source inherits from its style
            // stays inherited here instead of being frozen.
            this.Height = fromText.mHeight;
            this.Rotation = fromText.Rotation;
            this.TextString = fromText.TextString;
            this.VerJustify = fromText.VerJustify;
            this.HorJustify = fromText.HorJustify;
            this.Flag = fromText.Flag;
            this.WidthFactor = fromText.WidthFactor;
            this.AlignmentPoint = fromText.AlignmentPoint;
            // Extra values and override bits are copied without events, because the per-property
            // setters would force override bits on.
            this.mExtra.CopyFrom(fromText.mExtra);
            this.mExtraOveride = fromText.mExtraOveride;
            this.AlignToView = fromText.AlignToView;
            this.AlignToViewSize = fromText.AlignToViewSize;

            // Background settings are copied only when the source owns its mask. Otherwise this
            // text keeps reading the mask from its style.
            if (fromText.mBackGroundMask != null)
            {
                BackGroundMask = fromText.BackGroundMask;
                BackGroundMaskOffset = fromText.BackGroundMaskOffset;
                BackGroundMaskColor.CopyFrom(fromText.BackGroundMaskColor);
                BackgroundMaskBorder = fromText.BackgroundMaskBorder;
                BackGroundMaskBorderColor.CopyFrom(fromText.BackGroundMaskBorderColor);
                BackGroundMaskBorderPenWidth = fromText.BackGroundMaskBorderPenWidth;	
            }

			#endregion
        }
        /// <summary>
        /// Switches to new justifications while keeping the text where it is. New insertion and
        /// alignment points are computed from the current text box in font units and mapped through
        /// the current ECSMatrix before the justification fields change.
        /// </summary>
        private void ChangeΑlignmentKeepBoundary(VdConstHorJust horjust, VdConstVerJust verJust)
        {
            #region Code
            grTextStyle style = this.Style.GrTextStyle;
            Box oldBox = new Box(this.TextBox);
            // The right edge defaults to the old right, so Left, Center and Right keep an
            // alignment point on the box edge.
            double newleft = oldBox.Left, newbottom = oldBox.Bottom, newright = oldBox.Right, newtop = oldBox.Bottom;

            switch (horjust)
            {
                case VdConstHorJust.VdTextHorCenter: newleft = oldBox.MidPoint.x; break;
                case VdConstHorJust.VdTextHorLeft: newleft = oldBox.Left; break;
                case VdConstHorJust.VdTextHorRight: newleft = oldBox.Right; break;
                case VdConstHorJust.VdTextHorAligned:
                case VdConstHorJust.VdTextHorFit:
                    newleft = oldBox.Left;
                    // Aligned and Fit need the far point one box width away from the left edge,
                    // toward the side the text runs.
                    if ((this.Flag & VdConstTextstyleFlag.BACKWARD) == 0) newright = newleft + oldBox.Width; else newright = newleft - oldBox.Width;
                    break;
            }
            switch (verJust)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    // The base point sits one ascent below the box top. For example, with top 1000
                    // and Ascent 800 it lands at 200.
                    newbottom = oldBox.Top - style.Ascent;
                    break;
                case VdConstVerJust.VdTextVerBottom:
                    newbottom = oldBox.Top - style.Ascent - style.Descent;
                    break;
                case VdConstVerJust.VdTextVerCen:
                    newbottom = oldBox.Top -  style.Ascent / 2;
                    break;
                case VdConstVerJust.VdTextVerTop:
                    newbottom = oldBox.Top;
                    break;
            }
            // Insertion and alignment share one vertical value so the derived rotation stays at
            // the old angle.
            newtop = newbottom;
            // Points are transformed while the old justification still shapes ECSMatrix, which is
            // why the justification assignments come after.
            this.InsertionPoint = this.ECSMatrix.Transform(new gPoint(newleft, newbottom));
            this.AlignmentPoint = this.ECSMatrix.Transform(new gPoint(newright, newtop));
            this.HorJustify = horjust;
            this.VerJustify = verJust;
            Update();
            #endregion
        }
        /// <summary>
        /// Returns the cached grip list when present. A RaiseOnGetGripPoints handler may fill the
        /// list and take over.
        /// </summary>
        public override gPoints GetGripPoints()
        {
            #region GripPoints
            if (mGipPoints != null) return mGipPoints;

            mGipPoints = new gPoints();
            if (this.RaiseOnGetGripPoints(mGipPoints))
                return mGipPoints;

            // Grip 0 is the insertion point in text-box units. The other grips are built in that
            // space and mapped back to world by the final transform.
            gPoint insertionPoint = this.ECSMatrix.GetInvertion().Transform(InsertionPoint);
            mGipPoints.Add(insertionPoint);
            // With extra text grips enabled: grip 1 sits at the text end opposite the
            // justification, and grip 2 is the rotation grip four fifths along. For example,
            // left-justified with box left 0 and width 5000 gives x 5000 and x 4000.
            if (this.Document != null && (this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraTextGrips) == vdDocument.ExtraGripsEnum.ExtraTextGrips)
            {
                if ((this.HorJustify == VdConstHorJust.VdTextHorAligned) || (this.HorJustify == VdConstHorJust.VdTextHorFit))
                {
                    mGipPoints.Add(new gPoint(TextBox.Right,insertionPoint.y));
                }
                else if (this.HorJustify == VdConstHorJust.VdTextHorLeft)
                    mGipPoints.Add(new gPoint(TextBox.Left + TextBox.Width, insertionPoint.y));
                else
                    mGipPoints.Add(new gPoint(TextBox.Right - TextBox.Width, insertionPoint.y));

                if (this.HorJustify == VdConstHorJust.VdTextHorLeft)
                    mGipPoints.Add(new gPoint(TextBox.Left + (TextBox.Width * 4.0/5.0), insertionPoint.y));
                else
                    mGipPoints.Add(new gPoint(TextBox.Right - (TextBox.Width * 4.0 / 5.0), insertionPoint.y));
            }
            else
                if ((this.HorJustify == VdConstHorJust.VdTextHorAligned) || (this.HorJustify == VdConstHorJust.VdTextHorFit))
                {
                    mGipPoints.Add(new gPoint(TextBox.Right, insertionPoint.y));
                }
           
            // The list is transformed in place, so the cached list holds world points.
            ECSMatrix.Transform(mGipPoints);
            #endregion
            return mGipPoints;
        }

        /// <summary>
        /// Grip 0 draws as a solid box and grip 2 in the document's rotation-grip color. Other
        /// grips use the base drawing, and a grip whose centre falls outside the render area is
        /// skipped.
        /// </summary>
        protected override void DrawGrip(int index, Box GripBox, vdRender render)
        {
            if (index == 0)
            {
                if (!render.Contains(render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint))) return;
                render.PushToViewMatrix();
                render.DrawSolidBoundBox(this, GripBox);
                render.PopMatrix();
            }
            else
                if (index == 2)
                {
                    // The rotation color comes from the document, so without one nothing is drawn.
                    if (Document == null) return;
                    if (!render.Contains(render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint))) return;
                    render.PushToViewMatrix();
                    render.PushPenstyle(Document.GlobalRenderProperties.GripRotationColor, true);
                    render.DrawSolidBoundBox(this, GripBox);
                    render.PopPenstyle();
                    render.PopMatrix();
                }
                else
                    base.DrawGrip(index, GripBox, render);
        }
        /// <summary>
        /// Counts the grips expected from the extra-grips setting: 2 plus 1 with extra text grips,
        /// otherwise 1 plus 1. MoveGripPointsAt compares this with the cached list size.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            #region code
            int grips = 0;
            if (this.Document != null && (this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraTextGrips) == vdDocument.ExtraGripsEnum.ExtraTextGrips)
                grips = 2;
            else
                grips = 1;
            grips = grips + 1;
            return grips;
            #endregion
        }

        /// <summary>
        /// Applies a grip drag. Grip 0 moves the text, grip 1 resizes or stretches it, and grip 2
        /// rotates it. Nothing happens for no indexes, a zero delta or a handler that handles the
        /// move.
        /// </summary>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            #region code
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0)) return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;

            // A cached list whose size differs from the expected count is dropped, so
            // GetGripPoints rebuilds it.
            if (this.mGipPoints != null && this.mGipPoints.Count != this.GetValidGripPointsItems()) this.mGipPoints = null;

            gPoints grippoints = GetGripPoints();
            Matrix m = new Matrix();
            m.TranslateMatrix(dx, dy, dz);
            // The grips and the drag vector are brought into text-box units, so horizontal means
            // along the text.
            Matrix m2 = ECSMatrix.GetInvertion();
            m2.Transform(grippoints);
            Vector deltaVec = new Vector(dx, dy, dz);
            m2.TransformVector(deltaVec, false);
            Box initialBox = new Box(this.TextBox);
            // Selecting every grip is treated as a plain move of the whole entity.
            if (Indexes.Count == grippoints.Count)
            {
                Transformby(m);
            }
            else
            {
                // The insertion point in text-box units. Later cases read its x to tell which side
                // a grip lies on.
                gPoint insertion = m2.Transform(this.InsertionPoint);
                foreach (int ind in Indexes)
                {
                    gPoint movedTo;
                    switch (ind)
                    {
                        case 0:
                            Transformby(m);
                            break;
                        case 1:
                            movedTo = new gPoint(grippoints[ind]);
                            if ((this.HorJustify != VdConstHorJust.VdTextHorFit) && (this.HorJustify != VdConstHorJust.VdTextHorAligned))
                            {
                                double protoWidth = TextBox.Width;
                                if (this.HorJustify == VdConstHorJust.VdTextHorCenter) protoWidth *= .5;
                                // Plain justifications scale the height by the width ratio. With
                                // Center the grip is half a width from the anchor. For example,
                                // width 10 with the grip dragged 2 further away gives factor 1.2;
                                // a factor of 0 or less is ignored.
                                double heightFactor = (protoWidth + deltaVec.x * (movedTo.x <= insertion.x ? -1 : 1)) / protoWidth;
                                if (heightFactor > 0) Height *= heightFactor;
                            }
                            else
                            {
                                if ((this.HorJustify == VdConstHorJust.VdTextHorFit))
                                {
                                    // Fit keeps the grip on the baseline and moves it only along
                                    // the text.
                                    movedTo.y = insertion.y;
                                    movedTo.x += deltaVec.x;
                                    insertion.x = initialBox.Left;
                                }
                                else if ((this.HorJustify == VdConstHorJust.VdTextHorAligned))
                                {
                                    // Aligned takes the full drag and then drops it back onto the
                                    // baseline.
                                    movedTo += deltaVec;
                                    movedTo.y = insertion.y;
                                    insertion.x = initialBox.Left;
                                }

                                // The stretch is applied only while the end grip stays right of
                                // the anchor, so a text can never be dragged into negative length.
                                if (movedTo.x > insertion.x)
                                {
                                    // The current derived values are recorded before the points
                                    // change, so undo restores them even though the fields below
                                    // are written directly.
                                    AddHistoryEx("Height", Height);
                                    AddHistoryEx("WidthFactor", WidthFactor);
                                    AddHistoryEx("Rotation", Rotation);
                                    if ((Flag & VdConstTextstyleFlag.BACKWARD) != 0)
                                        movedTo = insertion.Polar(movedTo.GetAngle(insertion), insertion.Distance2D(movedTo));
                                    this.InsertionPoint = ECSMatrix.Transform(insertion);
                                    this.AlignmentPoint = ECSMatrix.Transform(movedTo);
                                    if ((this.HorJustify == VdConstHorJust.VdTextHorFit))
                                    {
                                        Vector toChange = new Vector(0, deltaVec.y, 0);
                                        ECSMatrix.TransformVector(toChange, false);
                                        if (!Globals.AreEqual(toChange.Length, 0, Globals.DefaultTextSizeEquality))
                                            this.mHeight = toChange.Length; //make it not notify 
                                    }
                                    else if ((this.HorJustify == VdConstHorJust.VdTextHorAligned))
                                        this.mHeight = Height;//make it not notify 
                                    // The values derived from the new points are pinned into the
                                    // raw fields, so they survive a later change of justification.
                                    this.mWidthFactor = WidthFactor;//make it not notify 
                                    this.mRotation = Rotation;//make it not notify 
                                }
                            }
                            break;
                        case 2:
                            if (ind < grippoints.Count)
                            {
                                movedTo = new gPoint(grippoints[ind]);
                                movedTo += deltaVec;
                                // The new angle runs from grip 0 to the dragged rotation grip. It
                                // is negated for backward and for upside-down text so the drag
                                // turns the text the way it moves on screen.
                                double angle = Globals.GetAngle(grippoints[0], movedTo);
                                if ((this.Flag & VdConstTextstyleFlag.BACKWARD) != 0) angle *= -1;
                                if ((this.Flag & VdConstTextstyleFlag.UPSIDEDOWN) != 0) angle *= -1;
                                // A rotation grip left of the insertion point points the opposite
                                // way, so half a turn is added.
                                if (insertion.x > grippoints[ind].x)
                                {
                                    angle = Globals.FixAngle(angle + Globals.PI);
                                }
                                if ((this.HorJustify == VdConstHorJust.VdTextHorFit) || (this.HorJustify == VdConstHorJust.VdTextHorAligned))
                                {
                                    if ((this.Flag & VdConstTextstyleFlag.BACKWARD) != 0) angle = Globals.PI - angle;
                                    if ((this.Flag & VdConstTextstyleFlag.UPSIDEDOWN) != 0) angle *= -1;
                                    // Aligned and Fit rotate by swinging the alignment point
                                    // around the box's left edge at the box width.
                                    this.AlignmentPoint = this.ECSMatrix.Transform(gPoint.Polar(new gPoint(initialBox.Left, grippoints[0].y), angle, initialBox.Width));
                                    // Reading the derived rotation and writing it back stores it
                                    // in mRotation through the setter.
                                    this.Rotation = this.Rotation;
                                }
                                else
                                    this.Rotation += angle;
                            }
                            break;
                    }
                }
            }

            // One Update after all grips runs rebuilds the cached text box and line spans.
            Update();
            #endregion
        }

        /// <summary>
        /// Restores one field by its serialized name, after the base class gets the first chance.
        /// Most fields are written raw with no events. The background entries go through their
        /// setters, which create the BkMask.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            #region Code
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            else if (fieldname == "Thickness")
                this.mThickness = (double)value;
            else if (fieldname == "ExtrusionVector")
                this.mExtrusionVector = (Geometry.Vector)value;        
            else if (fieldname == "InsertionPoint")
                this.mInsertionPoint = (gPoint)value;     
            else if (fieldname == "Height")
                this.mHeight = (double)value;
            else if (fieldname == "Rotation")
                this.mRotation = (double)value;
            else if (fieldname == "TextString")
                this.mTextString = (string)value;
            else if (fieldname == "Style")
                this.mStyle = (vdTextstyle)value;
            else if (fieldname == "VerJustify")
                this.mVerJustify = (VdConstVerJust)value;
            else if (fieldname == "HorJustify")
                this.mHorJustify = (VdConstHorJust)value;
            else if (fieldname == "Flag")
                this.mFlag = (VdConstTextstyleFlag)value;
            else if (fieldname == "WidthFactor")
                this.mWidthFactor = (double)value;
            else if (fieldname == "AlignmentPoint")
                this.mAlignmentPoint = (gPoint)value;
            else if (fieldname == "ExtraOveride")
                this.mExtraOveride = (ExtraOverideFlags)value;
            else if (fieldname == "Extra")
                this.mExtra = (grTextStyleExtra)value;
            else if (fieldname == "AlignToView")
                this.mAlignToView = (bool)value;
            else if (fieldname == "AlignToViewSize")
                this.mAlignToViewSize = (int)value;
            else if (fieldname == "UseBackGroundMask")
                this.BackGroundMask = (bool)value;
            else if (fieldname == "BackGroundMask")
                this.BackGroundMaskColor = (vdColor)value;
            else if (fieldname == "BackGroundMaskOffset")
                this.BackGroundMaskOffset = (double)value;
            else if (fieldname == "BackgroundMaskBorder")
                this.BackgroundMaskBorder = (bool)value;
            else if (fieldname == "BackGroundMaskBorderColor")
                this.BackGroundMaskBorderColor = (vdColor)value;
            else if (fieldname == "BackGroundMaskBorderPenWidth")
                this.BackGroundMaskBorderPenWidth=(VdConstLineWeight)value;        
            else
                return false;
            return true;
            #endregion
        }

		/// <summary>
		/// Picks the document's active text style, or its Standard style if none is active, plus
		/// the active justifications and thickness. Only the thickness goes through a setter.
		/// </summary>
		internal override bool InternalsetDocumentDefaults()
		{
            #region Code
            if (!base.InternalsetDocumentDefaults()) return false;
			mStyle			=Document.ActiveTextStyle;
            if (mStyle == null) mStyle = Document.TextStyles.Standard;
	        
		 	mVerJustify		=	Document.ActiveTextVerJustify;
            mHorJustify		=	Document.ActiveTextHorJustify;
            Thickness = Document.ActiveThickness;
			return true;
            #endregion
        }
		/// <summary>
		/// Resets every text field to its default. The points and extrusion are reset with
		/// CopyFrom, so existing instances are kept, and the base class runs last.
		/// </summary>
		public override void InitializeProperties() 	
		{
            #region Code
            InsertionPoint.CopyFrom(new gPoint());
	        mHeight	=0.0;		
	        mWidthFactor	=0.0;		
	        mRotation		= 0.0;		
	        mTextString	="";		 	
	        mVerJustify		= VdConstVerJust.VdTextVerBaseLine; 
	        mHorJustify		= VdConstHorJust.VdTextHorLeft;  
	        mFlag			= VdConstTextstyleFlag.LEFTTORIGHT;  
            this.AlignmentPoint.CopyFrom(new gPoint());
	        // Clearing the cached box forces the next TextBox read to measure again.
	        mTextBox		=null; 	 	
            ExtrusionVector.CopyFrom(new Geometry.Vector()); 
	        mThickness		=0.0;
            mAlignToView=false;
            mAlignToViewSize=0;
	        base.InitializeProperties ();
            #endregion
        }

		public override string ToString()
		{
            // Returns the localized name of the runtime type, so a subclass gets its own label.
            return GlobalizedDictionary.Dictionary[GetType().Name];
		}
        #region Properties
        #region Mtext Backgound MAsk
        /// <summary>
        /// Null means every background getter reads the style's mask. As soon as any background
        /// setter runs, this entity owns a BkMask and stops consulting the style for all mask
        /// properties.
        /// </summary>
        private BkMask mBackGroundMask = null;

        // BackGroundMask
        [GlobalizedCategory("BackGround")]
        [GlobalizedDisplayName("BackGroundMask")]
        [GlobalizedDescription("Get/Set a boolean value that represents if the backgroundmask color will be used.")]
        [ScriptSerialize(false)]
        public bool BackGroundMask
        {
            get
            {
                // A text without its own mask reports the style's mask state. Without a style, or
                // with a style lacking a mask, the result is false.
                if (mBackGroundMask != null) return mBackGroundMask.IsValid;
                else
                    return Style == null ? false : (Style.mBackGroundMask == null ? false : Style.mBackGroundMask.IsValid);
            }
            set
            {
                // The early exit needs an own mask. Setting false on a text that has none still
                // creates a disabled mask, which then hides the style's mask.
                if (mBackGroundMask != null && mBackGroundMask.IsValid == value) return;
                if (!RaiseOnBeforeModify("BackGroundMask", value)) return;
                AddHistory("BackGroundMask", value);
                if (mBackGroundMask == null) mBackGroundMask = new BkMask();
                mBackGroundMask.IsValid = (value);
                RaiseOnAfterModify("BackGroundMask");
            }
        }

        // BackGroundMaskOffset
        [GlobalizedCategory("BackGround")]
        [GlobalizedDisplayName("BackGroundMaskOffset")]
        [GlobalizedDescription("Get/Set the object's backgroundMask offset.")]
        [ScriptSerialize(0.0)]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [Editor(typeof(PropertyList.getDistUITypeEditor), typeof(UITypeEditor))]
        public double BackGroundMaskOffset
        {
            get
            {
                if (mBackGroundMask != null) return mBackGroundMask.Offset;
                else
                    return Style == null ? 0 : (Style.mBackGroundMask == null ? 0 : Style.mBackGroundMask.Offset);
            }
            set
            {
                // Compares with the effective offset, which may come from the style, so assigning
                // the inherited value does not create an own mask.
                if (Globals.AreEqualLength(BackGroundMaskOffset, value)) return;
                if (!RaiseOnBeforeModify("BackGroundMaskOffset", value)) return;
                AddHistory("BackGroundMaskOffset", value);
                if (mBackGroundMask == null) mBackGroundMask = new BkMask();
                mBackGroundMask.Offset = (value);
                RaiseOnAfterModify("BackGroundMaskOffset");
            }
        }

        // BackGroundMaskColor
        [GlobalizedCategory("BackGround")]
        [GlobalizedDisplayName("BackGroundMaskColor")]
        [GlobalizedDescription("Get/Set the vdColor that will fill the box of the mtext.")]
        [ScriptSerialize("Empty")]
        public vdColor BackGroundMaskColor
        {
            get
            {
                // GetColor receives this entity, so the mask may resolve its color relative to the
                // text.
                if (mBackGroundMask != null) return mBackGroundMask.GetColor(this);
                else
                    return Style == null ? null : (Style.mBackGroundMask == null ? null : Style.mBackGroundMask.GetColor(this));
            }
            set
            {
                // Assigning null is ignored only when no own mask exists yet. Otherwise null is
                // passed to SetColor.
                if (mBackGroundMask == null && value == null) return;
                if (!RaiseOnBeforeModify("BackGroundMaskColor", value)) return;
                AddHistory("BackGroundMaskColor", value);
                if (mBackGroundMask == null) mBackGroundMask = new BkMask();
                mBackGroundMask.SetColor(value);
                RaiseOnAfterModify("BackGroundMaskColor");
            }
        }

        // BackgroundMaskBorder
        [GlobalizedCategory("BackGround")]
        [GlobalizedDisplayName("BackgroundMaskBorder")]
        [GlobalizedDescription("Get/Set a boolean value that represents if the BackgroundMaskBorder color will be used.")]
        [ScriptSerialize(false)]
        public bool BackgroundMaskBorder
        {
            get
            {
                // Same fallback as BackGroundMask: own border state, else the style's, else false.
                if (mBackGroundMask != null) return mBackGroundMask.IsBorderValid;
                else
                    return Style == null ? false : (Style.mBackGroundMask == null ? false : Style.mBackGroundMask.IsBorderValid);
            }
            set
            {
                if (mBackGroundMask != null && mBackGroundMask.IsBorderValid == value) return;
                if (!RaiseOnBeforeModify("BackgroundMaskBorder", value)) return;
                AddHistory("BackgroundMaskBorder", value);
                if (mBackGroundMask == null) mBackGroundMask = new BkMask();
                mBackGroundMask.IsBorderValid = (value);
                RaiseOnAfterModify("BackgroundMaskBorder");
            }
        }

        // BackGroundMaskBorderPenWidth
        [GlobalizedCategory("BackGround")]
        [GlobalizedDisplayName("BackGroundMaskBorderPenWidth")]
        [GlobalizedDescription("Get/Set the object's backgroundMaskBorder pen width in drawing units.")]
        [ScriptSerialize(VdConstLineWeight.LW_0)]
        public VdConstLineWeight BackGroundMaskBorderPenWidth
        {
            get
            {
                if (mBackGroundMask != null) return mBackGroundMask.BorderPenWidth;
                else
                    return Style == null ? VdConstLineWeight.LW_0 : (Style.mBackGroundMask == null ? VdConstLineWeight.LW_0 : Style.mBackGroundMask.BorderPenWidth);
            }
            set
            {
                // Compares with the effective pen width, so writing the inherited value is a
                // no-op.
                if (BackGroundMaskBorderPenWidth == value) return;
                if (!RaiseOnBeforeModify("BackGroundMaskBorderPenWidth", value)) return;
                AddHistory("BackGroundMaskBorderPenWidth", value);
                if (mBackGroundMask == null) mBackGroundMask = new BkMask();
                mBackGroundMask.BorderPenWidth = value;
                RaiseOnAfterModify("BackGroundMaskBorderPenWidth");
            }
        }

        // BackGroundMaskBorderColor
        [GlobalizedCategory("BackGround")]
        [GlobalizedDisplayName("BackGroundMaskBorderColor")]
        [GlobalizedDescription("Get/Set the vdColor that the border of the mtext will be drawn.")]
        [ScriptSerialize("Empty")]
        public vdColor BackGroundMaskBorderColor
        {
            get
            {
                if (mBackGroundMask != null) return mBackGroundMask.GetBorderColor(this);
                else
                    return Style == null ? null : (Style.mBackGroundMask == null ? null : Style.mBackGroundMask.GetBorderColor(this));
            }
            set
            {
                // Any assignment, even an unchanged one, creates an own mask and records history.
                if (!RaiseOnBeforeModify("BackGroundMaskBorderColor", value)) return;
                AddHistory("BackGroundMaskBorderColor", value);
                if (mBackGroundMask == null) mBackGroundMask = new BkMask();
                mBackGroundMask.SetBorderColor(value);
                RaiseOnAfterModify("BackGroundMaskBorderColor");
            }
        }
        #endregion

        #region ExtraProperties
        /// <summary>
        /// Each bit tells which of TextLine, ObliqueAngle and Bold are read from this entity's
        /// mExtra instead of the style. Setters only ever turn bits on; MatchProperties and
        /// DeSerialize assign the whole value.
        /// </summary>
        private ExtraOverideFlags mExtraOveride = 0;
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("ExtraOveride")]
        [GlobalizedDescription("Specifies Extra draw properties for the text.")]
        public ExtraOverideFlags ExtraOveride
        {
            get
            {
                return mExtraOveride;
            }
            set
            {
                if (this.ExtraOveride.Equals(value)) return;
                if (!RaiseOnBeforeModify("ExtraOveride", value)) return;
                AddHistory("ExtraOveride", value);
                mExtraOveride = value;
                RaiseOnAfterModify("ExtraOveride");
            }
        }

        /// <summary>
        /// Per-entity extra values. They count only for properties whose override bit is set, or
        /// when there is no style.
        /// </summary>
        private grTextStyleExtra mExtra = new grTextStyleExtra();
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextLine")]
        [GlobalizedDescription("Specifies if any lines will be drawn with the text using TextLineFlags flag.")]
        [ScriptSerialize(grTextStyleExtra.TextLineFlags.None)]
        public grTextStyleExtra.TextLineFlags TextLine
        {
            get
            {
                // Uses the own value when there is no style or the TextLine override bit is set,
                // else the style's setting.
                if (this.Style == null || ((mExtraOveride & ExtraOverideFlags.TextLine) == ExtraOverideFlags.TextLine))
                    return mExtra.TextLine;
                else return Style.Extra.TextLine;
            }
            set
            {
                // Comparing the effective value means assigning the inherited value neither sets
                // the override bit nor records history.
                if (this.TextLine.Equals(value)) return;
                if (!RaiseOnBeforeModify("TextLine", value)) return;
                AddHistory("TextLine", value);
                // The override bit is set before the value, so later reads take this entity's
                // value.
                mExtraOveride |= ExtraOverideFlags.TextLine;
                mExtra.TextLine = value;
                RaiseOnAfterModify("TextLine");
            }
        }
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("ObliqueAngle")]
        [GlobalizedDescription("Oblique angle for the text in degrees.")]
        [ScriptSerialize(0.0)]
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        public double ObliqueAngle
        {
            get
            {
                // In degrees. The inherited value comes from Style.ObliqueAngle rather than the
                // style's Extra object.
                if (this.Style == null || ((mExtraOveride & ExtraOverideFlags.Oblique) == ExtraOverideFlags.Oblique))
                    return mExtra.ObliquingAngle;
                else return Style.ObliqueAngle;
            }
            set
            {
                if (this.ObliqueAngle.Equals(value)) return;
                if (!RaiseOnBeforeModify("ObliqueAngle", value)) return;
                AddHistory("ObliqueAngle", value);
                mExtraOveride |= ExtraOverideFlags.Oblique;
                mExtra.ObliquingAngle = value;
                RaiseOnAfterModify("ObliqueAngle");
            }
        }
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Bold")]
        [GlobalizedDescription("Get/Set a boolean value indicating if the text is bold.")]
        [ScriptSerialize(false)]
        public bool Bold
        {
            get
            {
                if (this.Style == null || ((mExtraOveride & ExtraOverideFlags.Bold) == ExtraOverideFlags.Bold))
                    return mExtra.Bold;
                else return Style.Extra.Bold;
            }
            set
            {
                // Compared against the effective value, so assigning the value inherited from the
                // style creates no override.
                if (this.Bold.Equals(value)) return;
                if (!RaiseOnBeforeModify("Bold", value)) return;
                AddHistory("Bold", value);
                mExtraOveride |= ExtraOverideFlags.Bold;
                mExtra.Bold = value;
                RaiseOnAfterModify("Bold");
            }
        }
        #endregion
        #endregion
        public grTextStyleExtra CreateExtra()
        {
            // Collects the effective extras for measuring and drawing. DrawOutline always comes
            // from the style, so a non-null Style is a precondition.
            return new grTextStyleExtra() { ObliquingAngle = ObliqueAngle, TextLine = TextLine, Bold = Bold,DrawOutline = Style.Extra.DrawOutline }; 
        }

        /// <summary>
        /// Computes the offset, in font units, that moves the text box's reference corner to the
        /// insertion point for the current justification, plus the horizontal shift caused by
        /// oblique slant.
        /// </summary>
        internal virtual Geometry.Vector JustificationOffsets(grTextStyle style)
        {
            #region TextBox
            double left = 0;
            double bottom = 0;
            double width = 0;
            bottom = style.TopLeftOffsetY;

            // An empty text box leaves left and width at 0, so only the vertical offset has
            // effect.
            if (!TextBox.IsEmpty)
            {
                left = TextBox.Left;
                width = TextBox.Width;
            }

            #endregion
            #region VerticalJustify
            double xOffset = 0;
            double yOffset = 0;
            switch (VerJustify)
            {
                // With Ascent 800, Descent 200 and TopLeftOffsetY 0: baseline gives 800, bottom
                // 1000, centre 400 and top 0.
                case VdConstVerJust.VdTextVerBaseLine: yOffset = bottom + style.Ascent; break;
                case VdConstVerJust.VdTextVerBottom: yOffset = bottom + style.Ascent + style.Descent; break;
                case VdConstVerJust.VdTextVerCen: yOffset = bottom + style.Ascent / 2; break;
                case VdConstVerJust.VdTextVerTop: yOffset = bottom; break;
            }
            switch (HorJustify)
            {
                case VdConstHorJust.VdTextHorLeft: xOffset = -left; break;
                // With box left 0 and width 5000, centre justification shifts the text by -2500.
                case VdConstHorJust.VdTextHorCenter: xOffset = -left - width / 2; break;
                case VdConstHorJust.VdTextHorRight: xOffset = -left - width; break;
                case VdConstHorJust.VdTextHorAligned: xOffset = -left; break;
                case VdConstHorJust.VdTextHorFit: xOffset = -left; break;
            }
            #endregion
            #region Oblique
            double obliqueOffset = 0;
            // Angles of 0, 90, 180 and 270 are skipped. At 0 and 180 the tangent is zero, and at
            // 90 and 270 it is undefined.
            if ((ObliqueAngle != 90) && (ObliqueAngle != 00) && (ObliqueAngle != 180) && (ObliqueAngle != 270))
                obliqueOffset = (bottom + style.Ascent - yOffset) * Math.Tan(Geometry.Globals.DegreesToRadians(ObliqueAngle));
            #endregion
            xOffset += obliqueOffset;
            return new Geometry.Vector(xOffset, yOffset, 0.0);
        }

		/// <summary>
		/// Clears the measured box and both line-span arrays, so the next TextBox read measures
		/// again and refills them.
		/// </summary>
		public override void Update()
		{
			base.Update ();
			mTextBox=null;
            m_owidths = null;
            m_uwidths = null;
		}

		#region Matrix
		/// <summary>
		/// Represents a transformation matrix that aligns an entity from thier local system to the world coordinate system.
		/// </summary>
		/// <remarks>
		/// Usually used to transform points from local coordinate system to World.
		/// </remarks>
		public override Matrix ECSMatrix 
		{
			// Cached in mEcsMatrix. Without a style or with a clear font, the identity matrix is
			// cached and returned.
			get
			{
                #region Code

                if (mEcsMatrix != null) return mEcsMatrix;
                mEcsMatrix = new Matrix();
                if (Style == null || Style.GrTextStyle.IsClear()) return mEcsMatrix;

                grTextStyle style = Style.GrTextStyle;
                #region Justification
                Vector just_Offset = JustificationOffsets(style);
                double xOffset = just_Offset.x;
                double yOffset = just_Offset.y;
                double scX = 1.0;
                double scY = 1.0;
                // ok we did the yOffset and xOffset independently from the chosen resolution of the grTextStyle so we normalize them to 1000 - xxxxx
                // for one unit of fontheight = style.Ascent and the yOffset can not be bigger than style.Ascent nor xOffset bigger the textBox.Width
                // so we use style.Ascent and textBox.Width as normalization factors
                if (Style != null)
                {
                    // Maps font units to drawing units. For example, Height 2.5 with Ascent 1000
                    // gives 0.0025 per font unit. A near-zero factor is replaced by the tolerance
                    // so the matrix stays invertible.
                    double yScaleFactor = Height / Style.GrTextStyle.Ascent;
                    if ((Flag & VdConstTextstyleFlag.BACKWARD) == VdConstTextstyleFlag.BACKWARD)
                    { scX = -1.0; }
                    if ((Flag & VdConstTextstyleFlag.UPSIDEDOWN) == VdConstTextstyleFlag.UPSIDEDOWN)
                    { scY = -1.0; }



                    if (Globals.AreEqual(yScaleFactor, 0, Globals.DefaultTextSizeEquality)) yScaleFactor = Globals.DefaultTextSizeEquality;
                    mEcsMatrix.ScaleMatrix(yScaleFactor, yScaleFactor, 1);
                    // The offsets are in font units, so they are scaled by the same factor before
                    // the slant and the width stretch apply.
                    mEcsMatrix.TranslateMatrix(xOffset * yScaleFactor, yOffset * yScaleFactor, 0);

                    // Order matters: shear, then the width stretch with mirror signs, then
                    // rotation, the extrusion plane, and finally the move to the insertion point.
                    // Reordering would slant or stretch along the wrong axes.
                    mEcsMatrix.Shear(Globals.DegreesToRadians(ObliqueAngle), 0);
                    double wf = WidthFactor;
                    if (Globals.AreEqual(wf, 0, Globals.DefaultTextSizeEquality)) wf = 1;
                    mEcsMatrix.ScaleMatrix(scX * wf, scY, 1);
                    mEcsMatrix.RotateZMatrix(Rotation);
                    mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                    mEcsMatrix.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z + .0);
                }
                #endregion

                #endregion
                return mEcsMatrix;
			}
		}

		/// <summary>
		/// After the base attaches the document, a style belonging to another document is replaced
		/// by a copy inserted into this document's style table.
		/// </summary>
		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			if (!base.SetDocument (document, isDocumentUnregister)) return false;
			if (mStyle!=null &&  mStyle.Document != Document)
            {
				mStyle=Document.TextStyles.InsertCopyOf (mStyle);
            }
            return true;
		}

        /// <summary>
        /// Applies a general transform. The point, angle, height, width factor, thickness and
        /// extrusion are each mapped, then mirroring is resolved according to the document's
        /// MirrorText setting.
        /// </summary>
        public override void Transformby(Matrix mat)
        {
            #region Code
            if (mat.IsUnitMatrix()) return;

            bool MirrorText = true;

            if (Document != null)
                MirrorText = Document.MirrorText;

            // The rotation comes from the combined text-plus-transform matrix, so it includes the
            // current rotation and any skew of the transform.
            MatrixProperties ecsmatrixProperties = (ECSMatrix * mat).Properties;
            Vector scale = mat.Properties.Scales;

            this.InsertionPoint = mat.Transform(this.InsertionPoint);

            double angle = ecsmatrixProperties.Zangle;

            // Backward text carries a half turn in its matrix, which is taken off so Rotation
            // keeps its usual meaning.
            if ((this.Flag & VdConstTextstyleFlag.BACKWARD) == VdConstTextstyleFlag.BACKWARD) angle -= Globals.PI;
            Rotation = Globals.FixAngle(angle);

            // Height follows the absolute vertical scale. The width factor takes the ratio of the
            // scales: uniform scale 2 doubles the height and keeps the factor, while x scale 3
            // with y scale 1 keeps the height and triples the factor.
            if (!Globals.AreEqual(scale.y, 1, Globals.DefaultTextSizeEquality))
                Height *= Math.Abs(scale.y);

            if ((!Globals.AreEqual(scale.y, 1, Globals.DefaultTextSizeEquality)) || (!Globals.AreEqual(scale.x, 1, Globals.DefaultTextSizeEquality)))
                WidthFactor *= Math.Abs(scale.x / scale.y);
            this.AlignmentPoint = mat.Transform(this.AlignmentPoint);
            this.Thickness *= scale.z;
            // The extrusion is transformed on a clone, so assigning it goes through the setter's
            // equality check and history.
            Geometry.Vector newExtrusion = ExtrusionVector.Clone() as Geometry.Vector;
            mat.TransformVector(newExtrusion);
            this.ExtrusionVector = newExtrusion;

            base.Transformby(mat);

            bool mirrorTextOn = MirrorText;
            double zangle = ecsmatrixProperties.Zangle;

            // A transform that does not mirror needs no extra work.
            if (!mat.Properties.isMirrorAngles())
            { }
            else if (mirrorTextOn)
            {
                // With MirrorText on, a negative x scale toggles BACKWARD and a negative y scale
                // toggles UPSIDEDOWN, so the text itself appears mirrored.
                VdConstTextstyleFlag flaggy = this.Flag;
                if (scale.x < 0)
                {
                    if ((flaggy & VdConstTextstyleFlag.BACKWARD) == VdConstTextstyleFlag.BACKWARD)
                        flaggy = flaggy ^ VdConstTextstyleFlag.BACKWARD;
                    else
                        flaggy = flaggy | VdConstTextstyleFlag.BACKWARD;

                    Flag = flaggy;
                }
                if (scale.y < 0)
                {
                    if ((flaggy & VdConstTextstyleFlag.UPSIDEDOWN) == VdConstTextstyleFlag.UPSIDEDOWN)
                        flaggy = flaggy ^ VdConstTextstyleFlag.UPSIDEDOWN;
                    else
                        flaggy = flaggy | VdConstTextstyleFlag.UPSIDEDOWN;


                    Flag = flaggy;
                }
            }
            else if (this.Flag == VdConstTextstyleFlag.LEFTTORIGHT)
            {
                // An angle between 90 and 270 degrees means the text now runs leftward. A
                // half-turn fixes that, and swapping Left and Right keeps the anchor at the same
                // end.
                if ((zangle > Globals.HALF_PI) && (zangle < Globals.VD_270PI) && (this.HorJustify != VdConstHorJust.VdTextHorFit) && (this.HorJustify != VdConstHorJust.VdTextHorAligned))
                {
                    Rotation -= Globals.PI;
                    switch (HorJustify)
                    {
                        case VdConstHorJust.VdTextHorLeft:
                            HorJustify = VdConstHorJust.VdTextHorRight;
                            break;
                        case VdConstHorJust.VdTextHorRight:
                            HorJustify = VdConstHorJust.VdTextHorLeft;
                            break;
                    }
                }
                else
                {
                    // Otherwise the mirror has flipped the text vertically, so both points are
                    // moved across the baseline in the extrusion plane by a height-based amount
                    // chosen by the vertical justification.
                    Matrix m = new Matrix();
                    m.ApplyECS2WCS(ExtrusionVector);

                    Matrix invm = m.GetInvertion();
                    gPoint localInsertionPoint = invm.Transform(InsertionPoint);
                    gPoint localAlignmentPoint = invm.Transform(AlignmentPoint);

                    // dHeight is the text box height in drawing units, and Δheight is how far it
                    // exceeds the nominal height.
                    double ydiff = Height / Style.GrTextStyle.Ascent;
                    double dHeight = TextBox.Height;
                    dHeight *= ydiff;
                    double Δheight = dHeight - Height;
                    switch (VerJustify)
                    {
                        case VdConstVerJust.VdTextVerTop:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, Height);
                            break;
                        case VdConstVerJust.VdTextVerCen:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, -Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, -Δheight);
                            break;
                        case VdConstVerJust.VdTextVerBaseLine:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, -Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, -Height);
                            break;
                        case VdConstVerJust.VdTextVerBottom:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, -dHeight - Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, -dHeight - Δheight);
                            break;
                    }

                    InsertionPoint = m.Transform(localInsertionPoint);
                    AlignmentPoint = m.Transform(localAlignmentPoint);
                }
            }
            else if (this.Flag == VdConstTextstyleFlag.BACKWARD)
            {
                // Backward text reads forward when its angle lies between 90 and 270 degrees, so
                // the half-turn test uses the opposite range.
                if (((zangle <= Globals.HALF_PI) || (zangle >= Globals.VD_270PI)) && (this.HorJustify != VdConstHorJust.VdTextHorFit) && (this.HorJustify != VdConstHorJust.VdTextHorAligned))
                {
                    Rotation -= Globals.PI;
                    switch (HorJustify)
                    {
                        case VdConstHorJust.VdTextHorLeft:
                            HorJustify = VdConstHorJust.VdTextHorRight;
                            break;
                        case VdConstHorJust.VdTextHorRight:
                            HorJustify = VdConstHorJust.VdTextHorLeft;
                            break;
                    }
                }
                else
                {
                    Matrix m = new Matrix();
                    m.ApplyECS2WCS(ExtrusionVector);

                    Matrix invm = m.GetInvertion();
                    gPoint localInsertionPoint = invm.Transform(InsertionPoint);
                    gPoint localAlignmentPoint = invm.Transform(AlignmentPoint);

                    double ydiff = Height / Style.GrTextStyle.Ascent;
                    double dHeight = TextBox.Height;
                    dHeight *= ydiff;
                    double Δheight = dHeight - Height;
                    switch (VerJustify)
                    {
                        case VdConstVerJust.VdTextVerTop:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, Height);
                            break;
                        case VdConstVerJust.VdTextVerCen:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, -Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, -Δheight);
                            break;
                        case VdConstVerJust.VdTextVerBaseLine:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, -Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, -Height);
                            break;
                        case VdConstVerJust.VdTextVerBottom:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation + Globals.HALF_PI, -dHeight - Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation + Globals.HALF_PI, -dHeight - Δheight);
                            break;
                    }
                    InsertionPoint = m.Transform(localInsertionPoint);
                    AlignmentPoint = m.Transform(localAlignmentPoint);
                }
            }
            else if (this.Flag == VdConstTextstyleFlag.UPSIDEDOWN)
            {
                if ((zangle > Globals.HALF_PI) && (zangle < Globals.VD_270PI) && (this.HorJustify != VdConstHorJust.VdTextHorFit) && (this.HorJustify != VdConstHorJust.VdTextHorAligned))
                {
                    Rotation -= Globals.PI;
                    switch (HorJustify)
                    {
                        case VdConstHorJust.VdTextHorLeft:
                            HorJustify = VdConstHorJust.VdTextHorRight;
                            break;
                        case VdConstHorJust.VdTextHorRight:
                            HorJustify = VdConstHorJust.VdTextHorLeft;
                            break;
                    }
                }
                else
                {
                    Matrix m = new Matrix();
                    m.ApplyECS2WCS(ExtrusionVector);

                    Matrix invm = m.GetInvertion();
                    gPoint localInsertionPoint = invm.Transform(InsertionPoint);
                    gPoint localAlignmentPoint = invm.Transform(AlignmentPoint);

                    double ydiff = Height / Style.GrTextStyle.Ascent;
                    double dHeight = TextBox.Height;
                    dHeight *= ydiff;
                    double Δheight = dHeight - Height;
                    // Upside-down text has its "up" turned the other way, so the points move along
                    // Rotation minus a quarter turn.
                    switch (VerJustify)
                    {
                        case VdConstVerJust.VdTextVerTop:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, Height);
                            break;
                        case VdConstVerJust.VdTextVerCen:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, -Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, -Δheight);
                            break;
                        case VdConstVerJust.VdTextVerBaseLine:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, -Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, -Height);
                            break;
                        case VdConstVerJust.VdTextVerBottom:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, -dHeight - Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, -dHeight - Δheight);
                            break;
                    }
                    InsertionPoint = m.Transform(localInsertionPoint);
                    AlignmentPoint = m.Transform(localAlignmentPoint);
                }
            }
            else if (this.Flag == VdConstTextstyleFlag.BACKWARD_UPSIDEDOWN)
            {
                if (((zangle <= Globals.HALF_PI) || (zangle >= Globals.VD_270PI)) && (this.HorJustify != VdConstHorJust.VdTextHorFit) && (this.HorJustify != VdConstHorJust.VdTextHorAligned))
                {
                    Rotation -= Globals.PI;
                    switch (HorJustify)
                    {
                        case VdConstHorJust.VdTextHorLeft:
                            HorJustify = VdConstHorJust.VdTextHorRight;
                            break;
                        case VdConstHorJust.VdTextHorRight:
                            HorJustify = VdConstHorJust.VdTextHorLeft;
                            break;
                    }
                }
                else
                {
                    Matrix m = new Matrix();
                    m.ApplyECS2WCS(ExtrusionVector);

                    Matrix invm = m.GetInvertion();
                    gPoint localInsertionPoint = invm.Transform(InsertionPoint);
                    gPoint localAlignmentPoint = invm.Transform(AlignmentPoint);

                    double ydiff = Height / Style.GrTextStyle.Ascent;
                    double dHeight = TextBox.Height;
                    dHeight *= ydiff;
                    double Δheight = dHeight - Height;
                    switch (VerJustify)
                    {
                        case VdConstVerJust.VdTextVerTop:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, Height);
                            break;
                        case VdConstVerJust.VdTextVerCen:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, -Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, -Δheight);
                            break;
                        case VdConstVerJust.VdTextVerBaseLine:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, -Height);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, -Height);
                            break;
                        case VdConstVerJust.VdTextVerBottom:
                            localInsertionPoint = gPoint.Polar(localInsertionPoint, Rotation - Globals.HALF_PI, -dHeight - Δheight);
                            localAlignmentPoint = gPoint.Polar(localAlignmentPoint, Rotation - Globals.HALF_PI, -dHeight - Δheight);
                            break;
                    }
                    InsertionPoint = m.Transform(localInsertionPoint);
                    AlignmentPoint = m.Transform(localAlignmentPoint);

                }
            }
            // Resets the cached text box and line spans after all the property changes.
            Update();
            #endregion
        }

        #endregion
        #region Size Method

        /// <summary>
        /// Zero means no fixed on-screen size. A non-zero value also marks the bounding box as
        /// view-aligned.
        /// </summary>
        private int mAlignToViewSize = 0;
        /// <summary>
        /// Get/Set the height of the object in output Device millimeters
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlignToViewSize")]
        [GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
        [ScriptSerialize(0)]
        public int AlignToViewSize
        {
            get { return this.mAlignToViewSize; }
            set
            {
                if (this.mAlignToViewSize == value) return;
                if (!RaiseOnBeforeModify("AlignToViewSize", value)) return;
                AddHistory("AlignToViewSize", value);
                mAlignToViewSize = value;
                RaiseOnAfterModify("AlignToViewSize");
            }
        }

        /// <summary>
        /// When true, PushAlignMatrix draws the text in the view plane instead of its own plane.
        /// </summary>
        private bool mAlignToView = false;
        /// <summary>
        /// Defines if the plane of the object is relative to the current view
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlignToView")]
        [GlobalizedDescription("Defines if the plane of the object is relative to the current view")]
        public bool AlignToView
        {
            get { return mAlignToView; }
            set
            {
                if (mAlignToView == value) return;
                if (!RaiseOnBeforeModify("AlignToView", value)) return;
                AddHistory("AlignToView", value);
                mAlignToView = value;
                RaiseOnAfterModify("AlignToView");
            }
        }
        /// <summary>
        /// Internal so Draw can add to it briefly without going through the setter.
        /// </summary>
        internal double mThickness = 0.0;
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Thickness")]
        [GlobalizedDescription("Get/Set the object's thickness in Drawing Units.")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [Editor(typeof(PropertyList.getDistUITypeEditor), typeof(UITypeEditor))]
        [ScriptSerialize(0.0)]
        public double Thickness
        {
            get { return mThickness; }
            set
            {
                if (Globals.AreEqualLength(Thickness, value)) return;
                if (!RaiseOnBeforeModify("Thickness", value)) return;
                AddHistory("Thickness", value);
                mThickness = value;
                RaiseOnAfterModify("Thickness");
            }
        }

        /// <summary>
        /// Lazily created. The setter writes through CopyFrom into this instance after an Equals
        /// check.
        /// </summary>
        private Geometry.Vector mExtrusionVector = null;
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("ExtrusionVector")]
        [GlobalizedDescription("Get/Set the 3D vector extrusion direction for the object.")]
        [ScriptSerialize]
        public Geometry.Vector ExtrusionVector
        {
            get
            {
                if (mExtrusionVector == null) mExtrusionVector = new Geometry.Vector();
                return mExtrusionVector;
            }
            set
            {
                if (ExtrusionVector.Equals(value)) return;
                if (!RaiseOnBeforeModify("ExtrusionVector", value)) return;
                AddHistory("ExtrusionVector", value);
                ExtrusionVector.CopyFrom(value);
                RaiseOnAfterModify("ExtrusionVector");
            }
        }
        /// <summary>
        /// Built lazily under a lock, with a second emptiness check inside so two threads do not
        /// both fill mBoundBox.
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        // Whitespace-only text or an empty measured box leaves the box empty.
                        if (TextString.Trim().Length == 0) return mBoundBox;
                        if (TextBox.IsEmpty) return mBoundBox;
                        if (mBoundBox.IsEmpty)
                        {
                            mBoundBox.AddBox(TextBox);
                            if (this.BackGroundMask)
                                mBoundBox.AddWidth(BackGroundMaskOffset * Style.GrTextStyle.Ascent / (this.Height));
                            mBoundBox.ExpandBy(this.Thickness);
                            // The box is built in font units and mapped to world through
                            // ECSMatrix, so it follows rotation, slant and the extrusion plane.
                            mBoundBox.TransformBy(ECSMatrix);
                            mBoundBox.AlignToView = AlignToView || AlignToViewSize != 0;
                        }
                        return mBoundBox;
                    }
                }
                else
                {
                    return mBoundBox;
                }
            }
        }
        #region BoundBox
		/// <summary>
		/// Measured text box in font units. It stays cached until Update.
		/// </summary>
		private Box mTextBox;
		[Browsable(false)]
		public virtual Box TextBox
		{
			get
			{
				if (mTextBox!=null) return mTextBox;
                // Without a usable style a fresh empty box is returned and nothing is cached.
                if (this.Style == null || this.Style.GrTextStyle.IsClear())
                    return new Box();
                grTextStyleExtra extra = CreateExtra();
                // mTextBox is assigned before getLineWidths runs, because getLineWidths reads
                // TextBox again. The cached value ends that nested read.
                mTextBox = Style.GrTextStyle.GetBaseTextBox(GetDisplayString(), extra);
                getLineWidths(extra, out m_uwidths, out m_owidths);
                return mTextBox; 
            }
		}

        /// <summary>
        /// Fills the span arrays. The text is split on its inline markers, and each entry is the x
        /// where the text measured so far ends. Each consecutive pair (entries 0-1, 2-3 and so on)
        /// marks one line segment for DrawContentText.
        /// </summary>
        private void getLineWidths(grTextStyleExtra extra, out Generics.vdArray<double> uwidths, out Generics.vdArray<double> owidths)
        {
            uwidths = null;
            owidths = null;
            string text = TextString;
            bool isMtext = IsMtext;
            // Outside an mtext, upper-case markers are folded to lower case so a single split
            // handles both.
            if (!isMtext)
            {
                text = text.Replace("%%U", "%%u");
                text = text.Replace("%%O", "%%o");
            }
            grTextStyle style = Style.GrTextStyle;
            string measured = "";
            // Underline spans are built when TextLine lacks the UnderLine flag.
            if ((TextLine & grTextStyleExtra.TextLineFlags.UnderLine) != grTextStyleExtra.TextLineFlags.UnderLine)
            {
                List<string> parts = Utilities.GlobalUtilities.splitString(text, "%%u");
                uwidths = new Generics.vdArray<double>();
                // The other marker kind is removed before measuring so it adds no width. Inside an
                // mtext, measured stays empty.
                if (!isMtext) measured = parts[0].Replace("%%o", "");
                uwidths.AddItem(TextBox.Left + style.GetBaseTextBox(measured, extra).Width);
                // For "A%%uBC%%uD" the parts are A, BC and D. The entries are the ends of "A",
                // "ABC" and "ABCD", so the first pair covers BC.
                for (int i = 1; i < parts.Count; i++)
                {
                    if (!isMtext) measured += parts[i].Replace("%%o", "");
                    uwidths.AddItem(TextBox.Left + style.GetBaseTextBox(measured, extra).Width);
                }
                // An even count means a segment was left open, so the box's right edge is appended
                // to close it.
                if (uwidths.Count % 2 == 0)
                    uwidths.AddItem(TextBox.Left + TextBox.Width);
            }
            // Overline spans are built the same way when TextLine lacks the OverLine flag.
            if ((TextLine & grTextStyleExtra.TextLineFlags.OverLine) != grTextStyleExtra.TextLineFlags.OverLine)
            {
                List<string> parts = Utilities.GlobalUtilities.splitString(text, "%%o");
                owidths = new Generics.vdArray<double>();
                if (!isMtext) measured = parts[0].Replace("%%u", "");
                owidths.AddItem(TextBox.Left + style.GetBaseTextBox(measured, extra).Width);
                for (int i = 1; i < parts.Count; i++)
                {
                    if (!isMtext) measured += parts[i].Replace("%%u", "");
                    owidths.AddItem(TextBox.Left + style.GetBaseTextBox(measured, extra).Width);
                }
                if (owidths.Count % 2 == 0)
                    owidths.AddItem(TextBox.Left + TextBox.Width);
            }
        }
        #endregion
        #endregion

        public bool IsUnderline()
        {
            // Reports only the flag from TextLine. Inline markers in the string are not
            // considered.
            return ((TextLine & grTextStyleExtra.TextLineFlags.UnderLine) == grTextStyleExtra.TextLineFlags.UnderLine);
        }
        /// <summary>
        /// Returns its input as is. TextString and OnDocumentSelected pass strings through it.
        /// </summary>
        internal string TestUnderLine(string stringToTest)
        {
            return stringToTest;
        }

        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            // Reapplies the pass-through to the stored string when a document is selected.
            mTextString = TestUnderLine(mTextString);
        }

        /// <summary>
        /// Returns string that will be drawn.
        /// </summary>
        public string GetDisplayString() 
        {
            #region Code
            // Outside an mtext the inline line markers are removed, so they are neither measured
            // nor drawn.
            string value = this.TextString;
            if (!IsMtext)
            {
                value = value.Replace("%%u", "");
                value = value.Replace("%%U", "");
                value = value.Replace("%%o", "");
                value = value.Replace("%%O", "");
            }
            return value;
            #endregion
        }
        #region TextString
		private string	mTextString;
		[GlobalizedCategory("Text")]
		[GlobalizedDisplayName("TextString")]
		[GlobalizedDescription("Get/Set the string that the vdText object will draw.")]
        [ScriptSerialize(CharacterAnalyzer=true)]        
        public virtual string TextString
		{
			// A null field reads as an empty string and is stored back, so callers never see null.
			get {if (mTextString==null) mTextString="";return mTextString;	}
			set 
			{
                // The comparison is with the current text. The stored value is what ConvertString
                // returns for the input.
                if (TextString.Equals(value)) return;
                if (!RaiseOnBeforeModify("TextString", value)) return;
                AddHistory("TextString", value);
			    mTextString=Professional.Serialize.vdfReader.ConvertString(TestUnderLine(value));
                RaiseOnAfterModify("TextString");
			}
		}

        internal virtual String DisplayString
        {
            get { return TextString; }
            set { this.TextString = value; }
        }
        /// <summary>
        /// True when this text's owner is itself owned by a vdMText. In that case Flag, the display
        /// string and the line spans behave differently.
        /// </summary>
        private bool IsMtext
        {
            get
            {
                return this.Owner != null && this.Owner.Owner != null && this.Owner.Owner is vdMText; 
            }
        }
        #endregion
        #region Draw

        /// <summary>
        /// Pushes the view-alignment matrix. For Aligned and Fit in view-aligned mode, the rotation
        /// passed is the on-screen angle between the two points minus the stored rotation.
        /// </summary>
        internal override bool PushAlignMatrix(vdRender render)
        {
            double ARotation = Rotation;
            vdRender.MatrixPushFlag flags = vdRender.MatrixPushFlag.None;
            if (AlignToView)
            {
                flags |= vdRender.MatrixPushFlag.AlignToView;

                if ((HorJustify == VdConstHorJust.VdTextHorAligned) || (HorJustify == VdConstHorJust.VdTextHorFit))
                {
                    gPoint p1 = render.CurrentMatrix.Transform(InsertionPoint);
                    gPoint p2 = render.CurrentMatrix.Transform(AlignmentPoint);
                    ARotation = -Rotation + p1.GetAngle(p2);
                    flags |= vdRender.MatrixPushFlag.ApplyAligmentRotation;
                }
            }
            // When the render does not stretch text, the no-stretch flag is added.
            if (!render.GlobalProperties.StrechText)
                flags |= vdRender.MatrixPushFlag.SupportNoStrechText;
            return render.PushAlignToView(flags, InsertionPoint, ExtrusionVector, AlignToViewSize, Height, ARotation);
        }
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            #region Inherited Objects
            // The lock covers the whole draw, including the temporary thickness change below.
            lock (this)
            {

                vdRender.DrawStatus ret = vdRender.DrawStatus.Successed;

                bool pushedMatrix = false, alignMatrix = false;
                // The align matrix is pushed up front unless the render is building a list. In
                // that case it is pushed later, inside the successful draw.
                if (!render.IsCreatingList)
                {
                    alignMatrix = true;
                    pushedMatrix = PushAlignMatrix(render);
                }
                if (!ListStart(render))
                {
                    // Nothing is drawn for an empty display string or a missing or clear style.
                    // AfterDraw and the list end still run.
                    if ((GetDisplayString().Length > 0)
                        && (Style != null)
                        && (!Style.GrTextStyle.IsClear()))
                    {
                        ret = base.Draw(render);
                        if (ret == vdRender.DrawStatus.Successed)
                        {
                            #region Background

                            if (!alignMatrix)
                                pushedMatrix = PushAlignMatrix(render);

                            // Everything below is drawn in font units through ECSMatrix.
                            render.PushMatrix(ECSMatrix);
                            grTextStyle style = this.Style.GrTextStyle;

                            // Entity-capturing renders skip the mask. Explode adds it separately
                            // through GetBackgroundPolyline.
                            if (!(render is GetEntitiesRender) && BackGroundMask && BackGroundMaskColor != null)
                            {
                                vdGdiPenStyle pen = new vdGdiPenStyle(render);
                                BackGroundMaskColor.CopyToPenStyle(pen);

                                Box b = new Box(this.TextBox);
                                // The offset is converted from drawing units to font units before
                                // widening the box.
                                b.AddWidth(BackGroundMaskOffset * style.Ascent / Height);

                                render.PushPenstyle(pen);
                                FLAG_ELEMENT_EX ex = render.ElementFlagEx;
                                // When the render disables lighting for font outlines, lighting is
                                // also turned off for the mask. The previous element flags are
                                // restored right after.
                                if ((render.GlobalProperties.OpenglUseFontOutLines & vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag.DisableLighting) != 0)
                                    render.ElementFlagEx |= FLAG_ELEMENT_EX.IGNORE_LIGHTING;
                                render.DrawSolidBoundBox(this, b);
                                render.ElementFlagEx = ex;
                                render.PopPenstyle();
                            }

                            if (!(render is GetEntitiesRender) && BackgroundMaskBorder && BackGroundMaskBorderColor != null)
                            {
                                vdGdiPenStyle pen = new vdGdiPenStyle(render);
                                BackGroundMaskBorderColor.CopyToPenStyle(pen);
                                Box b = new Box(this.TextBox);
                                b.AddWidth(BackGroundMaskOffset * style.Ascent / Height);
                                pen.SetLwWidth((int)BackGroundMaskBorderPenWidth, null);
                                render.PushPenstyle(pen);
                                FLAG_ELEMENT_EX ex = render.ElementFlagEx;
                                if ((render.GlobalProperties.OpenglUseFontOutLines & vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag.DisableLighting) != 0)
                                    render.ElementFlagEx |= FLAG_ELEMENT_EX.IGNORE_LIGHTING;
                                render.DrawBoundBox(this, b);
                                render.ElementFlagEx = ex;
                                render.PopPenstyle();
                            }
							bool back = BackGroundMask && BackGroundMaskColor!=null;
							// When a mask is drawn, the text's thickness grows by a thousandth of
							// the height and the text is shifted back by half that in z. For
							// example, Height 2.5 gives Δz 0.0025. Both changes are undone in
							// reverse order afterwards.
							double Δz = Height/1000;
							if (back)
							{
								this.mThickness+=Δz;
								Matrix m = new Matrix();
								m.TranslateMatrix(0, 0, -Δz * .5);
								render.PushMatrix(m);
							}
							ret = DrawContentText(render);
							if (back) 
							{
								this.mThickness-=Δz;
								render.PopMatrix();
							}
							render.PopMatrix();


                            // The late push made during list creation is popped here. The up-front
                            // push is popped at the end of the method.
                            if (!alignMatrix && pushedMatrix)
                                render.PopAlignToView();

                            #endregion
                        }
                        AfterDraw(render);
                    }
                    if (ListEnd(render))
                    {
                        ret = render.StatusDraw;
                    }
                }

                if (alignMatrix && pushedMatrix)
                    render.PopAlignToView();
                return ret;
            }
            #endregion
        }
        #region ContentText 
        /// <summary>
        /// Draws the string, or just its box in quick-text mode, and then draws the underline and
        /// overline spans collected by getLineWidths.
        /// </summary>
        internal virtual vdRender.DrawStatus DrawContentText(vdRender render)
        {
            string displayString = GetDisplayString();

            grTextStyle style = this.Style.GrTextStyle;
            // Thickness is set on the shared grTextStyle only for this call and reset to 0
            // afterwards, so other texts using the style are not affected.
            style.Thickness = this.mThickness;
            if (!render.GlobalProperties.ShowQuickText)
                render.DrawString(this, style, CreateExtra(), displayString, TextBox);
            else
                render.DrawBoundBox(this, TextBox);
            style.Thickness = 0.0;

            #region Underline++OverLine

            // Line heights in font units. With Ascent 1000 and TopLeftOffsetY 0 the underline sits
            // at -1200, a fifth of an ascent below the baseline.
            double overline_y = -style.TopLeftOffsetY + style.LineSpacing * .15;
            double underline_y = -style.Ascent * .2 - style.Ascent - style.TopLeftOffsetY;

            // Entries are read in pairs, and zero-length pairs are skipped.
            if (m_uwidths != null)
                for (int i = 1; i < m_uwidths.Count; i += 2)
                {
                    if (!Geometry.Globals.AreEqual(m_uwidths[i - 1], m_uwidths[i], Geometry.Globals.DefaultTextSizeEquality))
                        render.DrawLine(this, new gPoint(this.m_uwidths[i - 1], underline_y), new gPoint(this.m_uwidths[i], underline_y));
                }

            if (m_owidths != null)
                for (int i = 1; i < m_owidths.Count; i += 2)
                {
                    if (!Geometry.Globals.AreEqual(m_owidths[i - 1], m_owidths[i], Geometry.Globals.DefaultTextSizeEquality))
                        render.DrawLine(this, new gPoint(this.m_owidths[i - 1], overline_y), new gPoint(this.m_owidths[i], overline_y));
                }
            #endregion

            return render.StatusDraw;
        }
        #endregion

        /// <summary>
        /// Returns the mask border as a closed world-space polyline with the border color and
        /// weight, or null when no border is shown.
        /// </summary>
        public vdPolyline GetBackgroundBorderPolyline()
        {
            #region Code
            if (BackgroundMaskBorder && BackGroundMaskBorderColor != null)
            {
                Box b = new Box(this.TextBox);
                grTextStyle style = this.Style.GrTextStyle;
                // The box is widened by the offset in font units before ECSMatrix takes it to
                // world coordinates.
                b.AddWidth(BackGroundMaskOffset * style.Ascent / Height);
                gPoints points = b.TogPoints();
                if (points != null && points.Count > 0)
                {
                    vdPolyline pline = new vdPolyline(Document);
                    pline.MatchProperties(this, Document);
                    pline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    pline.PenColor.CopyFrom(BackGroundMaskBorderColor);
                    pline.VertexList.AddRange(points);
                    pline.LineWeight = BackGroundMaskBorderPenWidth;
                    pline.Transformby(ECSMatrix);
                    return pline;
                }
            }
            return null;
            #endregion
        }
        /// <summary>
        /// Returns the filled mask as a closed solid-hatched polyline in world coordinates, or null
        /// when no mask is shown. When a border is active its color and weight become the pen.
        /// </summary>
        public vdPolyline GetBackgroundPolyline()
        {
            #region Code
            if (BackGroundMask && BackGroundMaskColor != null)
            {
                Box b = new Box(this.TextBox);
                b.AddWidth(BackGroundMaskOffset * Style.GrTextStyle.Ascent / Height);
                gPoints points = b.TogPoints();
                if (points != null && points.Count > 0)
                {
                    vdPolyline pline = new vdPolyline(Document);
                    pline.MatchProperties(this, Document);

                    if (BackgroundMaskBorder && BackGroundMaskBorderColor != null)
                    {
                        pline.PenColor.CopyFrom(BackGroundMaskBorderColor);
                        pline.LineWeight = BackGroundMaskBorderPenWidth;
                    }
                    else pline.PenColor.CopyFrom(BackGroundMaskColor);
                    pline.VertexList.AddRange(points);
                    pline.Flag = VdConstPlineFlag.PlFlagCLOSE;
                    pline.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                    pline.HatchProperties.FillColor.CopyFrom(BackGroundMaskColor);
                    pline.Transformby(ECSMatrix);
                    return pline;
                }
            }
            return null;
            #endregion
        }
        #region Explode
        /// <summary>
        /// Members the explodes the entity. (Member of IvdPrimary)
        /// </summary>
        /// <returns></returns>
        public override vdEntities Explode()
        {
            #region Code
            // Without a document there is nothing to render into, so null is returned.
            if (Document == null) return null;
            vdEntities ret = new vdEntities();
            ret.SetUnRegisterDocument(Document);
            // The text is drawn into an entity-capturing render with an identity matrix, so the
            // captured figures keep the world coordinates produced by ECSMatrix.
            GetEntitiesRender render = new GetEntitiesRender(null);
            render.MatchProperties(Document.ActiveRender);
            render.SetCurrentMatrix(new Matrix());
            render.MatchPropertiesFigure = this;

            // Match properties are pushed without flags for the draw and popped afterwards.
            Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
            render.StartDraw(true);
            if (render.Started)
            {
                vdGdiPenStyle ps = new vdGdiPenStyle();
                GetGdiPenStyle(ps, null, null);
                render.PushPenstyle(ps);
                render.PushMatrix(new Matrix());

                Draw(render);
                render.PopMatrix();
                render.PopPenstyle();
                render.EndDraw();
            }
            Document.PopMatchXproperties();
            // The mask polyline is added before the captured figures, since Draw skips the mask
            // for this render type. An empty result yields null.
            vdPolyline bkpoly = GetBackgroundPolyline();
            if (bkpoly != null) ret.AddItem(bkpoly);
            foreach (vdFigure fig in render.Entities)
                ret.AddItem(fig); 
            if (ret.Count == 0) return null;
            return ret;
            #endregion
        }
		#endregion
        #endregion
        #region Serialize

        /// <summary>
        /// Writes the text fields under the names DeSerialize reads. Default values such as zero
        /// rotation, LEFTTORIGHT flags, zero thickness or a 0,0,1 extrusion are left out.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            serializer.Serialize(this.mTextString, "TextString");
            serializer.Serialize(this.mStyle, "Style");
            serializer.Serialize(this.mInsertionPoint, "InsertionPoint");
            // Height and WidthFactor are written from their getters, so a value inherited from the
            // style is stored as the entity's own when read back.
            serializer.Serialize(this.Height, "Height");
            if (this.mRotation != 0)
                serializer.Serialize(this.mRotation, "Rotation");
            serializer.Serialize(mVerJustify, "VerJustify");
            serializer.Serialize(mHorJustify, "HorJustify");
            if (this.mFlag != VdConstTextstyleFlag.LEFTTORIGHT)
                serializer.Serialize(mFlag, "Flag");
            if (this.WidthFactor != 0.0)
                serializer.Serialize(WidthFactor, "WidthFactor");
            serializer.Serialize(mAlignmentPoint, "AlignmentPoint");
            if (this.Thickness != 0.0)
                serializer.Serialize(mThickness, "Thickness");
            if (!ExtrusionVector.Is001())
            {
                serializer.Serialize(mExtrusionVector, "ExtrusionVector");
            }
            // The extras are written only when some override bit is set, since otherwise the style
            // supplies them.
            if (this.mExtraOveride > 0)
            {
                serializer.Serialize(mExtraOveride, "ExtraOveride");
                serializer.Serialize(mExtra, "Extra");
            }
            if (mAlignToView)
                serializer.Serialize(mAlignToView, "AlignToView");
            if (this.mAlignToViewSize != 0)
                serializer.Serialize(this.mAlignToViewSize, "AlignToViewSize");
            // The mask color goes with the enable flag, and the offset is written when either the
            // mask or its border is active.
            if (mBackGroundMask!=null && mBackGroundMask.IsValid)
            {
                serializer.Serialize(this.BackGroundMask, "UseBackGroundMask");
                serializer.Serialize(this.BackGroundMaskColor, "BackGroundMask");
            }
            if (mBackGroundMask != null && (mBackGroundMask.IsValid || mBackGroundMask.IsBorderValid))
                serializer.Serialize(BackGroundMaskOffset , "BackGroundMaskOffset");
            if (mBackGroundMask != null && mBackGroundMask.IsBorderValid)
            {
                serializer.Serialize(this.BackgroundMaskBorder, "BackgroundMaskBorder");
                serializer.Serialize(this.BackGroundMaskBorderColor, "BackGroundMaskBorderColor");
                serializer.Serialize(this.BackGroundMaskBorderPenWidth, "BackGroundMaskBorderPenWidth");
            }

        }
        #endregion

        /// <summary>
        /// Combines the type, position, text, style, justification, rotation and height with the
        /// usual multiply-by-23 step.
        /// </summary>
        public override int GetCompareHash()
        {
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();//gets the hash of the type
            hash = hash * 23 + Geometry.Globals.GetCompareHash(this.InsertionPoint);
            hash = hash * 23 + this.TextString.GetHashCode();
            if (Style != null) hash = hash * 23 + Style.GetCompareHashCode();
            hash = hash * 23 + this.VerJustify.GetHashCode();
            hash = hash * 23 + this.HorJustify.GetHashCode();
            hash = hash * 23 + Geometry.Globals.GetCompareHashAngle(this.Rotation,-1);
            // The alignment point is included only for Fit and Aligned, where it changes the
            // geometry.
            if (this.HorJustify==VdConstHorJust.VdTextHorFit||this.HorJustify==VdConstHorJust.VdTextHorAligned)
                hash = hash * 23 + Geometry.Globals.GetCompareHash(this.AlignmentPoint);
            hash = hash * 23 + Geometry.Globals.GetCompareHash(this.Height,-1);
            return hash;
        }
        /// <summary>
        /// Bit flags. The combined members are unions of the single bits, for example
        /// TextLine_Oblique = 1 | 2 = 3 and All = 7.
        /// </summary>
        [TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        [Flags]
        public enum ExtraOverideFlags
        {
            None = 0,
            TextLine = 1,
            Oblique = 2,
            Bold = 4,
            TextLine_Oblique = 3,
            TextLine_Bold = 5,
            Bold_Oblique = 6,
            All = 7
        }
    }
}
