/*
 * Builds a dimension annotation whose drawable figures are generated on demand from its definition
 * points, text and line positions, type and rotation. Reading Entities calls CalculateEntities,
 * which builds lines, arcs, arrow inserts and one vdMText in the dimension's ECS and caches them
 * in mEntities until Update empties the cache again. Most style-like properties read the assigned
 * vdDimstyle unless their bit in mOverwriteFlag or mOverwriteFlagEx is set; in that case they read
 * mCustomStyle, and every such setter writes mCustomStyle and sets that bit. GetdimLength measures
 * the geometry, and GetdimDefaultText turns the result into the displayed string with units,
 * tolerances, fraction stacking and prefix or suffix text. A non-empty user block replaces the
 * generated figures for bounds, intersection, drawing and explode. An optional reference circle,
 * arc, line or polyline is watched through its after-modify event so that the definition points
 * follow it.
 */
using System;
using System.Collections.Generic;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Professional.vdPrimaries;
using System.ComponentModel;
using MiviTro.Render;
using System.Drawing.Design;
using MiviTro.Professional.PropertyList;
using System.Runtime.InteropServices;
using MiviTro.Professional.Constants;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdFigures
{
	/// <summary>
	/// <para>Represents a dimension in a vdDocument. In a vdDimension object you may define
	/// such aspects as the dimension's type(dim_Aligned,dim_Angular,dim_Diameter,
	/// dim_Radial,dim_Rotated), rotation, measurement etc.</para>
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IvdDimension))]
	[Guid("40395CDE-9C5E-4653-BBCA-D9A08B0CC467")]
	public sealed class vdDimension : vdFigure, IvdDimension, IvdReferenceObj, ISupportResolveReferenceObjects
	{
	    public const string classname = "vdDimension";

		/// <summary>
		/// A set of flags that can be combined and work on some vdDimension's properties, with no need of creating a
		/// dimstyle or settng the vdDimension object's flags. For example if you add to the vdDimension's OverWriteFlags
		/// value vdDimension.DimOverWrite.ArrowSize and then set the vdDimension's ArrowSize property the only thing that
		/// will change is the size when drawing and measuring the vdDimension's ArrowSize and not the size of vdDimstyle.
		/// </summary>
		[Flags]
        [ComVisible(true)]
		public enum DimOverWrite { 
		    /// <summary>
		    /// Each member is a distinct power of two, so members combine with bitwise OR and are
		    /// stored together in mOverwriteFlag, and HasOverwritevalue tests them by masking. None
		    /// is 0, and masking with 0 always matches, so HasOverwritevalue(None) reports true.
		    /// </summary>
		    None = 0,
			ScaleFactor = 1,
			ArrowSize = 2,
			TextHeight = 4,
			TextDist = 8,
			TextHorJust = 16,
			TextVerJust = 32,
			TextHorRotation = 64,
			TextColor = 128,
			ExtLineColor = 256,
			ExtLineDist1 = 512,
			ExtLineDist2 = 1024,
			ExtLineVisible = 2048,
			DecimalPrecision = 4096,
			LinearScaleFactor = 8192,
			LineIsInvisible = 16384,
			DimLunit = 32768,
			DimAunit = 65536,
			DimAdec = 131072,
			DimTol = 262144,
			DimTp = 524288,
            ArrowBlock = 1048576,
			DimZin = 2097152,
			DimaZin = 4194304,
			DimTm = 8388608,
			DimLineColor = 16777216,
			PostString = 33554432,
			TextStyle = 67108864,
			TextMovement = 134217728,
            ArrowBlock2 = 268435456,
            LineForced = 536870912
        };

        /// <summary>
        /// A set of flags that can be combined and work on some vdDimension's properties, with no need of creating a
        /// dimstyle or settng the vdDimension object's flags. For example if you add to the vdDimension's OverWriteFlags
        /// value vdDimension.DimOverWrite.ArrowSize and then set the vdDimension's ArrowSize property the only thing that
        /// will change is the size when drawing and measuring the vdDimension's ArrowSize and not the size of vdDimstyle.
        /// </summary>
        [Flags]
        [ComVisible(true)]
        public enum DimOverWriteEx
        {
            /// <summary>
            /// A second, independent bit set stored in mOverwriteFlagEx and tested by
            /// HasOverwritevalueEx. The same numeric bits are reused, for example BackGroundText
            /// and ScaleFactor are both 1, so a DimOverWriteEx value must only be tested against
            /// mOverwriteFlagEx and a DimOverWrite value only against mOverwriteFlag.
            /// </summary>
            None = 0,
            BackGroundText = 1,
            BackGroundTextColor = 2,
            EnableExtLineFixedLength = 4,
            ExtLineFixedLength = 8,
            FractionalType = 16,
            TextBackgroundMaskBorder = 32,
            TextBackGroundMaskBorderPenWidth = 64,
            TextBackGroundMaskBorderColor = 128,
            TextBackGroundMaskOffset = 256,
            DimLineLineType = 512,
            ExtLineLineType1 = 1024,
            ExtLineLineType2 = 2048,
            DimLineLineWeight = 4096,
            ExtLineLineWeight = 8192
        };
		/// <summary>
		/// Per-dimension style that holds every overridden value. Setters always write here, while
		/// getters read it only when mStyle is null or the property's overwrite bit is set.
		/// Serialize writes it only when at least one bit in either mask is set.
		/// </summary>
		[IgnoreFromObjectWalker]
		private vdDimstyle mCustomStyle = new vdDimstyle();
        /// <summary>
        /// Optional replacement geometry. When it exists, is not deleted and holds entities,
        /// Entities, BoundingBox, IntersectWith, Draw and Explode use its entities instead of the
        /// generated ones.
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdBlock mUserBlock;
        /// <summary>
        /// Cache of generated lines, arcs, arrow inserts and text in the dimension's ECS.
        /// CalculateEntities fills it only while it is empty and Update empties it, so a change
        /// that should alter the picture must be followed by Update.
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdEntities mEntities = new vdEntities();

		/// <summary>
		/// Stored measurement. Zero or a negative value means nothing is stored, and the
		/// Measurement getter then returns the live DimLength.
		/// </summary>
		private double  mMeasurement;
        private double mOblique;
        /// <summary>
        /// The point fields may stay null until their getters create an origin point on first read.
        /// Setters call CopyFrom on the instance held here instead of replacing the field.
        /// </summary>
        private gPoint mDefPoint1;
        private gPoint mDefPoint2;
        private gPoint mTextPosition;
        private gPoint mLinePosition;
        /// <summary>
        /// Assigned dimension style. While it is null, every dimstyle and dimstyleEx lookup returns
        /// mCustomStyle. SetDocument and InternalsetDocumentDefaults fill it from the document's
        /// tables.
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdDimstyle mStyle;
        /// <summary>
        /// Raw user text. The dimText getter turns null into an empty string, and an empty string
        /// or "&lt;&gt;" selects the generated measurement text.
        /// </summary>
        private string mdimText;
        private double mRotation;
        private gPoint mDefPoint3;
        private gPoint mDefPoint4;
        private Vector mExtrusionVector;
        /// <summary>
        /// Bitmask of DimOverWrite members. A set bit makes the matching property read mCustomStyle
        /// instead of mStyle.
        /// </summary>
        private int mOverwriteFlag;
        /// <summary>
        /// Bitmask of DimOverWriteEx members. dimstyleEx reads it for the background mask, the
        /// fixed-length extension line, the fraction layout, the line types and the line weights.
        /// </summary>
        private int mOverwriteFlagEx;
        /// <summary>
        /// Stored horizontal text direction in radians. The value -1000 makes the
        /// HorizontalRotation getter return the angle of the ECS X axis instead of this field.
        /// </summary>
        private double mHorizontalRotation;
        /// <summary>
        /// Counts handler attachments on mReferenceObj. Connect attaches only when the count is 0
        /// and Disconnect detaches only when it is above 0, so the count stays at 0 or 1 and the
        /// handler is never attached twice.
        /// </summary>
        private int connections;
        /// <summary>
        /// Watched figure whose changes move the definition points. The ReferenceObj setter accepts
        /// only circles, arcs, lines, polylines or null.
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdFigure mReferenceObj;
        private bool mDimTextAlignToView;
        private int mDimTextAlignToViewSize;
        /// <summary>
        /// Segment index used when the reference is a polyline. The value -1 makes the handler
        /// ignore vertex changes. It is exposed as the object-typed param1.
        /// </summary>
        private int mParam1;
        /// <summary>
        /// Initial type. With aligned, DimLength is the straight distance between DefPoint1 and
        /// DefPoint2.
        /// </summary>
        private VdConstDimType mdimType = VdConstDimType.dim_Aligned;
        /// <summary>
        /// True until the text is dragged. While it is true, the text is placed at the middle of
        /// the dimension line or arc and TextPosition is ignored.
        /// </summary>
        private bool mUsingDefaultTextPosition = true;
        /// <summary>
        /// The default makes angular dimensions report degrees. Length multiplies the swept angle
        /// by the arc radius instead.
        /// </summary>
        private VdConstDimAngularType mAngularType = VdConstDimAngularType.Angle;

		/// <summary>
		/// Makes a new empty instantiated .NET vdDimension object.Use this constructor to create a new dimension without
		/// a parent.Remember use vdDimension.SetUnRegisterDocument(vdDocument doc)
        /// in order to setup with a preferrable document
		/// </summary>
        public vdDimension(vdDocument doc)
        {
            // The document is attached before the defaults are applied, because
            // InternalsetDocumentDefaults reads the active and standard dimstyles from
            // this.Document.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// Makes a new empty instantiated .NET vdDimension object.
        /// </summary>
        public vdDimension()
        {
            // Without a document mStyle stays null, so every style-backed property reads
            // mCustomStyle until SetDocument assigns a style.
            mEntities.InternalSetOwner(this);
        }
        /// <summary>
        /// Registered by SetDocument on this dimension's own after-modify event. A property change
        /// made outside an undo action discards the user block, so an edited dimension goes back to
        /// generated geometry.
        /// </summary>
        void vdDimension_OnAfterModifyObjectEx(object sender, string propertyname)
        {
            // Does nothing without a document, and does nothing while the undo history is
            // replaying an action, so restoring a user block through undo is not cleared again.
            if (base.Document == null || base.Document.UndoHistory.IsInAction) return;
            // Also resets Measurement to the current DimLength (see ClearUserBlock).
            this.ClearUserBlock();
        }

        /// <summary>
        /// Gets or Sets the vdBlock object that will be drawn instead of the vdDimension geometry.
        /// </summary>
        [Browsable(false)]
        public vdBlock UserBlock
        {
            // Returns the stored block even when it is empty or deleted. UseUserBlock decides
            // whether the block replaces the generated geometry.
            get
            {
                return this.mUserBlock;
            }
            set
            {
                // Assigning the same instance does nothing. Otherwise history is recorded before
                // the field changes. This setter raises neither RaiseOnBeforeModify nor
                // RaiseOnAfterModify, so it cannot be vetoed.
                if (this.mUserBlock == value) return;
                base.AddHistory("UserBlock", value);
                this.mUserBlock = value;
                // A non-null block becomes a child of this dimension and gets the same document
                // and registration state. A null value only drops the reference.
                if (this.mUserBlock != null)
                {
                    // set the owner of the object :
                    this.mUserBlock.InternalSetOwner(this);
                    // set the document reference :
                    this.mUserBlock.SetDocument(this.Document, !this.IsDocumentRegister);
                }
            }
        }
        /// <summary>
        /// Drops the user block and replaces any stored measurement with the live geometric length.
        /// </summary>
        private void ClearUserBlock()
        {
            this.UserBlock = null;
            // For example, a stored measurement of 12 on geometry that measures 10 becomes 10.
            // When nothing was stored, the getter already returns DimLength and the setter's
            // equality check turns this into a no-op.
            this.Measurement = this.DimLength;
        }
        /// <summary>
        /// True only for a block that exists, is not deleted and has at least one entity. Setting
        /// an empty block therefore leaves the generated geometry in use.
        /// </summary>
        private bool UseUserBlock
        {
            get
            {
                return (this.mUserBlock != null && this.mUserBlock.Deleted == false
                    && this.mUserBlock.Entities.Count > 0);
            }
        }
        /// <summary>
        /// Single entry point for the figures that make up the dimension. BoundingBox,
        /// IntersectWith, GetTableDependecies, GetMtextPosition, Draw and Explode all read through
        /// it.
        /// </summary>
        private vdEntities Entities
        {
            get
            {
            	// The user block takes precedence over generated geometry and is returned as is;
            	// CalculateEntities is not called.
            	if (UseUserBlock)
                {
                    return this.mUserBlock.Entities;
                }
                // calculate the entities :
                this.CalculateEntities();
                return mEntities;
            }
        }
		/// <summary>
		/// <para>Represents the bounding box that completely bounds this object.</para>
		/// </summary>
		public override MiviTro.Geometry.Box BoundingBox
		{
			get
			{
				// The cached box is filled lazily, and an empty box means it still needs
				// computing.
				if (mBoundBox.IsEmpty)
				{
					// Double-checked locking: the emptiness test is repeated inside lock(this), so
					// two threads cannot both add entity boxes into the same box. Draw locks the
					// same object.
					lock (this)
					{
						if (mBoundBox.IsEmpty)
						{
                            // Entity boxes are in ECS coordinates. They are merged first, and the
                            // union is then taken to world space with ECSMatrix.
                            foreach (vdFigure fig in this.Entities)
                            {
								mBoundBox.AddBox(fig.BoundingBox);								
							}
							mBoundBox.TransformBy(this.ECSMatrix);						
						}		
				        return mBoundBox;		
					}
				}	
				return mBoundBox;		
			}		
		}

        /// <summary>
        /// Gets/Sets the vdDimension's OverWrite Values.
        /// </summary>
        [Browsable(false)]
        public int DimOverwriteValue
        {
            // Raw DimOverWrite bits. The setter replaces the whole mask, so clearing a bit here
            // makes that property read the assigned style again, while its value stays in
            // mCustomStyle.
            get
            {
                return this.mOverwriteFlag;
            }
            // Setter order shared by most properties here: return when the value is unchanged,
            // return when RaiseOnBeforeModify vetoes, record history while the old value is still
            // in place, assign, and finally raise RaiseOnAfterModify.
            set
            {
                if (this.DimOverwriteValue.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimOverwriteValue", value)) return;
                this.AddHistory("DimOverwriteValue", value);
                this.mOverwriteFlag = value;
                this.RaiseOnAfterModify("DimOverwriteValue");
            }
        }
        /// <summary>
        /// Gets/Sets the vdDimension's OverWriteEx Values.
        /// </summary>
        [Browsable(false)]
        public int DimOverwriteValueEx
        {
            // Raw DimOverWriteEx bits, independent of DimOverwriteValue.
            get
            {
                return this.mOverwriteFlagEx;
            }
            set
            {
                if (this.DimOverwriteValueEx.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimOverwriteValueEx", value)) return;
                this.AddHistory("DimOverwriteValueEx", value);
                this.mOverwriteFlagEx = value;
                this.RaiseOnAfterModify("DimOverwriteValueEx");
            }
        }

		#region IvdDimension::Properties

        /// <summary>
        /// <para>Gets or Sets the 3D vector extrusion direction for the object.</para>
        /// </summary>
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("ExtrusionVector")]
        [GlobalizedDescription("Get/Set the 3D vector extrusion direction for the object.")]
        [ScriptSerialize]
        public MiviTro.Geometry.Vector ExtrusionVector
        {
            // Created on first read. ECSMatrix returns the identity whenever this vector is
            // (0,0,1), and Serialize writes the vector only in the other cases.
            get
            {
                if (mExtrusionVector == null)
                {
                    mExtrusionVector = new MiviTro.Geometry.Vector();
                }
                return this.mExtrusionVector;
            } 
            set
            {
                // Equals compares with the current vector, which the getter creates when needed.
                // The held instance is then updated with CopyFrom instead of being replaced.
                if (this.ExtrusionVector.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("ExtrusionVector", value)) return;
                this.AddHistory("ExtrusionVector", value);
                this.ExtrusionVector.CopyFrom(value);
                this.RaiseOnAfterModify("ExtrusionVector");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the definition point 1 for the object in WCS.</para>
        /// </summary>
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("DefPoint1")]
        [GlobalizedDescription("Get/Set the Definition point 1 of a vdDimension object in WCS.")]
        [ScriptSerialize]
		public MiviTro.Geometry.gPoint DefPoint1
		{
			// Kept in world coordinates; generation maps it into the ECS. Aligned and rotated
			// dimensions use it as the first extension-line origin, radial as the center, diameter
			// as one end of the diameter and angular as the vertex.
			get 
			{
				if (mDefPoint1 == null) mDefPoint1 = new MiviTro.Geometry.gPoint();
				return mDefPoint1;
			}
            set
            {
                // AreEqual lets a point equal to the current one end the call before any veto,
                // history entry or notification happens.
                if (this.DefPoint1.AreEqual(value)) return;
                if (!this.RaiseOnBeforeModify("DefPoint1", value)) return;
                this.AddHistory("DefPoint1", value);
                this.DefPoint1.CopyFrom(value);
                this.RaiseOnAfterModify("DefPoint1");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the definition point 2 for the object in WCS.</para>
        /// </summary>
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("DefPoint2")]
        [GlobalizedDescription("Get/Set the Definition point 2 of a vdDimension object in WCS.")]
        [ScriptSerialize]
        public MiviTro.Geometry.gPoint DefPoint2
		{
			// Used only by aligned and rotated dimensions, as the second extension-line origin.
			// The other types ignore it when measuring and generating.
			get 
			{
				if (mDefPoint2 == null) mDefPoint2 = new MiviTro.Geometry.gPoint();
				return mDefPoint2;
			}
            set
            {
                if (this.DefPoint2.AreEqual(value)) return;
                if (!this.RaiseOnBeforeModify("DefPoint2", value)) return;
                this.AddHistory("DefPoint2", value);
                this.DefPoint2.CopyFrom(value);
                this.RaiseOnAfterModify("DefPoint2");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the definition point 3 for the object in WCS.</para>
        /// </summary>
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("DefPoint3")]
        [GlobalizedDescription("Get/Set the Definition point 3 of a vdDimension object in WCS.")]
        [ScriptSerialize]
        public MiviTro.Geometry.gPoint DefPoint3
		{
			// Point on the first angular arm. GetdimLength and CalculateEntities swap it with
			// DefPoint4 when needed, so that the measured sweep contains LinePosition.
			get 
			{
				if (mDefPoint3 == null) mDefPoint3 = new MiviTro.Geometry.gPoint();
				return mDefPoint3;
			}
            set
            {
                if (this.DefPoint3.AreEqual(value)) return;
                if (!this.RaiseOnBeforeModify("DefPoint3", value)) return;
                this.AddHistory("DefPoint3", value);
                this.DefPoint3.CopyFrom(value);
                this.RaiseOnAfterModify("DefPoint3");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the definition point 4 for the object in WCS.</para>
        /// </summary>
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("DefPoint4")]
        [GlobalizedDescription("Get/Set the Definition point 4 of a vdDimension object in WCS.")]
        [ScriptSerialize]
        public MiviTro.Geometry.gPoint DefPoint4
		{
			// Point on the second angular arm. It is also grip 4, which exists only for angular
			// dimensions.
			get 
			{
				if (mDefPoint4 == null) mDefPoint4 = new MiviTro.Geometry.gPoint();
				return mDefPoint4;
			}
            set
            {
                if (this.DefPoint4.AreEqual(value)) return;
                if (!this.RaiseOnBeforeModify("DefPoint4", value)) return;
                this.AddHistory("DefPoint4", value);
                this.DefPoint4.CopyFrom(value);
                this.RaiseOnAfterModify("DefPoint4");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the text position of the dimension in WCS.</para>
        /// </summary>
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("TextPosition")]
        [GlobalizedDescription("Get/Set the text position of the dimension in WCS.")]
        [ScriptSerialize]
        public MiviTro.Geometry.gPoint TextPosition
		{
			// Read only when UsingDefaultTextPosition is false. With KeepDimLineWithText the
			// position is first projected onto the dimension line, and the text gap is applied
			// afterwards.
			get 
			{	
				if (mTextPosition == null) mTextPosition = new MiviTro.Geometry.gPoint();
				return mTextPosition;
			}
            set
            {
                if (this.TextPosition.AreEqual(value)) return;
                if (!this.RaiseOnBeforeModify("TextPosition", value)) return;
                this.AddHistory("TextPosition", value);
                this.TextPosition.CopyFrom(value);
                this.RaiseOnAfterModify("TextPosition");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the line position of the dimension in WCS.</para>
        /// </summary>
        [Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [GlobalizedCategory("Position")]
        [GlobalizedDisplayName("LinePosition")]
        [GlobalizedDescription("Get/Set the line position of the dimension in WCS.")]
        [ScriptSerialize]
        public MiviTro.Geometry.gPoint LinePosition
		{
			// For aligned and rotated dimensions, a point the dimension line passes through, which
			// sets its offset from the definition points. For diameter and radial, the other end
			// of the measured segment. For angular, its distance from DefPoint1 is the arc radius.
			get 
			{
				if (mLinePosition == null) mLinePosition = new MiviTro.Geometry.gPoint();
				return mLinePosition;
			}
            set
            {
                if (this.LinePosition.AreEqual(value)) return;
                if (!this.RaiseOnBeforeModify("LinePosition", value)) return;
                this.AddHistory("LinePosition", value);
                this.LinePosition.CopyFrom(value);
                this.RaiseOnAfterModify("LinePosition");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the vdDimstyle of the vdDimension object.</para>
        /// </summary>
        [TypeConverter(typeof(DimstyleTypeConverterNoExpand))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Style")]
        [GlobalizedDescription("Get/Set the vdDimstyle of the vdDimension object.")]
		public vdDimstyle Style
		{
			get
			{
				// Null only before a document is attached or when deserialized that way.
				// Style-backed getters then fall back to mCustomStyle.
				return mStyle;
			}
			set
			{
                if (this.Style == value) return;
                if (!this.RaiseOnBeforeModify("Style", value)) return;
                // A deleted style assigned to a live dimension is undeleted first, so the
                // dimension does not point at a deleted table entry.
                if (!Deleted && value != null && value.Deleted == true)
                {
                    value.Deleted = false;
                }
                AddHistory("Style", value);
				mStyle = value;
                this.RaiseOnAfterModify("Style");
			}
		}

        /// <summary>
        /// <para>Gets or Sets the text of the dimension.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("dimText")]
        [GlobalizedDescription("Get/Set the dimension's text.")]
        [ScriptSerialize]
        public string dimText
		{
			get
			{
                // Null is normalized to an empty string, which GetdimDefaultText treats like "<>"
                // and replaces with the formatted measurement.
                if (mdimText == null) mdimText = "";
				return mdimText;
			}
			set
			{
                // String.Equals returns false for a null argument, so assigning null is stored and
                // then read back as an empty string.
                if (this.dimText.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("dimText", value)) return;
                this.AddHistory("dimText", value);
				mdimText = value;
                this.RaiseOnAfterModify("dimText");
			}
		}

        /// <summary>
        /// <para>Gets or Sets the dimension's type.The value of this property can be a value of
        /// vdConstDimType enumeration.</para>
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("dimType")]
        [GlobalizedDescription("Get/Set the dimension's type.")]
        [ScriptSerialize]
        public VdConstDimType dimType
		{
			get
			{				
                // Changing the type changes the grip layout: three grips for diameter and radial,
                // four for aligned and rotated, five for angular.
                return mdimType;
			}
			set
			{
                if (this.dimType.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("dimType", value)) return;
                this.AddHistory("dimType", value);
				mdimType = value;
                this.RaiseOnAfterModify("dimType");
			}
		}

        /// <summary>
        /// <para>Gets or Sets a boolean value representing the dimension's text position.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("UsingDefaultTextPosition")]
        [GlobalizedDescription("Get/Set a boolean value representing the dimension's text position.")]
        [ScriptSerialize]
        public  bool UsingDefaultTextPosition
		{
			get
			{				
				// Cleared automatically when grip 0, the text, is dragged.
				return mUsingDefaultTextPosition;
			}
			set
			{
                if (this.UsingDefaultTextPosition.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("UsingDefaultTextPosition", value)) return;
                this.AddHistory("UsingDefaultTextPosition", value);
				mUsingDefaultTextPosition = value;
                this.RaiseOnAfterModify("UsingDefaultTextPosition");
			}
		}

        /// <summary>
        /// <para>Gets or Sets the rotation of the dimension in radians.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleAngularConverter))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Rotation")]
        [GlobalizedDescription("Get/Set the rotation of the dimension in radians.")]
        [ScriptSerialize]
        public double Rotation
		{
			get
			{
				// For rotated dimensions this is the dimension-line direction in radians. Aligned
				// dimensions use it only when DefPoint1 and DefPoint2 coincide. Transformby adds
				// the transform's Z rotation to it.
				return mRotation;
			}
			set
			{
                if (Globals.AreEqualAngle(this.Rotation, value)) return;
                if (!this.RaiseOnBeforeModify("Rotation", value)) return;
                this.AddHistory("Rotation", value);
				mRotation = value;
                this.RaiseOnAfterModify("Rotation");
			}
        }

        /// <summary>
        /// <para>Gets or sets the horizontal direction of the object in world coordinates.Horizontal Rotation
        /// is the Direction of the text of the object using vdDimension.HorRotationStyle=HORIZONTAL</para>
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("HorizontalRotation")]
        [GlobalizedDescription("Get/Set the horizontal direction relative to the object ECSMatrix matrix")]
        [ScriptSerialize]
        public double HorizontalRotation
        {
            get
            {
                // -1000 means no stored direction, and the angle of the ECS X axis is returned
                // instead, which is 0 when ECSMatrix is the identity. Any other value is
                // normalized with FixAngle.
                if (this.mHorizontalRotation == -1000) return this.ECSMatrix.Xdir.Angle2DDirection();
                return MiviTro.Geometry.Globals.FixAngle(this.mHorizontalRotation);
            }
            set
            {
                // The comparison uses the raw field, not the getter, so a stored -1000 is compared
                // as that number.
                if (Globals.AreEqualAngle(this.mHorizontalRotation, value)) return;
                if (!this.RaiseOnBeforeModify("HorizontalRotation", value)) return;
                this.AddHistory("HorizontalRotation", value);
                this.mHorizontalRotation = value;
                this.RaiseOnAfterModify("HorizontalRotation");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the length of the dimension in drawing units.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Measurement")]
        [GlobalizedDescription("Get/Set the length of the dimension.")]
        [ScriptSerialize]
        public double Measurement
        {
            get
            {
                // Zero or negative means nothing is stored, so the live DimLength is returned. For
                // example, with mMeasurement 0 and an aligned dimension from (0,0) to (3,4), this
                // reads 5.
                if (mMeasurement <= 0) return this.DimLength;
                return mMeasurement;
            }
            // Records history but raises neither RaiseOnBeforeModify nor RaiseOnAfterModify, so it
            // cannot be vetoed. Storing 0 or a negative value restores the live length.
            set
            {
                if (this.Measurement.Equals(value)) return;
                this.AddHistory("Measurement", value);
                this.mMeasurement = value;
            }
        }

		/// <summary>
		/// <para>Specifies an angle for obliquing dimension extension lines, (vdDimension.dimType=
        /// dim_Aligned,dim_Rotated only).0 indicates that the extension lines are perpendicular
        /// to the dimension line.
        /// </para>
		/// </summary>
        [TypeConverter(typeof(DoubleAngularConverter))]
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Oblique")]
        [GlobalizedDescription("Get/Set the oblique angle of the dimension in radians.")]
        [ScriptSerialize]
        public double Oblique
		{
			get
			{
				// Feeds the shear in CalculateAlignedEntities as FixAngle(PI/2 - Oblique). A value
				// of 0 gives PI/2 and therefore no shear; 30 degrees gives a 60 degree shear about
				// the first extension-line origin.
				return mOblique;
			}
            set
            {
                if (Globals.AreEqualAngle(this.Oblique, value)) return;
                if (!this.RaiseOnBeforeModify("Oblique", value)) return;
                this.AddHistory("Oblique", value);
                mOblique = value;
                this.RaiseOnAfterModify("Oblique");
            }
		}

        /// <summary>
        /// <para>Gets the length measured by the dimension in drawing units. If the value of vdDimension.UserBlock
        /// is set to an empty vdBlock object then you can use vdDimension.Measurement to have the length of the dimension.
        /// </para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("DimLength")]
        [GlobalizedDescription("Get the length measured by the dimension in drawing units.")]
        [ScriptSerialize]
        public double DimLength
		{
			get
			{
                // Computed from the current points on every read; the result is not cached.
                return this.GetdimLength();
            }
        }

        /// <summary>
        /// <para>Gets or Sets the vdBlock object used by the dimension as arrow.</para>
        /// </summary>
        [TypeConverter(typeof(BlockTypeConverterNoExpand))]
        [GlobalizedCategory("Arrows")]
        [GlobalizedDisplayName("ArrowBlock")]
        [GlobalizedDescription("Get/Set the vdBlock object used by the dimension as arrow.")]
        [ScriptSerialize]
        public vdBlock ArrowBlock
		{
			get
			{
                // Reads mCustomStyle when the ArrowBlock bit is set or no style is assigned,
                // otherwise the assigned style. A null result is replaced at generation time by
                // the document's VDDIM_DEFAULT block.
                return this.dimstyle(DimOverWrite.ArrowBlock).ArrowBlock;
            }
			set
			{
                // Reference comparison against the current effective block. A deleted block is
                // revived before it is stored, as in the Style setter.
                if (this.ArrowBlock == value) return;
                if (!this.RaiseOnBeforeModify("ArrowBlock", value)) return;
                if (!Deleted && value != null && value.Deleted == true)
                {
                    value.Deleted = false;
                }
                AddHistory("ArrowBlock", value);
                mCustomStyle.ArrowBlock = value;
				// Only mCustomStyle changes and the ArrowBlock bit is set, so this setter does not
				// modify the assigned dimstyle.
				AddOverwriteValue(DimOverWrite.ArrowBlock);
                this.RaiseOnAfterModify("ArrowBlock");
			}
        }

        /// <summary>
        /// <para>Gets or Sets the vdBlock object used by the second dimension's as arrow.</para>
        /// </summary>
        [TypeConverter(typeof(BlockTypeConverterNoExpand))]
        [GlobalizedCategory("Arrows")]
        [GlobalizedDisplayName("ArrowBlock2")]
        [GlobalizedDescription("Get/Set the second vdBlock object used by the dimension as arrow.")]
        [ScriptSerialize]
        public vdBlock ArrowBlock2
        {
            get
            {
                // Without its own bit the second arrow mirrors ArrowBlock, including an ArrowBlock
                // override, so setting only ArrowBlock changes both ends.
                if (this.HasOverwritevalue(DimOverWrite.ArrowBlock2))
                    return this.dimstyle(DimOverWrite.ArrowBlock2).ArrowBlock2;
                return this.ArrowBlock;
            }
            set
            {
                if (this.ArrowBlock2 == value) return;
                if (!this.RaiseOnBeforeModify("ArrowBlock2", value)) return;
                if (!Deleted && value != null && value.Deleted == true)
                {
                    value.Deleted = false;
                }
                AddHistory("ArrowBlock2", value);
                mCustomStyle.ArrowBlock2 = value;
                AddOverwriteValue(vdDimension.DimOverWrite.ArrowBlock2);
                this.RaiseOnAfterModify("ArrowBlock2");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the ArrowSize of the dimension.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("Arrows")]
        [GlobalizedDisplayName("ArrowSize")]
        [GlobalizedDescription("Get/Set the arrow size of the dimension.")]
        [ScriptSerialize]
        public double ArrowSize
		{
			get
			{
				// Arrow inserts use ArrowSize * ScaleFactor as both X and Y scale; for example
				// 0.18 with scale 10 gives 1.8. The same product is the length below which a line
				// piece flips its arrow to the outside.
				return this.dimstyle(DimOverWrite.ArrowSize).ArrowSize;
            }
            set
            {
                // AreEqualScale compares within a scale tolerance, so very small changes are
                // ignored.
                if (Globals.AreEqualScale(this.ArrowSize, value)) return;
                if (!this.RaiseOnBeforeModify("ArrowSize", value)) return;
                this.AddHistory("ArrowSize", value);
                mCustomStyle.ArrowSize = value;
                AddOverwriteValue(DimOverWrite.ArrowSize);
                this.RaiseOnAfterModify("ArrowSize");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the vdTextstyle object used for the dimension's text.</para>
        /// </summary>
        [TypeConverter(typeof(TextstyleTypeConverterNoExpand))]
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextStyle")]
        [GlobalizedDescription("Get/Set the vdTextstyle object used for the dimension's text.")]
        [ScriptSerialize]
        public vdTextstyle TextStyle
		{
			get
			{
                // Becomes the Style of the generated vdMText. When the document's
                // EnableDimTextHeightOverride is on and the style's height is positive, that
                // height replaces TextHeight.
                return this.dimstyle(DimOverWrite.TextStyle).TextStyle;
            }
			set
			{
                if (this.TextStyle == value) return;
                if (!this.RaiseOnBeforeModify("TextStyle", value)) return;
                if (!Deleted && value != null && value.Deleted == true)
                {
                    value.Deleted = false;
                }
                AddHistory("TextStyle", value);
                mCustomStyle.TextStyle = value;
				AddOverwriteValue(DimOverWrite.TextStyle);
                this.RaiseOnAfterModify("TextStyle");
			}
		}

		/// <summary>
		/// <para>Gets or Sets the Dimension's text height in drawing units.</para>
		/// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextHeight")]
        [GlobalizedDescription("Get/Set the Dimension's text height in drawing units.")]
        [ScriptSerialize]
        public double TextHeight
		{
			get
			{
                // Generated text height is TextHeight * ScaleFactor unless the document's height
                // override applies; for example 0.18 with scale 10 gives 1.8.
                return this.dimstyle(DimOverWrite.TextHeight).TextHeight;
            }
            set
            {
                if (Globals.AreEqualLength(this.TextHeight, value)) return;
                if (!this.RaiseOnBeforeModify("TextHeight", value)) return;
                this.AddHistory("TextHeight", value);
                mCustomStyle.TextHeight = value;
                this.AddOverwriteValue(DimOverWrite.TextHeight);
                this.RaiseOnAfterModify("TextHeight");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the distance around the dimension's text whose linetype changes.</para>
        /// <para>The distance between the beginning and the end when using default dimension's position
        /// is also this number multiplied by the ScaleFactor.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextDist")]
        [GlobalizedDescription("Get/Set the distance around the dimension's text.")]
        [ScriptSerialize]
        public  double TextDist
		{
			get
			{
                // Always multiplied by ScaleFactor. It is the gap between the dimension line and
                // text placed above or below it, the margin added around the text box before the
                // box is intersected with lines, and the lift given to leader text. With 0.625 and
                // scale 2 the gap is 1.25.
                return this.dimstyle(DimOverWrite.TextDist).TextDist;
            }
            set
            {
                if (Globals.AreEqualLength(this.TextDist, value)) return;
                if (!this.RaiseOnBeforeModify("TextDist", value)) return;
                this.AddHistory("TextDist", value);
                mCustomStyle.TextDist = value;
                this.AddOverwriteValue(DimOverWrite.TextDist);
                this.RaiseOnAfterModify("TextDist");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the vertical justification of dimension text along the dimension line.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextVerJust")]
        [GlobalizedDescription("Get/Set the vertical justification of dimension text along the dimension line.")]
        [ScriptSerialize]
        public VdConstDimTextVerJust TextVerJust
		{
			get
			{
                // ABOVE and BELOW choose bottom or top justification and move default or projected
                // text by TextDist * ScaleFactor off the line. The two ALIGN values choose between
                // those by the line angle. Other values keep the text centered on the line.
                return this.dimstyle(DimOverWrite.TextVerJust).TextVerJust;
            }
			set
			{
                if (this.TextVerJust.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("TextVerJust", value)) return;
                this.AddHistory("TextVerJust", value);
                mCustomStyle.TextVerJust = value;
                this.AddOverwriteValue(DimOverWrite.TextVerJust);
                this.RaiseOnAfterModify("TextVerJust");
			}
		}

        /// <summary>
        /// <para>Gets or Sets the position of dimension text inside the extension lines(aligned or horizontal).</para> 
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextHorRotation")]
        [GlobalizedDescription("Get/Set the position of dimension text inside the extension lines(aligned or horizontal).")]
        [ScriptSerialize]
        public VdConstDimTextHorRot TextHorRotation
        {
            get
            {
                // DIMTEXT_HORIZONTAL makes the text rotation -HorizontalRotation whatever the line
                // angle. It also widens the text box vertically by the text gap.
                return this.dimstyle(DimOverWrite.TextHorRotation).TextHorRotation;
            }
            set
            {
                if (this.TextHorRotation.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("TextHorRotation", value)) return;
                this.AddHistory("TextHorRotation", value);
                mCustomStyle.TextHorRotation = value;
                this.AddOverwriteValue(DimOverWrite.TextHorRotation);
                this.RaiseOnAfterModify("TextHorRotation");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the dimension's text color.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextColor")]
        [GlobalizedDescription("Get/Set the dimension's text color.")]
        [ScriptSerialize]
        public vdColor TextColor
		{
			get
			{
                // Becomes the PenColor of the generated text.
                return this.dimstyle(DimOverWrite.TextColor).TextColor;
            }
			set
			{
                // No equality check: every assignment records history and sets the TextColor bit,
                // even when the color is the same as the current one.
                if (!this.RaiseOnBeforeModify("TextColor", value)) return;
                this.AddHistory("TextColor", value);
                mCustomStyle.TextColor.CopyFrom(value);
                this.AddOverwriteValue(DimOverWrite.TextColor);
                this.RaiseOnAfterModify("TextColor");
			}
		}

        /// <summary>
        /// <para>Gets or Sets the dimension's extension lines color.</para>
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineColor")]
        [GlobalizedDescription("Get/Set the dimension's extension lines color.")]
        [ScriptSerialize]
        public vdColor ExtLineColor
		{
			get
			{
                // Pen color of both extension lines.
                return this.dimstyle(DimOverWrite.ExtLineColor).ExtLineColor;
            }
			set
			{
                if (!this.RaiseOnBeforeModify("ExtLineColor", value)) return;
                this.AddHistory("ExtLineColor", value);
                mCustomStyle.ExtLineColor.CopyFrom(value);
                this.AddOverwriteValue(DimOverWrite.ExtLineColor);
                this.RaiseOnAfterModify("ExtLineColor");
			}
        }

        /// <summary>
        /// <para>Gets or Sets how far to extend the extension lines beyond the dimension line in drawing units.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineDist1")]
        [GlobalizedDescription("Get/Set how far to extend the extension lines beyond the dimension line in drawing units.")]
        [ScriptSerialize]
        public double ExtLineDist1
		{
			get
			{
                // Extension lines run this far, times ScaleFactor, past the dimension line. For
                // angular dimensions they run this far past the arc.
                return this.dimstyle(DimOverWrite.ExtLineDist1).ExtLineDist1;
            }
            set
            {
                if (Globals.AreEqualLength(this.ExtLineDist1, value)) return;
                if (!this.RaiseOnBeforeModify("ExtLineDist1", value)) return;
                this.AddHistory("ExtLineDist1", value);
                mCustomStyle.ExtLineDist1 = value;
                this.AddOverwriteValue(DimOverWrite.ExtLineDist1);
                this.RaiseOnAfterModify("ExtLineDist1");
            }
        }

        /// <summary>
        /// <para>Gets or Sets how far extension lines are offset from origin points in drawing units.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineDist2")]
        [GlobalizedDescription("Get/Set how far extension lines are offset from origin points in drawing units.")]
        [ScriptSerialize]
        public double ExtLineDist2
		{
			get
			{
                // Gap, times ScaleFactor, between each definition point and the start of its
                // extension line. With 0.5 and scale 1, a definition point at y 0 and a line at y
                // 10 give an extension line from y 0.5 to y 10 + ExtLineDist1.
                return this.dimstyle(DimOverWrite.ExtLineDist2).ExtLineDist2;
            }
            set
            {
                if (Globals.AreEqualLength(this.ExtLineDist2, value)) return;
                if (!this.RaiseOnBeforeModify("ExtLineDist2", value)) return;
                this.AddHistory("ExtLineDist2", value);
                mCustomStyle.ExtLineDist2 = value;
                this.AddOverwriteValue(DimOverWrite.ExtLineDist2);
                this.RaiseOnAfterModify("ExtLineDist2");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a boolean value indicating the display of the extension lines.</para>
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineVisible")]
        [GlobalizedDescription("Get/Set a boolean value indicating the display of the extension lines.")]
        [ScriptSerialize]
        public bool ExtLineVisible
		{
			get
			{
                // For diameter and radial types, CalculateEntities forces this to false through
                // the setter during generation and then restores it.
                return this.dimstyle(DimOverWrite.ExtLineVisible).ExtLineVisible;
            }
			set
			{
                if (this.ExtLineVisible.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("ExtLineVisible", value)) return;
                this.AddHistory("ExtLineVisible", value);
                mCustomStyle.ExtLineVisible = value;
                this.AddOverwriteValue(DimOverWrite.ExtLineVisible);
                this.RaiseOnAfterModify("ExtLineVisible");
			}
		}

        /// <summary>
        /// <para>Gets or Sets the scale factor of the dimension.</para>
        /// <para>ScaleFactor is used to scale the distances between lines in the dimension.The larger the value of ScaleFactor is,the
        /// greater the distances between lines must be.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ScaleFactor")]
        [GlobalizedDescription("Get/Set the scale factor of the dimension.")]
        [ScriptSerialize]
        public double ScaleFactor
		{
			get
			{
                // Multiplies arrow size, text height, text gap and extension-line distances during
                // generation; it does not change the measured value. Transformby multiplies it by
                // a uniform scale.
                return this.dimstyle(DimOverWrite.ScaleFactor).ScaleFactor;
            }
            set
            {
                if (Globals.AreEqualScale(this.ScaleFactor, value)) return;
                // Zero, within scale tolerance, and negative values are ignored without notice.
                if (Globals.AreEqualScale(value, 0) || value < 0) return;
                if (!this.RaiseOnBeforeModify("ScaleFactor", value)) return;
                AddHistory("ScaleFactor", value);
                mCustomStyle.ScaleFactor = value;
                this.AddOverwriteValue(DimOverWrite.ScaleFactor);
                this.RaiseOnAfterModify("ScaleFactor");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the number of decimal places displayed in default dimension text.</para>
        /// <para>For example if the vdDimension.dimText string's value is empty, the dimension will display
        /// measuring acoording to the rules set up through DecimalPrecision and also the rest of the Dimln,
        /// Dimzin, DimScale etc properties.So if you set DecimalPrecision=2 the Dimension will display
        /// measuring with 2 decimal places.
        /// </para>
        /// </summary>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("DecimalPrecision")]
        [GlobalizedDescription("Get/Set the number of decimal places displayed in default dimension text.")]
        [ScriptSerialize]
        public short DecimalPrecision
		{
			get
			{
                // Passed to LUnits together with DimLunit and DimZin each time LinearUnits is
                // read.
                return this.dimstyle(DimOverWrite.DecimalPrecision).DecimalPrecision;
            }
            set
            {
                if (this.DecimalPrecision.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DecimalPrecision", value)) return;
                this.AddHistory("DecimalPrecision", value);
                mCustomStyle.DecimalPrecision = value;
                this.AddOverwriteValue(DimOverWrite.DecimalPrecision);
                this.RaiseOnAfterModify("DecimalPrecision");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the scale factor for dimensioning by which the default 
        /// dimension Length is multiplyed.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LinearScaleFactor")]
        [GlobalizedDescription("Get/Set the scale factor for dimensioning by which the default dimension Length is multiplyed.")]
        [ScriptSerialize]
        public double LinearScaleFactor
		{
			get
			{
                // Applies only to non-angular text. GetdimDefaultText multiplies the measured
                // length by it, so 10 with 2.54 is formatted as 25.4. DimLength and the geometry
                // are not scaled.
                return this.dimstyle(DimOverWrite.LinearScaleFactor).LinearScaleFactor;
            }
            set
            {
                if (Globals.AreEqualScale(this.LinearScaleFactor, value)) return;
                // Zero and negative values are rejected silently, as for ScaleFactor.
                if (Globals.AreEqualScale(value, 0) || value < 0) return;
                if (!this.RaiseOnBeforeModify("LinearScaleFactor", value)) return;
                this.AddHistory("LinearScaleFactor", value);
                mCustomStyle.LinearScaleFactor = value;
                this.AddOverwriteValue(DimOverWrite.LinearScaleFactor);
                this.RaiseOnAfterModify("LinearScaleFactor");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a value that represents how the dimension will change according to the dimension's
        /// text position change.</para>
        /// <para>If MovementStyle is MoveTextAndDimension the vdDimension.LinePosition and the innetr vdLines objects of the
        /// vdDimension object will move by the offset that the text moved.If this property is set to MoveTextAddLeader 
        /// there will be a polyline added that start at the common middle of the extension lines and ends at the position
        /// of the text.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Text")]
        [GlobalizedDescription("Get/Set a value that represents how the dimension will change according to the dimension's text position change.")]
        [ScriptSerialize]
        public VdConstDimTextMovement TextMovement
        {
            get
            {
                // KeepDimLineWithText projects custom text onto the dimension line, and dragging
                // the text moves LinePosition with it. MoveAddLeader keeps the line in place and
                // draws a leader from the text to the middle of the line.
                return this.dimstyle(DimOverWrite.TextMovement).TextMovement;
            }
            set
            {
                if (this.TextMovement.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("TextMovement", value)) return;
                this.AddHistory("TextMovement", value);
                mCustomStyle.TextMovement = value;
                this.AddOverwriteValue(DimOverWrite.TextMovement);
                this.RaiseOnAfterModify("TextMovement");
            }
        }

        /// <summary>
        /// Gets or Sets a boolean value that forces line extensions between extensions if true.
        /// Viable for radial and diameter dimensions.
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("LineForced")]
        [GlobalizedDescription("Get/Set a boolean value that forces line extensions between extensions if true.Viable for radial and diameter dimensions.")]
        [ScriptSerialize]
        public bool LineForced
        {
            get
            {
                // When false, diameter and radial dimensions leave out the unsplit dimension line,
                // diameter leaves out its first arrow, and the arrows that remain are turned by
                // PI. Radial dimensions never get a first arrow.
                return this.dimstyle(DimOverWrite.LineForced).LineForced;
            }
            set
            {
                if (this.LineForced.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("LineForced", value)) return;
                this.AddHistory("LineForced", value);
                mCustomStyle.LineForced = value;
                this.AddOverwriteValue(DimOverWrite.LineForced);
                this.RaiseOnAfterModify("LineForced");
            }
        }

        /// <summary>
        /// Gets or Sets a boolean value that represents if the DimLine of the vddimension is visible or not.
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("LineIsInvisible")]
        [GlobalizedDescription("Get/Set the visibility of dimension base line.")]
        [ScriptSerialize]
        public bool LineIsInvisible
        {
            get
            {
                // When true, no dimension line, arc, leader or arrow is generated; the text and
                // extension lines still are.
                return this.dimstyle(DimOverWrite.LineIsInvisible).LineIsInvisible;
            }
            set
            {
                if (this.LineIsInvisible.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("LineIsInvisible", value)) return;
                this.AddHistory("LineIsInvisible", value);
                mCustomStyle.LineIsInvisible = value;
                this.AddOverwriteValue(DimOverWrite.LineIsInvisible);
                this.RaiseOnAfterModify("LineIsInvisible");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the units mode for angular dimensions .</para>
        /// </summary>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("DimAunit")]
        [GlobalizedDescription("Get/Set the units mode for angular dimensions.")]
        [ScriptSerialize]
        public AUnits.AUnitType DimAunit
		{
			get
			{
                // Together with DimAdec and DimaZin, forms AngularUnits for angular text in Angle
                // mode.
                return this.dimstyle(DimOverWrite.DimAunit).DimAunit;
            }
            set
            {
                if (this.DimAunit.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimAunit", value)) return;
                this.AddHistory("DimAunit", value);
                mCustomStyle.DimAunit = value;
                this.AddOverwriteValue(DimOverWrite.DimAunit);
                this.RaiseOnAfterModify("DimAunit");
            }
		}

        /// <summary>
        /// <para>Gets or Sets the number of decimal places for angular dimensions.</para>
        /// </summary>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("DimAdec")]
        [GlobalizedDescription("Get/Set the number of decimal places for angular dimensions.")]
        [ScriptSerialize]
        public short DimAdec
		{
			get
			{
                // Decimal places passed to AUnits when angles are formatted.
                return this.dimstyle(DimOverWrite.DimAdec).DimAdec;
            }
            set
            {
                if (this.DimAdec.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimAdec", value)) return;
                this.AddHistory("DimAdec", value);
                mCustomStyle.DimAdec = value;
                this.AddOverwriteValue(DimOverWrite.DimAdec);
                this.RaiseOnAfterModify("DimAdec");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the Units mode for linear dimensions.</para>
        /// </summary>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("DimLunit")]
        [GlobalizedDescription("Get/Set the Units mode for linear dimensions.")]
        [ScriptSerialize]
        public LUnits.LUnitType DimLunit
		{
			get
			{
                // Also enables fraction stacking in GetdimDefaultText when it is lu_Fractional or
                // lu_Architectural.
                return this.dimstyle(DimOverWrite.DimLunit).DimLunit;
            }
            set
            {
                if (this.DimLunit.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimLunit", value)) return;
                this.AddHistory("DimLunit", value);
                mCustomStyle.DimLunit = value;
                this.AddOverwriteValue(DimOverWrite.DimLunit);
                this.RaiseOnAfterModify("DimLunit");
            }
        }

        /// <summary>
        ///  <para>Appends tolerances to dimension text.</para>
        /// </summary>
        [GlobalizedCategory("Tolerance")]
        [GlobalizedDisplayName("DimTol")]
        [GlobalizedDescription("Appends tolerances to dimension text.")]
        [ScriptSerialize]
        public bool DimTol
		{
			get
			{
                // When true, GetdimDefaultText appends DimTp and DimTm: as a stacked pair when
                // they differ, or as one ± value when they are equal.
                return this.dimstyle(DimOverWrite.DimTol).DimTol;
            }
            set
            {
                if (this.DimTol.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimTol", value)) return;
                this.AddHistory("DimTol", value);
                mCustomStyle.DimTol = value;
                this.AddOverwriteValue(DimOverWrite.DimTol);
                this.RaiseOnAfterModify("DimTol");
            }
        }


        /// <summary>
        /// <para>Specifies the tolerance limit for dimension text.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Tolerance")]
        [GlobalizedDisplayName("DimTp")]
        [GlobalizedDescription("Specifies the tolerance limit for dimension text.")]
        [ScriptSerialize]
        public double DimTp
		{
			get
			{
                // Upper tolerance. A positive value is written with an explicit +.
                return this.dimstyle(DimOverWrite.DimTp).DimTp;
            }
            set
            {
                if (this.DimTp.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimTp", value)) return;
                this.AddHistory("DimTp", value);
                mCustomStyle.DimTp = value;
                this.AddOverwriteValue(DimOverWrite.DimTp);
                this.RaiseOnAfterModify("DimTp");
            }
		}

        /// <summary>
        /// <para>Gets or Sets a value representing the suppression of zeros in the default dimension text value.</para>
        /// </summary>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("DimZin")]
        [GlobalizedDescription("Get/Set a value representing the suppression of zeros in the default dimension text value.")]
        [ScriptSerialize]
        public LUnits.LZeroSuppression DimZin
		{
			get
			{
                // Zero-suppression mode passed to LUnits.
                return this.dimstyle(DimOverWrite.DimZin).DimZin;
            }
            set
            {
                if (this.DimZin.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimZin", value)) return;
                this.AddHistory("DimZin", value);
                mCustomStyle.DimZin = value;
                this.AddOverwriteValue(DimOverWrite.DimZin);
                this.RaiseOnAfterModify("DimZin");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a value representing the suppression of zeros in the default dimension text value for Angular dimensions.</para>
        /// </summary>
        [GlobalizedCategory("Units")]
        [GlobalizedDisplayName("DimaZin")]
        [GlobalizedDescription("Controls the suppression of zeros in the default dimension text value for Angular dimensions.")]
        [ScriptSerialize]
        public AUnits.AZeroSuppression DimaZin
		{
			get
			{
                // Zero-suppression mode passed to AUnits.
                return this.dimstyle(DimOverWrite.DimaZin).DimaZin;
            }
            set
            {
                if (this.DimaZin.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimaZin", value)) return;
                this.AddHistory("DimaZin", value);
                mCustomStyle.DimaZin = value;
                this.AddOverwriteValue(DimOverWrite.DimaZin);
                this.RaiseOnAfterModify("DimaZin");
            }
        }

        /// <summary>
        /// <para>Specifies the tolerance lower limit for dimension text.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [GlobalizedCategory("Tolerance")]
        [GlobalizedDisplayName("DimTm")]
        [GlobalizedDescription("Specifies the tolerance lower limit for dimension text.")]
        [ScriptSerialize]
        public double DimTm
		{
			get
			{
                // Lower tolerance. A negative value is written as + with its absolute value, any
                // other value with -. For example, DimTp 0.1 and DimTm 0.05 stack as +0.1 over
                // -0.05 in the current unit format.
                return this.dimstyle(DimOverWrite.DimTm).DimTm;
            }
            set
            {
                if (this.DimTm.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("DimTm", value)) return;
                this.AddHistory("DimTm", value);
                mCustomStyle.DimTm = value;
                this.AddOverwriteValue(DimOverWrite.DimTm);
                this.RaiseOnAfterModify("DimTm");
            }
		}

        /// <summary>
        /// <para>Gets or Sets a text prefix or suffix (or both) to the dimension measurement.For example
        /// if you set dimstyle.Postfix=">>>" the extension lines of the dimension will have a text
        /// in their position that says >>>.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("PostString")]
        [GlobalizedDescription("Specifies a text prefix or suffix (or both) to the dimension measurement.")]
        [ScriptSerialize]
        public string PostString
		{
			get
			{
                // Template for text around the generated value: the part before "<>" becomes a
                // prefix and the rest a suffix; without "<>" the whole string is a suffix. For
                // example "L=<> mm" with a value of 12.5 gives "L=12.5 mm".
                return this.dimstyle(DimOverWrite.PostString).PostString;
            }
            set
            {
                if (this.PostString.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("PostString", value)) return;
                this.AddHistory("PostString", value);
                mCustomStyle.PostString = value;
                this.AddOverwriteValue(DimOverWrite.PostString);
                this.RaiseOnAfterModify("PostString");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the color of dimension lines and arrowheads.</para>
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("DimLineColor")]
        [GlobalizedDescription("Represents the color of dimension lines and arrowheads.")]
        [ScriptSerialize]
        public vdColor DimLineColor
		{
			get
			{
                // Pen color of dimension lines, arcs, leader lines and arrow inserts.
                return this.dimstyle(DimOverWrite.DimLineColor).DimLineColor;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("DimLineColor", value)) return;
                this.AddHistory("DimLineColor", value);
                mCustomStyle.DimLineColor.CopyFrom(value);
                this.AddOverwriteValue(DimOverWrite.DimLineColor);
                this.RaiseOnAfterModify("DimLineColor");
            }
		}

        /// <summary>
        /// <para>Gets or Sets a value representing if the angular dimention will represent an angle or length.</para>
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AngularType")]
        [GlobalizedDescription("Determines if an angular dimension will display angle or length.")]
        [ScriptSerialize]
        public VdConstDimAngularType AngularType
        {
            get
            {
                // Stored on the dimension itself, not in a style, so no overwrite bit is involved.
                return this.mAngularType;
            }
            set
            {
                // No equality check, so assigning the current value again still records history
                // and raises the modify events.
                if (!this.RaiseOnBeforeModify("AngularType", value)) return;
                this.AddHistory("AngularType", value);
                this.mAngularType = value;
                this.RaiseOnAfterModify("AngularType");
            }

        }

        /// <summary>
        /// <para>Gets or Sets a value that defines if the plane of the Dimension Text object is relative to the current view.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("DimTextAlignToView")]
        [GlobalizedDescription("Defines if the plane of the Dimension's Text object is relative to the current view")]
        [ScriptSerialize]
        public bool DimTextAlignToView
        {
            get
            {
                // Copied to the AlignToView of the generated text.
                return this.mDimTextAlignToView;
            }
            set
            {
                if (this.mDimTextAlignToView == value) return;
                if (!this.RaiseOnBeforeModify("DimTextAlignToView", value)) return;
                this.AddHistory("DimTextAlignToView", value);
                this.mDimTextAlignToView = value;
                this.RaiseOnAfterModify("DimTextAlignToView");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a value that represents the height of the object in output Device millimeters.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("DimTextAlignToViewSize")]
        [GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
        [ScriptSerialize]
        public int DimTextAlignToViewSize
        {
            get
            {
                // Copied to the AlignToViewSize of the generated text.
                return mDimTextAlignToViewSize;
            }
            set
            {
                if (this.mDimTextAlignToViewSize == value) return;
                if (!this.RaiseOnBeforeModify("DimTextAlignToViewSize", value)) return;
                this.AddHistory("DimTextAlignToViewSize", value);
                this.mDimTextAlignToViewSize = value;
                this.RaiseOnAfterModify("DimTextAlignToViewSize");
            }
        }
        /// <summary>
        /// <para>Gets or Sets a value that represents the vdDimension object's backgroundMask Setting.</para>
        /// </summary>

        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextBackGroundMask")]
        [GlobalizedDescription("Get/Set a boolean value that represents if the backgroundmask color will be used.")]
        [ScriptSerialize(false)]
        public bool TextBackGroundMask
        {
            get
            {
                // Read through dimstyleEx, so the BackGroundText bit of mOverwriteFlagEx decides
                // the source. The mask is applied to the generated text only when this is true and
                // the mask color is not null.
                return this.dimstyleEx(DimOverWriteEx.BackGroundText).TextBackGroundMask;
            }
            set
            {
                if (this.TextBackGroundMask == value) return;
                if (!this.RaiseOnBeforeModify("TextBackGroundMask", value)) return;
                this.AddHistory("TextBackGroundMask", value);
                mCustomStyle.TextBackGroundMask = value;
                this.AddOverwriteValueEx(DimOverWriteEx.BackGroundText);
                this.RaiseOnAfterModify("TextBackGroundMask");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a value that represents the vdDimension object's BackgroundMask Setting Color.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextBackGroundMaskColor")]
        [GlobalizedDescription("Get/Set the vdColor that will fill the box of the mtext.")]
        [ScriptSerialize("Empty")]
        public vdColor TextBackGroundMaskColor
        {
            get
            {
                return this.dimstyleEx(DimOverWriteEx.BackGroundTextColor).TextBackGroundMaskColor;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("TextBackGroundMaskColor", value)) return;
                this.AddHistory("TextBackGroundMaskColor", value);
                // When the custom style has no mask color, a fresh BkMask is stored on it so that
                // CopyFrom has a target.
                if (mCustomStyle.TextBackGroundMaskColor == null)
                    mCustomStyle.mTextBackGroundMask = new BkMask();
                mCustomStyle.TextBackGroundMaskColor.CopyFrom(value);
                this.AddOverwriteValueEx(DimOverWriteEx.BackGroundTextColor);
                this.RaiseOnAfterModify("TextBackGroundMaskColor");
            }
        }


        /// <summary>
        /// <para>Gets or Sets a value that represents the vdDimension object's backgroundMaskBorder Setting.</para>
        /// </summary>

        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextBackgroundMaskBorder")]
        [GlobalizedDescription("Get/Set a boolean value that represents if the BackgroundMaskBorder color will be used.")]
        [ScriptSerialize(false)]
        public bool TextBackgroundMaskBorder
        {
            get
            {
                // The border is applied only when this is true and the border color is not null.
                // Applying it also sets the mask offset.
                return this.dimstyleEx(DimOverWriteEx.TextBackgroundMaskBorder).TextBackgroundMaskBorder;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("TextBackgroundMaskBorder", value)) return;
                this.AddHistory("TextBackgroundMaskBorder", value);
                mCustomStyle.TextBackgroundMaskBorder = value;
                this.AddOverwriteValueEx(DimOverWriteEx.TextBackgroundMaskBorder);
                this.RaiseOnAfterModify("TextBackgroundMaskBorder");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a double value that represents the vdDimension object's backgroundMask Border width.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextBackGroundMaskBorderPenWidth")]
        [GlobalizedDescription("Get/Set the object's backgroundMaskBorder pen width in drawing units.")]
        [ScriptSerialize(VdConstLineWeight.LW_0)]
        public VdConstLineWeight TextBackGroundMaskBorderPenWidth
        {
            get
            {
                // Copied to the text's border pen width when the border is applied.
                return this.dimstyleEx(DimOverWriteEx.TextBackGroundMaskBorderPenWidth).TextBackGroundMaskBorderPenWidth;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("TextBackGroundMaskBorderPenWidth", value)) return;
                this.AddHistory("TextBackGroundMaskBorderPenWidth", value);
                mCustomStyle.TextBackGroundMaskBorderPenWidth = value;
                this.AddOverwriteValueEx(DimOverWriteEx.TextBackGroundMaskBorderPenWidth);
                this.RaiseOnAfterModify("TextBackGroundMaskBorderPenWidth");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a value that represents the vdDimension object's backgroundMaskBorder Setting Color.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextBackGroundMaskBorderColor")]
        [GlobalizedDescription("Get/Set the vdColor that the border of the Dimension's text will be drawn.")]
        [ScriptSerialize("Empty")]
        public vdColor TextBackGroundMaskBorderColor
        {
            get
            {
                return this.dimstyleEx(DimOverWriteEx.TextBackGroundMaskBorderColor).TextBackGroundMaskBorderColor;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("TextBackGroundMaskBorderColor", value)) return;
                this.AddHistory("TextBackGroundMaskBorderColor", value);
                // When the custom style has no border color, its whole mask object is replaced by
                // a fresh BkMask before the color is copied in.
                if (mCustomStyle.TextBackGroundMaskBorderColor == null)
                    mCustomStyle.mTextBackGroundMask = new BkMask();
                mCustomStyle.TextBackGroundMaskBorderColor.CopyFrom(value);
                this.AddOverwriteValueEx(DimOverWriteEx.TextBackGroundMaskBorderColor);
                this.RaiseOnAfterModify("TextBackGroundMaskBorderColor");
            }
        }

        /// <summary>
        /// <para>Gets or Sets a value that represents the vdDimension object's backgroundMask offset Setting.</para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextBackGroundMaskOffset")]
        [GlobalizedDescription("Get/Set the object's backgroundMask offset.")]
        [ScriptSerialize(0.0)]
        [Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        public double TextBackGroundMaskOffset
        {
            get
            {
                // Copied to the text's BackGroundMaskOffset when either the mask or the border is
                // applied.
                return this.dimstyleEx(DimOverWriteEx.TextBackGroundMaskOffset).TextBackGroundMaskOffset;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("TextBackGroundMaskOffset", value)) return;
                this.AddHistory("TextBackGroundMaskOffset", value);
                mCustomStyle.TextBackGroundMaskOffset = value;
                this.AddOverwriteValueEx(DimOverWriteEx.TextBackGroundMaskOffset);
                this.RaiseOnAfterModify("TextBackGroundMaskOffset");
            }
        }

        /// <summary>
		/// <para>
		/// Gets or Sets If the ExtLineFixedLength will be used or not.
		/// </para>
		/// </summary>
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("EnableExtLineFixedLength")]
		[GlobalizedDescription("Get/Set If the ExtLineFixedLength will be used or not.")]
        [ScriptSerialize]
		public bool EnableExtLineFixedLength
		{
            get
			{
                // Enables the fixed-length rule in CalculateAlignedEntities. Angular extension
                // lines do not use it.
                return this.dimstyleEx(DimOverWriteEx.EnableExtLineFixedLength).EnableExtLineFixedLength;
			}
			set
			{
                if (this.EnableExtLineFixedLength.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("EnableExtLineFixedLength", value)) return;
                this.AddHistory("EnableExtLineFixedLength", value);
                mCustomStyle.EnableExtLineFixedLength = value;
                this.AddOverwriteValueEx(DimOverWriteEx.EnableExtLineFixedLength);
                this.RaiseOnAfterModify("EnableExtLineFixedLength");
			}
		}

		/// <summary>
		/// <para>
		/// Gets or Sets a property that if is greater than 0 then ExtLineDist2 is ignored and this property is used to specify the length of the Extension Lines.
		/// </para>
		/// </summary>
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
		[GlobalizedCategory("Lines")]
		[GlobalizedDisplayName("ExtLineFixedLength")]
		[GlobalizedDescription("Get/Set the maximum length of the extension lines when EnableExtLineFixedLength is true.")]
        [ScriptSerialize]
		public double ExtLineFixedLength
		{
            get
			{
                // With the rule enabled, an extension line whose point lies farther than
                // ExtLineDist2 + ExtLineFixedLength from the dimension line starts
                // ExtLineFixedLength * ScaleFactor before the line. For example distance 10, gap
                // 0.5, fixed length 3 and scale 1 start it 3 units from the line.
                return this.dimstyleEx(DimOverWriteEx.ExtLineFixedLength).ExtLineFixedLength;
			}
			set
			{
                if (Globals.AreEqualLength(this.ExtLineFixedLength, value)) return;
                if (!this.RaiseOnBeforeModify("ExtLineFixedLength", value)) return;
                this.AddHistory("ExtLineFixedLength", value);
                mCustomStyle.ExtLineFixedLength = value;
                this.AddOverwriteValueEx(DimOverWriteEx.ExtLineFixedLength);
                this.RaiseOnAfterModify("ExtLineFixedLength");
			}
		}

        /// <summary>
        /// <para>
        /// Gets or Sets the way that Fractional texts will be displayed
        /// </para>
        /// </summary>
        [GlobalizedCategory("Text")]
        [GlobalizedDisplayName("FractionalType")]
        [GlobalizedDescription("Represents the way Fractional texts will be displayed.")]
        [ScriptSerialize]
        public FractionalTypeEnum FractionalType
        {
            get
            {
                // Chooses Diagonal, Horizontal or NotStacked handling of the fraction in
                // fractional and architectural text.
                return this.dimstyleEx(DimOverWriteEx.FractionalType).FractionalType;
            }
            set
            {
                if (this.FractionalType.Equals(value)) return;
                if (!this.RaiseOnBeforeModify("FractionalType", value)) return;
                this.AddHistory("FractionalType", value);
                mCustomStyle.FractionalType = value;
                this.AddOverwriteValueEx(DimOverWriteEx.FractionalType);
                this.RaiseOnAfterModify("FractionalType");
            }
        }

        /// <summary>
        /// <para>Gets or Sets the Linetype of the Dimension Line.</para>
        /// </summary>
        [TypeConverter(typeof(LineTypeConverterNoExpand))]
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("DimLineLineType")]
        [GlobalizedDescription("Get/Set the Linetype of the Dimension Line.")]
        public vdLineType  DimLineLineType
        {
            get
            {
                // Line type of dimension lines, leader lines and arcs. SetDocument replaces it
                // with a copy in this document's line types when it belongs to another document.
                return this.dimstyleEx(DimOverWriteEx.DimLineLineType).DimLineLineType;
            }
            set
            {
                if (this.DimLineLineType == value) return;
                if (!this.RaiseOnBeforeModify("DimLineLineType", value)) return;
                this.AddHistory("DimLineLineType", value);
                mCustomStyle.DimLineLineType = value;
                this.AddOverwriteValueEx(DimOverWriteEx.DimLineLineType);
                this.RaiseOnAfterModify("DimLineLineType");
            }
        }

          /// <summary>
        /// <para>Gets or Sets the Linetype of the Extension Line 1.</para>
        /// </summary>
        [TypeConverter(typeof(LineTypeConverterNoExpand))]
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineLineType1")]
        [GlobalizedDescription("Get/Set the Linetype of the Extension Line 1.")]
        public vdLineType ExtLineLineType1
        {
            get
            {
                // Line type of the first extension line, copied into this document by SetDocument
                // when needed.
                return this.dimstyleEx(DimOverWriteEx.ExtLineLineType1).ExtLineLineType1;
            }
            set
            {
                if (this.ExtLineLineType1 == value) return;
                if (!this.RaiseOnBeforeModify("ExtLineLineType1", value)) return;
                this.AddHistory("ExtLineLineType1", value);
                mCustomStyle.ExtLineLineType1 = value;
                this.AddOverwriteValueEx(DimOverWriteEx.ExtLineLineType1);
                this.RaiseOnAfterModify("ExtLineLineType1");
            }
        }

           /// <summary>
        /// <para>Gets or Sets the Linetype of the Extension Line 2.</para>
        /// </summary>
        [TypeConverter(typeof(LineTypeConverterNoExpand))]
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineLineType2")]
        [GlobalizedDescription("Get/Set the Linetype of the Extension Line 2.")]
        public vdLineType ExtLineLineType2
        {
            get
            {
                // Line type of the second extension line, copied into this document by SetDocument
                // when needed.
                return this.dimstyleEx(DimOverWriteEx.ExtLineLineType2).ExtLineLineType2;
            }
            set
            {
                if (this.ExtLineLineType2 == value) return;
                if (!this.RaiseOnBeforeModify("ExtLineLineType2", value)) return;
                this.AddHistory("ExtLineLineType2", value);
                mCustomStyle.ExtLineLineType2 = value;
                this.AddOverwriteValueEx(DimOverWriteEx.ExtLineLineType2);
                this.RaiseOnAfterModify("ExtLineLineType2");
            }
        }

        /// <summary>
        /// <para>Gets or Sets The LineWeight of the Dimension Line.</para>
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("DimLineLineWeight")]
        [GlobalizedDescription("Get/Set The LineWeight of the Dimension Line.")]
        [ScriptSerialize(VdConstLineWeight.LW_BYBLOCK)]
        public VdConstLineWeight DimLineLineWeight
        {
            get
            {
                // Line weight of dimension lines, leader lines and arcs.
                return this.dimstyleEx(DimOverWriteEx.DimLineLineWeight).DimLineLineWeight;
            }
            set
            {
                if (this.DimLineLineWeight == value) return;
                if (!this.RaiseOnBeforeModify("DimLineLineWeight", value)) return;
                this.AddHistory("DimLineLineWeight", value);
                mCustomStyle.DimLineLineWeight = value;
                this.AddOverwriteValueEx(DimOverWriteEx.DimLineLineWeight);
                this.RaiseOnAfterModify("DimLineLineWeight");
            }
        }

           /// <summary>
        /// <para>Gets or Sets The LineWeight of the Extension Line.</para>
        /// </summary>
        [GlobalizedCategory("Lines")]
        [GlobalizedDisplayName("ExtLineLineWeight")]
        [GlobalizedDescription("Get/Set The LineWeight of the Extension Line.")]
        [ScriptSerialize(VdConstLineWeight.LW_BYBLOCK)]
        public VdConstLineWeight ExtLineLineWeight
        {
            get
            {
                // Line weight shared by both extension lines.
                return this.dimstyleEx(DimOverWriteEx.ExtLineLineWeight).ExtLineLineWeight;
            }
            set
            {
                if (this.ExtLineLineWeight == value) return;
                if (!this.RaiseOnBeforeModify("ExtLineLineWeight", value)) return;
                this.AddHistory("ExtLineLineWeight", value);
                mCustomStyle.ExtLineLineWeight = value;
                this.AddOverwriteValueEx(DimOverWriteEx.ExtLineLineWeight);
                this.RaiseOnAfterModify("ExtLineLineWeight");
            }
        }
        #endregion

		#region IvdPrimary::Methods
        /// <see cref="IvdPrimary.GetTableDependecies"/>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            // The base pass runs first. When it has already found the searched object, or the
            // dimension is deleted, nothing more is added.
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (this.Deleted) return;
            // The style is reported before its own dependencies, and the figures come last.
            // Reading Entities here can trigger generation.
            args.AddItem(this.Style);
            if (this.Style != null)
            {
                this.Style.GetTableDependecies(args);
            }
            this.Entities.GetTableDependecies(args);
        }
        /// <see cref="IvdFigure.IntersectWith"/>
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            // A null partner gives false and leaves intPoints untouched.
            if (pEntity == null) return false;
			bool retValue = false;
            foreach (vdFigure fig in this.Entities)
            {
				// The call is placed before ||, so every figure is tested and adds its points even
				// after an earlier hit.
				retValue = fig.IntersectWith(pEntity,intersectOption,intPoints)||retValue;
			}
			return retValue;
		}

		/// <see cref="IvdPrimary.MatchProperties"/>
		public override void MatchProperties(vdPrimary _from,vdDocument thisdocument)
		{
            // Matching an object with itself is skipped.
            if (this == _from) return;
			base.MatchProperties(_from,thisdocument);
			vdDimension fromDim = _from as vdDimension;
			// When the source is not a vdDimension, only the base figure properties are matched.
			if (fromDim == null) return;
			// Geometry and text are copied through the public setters, so each one records history
			// and raises modify events.
			this.Oblique = fromDim.Oblique;
			this.DefPoint1 = fromDim.DefPoint1;
			this.DefPoint2 = fromDim.DefPoint2;
			this.TextPosition = fromDim.TextPosition;
			this.LinePosition = fromDim.LinePosition;
			this.dimText = fromDim.dimText;
			this.dimType = fromDim.dimType;
			this.UsingDefaultTextPosition = fromDim.UsingDefaultTextPosition;
			this.Rotation = fromDim.Rotation;
			this.DefPoint3 = fromDim.DefPoint3;
			this.DefPoint4 = fromDim.DefPoint4;
			this.ExtrusionVector = fromDim.ExtrusionVector;
			// A source in another document has its style inserted as a copy into this document's
			// DimStyles. Otherwise a non-null source style is shared, and a null source style
			// leaves the current one.
			if (this.Document != null && this.Document != fromDim.Document)
			{	
				this.Style = this.Document.DimStyles.InsertCopyOf(fromDim.Style);
			}
			else if(fromDim.Style != null)
			{
				this.Style = fromDim.Style;
			}
            // The custom style and both raw masks are copied together, because a mask only selects
            // values from its own custom style.
            this.mCustomStyle.MatchProperties(fromDim.mCustomStyle, thisdocument);
			this.mOverwriteFlag = fromDim.mOverwriteFlag;
            this.mOverwriteFlagEx = fromDim.mOverwriteFlagEx;
			this.mHorizontalRotation = fromDim.mHorizontalRotation;
            this.AngularType = fromDim.AngularType;
            this.LineForced = fromDim.LineForced;
            // The user block is cloned into thisdocument only when the source actually uses one.
            // Otherwise this dimension's user block field is left as it was.
            if (fromDim.UseUserBlock)
            {
                this.mUserBlock = fromDim.UserBlock.Clone(thisdocument) as vdBlock;
            }
            this.FractionalType = fromDim.FractionalType;
            // The reference object is shared only when PrimaryFlag equals 4.
            if (this.PrimaryFlag == 4)
            {
                this.ReferenceObj = fromDim.ReferenceObj;
            }
            this.DimTextAlignToView = fromDim.DimTextAlignToView;
            this.DimTextAlignToViewSize = fromDim.DimTextAlignToViewSize;
            this.AngularType = fromDim.AngularType;
		}

        /// <summary>
        /// excplicit resourse collection.SHOULDN'T CALL DIRECTLY
        /// </summary>
        public override void Dispose()
        {
            // After the base dispose, a dimension that still has an owner keeps its reference
            // handler; only an ownerless one detaches it.
            base.Dispose();
            if (this.Owner != null) return;
            this.Disconnect();
        }

		/// <see cref="IvdPrimary.GetGripPoints"/> 
		public override gPoints  GetGripPoints()
		{
			// Grip points are cached in mGipPoints, which is built once and reused until something
			// sets it back to null.
			if (this.mGipPoints != null) return  this.mGipPoints;
			this.mGipPoints = new gPoints ();
            // A handler of RaiseOnGetGripPoints can fill the list itself and suppress the default
            // points.
            if (this.RaiseOnGetGripPoints(this.mGipPoints))
                return this.mGipPoints;
			// The grip order is fixed, and MoveGripPointsAt depends on it: 0 is the text insertion
			// point, 1 LinePosition, 2 DefPoint1, then DefPoint3 and DefPoint4 for angular or
			// DefPoint2 for aligned and rotated. GetMtextPosition generates figures if needed.
			gPoint  p = this.GetMtextPosition();
			this.mGipPoints.Add(p);
			// Clones are stored, so the list does not hold the dimension's own point instances.
			this.mGipPoints.Add((gPoint )this.LinePosition.Clone());
			this.mGipPoints.Add((gPoint )this.DefPoint1.Clone());
			switch (this.dimType)
			{
				case VdConstDimType.dim_Angular:
					this.mGipPoints.Add((gPoint )this.DefPoint3.Clone());
					this.mGipPoints.Add((gPoint )this.DefPoint4.Clone());
					break;
				case VdConstDimType.dim_Aligned:
                case VdConstDimType.dim_Rotated:
					this.mGipPoints.Add((gPoint )this.DefPoint2.Clone());
					break;
			}					
			return this.mGipPoints;
		}
        /// <summary>
        /// Expected grip count per type, matching GetGripPoints: 3 for diameter and radial, 4 for
        /// aligned and rotated, 5 for angular.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            int res = 3;
            switch (this.dimType)
            {
                case VdConstDimType.dim_Angular:
                    ++res;
                    ++res;
                    break;
                case VdConstDimType.dim_Aligned:
                case VdConstDimType.dim_Rotated:
                    ++res;
                    break;
            }
            return res;
        }

        /// <see cref="IvdPrimary.MoveGripPointsAt(Int32Array,double,double,double)"/>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
		{
			// Nothing to do without indexes or with a zero offset.
			if (Indexes == null || Indexes.Count == 0  || (dx == 0 && dy ==0 && dz == 0)) return;
            // An event handler can take over the move entirely.
            if (this.RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;
            // A cached list whose size no longer fits the type, for example after dimType changed
            // from aligned to angular, is dropped and rebuilt.
            if (this.mGipPoints != null && this.mGipPoints.Count != this.GetValidGripPointsItems())
            {
                this.mGipPoints = null;
            }
            gPoints gps = this.GetGripPoints();
			// When every grip is selected the whole dimension moves, done as one translation
			// followed by Update.
			if (Indexes.Count == gps.Count)
			{
				Matrix mat = new Matrix();
				mat.TranslateMatrix(dx,dy,dz);
                this.Transformby(mat);
                this.Update();
				return;
			}
			// Set when grip 0 has already moved the line with the text, so grip 1 in the same call
			// is not applied a second time.
			bool s2Fixed = false;
			foreach  (int ind in Indexes)
			{
				switch(ind)
				{
					case 0:
                        // Dragging the text switches to a custom position. TextPosition is first
                        // set to the text's current world insertion point and then offset.
                        if (this.UsingDefaultTextPosition) this.UsingDefaultTextPosition = false;
						this.TextPosition = gps[0];					
						if (this.TextMovement == VdConstDimTextMovement.KeepDimLineWithText)
						{	
                            s2Fixed = true;
							// Diameter: the dimension is rotated in its ECS about the midpoint of
							// the diameter so the line turns toward the dragged text. For example,
							// midpoint (0,0), line end (5,0) and text dragged to (0,5) give a
							// rotation of PI/2.
							if (this.dimType == VdConstDimType.dim_Diameter)
							{
								Matrix mtOld = this.ECSMatrix.GetInvertion();
								gPoint pALP = mtOld.Transform(this.LinePosition);
								gPoint pADP1 = mtOld.Transform(this.DefPoint1);
								gPoint pAM = gPoint.MidPoint(pALP,pADP1);
								gPoint pAT = mtOld.Transform(this.TextPosition+new gPoint (dx,dy,dz));
								double aA = pAM.GetAngle(pAT) - pAM.GetAngle(pALP);
								Matrix r = new Matrix();
								r.TranslateMatrix(new gPoint ()-pAM);
								r.RotateZMatrix(aA);
								r.TranslateMatrix(pAM);
								// Combines the inverse ECS, the rotation r built from ECS
								// coordinates and the ECS, so the rotation acts on the world-space
								// points.
								this.Transformby(mtOld*(r*this.ECSMatrix));
								// The text is then placed at the dragged position, mapped back to
								// world coordinates.
								this.TextPosition = this.ECSMatrix.Transform(pAT);
							}
							else if (this.dimType == VdConstDimType.dim_Radial)
							{
								// Radial: the same rotation, but about DefPoint1, the center.
								Matrix mtOld = this.ECSMatrix.GetInvertion();
								gPoint pALP = mtOld.Transform(this.LinePosition);
								gPoint pADP1 = new gPoint(mtOld.Transform(this.DefPoint1));
								gPoint pAT = mtOld.Transform(this.TextPosition + new gPoint(dx,dy,dz));
								double aA = pADP1.GetAngle(pAT) - pADP1.GetAngle(pALP);
								Matrix r = new Matrix();
								r.TranslateMatrix(new gPoint ()-pADP1);
								r.RotateZMatrix(aA);
								r.TranslateMatrix(pADP1);
								this.Transformby(mtOld*(r*this.ECSMatrix));
								this.TextPosition = this.ECSMatrix.Transform(pAT);
							}
							else
							{
								// Other types translate the text and the line together, keeping
								// their offset.
								this.TextPosition = this.TextPosition+new gPoint (dx,dy,dz);
								this.LinePosition = this.LinePosition+new gPoint (dx,dy,dz);
							}
						}
						else
						{
							// Other movement styles move only the text.
							this.TextPosition = this.TextPosition+new gPoint (dx,dy,dz);

						}

						break;
					case 1:
                        // Grip 1 moves the dimension line. Diameter and radial types rotate about
                        // the midpoint or the center, as for the text; other types translate
                        // LinePosition.
                        if (!s2Fixed)
                        {
                            if (this.dimType == VdConstDimType.dim_Diameter)
                            {
                                Matrix mtOld = this.ECSMatrix.GetInvertion();
                                gPoint pALP = mtOld.Transform(this.LinePosition);
                                gPoint pADP1 = mtOld.Transform(this.DefPoint1);
                                gPoint pAM = gPoint.MidPoint(pALP, pADP1);
                                gPoint pAT = mtOld.Transform(this.LinePosition + new gPoint(dx, dy, dz));
                                double aA = pAM.GetAngle(pAT) - pAM.GetAngle(pALP);
                                Matrix r = new Matrix();
                                r.TranslateMatrix(new gPoint() - pAM);
                                r.RotateZMatrix(aA);
                                r.TranslateMatrix(pAM);
                                this.Transformby(mtOld * (r * this.ECSMatrix));
                            }
                            else if (this.dimType == VdConstDimType.dim_Radial)
                            {
                                Matrix mtOld = this.ECSMatrix.GetInvertion();
                                gPoint pALP = mtOld.Transform(this.LinePosition);
                                gPoint pADP1 = new gPoint(mtOld.Transform(this.DefPoint1));
                                gPoint pAT = mtOld.Transform(this.LinePosition + new gPoint(dx, dy, dz));
                                double aA = pADP1.GetAngle(pAT) - pADP1.GetAngle(pALP);
                                Matrix r = new Matrix();
                                r.TranslateMatrix(new gPoint() - pADP1);
                                r.RotateZMatrix(aA);
                                r.TranslateMatrix(pADP1);
                                this.Transformby(mtOld * (r * this.ECSMatrix));
                            }
                            else
                            {
                                this.LinePosition = this.LinePosition + new gPoint(dx, dy, dz);
                            }
                        }
						break;
					case 2:
						// Grip 2 on a diameter rotates the dimension about its midpoint toward the
						// dragged end.
						if (this.dimType == VdConstDimType.dim_Diameter)
						{
							Matrix mtOld = this.ECSMatrix.GetInvertion();
							gPoint pALP = mtOld.Transform(this.LinePosition);
							gPoint pADP1 =  mtOld.Transform(this.DefPoint1);
							gPoint pAM =  gPoint.MidPoint(pALP,pADP1);
							gPoint pAd2 = mtOld.Transform(this.DefPoint1+new gPoint (dx,dy,dz));
							double aA = pAM.GetAngle(pAd2)-pAM.GetAngle(pADP1);
							Matrix r = new Matrix();
							r.TranslateMatrix(new gPoint ()-pAM);
							r.RotateZMatrix(aA);
							r.TranslateMatrix(pAM);
							this.Transformby(mtOld*(r*this.ECSMatrix));
						}
                        else if (this.dimType == VdConstDimType.dim_Radial)
                        {
                            // Radial: moving the center moves the whole radius line with it.
                            this.DefPoint1 = this.DefPoint1 + new gPoint(dx, dy, dz);
                            this.LinePosition = this.LinePosition + new gPoint(dx, dy, dz);
                        }
						else 
						{
							this.DefPoint1 = this.DefPoint1+new gPoint (dx,dy,dz);
							// Moving a definition point by hand detaches the reference: Disconnect
							// removes the handler and clears mReferenceObj.
							this.Disconnect();
						}
						break;
					case 3:
                        // Grip 3 is DefPoint3 for angular dimensions and DefPoint2 otherwise,
                        // matching GetGripPoints.
                        if (this.dimType == VdConstDimType.dim_Angular)
                        {
                            this.DefPoint3 = this.DefPoint3 + new gPoint(dx, dy, dz);
                            this.Disconnect();
                        }
                        else
                        {
                            this.DefPoint2 = this.DefPoint2 + new gPoint(dx, dy, dz);
                            this.Disconnect();
                        }
						break;
					case 4:
						// Grip 4 exists only for angular dimensions.
						this.DefPoint4 = this.DefPoint4+new gPoint (dx,dy,dz);
						this.Disconnect();
						break;
				}								
			}
			// A single Update after all indexes clears the cached figures so they are rebuilt.
			this.Update();			
		}

        internal override bool SetDocument(vdDocument  document, bool isDocumentUnregister)
		{
			// Nothing is propagated when the base refuses the document.
			if (!base .SetDocument (document, isDocumentUnregister)) return false;
            // The generated figures, the user block and the custom style get the same document, so
            // they resolve the same tables.
            this.mEntities.SetUnRegisterDocument(document);
            if (this.mUserBlock != null)
                this.mUserBlock.SetDocument(document, isDocumentUnregister);
			this.mCustomStyle.SetUnRegisterDocument(document);
			// The colors are read through the getters, which may return the assigned style's color
			// objects.
			this.TextColor.SetDocument(document,isDocumentUnregister);
			this.DimLineColor.SetDocument(document,isDocumentUnregister);			
			this.ExtLineColor.SetDocument(document,isDocumentUnregister);	
			this.PenColor.SetDocument(document,isDocumentUnregister);
            // Line types that belong to another document are replaced by copies inserted into this
            // document. Assigning through these properties also sets their DimOverWriteEx bits.
            if (this.DimLineLineType != null && this.DimLineLineType.Document != this.Document)
            {
                this.DimLineLineType = this.Document.LineTypes.InsertCopyOf(this.DimLineLineType);
            }
            if (this.ExtLineLineType1 != null && this.ExtLineLineType1.Document != this.Document)
            {
                this.ExtLineLineType1 = this.Document.LineTypes.InsertCopyOf(this.ExtLineLineType1);
            }
            if (this.ExtLineLineType2 != null && this.ExtLineLineType2.Document != this.Document)
            {
                this.ExtLineLineType2 = this.Document.LineTypes.InsertCopyOf(this.ExtLineLineType2);
            }
			// The style copy is stored directly in mStyle, without the setter's history.
			if (mStyle != null && mStyle.Document != this.Document)
			{
				mStyle = this.Document.DimStyles.InsertCopyOf(this.mStyle);
			}
			// A dimension without a style gets the document's Standard style.
			if (this.mStyle == null && this.Document != null)
			{
				this.mStyle = this.Document.DimStyles.Standard;
			}
			if (this.IsDocumentRegister)
			{
				// Removing the handler before adding it keeps it attached at most once when
				// SetDocument runs repeatedly.
				this.OnAfterModifyObjectEx -= new vdDocument.AfterModifyObjectEventHandler(vdDimension_OnAfterModifyObjectEx);
				this.OnAfterModifyObjectEx += new vdDocument.AfterModifyObjectEventHandler(vdDimension_OnAfterModifyObjectEx);
			}
            // Reattaches the reference handler; Connect does nothing when it is already attached.
            this.Connect();
			return true;
		}

		/// <see cref="IvdPrimary.InitializeProperties"/>
		public override void InitializeProperties()
		{
			// Resets all definition data to origins and defaults through the fields, without
			// history.
			this.DefPoint1.CopyFrom(new MiviTro.Geometry.gPoint());
			this.DefPoint2.CopyFrom(new MiviTro.Geometry.gPoint());
            this.TextPosition.CopyFrom(new MiviTro.Geometry.gPoint());
			this.LinePosition.CopyFrom(new MiviTro.Geometry.gPoint());			
			this.mdimText = "";			
            this.mdimType = VdConstDimType.dim_Aligned;
			this.mUsingDefaultTextPosition = true;			
			this.mRotation = 0;
			this.DefPoint3.CopyFrom(new MiviTro.Geometry.gPoint());
            this.DefPoint4.CopyFrom(new MiviTro.Geometry.gPoint());
            // Clearing both masks together with the custom style makes every style-backed property
            // read the assigned style again.
            this.mCustomStyle.InitializeProperties();
            this.mOverwriteFlag = 0;
            this.mOverwriteFlagEx = 0;
            this.ExtrusionVector.CopyFrom(new MiviTro.Geometry.Vector());
            this.mEntities.InternalSetOwner(this);
            // HorizontalRotation is reset to 0, not to the -1000 marker, so the getter returns 0
            // rather than the ECS direction.
            this.mHorizontalRotation = 0;
            this.mAngularType = VdConstDimAngularType.Angle;
			base .InitializeProperties ();
		}

        /// <see cref="IvdObject.InternalSetOwner"/>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            // The owner is set on the base first, then passed on to the children.
            base.InternalSetOwner(owner);
            // Children are owned by this dimension while it has an owner, and by nothing once it
            // is detached.
            vdBaseObject ownerobj = owner == null ? null : this;
            this.mEntities.InternalSetOwner(ownerobj);
            this.mCustomStyle.InternalSetOwner(ownerobj);
            if (this.mUserBlock != null) this.mUserBlock.InternalSetOwner(ownerobj);
            // Losing the owner also detaches the reference handler.
            if (owner == null)
            {
                this.Disconnect();
            }
        }

        /// <see cref="IvdPrimary.InternalsetDocumentDefaults"/>
        internal override bool InternalsetDocumentDefaults()
        {
            // Stops when the base reports failure.
            if (!base.InternalsetDocumentDefaults()) return false;
            // Uses the document's active dimstyle, and Standard when there is none.
            this.mStyle = this.Document.ActiveDimStyle;
            if (this.mStyle == null) this.mStyle = this.Document.DimStyles.Standard;
            this.mCustomStyle.InternalsetDocumentDefaults();
            return true;
        }
        /// <see cref="IvdPrimary.ToString"/>
        public override string ToString()
        {
            // Looks up the localized type name and appends the generated text, which measures the
            // current geometry.
            return GlobalizedDictionary.Dictionary[this.GetType().Name]+" "+this.GetdimDefaultText();
        }
        private void AddOverwriteValue(DimOverWrite val)
        {
            // The XOR followed by OR leaves the bit set whatever its earlier state and leaves all
            // other bits untouched. For example, mask 6 with ArrowSize (2) stays 6, and mask 4
            // becomes 6.
            this.mOverwriteFlag ^= (int)val;
            this.mOverwriteFlag |= (int)val;
        }
        /// <summary>
        /// Checks if the vdDimension has an overwrite value on.
        /// </summary>
        public bool HasOverwritevalue(DimOverWrite value)
        {
            // All bits of value must be set. For a combined value such as ArrowSize|TextHeight
            // (6), a mask holding only 2 gives false.
            return ((this.mOverwriteFlag & (int)value) == (int)value);
        }
        private vdDimstyle dimstyle(DimOverWrite value)
		{
            // Picks the source for one property: mCustomStyle when no style is assigned or that
            // property's bit is set, otherwise the assigned style.
            if (mStyle == null || this.HasOverwritevalue(value))
			{
                return mCustomStyle;
			}
			return mStyle;
		}

        private void AddOverwriteValueEx(DimOverWriteEx val)
        {
            // Same set-the-bit effect as AddOverwriteValue, applied to mOverwriteFlagEx.
            this.mOverwriteFlagEx ^= (int)val;
            this.mOverwriteFlagEx |= (int)val;
        }
        /// <summary>
        /// Checks if the vdDimension has an overwrite value on.
        /// </summary>
        public bool HasOverwritevalueEx(DimOverWriteEx value)
        {
            // Same all-bits test, applied to mOverwriteFlagEx.
            return ((this.mOverwriteFlagEx & (int)value) == (int)value);
        }
        private vdDimstyle dimstyleEx(DimOverWriteEx value)
        {
            // Counterpart of dimstyle for the Ex mask.
            if (mStyle == null || this.HasOverwritevalueEx(value))
            {
                return mCustomStyle;
            }
            return mStyle;
        }
        /// <summary>
        /// Returns the text that the dimension will display.
        /// </summary>
        public string GetFormattedText()
        {
            // Same result as GetdimDefaultText: the user text with "<>" filled in, or the
            // formatted measurement.
            return this.GetdimDefaultText();
        }
        /// <see cref="IvdPrimary.Update"/>
        public override void Update()
        {
            // Empties the generated figures so the next Entities read rebuilds them. A user block
            // in use only has its entities updated.
            base.Update();
            this.mEntities.RemoveAll();
            if (this.UseUserBlock)
            {
                this.mUserBlock.Entities.Update();
            }
        }
        private double GetdimLength()
        {
            // All points are taken into the ECS first, so the 2D measurements work in the
            // dimension's plane.
            Matrix ecs = this.ECSMatrix.GetInvertion();
            gPoint dp1 = ecs.Transform(this.DefPoint1);
            gPoint dp2 = ecs.Transform(this.DefPoint2);
            gPoint dp3 = ecs.Transform(this.DefPoint3);
            gPoint dp4 = ecs.Transform(this.DefPoint4);
            gPoint tp = ecs.Transform(this.TextPosition);
            gPoint lp = ecs.Transform(this.LinePosition);
            gPoint pnt1 = new gPoint();
            gPoint pnt2 = new gPoint();
            gPoint pnt3 = new gPoint();
            gPoint pnt4 = new gPoint();
            double retValue = 0;
            double rot = this.Rotation;
            switch (this.dimType)
            {
                case VdConstDimType.dim_Aligned:
                    // Aligned: straight 3D distance between the two definition points.
                    retValue = dp1.Distance3D(dp2);
                    break;
                case VdConstDimType.dim_Rotated:
                    // Rotated: lines through DefPoint1 and DefPoint2 in direction Rotation + PI/2
                    // are intersected with the line through LinePosition in direction Rotation,
                    // and the distance between the two feet is the length. For example Rotation 0,
                    // DefPoint1 (0,0), DefPoint2 (3,4) and LinePosition (0,6) give feet (0,6) and
                    // (3,6), so the length is 3.
                    pnt2 = gPoint.Polar(dp1, rot + (Math.PI / 2), 1.0);
                    pnt4 = gPoint.Polar(lp, rot, 1.0);
                    // When the first intersection does not return 1, the length stays 0.
                    if (Globals.IntersectionLL2D(dp1, pnt2, lp, pnt4, pnt4) == 1)
                    {
                        pnt3 = gPoint.Polar(dp2, rot + (Math.PI / 2), 1.0);
                        pnt2 = gPoint.Polar(lp, rot, 1.0);
                        // When the second intersection returns 0, the second foot is set to the
                        // first, which gives 0.
                        if (Globals.IntersectionLL2D(lp, pnt2, dp2, pnt3, pnt2) == 0)
                        {
                            pnt2.CopyFrom(pnt4);
                        }
                        retValue = pnt4.Distance2D(pnt2);
                    }
                    break;
                case VdConstDimType.dim_Diameter:
                case VdConstDimType.dim_Radial:
                    // Diameter and radial: distance from DefPoint1 to LinePosition.
                    retValue = dp1.Distance3D(lp);
                    break;
                case VdConstDimType.dim_Angular:
                    pnt1.CopyFrom(dp1);
                    pnt2.CopyFrom(dp3);
                    pnt4.CopyFrom(dp4);
                    // Angular: the arms are swapped when the sweep from DefPoint3 to DefPoint4
                    // does not contain LinePosition, so the measured sector is the one the line
                    // passes through.
                    if (!(Globals.IncludedAngle(dp3, dp1, dp4) >= Globals.IncludedAngle(dp3, dp1, lp)))
                    {
                        pnt2.CopyFrom(dp4);
                        pnt4.CopyFrom(dp3);
                    }
                    // Angle from the first arm to the second, normalized with FixAngle.
                    retValue = Globals.GetAngle(pnt1, pnt4) - Globals.GetAngle(pnt1, pnt2);
                    retValue = Globals.FixAngle(retValue);
                    // Length mode multiplies by the arm radius to give arc length: a 90 degree
                    // sweep at radius 2 yields about 3.14. Angle mode converts to degrees and
                    // yields 90.
                    if (this.AngularType == VdConstDimAngularType.Length)
                    {
                        double r = (pnt1.Distance3D(pnt2));
                        retValue = retValue * r;
                    }
                    else
                    {
                        retValue = Globals.RadiansToDegrees(retValue);
                    }
                    break;
            }
            return retValue;
        }
		
        private LUnits LinearUnits
        {
            get
            {
                // Created fresh on every read from the effective DimLunit, DecimalPrecision and
                // DimZin, so overrides are always reflected.
                return new LUnits(this.DimLunit,this.DecimalPrecision,this.DimZin);                
            }
        }
        private AUnits AngularUnits
        {
            get
            {
                // Built on every read from the effective DimAunit, DimAdec and DimaZin.
                return new AUnits(this.DimAunit,this.DimAdec,this.DimaZin);
            }
        }

		/// <summary>
		/// Returns the default text of the dimension built from its dimText.
		/// </summary>
		public string GetdimDefaultText()
		{
			// Uses the stored dimText. The result also passes through the document's
			// RaiseGetDimensionText hook.
			return GetdimDefaultText(this.dimText);
		}

        /// <summary>
        /// Gets the text that the Dimension displays.
        /// </summary>
        public string GetDisplayedText()
        {
            // When any user block is set, even an empty or deleted one, the text comes from the
            // block: the first vdText inside the lines of a vdMText, or the first plain vdText,
            // scanning in entity order. The result is null when the block has neither.
            if (this.UserBlock != null)
            {
                foreach (vdFigure fig in this.UserBlock.Entities)
                {
                    vdMText mtxt = fig as vdMText;
                    if (mtxt != null)
                    {
                        foreach (vdArray<vdFigure> line in mtxt.GetLines())
                        {
                            foreach (vdFigure fig2 in line)
                            {
                                vdText txt = fig2 as vdText;
                                if (txt != null)
                                    return txt.TextString;
                            }
                        }
                    }
                    vdText ntxt = fig as vdText;
                    if (ntxt != null)
                        return ntxt.TextString;
                }
            }
            else
            {
                // Without a user block, the generated text is returned.
                return this.GetdimDefaultText(this.dimText);
            }
            return null;
        }

		/// <summary>
		/// Builds the display string from strin. An empty or "&lt;&gt;" input produces the
		/// formatted measurement with units, tolerance, fraction stacking, diameter or radial
		/// symbol and PostString. Any other input is kept, with each "&lt;&gt;" replaced by that
		/// formatted measurement.
		/// </summary>
		private string GetdimDefaultText(string strin)
		{
			string formattedText = strin;
            // Measured from the geometry every time; a stored Measurement is not used here.
            double m = GetdimLength();
			// Angular values are already degrees or arc length and are not scaled.
			if (this.dimType != VdConstDimType.dim_Angular ) m *= LinearScaleFactor;
			if (formattedText == "" || formattedText == "<>")
			{
				string preString = "";
				string postString = "";
				string postTemplate = this.PostString;
				// Splits PostString at its first "<>": for "L=<> mm", preString is "L=" and
				// postString is " mm".
				int valueMarkerIndex = postTemplate.IndexOf("<>");
				if (valueMarkerIndex == -1) 
				{
					postString = postTemplate;
				}
				else
				{
					preString = postTemplate.Substring(0,valueMarkerIndex);
					postString = postTemplate.Substring(valueMarkerIndex+2);
				}
				
				if (this.dimType == VdConstDimType.dim_Angular)
				{
					if (this.AngularType == VdConstDimAngularType.Angle)
					{
						// m holds degrees, so it is converted back to radians for AUnits.
						formattedText = AngularUnits.FormatAngle(Globals.DegreesToRadians(m));				
						if (this.DimTol) 
						{
                            // The upper tolerance is converted through AUnits.AsRadians before it
                            // is formatted as an angle.
                            string sTp = AngularUnits.FormatAngle(AngularUnits.AsRadians(this.DimTp));
							// Different limits build a stacked pair at half height: the upper
							// value, with + when positive, then ^, then the lower value, written
							// with + and its absolute value when negative and with - otherwise.
							if (this.DimTm != this.DimTp)
							{
								formattedText += "{\\A0;\\H0.5x;\\S";
								if (this.DimTp > 0) formattedText+="+";
                                formattedText += sTp;
								formattedText += "^";
                                string sTm = AngularUnits.FormatAngle(AngularUnits.AsRadians(this.DimTm));
								if (this.DimTm < 0)
								{
									formattedText += "+";
                                    sTm = AngularUnits.FormatAngle(AngularUnits.AsRadians(this.DimTm) * -1);
								}
								else
								{
									formattedText += "-";
								}
                                formattedText += sTm;
								formattedText += ";}";
							}
							else
							{
								// Equal limits write a single ± value at 0.9 height, using the
								// absolute value of DimTp.
								formattedText += "{\\A1;\\H0.9x;";
								formattedText+="±";
                                if (this.DimTp < 0)
								{
                                    sTp = AngularUnits.FormatAngle(AngularUnits.AsRadians(this.DimTp) * -1);
								}
                                formattedText += sTp;
								formattedText+="}";
							}
						}
					}
					else
					{
                        // Angular in Length mode formats the arc length with linear units.
                        formattedText = this.LinearUnits.FormatLength(m);
						if (this.DimTol) 
						{
                            string sTp = this.LinearUnits.FormatLength(this.DimTp);
							if (this.DimTm != this.DimTp)
							{
								formattedText += "{\\A0;\\H0.5x;\\S";
								if (this.DimTp > 0) formattedText+="+";
                                formattedText += sTp;
								formattedText += "^";
                                string sTm = this.LinearUnits.FormatLength(this.DimTm);
								if (this.DimTm < 0)
								{
									formattedText += "+";
                                    sTm = this.LinearUnits.FormatLength(this.DimTm * -1);
								}
								else
								{
									formattedText += "-";
								}
                                formattedText += sTm;
								formattedText += ";}";
							}
							else
							{
								formattedText += "{\\A1;\\H0.9x;";
								formattedText+="±";
                                if (this.DimTp < 0)
								{
                                    sTp = this.LinearUnits.FormatLength(this.DimTp * -1);
								}
                                formattedText += sTp;
								formattedText+="}";
							}
						}
					}
				}
				else
				{
                    // Linear, diameter and radial values; m already includes LinearScaleFactor.
                    formattedText = this.LinearUnits.FormatLength(m);
                    // Fraction handling runs only for fractional and architectural units, and
                    // works from the first space in the formatted text.
                    if (this.LinearUnits.UType == LUnits.LUnitType.lu_Fractional ||
                        this.LinearUnits.UType == LUnits.LUnitType.lu_Architectural
                        )
                    {
                        switch (this.FractionalType)
                        { 
                            // Diagonal: when the first space is followed by a double quote, the
                            // space is removed; otherwise \S is inserted at the space to stack the
                            // fraction. In both cases \A1; is put in front, quotes are stripped
                            // for fractional units and / becomes #. For a value formatted as 1 1/2
                            // the result is \A1;1\S 1#2;.
                            case FractionalTypeEnum.Diagonal:
                                int bb = formattedText.IndexOf(' ');
                                if (bb != -1)
                                {
                                    if (formattedText.Length > bb + 1 && formattedText[bb + 1] == '\"')
                                    {
                                        formattedText = formattedText.Remove(bb, 1);
                                        formattedText = "\\A1;" + formattedText;
                                        if (this.LinearUnits.UType == LUnits.LUnitType.lu_Fractional)
                                            formattedText = formattedText.Replace("\"", "");
                                        formattedText = formattedText.Replace("/", "#");
                                    }
                                    else
                                    {
                                        formattedText = formattedText.Insert(bb, "\\S");
                                        formattedText = "\\A1;" + formattedText;
                                        if (this.LinearUnits.UType == LUnits.LUnitType.lu_Fractional)
                                            formattedText = formattedText.Replace("\"", "");
                                        formattedText = formattedText.Replace("/", "#");
                                        formattedText += ";";
                                    }
                                }
                                break;
                            // Horizontal: the same steps, but / is kept, and the closing ; goes
                            // before a trailing quote when there is one. A value of 1 1/2 becomes
                            // \A1;1\S 1/2;.
                            case FractionalTypeEnum.Horizontal:
                                int cc = formattedText.IndexOf(' ');
                                if (cc != -1)
                                {
                                    if (formattedText.Length > cc + 1 && formattedText[cc + 1] == '\"')
                                    {
                                        formattedText = formattedText.Remove(cc, 1);
                                        formattedText = "\\A1;" + formattedText;
                                        if (this.LinearUnits.UType == LUnits.LUnitType.lu_Fractional)
                                            formattedText = formattedText.Replace("\"", "");
                                    }
                                    else
                                    {
                                        formattedText = formattedText.Insert(cc, "\\S");
                                        formattedText = "\\A1;" + formattedText;
                                        if (this.LinearUnits.UType == LUnits.LUnitType.lu_Fractional)
                                            formattedText = formattedText.Replace("\"", "");
                                        if (formattedText[formattedText.Length - 1] == '\"')
                                            formattedText = formattedText.Insert(formattedText.Length - 1, ";");
                                        else
                                            formattedText += ";";
                                    }
                                }
                                break;
                            // NotStacked only removes a space that comes before a quote and adds
                            // the \A1; prefix; no \S is inserted.
                            case FractionalTypeEnum.NotStacked:
                                int aa = formattedText.IndexOf(' ');
                                if (aa != -1)
                                {
                                    if (formattedText.Length > aa + 1 && formattedText[aa + 1] == '\"')
                                    {
                                        formattedText = formattedText.Remove(aa, 1);
                                    }
                                }
                                formattedText = "\\A1;" + formattedText;
                                if (this.LinearUnits.UType == LUnits.LUnitType.lu_Fractional)
                                    formattedText = formattedText.Replace("\"", "");
                                break;
                        }                       
                        
                    }
					// Tolerance for linear values, with the same layout as the angular branch.
					if (this.DimTol) 
					{
                        string sTp = this.LinearUnits.FormatLength(this.DimTp);
						if (this.DimTm != this.DimTp)
						{
							formattedText += "{\\A0;\\H0.5x;\\S";
							if (this.DimTp > 0) formattedText+="+";
                            formattedText += sTp;
							formattedText += "^";
                            string sTm = this.LinearUnits.FormatLength(this.DimTm);
							if (this.DimTm < 0)
							{
								formattedText += "+";
                                sTm = this.LinearUnits.FormatLength(this.DimTm * -1);
							}
							else
							{
								formattedText += "-";
							}
                            formattedText += sTm;
							formattedText += ";}";
						}
						else
						{
							formattedText += "{\\A1;\\H0.9x;";
							formattedText+="±";
                            if (this.DimTp < 0)
							{
                                sTp = this.LinearUnits.FormatLength(this.DimTp * -1);
							}
                            formattedText += sTp;
							formattedText+="}";
						}
					}
					
					// The diameter or radial symbol comes from the assigned style, or from the
					// dimension's own style when none is assigned, and is placed before the value
					// and tolerance.
					if (this.dimType == VdConstDimType.dim_Diameter)
					{
						formattedText = (Style != null ? Style : mCustomStyle).DiameterSymbol+formattedText;
					}
					else if (this.dimType == VdConstDimType.dim_Radial)
					{
						formattedText = (Style != null ? Style : mCustomStyle).RadialSymbol+formattedText;
					}
				}
				// The PostString prefix and suffix wrap everything, including the symbol and the
				// tolerance.
				formattedText = preString+formattedText+postString;
			}
			else
			{
				// User text: the default text is generated from an empty input and put in place of
				// every "<>", and the first \X becomes \P. For example "W <>" with a value of
				// 12.50 gives "W 12.50".
				string prev = "";
				// This recursive call passes its own result through RaiseGetDimensionText before
				// the outer call does.
				prev = GetdimDefaultText(prev);
				int index = formattedText.IndexOf("\\X");
				if (index >= 0)
				{
					formattedText = formattedText.Substring(0,index)+"\\P"+formattedText.Substring(index+2);
				}
				formattedText = formattedText.Replace("<>",prev);
			}
            // Without a document no hook runs; otherwise a handler can rewrite the text through
            // the ref argument.
            if (this.Document != null)
            {
                this.Document.RaiseGetDimensionText(this,ref formattedText);           
            }
            return formattedText;
		}
				
		/// <summary>
		/// Returns the insertion point of the dimension's text in world coordinates.
		/// </summary>
		public MiviTro.Geometry.gPoint GetMtextPosition()
		{
            // Reading Entities generates figures if needed. The first vdMText found supplies the
            // point, taken from ECS to world coordinates.
            foreach (vdFigure fig in this.Entities)
            {
				if (fig is vdMText)
				{
				    return this.ECSMatrix.Transform(((vdMText)fig).InsertionPoint.Clone() as gPoint);
				}
			}
			// With no text figure, for example under a user block without text, the origin is
			// returned.
			return new gPoint ();
		}

		private void AddEntityWithDefaults(vdFigure obj)
		{	
            // The figure is added first, then matched to the dimension's own properties, then
            // forced to ByBlock color, weight and line type so it draws with the dimension's
            // settings. Callers set specific colors, line types and weights after this call,
            // because this call would overwrite them.
            mEntities.AddItem(obj);
			obj.MatchProperties(this,null);
			obj.PenColor.ByBlock = true;
			obj.LineWeight = VdConstLineWeight.LW_BYBLOCK;
			// The ByBlock line type comes from the document's table, so without a document the
			// matched line type stays.
			if (this.Document != null)
			{
				obj.LineType = this.Document.LineTypes.ByBlock;
			}
		}

		private double GetFinalTextHeight()
		{		
            // Callers multiply this by ScaleFactor.
            return this.TextHeight;
		}
		
		private gPoints getMtextBoxPts(vdMText text)
		{			
			Box box = text.TextBox;
            box = new Box();
            // The box is the union of the bounding boxes of the text's line figures, in the text's
            // local coordinates.
            foreach (vdArray<vdFigure> line in text.GetLines())
            {
                foreach (vdFigure fig in line)
                {
                    box.AddBox(fig.BoundingBox);
                }
            }
			// No visible text means no box, and the intersection helpers then report no crossing.
			if (box.IsEmpty) return null;
			// The box is widened left and right by TextDist * ScaleFactor, and top and bottom only
			// for horizontal text, so lines stop short of the text by that gap.
			box.Min.x -= this.TextDist * this.ScaleFactor;
			box.Max.x += this.TextDist * this.ScaleFactor;
            if (this.TextHorRotation == VdConstDimTextHorRot.DIMTEXT_HORIZONTAL)
            {
                box.Min.y -= this.TextDist * this.ScaleFactor;
                box.Max.y += this.TextDist * this.ScaleFactor;
            }
			gPoints retValue = new gPoints ();
			// The points are taken to world space with the text's ECS. IntersRectLine and
			// IntersRectArc require exactly five points and treat consecutive pairs as the four
			// edges.
			retValue.AddRange(box);
			text.ECSMatrix.Transform(retValue);
			return	retValue;
		}

		/// <summary>
		/// Generates figures for the aligned, rotated, diameter and radial types, with all inputs
		/// in ECS coordinates. _DefPoint1 and _DefPoint2 are the ends of the measured segment (for
		/// rotated, the feet on the rotated line), while the original points are where the
		/// extension lines start.
		/// </summary>
		private void CalculateAlignedEntities(gPoint _DefPoint1, gPoint _DefPoint2, gPoint _originalDefPoint1, gPoint _originalDefPoint2, gPoint _TextPosition, gPoint _LinePosition)
		{			
			vdLine ret_Line = null;
			Matrix ecsTransformMatrix = new Matrix();			

			// angleBase is the direction of the measured segment. An aligned dimension with
			// coincident points uses Rotation instead, so the frame is still defined.
			double angleBase = Globals.GetAngle(_DefPoint1, _DefPoint2);
			if (this.dimType == VdConstDimType.dim_Aligned && _DefPoint1.AreEqual(_DefPoint2))
			{
                angleBase = this.Rotation;
			}

            //Get the result of the transformation plus rotation required to get the new DefPoints[2](UCS) to allign with dimTextAngle
            ecsTransformMatrix.TranslateMatrix(-_DefPoint1.x, -_DefPoint1.y, -_DefPoint1.z);
            // Together these steps put _DefPoint1 at the origin and _DefPoint2 on the positive X
            // axis, so offsets from the line become plain Y values.
            ecsTransformMatrix.RotateZMatrix(-angleBase);
            //Apply the transformation to the DefPoints[2] (UCS) Coordinates	
            gPoint defPoint1 = ecsTransformMatrix.Transform(_DefPoint1);
            gPoint defPoint2 = ecsTransformMatrix.Transform(_DefPoint2);
            gPoint linePosition = ecsTransformMatrix.Transform(_LinePosition);
            gPoint oDefPoint1 = ecsTransformMatrix.Transform(_originalDefPoint1);
            gPoint oDefPoint2 = ecsTransformMatrix.Transform(_originalDefPoint2);
            gPoint textPosition = ecsTransformMatrix.Transform(_TextPosition);

			// Calculate the length of the dimension line
            double dimLength = linePosition.y - defPoint1.y;
			// apply ext-line1 to dimension line
			gPoint masterP1 = new gPoint (defPoint1);
			// The dimension line is the measured segment shifted by the Y offset of LinePosition.
			// For example DefPoint1 (0,0), DefPoint2 (10,0) and LinePosition (4,3) give
			// dimension-line ends (0,3) and (10,3).
			masterP1.y += dimLength;
			// apply ext-line2 to dimension line
			gPoint masterP2 = new gPoint (defPoint2);
			masterP2.y += dimLength;

			// +1 when the dimension line lies above an original point and -1 when below, so each
			// extension line grows toward the line and past it on either side.
			double orientation1 = 1;
			double orientation2 = 1;

			if (linePosition.y - oDefPoint1.y < 0) orientation1 = -1;
			if (linePosition.y - oDefPoint2.y < 0) orientation2 = -1;

			gPoint extLine1Point1 = new gPoint();
            // Fixed-length rule: if the distance from the original point to the line, less
            // ExtLineDist2, exceeds ExtLineFixedLength, the extension line starts
            // ExtLineFixedLength * ScaleFactor before the line. Otherwise it starts ExtLineDist2 *
            // ScaleFactor away from the original point.
            if (this.EnableExtLineFixedLength &&
                Math.Abs(oDefPoint1.y - masterP1.y) - this.ExtLineDist2 > this.ExtLineFixedLength)
            {
                extLine1Point1 = new gPoint(oDefPoint1.x, masterP1.y - this.ExtLineFixedLength * orientation1 * this.ScaleFactor, oDefPoint1.z);
            }
            else
            {
                extLine1Point1 = new gPoint(oDefPoint1.x, oDefPoint1.y + this.ExtLineDist2 * orientation1 * this.ScaleFactor, oDefPoint1.z);
            }
			// The extension line ends ExtLineDist1 * ScaleFactor beyond the dimension line.
			gPoint extLine1Point2 = new gPoint (masterP1.x,masterP1.y+this.ExtLineDist1*orientation1*this.ScaleFactor, masterP1.z);

			gPoint extLine2Point1 = new gPoint(); 
            // Second extension line, with the same rules and its own orientation.
            if (this.EnableExtLineFixedLength &&
                Math.Abs(oDefPoint2.y - masterP2.y) - this.ExtLineDist2 > this.ExtLineFixedLength)
            {
                extLine2Point1 = new gPoint(oDefPoint2.x, masterP2.y - this.ExtLineFixedLength * orientation2 * this.ScaleFactor, oDefPoint2.z);
            }
            else
            {
                extLine2Point1 = new gPoint(oDefPoint2.x, oDefPoint2.y + this.ExtLineDist2 * orientation2 * this.ScaleFactor, oDefPoint2.z); 
            }
		    gPoint extLine2Point2 = new gPoint (masterP2.x,masterP2.y+this.ExtLineDist1*orientation2*this.ScaleFactor, masterP2.z);

			//STEP 4
			double tRotation = 0;
            
		    // dimRotation is the line direction combined with HorizontalRotation. Between 90 and
		    // 270 degrees the text is turned by PI so it does not read upside down. For example
		    // angleBase PI with HorizontalRotation 0 gives PI, so the text ends at 2*PI.
		    double dimRotation = Globals.FixAngle(angleBase - (Math.PI*2 - this.HorizontalRotation));
		    if (dimRotation > Math.PI/2 && dimRotation <= 1.5 * Math.PI)
		    {
			    tRotation = Math.PI;
		    }				
            // Horizontal text cancels the line angle: text.Rotation, which is tRotation +
            // angleBase, becomes -HorizontalRotation.
            if (this.TextHorRotation == VdConstDimTextHorRot.DIMTEXT_HORIZONTAL)
            {
                tRotation = -(angleBase + this.HorizontalRotation);              
            }

			//Required Text Position
			VdConstVerJust verJust = VdConstVerJust.VdTextVerCen;
			// positionFixed records that the text gap has already been applied, so the leader code
			// below does not lift the text a second time.
			bool positionFixed = false;
			if (this.UsingDefaultTextPosition)
			{
				// Default placement is the middle of the dimension line.
				textPosition = gPoint.MidPoint(masterP1,masterP2);
			}
			bool freeTextPosition = false;
			// With KeepDimLineWithText, a custom position is projected onto the dimension line,
			// and freeTextPosition marks that the projection happened.
			if (!UsingDefaultTextPosition && this.TextMovement == VdConstDimTextMovement.KeepDimLineWithText)
			{
				gPoint intPoint = Globals.LineNearestTo(masterP1,masterP2,textPosition,false);
				if (intPoint != null)
				{
					freeTextPosition = true;
					textPosition = intPoint;
				}				
			}			
	
			// Above: bottom-justified text lifted by TextDist * ScaleFactor, but only for default
			// or projected positions; an unprojected custom position is used as given.
			if (this.TextVerJust == VdConstDimTextVerJust.DIMTEXT_ABOVE)
			{
				verJust = VdConstVerJust.VdTextVerBottom;
				if (this.UsingDefaultTextPosition || (freeTextPosition)) 
				{
					positionFixed = true;
					textPosition = gPoint.Polar(textPosition,tRotation+Math.PI/2,this.TextDist*this.ScaleFactor);
				}
			}
			else if (this.TextVerJust == VdConstDimTextVerJust.DIMTEXT_BELOW)
			{
				// Below: top-justified text moved down by the same gap.
				verJust = VdConstVerJust.VdTextVerTop;
				if (this.UsingDefaultTextPosition || (freeTextPosition))
				{
					positionFixed = true;
					textPosition = gPoint.Polar(textPosition,tRotation-Math.PI/2,this.TextDist*this.ScaleFactor);
				}
			}
			else if (this.TextVerJust == VdConstDimTextVerJust.DIMTEXT_ALIGN_LEFT)
			{
                // Align-left places the text below for line angles in (90,135] or (270,315]
                // degrees and above otherwise.
                if (this.UsingDefaultTextPosition || (freeTextPosition))
                {
                    positionFixed = true;
                }
                if ((Math.Abs(angleBase) > Globals.DegreesToRadians(270.0) && Math.Abs(angleBase) <= Globals.DegreesToRadians(315.0)) || (Math.Abs(angleBase) > Globals.DegreesToRadians(90.0) && Math.Abs(angleBase) <= Globals.DegreesToRadians(135.0)))
                {
                    verJust = VdConstVerJust.VdTextVerTop;
                    if (this.UsingDefaultTextPosition || (freeTextPosition))
                    {
                        textPosition = gPoint.Polar(textPosition, tRotation - Math.PI / 2, this.TextDist * this.ScaleFactor);
                    }
                }
                else
                {
                    verJust = VdConstVerJust.VdTextVerBottom;
                    if (this.UsingDefaultTextPosition || (freeTextPosition))
                    {
                        textPosition = gPoint.Polar(textPosition, tRotation + Math.PI / 2, this.TextDist * this.ScaleFactor);
                    }
                }
			}
			else if (this.TextVerJust == VdConstDimTextVerJust.DIMTEXT_ALIGN_RIGHT)
			{
                // Align-right places the text below for (45,90] or (225,270] degrees and above
                // otherwise.
                if (this.UsingDefaultTextPosition || (freeTextPosition))
                {
                    positionFixed = true;
                }
                if ((Math.Abs(angleBase) > Globals.DegreesToRadians(225.0) && Math.Abs(angleBase) <= Globals.DegreesToRadians(270.0)) || (Math.Abs(angleBase) > Globals.DegreesToRadians(45.0) && Math.Abs(angleBase) <= Globals.DegreesToRadians(90.0)))
                {
                    verJust = VdConstVerJust.VdTextVerTop;
                    if (this.UsingDefaultTextPosition || (freeTextPosition))
                    {
                        textPosition = gPoint.Polar(textPosition, tRotation - Math.PI / 2, this.TextDist * this.ScaleFactor);
                    }
                }
                else
                {
                    verJust = VdConstVerJust.VdTextVerBottom;
                    if (this.UsingDefaultTextPosition || (freeTextPosition))
                    {
                        textPosition = gPoint.Polar(textPosition, tRotation + Math.PI / 2, this.TextDist * this.ScaleFactor);
                    }
                }
			}

			// Instantiating text.
			vdMText text = new vdMText();
			// The text is added before its properties are set, so AddEntityWithDefaults does not
			// overwrite them.
			AddEntityWithDefaults(text);

			// Setting text's properties.
			text.Style = this.TextStyle;
			text.TextString = this.GetdimDefaultText();   
            // With the document override on and a positive style height, the style height is used;
            // otherwise TextHeight * ScaleFactor.
            if(this.Document != null && this.Document.EnableDimTextHeightOverride && text.Style.Height > 0)
                text.Height = text.Style.Height;
            else
                text.Height = this.GetFinalTextHeight() * this.ScaleFactor;
			text.AlignToView = this.DimTextAlignToView;
			text.AlignToViewSize = this.DimTextAlignToViewSize;
            // Mask and border are applied only when they are enabled and their colors are not
            // null.
            if (this.TextBackGroundMask && TextBackGroundMaskColor != null)
            {
                text.BackGroundMask = this.TextBackGroundMask;
                text.BackGroundMaskColor.CopyFrom(this.TextBackGroundMaskColor);
                text.BackGroundMaskOffset = this.TextBackGroundMaskOffset;
            }

            if (this.TextBackgroundMaskBorder && TextBackGroundMaskBorderColor != null)
            {
                text.BackGroundMaskOffset = this.TextBackGroundMaskOffset;
                text.BackgroundMaskBorder = this.TextBackgroundMaskBorder;
                text.BackGroundMaskBorderPenWidth = this.TextBackGroundMaskBorderPenWidth;
                text.BackGroundMaskBorderColor.CopyFrom(this.TextBackGroundMaskBorderColor);
            }

            // The text width at this point sets the length of the underline drawn for leader text.
            Box textBox2 = text.TextBox;

			VdConstHorJust textHorJust = VdConstHorJust.VdTextHorCenter;
            gPoint startPoint = null, middlePoint = null, endPoint = null;

			// Leaders are considered only when the dimension line is visible and the text has a
			// custom position.
			if (!this.LineIsInvisible && !this.UsingDefaultTextPosition)
			{
				//check if we need leaders
				if (this.TextMovement == VdConstDimTextMovement.KeepDimLineWithText)
				{
					//pretty durty trick for right and left(thins with diff angle but ussualy outside (textPosition<masterP1 or textPosition>masterP2))
					if ((textPosition.x > masterP2.x && textPosition.x > masterP1.x)||
						(textPosition.x < masterP2.x && textPosition.x < masterP1.x))
					{
						// KeepDimLineWithText with the text beyond both ends: the dimension line
						// is extended out to the text and an underline is added. Text on
						// masterP2's side is left-justified and text on the other side
						// right-justified, swapped when the text is flipped.
						verJust = VdConstVerJust.VdTextVerBottom;						
						if (textPosition.x > masterP2.x) 
						{
							textHorJust = VdConstHorJust.VdTextHorLeft;
                            if (tRotation > Math.PI / 2 + Globals.DefaultAngularEquality && tRotation < 1.5 * Math.PI)
							{
								textHorJust = VdConstHorJust.VdTextHorRight;
							}
						}
						else   
						{
							textHorJust = VdConstHorJust.VdTextHorRight;
                            if (tRotation > Math.PI / 2 + Globals.DefaultAngularEquality && tRotation < 1.5 * Math.PI)
							{
								textHorJust = VdConstHorJust.VdTextHorLeft;
							}
						}						
						// The extension starts from whichever end lies between the other end and
						// the text, and runs outward by that end's distance to the text.
						if ((masterP2.x > masterP1.x && masterP2.x < textPosition.x)||
							(masterP2.x > textPosition.x && masterP2.x < masterP1.x)) ///  TP    M2    M1
						{
							startPoint = masterP2.Polar(masterP1.GetAngle(masterP2),textPosition.Distance2D(masterP2));
						}
						else                                                            ///  M1    M2    TP
						{
							startPoint = masterP1.Polar(masterP2.GetAngle(masterP1),textPosition.Distance2D(masterP1));
						}
						// The extension line runs from startPoint back to masterP2.
						middlePoint = new gPoint (masterP2);
						// The text is lifted by the gap here unless above or below justification
						// has already done it.
						if (!positionFixed)
						{
							textPosition = gPoint.Polar(textPosition,tRotation+Math.PI/2,this.TextDist*this.ScaleFactor);
							positionFixed = true;
						}
                        // endPoint continues the underline along the text direction by the text
                        // width, negated for right-justified text.
                        endPoint = startPoint.Polar(tRotation, textHorJust == VdConstHorJust.VdTextHorRight ? -textBox2.Width : textBox2.Width);
					}
				}
				else if (this.TextMovement == VdConstDimTextMovement.MoveAddLeader)
				{
					// MoveAddLeader: a leader runs from the text position to the middle of the
					// dimension line, plus an underline as wide as the text.
					startPoint = new gPoint (textPosition);
					middlePoint = gPoint.MidPoint(masterP1,masterP2);
					if (!positionFixed)
					{
						textPosition = gPoint.Polar(textPosition,tRotation+Math.PI/2,this.TextDist*this.ScaleFactor);
						positionFixed = true;
					}
					//we definitly need a leader
					verJust = VdConstVerJust.VdTextVerBottom;
					// Justification follows which side of the line's middle the text is on,
					// swapped for flipped text.
					if (textPosition.x > middlePoint.x)
					{
						textHorJust = VdConstHorJust.VdTextHorLeft;
                        if (tRotation > Math.PI / 2 + Globals.DefaultAngularEquality && tRotation < 1.5 * Math.PI)
						{
							textHorJust = VdConstHorJust.VdTextHorRight;
						}
					}
					else
					{
						textHorJust = VdConstHorJust.VdTextHorRight;
                        if (tRotation > Math.PI / 2 + Globals.DefaultAngularEquality && tRotation < 1.5 * Math.PI)
						{
							textHorJust = VdConstHorJust.VdTextHorLeft;
						}
					}
                    endPoint = startPoint.Polar(tRotation, textHorJust == VdConstHorJust.VdTextHorRight ? -textBox2.Width : textBox2.Width);
				}  
			}
			

			Matrix obliqueMatrix = new Matrix();

            // Oblique angle measured from the line. Values that fall on 0, 90, 180 or 270 degrees
            // within tolerance give no shear.
            double dimOblique = Globals.FixAngle((Math.PI / 2) - this.Oblique);

            if (!Globals.AreEqual(dimOblique, Math.PI / 2, Globals.DefaultAngularEquality) && !Globals.AreEqual(dimOblique, 0, Globals.DefaultAngularEquality)
                && !Globals.AreEqual(dimOblique, Math.PI, Globals.DefaultAngularEquality) && !Globals.AreEqual(dimOblique, 3 * Math.PI / 2, Globals.DefaultAngularEquality))
            {
                // The shear is built about the first original point, so that point stays in place.
                obliqueMatrix.TranslateMatrix(-oDefPoint1.x, -oDefPoint1.y, -oDefPoint1.z);
                obliqueMatrix.Shear(dimOblique, 0);
                obliqueMatrix.TranslateMatrix(oDefPoint1.x, oDefPoint1.y, oDefPoint1.z);
            }
			// The inverse of the aligning transform then takes every point back to the ECS.
			obliqueMatrix.Multiply(ecsTransformMatrix.GetInvertion());
			//bring everything back to their place
			masterP1 = obliqueMatrix.Transform(masterP1);
			masterP2 = obliqueMatrix.Transform(masterP2);

			oDefPoint1 = obliqueMatrix.Transform(oDefPoint1);
			oDefPoint2 = obliqueMatrix.Transform(oDefPoint2);
			textPosition = obliqueMatrix.Transform(textPosition);
			extLine1Point1 = obliqueMatrix.Transform(extLine1Point1);
			extLine1Point2 = obliqueMatrix.Transform(extLine1Point2);
			extLine2Point1 = obliqueMatrix.Transform(extLine2Point1);
			extLine2Point2 = obliqueMatrix.Transform(extLine2Point2);
			if (startPoint  != null) startPoint = obliqueMatrix.Transform(startPoint);
			if (middlePoint != null) middlePoint = obliqueMatrix.Transform(middlePoint);
			if (endPoint    != null) endPoint    = obliqueMatrix.Transform(endPoint);
			
			// Final text settings. Update refreshes the text's box before the box points are
			// taken.
			text.PenColor = this.TextColor;
			text.Rotation = tRotation + angleBase;
			text.InsertionPoint = textPosition;
			text.HorJustify = textHorJust;
			text.VerJustify = verJust;
            text.Update();			
            Box textBox = text.TextBox;
            gPoints boxPts = this.getMtextBoxPts(text);

            // The leader and underline are added only when the leader branch produced them.
            if (!this.LineIsInvisible && startPoint  != null && middlePoint != null)
            {
                ret_Line = new vdLine();
                ret_Line.StartPoint = startPoint;
                ret_Line.EndPoint = middlePoint;
                AddEntityWithDefaults(ret_Line);
                ret_Line.PenColor = this.DimLineColor;
                ret_Line.LineType = this.DimLineLineType;
                ret_Line.LineWeight = this.DimLineLineWeight;
                if (endPoint != null)
                {
                    ret_Line = new vdLine();
                    ret_Line.StartPoint = startPoint;
                    ret_Line.EndPoint = endPoint;
                    AddEntityWithDefaults(ret_Line);
                    ret_Line.PenColor = this.DimLineColor;
                    ret_Line.LineType = this.DimLineLineType;
                    ret_Line.LineWeight = this.DimLineLineWeight;
                }
            }

            bool isdiameterdimension = false;
			// Radial and diameter both count here; they leave out the unsplit line and adjust
			// arrows unless LineForced is set.
			isdiameterdimension = (this.dimType == VdConstDimType.dim_Radial ||this.dimType == VdConstDimType.dim_Diameter);

			double mdline1 = 0;
			double mdline2 = 0;
			//determine DimensionLine
			if (!this.LineIsInvisible)
			{
                gPoint int1, int2;
				// Result 1 means the text box cuts the line at two points, which splits the line
				// into two pieces with a gap for the text.
				int out1 = IntersRectLine(boxPts,masterP1,masterP2,out int1,out int2);
				if (out1 != 1)
				{				
					ret_Line = new vdLine();				
					ret_Line.StartPoint = masterP1;
					ret_Line.EndPoint = masterP2;
					// The line is always created and styled, but it is added only when LineForced
					// is set or the type is not radial or diameter. Its half length still drives
					// arrow flipping.
					if  (LineForced || !isdiameterdimension)
					{
						AddEntityWithDefaults(ret_Line);
					}
					ret_Line.PenColor = this.DimLineColor;
					ret_Line.LineType = this.DimLineLineType;
					ret_Line.LineWeight = this.DimLineLineWeight;
					// Each arrow compares its size with half of the line.
					mdline1 = mdline2=masterP1.Distance2D(masterP2)/2;				
				}
				else
				{
					// Split case: one piece from masterP1 to the first cut and one from masterP2
					// to the last cut; each length is kept for its arrow.
					ret_Line = new vdLine();				
					ret_Line.StartPoint = masterP1;
					ret_Line.EndPoint = int1;
					AddEntityWithDefaults(ret_Line);
					ret_Line.PenColor = this.DimLineColor;
					mdline1 = ret_Line.Length();
					ret_Line = new vdLine();				
					ret_Line.StartPoint = masterP2;
					ret_Line.EndPoint = int2;
					AddEntityWithDefaults(ret_Line);
					ret_Line.PenColor = this.DimLineColor;
					ret_Line.LineType = this.DimLineLineType;
					ret_Line.LineWeight = this.DimLineLineWeight;
					mdline2 = ret_Line.Length();
				}		

				if (this.UsingDefaultTextPosition)
				{
					// Default text that cannot sit inside is moved outside. That happens when the
					// line lies inside the box (2), touches it once (3) or an extension line
					// crosses it. The text goes ArrowSize * ScaleFactor beyond masterP2 along the
					// line, with a connecting line back to masterP2.
					if ((out1 != 1 && out1 != 0) || 
						(this.ExtLineVisible && (IntersRectLine(boxPts,extLine1Point1,extLine1Point2,out int1,out int2) != 0 ||
						IntersRectLine(boxPts,extLine2Point1,extLine2Point2,out int1,out int2) != 0))
						)
					{
						double m = this.ArrowSize * this.ScaleFactor;
						double angle1 = masterP1.GetAngle(masterP2);
						// Coincident aligned ends use angleBase as the direction.
						if (masterP1.AreEqual(masterP2) && this.dimType == VdConstDimType.dim_Aligned) angle1 = angleBase;
						text.InsertionPoint = masterP2.Polar(angle1,m);
						// Left-justified so the text extends away from the line, right-justified
						// when the text is flipped.
						textHorJust = VdConstHorJust.VdTextHorLeft;
						if (tRotation > Math.PI / 2 + Globals.DefaultAngularEquality && tRotation < 1.5 * Math.PI)
						{
							textHorJust = VdConstHorJust.VdTextHorRight;
						}
						text.HorJustify = textHorJust;
						text.Update();	
						ret_Line = new vdLine();				
						ret_Line.StartPoint = masterP2;
						ret_Line.EndPoint = text.InsertionPoint;
						AddEntityWithDefaults(ret_Line);
						ret_Line.PenColor = this.DimLineColor;
						ret_Line.LineType = this.DimLineLineType;
						ret_Line.LineWeight = this.DimLineLineWeight;
					}
				}
	#region ExtLines add wthins		
			}
            // Extension lines take their own colors, line types and weight after the defaults are
            // applied.
            if (this.ExtLineVisible)
            {

                ret_Line = new vdLine();
                ret_Line.StartPoint = extLine1Point1;
                ret_Line.EndPoint = extLine1Point2;
                AddEntityWithDefaults(ret_Line);
                ret_Line.PenColor = this.ExtLineColor;
                ret_Line.LineType = this.ExtLineLineType1;
                ret_Line.LineWeight = this.ExtLineLineWeight;
                ret_Line = new vdLine();
                ret_Line.StartPoint = extLine2Point1;
                ret_Line.EndPoint = extLine2Point2;
                AddEntityWithDefaults(ret_Line);
                ret_Line.PenColor = this.ExtLineColor;
                ret_Line.LineType = this.ExtLineLineType2;
                ret_Line.LineWeight = this.ExtLineLineWeight;
            }
            #endregion

            // A missing arrow block falls back to the document default, and the second arrow falls
            // back to the first.
            MiviTro.Professional.vdPrimaries.vdBlock arrow1 = ArrowBlock;
            MiviTro.Professional.vdPrimaries.vdBlock arrow2 = ArrowBlock2;
            if (arrow1 == null && Document != null)
            {
                arrow1 = Document.Blocks.VDDIM_DEFAULT;
            }
            if (arrow2 == null) arrow2 = arrow1;
            if (!this.LineIsInvisible && arrow1 != null)
            {
                //arrow 1
                if (this.dimType != VdConstDimType.dim_Radial)
                {
                    // Radial gets no first arrow. For diameter without LineForced the arrow is
                    // built but not added.
                    vdInsert ret_insert1 = new vdInsert();
                    if (LineForced || !isdiameterdimension)
                    {
                        AddEntityWithDefaults(ret_insert1);
                    }
                    ret_insert1.PenColor = this.DimLineColor;
                    ret_insert1.Block = arrow1;
                    ret_insert1.InsertionPoint = masterP1;
                    ret_insert1.Xscale = this.ArrowSize * this.ScaleFactor;
                    ret_insert1.Yscale = this.ArrowSize * this.ScaleFactor;
                    // Arrow 1 points along the direction from masterP2 to masterP1, and arrow 2
                    // the reverse. Coincident aligned ends use angleBase.
                    ret_insert1.Rotation = Globals.GetAngle(masterP2, masterP1);
                    if (masterP1.AreEqual(masterP2) && this.dimType == VdConstDimType.dim_Aligned) ret_insert1.Rotation = angleBase + Math.PI;

                    // Turned by PI for radial or diameter without LineForced, or when its half of
                    // the line is shorter than the arrow. With ArrowSize 0.18, ScaleFactor 1 and a
                    // half length of 0.1, the arrow is flipped to the outside.
                    if ((!LineForced && isdiameterdimension != false) //reverse dimline 
                        || mdline1 < this.ArrowSize * this.ScaleFactor) //if dimLine1 is smaller than ArrowSize*scaleFactor then reverse arrow place
                    {
                        ret_insert1.Rotation += Math.PI;
                    }
                }

                //arrow2
                vdInsert ret_insert2 = new vdInsert();
                // The second arrow is added for every type that reaches this block, radial
                // included.
                AddEntityWithDefaults(ret_insert2);
                ret_insert2.PenColor = this.DimLineColor;
                ret_insert2.Block = arrow2;
                ret_insert2.InsertionPoint = masterP2;
                ret_insert2.Xscale = this.ArrowSize * this.ScaleFactor;
                ret_insert2.Yscale = this.ArrowSize * this.ScaleFactor;
                ret_insert2.Rotation = Globals.GetAngle(masterP1, masterP2);
                if (masterP1.AreEqual(masterP2) && this.dimType == VdConstDimType.dim_Aligned) ret_insert2.Rotation = angleBase;

                // Same flip rule, using the second half of the line.
                if ((!LineForced && isdiameterdimension != false) //reverse dimline 
                    || mdline2 < this.ArrowSize * this.ScaleFactor) //if dimLine2 is smaller
                {
                    ret_insert2.Rotation += Math.PI;
                }
            }
        }
        /// <summary>
        /// Classifies a segment against the text box. It returns 0 when the box is not five points,
        /// or when there is no crossing and the segment is not inside; 2 when the segment lies
        /// inside; 3 for one distinct crossing; and 1 for two or more. Only result 1 fills ip1 and
        /// ip2.
        /// </summary>
        private int IntersRectLine(gPoints box, gPoint sp, gPoint ep, out gPoint ip1, out gPoint ip2)
		{	
			ip1 = null;
			ip2 = null;
			if (box == null || box.Count != 5) return 0;
			gPoint ip = new gPoint ();
			int f;
			gPoints intPoints = new gPoints ();
			// Each edge is intersected as an infinite line, and the hit is kept only if it lies on
			// both the edge and the segment.
			f = Globals.IntersectionLL2D(box[0],box[1],sp,ep,ip);
			if (f >0 && f > 0 && Globals.PointOnLine(box[0],box[1],ip)
				&& Globals.PointOnLine(sp,ep,ip) )
			{				
				intPoints.Add(new gPoint (ip));
			}
			f = Globals.IntersectionLL2D(box[1],box[2],sp,ep,ip);
			if (f >0 && f > 0 && Globals.PointOnLine(box[1],box[2],ip) && 
				Globals.PointOnLine(sp,ep,ip))
			{				
				intPoints.Add(new gPoint (ip));
			}
			f = Globals.IntersectionLL2D(box[2],box[3],sp,ep,ip);
			if (f >0 && f > 0 && Globals.PointOnLine(box[2],box[3],ip) && 
				Globals.PointOnLine(sp,ep,ip))
			{				
				intPoints.Add(new gPoint (ip));
			}
			f = Globals.IntersectionLL2D(box[3],box[4],sp,ep,ip);
			if (f >0 && f > 0 && Globals.PointOnLine(box[3],box[4],ip) && 
				Globals.PointOnLine(sp,ep,ip))
			{				
				intPoints.Add(new gPoint (ip));
			}
			// Duplicate hits, such as a corner shared by two edges, are merged before counting.
			intPoints.RemoveEqualPoints();
            if (intPoints.Count == 0)
            {
                Region reg = new Region(box);                
                if (reg.IsLineInside(sp, ep)) return 2;
                else return 0;
            }
            if (intPoints.Count < 2) return 3;
			// Hits are ordered relative to sp, and the first and last become ip1 and ip2.
			intPoints.shortByPointOrigin(sp);
			ip1 = new gPoint (intPoints[0]);
			ip2 = new gPoint (intPoints.Last());
			return 1;
		}
		/// <summary>
		/// Arc counterpart: true when at least two distinct points lie both on a box edge and on
		/// the arc between the given angles.
		/// </summary>
		private bool IntersRectArc(gPoints box, gPoint arcCenter, double Radius,double arcStartAngle,double arcEndAngle, out gPoint ip1, out gPoint ip2)
		{
			ip1 = null;
			ip2 = null;
			if (box == null || box.Count != 5) return false;
			gPoint ip= new gPoint ();
			gPoint ip3 = new gPoint ();
			gPoints intPoints = new gPoints ();
		
            // Each edge can give up to two line-circle hits: ip for the first, and ip3 as well
            // when the count is above 1.
            int f = Globals.IntersectionLC2D(box[0], box[1], arcCenter, Radius, ip, ip3);
            if (f > 0)
            {
                if (f > 0 && Globals.PointOnLine(box[0], box[1], ip) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip))
                {
                    intPoints.Add(new gPoint(ip));
                }                
                if (f > 1 && Globals.PointOnLine(box[0], box[1], ip3) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip3))
                {
                    intPoints.Add(new gPoint(ip3));
                }
            }
            f = Globals.IntersectionLC2D(box[1], box[2], arcCenter, Radius, ip, ip3);
            if (f > 0)
            {
                if (f > 0 && Globals.PointOnLine(box[1], box[2], ip) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip))
                {
                    intPoints.Add(new gPoint(ip));
                }
                if (f > 1 && Globals.PointOnLine(box[1], box[2], ip3) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip3))
                {
                    intPoints.Add(new gPoint(ip3));
                }
            }
            f = Globals.IntersectionLC2D(box[2], box[3], arcCenter, Radius, ip, ip3);
            if (f > 0)
            {
                if (f > 0 && Globals.PointOnLine(box[2], box[3], ip) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip))
                {
                    intPoints.Add(new gPoint(ip));
                }
                if (f > 1 && Globals.PointOnLine(box[2], box[3], ip3) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip3))
                {
                    intPoints.Add(new gPoint(ip3));
                }
            }
            f = Globals.IntersectionLC2D(box[3], box[4], arcCenter, Radius, ip, ip3);
            if (f > 0)
            {
                if (f > 0 && Globals.PointOnLine(box[3], box[4], ip) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip))
                {
                    intPoints.Add(new gPoint(ip));
                }
                if (f > 1 && Globals.PointOnLine(box[3], box[4], ip3) && Globals.PointOnArc(arcCenter, Radius, arcStartAngle, arcEndAngle, ip3))
                {
                    intPoints.Add(new gPoint(ip3));
                }
            }

			intPoints.RemoveEqualPoints();
			if (intPoints.Count < 2) return false;
			// Hits are ordered with shortByCircleCenter, and the first and last are returned.
			intPoints.shortByCircleCenter(arcCenter);
			ip1 = new gPoint (intPoints[0]);
			ip2 = new gPoint (intPoints.Last());
			return true;
		}

		/// <summary>
		/// Builds the figures into mEntities once; Update must empty the cache for changes to show.
		/// </summary>
		private void CalculateEntities()
		{			
			if (mEntities.Count > 0) return;
			// Undo recording is paused while figures are built and properties are toggled, and
			// resumed at the end.
			if (Document != null) Document.UndoHistory.PushEnable(false);
			mEntities.SetUnRegisterDocument(this.Document );
			// Definition points are stored in world coordinates. They are taken into the ECS, all
			// figures are built there, and Draw pushes ECSMatrix to show them.
			Matrix to = ECSMatrix.GetInvertion();

            gPoint dp1 = to.Transform(this.DefPoint1);
            gPoint dp2 = to.Transform(this.DefPoint2);
			gPoint dp3 = to.Transform(this.DefPoint3);
			gPoint dp4 = to.Transform(this.DefPoint4);
			gPoint tp = to.Transform(this.TextPosition);
			gPoint lp = to.Transform(this.LinePosition);			
			switch(this.dimType)
			{
				case VdConstDimType.dim_Aligned:
					// Aligned passes the same points as segment ends and as extension-line
					// origins.
					this.CalculateAlignedEntities(dp1,dp2,dp1,dp2,tp,lp);
					break;
				case VdConstDimType.dim_Rotated:			
					// Rotated: DefPoint1 and DefPoint2 are projected perpendicular onto the line
					// through LinePosition in direction Rotation. The feet are the segment ends
					// and the originals the extension-line origins. For example Rotation 0,
					// LinePosition (0,5), DefPoint1 (1,0) and DefPoint2 (4,2) give (1,5) and
					// (4,5).
					double ro = this.Rotation;
					gPoint pr21 = new gPoint ();
					gPoint pr22 = new gPoint ();
					gPoint a1 = gPoint.Polar(lp,ro,1);
					gPoint b1 = gPoint.Polar(dp1,ro+Math.PI/2,1);
					gPoint b2 = gPoint.Polar(dp2,ro+Math.PI/2,1);
					// The feet start as copies of the points, so a failed intersection leaves them
					// there.
					pr21.CopyFrom(dp1);
					pr22.CopyFrom(dp2);
					Globals.IntersectionLL2D(lp,a1,dp1,b1,pr21);
					Globals.IntersectionLL2D(lp,a1,dp2,b2,pr22);						
					this.CalculateAlignedEntities(pr21,pr22,dp1,dp2,tp,lp);
					break;
				case VdConstDimType.dim_Diameter:
				case VdConstDimType.dim_Radial:
					// Diameter and radial measure from DefPoint1 to LinePosition and show no
					// extension lines; the previous visibility is restored afterwards.
					bool extVs = this.ExtLineVisible;
					this.ExtLineVisible = false;
					this.CalculateAlignedEntities(dp1,lp,dp1,lp,tp,lp);
					this.ExtLineVisible = extVs;
					break;
				case VdConstDimType.dim_Angular:
					gPoint pAd1 = new gPoint (dp1);
					gPoint pAd3 = new gPoint (dp3);
					gPoint pAd4 = new gPoint (dp4);
					// Angular figures are built only when DefPoint1 differs from DefPoint3 or from
					// DefPoint4.
					if (!pAd1.AreEqual(pAd3,Globals.DefaultPointEquality) ||!pAd1.AreEqual(pAd4,Globals.DefaultPointEquality))
					{
						// The arms are swapped so the sweep contains LinePosition, as in
						// GetdimLength.
						if (!(Globals.IncludedAngle(pAd3,pAd1,pAd4) >= Globals.IncludedAngle(pAd3,pAd1,lp)))
						{
							pAd3 = new gPoint (dp4);
							pAd4 = new gPoint (dp3);
						}
						double pAdim1=0;
						// The arc radius is the distance from the vertex to LinePosition. ppADP3
						// and ppADP4 are where the arc meets each arm and are used for arrows and
						// extension lines.
						pAdim1 = pAd1.Distance2D(lp);
						gPoint ppADP3 = gPoint.Polar(pAd1,Globals.GetAngle(pAd1,pAd3),pAdim1);
						gPoint ppADP4 = gPoint.Polar(pAd1,Globals.GetAngle(pAd1,pAd4),pAdim1);
						double dText=Globals.GetAngle(tp,pAd1)+(Math.PI/2);
						// Default text sits on the arc at the middle of the sweep; when both arms
						// point the same way, the arm direction is used.
						double dDim = Globals.GetAngle(pAd1,pAd3) + (Globals.IncludedAngle(pAd3,pAd1,pAd4)/2);
						if (Globals.AreEqual(Globals.GetAngle(pAd1,pAd3),Globals.GetAngle(pAd1,pAd4),Globals.DefaultAngularEquality))
						{
							dDim = Globals.GetAngle(pAd1,pAd3);
						}
						dDim = Globals.FixAngle(dDim);
						gPoint ALP = gPoint.Polar(pAd1,dDim,pAdim1);
						gPoint pADP12 = new gPoint(ALP);
						// A custom text position replaces the default one.
						if (!this.UsingDefaultTextPosition)
						{
							pADP12.CopyFrom(tp);
							ALP.CopyFrom(tp);
						}
						// dText is tangent to the arc at the text. TRangle combines it with
						// HorizontalRotation and decides whether to turn the text by PI, using the
						// same 90 to 270 degree rule as linear text.
						dText = Globals.GetAngle(ALP,pAd1)+(Math.PI/2);
						double TRangle = Globals.FixAngle(dText-(Math.PI * 2 - this.HorizontalRotation));
						vdMText mt = new vdMText();
						this.AddEntityWithDefaults(mt);
						mt.PenColor = this.TextColor;

						mt.Style = this.TextStyle;
							mt.TextString = this.GetdimDefaultText();
						// Same height rule as for linear text.
						if(this.Document != null && this.Document.EnableDimTextHeightOverride && mt.Style.Height > 0)
							mt.Height = mt.Style.Height;
						else
							mt.Height = this.GetFinalTextHeight() * this.ScaleFactor;

						mt.PenColor = this.TextColor;
						mt.AlignToView = this.DimTextAlignToView;
						mt.AlignToViewSize = this.DimTextAlignToViewSize;

						if (this.TextBackGroundMask && TextBackGroundMaskColor != null)
						{
							mt.BackGroundMask = this.TextBackGroundMask;
							mt.BackGroundMaskColor.CopyFrom(this.TextBackGroundMaskColor);
							mt.BackGroundMaskOffset = this.TextBackGroundMaskOffset;
						}

						if (this.TextBackgroundMaskBorder && TextBackGroundMaskBorderColor != null)
						{
							mt.BackGroundMaskOffset = this.TextBackGroundMaskOffset;
							mt.BackgroundMaskBorder = this.TextBackgroundMaskBorder;
							mt.BackGroundMaskBorderPenWidth = this.TextBackGroundMaskBorderPenWidth;
							mt.BackGroundMaskBorderColor.CopyFrom(this.TextBackGroundMaskBorderColor);
						}

						mt.HorJustify = VdConstHorJust.VdTextHorCenter;
						// Horizontal text uses -HorizontalRotation; otherwise the text follows the
						// tangent and is flipped when needed.
						if (this.TextHorRotation == VdConstDimTextHorRot.DIMTEXT_HORIZONTAL)
						{
							mt.Rotation = -this.HorizontalRotation;
						}
						else
						{
                            mt.Rotation = (TRangle > Math.PI / 2 && TRangle <= 1.5 * Math.PI) ? dText + Math.PI : dText;
						}
						mt.Rotation = Globals.FixAngle(mt.Rotation);						
						mt.VerJustify = VdConstVerJust.VdTextVerCen;
						// Default text is moved off the arc by TextDist * ScaleFactor for above or
						// below justification.
						if (this.UsingDefaultTextPosition)
						{
							if (this.TextVerJust == VdConstDimTextVerJust.DIMTEXT_BELOW) 
							{
								mt.VerJustify = VdConstVerJust.VdTextVerTop;
								ALP = gPoint.Polar(ALP,mt.Rotation - Math.PI/2,this.TextDist*this.ScaleFactor);
								pADP12.CopyFrom(ALP);
							}
							else if (this.TextVerJust == VdConstDimTextVerJust.DIMTEXT_ABOVE)
							{
								mt.VerJustify = VdConstVerJust.VdTextVerBottom;
								ALP = gPoint.Polar(ALP,mt.Rotation + Math.PI/2,this.TextDist*this.ScaleFactor);
								pADP12.CopyFrom(ALP);
							}
						}
						mt.InsertionPoint = pADP12;
						gPoint pI1;
                        gPoint pI2;
						gPoints boxPts = this.getMtextBoxPts(mt);
						
						// Finds whether the arc crosses the text box, and where.
						bool rtn = this.IntersRectArc(boxPts,pAd1,pAdim1,Globals.GetAngle(pAd1,ppADP3),Globals.GetAngle(pAd1,ppADP4),out pI1,out pI2);
						double dTRangle=0;
						double dTRangle2 = 0;
						vdArc arc = null;
						if(!this.LineIsInvisible)
						{
							// No crossing: one arc across the whole sweep, and each arrow compares
							// itself with half its length.
							if (!rtn)
							{
								arc = new vdArc();
								arc.Center = pAd1;
								arc.Radius = pAdim1;
								arc.StartAngle = Globals.GetAngle(pAd1,pAd3);
								arc.EndAngle = Globals.GetAngle(pAd1,pAd4);
								this.AddEntityWithDefaults(arc);
								arc.PenColor = this.DimLineColor;
								arc.LineType = this.DimLineLineType;
								arc.LineWeight = this.DimLineLineWeight;
								dTRangle = arc.Length()/2;
								dTRangle2 = dTRangle;
							}
							else
							{							
								// Crossing: two arcs, one from arm 3 to the first cut and one from
								// the second cut to arm 4; each length is kept for its arrow.
								arc = new vdArc();
								arc.Center = pAd1;
								arc.Radius = pAdim1;
								arc.StartAngle = Globals.GetAngle(pAd1,pAd3);
								arc.EndAngle = Globals.GetAngle(pAd1,pI1);
								this.AddEntityWithDefaults(arc);
								arc.PenColor = this.DimLineColor;
								arc.LineType = this.DimLineLineType;
								arc.LineWeight = this.DimLineLineWeight;
								dTRangle = arc.Length();
								arc = new vdArc();
								arc.Center = pAd1;
								arc.Radius = pAdim1;
								arc.StartAngle = Globals.GetAngle(pAd1,pI2);
								arc.EndAngle = Globals.GetAngle(pAd1,pAd4);
								this.AddEntityWithDefaults(arc);
								arc.PenColor = this.DimLineColor;
								dTRangle2 = arc.Length();
							}
						}
                        if (this.ExtLineVisible)
                        {
                            // Extension lines run along each arm, from ExtLineDist2 * ScaleFactor
                            // outward of the arm point to ExtLineDist1 * ScaleFactor beyond the
                            // arc.
                            gPoint edp1 = gPoint.Polar(pAd3, Globals.GetAngle(pAd1, pAd3), this.ExtLineDist2 * this.ScaleFactor);
                            gPoint edp2 = gPoint.Polar(pAd4, Globals.GetAngle(pAd1, pAd4), this.ExtLineDist2 * this.ScaleFactor);
                            gPoint edr1 = gPoint.Polar(ppADP3, Globals.GetAngle(pAd1, pAd3), this.ExtLineDist1 * this.ScaleFactor);
                            gPoint edr2 = gPoint.Polar(ppADP4, Globals.GetAngle(pAd1, pAd4), this.ExtLineDist1 * this.ScaleFactor);
                            vdLine ret_Line = null;
                            ret_Line = new vdLine();
                            ret_Line.StartPoint = edr1;
                            ret_Line.EndPoint = edp1;
                            this.AddEntityWithDefaults(ret_Line);
                            ret_Line.PenColor = this.ExtLineColor;
                            ret_Line.LineType = this.ExtLineLineType1;
                            ret_Line.LineWeight = this.ExtLineLineWeight;
                            ret_Line = new vdLine();
                            ret_Line.StartPoint = edr2;
                            ret_Line.EndPoint = edp2;
                            this.AddEntityWithDefaults(ret_Line);
                            ret_Line.PenColor = this.ExtLineColor;
                            ret_Line.LineType = this.ExtLineLineType2;
                            ret_Line.LineWeight = this.ExtLineLineWeight;
                        }
						// Arrow blocks use the same fallbacks as linear dimensions.
						MiviTro.Professional.vdPrimaries.vdBlock arrow1 = ArrowBlock;
						MiviTro.Professional.vdPrimaries.vdBlock arrow2 = ArrowBlock2;
						if (arrow1 == null && Document != null)
						{
							arrow1 = Document.Blocks.VDDIM_DEFAULT;
						}
						if (arrow2 == null) arrow2 = arrow1;
						if (!this.LineIsInvisible && arrow1 != null)
						{
							//arrow 1
							vdInsert ins = new vdInsert();
							this.AddEntityWithDefaults(ins);
							ins.PenColor = this.DimLineColor;
							ins.Block = arrow1;
							ins.InsertionPoint = ppADP3;
							ins.Xscale = this.ArrowSize * this.ScaleFactor;
							ins.Yscale = this.ArrowSize * this.ScaleFactor;
							gPoint p2 = new gPoint ();
							if (arc != null)
							{
								// An arrow longer than 1.5 times the radius is aligned with the
								// arm. Otherwise a circle of arrow size around the tip is
								// intersected with the arc, and the arrow points along the chord
								// to the hit with the smaller included angle at the center.
								if (ins.Xscale > (arc.Radius*1.5))
								{
									ins.Rotation = Globals.GetAngle(pAd1,pAd3);
								}
								else
								{
									vdCircle cir = new vdCircle(Document,ppADP3,ins.Xscale);
									gPoints intps =new gPoints ();
									if (cir.IntersectWith(arc,VdConstInters.VdIntExtendArg,intps))
									{
										double aa1 = Globals.IncludedAngle(ppADP3,arc.Center,intps[0]);								
										ins.Rotation = Globals.GetAngle(ppADP3,intps[0])+(Math.PI);
										if (intps.Count > 1)
										{
											double aa2 = Globals.IncludedAngle(ppADP3,arc.Center,intps[1]);
											if (aa1 < aa2)
											{
												ins.Rotation = Globals.GetAngle(ppADP3,intps[0])+(Math.PI);
											}
											else
											{
												ins.Rotation = Globals.GetAngle(ppADP3,intps[1])+(Math.PI);
											}
										}
									}
								}
							}
							// Flipped when its arc piece is shorter than the arrow; a zero length
							// skips this test.
							if (dTRangle!=0 && dTRangle<this.ArrowSize*this.ScaleFactor)
							{
								ins.Rotation += Math.PI;
							}
							vdInsert ins2 = new vdInsert();
							this.AddEntityWithDefaults(ins2);
							ins2.PenColor = this.DimLineColor;
							ins2.Block = arrow2;
							ins2.InsertionPoint = ppADP4;
							ins2.Xscale = this.ArrowSize * this.ScaleFactor;
							ins2.Yscale = this.ArrowSize * this.ScaleFactor;
							p2 = new gPoint ();
							if (arc != null)
							{
								// Second arrow: a large arrow follows the arm, or follows the
								// second cut when the text splits the arc.
								if (ins2.Xscale > (arc.Radius*1.5))
								{
									if (!rtn)
									{
										ins2.Rotation = Globals.GetAngle(pAd1,pAd4);
									}
									else
									{
										ins2.Rotation = Globals.GetAngle(pAd1,pI2);
									}
								}
								else
								{
									vdCircle cir = new vdCircle(Document,ppADP4,ins.Xscale);
									gPoints intps =new gPoints ();
									if (cir.IntersectWith(arc,VdConstInters.VdIntExtendArg,intps))
									{
										double aa1 = Globals.IncludedAngle(ppADP4,arc.Center,intps[0]);	
										ins2.Rotation = Globals.GetAngle(intps[1],ppADP4);
										if (intps.Count > 1)
										{
											double aa2 = Globals.IncludedAngle(ppADP4,arc.Center,intps[1]);
											if (aa1 < aa2)
											{
												ins2.Rotation = Globals.GetAngle(intps[1],ppADP4);
											}
											else
											{
												ins2.Rotation = Globals.GetAngle(intps[0],ppADP4);
											}
										}
									}
								}
							}
							if (dTRangle2!=0 && dTRangle2<this.ArrowSize*this.ScaleFactor)
							{
								ins2.Rotation += Math.PI;
							}
						}
					}
					break;
			}
			// Resumes the undo recording paused at the start.
			if (this.Document != null) Document.UndoHistory.PopEnable();
		}

		/// <see cref="IvdPrimary.Explode"/>
        public override vdEntities Explode()
        {
            // Returns world-space copies of the displayed figures, user block or generated, with
            // ByBlock values resolved to the dimension's own color, weight and line type. The
            // dimension itself is left unchanged.
            vdEntities copyents = new vdEntities();
            copyents.SetUnRegisterDocument(this.Document);            
            if (this.Document != null)
            {
                // Undo recording and extended-property matching are paused while the copies are
                // made, and restored afterwards.
                this.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                this.Document.UndoHistory.PushEnable(false);
            }
            foreach (vdFigure fig in this.Entities)
            {
                vdFigure copent = fig.Clone(this.Document) as vdFigure;
                if (copent.PenColor.ByBlock)
                {
                    copent.PenColor = this.PenColor;
                }
                if (copent.LineWeight == VdConstLineWeight.LW_BYBLOCK)
                {
                    copent.LineWeight = this.LineWeight;
                }
                if (copent.LineType == this.Document.LineTypes.ByBlock)
                {
                    copent.LineType = this.LineType;
                }
                // Copies are moved from ECS to world coordinates.
                copent.Transformby(this.ECSMatrix);
                copyents.AddItem(copent);
            }
            if (this.Document != null)
            {
                this.Document.PopMatchXproperties();
                this.Document.UndoHistory.PopEnable();
            }
            return copyents;
        }
		/// <see cref="IvdPrimary.ECSMatrix"/>
		public override MiviTro.Geometry.Matrix ECSMatrix
		{
			get
			{				
				// An extrusion of (0,0,1) means no ECS, so the identity is returned. Otherwise the
				// matrix is built once from the extrusion vector and cached in mEcsMatrix.
				if (this.ExtrusionVector.Is001()) return Matrix.Identity;
				if (this.mEcsMatrix != null)
					return mEcsMatrix;

                this.mEcsMatrix = new MiviTro.Geometry.Matrix();
				this.mEcsMatrix.ApplyECS2WCS(this.ExtrusionVector);
				return mEcsMatrix;
			}			
		}

        /// <see cref="IvdPrimary.Transformby"/>
        public override void Transformby(MiviTro.Geometry.Matrix mat)
        {
            // Identity transforms are ignored.
            if (mat.IsUnitMatrix()) return;
            // The ECS combined with the transform supplies the Z angle and scales used to update
            // Rotation and ScaleFactor.
            MatrixProperties ecspp = (this.ECSMatrix * mat).Properties;
            this.DefPoint1 = mat.Transform(this.DefPoint1);
            this.DefPoint2 = mat.Transform(this.DefPoint2);
            this.DefPoint3 = mat.Transform(this.DefPoint3);
            this.DefPoint4 = mat.Transform(this.DefPoint4);
            this.TextPosition = mat.Transform(this.TextPosition);
            this.LinePosition = mat.Transform(this.LinePosition);

            // A mirror, where the X and Y scales have opposite signs, reverses Rotation about the
            // new angle; otherwise the transform's Z angle is added. For example, Rotation 0.2
            // under a mirror with angle 0 becomes -0.2 before FixAngle.
            if (ecspp.Scales.x * ecspp.Scales.y < 0)
            {
                this.Rotation = ecspp.Zangle - this.Rotation;
            }
            else
            {
                this.Rotation += ecspp.Zangle;
            }
            this.Rotation = Globals.FixAngle(this.Rotation);
            // A uniform scale other than 0 or 1 scales ScaleFactor, so text and arrows grow with
            // the geometry: a factor of 2 turns ScaleFactor 1 into 2.
            if (ecspp.Scales.x == ecspp.Scales.y && ecspp.Scales.x != 0 && ecspp.Scales.x != 1)
            {
                this.ScaleFactor *= Math.Abs(ecspp.Scales.x);
            }
            // The extrusion vector is transformed on a clone and assigned back through the setter.
            Vector ext = this.ExtrusionVector.Clone() as Vector;
            mat.TransformVector(ext);
            this.ExtrusionVector = ext;
            // User block entities are transformed together with the dimension.
            if (this.UseUserBlock)
            {
                foreach (vdFigure fig in this.UserBlock.Entities)
                {
                    fig.Transformby(mat);
                }
            }
            // The base transform runs last.
            base.Transformby(mat);            
        }
		/// <see cref="IvdPrimary.Draw"/>
        public override vdRender.DrawStatus Draw(vdRender render)
		{
            // Locks the same object as BoundingBox, so figures are not rebuilt while the box is
            // being computed.
            lock (this)
            {
                // ListStart can answer from a display list and skip drawing.
                if (this.ListStart(render)) return render.StatusDraw;
                vdRender.DrawStatus statRet = vdRender.DrawStatus.Successed;
                vdRender.DrawStatus stat = base.Draw(render);
                if (stat == vdRender.DrawStatus.Successed)
                {
                    // The ECS is pushed only when it is not the identity, because the figures are
                    // stored in ECS coordinates.
                    bool pushmatrix = this.ECSMatrix.IsUnitMatrix() == false;
                    if (pushmatrix) render.PushMatrix(this.ECSMatrix);
                    foreach (vdFigure fig in this.Entities)
                    {
                        // Figures that fail IsDimFigVisible are skipped, and a Break status stops
                        // the loop.
                        if (this.IsDimFigVisible(fig))
                        {
                            statRet = fig.Draw(render);
                            if (statRet == vdRender.DrawStatus.Break) break;
                        }
                    }
                    if (pushmatrix) render.PopMatrix();
                }
				this.AfterDraw(render);
				// ListEnd can replace the result with the render's status.
				if (this.ListEnd(render))
				{
					stat=statRet = render.StatusDraw;
				}
				// A Break from any figure is reported as the overall result.
				if (statRet == vdRender.DrawStatus.Break)
                {
                    stat = statRet;
                }
                return stat;
            }
		}
        internal bool IsDimFigVisible(vdFigure fig)
        { 
            // A figure inside a dimension counts as visible when it is visible on its own, or when
            // it is not deleted, has a layer and a document, is not explicitly invisible, has a
            // bounding box and sits on the document's Standard layer. In every other case the
            // result is false.
            if (fig==null) return false;
	        bool retValue=fig.IsVisible();
	        if (retValue) return true;
	        if (fig.Deleted) return false;
	        if (fig.Layer==null) return false;
	        if (fig.Document==null) 
		        return false;
	        if (fig.visibility==vdFigure.VisibilityEnum.Invisible) return false;
	        if (fig.BoundingBox.IsEmpty) return false;
	        if (fig.Document.Layers.Standard==fig.Layer) return true;
	        return (retValue);
        }

        /// <see cref="IvdObject.Serialize"/>
        public override void Serialize(Serializer serializer)
        {
            // Base fields are written first, then the dimension's own; several fields are written
            // only when they differ from their defaults.
            base.Serialize(serializer);
            // The extrusion is written only when it is not (0,0,1), and Oblique only when it is
            // non-zero.
            if (!this.ExtrusionVector.Is001())
                serializer.Serialize(this.mExtrusionVector, "ExtrusionVector");
            if (this.mOblique != 0) serializer.Serialize(this.mOblique, "Oblique");
            serializer.Serialize(this.mDefPoint1, "DefPoint1");
            serializer.Serialize(this.mDefPoint2, "DefPoint2");
            serializer.Serialize(this.mDefPoint3, "DefPoint3");
            serializer.Serialize(this.mDefPoint4, "DefPoint4");
            serializer.Serialize(this.mTextPosition, "TextPosition");
            serializer.Serialize(this.mLinePosition, "LinePosition");
            serializer.Serialize(this.mStyle, "Style");
            serializer.Serialize(this.mdimText, "dimText");
            serializer.Serialize(this.mdimType, "dimType");
            serializer.Serialize(this.mUsingDefaultTextPosition, "UsingDefaultTextPosition");
            serializer.Serialize(this.mRotation, "Rotation");
            serializer.Serialize(this.mOverwriteFlag, "OverwriteFlag");
            serializer.Serialize(this.mOverwriteFlagEx, "OverwriteFlagEx");
            serializer.Serialize(this.mDimTextAlignToView, "DimTextAlignToView");
			serializer.Serialize(this.mDimTextAlignToViewSize, "DimTextAlignToViewSize");
            // The custom style is written only when some override bit is set, since otherwise no
            // property reads it.
            if (this.mOverwriteFlag > 0 || this.mOverwriteFlagEx > 0)
            {
                serializer.Serialize(this.mCustomStyle, "CustomStyle");
            }
            // The user block is written only when it is in use.
            if (this.UseUserBlock)
            {
                serializer.Serialize(mUserBlock, "UserBlock");
            }
            // Measurement and HorizontalRotation are written only when non-zero, so a reader that
            // finds neither keeps 0.
            if (this.mMeasurement != 0)
                serializer.Serialize(this.mMeasurement, "Measurement");
            if (this.mHorizontalRotation != 0)
                serializer.Serialize(this.mHorizontalRotation, "HorizontalRotation");
            serializer.Serialize(this.AngularType, "AngularType");
            // The reference and its segment index are written only when a reference exists.
            if (this.ReferenceObj != null)
            {
                serializer.Serialize(mReferenceObj, "ReferenceObj");
                serializer.Serialize(mParam1, "Param1");
            }
        }
        /// <see cref="IvdObject.DeSerialize"/>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Base fields are tried first; a true result means the base consumed the name.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            if (fieldname == "ExtrusionVector")
            {
                // Fields are assigned directly, without history or events.
                mExtrusionVector = (Vector)value;
            }
            else if (fieldname == "Oblique")
            {
                this.mOblique = (double)value;
            }
            else if (fieldname == "DefPoint1")
            {
                this.mDefPoint1 = (gPoint)value;
            }
            else if (fieldname == "DefPoint2")
            {
                this.mDefPoint2 = (gPoint)value;
            }
            else if (fieldname == "DefPoint3")
            {
                this.mDefPoint3 = (gPoint)value;
            }
            else if (fieldname == "DefPoint4")
            {
                this.mDefPoint4 = (gPoint)value;
            }
            else if (fieldname == "TextPosition")
            {
                this.mTextPosition = (gPoint)value;
            }
            else if (fieldname == "LinePosition")
            {
                this.mLinePosition = (gPoint)value;
            }
            else if (fieldname == "Style")
            {
                mStyle = (vdDimstyle)value;
            }
            else if (fieldname == "dimText")
            {
                mdimText = (string)value;
            }
            else if (fieldname == "dimType")
            {
                mdimType = (VdConstDimType)value;
            }
            else if (fieldname == "UsingDefaultTextPosition")
            {
                mUsingDefaultTextPosition = (bool)value;
            }
            else if (fieldname == "Rotation")
            {
                mRotation = (double)value;
            }
            else if (fieldname == "OverwriteFlag")
            {
                this.mOverwriteFlag = (int)value;
            }
            else if (fieldname == "OverwriteFlagEx")
            {
                this.mOverwriteFlagEx = (int)value;
            }
            else if (fieldname == "CustomStyle")
            {
                mCustomStyle = (vdDimstyle)value;
            }
            else if (fieldname == "UserBlock")
            {
                mUserBlock = (vdBlock)value;
            }
            else if (fieldname == "Measurement")
            {
                this.mMeasurement = (double)value;
            }
            else if (fieldname == "HorizontalRotation")
            {
                this.mHorizontalRotation = (double)value;
            }
            else if (fieldname == "AngularType")
            {
                this.mAngularType = (MiviTro.Professional.Constants.VdConstDimAngularType)value;
            }
            else if (fieldname == "ReferenceObj")
            {
               // ReferenceObj goes through its setter, which filters the type, records history and
               // attaches the handler.
               this.ReferenceObj= (vdFigure)value;
            }
            else if (fieldname == "Param1")
            {
                this.mParam1 = (int)value;
            }
            else if (fieldname == "DimTextAlignToView")
            {
                this.mDimTextAlignToView = (bool)value;
            }
            else if (fieldname == "DimTextAlignToViewSize")
            {
                this.mDimTextAlignToViewSize = (int)value;
            }
            else
            {
                // Unknown names return false so the caller can handle them.
                return false;
            }
            return true;
        }

        /// <summary>
        /// <para>Gets or Sets a MiviTro.Professional.vdFigure.vdCircle or
        /// MiviTro.Professional.vdFigure.vdArc or MiviTro.Professional.vdFigure.vdLine or
        /// MiviTro.Professional.vdFigure.vdPolyline object,whose center or
        /// endpoints or vdFigure.vdCurve object with index given through vdDimension.param1,to
        /// set the endpoints acordingly.</para>
        /// </summary>
        public vdFigure ReferenceObj
        {
            get
            {
                return this.mReferenceObj;
            }
            set
            {
                // Other figure types are ignored silently.
                if (!(value is vdCircle || value is vdArc || value is vdLine ||
                    value is vdPolyline || value == null)) return;
                // The old object's handler is removed before the new one is attached. Disconnect
                // also clears the field, which is then set to the new value.
                this.Disconnect();
                this.AddHistory("ReferenceObj", value);
                this.mReferenceObj = value;
                // Connect attaches the handler only for a non-null value.
                this.Connect();
            }
        }

        /// <summary>
        /// Primary parameter of vdDimension's ReferenceObj which can be 
        /// index or default number.
        /// </summary>
        [Browsable(false)]
        public object param1
        {
            get
            {
                // The int index, returned boxed as object.
                return this.mParam1;
            }
            set
            {
                // value must be a boxed int; unboxing anything else throws InvalidCastException.
                this.mParam1 = (int)value;
            }
        }

        /// <summary>
        /// Detaches the handler and forgets the reference, but only when the handler was attached
        /// and a reference exists.
        /// </summary>
        private void Disconnect()
        {
            if (connections > 0 && this.mReferenceObj != null)
            {
                this.mReferenceObj.OnAfterModifyObjectEx -= new vdDocument.AfterModifyObjectEventHandler(mReferenceObj_OnAfterModifyObjectEx);
                mReferenceObj = null;
                connections--;
            }
        }
        /// <summary>
        /// Attaches the handler when none is attached.
        /// </summary>
        private void Connect()
        {
            if (connections == 0 && this.mReferenceObj != null)
            {
                mReferenceObj.OnAfterModifyObjectEx += new vdDocument.AfterModifyObjectEventHandler(mReferenceObj_OnAfterModifyObjectEx);
                connections++;
            }
        }
        /// <summary>
        /// Depending on the reference's type and the property that changed, rebuilds the
        /// definition, line and text positions so the dimension keeps its relation to the object,
        /// with undo paused during those changes. It clears the reference when the object is
        /// deleted.
        /// </summary>
        void mReferenceObj_OnAfterModifyObjectEx(object sender, string propertyname)
        {

            if (this.ReferenceObj != null)
            {
                // Circle or arc: reacts to Radius, Center and ExtrusionVector changes.
                if ((this.ReferenceObj is vdCircle) || (this.ReferenceObj is vdArc))
                {
                    bool centerHasChanged = propertyname == "Center";
                    bool ecsHasChanged = propertyname == "ExtrusionVector";
                    if (propertyname == "Radius" ||
                        centerHasChanged ||
                        ecsHasChanged
                        )
                    {
                        double dRadius = 0;
                        gPoint cPoint = null;
                        Matrix ecsMat = null;
                        vdArc oArc = sender as vdArc;
                        vdCircle oCircle = sender as vdCircle;
                        // The center is expressed through the inverse of the object's
                        // ECS-plus-translation matrix. Points are rebuilt around it, and the whole
                        // dimension is then moved by that matrix.
                        if (oArc != null)
                        {
                            dRadius = oArc.Radius;
                            ecsMat = new Matrix();
                            ecsMat.ApplyECS2WCS(oArc.ExtrusionVector);
                            ecsMat.TranslateMatrix(oArc.Center.x, oArc.Center.y, oArc.Center.z);
                            cPoint = ecsMat.GetInvertion().Transform(oArc.Center);
                        }
                        else if (oCircle != null)
                        {
                            dRadius = oCircle.Radius;
                            ecsMat = new Matrix();
                            ecsMat.ApplyECS2WCS(oCircle.ExtrusionVector);
                            ecsMat.TranslateMatrix(oCircle.Center.x, oCircle.Center.y, oCircle.Center.z);
                            cPoint = ecsMat.GetInvertion().Transform(oCircle.Center);
                        }
                        // When the sender is neither an arc nor a circle, there is nothing to
                        // rebuild.
                        if (cPoint == null) return;

                        this.Invalidate();

                        // Diameter: both ends are placed on the new circle along the old line
                        // direction, and the text keeps its direction and distance from DefPoint1.
                        if (this.dimType == VdConstDimType.dim_Diameter)
                        {
                            double aLP1 = Globals.GetAngle(LinePosition, DefPoint1);
                            double aD1P1 = Globals.GetAngle(DefPoint1, LinePosition);
                            double aA1T1 = Globals.GetAngle(DefPoint1, TextPosition);
                            double dA1T1 = DefPoint1.Distance2D(TextPosition);
                            this.Document.UndoHistory.PushEnable(false);
                            this.DefPoint1 = gPoint.Polar(cPoint, aLP1, dRadius);
                            this.LinePosition = gPoint.Polar(cPoint, aD1P1, dRadius);
                            this.TextPosition = gPoint.Polar(DefPoint1, aA1T1, dA1T1);
                            this.Document.UndoHistory.PopEnable();
                        }
                        else if (this.dimType == VdConstDimType.dim_Radial)
                        {
                            // Radial: DefPoint1 becomes the center, and LinePosition is placed at
                            // the new radius in its old direction.
                            double aA1L1 = Globals.GetAngle(DefPoint1, LinePosition);
                            double aA1T1 = Globals.GetAngle(DefPoint1, TextPosition);
                            double dA1T1 = DefPoint1.Distance2D(TextPosition);
                            this.Document.UndoHistory.PushEnable(false);
                            this.DefPoint1 = cPoint;
                            this.LinePosition = gPoint.Polar(cPoint, aA1L1, dRadius);
                            this.TextPosition = gPoint.Polar(DefPoint1, aA1T1, dA1T1);
                            this.Document.UndoHistory.PopEnable();
                        }
                        else if (this.dimType == VdConstDimType.dim_Angular)
                        {
                            // Angular: the vertex moves to the center, and LinePosition and
                            // TextPosition keep their polar offsets from it.
                            double dLP1 = DefPoint1.Distance2D(LinePosition);
                            double aLP1 = Globals.GetAngle(DefPoint1, LinePosition);
                            double aDP31 = Globals.GetAngle(DefPoint1, DefPoint3);
                            double aDP41 = Globals.GetAngle(DefPoint1, DefPoint4);
                            double aA1T1 = Globals.GetAngle(DefPoint1, TextPosition);
                            double dA1T1 = DefPoint1.Distance2D(TextPosition);
                            this.Document.UndoHistory.PushEnable(false);
                            // For an arc, the arm points go to its start and end angles; for a
                            // circle, the old arm directions are kept at the new radius.
                            if (this.ReferenceObj is vdArc)
                            {
                                this.DefPoint1 = cPoint;
                                this.DefPoint3 = gPoint.Polar(cPoint, ((vdArc)this.ReferenceObj).StartAngle, dRadius);
                                this.DefPoint4 = gPoint.Polar(cPoint, ((vdArc)this.ReferenceObj).EndAngle, dRadius);
                                this.LinePosition = gPoint.Polar(cPoint, aLP1, dLP1);
                                this.TextPosition = gPoint.Polar(DefPoint1, aA1T1, dA1T1);
                            }
                            else
                            {
                                this.DefPoint1 = cPoint;
                                this.DefPoint3 = gPoint.Polar(cPoint, aDP31, dRadius);
                                this.DefPoint4 = gPoint.Polar(cPoint, aDP41, dRadius);
                                this.LinePosition = gPoint.Polar(cPoint, aLP1, dLP1);
                                this.TextPosition = gPoint.Polar(DefPoint1, aA1T1, dA1T1);
                            }
                            this.Document.UndoHistory.PopEnable();
                        }
                        // The final move by the object's matrix also runs with undo paused.
                        this.Document.UndoHistory.PushEnable(false);
                        this.Transformby(ecsMat);
                        this.Document.UndoHistory.PopEnable();
                        this.Invalidate();
                    }
                }
                else if (this.ReferenceObj != null && this.ReferenceObj is vdLine)
                {
                    // Line: the definition points follow the line's end points, taken through
                    // World2UserMatrix, and the figures are rebuilt.
                    if (propertyname == "StartPoint" || propertyname == "EndPoint")
                    {
                        this.Invalidate();
                        gPoint sp = ((vdLine)this.ReferenceObj).StartPoint;
                        gPoint ep = ((vdLine)this.ReferenceObj).EndPoint;
                        sp = this.Document.World2UserMatrix.Transform(sp);
                        ep = this.Document.World2UserMatrix.Transform(ep);
                        this.DefPoint1 = sp;
                        this.DefPoint2 = ep;
                        this.Update();
                        this.Invalidate();
                    }
                }
                else if (this.ReferenceObj is vdPolyline && propertyname == "VertexList")
                {
                    // Polyline: only vertex list changes matter, and only for a valid segment
                    // index in mParam1.
                    vdPolyline pl = this.ReferenceObj as vdPolyline;
					int segind = this.mParam1;
                    if(segind == -1) return;
                    vdCurve crv = pl.GetFigureAtSegmentIndex(segind);
                    if(crv == null) return;
                    // Angular on a line segment: the vertex is the segment's end vertex (index +
                    // 1), and the arms run toward the segment's start vertex and toward the next
                    // vertex.
                    if (crv is vdLine  &&
                        this.dimType == VdConstDimType.dim_Angular
                        && this.AngularType == VdConstDimAngularType.Angle
                        )
                    {
                        //Take the common endpoint of the polyline's trisegment                        
                        if (segind > pl.VertexList.Count - 2) return;
                        // A segment index pointing past the last pair of vertices returns before
                        // anything changes.
                        gPoint cvpoint = pl.VertexList[(segind + 1)].AsgPoint();
                        double clp = 0; // vdDimension center line position distance from segment's common endpoint etc
                        Matrix plecsmat = null;
                        //Take the distance between the common endpoint and the vdDimension's linePosition.
                        //This is the asked distance between the input segment's common endpoint and the
                        //vdDimension's linePosition in the new segment.
                        clp = cvpoint.Distance2D(this.LinePosition);
                        //Make the common endpoint to be seen as a gPoint object in world coordinates (mine)
                        //and then transfer it to polyline's eye coordinates
                        plecsmat = new Matrix();
                        plecsmat.ApplyECS2WCS(pl.ExtrusionVector);
                        plecsmat.TranslateMatrix(cvpoint.x, cvpoint.y, cvpoint.z);
                        cvpoint = plecsmat.GetInvertion().Transform(cvpoint);

                        //Find some parameters for distances and angles in vdDimension
                        double dLP1 = this.DefPoint1.Distance2D(this.LinePosition);
                        double aLP1 = Globals.GetAngle(this.DefPoint1, this.LinePosition);
                        double aDP31 = Globals.GetAngle(this.DefPoint1, this.DefPoint3);
                        double aDP41 = Globals.GetAngle(this.DefPoint1, this.DefPoint4);
                        //These angles refer to the input segment
                        double asclcp = Globals.GetAngle(pl.VertexList[(segind + 1)], pl.VertexList[segind]);
                        double ascpcp = 0;
                        // When the common vertex is the last one, the second arm keeps its old
                        // direction.
                        if (pl.VertexList.Count > segind + 2) ascpcp = Globals.GetAngle(pl.VertexList[(segind + 1)], pl.VertexList[(segind + 2)]);
                        else ascpcp = aDP41;
                        //We finished colecting parameters

                        this.Invalidate();
                        this.Document.UndoHistory.PushEnable(false);
                        this.DefPoint1 = cvpoint;
                        // The arm points keep the old vertex-to-LinePosition distance as radius,
                        // and LinePosition keeps its direction at the distance measured from the
                        // common vertex.
                        this.DefPoint3 = gPoint.Polar(cvpoint, asclcp, dLP1);
                        this.DefPoint4 = gPoint.Polar(cvpoint, ascpcp, dLP1);
                        this.LinePosition = gPoint.Polar(cvpoint, aLP1, clp);
                        this.TextPosition = plecsmat.GetInvertion().Transform(this.TextPosition);
                        //Bring back to ECS of PolyLine
                        this.Transformby(plecsmat);
                        this.Document.UndoHistory.PopEnable();
                        this.Invalidate();
                    }
                    else if (crv is vdLine)
                    {
                        // Other types on a line segment: the end vertex wraps to vertex 0 for the
                        // last segment of a closed polyline, while an open polyline's last index
                        // has no segment and returns.
                        this.Invalidate();
						if (segind > pl.VertexList.Count - 1) return;
						gPoint sp = pl.VertexList[segind];
						gPoint ep;
						if (segind > pl.VertexList.Count - 2)
						{
							if(pl.Flag == VdConstPlineFlag.PlFlagCLOSE)
								ep = pl.VertexList[0];
							else
								return;
						}
						else
							ep = pl.VertexList[(segind + 1)];
                        sp = this.Document.World2UserMatrix.Transform(sp);
                        ep = this.Document.World2UserMatrix.Transform(ep);
                        // When DefPoint2 sat on the new start, or DefPoint1 on the new end, the
                        // ends are swapped so each definition point stays on its side.
                        bool DP1dpsp = Globals.AreEqualLength(this.DefPoint1.Distance2D(sp), 0);
                        bool eitherOf = Globals.AreEqualLength(this.DefPoint2.Distance2D(sp), 0) ||
                            Globals.AreEqualLength(this.DefPoint1.Distance2D(ep), 0);
                        double aLP1 = this.DefPoint1.Distance2D(this.LinePosition);
                        double aTP1 = this.DefPoint1.Distance2D(this.TextPosition);
                        double tLP1 = Globals.GetAngle(this.DefPoint1, this.LinePosition);
                        double tTP1 = Globals.GetAngle(this.DefPoint1, this.TextPosition);
						double aLP2 = this.DefPoint2.Distance2D(this.LinePosition);                       
                        double aTP2 = this.DefPoint2.Distance2D(this.TextPosition);
                        double tLP2 = Globals.GetAngle(this.DefPoint2, this.LinePosition);
                        double tTP2 = Globals.GetAngle(this.DefPoint2, this.TextPosition);
                        if (eitherOf)
                        {
                            this.DefPoint1 = ep;
                            this.DefPoint2 = sp;
                        }
                        else
                        {
                            this.DefPoint1 = sp;
                            this.DefPoint2 = ep;
                        }
						// LinePosition and TextPosition are rebuilt from their old polar offsets,
						// taken from DefPoint1 when it matched the start and from DefPoint2
						// otherwise.
						if (DP1dpsp)
						{
							//rotate fix
							this.LinePosition = gPoint.Polar(this.DefPoint1, Globals.FixAngle(tLP1), aLP1);
							this.TextPosition = gPoint.Polar(this.DefPoint1, Globals.FixAngle(tTP1), aTP1);
						}
						else
						{
							this.LinePosition = gPoint.Polar(this.DefPoint2, Globals.FixAngle(tLP2), aLP2);
							this.TextPosition = gPoint.Polar(this.DefPoint2, Globals.FixAngle(tTP2), aTP2);
						}
						{
							this.Update();
							this.Invalidate();
						}
					}
					else if (crv is vdArc)
					{
						// Angular on an arc segment: the vertex goes to the arc center and the
						// arms to its start and end angles.
						if (this.dimType == VdConstDimType.dim_Angular)
						{
							double ArcRadius = 0;
							gPoint ArcCenter = null;
							Matrix Arcecsmat = null;
							vdArc myArc = (crv as vdArc);
							if(myArc!=null)
							{
                                ArcRadius=myArc.Radius;
                                Arcecsmat = new Matrix();
                                Arcecsmat.ApplyECS2WCS(myArc.ExtrusionVector);
                                Arcecsmat.TranslateMatrix(myArc.Center.x, myArc.Center.y, myArc.Center.z);
                                ArcCenter = Arcecsmat.GetInvertion().Transform(myArc.Center);
								double dLP1 = this.DefPoint1.Distance2D(this.LinePosition);
								double aLP1 = Globals.GetAngle(this.DefPoint1, this.LinePosition);
								double aDP31 = Globals.GetAngle(this.DefPoint1, this.DefPoint3);
								double aDP41 = Globals.GetAngle(this.DefPoint1, this.DefPoint4);

								this.Invalidate();
								this.Document.UndoHistory.PushEnable(false);
								this.DefPoint1 = ArcCenter;
								this.DefPoint3 = gPoint.Polar(ArcCenter, myArc.StartAngle, ArcRadius);
								this.DefPoint4 = gPoint.Polar(ArcCenter, myArc.EndAngle, ArcRadius);
								this.LinePosition = gPoint.Polar(ArcCenter, aLP1, dLP1);
								this.TextPosition = Arcecsmat.GetInvertion().Transform(this.TextPosition);
								this.Transformby(Arcecsmat);
								this.Document.UndoHistory.PopEnable();
								this.Invalidate();
							}
						}
						else if (this.dimType == VdConstDimType.dim_Radial)
						{
							// Radial on an arc segment: the center and radius follow the arc, and
							// LinePosition keeps its direction.
							double argRadius = 0;
							gPoint argCenter = null;
							Matrix argecsmat = null;
							vdArc myArc = (crv as vdArc);
							if(myArc!=null)
							{
								argRadius=myArc.Radius;
								argecsmat = new Matrix();
								argecsmat.ApplyECS2WCS(myArc.ExtrusionVector);
								argecsmat.TranslateMatrix(myArc.Center.x,myArc.Center.y,myArc.Center.z);
								argCenter = argecsmat.GetInvertion().Transform(myArc.Center);
								double aTP1 = this.DefPoint1.Distance2D(this.LinePosition);
								double tLP1 = Globals.GetAngle(this.DefPoint1, this.LinePosition);

								this.Invalidate();
								this.Document.UndoHistory.PushEnable(false);
								this.DefPoint1 = argCenter;
								this.LinePosition = gPoint.Polar(argCenter, tLP1, argRadius);
								this.TextPosition = argecsmat.GetInvertion().Transform(this.TextPosition);
								this.Transformby(argecsmat);
								this.Document.UndoHistory.PopEnable();
								this.Invalidate();
							}
						}
						else if (this.dimType == VdConstDimType.dim_Diameter)
						{
							// Diameter on an arc segment: both ends go on the arc, opposite each
							// other, along the old direction.
							double ArcRadius = 0;
							gPoint ArcCenter = null;
							Matrix Arcecsmat = null;
							vdArc myArc = (crv as vdArc);
							if(myArc!=null)
							{
								ArcRadius = myArc.Radius;
								Arcecsmat = new Matrix();
								Arcecsmat.ApplyECS2WCS(myArc.ExtrusionVector);
								Arcecsmat.TranslateMatrix(myArc.Center.x,myArc.Center.y,myArc.Center.z);
								ArcCenter = Arcecsmat.GetInvertion().Transform(myArc.Center);
								double aTP1 = this.DefPoint1.Distance2D(this.LinePosition);
								double tLP1 = Globals.GetAngle(this.DefPoint1, this.LinePosition);
								this.Invalidate();
								this.Document.UndoHistory.PushEnable(false);
								this.DefPoint1 = gPoint.Polar(ArcCenter, tLP1, ArcRadius);
								this.LinePosition = gPoint.Polar(ArcCenter, Globals.FixAngle(tLP1 + Math.PI), ArcRadius);
								this.TextPosition = Arcecsmat.GetInvertion().Transform(this.TextPosition);
								this.Transformby(Arcecsmat);
								this.Document.UndoHistory.PopEnable();
								this.Invalidate();
							}
						}
						else if (this.dimType == VdConstDimType.dim_Aligned)
						{
							// Aligned on an arc segment: handled like a line segment, using the
							// segment's vertices as the ends.
							this.Invalidate();
							if (segind > pl.VertexList.Count - 1) return;
							gPoint sp = pl.VertexList[segind];
							gPoint ep;
							if (segind > pl.VertexList.Count - 2)
							{
								if(pl.Flag == VdConstPlineFlag.PlFlagCLOSE)
									ep = pl.VertexList[0];
								else
									return;
							}
							else
								ep = pl.VertexList[(segind + 1)];
							sp = this.Document.World2UserMatrix.Transform(sp);
							ep = this.Document.World2UserMatrix.Transform(ep);
							bool DP1dpsp = Globals.AreEqualLength(this.DefPoint1.Distance2D(sp), 0);
							bool eitherOf = Globals.AreEqualLength(this.DefPoint2.Distance2D(sp), 0) ||
								Globals.AreEqualLength(this.DefPoint1.Distance2D(ep), 0);
							double aLP1 = this.DefPoint1.Distance2D(this.LinePosition);
							double aTP1 = this.DefPoint1.Distance2D(this.TextPosition);
							double tLP1 = Globals.GetAngle(this.DefPoint1, this.LinePosition);
							double tTP1 = Globals.GetAngle(this.DefPoint1, this.TextPosition);
							double aLP2 = this.DefPoint2.Distance2D(this.LinePosition);						
							double aTP2 = this.DefPoint2.Distance2D(this.TextPosition);
							double tLP2 = Globals.GetAngle(this.DefPoint2, this.LinePosition);
							double tTP2 = Globals.GetAngle(this.DefPoint2, this.TextPosition);
							if (eitherOf)
							{
								this.DefPoint1 = ep;
								this.DefPoint2 = sp;
							}
							else
							{
								this.DefPoint1 = sp;
								this.DefPoint2 = ep;
							}
							if (DP1dpsp)
							{
								//rotate fix
								this.LinePosition = gPoint.Polar(this.DefPoint1, Globals.FixAngle(tLP1), aLP1);
								this.TextPosition = gPoint.Polar(this.DefPoint1, Globals.FixAngle(tTP1), aTP1);
							}
							else
							{
								this.LinePosition = gPoint.Polar(this.DefPoint2, Globals.FixAngle(tLP2), aLP2);
								this.TextPosition = gPoint.Polar(this.DefPoint2, Globals.FixAngle(tTP2), aTP2);
							}
							{
								this.Update();
								this.Invalidate();
							}
						}
					}
				}
			}
			// For every type, a deleted reference is dropped through the setter.
			if (propertyname == "Deleted")
			{
				vdFigure sen = sender as vdFigure;
				if (sen == null) return;
				if (sen.Deleted)
					this.ReferenceObj = null;
			}
		}

        /// <summary>
        /// Returns if this vdDimension should be included in 
        /// another vdDimension
        /// </summary>        
        public bool ShouldBeTransformed(vdSelection selset,bool Disconnect)
        {
            // Without a reference, the dimension can always be transformed directly.
            if (this.mReferenceObj == null) return true;
            // Returns false when the reference is in the same selection, because the reference's
            // own changes then move this dimension through the handler.
            if (selset.FindItem(this.mReferenceObj)) return false;
            // Otherwise the reference can be dropped on request before true is returned.
            if (Disconnect) this.ReferenceObj = null;
            return true;
        }

        /// <summary>
        /// <para>Operation that defines the dimension's measurement depending on two selected vdLine objects</para>
        /// </summary>
        /// <param name="Line1Start">Start point of first Line,in WCS(world coordinates).</param>
        /// <param name="Line1End">End point of first Line,in WCS(world coordinates).</param>
        /// <param name="Line2Start">Start point of second Line,in WCS(world coordinates).</param>
        /// <param name="Line2End">End point of second Line,in WCS(world coordinates).</param>
        /// <param name="ArcPoint">Point through which the dimension measures the angle.</param>
        public void SetAngularFrom2Lines(gPoint Line1Start, gPoint Line1End, gPoint Line2Start, gPoint Line2End, gPoint ArcPoint)
        {
            // The vertex is the intersection of the two lines. Each line gives both of its
            // directions, and the four angles are sorted and shifted so the smallest is 0. The
            // sector containing ArcPoint supplies the arms, placed at ArcPoint's distance from the
            // vertex.
            this.dimType = VdConstDimType.dim_Angular;
            double[] a = new double[4];
            gPoint mintersection = new gPoint();
            Globals.IntersectionLL2D(Line1Start, Line1End, Line2End, Line2Start, mintersection);             
            double su_angle = Globals.GetAngle(mintersection, ArcPoint);
            double su_rad = mintersection.Distance3D(ArcPoint);

            a[0] = Globals.GetAngle(Line2End, Line2Start);
            a[1] = Globals.FixAngle(a[0] + Math.PI);
            a[2] = Globals.GetAngle(Line1Start, Line1End);
            a[3] = Globals.FixAngle(a[2] + Math.PI);
            Array.Sort(a);
            double first_angle = a[0];
            for (int i = 0; i < 4; i++)
                a[i] -= first_angle;
            su_angle = Globals.FixAngle(su_angle - first_angle);
            // For example, lines along the X and Y axes give 0, 90, 180 and 270 degrees, and an
            // ArcPoint at 45 degrees puts DefPoint3 at 0 and DefPoint4 at 90.
            if (su_angle >= a[0] && su_angle < a[1])
            {
                DefPoint3 = gPoint.Polar(mintersection, a[0] + first_angle, su_rad);
                DefPoint4 = gPoint.Polar(mintersection, a[1] + first_angle, su_rad);
            }
            else if (su_angle >= a[1] && su_angle < a[2])
            {
                DefPoint3 = gPoint.Polar(mintersection, a[1] + first_angle, su_rad);
                DefPoint4 = gPoint.Polar(mintersection, a[2] + first_angle, su_rad);
            }
            else if (su_angle >= a[2] && su_angle < a[3])
            {
                DefPoint3 = gPoint.Polar(mintersection, a[2] + first_angle, su_rad);
                DefPoint4 = gPoint.Polar(mintersection, a[3] + first_angle, su_rad);
            }
            else
            {
                // Past the last angle, the sector wraps from a[3] around to a[0].
                DefPoint3 = gPoint.Polar(mintersection, a[3] + first_angle, su_rad);
                DefPoint4 = gPoint.Polar(mintersection, a[0] + first_angle, su_rad);
            }
            // LinePosition is ArcPoint, so the arc passes through it.
            LinePosition = ArcPoint;
            DefPoint1 = mintersection;
        }
        void ISupportResolveReferenceObjects.ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
        {
            // Maps the source's reference to its counterpart through referenceObjects and copies
            // its segment index. The source must implement IvdReferenceObj.
            IvdReferenceObj vdReference = sourcefigure as IvdReferenceObj;
            this.ReferenceObj = referenceObjects.AddReference(vdReference.ReferenceObj);
            this.param1 = vdReference.param1;
        }
		/// <summary>
		/// Takes no action.
		/// </summary>
		void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
		{

		}
        /// <see cref="IvdPrimary.GetCompareHash"/>
        public override int GetCompareHash()
        {
            // Combines the type, the six points, the style's compare hash, the text, the dimension
            // type, the default-position flag and both rotations using multipliers 17 and 23.
            // Oblique, ScaleFactor, the overwrite masks and the custom style do not enter the
            // hash.
            int hash = 17;
            hash = (hash * 23) + this.GetType().GetHashCode();
            hash = (hash * 23) + Globals.GetCompareHash(this.DefPoint1);
            hash = (hash * 23) + Globals.GetCompareHash(this.DefPoint2);
            hash = (hash * 23) + Globals.GetCompareHash(this.DefPoint3);
            hash = (hash * 23) + Globals.GetCompareHash(this.DefPoint4);
            hash = (hash * 23) + Globals.GetCompareHash(this.TextPosition);
            hash = (hash * 23) + Globals.GetCompareHash(this.LinePosition);
            if (this.Style != null) hash = (hash * 23) + this.Style.GetCompareHashCode();
            hash = (hash * 23) + dimText.GetHashCode();
            hash = (hash * 23) + dimType.GetHashCode();
            hash = (hash * 23) + this.UsingDefaultTextPosition.GetHashCode();
            hash = (hash * 23) + Globals.GetCompareHashAngle(this.Rotation, -1);
            hash = (hash * 23) + Globals.GetCompareHashAngle(this.HorizontalRotation, -1);
            return hash;
        }
		#endregion
	}
}
