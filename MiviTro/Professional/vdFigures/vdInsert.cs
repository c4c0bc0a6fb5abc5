/*
 * Represents a placed reference to a block. It draws the block's entities through a matrix built
 * from the insertion point, X/Y/Z scales, Z rotation and extrusion, optionally repeated over a
 * grid of Rows by Columns, and adds its own world-space attributes and an optional clip curve. The
 * geometry setters and Transformby keep the attributes and the clip curve in step with the
 * insert's placement. Update clears the cached explosion so it is rebuilt on demand. Drawing,
 * Explode and the all-entities grip mode set the block's IsLock while walking its entities, and
 * they share one array rule: block entities shift by ColumnDist/Xscale and RowDist/Yscale in block
 * units, while attributes shift by polar offsets in world units. The insert registers with its
 * block while it has an owner, and it listens for edits to its clip curve so it refreshes when
 * that curve changes.
 */
using System;
using System.Collections;
using System.ComponentModel;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Serialize;
using MiviTro.Professional.Constants;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.PropertyList;
using MiviTro.Generics;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Implements a vdInsert object
    /// </summary>
    [Guid("AE91BCDB-6C02-4D68-BDF9-B97E19DC178C")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdInsert))]
    [ComVisible(true)]
    public sealed class vdInsert : vdFigure, IvdInsert, IAlignToView, IvdReferenceObj, ISupportResolveReferenceObjects
    {
        public const string classname = "vdInsert";
        #region Constractors

        /// <summary>
        /// Constractor
        /// </summary>
        /// <param name="doc">The vdDocument this object belongs to.This value will be set through the vdFigures.Add method</param>
        public vdInsert(vdDocument doc) : this() 
        {
            // The document is attached first so that setDocumentDefaults can read from it. The
            // insert has no owner yet, so ModifyBlock will not register it with any block until an
            // owner is set.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// Constractor
        /// </summary>
        /// <param name="doc">The vdDocument this object belongs to.This value will be set through the vdFigures.Add method</param>
        /// <param name="block">The vdBlock reference object</param>
        /// <param name="insertionpoint">The vdInsert insertion point</param>
        /// <param name="rotation">The vdInsert rotation</param>
        /// <param name="xscale">The vdInsert X scale</param>
        /// <param name="yscale">The vdInsert Y scale</param>
        /// <param name="zscale">The vdInsert Z scale</param>
        public vdInsert(vdDocument doc, vdBlock block, gPoint insertionpoint, double rotation, double xscale, double yscale, double zscale) : this(doc)
        {
            // Each value goes through its property setter, so before/after modify events and
            // history entries are raised for it. The attributes collection is still empty here, so
            // the scale and rotation setters have no attributes to move and only act on a clip
            // boundary, which a new insert does not have.
            Block = block;
            InsertionPoint = insertionpoint;
            Rotation = rotation;
            Xscale = xscale;
            Yscale = yscale;
            Zscale = zscale;
        }
        #endregion 


        /// <summary>
        /// Rotation about the ECS Z axis in radians. ECSMatrix applies it after the scales.
        /// </summary>
        double mRotation;
        gPoint mInsertionPoint = new gPoint();
        /// <summary>
        /// Scale factors start at 1. The setters refuse a value equal to zero, and Serialize writes
        /// a scale only when it differs from 1.
        /// </summary>
        double mXscale = 1, mYscale = 1, mZscale = 1;
        /// <summary>
        /// Array spacing in insert units. Copies in a row step along the insert's rotated X
        /// direction by the column distance, and rows step along the rotated Y direction by the row
        /// distance.
        /// </summary>
        double mrowdist = 0;
        double mcolumsdist = 0;
        /// <summary>
        /// Raw row and column counts. The Rows and Columns getters clamp them to at least 1, so a
        /// stored 0 or negative value behaves as a single copy.
        /// </summary>
        int mrows = 1;
        int mcolumns = 1;
        /// <summary>
        /// Name used by the Block getter to look the block up in the document's Blocks while mBlock
        /// is null. It is refreshed whenever Block is set to a non-null block.
        /// </summary>
        string mBlockName = "Unknown";
        /// <summary>
        /// The referenced block. After construction it is written only inside ModifyBlock, so the
        /// insert's registration as a reference of the block stays in step with this field.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdBlock mBlock;
        /// <summary>
        /// Created lazily by the ExtrusionVector getter. Null means it has not been read or set
        /// yet, and Dispose clears it again.
        /// </summary>
        Vector mExtrusionVector;
        /// <summary>
        /// Attributes owned by this insert. They are stored in world coordinates, which is why
        /// geometry changes transform them explicitly.
        /// </summary>
        vdAttribs mAttributes = new vdAttribs();
        /// <summary>
        /// When either align setting is on, the bounding box is flagged as view-aligned and grips
        /// reduce to the insertion point alone.
        /// </summary>
        bool mAlignToView;
        int mAlignToViewSize;
        /// <summary>
        /// Optional clip curve. It is assigned through ReferenceObj so that the modify-event
        /// subscription follows it.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdCurve mClipBoundary;
        /// <summary>
        /// Cache of the Explode result, used by IntersectWith. Update sets it back to null.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdEntities mEntities;

        #region vdInsert Constructor

        /// <summary> 
        /// Initializes a new instance of the <see cref="MiviTro.Professional.vdFigures.vdInsert"/> class.
        /// </summary>
		public vdInsert() 
        {
			// The attributes collection is created with its field initializer, and here it is
			// given this insert as owner.
			Attributes.InternalSetOwner(this);
		}

        #endregion

        #region Release Resources

        /// <summary>
        /// Call to release here resources
        /// </summary>
        public override void Dispose()
        {
            // Base disposal always runs. Everything after the owner check applies only to an
            // insert that no longer has an owner.
            base.Dispose();

            if (Owner != null) return; // the block is needed to save the file
            // Passing null unregisters the insert from its block and drops the reference. The
            // attributes are then disposed, the extrusion is cleared and the clip-curve handler is
            // removed.
            this.ModifyBlock(null);
            Attributes.Dispose();
            mExtrusionVector = null;
            Disconnect();
        }
        #endregion


        #region Properties

        /// <summary>
        /// Gets/sets the fading effect in db.
        /// </summary>
        public override byte FadeEffect
        {
            get
            {
                // For an external-reference block, the document-wide xref fade is used whenever it
                // is above zero. Otherwise, and for ordinary blocks, the figure's own value
                // applies. The setter always stores the figure's own value.
                if (Document != null && (Document.XrefFadeEffect > 0) && Block != null && Block.IsXref)
                {
                    return Document.XrefFadeEffect;
                }
                return base.FadeEffect;
        }
            set
            {
                base.FadeEffect = value;
            }
        }
        /// <summary> 
        /// Get/Set if the object's plane is aligned to the current view. 
        /// </summary> 
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("AlignToView"), GlobalizedDescription("Defines if the plane of the object is relative to the current view")]
        public bool AlignToView
        {
            get
            {
                return mAlignToView;
            }
            set
            {
                // Most setters in this class follow the same pattern: skip when unchanged, let a
                // before-modify handler veto the change, record history, store the value, then
                // raise the after-modify event.
                if (mAlignToView == value) return;
                if (!RaiseOnBeforeModify("AlignToView", value)) return;
                AddHistory("AlignToView", value);
                mAlignToView = value;

                RaiseOnAfterModify("AlignToView");
            }
        }
        /// <summary>
        /// PushAlignMatrix passes this size to the render together with the insert's scaled height.
        /// Any non-zero value also flags the bounding box as view-aligned and limits grips to the
        /// insertion point.
        /// </summary>
        [ScriptSerialize(0), GlobalizedCategory("Misc"), GlobalizedDisplayName("AlignToViewSize"), GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
        public int AlignToViewSize
        {
            get
            {
                return mAlignToViewSize;
            }
            set
            {
                if (mAlignToViewSize == value) return;
                if (!RaiseOnBeforeModify("AlignToViewSize", value)) return;
                AddHistory("AlignToViewSize", value);
                mAlignToViewSize = value;

                RaiseOnAfterModify("AlignToViewSize");
            }
        }

        /// <summary> 
        /// Called to get the bounding box of this figure. 
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // Draw, which this getter may call in its render branch, takes the same lock. C#
                // monitors are re-entrant, so that nested call on the same thread does not block.
                lock (this)
                {
                    // The cached box is recomputed only while it is empty and not yet marked as
                    // calculated. In every other case the stored box is returned unchanged.
                    if (mBoundBox.IsEmpty && !mBoundBox.IsCalculated)
                    {
                        if (Block != null)
                        {
                            // An external reference whose block has no entities yields the empty
                            // box without walking anything.
                            if (Block.IsXref && Block.Entities.Count == 0) return mBoundBox;
                            // A clip curve with a real area replaces the block content as the
                            // source of the box.
                            gPoints clippolypoints = GetClipPoints();
                            // if the insert is clipped the clipping figure defines the bounding box
                            if (clippolypoints != null)
                            {
                                gPoints newclippolypoints = (clippolypoints.Clone()) as gPoints;
                                mBoundBox.AddPoints(newclippolypoints);
                                // The box is flagged as view-aligned whenever either align setting
                                // is on. Invalidate and Draw read this flag.
                                mBoundBox.AlignToView = this.AlignToView || this.AlignToViewSize != 0;
                            }
                            else if (Block.IsXref)
                            {
                                //Compute bounding box without transforming individual entities due precession loss
                                Box bbox = new Box(Block.BoundingBox());
                                // An empty block box returns the empty cache without transforming
                                // anything.
                                if (bbox.IsEmpty) return mBoundBox;
                                // The corners of the block-space box are taken through ECSMatrix,
                                // so rotation or unequal scales give a box around the transformed
                                // corners rather than a tight fit.
                                gPoints bboxpnts = bbox.GetPoints();
                                this.ECSMatrix.Transform(bboxpnts);
                                mBoundBox.AddPoints(bboxpnts);
                                mBoundBox.AlignToView = this.AlignToView || this.AlignToViewSize != 0;
                            }
                            else if (!AlignToView && this.AlignToViewSize == 0 && Attributes.Count == 0 && Columns <= 1 && Rows <= 1)
                            {
                                //Compute bounding box without transforming individual entities due precession loss
                                Box bboxbase = new Box();
                                foreach (vdFigure fig in Block.Entities)
                                {
                                    // Attribute definitions and figures hidden inside the block
                                    // are left out of the box.
                                    if (fig is vdAttribDef) continue;
                                    else if (!Block.IsBlockFigVisible(fig)) continue;
                                    //only visible entities 
                                    bboxbase.AddBox(fig.BoundingBox);
                                }
                                if (bboxbase.IsEmpty) return mBoundBox;
                                gPoints bboxpnts = bboxbase.GetPoints();
                                this.ECSMatrix.Transform(bboxpnts);
                                mBoundBox.AddPoints(bboxpnts);
                            }
                            else
                            {
                                // All remaining cases (attributes, arrays, view alignment) are
                                // measured by drawing the whole insert into a BoundingBoxRender
                                // and copying the box that render accumulated.
                                BoundingBoxRender render = new BoundingBoxRender(this);
                                render.StartDraw(true);
                                if (render.Started)
                                {
                                    this.Draw(render);
                                    render.EndDraw();
                                }
                                mBoundBox.CopyFrom(render.BoundigBox);
                                mBoundBox.AlignToView = this.AlignToView || this.AlignToViewSize != 0;
                            }
                        }
                        return mBoundBox;
                    }
                    else return mBoundBox;
                }
            }
        }
        /// <summary> 
        /// Get/Set the the 3D Vector extrusion direction of the vdInsert object. 
        /// </summary> 
        [GlobalizedCategory("Geometry"), GlobalizedDisplayName("ExtrusionVector"), GlobalizedDescription("Get/Set the the 3D Vector extrusion direction of the vdInsert object."), ScriptSerialize]
        public Vector ExtrusionVector
        {
            get
            {
                // Created on first read, so callers never get null from this getter.
                if (mExtrusionVector == null) mExtrusionVector = new Vector();
                return mExtrusionVector;
            }
            set
            {
                // Equality is tested through the getter, which creates a default vector first if
                // none existed.
                if (ExtrusionVector.Equals(value)) return;
                if (!RaiseOnBeforeModify("ExtrusionVector", value)) return;
                AddHistory("ExtrusionVector", value);

                // Attributes and the clip curve are stored in world coordinates, so a change of
                // plane has to carry them along. Without a document nothing is moved.
                if (Document != null && (Attributes.Count > 0 || this.ClipBoundary != null))
                {
                    //on vector change the attributes of the insert must be transformed
                    Matrix mat = new Matrix();
                    // The matrix moves the insertion point to the origin, maps into the current
                    // ECS, back out through the new vector, and returns to the insertion point.
                    // The result is a change of plane that pivots about the insertion point.
                    mat.TranslateMatrix(-InsertionPoint.x, -InsertionPoint.y, -InsertionPoint.z);
                    mat.ApplyWCS2ECS(ExtrusionVector);
                    mat.ApplyECS2WCS(value);
                    mat.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);

                    // Both helpers are called with undo disabled and modify events frozen, so the
                    // moved attributes and curve record no history entries or events of their own.
                    if (Attributes.Count > 0) this.TransformAttributes(mat, true, true);
                    if (ClipBoundary != null) this.TransformClipObj(mat, true, true);
                }

                // The existing vector is overwritten in place; the caller's object is not kept.
                ExtrusionVector.CopyFrom(value);

                RaiseOnAfterModify("ExtrusionVector");
            }
        }
        /// <summary> 
        /// Get/Set the Insertion Point of the vdInsert object in World Coordinative System.
        /// </summary> 
        /// <seealso cref="MiviTro.Geometry.CoordinatesSystem"/> 
        [ScriptSerialize]
        [EditorAttribute(typeof(MiviTro.Professional.PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Geometry"), GlobalizedDisplayName("InsertionPoint"), GlobalizedDescription("Get/Set the Insertion Point of the vdInsert object in World Coordinative System.")]
        public gPoint InsertionPoint
        {
            get
            {
                // Recreated on demand if the field is null, so callers never get null from this
                // getter.
                if (mInsertionPoint == null) mInsertionPoint = new gPoint();
                return mInsertionPoint;
            }
            set
            {
                // Points are compared with AreEqual rather than by reference, so setting an equal
                // point does nothing.
                if (InsertionPoint.AreEqual(value)) return;
                if (!RaiseOnBeforeModify("InsertionPoint", value)) return;
                AddHistory("InsertionPoint", value);

                if (Document != null)
                {
                    if (Attributes.Count > 0 || this.ClipBoundary != null)
                    {
                        //on vector change the attributes of the insert must be transformed
                        Matrix mat = new Matrix();
                        // Only a translation by the difference between the new and old points is
                        // needed. Moving from (0,0,0) to (5,2,0) shifts every attribute and the
                        // clip curve by (5,2,0).
                        mat.TranslateMatrix(value - InsertionPoint);

                        if (Attributes.Count > 0) this.TransformAttributes(mat, true, true);
                        if (ClipBoundary != null) this.TransformClipObj(mat, true, true);
                    }
                }


                // The stored point object is kept and only its coordinates are overwritten.
                mInsertionPoint.CopyFrom(value);

                RaiseOnAfterModify("InsertionPoint");
            }
        }
        /// <summary> 
        /// Get/Set the X Scale Factor of the vdInsert object. 
        /// </summary> 
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault)), ScriptSerialize(1.0), GlobalizedCategory("Geometry"), GlobalizedDisplayName("Xscale"), GlobalizedDescription("Get/Set the X Scale Factor of the vdInsert object.")]
        public double Xscale
        {
            get
            {
                return mXscale;
            }
            set
            {
                // Both checks use the scale tolerance. A value equal to the current one, or equal
                // to zero, is dropped silently with no events.
                if (Globals.AreEqualScale(Xscale, value)) return;
                if (Globals.AreEqualScale(value, 0)) return;
                if (!RaiseOnBeforeModify("Xscale", value)) return;
                AddHistory("Xscale", value);

                if (Document != null)
                {
                    if (Attributes.Count > 0 || this.ClipBoundary != null)
                    {
                        //on vector change the attributes of the insert must be transformed
                        Matrix mat = new Matrix();
                        // The stretch is done in the insert's own frame. The matrix moves to the
                        // insertion point, enters the ECS plane, undoes the rotation so X is the
                        // block's X, scales X by new/old, then restores rotation, plane and
                        // position. Going from 2 to 3 stretches the attributes by 1.5 along the
                        // insert's rotated X axis around the insertion point.
                        mat.TranslateMatrix(-InsertionPoint.x, -InsertionPoint.y, -InsertionPoint.z);
                        mat.ApplyWCS2ECS(ExtrusionVector);
                        mat.RotateZMatrix(-Rotation);
                        // The ratio uses this.Xscale before mXscale is updated further down.
                        // Storing the new value first would give a factor of 1.
                        mat.ScaleMatrix(value / this.Xscale, 1, 1);
                        mat.RotateZMatrix(Rotation);
                        mat.ApplyECS2WCS(ExtrusionVector);
                        mat.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);

                        if (Attributes.Count > 0) TransformAttributes(mat, true, true);

                        if (ClipBoundary != null) this.TransformClipObj(mat, true, true);

                    }
                }

                // Stored only after attributes and the clip curve have been moved using the old
                // value.
                mXscale = value;

                RaiseOnAfterModify("Xscale");
            }
        }
        /// <summary> 
        /// Get/Set the Y Scale Factor of the vdInsert object. 
        /// </summary> 
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault)), ScriptSerialize(1.0), GlobalizedCategory("Geometry"), GlobalizedDisplayName("Yscale"), GlobalizedDescription("Get/Set the Y Scale Factor of the vdInsert object.")]
        public double Yscale
        {
            get
            {
                return mYscale;
            }
            set
            {
                // Same checks as Xscale: an unchanged or zero value is ignored silently.
                if (Globals.AreEqualScale(Yscale, value)) return;
                if (Globals.AreEqualScale(value, 0)) return;
                if (!RaiseOnBeforeModify("Yscale", value)) return;
                AddHistory("Yscale", value);

                if (Document != null)
                {
                    if (Attributes.Count > 0 || this.ClipBoundary != null)
                    {
                        //on vector change the attributes of the insert must be transformed
                        Matrix mat = new Matrix();
                        mat.TranslateMatrix(-InsertionPoint.x, -InsertionPoint.y, -InsertionPoint.z);
                        mat.ApplyWCS2ECS(ExtrusionVector);
                        mat.RotateZMatrix(-Rotation);
                        // As for Xscale, but the new/old ratio is applied along the insert's
                        // rotated Y axis.
                        mat.ScaleMatrix(1, value / this.Yscale, 1);
                        mat.RotateZMatrix(Rotation);
                        mat.ApplyECS2WCS(ExtrusionVector);
                        mat.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);

                        if (Attributes.Count > 0) TransformAttributes(mat, true, true);

                        if (ClipBoundary != null) this.TransformClipObj(mat, true, true);
                    }
                }

                mYscale = value;

                RaiseOnAfterModify("Yscale");
            }
        }
        /// <summary> 
        /// Get/Set the Z Scale Factor of the vdInsert object. 
        /// </summary> 
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault)), ScriptSerialize(1.0), GlobalizedCategory("Geometry"), GlobalizedDisplayName("Zscale"), GlobalizedDescription("Get/Set the Z Scale Factor of the vdInsert object.")]
        public double Zscale
        {
            get
            {
                return mZscale;
            }
            set
            {
                if (Globals.AreEqualScale(Zscale, value)) return;
                if (Globals.AreEqualScale(value, 0)) return;
                if (!RaiseOnBeforeModify("Zscale", value)) return;
                AddHistory("Zscale", value);

                if (Document != null)
                {
                    if (Attributes.Count > 0 || this.ClipBoundary != null)
                    {
                        //on vector change the attributes of the insert must be transformed
                        Matrix mat = new Matrix();
                        mat.TranslateMatrix(-InsertionPoint.x, -InsertionPoint.y, -InsertionPoint.z);
                        mat.ApplyWCS2ECS(ExtrusionVector);
                        mat.RotateZMatrix(-Rotation);
                        // The Z stretch uses the same framing. Rotation about Z does not change Z
                        // values, so only the plane and position steps affect the result.
                        mat.ScaleMatrix(1, 1, value / this.Zscale);
                        mat.RotateZMatrix(Rotation);
                        mat.ApplyECS2WCS(ExtrusionVector);
                        mat.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);

                        if (Attributes.Count > 0) TransformAttributes(mat, true, true);

                        if (ClipBoundary != null) this.TransformClipObj(mat, true, true);
                    }
                }

                mZscale = value;

                RaiseOnAfterModify("Zscale");
            }
        }
        /// <summary> 
        /// Get/Set the Rotation of the vdInsert object in Radians. 
        /// </summary> 
        [EditorAttribute(typeof(MiviTro.Professional.PropertyList.getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), TypeConverter(typeof(DoubleAngularConverter))  ,ScriptSerialize(0.0), GlobalizedCategory("Geometry"), GlobalizedDisplayName("Rotation"), GlobalizedDescription("Get/Set the Rotation of the vdInsert object in Radians.")]
        public double Rotation
        {
            get
            {
                return mRotation;
            }
            set
            {
                // Angles are compared with the angle tolerance, and an equal angle skips
                // everything.
                if (Globals.AreEqualAngle(Rotation, value)) return;
                if (!RaiseOnBeforeModify("Rotation", value)) return;
                AddHistory("Rotation", value);

                if (Document != null)
                {
                    if (Attributes.Count > 0 || this.ClipBoundary != null)
                    {
                        //on vector change the attributes of the insert must be transformed
                        Matrix mat = new Matrix();
                        mat.TranslateMatrix(-InsertionPoint.x, -InsertionPoint.y, -InsertionPoint.z);
                        mat.ApplyWCS2ECS(ExtrusionVector);
                        // Only the difference is applied. Rotating from 0.5 to 0.8 radians turns
                        // the attributes and the clip curve by 0.3 radians about the insertion
                        // point within the insert's plane.
                        mat.RotateZMatrix(value - Rotation);
                        mat.ApplyECS2WCS(ExtrusionVector);
                        mat.TranslateMatrix(InsertionPoint.x, InsertionPoint.y, InsertionPoint.z);

                        if (Attributes.Count > 0) this.TransformAttributes(mat, true, true);
                        if (ClipBoundary != null) this.TransformClipObj(mat, true, true);
                    }
                }

                mRotation = value;

                RaiseOnAfterModify("Rotation");
            }
        }
        /// <summary> 
        /// Get/Set the vdBlock object which refers to the vdInsert object. 
        /// </summary> 
        [TypeConverter(typeof(BlockTypeConverterNoExpand)), ScriptSerialize(), GlobalizedCategory("Misc"), GlobalizedDisplayName("Block"), GlobalizedDescription("Get/Set the vdBlock object which refers to the vdInsert object.")]
        public vdBlock Block
        {
            get
            {
                // Resolved lazily by name when the reference is missing. FindName's result,
                // possibly null, goes through ModifyBlock, so a found block is registered at once
                // if the insert has an owner.
                if (mBlock == null && Document != null)
                    ModifyBlock(Document.Blocks.FindName(mBlockName));

                return mBlock;
            }
            set
            {
                // The comparison is by reference. Assigning the same block does nothing, but a
                // different block object with the same name still counts as a change.
                if ((object)Block == (object)value) return;
                if (!RaiseOnBeforeModify("Block", value)) return;

                // A deleted block is marked live again when a non-deleted insert starts
                // referencing it.
                if (!this.Deleted && value != null && value.Deleted)
                    value.Deleted = false;

                this.AddHistory("Block", value);

                this.ModifyBlock(value);

                // Setting null leaves the old name in mBlockName, so a later Block read looks that
                // name up in the document again.
                if (mBlock != null) mBlockName = mBlock.Name;

                RaiseOnAfterModify("Block");
            }
        }
        /// <summary> 
        /// Represents the Attributes collection of the vdInsert object. 
        /// </summary> 
        [ScriptSerialize, GlobalizedCategory("Misc"), GlobalizedDisplayName("Attributes"), GlobalizedDescription("Represents the Attributes collection of the vdInsert object.")]
        public MiviTro.Professional.vdCollections.vdAttribs Attributes
        {
            get { return mAttributes; }
        }
        /// <summary> 
        /// Get/Set the number of Rows that the vdInsert object will be copied. 
        /// </summary> 
        [ScriptSerialize(1), GlobalizedCategory("Array"), GlobalizedDisplayName("Rows"), GlobalizedDescription("Get/Set the number of Rows that the vdInsert object will be copied.")]
        public int Rows
        {
            get
            {
                // Clamped to a minimum of 1. mrows keeps whatever was stored, and Serialize writes
                // it only when it is above 1.
                return Math.Max(1, mrows);
            }
            set
            {
                // The comparison uses the clamped value, so setting 0 or a negative number while
                // Rows is 1 is ignored.
                if (this.Rows.Equals(value)) return;
                if (!RaiseOnBeforeModify("Rows", value)) return;
                this.AddHistory("Rows", value);
                mrows = value;

                RaiseOnAfterModify("Rows");
            }
        }
        /// <summary> 
        /// Get/Set the number of Columns that the vdInsert object will be copied.
        /// </summary> 
        [ScriptSerialize(1), GlobalizedCategory("Array"), GlobalizedDisplayName("Columns"), GlobalizedDescription("Get/Set the number of Columns that the vdInsert object will be copied.")]
        public int Columns
        {
            get
            {
                // Same clamp as Rows: a stored value below 1 reads as 1.
                return Math.Max(1, mcolumns);
            }
            set
            {
                // Compared with the clamped value, so setting 0 or a negative count on a
                // single-column insert is ignored.
                if (this.Columns.Equals(value)) return;
                if (!RaiseOnBeforeModify("Columns", value)) return;
                AddHistory("Columns", value);
                mcolumns = value;

                RaiseOnAfterModify("Columns");
            }
        }
        /// <summary> 
        /// Get/Set The Column Distance between the copied vdInsert objects. 
        /// </summary> 
        [ScriptSerialize(0.0), TypeConverter(typeof(DoubleLinearConverter)), EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), GlobalizedCategory("Array"), GlobalizedDisplayName("ColumnDist"), GlobalizedDescription("Get/Set The Column Distance between the copied vdInsert objects.")]
        public double ColumnDist
        {
            get
            {
                return mcolumsdist;
            }
            set
            {
                // Distances are compared with the length tolerance. Block-space offsets use this
                // value divided by Xscale, while attribute offsets use it directly along the
                // rotation.
                if (Globals.AreEqualLength(ColumnDist, value)) return;
                if (!RaiseOnBeforeModify("ColumnDist", value)) return;
                AddHistory("ColumnDist", value);
                mcolumsdist = value;

                RaiseOnAfterModify("ColumnDist");
            }
        }
        /// <summary> 
        /// Get/Set The Row Distance between the copied vdInsert objects. 
        /// </summary> 
        [ScriptSerialize(0.0), TypeConverter(typeof(DoubleLinearConverter)), EditorAttribute(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor)), GlobalizedCategory("Array"), GlobalizedDisplayName("RowDist"), GlobalizedDescription("Get/Set The Row Distance between the copied vdInsert objects.")]
        public double RowDist
        {
            get
            {
                return mrowdist;
            }
            set
            {
                // Same rule as ColumnDist, applied along the rotated Y direction, with block-space
                // offsets divided by Yscale.
                if (Globals.AreEqualLength(RowDist, value)) return;
                if (!RaiseOnBeforeModify("RowDist", value)) return;
                AddHistory("RowDist", value);
                mrowdist = value;

                RaiseOnAfterModify("RowDist");
            }
        }

        /// <summary> 
        /// Get/Set a curve object indicating the boundary to clip. 
        /// </summary> 
        [ScriptSerialize, GlobalizedCategory("Misc"), GlobalizedDisplayName("ClipBoundary"), GlobalizedDescription("Get/Set a curve object indicating the boundary to clip.")]
        public vdCurve ClipBoundary
        {
            get
            {
                return mClipBoundary;
            }
            set
            {
                // There is no equality check, so assigning the current curve still raises events,
                // records history and re-subscribes through ReferenceObj.
                if (!RaiseOnBeforeModify("ClipBoundary", value)) return;
                AddHistory("ClipBoundary", value);
                // ReferenceObj moves the change-event subscription from the old curve to the new
                // one.
                this.ReferenceObj = value;
                RaiseOnAfterModify("ClipBoundary");
            }
        }

        /// <summary>
        /// Returns the clip curve as a world-space polygon. It returns null when there is no curve,
        /// when the curve is deleted, or when its samples enclose no area within the default
        /// tolerance. Callers treat null as not clipped.
        /// </summary>
        gPoints GetClipPoints()
        {
            if (mClipBoundary != null)
            {
                if (mClipBoundary.Deleted) return null;
                // The sampled points are in the curve's own coordinates. The area test runs on
                // them as they are, and only afterwards are they taken to world through the
                // curve's ECSMatrix.
                gPoints clippolypoints = mClipBoundary.GetSamplePoints(0, 0);

                if (Globals.AreEqual(clippolypoints.Area(), 0.0, Globals.DefaultAreaEquality)) return null;
                mClipBoundary.ECSMatrix.Transform(clippolypoints);
                return clippolypoints;
            }
            return null;

        }

        #endregion

        #region Basics

        /// <summary>
        /// Invalidates the object
        /// </summary>
        public override void Invalidate()
        {
            // When the cached box is view-aligned, its on-screen extent depends on the view, so a
            // document-level Invalidate with Rectangle.Empty is issued in addition to the base
            // invalidation.
            base.Invalidate();
            if (Document != null && BoundingBox.AlignToView)
            {
                Document.Invalidate(Rectangle.Empty);
            }
        }
        /// <summary>
        /// Get the tabledependencies
        /// </summary>
        /// <param name="args"></param>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // Nothing is added when the base call already found the object or when the insert is
            // deleted.
            if (args.IsObjectFound) return;
            if (Deleted) return;
            // The block is recorded even when it is null. It is then walked only if it is not
            // locked; the lock around the walk means a block already being walked higher up is
            // recorded but not entered again.
            args.AddItem(Block);
            if (Block != null && !Block.IsLock)
            {
                Block.IsLock = true;
                Block.GetTableDependecies(args);
                Block.IsLock = false;
            }
            // Attributes report their own dependencies after the block.
            Attributes.GetTableDependecies(args);
        }
        void CalculateEntities()
        {
            // Explodes once and keeps the result until Update clears it. Explode can return null,
            // in which case the next call tries again.
            if (mEntities == null) mEntities = Explode();
        }
        /// <summary> 
        /// Calculates osnaps. 
        /// </summary> 
        public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
        {
            // Only INS mode produces points. Any other mode adds nothing, so the method returns
            // false.
            if (mode == OsnapMode.NONE) return false;
            int count = osnaps.Count;
            if (mode == OsnapMode.INS)
            {
                int mcolumns = Math.Max(Columns, 1);
                int mrows = Math.Max(Rows, 1);
                // The insertion point is taken back into block space so that the block-unit array
                // offsets can be added. With ColumnDist 20 and Xscale 2, the second column sits 10
                // block units away, and the ECSMatrix passed to OsnapPoint scales that back to 20.
                gPoint pp = ECSMatrix.GetInvertion().Transform(InsertionPoint);
                for (int m = 0; m < mcolumns; m++)
                {
                    for (int n = 0; n < mrows; n++)
                    {
                        osnaps.AddItem(new OsnapPoint(pp + new gPoint(m * ColumnDist / Xscale, n * RowDist / Yscale, 0), mode, object2viewcs, ECSMatrix, OsnapPoint.PointCoordSystem.ECS, this, osnaps.RenderingObject as IvdRenderViewProperties));
                    }
                }
            }
            // True when at least one point was added by this call.
            return (osnaps.Count != count);
        }
        /// <summary>
        /// checks if <see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> intersects with the vdInsert object.
        /// </summary>
        /// <param name="pEntity">The <see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> to check if intersects</param>
        /// <param name="intersectOption"><see cref="MiviTro.Professional.Constants.VdConstInters"/> option for intersection</param>
        /// <param name="intPoints">container of gPoint vectors</param>
        /// <returns></returns>
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            if (pEntity == null) return false;
            bool retvalue = false;
            // Intersections are computed against the cached exploded entities, so arrays and
            // attribute values are tested as individual figures.
            CalculateEntities();
            if (mEntities == null) return false;
            foreach (vdFigure figure in mEntities)
            {
                // retvalue stands on the right of ||, so every figure is still tested and adds its
                // points after the first hit.
                retvalue = figure.IntersectWith(pEntity, intersectOption, intPoints) || retvalue;
            }
            return retvalue;
        }
        /// <summary> 
        /// Explodes the vdInsert figure to its contained entities. 
        /// </summary> 
        public override vdEntities Explode()
        {
            // There is no explosion for a missing or external block, an empty insert, or a locked
            // block. The lock check also stops an insert that is reached again while its own block
            // is being walked.
            if (Block == null) return null;
            if (Block.IsXref) return null;
            if (Block.Entities.Count == 0 && Attributes.Count == 0) return null;
            if (Block.IsLock) return null;

            // Results are built in a collection with an unregistered document. With a document,
            // extended-property matching is set to TypeSameAndInsert and undo recording is off
            // until both are popped at the end.
            vdEntities retentities = new vdEntities();
            retentities.SetUnRegisterDocument(this.Document);
            if (this.Document != null)
            {
                this.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.TypeSameAndInsert);
                this.Document.UndoHistory.PushEnable(false);
            }
            bool noneintegrals = false;

            // noneintegrals is true when |Xscale| and |Yscale| match within the scale tolerance,
            // and then every entity takes the plain copy branch. Only when they differ are
            // rectangles, polylines, arcs and circles turned into shapes that can take unequal X
            // and Y scaling.
            noneintegrals = Globals.AreEqual(Math.Abs(Xscale), Math.Abs(Yscale), Globals.DefaultScaleEquality);

            vdFigure newentity;

            vdEntities entstoExplode = Block.Entities;

            // set the flag is lock to true in order to stop listdeleting
            this.Block.IsLock = true;

            // GetNewAddedOfItem returns the copy already made for a source figure, and
            // AddReference makes one when there is none. Each source figure is therefore copied at
            // most once into retentities.
            ResolveReferenceObjects lp = new ResolveReferenceObjects(retentities, entstoExplode);

            foreach (vdFigure entity in entstoExplode)
            {
                if (!entity.Deleted)
                {
                    // Non-constant attribute definitions are skipped. Their values live in the
                    // insert's own attributes, which are added at the end.
                    if (entity.GetType() == typeof(vdAttribDef) && (((vdAttribDef)entity).IsConstant == false)) continue;
                    newentity = entity;
                    //image clone does not make an exact copy
                    if (((entity is vdRect) && !(entity is vdImage)) && !noneintegrals) newentity = ((vdRect)entity).AsPolyline();
                    // A polyline, including a rectangle just turned into one, is broken into
                    // segments. Arc segments become ellipses because an arc scaled differently in
                    // X and Y is no longer circular.
                    if ((newentity is vdPolyline) && !noneintegrals)
                    {
                        foreach (vdFigure figure in (newentity as vdPolyline).Explode())
                        {
                            if (figure is vdArc)
                            {
                                vdEllipse ellipse = (figure as vdArc).AsEllipse();
                                // ByBlock colour, line weight and line type are replaced by the
                                // insert's own values, since the exploded figures no longer sit
                                // inside the block. The same three replacements are made for each
                                // figure added below.
                                if (ellipse.PenColor.ByBlock) ellipse.PenColor = this.PenColor;
                                if (ellipse.LineWeight == VdConstLineWeight.LW_BYBLOCK) ellipse.LineWeight = this.LineWeight;
                                if (ellipse.LineType == Document.LineTypes.ByBlock) ellipse.LineType = this.LineType;

                                retentities.AddItem(ellipse);

                            }
                            else
                            {
                                vdFigure newfigure = figure.Clone(null) as vdFigure;
                                if (newfigure.PenColor.ByBlock) newfigure.PenColor = this.PenColor;
                                if (newfigure.LineWeight == VdConstLineWeight.LW_BYBLOCK) newfigure.LineWeight = this.LineWeight;
                                if (newfigure.LineType == Document.LineTypes.ByBlock) newfigure.LineType = this.LineType;
                                retentities.AddItem(newfigure);

                            }
                        }

                    }
                    else if ((newentity is vdArc) && !noneintegrals)
                    {
                        // A standalone arc or circle is likewise turned into an ellipse when the
                        // scales differ.
                        vdEllipse ellipse = (newentity as vdArc).AsEllipse();
                        if (ellipse.PenColor.ByBlock) ellipse.PenColor = this.PenColor;
                        if (ellipse.LineWeight == VdConstLineWeight.LW_BYBLOCK) ellipse.LineWeight = this.LineWeight;
                        if (ellipse.LineType == Document.LineTypes.ByBlock) ellipse.LineType = this.LineType;

                        retentities.AddItem(ellipse);
                    }
                    else if ((newentity is vdCircle) && !noneintegrals)
                    {
                        vdEllipse ellipse = (newentity as vdCircle).AsEllipse();
                        if (ellipse.PenColor.ByBlock) ellipse.PenColor = this.PenColor;
                        if (ellipse.LineWeight == VdConstLineWeight.LW_BYBLOCK) ellipse.LineWeight = this.LineWeight;
                        if (ellipse.LineType == Document.LineTypes.ByBlock) ellipse.LineType = this.LineType;

                        retentities.AddItem(ellipse);
                    }
                    else
                    {
                        // Everything else is copied through lp. When no copy can be made, the
                        // source figure is skipped.
                        vdFigure newfigure = lp.GetNewAddedOfItem(newentity);
                        if (newfigure == null)
                        {
                            newfigure = lp.AddReference(newentity, false, false);
                            if (newfigure == null) continue;
                        }

                        if (newfigure.PenColor.ByBlock) newfigure.PenColor = this.PenColor;
                        if (newfigure.LineWeight == VdConstLineWeight.LW_BYBLOCK) newfigure.LineWeight = this.LineWeight;
                        if (newfigure.LineType == Document.LineTypes.ByBlock) newfigure.LineType = this.LineType;
                    }

                }
            }
            // reset the flag is lock to false in order start listdeleting
            this.Block.IsLock = false;

            //store into explosion
            vdEntities preexplosion = retentities;
            // In the second pass, each grid cell gets its own copy of the first-pass results,
            // taken to world by the cell offset followed by ECSMatrix.
            vdEntities explosion = new vdEntities();
            explosion.SetUnRegisterDocument(Document);

            int tcol = Columns;
            int trow = Rows;
            if (tcol == 0 || trow == 0)
            {
                tcol = 1;
                trow = 1;
            }
            //Lets make the Rows and the columns 
            for (int j = 0; j < tcol; j++)
            {
                for (int k = 0; k < trow; k++)
                {
                    // A fresh resolver per cell keeps copies in different cells from being treated
                    // as the same figure.
                    lp = new ResolveReferenceObjects(explosion, preexplosion);
                    // The offset is in block units so that ECSMatrix's scaling turns it back into
                    // insert units. ColumnDist 20 with Xscale 2 gives 10 here and 20 after
                    // scaling.
                    gPoint movP = new gPoint(j * ColumnDist / Xscale, k * RowDist / Yscale, 0);
                    Matrix mat = new Matrix();
                    mat.TranslateMatrix(movP);
                    mat.Multiply(this.ECSMatrix);
                    foreach (vdFigure explodedentity in preexplosion)
                    {
                        vdFigure copiedentity = lp.GetNewAddedOfItem(explodedentity);
                        if (copiedentity == null)
                        {
                            copiedentity = lp.AddReference(explodedentity, false, false);
                            if (copiedentity == null) continue;
                        }
                        // Images lose KeepAspect when the X and Y scales differ, so the transform
                        // can stretch them.
                        if ((copiedentity is vdImage) && !noneintegrals)
                            (copiedentity as vdImage).KeepAspect = false;

                        copiedentity.Transformby(mat);
                    }
                }
            }
            // The first-pass copies were templates only and are emptied once every cell has its
            // own copies.
            preexplosion.RemoveAll();

            retentities = explosion;

            for (int j = 0; j < tcol; j++)
            {
                for (int k = 0; k < trow; k++)
                {
                    // Attributes already sit in world coordinates, so their cell offset is built
                    // in world units, starting with j*ColumnDist along Rotation. For Rotation 0,
                    // ColumnDist 5 and RowDist 3, cell (1,2) moves by (5,6,0).
                    gPoint movPm = gPoint.Polar(new gPoint(), Rotation, j * ColumnDist);
                    // Globals.HALF_PI is a quarter turn. Rows therefore step along the insert's
                    // rotated Y direction.
                    movPm = gPoint.Polar(movPm, Rotation + Globals.HALF_PI, k * RowDist);

                    Matrix mat = new Matrix();
                    mat.TranslateMatrix(movPm);
                    foreach (vdAttrib attrib in Attributes)
                    {
                        // Each non-constant attribute becomes a standalone attribute definition
                        // carrying its tag, value, display mode and resolved pen settings.
                        // Constant attributes are left out.
                        if (attrib.IsConstant == false)
                        {
                            vdAttribDef newattribdef = new vdAttribDef();
                            newattribdef.MatchProperties(attrib, null);
                            newattribdef.InVisibleMode = attrib.InVisibleMode;
                            newattribdef.ValueString = attrib.ValueString;
                            newattribdef.TagString = attrib.TagString;

                            if (newattribdef.PenColor.ByBlock) newattribdef.PenColor = this.PenColor;
                            if (newattribdef.LineWeight == VdConstLineWeight.LW_BYBLOCK) newattribdef.LineWeight = this.LineWeight;
                            if (newattribdef.LineType == Document.LineTypes.ByBlock) newattribdef.LineType = this.LineType;

                            newattribdef.Transformby(mat);
                            retentities.AddItem(newattribdef);
                        }
                    }
                }
            }

            // The pushes made at the start are undone before returning.
            if (Document != null)
            {
                Document.PopMatchXproperties();
                Document.UndoHistory.PopEnable();
            }

            // The returned collection holds the per-cell copies followed by the converted
            // attributes.
            return retentities;
        }
        /// <summary>
        /// The vdInsert object to match this object with
        /// </summary>
        /// <param name="_from"><see cref="MiviTro.Professional.vdPrimaries.vdFigure"/> that we need to copy properties from</param>
        /// <param name="thisdocument">vdDocument this object belongs to</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);

            vdInsert _insert = _from as vdInsert;
            if (_insert == null) return;
            // Attributes are cleared before the geometry is copied. The setters below therefore
            // only carry a clip boundary along, and they do not move attributes that are about to
            // be replaced.
            this.Attributes.RemoveAll(); // remove all the attributes

            // Each value goes through its setter, raising events and history just as a user edit
            // would.
            Rows = _insert.Rows;
            Columns = _insert.Columns;
            ColumnDist = _insert.ColumnDist;
            RowDist = _insert.RowDist;
            ExtrusionVector = _insert.ExtrusionVector;
            InsertionPoint = _insert.InsertionPoint;
            Xscale = _insert.Xscale;
            Yscale = _insert.Yscale;
            Zscale = _insert.Zscale;
            Rotation = _insert.Rotation;
            AlignToView = _insert.AlignToView;
            AlignToViewSize = _insert.AlignToViewSize;

            // A source in another document has its block copied into this document through
            // InsertCopyOf; within the same document the block is shared. In the same-document
            // case, a null source block leaves this insert's block unchanged.
            if (Document != null && Document != _insert.Document)
            {
                Block = Document.Blocks.InsertCopyOf(_insert.Block);
            }
            else if (_insert.Block != null)
            {
                Block = _insert.Block;
            }

            // Attributes are cloned for thisdocument, so the two inserts do not share attribute
            // objects.
            foreach (vdAttrib vdattrib in _insert.Attributes)
            {
                this.Attributes.AddItem(vdattrib.Clone(thisdocument) as vdAttrib);
            }
            // The clip boundary is shared only for dynamic objects (the clones an action previews), so a normal copy does not pick
            // up the source's clip curve.
            if (PrimaryFlag == vdPrimary.CloneFlagActionMirror) this.ClipBoundary = _insert.ClipBoundary;
        }
        #endregion

        #region Grip Point Controling

        /// <summary>
        /// Counts the grips for the current grip mode without building them. A view-aligned insert
        /// has one. Standard mode has one per grid cell plus the optional rotation grip.
        /// All-entities mode counts grips of eligible block entities and attributes per cell,
        /// attribute mode counts one per cell plus attribute grips, and boundary mode has nine.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            int pecount = 0;
            vdDocument.VdConstGripBlock gripblock = vdDocument.VdConstGripBlock.GripSTANDARD;
            if (Document !=null) gripblock = Document.GripBlock;
            // A view-aligned insert offers only its insertion point, whatever the grip mode.
            if (this.AlignToView || this.AlignToViewSize != 0)
            {
                pecount += 1;
                return pecount;

            }
            switch (gripblock)
            {
                case vdDocument.VdConstGripBlock.GripSTANDARD:
                    int tcol = Columns;
                    int trow = Rows;
                    if (tcol == 0 || trow == 0)
                    {
                        tcol = 1;
                        trow = 1;
                    }
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            pecount += 1;
                        }
                    }
                    // The extra rotation grip exists only for a single, non-arrayed insert with
                    // ExtraInsertGrips turned on in the document.
                    if (Columns == 1 && Rows == 1 && Document != null)
                        if ((Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraInsertGrips) == vdDocument.ExtraGripsEnum.ExtraInsertGrips) pecount += 1;
                    break;
                case vdDocument.VdConstGripBlock.GripALLENTITIES:
                    if (Block == null || (Block.Entities.Count == 0 && Attributes.Count == 0)) return pecount;
                    // A locked block gives no entity grips. The lock is also held while this
                    // block's entities are counted.
                    if (Block.IsLock) return pecount;

                    vdEntities entstoExplode = Block.Entities;
                    this.Block.IsLock = true;
                    tcol = Columns;
                    trow = Rows;
                    if (tcol == 0 || trow == 0)
                    {
                        tcol = 1;
                        trow = 1;
                    }
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            foreach (vdFigure entity in entstoExplode)
                            {
                                if (Block.IsBlockFigVisible(entity))
                                {
                                    // Attribute definitions are counted only when they are
                                    // constant, visible and not position-locked. All other figures
                                    // pass this test.
                                    if (!((entity.GetType() == typeof(vdAttribDef)) && (((((vdAttribDef)entity).IsConstant == false) || (((vdAttribDef)entity).InVisibleMode)|| !Block.IsBlockFigVisible(entity) || (((vdAttribDef)entity).IsLockedPosition)))))
                                    {
                                        // Figures on a locked layer are skipped, unless the
                                        // document allows grips on locked layers or there is no
                                        // document or layer.
                                        if (Document == null || ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) != 0) || entity.Layer == null || (!entity.Layer.Lock)) pecount += entity.GetValidGripPointsItems();
                                    }
                                }
                            }
                        }
                    }
                    this.Block.IsLock = false;
                    // External references and inserts without attributes stop after the block
                    // entities.
                    if (Block.IsXref == true || Attributes.Count <= 0) break;
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            foreach (vdAttrib attrib in Attributes)
                            {
                                if (Block.IsBlockFigVisible(attrib) && ((attrib.IsConstant == false)))
                                {
                                    if (Document == null || ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) != 0) || attrib.Layer == null || (!attrib.Layer.Lock)) pecount += attrib.GetValidGripPointsItems();
                                }
                            }
                        }
                    }
                    break;
                case vdDocument.VdConstGripBlock.GripAttrib:
                    if (Block == null || (Block.Entities.Count == 0 && Attributes.Count == 0)) return pecount;


                    tcol = Columns;
                    trow = Rows;
                    if (tcol == 0 || trow == 0)
                    {
                        tcol = 1;
                        trow = 1;
                    }
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            pecount += 1;
                        }
                    }
                    if (Block.IsXref == true || Attributes.Count == 0) break;
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            foreach (vdAttrib attrib in Attributes)
                            {
                                if (Block.IsBlockFigVisible(attrib) && ((attrib.IsConstant == false)))
                                {
                                    if (Document == null || ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) != 0) || attrib.Layer == null || (!attrib.Layer.Lock)) pecount += attrib.GetValidGripPointsItems();
                                }
                            }
                        }
                    }

                    break;
                case vdDocument.VdConstGripBlock.GripBOUNDARY:
                    if (Block == null || (Block.Entities.Count == 0 && Attributes.Count == 0)) return pecount;
                    // The box centre, four corners and four edge midpoints.
                    pecount += 9;
                    break;
            }
            return pecount;
        }
        /// <summary>
        /// Called each time a grip point image is drawn.
        /// </summary>
        /// <param name="index">The index of the grip point</param>
        /// <param name="GripBox">The <see cref="MiviTro.Geometry.Box"/> in world coordinates, which bounds the grip point image.</param>
        /// <param name="render">This is the render engine which is calling the function</param>
        protected override void DrawGrip(int index, Box GripBox, vdRender render)
        {
            if (this.Columns == 1 && this.Rows == 1)
            {
                // For a single insert, index 0 draws as a normal solid grip, and index 1 is the
                // rotation grip, drawn in the rotation color, when the extra insert grips are on
                // and the grip mode starts with the standard grips. Other indexes use the base
                // grip drawing.
                if (index == 0)
                {
                    Point p = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                    // A grip whose pixel centre falls outside the render area is not drawn.
                    if (!render.Contains(p)) return;
                    render.PushToViewMatrix();
                    render.DrawSolidBoundBox(this, GripBox);
                    render.PopMatrix();
                }
                else if (index == 1 && Document != null && (Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraInsertGrips) == vdDocument.ExtraGripsEnum.ExtraInsertGrips &&
                    (Document.GripBlock == vdDocument.VdConstGripBlock.GripSTANDARD || Document.GripBlock == vdDocument.VdConstGripBlock.GripAttrib))
                {

                    Point p1 = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                    if (!render.Contains(p1)) return;

                    render.PushToViewMatrix();
                    // The rotation grip uses the document's grip rotation colour. The pen style is
                    // popped before the matrix.
                    render.PushPenstyle(Document.GlobalRenderProperties.GripRotationColor, true);
                    render.DrawSolidBoundBox(this, GripBox);
                    render.PopPenstyle();


                    render.PopMatrix();
                }
                else base.DrawGrip(index, GripBox, render);
            }
            else base.DrawGrip(index, GripBox, render);


        }
        /// <summary>
        /// Builds the world-space grip list for a given grip mode. MoveGripPointsAt relies on the
        /// index layout of this list to tell which grip was dragged.
        /// </summary>
        gPoints GetGripPoints(vdDocument.VdConstGripBlock gripblock)
        {
            gPoints gippoints = new gPoints();
            if (this.AlignToView || this.AlignToViewSize != 0)
            {
                gippoints.Add(new gPoint(InsertionPoint));
                return gippoints;
            }
            switch (gripblock)
            {
                case vdDocument.VdConstGripBlock.GripSTANDARD:
                    int tcol = Columns;
                    int trow = Rows;
                    if (tcol == 0 || trow == 0)
                    {
                        tcol = 1;
                        trow = 1;
                    }
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            // Each cell's grip is the block origin shifted by the cell offset in
                            // block units and taken through ECSMatrix, which places it on that
                            // copy's insertion point.
                            gPoint movPm = new gPoint(j * ColumnDist / Xscale, k * RowDist / Yscale, 0);
                            Matrix mat = new Matrix();
                            mat.TranslateMatrix(movPm);
                            gippoints.Add(ECSMatrix.Transform(mat.Transform(Block.Origin)));
                        }
                    }
                    if (Columns == 1 && Rows == 1 && Document != null)
                        if ((Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraInsertGrips) == vdDocument.ExtraGripsEnum.ExtraInsertGrips)
                        {
                            // The rotation grip sits a quarter of the block's width to the right
                            // of the block origin. If that point is not inside BoundingBox, it
                            // moves the same distance to the left. A block 8 units wide with
                            // origin (0,0,0) gives (2,0,0) in block space before ECSMatrix.
                            gPoint ins = new gPoint(Block.Origin.x + Block.BoundingBox().Width * 0.25, Block.Origin.y, Block.Origin.z);
                            if (!BoundingBox.PointInBox(ins)) ins = new gPoint(Block.Origin.x - Block.BoundingBox().Width * 0.25, Block.Origin.y, Block.Origin.z);
                            ins = ECSMatrix.Transform(ins);
                            gippoints.Add(ins);
                        }
                    break;
                case vdDocument.VdConstGripBlock.GripALLENTITIES:
                    if (Block == null || Block.Entities.Count == 0 && Attributes.Count == 0) return gippoints;
                    if (Block.IsLock) return gippoints;


                    vdEntities entstoExplode = Block.Entities;
                    // Entity grips are gathered in block space with the cell offset applied, then
                    // converted to world by one ECSMatrix pass after the loops.
                    this.Block.IsLock = true;
                    tcol = Columns;
                    trow = Rows;
                    if (tcol == 0 || trow == 0)
                    {
                        tcol = 1;
                        trow = 1;
                    }
                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            gPoint movPm = new gPoint(j * ColumnDist / Xscale, k * RowDist / Yscale, 0);
                            Matrix mat = new Matrix();
                            mat.TranslateMatrix(movPm);
                            foreach (vdFigure entity in entstoExplode)
                            {
                                if (Block.IsBlockFigVisible(entity))
                                {
                                    if (!((entity.GetType() == typeof(vdAttribDef)) && (((((vdAttribDef)entity).IsConstant== false) || (((vdAttribDef)entity).InVisibleMode)|| (((vdAttribDef)entity).IsLockedPosition) || !Block.IsBlockFigVisible(entity)))))
                                    {
                                        if (Document == null || ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip)!= 0) || entity.Layer==null || (!entity.Layer.Lock))
                                        {
                                            gPoints temppoints = entity.GetGripPoints();
                                            mat.Transform(temppoints);
                                            gippoints.AddRange(temppoints);
                                        }
                                    }
                                }
                            }
                        }
                    }
                    this.Block.IsLock = false;
                    // Only the block-entity grips collected so far are converted. The attribute
                    // grips added next are already in world space.
                    ECSMatrix.Transform(gippoints);
                    if (Block.IsXref == true || Attributes.Count <= 0) break;

                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            gPoint movPm = gPoint.Polar(new gPoint(), Rotation, j * ColumnDist);
                            movPm = gPoint.Polar(movPm, Rotation + Globals.HALF_PI, k * RowDist);

                            Matrix mat = new Matrix();
                            mat.TranslateMatrix(movPm);

                            foreach (vdAttrib attrib in Attributes)
                            {
                                // Unlike the count method, attribute grips here also exclude
                                // position-locked attributes.
                                if (Block.IsBlockFigVisible(attrib) && ((attrib.IsConstant == false)) && (attrib.IsLockedPosition == false))
                                {
                                    if (Document == null || ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) != 0) || (attrib.Layer == null) || (!attrib.Layer.Lock))
                                    {
                                        gPoints temppoints = attrib.GetGripPoints();
                                        mat.Transform(temppoints);
                                        gippoints.AddRange(temppoints);
                                    }
                                }
                            }
                        }
                    }
                    break;
                case vdDocument.VdConstGripBlock.GripAttrib:
                    if (Block == null || (Block.Entities.Count == 0 && Attributes.Count == 0)) return gippoints;
                    // Attribute mode starts with the standard grips, so index 0 is still the first
                    // cell's insertion point. It is followed by the grips of each editable
                    // attribute.
                    gPoints tempgrp = GetGripPoints(vdDocument.VdConstGripBlock.GripSTANDARD);
                    gippoints.AddRange(tempgrp);

                    if (Block.IsXref == true || Attributes.Count == 0) break;
                    tcol = Columns;
                    trow = Rows;
                    if (tcol == 0 || trow == 0)
                    {
                        tcol = 1;
                        trow = 1;
                    }

                    for (int j = 0; j < tcol; j++)
                    {
                        for (int k = 0; k < trow; k++)
                        {
                            gPoint movPm = gPoint.Polar(new gPoint(), Rotation, j * ColumnDist);
                            movPm = gPoint.Polar(movPm, Rotation + Globals.HALF_PI, k * RowDist);


                            Matrix mat = new Matrix();
                            mat.TranslateMatrix(movPm);

                            foreach (vdAttrib attrib in Attributes)
                            {
                                if (Block.IsBlockFigVisible(attrib) && ((attrib.IsConstant == false)) && (attrib.IsLockedPosition == false))
                                {
                                    if (Document == null || ((Document.LockLayerMethod & vdDocument.LockLayerMethodEnum.EnableGetObjectGrip) != 0) || attrib.Layer == null || (!attrib.Layer.Lock))
                                    {
                                        gPoints tempgrppattr = attrib.GetGripPoints();
                                        mat.Transform(tempgrppattr);
                                        gippoints.AddRange(tempgrppattr);
                                    }
                                }
                            }

                        }
                    }
                    break;
                case vdDocument.VdConstGripBlock.GripBOUNDARY:
                    if (Block == null || Block.Entities.Count == 0 && Attributes.Count == 0) return gippoints;
                    // Boundary grips in order: 0 is the centre; 1, 2, 3 and 4 are the min-min,
                    // max-min, max-max and min-max corners; 5 to 8 are the midpoints of the
                    // bottom, right, top and left edges. All are built in block space at the box's
                    // mid height and then taken to world.
                    Box block = Block.BoundingBox();
                    gippoints.Add(new gPoint(block.MidPoint));
                    gippoints.Add(new gPoint(block.Min.x, block.Min.y, block.MidPoint.z));
                    gippoints.Add(new gPoint(block.Max.x, block.Min.y, block.MidPoint.z));
                    gippoints.Add(new gPoint(block.Max.x, block.Max.y, block.MidPoint.z));
                    gippoints.Add(new gPoint(block.Min.x, block.Max.y, block.MidPoint.z));
                    gippoints.Add(gPoint.MidPoint(gippoints[1], gippoints[2]));
                    gippoints.Add(gPoint.MidPoint(gippoints[2], gippoints[3]));
                    gippoints.Add(gPoint.MidPoint(gippoints[3], gippoints[4]));
                    gippoints.Add(gPoint.MidPoint(gippoints[4], gippoints[1]));
                    ECSMatrix.Transform(gippoints);
                    break;

            }
            return gippoints;
        }
        /// <summary>
        /// Gets the grip points
        /// </summary>
        /// <returns>The grip points in a <see cref="MiviTro.Geometry.gPoints"/> container</returns>

        public override gPoints GetGripPoints()
        {

            // Grips are cached in mGipPoints. A handler of the get-grip-points event can fill the
            // list itself and stop the default calculation.
            if (mGipPoints != null) return mGipPoints;
            mGipPoints = new gPoints();
            if (this.RaiseOnGetGripPoints(mGipPoints)) return mGipPoints;

            vdDocument.VdConstGripBlock gripblock = vdDocument.VdConstGripBlock.GripSTANDARD;

            if (Document != null) gripblock = Document.GripBlock;

            mGipPoints = GetGripPoints(gripblock);

            return mGipPoints;
        }
        /// <summary>
        /// Called to move grip points
        /// </summary>
        /// <param name="Indexes">Defines the indices of the grip points to be modified.</param>
        /// <param name="dx">Defines the x axis movement tranformation.</param>
        /// <param name="dy">Defines the y axis movement tranformation.</param>
        /// <param name="dz">Defines the z axis movement tranformation.</param>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // Nothing happens for an empty selection or a zero move. An event handler may also
            // take over the move.
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0)) return;
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;
            Update();

            Matrix trans = new Matrix();
            trans.TranslateMatrix(dx, dy, dz);
            // ptrans maps world points back into block space, where the grip arithmetic below is
            // done.
            Matrix ptrans = ECSMatrix.GetInvertion();
            gPoints tGripPoints = GetGripPoints();

            vdDocument.VdConstGripBlock gripblock = vdDocument.VdConstGripBlock.GripSTANDARD;
            if (Document != null) gripblock = Document.GripBlock;


            // For a single insert in standard mode, selecting every grip or the insertion grip
            // moves the whole insert, while the rotation grip turns it.
            if (gripblock == vdDocument.VdConstGripBlock.GripSTANDARD && Columns == 1 && Rows == 1)
            {
                if (Indexes.Count == tGripPoints.Count)
                {
                    Transformby(trans);
                    Update();
                    return;
                }
                foreach (int index in Indexes)
                {
                    switch (index)
                    {
                        case 0:
                            Transformby(trans);
                            Update();
                            return;
                        case 1:
                            if ((index < tGripPoints.Count) && ((Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraInsertGrips) == vdDocument.ExtraGripsEnum.ExtraInsertGrips))
                            {

                                // The dragged grip and the insertion point are both taken into
                                // block space, and the angle from the insertion point to the
                                // dragged grip is added to Rotation. With Rotation 0, dragging a
                                // rotation grip on the +X side to straight above the insertion
                                // point adds a quarter turn.
                                gPoint custGrip = ptrans.Transform(tGripPoints[index] + new gPoint(dx, dy, dz));
                                gPoint ins = ptrans.Transform(InsertionPoint);

                                Rotation += ins.GetAngle(custGrip);
                                Update();
                                return;
                            }
                            break;
                    }
                }
            }
            // Cases not handled above move the whole insert when no single grip is being reshaped:
            // arrays, all grips selected, standard and all-entities modes, and grip 0 in attribute
            // or boundary mode.
            if (Columns > 1 || Rows > 1 || Indexes.Count == tGripPoints.Count || gripblock == vdDocument.VdConstGripBlock.GripSTANDARD ||
                gripblock == vdDocument.VdConstGripBlock.GripALLENTITIES || (gripblock == vdDocument.VdConstGripBlock.GripAttrib && Indexes.Count == 1 && Indexes[0] == 0)
                || ((gripblock == vdDocument.VdConstGripBlock.GripBOUNDARY  && Indexes.Count == 1 && Indexes[0] == 0)))
            {
                Transformby(trans);
                Update();
                return;
            }

            switch (gripblock)
            {
                case vdDocument.VdConstGripBlock.GripBOUNDARY:
                    foreach (int index in Indexes)
                    {
                        // Index 0 is the box centre and indexes above 8 are not boundary grips, so
                        // both are ignored here.
                        if (index == 0) continue;
                        if (index > 8) continue;
                        gPoint grip = tGripPoints[index];
                        gPoint transgrip = grip + new gPoint(dx, dy, dz);
                        grip = ptrans.Transform(grip);
                        transgrip = ptrans.Transform(transgrip);
                        // The move is measured in block space and multiplied by the current
                        // scales, giving in insert units the shift the insertion point may need.
                        dx = (transgrip.x - grip.x) * Xscale;
                        dy = (transgrip.y - grip.y) * Yscale;
                        dz = (transgrip.z - grip.z) * Zscale;
                        grip.CopyFrom(transgrip);
                        double ConstantX = 0.0;
                        double ConstantY = 0.0;

                        double ScaleX = Xscale;
                        double ScaleY = Yscale;
                        double OriginalScaleX = Xscale;
                        double OriginalScaleY = Yscale;
                        bool CNewScales = false;
                        gPoint newinspoint = new gPoint(InsertionPoint);
                        // tGripPointstr holds grips 1 to 8 in block space, so its entries 0 to 3
                        // are the min-min, max-min, max-max and min-max corners.
                        gPoints tGripPointstr = new gPoints();

                        for (int h = 1; h < tGripPoints.Count; h++)
                        {
                            tGripPointstr.Add(new gPoint(tGripPoints[h]));
                        }
                        ptrans.Transform(tGripPointstr);
                        if (index == 1)
                        {
                            ConstantX = 1;
                            ConstantY = 1;

                            // Dragging the min-min corner scales X by the ratio of the new width
                            // to the old one, with the max side as anchor. For a box from x 0 to
                            // 10, moving the grip to x -5 multiplies Xscale by 15/10 = 1.5.
                            ScaleX *= (tGripPointstr[2].x - grip.x) / (tGripPointstr[2].x - tGripPointstr[0].x);
                            ScaleY *= (tGripPointstr[2].y - grip.y) / (tGripPointstr[2].y - tGripPointstr[0].y);

                            // A resulting scale at or near zero is not applied. The old scale is
                            // restored and the insertion point is not moved along that axis.
                            bool chgscalex = (!Globals.AreEqual(ScaleX, 0, Globals.DefaultScaleEquality));
                            CNewScales = (!Globals.AreEqual(ScaleY, 0, Globals.DefaultScaleEquality));

                            if (!chgscalex) ScaleX = OriginalScaleX;
                            if (!CNewScales) ScaleY = OriginalScaleY;


                            // ConstantX relates the box width to the distance from the anchored
                            // side to the block origin, and stays 1 when the origin is on the min
                            // side. With the origin at x 0 in the example above, dx is -5 and the
                            // insertion point moves 5 units back along Rotation, so the max side
                            // stays at x 10.
                            if (!Globals.AreEqual(Block.Origin.x, tGripPointstr[0].x, Globals.DefaultPointEquality))
                            {
                                ConstantX = (tGripPointstr[2].x - tGripPointstr[0].x) / (tGripPointstr[2].x - Block.Origin.x);
                            }

                            if (!Globals.AreEqual(Block.Origin.y, tGripPointstr[0].y, Globals.DefaultPointEquality))
                            {
                                ConstantY = (tGripPointstr[2].y - tGripPointstr[0].y) / (tGripPointstr[2].y - Block.Origin.y);
                            }

                            if (chgscalex && ConstantX != 0) newinspoint = newinspoint.Polar(Rotation, (dx) / ConstantX);
                            if (CNewScales && ConstantY != 0) newinspoint = newinspoint.Polar(Rotation + Globals.HALF_PI, (dy) / ConstantY);
                        }
                        else if (index == 2)
                        {
                            // For the max-min corner, X grows from the min side and Y from the max
                            // side.
                            ConstantX = 0;
                            ConstantY = 1;

                            ScaleX *= (grip.x - tGripPointstr[3].x) / (tGripPointstr[1].x - tGripPointstr[3].x);
                            ScaleY *= (tGripPointstr[3].y - grip.y) / (tGripPointstr[3].y - tGripPointstr[1].y);

                            bool chgscalex = (!Globals.AreEqual(ScaleX, 0, Globals.DefaultScaleEquality));
                            CNewScales = (!Globals.AreEqual(ScaleY, 0, Globals.DefaultScaleEquality));

                            if (!chgscalex) ScaleX = OriginalScaleX;
                            if (!CNewScales) ScaleY = OriginalScaleY;

                            if (!Globals.AreEqual(Block.Origin.x, tGripPointstr[0].x, Globals.DefaultPointEquality))
                            {
                                ConstantX = (tGripPointstr[2].x - tGripPointstr[0].x) / (Block.Origin.x - tGripPointstr[3].x);
                            }

                            if (!Globals.AreEqual(Block.Origin.y, tGripPointstr[0].y, Globals.DefaultPointEquality))
                            {
                                ConstantY = (tGripPointstr[2].y - tGripPointstr[0].y) / (tGripPointstr[3].y - Block.Origin.y);
                            }

                            if (chgscalex && ConstantX != 0) newinspoint = newinspoint.Polar(Rotation, (dx) / ConstantX);
                            if (CNewScales && ConstantY != 0) newinspoint = newinspoint.Polar(Rotation + Globals.HALF_PI, (dy) / ConstantY);
                        }
                        else if (index == 3)
                        {
                            // For the max-max corner, both axes are anchored on their min sides.
                            ConstantX = 0;
                            ConstantY = 0;


                            ScaleX *= (grip.x - tGripPointstr[0].x) / (tGripPointstr[2].x - tGripPointstr[0].x);
                            ScaleY *= (grip.y - tGripPointstr[0].y) / (tGripPointstr[2].y - tGripPointstr[0].y);

                            bool chgscalex = (!Globals.AreEqual(ScaleX, 0, Globals.DefaultScaleEquality));
                            CNewScales = (!Globals.AreEqual(ScaleY, 0, Globals.DefaultScaleEquality));

                            if (!chgscalex) ScaleX = OriginalScaleX;
                            if (!CNewScales) ScaleY = OriginalScaleY;

                            if (!Globals.AreEqual(Block.Origin.x, tGripPointstr[0].x, Globals.DefaultPointEquality))
                            {
                                ConstantX = (tGripPointstr[2].x - tGripPointstr[0].x) / (Block.Origin.x - tGripPointstr[0].x);
                            }

                            if (!Globals.AreEqual(Block.Origin.y, tGripPointstr[0].y, Globals.DefaultPointEquality))
                            {
                                ConstantY = (tGripPointstr[2].y - tGripPointstr[0].y) / (Block.Origin.y - tGripPointstr[0].y);
                            }

                            if ((chgscalex) && (ConstantX != 0)) newinspoint = newinspoint.Polar(Rotation, (dx) / ConstantX);
                            if ((CNewScales) && (ConstantY != 0)) newinspoint = newinspoint.Polar(Rotation + Globals.HALF_PI, (dy) / ConstantY);
                        }
                        else if (index == 4)
                        {
                            // For the min-max corner, X is anchored on the max side and Y on the
                            // min side.
                            ConstantX = 1;
                            ConstantY = 0;

                            ScaleX *= (tGripPointstr[1].x - grip.x) / (tGripPointstr[1].x - tGripPointstr[3].x);
                            ScaleY *= (grip.y - tGripPointstr[1].y) / (tGripPointstr[3].y - tGripPointstr[1].y);

                            bool chgscalex = (!Globals.AreEqual(ScaleX, 0, Globals.DefaultScaleEquality));
                            CNewScales = (!Globals.AreEqual(ScaleY, 0, Globals.DefaultScaleEquality));

                            if (!chgscalex) ScaleX = OriginalScaleX;
                            if (!CNewScales) ScaleY = OriginalScaleY;

                            if (!Globals.AreEqual(Block.Origin.x, tGripPointstr[0].x, Globals.DefaultPointEquality))
                            {
                                ConstantX = (tGripPointstr[2].x - tGripPointstr[0].x) / (tGripPointstr[1].x - Block.Origin.x);
                            }

                            if (!Globals.AreEqual(Block.Origin.y, tGripPointstr[0].y, Globals.DefaultPointEquality))
                            {
                                ConstantY = (tGripPointstr[2].y - tGripPointstr[0].y) / (Block.Origin.y - tGripPointstr[1].y);
                            }

                            if ((chgscalex) && (ConstantX != 0)) newinspoint = newinspoint.Polar(Rotation, (dx) / ConstantX);
                            if ((CNewScales) && (ConstantY != 0)) newinspoint = newinspoint.Polar(Rotation + Globals.HALF_PI, (dy) / ConstantY);
                        }
                        else if (index == 5)
                        {
                            // Edge midpoints change one scale only: 5 is the bottom edge (Y,
                            // anchored at the top), 6 the right edge (X, anchored at the left), 7
                            // the top edge (Y, anchored at the bottom) and 8 the left edge (X,
                            // anchored at the right).
                            ConstantX = 1;
                            ConstantY = 1;

                            ScaleY *= (tGripPointstr[2].y - grip.y) / (tGripPointstr[2].y - tGripPointstr[0].y);

                            CNewScales = (!Globals.AreEqual(ScaleY, 0, Globals.DefaultScaleEquality));

                            if (!CNewScales) ScaleY = OriginalScaleY;

                            if (!Globals.AreEqual(Block.Origin.y, tGripPointstr[0].y, Globals.DefaultPointEquality))
                            {
                                ConstantY = (tGripPointstr[2].y - tGripPointstr[0].y) / (tGripPointstr[2].y - Block.Origin.y);
                            }

                            if ((CNewScales) && (ConstantY != 0)) newinspoint = newinspoint.Polar(Rotation + Globals.HALF_PI, (dy) / ConstantY);
                        }
                        else if (index == 6)
                        {
                            ConstantX = 0;
                            ConstantY = 1;

                            ScaleX *= (grip.x - tGripPointstr[3].x) / (tGripPointstr[1].x - tGripPointstr[3].x);

                            bool chgscalex = (!Globals.AreEqual(ScaleX, 0, Globals.DefaultScaleEquality));

                            if (!chgscalex) ScaleX = OriginalScaleX;

                            if (!Globals.AreEqual(Block.Origin.x, tGripPointstr[0].x, Globals.DefaultPointEquality))
                            {
                                ConstantX = (tGripPointstr[2].x - tGripPointstr[0].x) / (Block.Origin.x - tGripPointstr[3].x);
                            }

                            if ((chgscalex) && (ConstantX != 0)) newinspoint = newinspoint.Polar(Rotation, (dx) / ConstantX);
                        }
                        else if (index == 7)
                        {
                            ConstantX = 0;
                            ConstantY = 0;

                            ScaleY *= (grip.y - tGripPointstr[0].y) / (tGripPointstr[2].y - tGripPointstr[0].y);

                            CNewScales = (!Globals.AreEqual(ScaleY, 0, Globals.DefaultScaleEquality));

                            if (!CNewScales) ScaleY = OriginalScaleY;

                            if (!Globals.AreEqual(Block.Origin.y, tGripPointstr[0].y, Globals.DefaultPointEquality))
                            {
                                ConstantY = (tGripPointstr[2].y - tGripPointstr[0].y) / (Block.Origin.y - tGripPointstr[0].y);
                            }

                            if ((CNewScales) && (ConstantY != 0)) newinspoint = newinspoint.Polar(Rotation + Globals.HALF_PI, (dy) / ConstantY);
                        }
                        else if (index == 8)
                        {
                            ConstantX = 1;
                            ConstantY = 0;

                            ScaleX *= (tGripPointstr[1].x - grip.x) / (tGripPointstr[1].x - tGripPointstr[3].x);

                            bool chgscalex = (!Globals.AreEqual(ScaleX, 0, Globals.DefaultScaleEquality));

                            if (!chgscalex) ScaleX = OriginalScaleX;

                            if (!Globals.AreEqual(Block.Origin.x, tGripPointstr[0].x, Globals.DefaultPointEquality))
                            {
                                ConstantX = (tGripPointstr[2].x - tGripPointstr[0].x) / (tGripPointstr[1].x - Block.Origin.x);
                            }

                            if ((chgscalex) && (ConstantX != 0)) newinspoint = newinspoint.Polar(Rotation, (dx) / ConstantX);
                        }



                        // The new values go through the setters, which ignore a zero or unchanged
                        // scale. Each selected grip is applied in turn against the same original
                        // grip positions.
                        Xscale = ScaleX;
                        Yscale = ScaleY;
                        InsertionPoint = newinspoint;
                    }
                    break;

                case vdDocument.VdConstGripBlock.GripAttrib:
                    // In attribute mode, index n (n of 1 or more) moves the (n-1)th visible,
                    // non-constant attribute by the world translation. Indexes past the end of
                    // that list are ignored.
                    vdEntities vdvdAttribs = new vdEntities();
                    foreach (vdAttrib attrib in Attributes)
                    {
                        if (Block.IsBlockFigVisible(attrib) && ((attrib.IsConstant == false))) vdvdAttribs.AddItem(attrib);
                    }
                    foreach (int index in Indexes)
                    {
                        if (index == 0) continue;
                        if (index - 1 < vdvdAttribs.Count)
                        {
                            vdvdAttribs[index - 1].Transformby(trans);
                        }
                    }
                    break;
            }

            Update();
        }
        #endregion

        #region Overidable Functions

        /// <summary>
        /// Set the <see cref="MiviTro.Professional.vdObjects.vdDocument"/> object to the class
        /// </summary>
        /// <param name="document">the vdDocument object the figure belongs to </param>
        /// <param name="isDocumentUnregister"> True if doc is not registered </param>
        /// <returns></returns>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // Attributes follow the insert into the new document. A block that belongs to another
            // document is replaced by a copy inserted into this document's blocks, and the
            // clip-curve listener is connected.
            if (!base.SetDocument(document, isDocumentUnregister)) return false;
            this.Attributes.SetDocument(document, isDocumentUnregister);
            if (mBlock != null && mBlock.Document != Document) ModifyBlock(Document.Blocks.InsertCopyOf(mBlock));
            this.Connect();
            return true;
        }
        /// <summary>
        /// Reinitializes the vdInsert object. 
        /// </summary>
        public override void InitializeProperties()
        {
            // Fields are reset directly, bypassing the setters, so no events, history or attribute
            // transforms happen.
            InsertionPoint.CopyFrom(new gPoint());
            mXscale = 1;
            mYscale = 1;
            mZscale = 1;
            mRotation = 0;
            mrows = 1;
            mcolumns = 1;
            mrowdist = 0;
            mcolumsdist = 0;
            ExtrusionVector.CopyFrom(new Vector());
            Attributes.InternalSetOwner(this);
            mAlignToView = false;
            mAlignToViewSize = 0;
            base.InitializeProperties();
        }
        /// <summary>
        /// Internally set the vdFigure's Owner. 
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // Attributes are owned by this insert only while the insert itself has an owner. On
            // removal they are detached and the clip-curve listener is removed.
            vdBaseObject _mOwner = (owner == null) ? null : this;

            Attributes.InternalSetOwner(_mOwner);
            if (owner == null)
            {
                this.Disconnect();
            }
        }
        /// <summary>
        /// Returns a string that represents the current object.
        /// </summary>
        public override string ToString()
        {
            // The localised type name followed by the block name, or followed by nothing when
            // there is no block.
            return GlobalizedDictionary.Dictionary[this.GetType().Name] + " " + (Block != null ? Block.Name : "");
        }
        #region Calculation methods
        /// <summary> 
        /// Gets the 4X4 ECSmatrix of the vdInsert object. 
        /// </summary> 
        public override Matrix ECSMatrix
        {
            get
            {
                // The matrix is cached in mEcsMatrix and built here only while that field is null.
                if (mEcsMatrix != null) return mEcsMatrix;
                mEcsMatrix = new Matrix();
                gPoint bpoint = new gPoint();
                if (Block != null) bpoint.CopyFrom(Block.Origin);
                // Steps applied to a block point: shift so the block origin is at zero, scale,
                // rotate about Z, tilt into the extrusion plane, then move to the insertion point.
                // With origin (0,0,0), Xscale 2, a quarter-turn rotation, a Z-up extrusion and
                // insertion (10,0,0), the point (1,0,0) becomes (2,0,0), then (0,2,0), then
                // (10,2,0).
                mEcsMatrix.TranslateMatrix(-bpoint.x, -bpoint.y, -bpoint.z);

                mEcsMatrix.ScaleMatrix(Xscale, Yscale, Zscale);
                mEcsMatrix.RotateZMatrix(Rotation);

                // redirections to DXF entities and variables
                mEcsMatrix.ApplyECS2WCS(ExtrusionVector);

                mEcsMatrix.TranslateMatrix(InsertionPoint.x,InsertionPoint.y,InsertionPoint.z);
                return mEcsMatrix;
            }
        }
        /// <summary>
        /// Transforms a vdInsert with a user defined Matrix.
        /// </summary>
        public override void Transformby(Matrix mat)
        {
            // An identity matrix changes nothing, so the method returns at once.
            if (mat.IsUnitMatrix()) return;
            // Attributes are transformed first with the same matrix, keeping undo but freezing
            // their modify events. The fields below are then written directly rather than through
            // the setters, so the attributes are not moved a second time.
            TransformAttributes(mat, false, true);
            Matrix MAT = new Matrix();
            // MAT starts as the old plane-to-world mapping followed by the caller's matrix. Once
            // the new extrusion and insertion point are known, it is taken back into the new
            // plane, leaving the in-plane rotation, scale and mirroring the insert must absorb.
            MAT.ApplyECS2WCS(ExtrusionVector);
            MAT.Multiply(mat);
            Vector vect = ExtrusionVector.Clone() as Vector;
            // The extrusion direction is transformed as a vector, so the translation part of the
            // matrix does not affect it.
            mat.TransformVector(vect);

            if (!this.mExtrusionVector.Equals(vect) && RaiseOnBeforeModify("ExtrusionVector", vect))
            {
                AddHistoryEx("ExtrusionVector", this.ExtrusionVector);
                this.mExtrusionVector.CopyFrom(vect);
                this.RaiseOnAfterModify("ExtrusionVector");
            }

            gPoint newInsertionPoint = mat.Transform(InsertionPoint);

            if (!this.mInsertionPoint.AreEqual(newInsertionPoint) && RaiseOnBeforeModify("InsertionPoint", newInsertionPoint))
            {
                AddHistoryEx("InsertionPoint", this.InsertionPoint);
                this.mInsertionPoint = newInsertionPoint;
                this.RaiseOnAfterModify("InsertionPoint");
            }

            MAT.ApplyWCS2ECS(ExtrusionVector);
            MAT.TranslateMatrix(mInsertionPoint * -1.0);
            MatrixProperties properties = MAT.Properties;
            // A mirrored transform reverses the sense of rotation, so the old angle is subtracted
            // from the transform's angle instead of being added to it.
            double rot = (properties.isMirrorAngles()) ? properties.Zangle - mRotation : mRotation + properties.Zangle;

            if (!Globals.AreEqualAngle(mRotation, rot) && RaiseOnBeforeModify("Rotation", rot))
            {
                AddHistoryEx("Rotation", Rotation);
                this.mRotation = rot;
                this.RaiseOnAfterModify("Rotation");
            }

            // strech attributes and strech the vdInsert

            double newscale = properties.Scales.x * mXscale;

            // Each scale is multiplied by the transform's scale on that axis. A uniform scale of 2
            // about the origin turns Xscale 1 into 2 and moves the insertion point from (5,0,0) to
            // (10,0,0).
            if (!Globals.AreEqualScale(mXscale, newscale) && RaiseOnBeforeModify("Xscale", newscale))
            {
                AddHistoryEx("Xscale", this.Xscale);
                this.mXscale = newscale;
                this.RaiseOnAfterModify("Xscale");
            }


            newscale = properties.Scales.y * mYscale;

            if (!Globals.AreEqualScale(mYscale, newscale) && RaiseOnBeforeModify("Yscale", newscale))
            {
                AddHistoryEx("Yscale", this.Yscale);
                this.mYscale = newscale;
                this.RaiseOnAfterModify("Yscale");
            }


            newscale = properties.Scales.z * mZscale;

            if (!Globals.AreEqualScale(mZscale, newscale) && RaiseOnBeforeModify("Zscale", newscale))
            {
                AddHistoryEx("Zscale", this.Zscale);
                this.mZscale = newscale;
                this.RaiseOnAfterModify("Zscale");
            }

            // Array spacing is scaled by the same factors through the setters, which do not move
            // attributes.
            RowDist *= properties.Scales.y;
            ColumnDist *= properties.Scales.x;
            base.Transformby(mat);
        }
        void TransformClipObj(Matrix mat, bool DisableUndo, bool FreezeModifyEvents)
        {
            // Both helpers do nothing without a document or for an identity matrix. Otherwise they
            // wrap the transform in an undo-disable push and a modify-event freeze, popped in
            // reverse order.
            if (Document == null || ClipBoundary == null) return;
            if (mat.IsUnitMatrix()) return; // nothing to do
            
            if (DisableUndo) Document.UndoHistory.PushEnable(false);
            if (FreezeModifyEvents) Document.FreezeModifyEvents.Push(true);

            ClipBoundary.Transformby(mat);
            
            if (FreezeModifyEvents) Document.FreezeModifyEvents.Pop();
            if (DisableUndo) Document.UndoHistory.PopEnable();
        }
        void TransformAttributes(Matrix mat, bool DisableUndo, bool FreezeModifyEvents)
        {
            if (Document == null) return;
            if (mat.IsUnitMatrix()) return; // nothing to do
            if (DisableUndo) Document.UndoHistory.PushEnable(false);
            if (FreezeModifyEvents) Document.FreezeModifyEvents.Push(true);
            // Constant attributes are skipped; only non-constant ones are moved.
            foreach (vdAttrib attrib in Attributes)
                if (!attrib.IsConstant)
                    attrib.Transformby(mat);
            if (FreezeModifyEvents) Document.FreezeModifyEvents.Pop();
            if (DisableUndo) Document.UndoHistory.PopEnable();
        }
        #endregion

        /// <summary>
        /// Creates the Default attributes of the vdinsert
        /// </summary>
        public void CreateDefaultAttributes()
        {

            // Runs only for an insert that has no attributes yet and whose block is present and
            // not external. Each attribute definition in the block yields one attribute, placed in
            // world space through ECSMatrix.
            if (Attributes.Count > 0) return;
            if (Block == null) return;
            if (Block.IsXref) return;
            vdAttribDef tattrib = null;
            vdAttrib newAttribute = null;
            foreach (vdFigure fig in Block.Entities)
            {
                tattrib = fig as vdAttribDef;
                if (tattrib != null)
                {
                    newAttribute = tattrib.CreateDefaultAttrib();
                    double height = newAttribute.Height;
                    newAttribute.Transformby(this.ECSMatrix);
                    // With KeepAttributeHeight, the height from before the transform is restored,
                    // so a scaled insert does not change text height.
                    if (this.Document != null && Document.KeepAttributeHeight)
                        newAttribute.Height = height;
                    Attributes.AddItem(newAttribute);
                }
            }
        }
        #endregion


        /// <summary>
        /// Updates the bounding box of the object.
        /// </summary>
        public override void Update()
        {
            // Clearing the explosion cache makes the next IntersectWith explode again with current
            // geometry. Reference-object updates on the block are frozen while each attribute
            // updates, then released.
            mEntities = null;
            base.Update();
            if (Block != null) Block.FreezeUpdateReferenceObjects = true;
            foreach (vdAttrib attrib in this.Attributes) attrib.Update();
            if (Block != null) Block.FreezeUpdateReferenceObjects = false;
        }
        internal override bool PushAlignMatrix(vdRender render)
        {
            // Returns whether an align-to-view matrix was pushed, so the caller knows whether to
            // pop it. An insert without a block pushes nothing.
            if (this.Block == null) return false;
            double height = 0.0;
            // A fixed on-screen size needs the insert's height, taken from the block box scaled by
            // the insert scales. A block 5 units tall with Yscale 2 gives 10. Bounding-box renders
            // skip this step and pass 0.
            if (AlignToViewSize != 0 && (!(render is MiviTro.Render.BoundingBoxRender)))
            {
                Box blkbox = new Box(this.Block.BoundingBox());
                Matrix mat = new Matrix();
                mat.ScaleMatrix(Xscale, Yscale, Zscale);
                blkbox.TransformBy(mat);
                height = blkbox.Height;
            }
            vdRender.MatrixPushFlag flags=vdRender.MatrixPushFlag.None;
            if (AlignToView) flags |= vdRender.MatrixPushFlag.AlignToView;
            // Text inside a non-stretching block is kept unstretched when the render's global
            // settings do not stretch text.
            if (!render.GlobalProperties.StrechText && this.Block.StretchBlock == vdBlock.StretchBlockFlag.NoStretch) flags |= vdRender.MatrixPushFlag.SupportNoStrechText;
            return render.PushAlignToView(flags,InsertionPoint,ExtrusionVector,AlignToViewSize,height,Rotation);
        }

        /// <summary>
        /// Get/set the draw3D list flag.
        /// </summary>
        public override Draw3DFlagEnum Draw3DFlag
        {
            get
            {
                // External references are always kept out of the 3D list.
                if (this.Block != null && this.Block.IsXref/*External Reference*/) return Draw3DFlagEnum.ExcludeFromList;
                return base.Draw3DFlag;
            }
            set
            {
                base.Draw3DFlag = value;
            }
        }
        /// <summary>
        /// Returns false for a figure on the Standard layer whose colour, line type or line weight
        /// is ByLayer while the matching BlockStdLayerOper flag is off; all other figures return
        /// true. Draw uses it to keep such figures out of a list rebuilt under a different pen
        /// style.
        /// </summary>
        private bool usefiglist(vdFigure fig)
        {
            if (Document != null && fig.Layer == Document.Layers.Standard)
            {
                if ((fig.PenColor.ByLayer && (Document.BlockStdLayerOper & vdDocument.BlockStdLayerOperFlag.BlockColor) == 0) ||
                    ((fig.LineType != null && fig.LineType.IsByLayer()) && ((Document.BlockStdLayerOper & vdDocument.BlockStdLayerOperFlag.BlockLineType) == 0)) ||
                    ((fig.LineWeight == VdConstLineWeight.LW_BYLAYER) && ((Document.BlockStdLayerOper & vdDocument.BlockStdLayerOperFlag.BlockLineWeight) == 0))) return false;
            }
            return true;
        }
        /// <summary>
        /// Called internally to draw itself with all the included entities and the Attributes
        /// </summary>
        /// <param name="render"></param>
        /// <returns></returns>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // The insert and then its block are locked for the whole draw. The block lock also
            // makes threads drawing inserts of the same block take turns.
            lock (this)
            {
                vdRender.DrawStatus retStatus = vdRender.DrawStatus.Successed;
                vdRender.DrawStatus retCode = retStatus;
                // A missing block is a failure, and an empty insert succeeds with nothing drawn. A
                // locked block fails, which stops an insert reached again while its own block is
                // being drawn.
                if (Block == null) return vdRender.DrawStatus.Failed;

                lock (Block)
                {

                    if (Block.Entities.Count == 0 && Attributes.Count == 0) return vdRender.DrawStatus.Successed;
                    if (Block.IsLock) return vdRender.DrawStatus.Failed;
                    // Reference-object updates on the block stay frozen until the end of the draw.
                    Block.FreezeUpdateReferenceObjects = true;

                    gPoints clippolypoints = GetClipPoints();
                    // A clip polygon is pushed only when the clip curve gives a usable area, and
                    // it is popped at the very end.
                    bool popclipentity= (clippolypoints!=null)?render.PushClipPolygon(clippolypoints):false;
                     

                    bool popaligntoviewmatrix = false;
                    bool popisattdef = false;
                    // Outside list creation, the align matrix is pushed here, before ListStart.
                    // During list creation it is pushed later, inside the content branch, and
                    // popping follows the same split.
                    if (!render.IsCreatingList)
                    {
                        popisattdef = true;
                        popaligntoviewmatrix = PushAlignMatrix(render);
                    }

                    // Content is drawn only when ListStart returns false.
                    if (!ListStart(render))
                    {

                        vdRenderGlobalProperties prevrendprops = null;


                        // An external reference draws with its referenced document's global render
                        // properties, which are restored after AfterDraw.
                        if (Block.IsXref)
                        {
                            vdDocument prevWCS = Block.ExternalReference;
                            if (prevWCS != null)
                            {
                                prevrendprops = render.GlobalProperties;
                                render.GlobalProperties = prevWCS.GlobalRenderProperties;
                            }
                        }
                        retCode = base.Draw(render);

                        if (retCode == vdRender.DrawStatus.Successed)
                        {
                            #region draw entities
                            bool recalculatelist = false;
                            
                            // While building a list, the block remembers the first pen-style hash
                            // it was built with. A different hash later sets recalculatelist,
                            // which excludes the figures usefiglist rejects.
                            if (render.IsCreatingList)
                            {
                                int penstylehash = render.PenStyle.GetHashCode();
                                if (Block.mpenstylehashcode == 0)
                                {
                                    Block.mpenstylehashcode = penstylehash;
                                }
                                else recalculatelist = !(Block.mpenstylehashcode == penstylehash);
                            }
                            // otherthanselect enables skipping of figures outside the render's
                            // clip boundary. It is off for bounding-box renders and window
                            // selection, which need every figure. It is also off unless
                            // BoundingBox.IsNormal holds and the box is not view-aligned.
                            bool otherthanselect = !(((render is BoundingBoxRender)) || ((render is RenderSelect) && ((RenderSelect)render).IsWindowSelectingMode)) && (BoundingBox.IsNormal && (!BoundingBox.AlignToView));
                            if (!popisattdef) popaligntoviewmatrix = PushAlignMatrix(render);
                            // Block entities are drawn through ECSMatrix. This matrix is popped
                            // after the grid loop and before attributes, which are already in
                            // world space.
                            render.PushMatrix(ECSMatrix);
                            IEnumerable enumerable = Block.Entities;
                            int _count = Block.Entities.Count;
                            int tcol = Columns;
                            int trow = Rows;
                            if (tcol == 0 || trow == 0)
                            {
                                tcol = 1;
                                trow = 1;
                            }
                            bool popmeter = render.CanUseProgressMeter;

                            // The progress meter counts one step per entity per grid cell.
                            if (popmeter) render.GlobalProperties.MeterProgress.start("Drawing Block Reference", tcol * trow * _count);

                            // IsLock stays on during the entity loop. It is what makes a nested
                            // Draw of the same block fail instead of recursing.
                            Block.IsLock = true;
                            bool hasblend = false;
                            // With blending on, entities are drawn in sorted z-order, each once in
                            // blend mode and once normally.
                            if (render.IsBlendingOn && (!render.IsCreatingList))
                            {
                                enumerable = vdEntities.getSortedZorder(Document, render, Block.Entities.mList);
                                hasblend = true;
                            }
                            vdAttribDef attrdef = null;
                            for (int j = 0; j < tcol; j++)
                            {
                                for (int k = 0; k < trow; k++)
                                {
                                    bool popbasemovmatrix = false;
                                    // A non-zero cell offset pushes a translation in block units.
                                    // The first cell, at offset zero, pushes nothing.
                                    gPoint movP = new gPoint(j * ColumnDist / Xscale, k * RowDist / Yscale, 0);
                                    if (!movP.AreEqual(new gPoint(), Globals.DefaultPointEquality))
                                    {
                                        Matrix mat = new Matrix();
                                        mat.TranslateMatrix(movP);
                                        render.PushMatrix(mat);
                                        popbasemovmatrix = true;
                                    }
                                    foreach (vdFigure fig in enumerable)
                                    {
                                        
                                        if (popmeter) render.GlobalProperties.MeterProgress.Progress();

                                        // A Break from the render or pending messages in the queue
                                        // stop the loop. The status is also checked after each
                                        // cell so that the outer loops stop too.
                                        retStatus = render.StatusDraw;
                                        if (retStatus == vdRender.DrawStatus.Break || (!render.IsMessageQueEmpty()))
                                        {
                                            retStatus = vdRender.DrawStatus.Break;
                                            break;
                                        }
                                        attrdef = null;
                                        double previousrotation = 0.0;
                                        if (fig != null)
                                        {
                                            if (fig.GetType() == typeof(vdAttribDef))
                                            {
                                                // Only constant, visible attribute definitions are
                                                // drawn, and they show their ValueString.
                                                // SetDrawString(null) undoes this after drawing, or
                                                // when the figure is skipped.
                                                if (((vdAttribDef)fig).IsConstant == false || ((vdAttribDef)fig).InVisibleMode) continue;
                                                attrdef = (fig as vdAttribDef);
                                                attrdef.SetDrawString(attrdef.ValueString);
                                            }
                                            if ((fig.visibility != vdFigure.VisibilityEnum.Invisible) && Block.IsBlockFigVisible(fig)
                                                && fig.checkLayerOnOffVisibility(render, this))
                                            {
                                                // Figures whose box falls outside the render's clip
                                                // boundary are skipped.
                                                if (otherthanselect && (!render.IsBoundaryClip(fig.BoundingBox)))
                                                {
                                                    if (attrdef != null) attrdef.SetDrawString(null);//no clip entity and at the correct position
                                                    continue;
                                                }
                                                if (attrdef != null)
                                                {
                                                    previousrotation = attrdef.Rotation;
                                                    // A view-aligned attribute definition temporarily
                                                    // takes the insert's rotation and gets its own
                                                    // rotation back after drawing.
                                                    if (attrdef.AlignToView) attrdef.InternalSetRotation(Rotation, true);

                                                }
                                                // The list flag is changed for this draw only and
                                                // restored right after.
                                                Draw3DFlagEnum prev3dlistflag = fig.mDraw3DFlag;
                                                if (recalculatelist)
                                                {
                                                    if (!usefiglist(fig))
                                                    {
                                                        fig.mDraw3DFlag = Draw3DFlagEnum.ExcludeFromList;
                                                    }
                                                }
                                                if (hasblend)
                                                {
                                                    render.SetBlendDrawMode(true);
                                                    retStatus = fig.Draw(render);
                                                    render.SetBlendDrawMode(false);
                                                    retStatus = fig.Draw(render);
                                                }
                                                else retStatus = fig.Draw(render);
                                                fig.mDraw3DFlag = prev3dlistflag;
                                                if (attrdef!=null)
                                                {
                                                    attrdef.SetDrawString(null);
                                                    attrdef.InternalSetRotation(previousrotation, true);
                                                }
                                                if (retStatus == vdRender.DrawStatus.Break) break;
                                            }
                                            else if (attrdef != null) attrdef.SetDrawString(null);
                                        }
                                    }
                                    if (popbasemovmatrix)
                                    {
                                        render.PopMatrix();
                                    }
                                    if (retStatus == vdRender.DrawStatus.Break) break;
                                }
                                if (retStatus == vdRender.DrawStatus.Break) break;
                            }
                            Block.IsLock = false;
                            if (popmeter) render.GlobalProperties.MeterProgress.stop();
                            render.PopMatrix();
                            #endregion

                            #region draw attributes
                            // Attributes are drawn only after an unbroken entity pass, and never
                            // for external references. Each cell uses the same world-space polar
                            // offset as Explode.
                            if (retStatus != vdRender.DrawStatus.Break && !Block.IsXref && Attributes.Count > 0)
                            {
                                for (int j = 0; j < tcol; j++)
                                {
                                    for (int k = 0; k < trow; k++)
                                    {
                                        bool popbasemovmatrix = false;
                                        gPoint movPm = gPoint.Polar(new gPoint(), Rotation, j * ColumnDist);
                                        movPm = gPoint.Polar(movPm, Rotation + Globals.HALF_PI, k * RowDist);
                                        if (!movPm.AreEqual(new gPoint(), Globals.DefaultPointEquality))
                                        {
                                            Matrix mat = new Matrix();
                                            mat.TranslateMatrix(movPm);
                                            render.PushMatrix(mat);
                                            popbasemovmatrix = true;
                                        }

                                        foreach (vdAttrib attrib in Attributes)
                                        {
                                            if (!render.IsMessageQueEmpty()) 
                                            { 
                                                retStatus = vdRender.DrawStatus.Break; 
                                                break; 
                                            }
                                            if ((attrib.visibility != vdFigure.VisibilityEnum.Invisible) && (Block.IsBlockFigVisible(attrib)
                                                  && attrib.checkLayerOnOffVisibility(render, this)) && (attrib.IsConstant == false) && attrib.CheckInvisibleMode())
                                            {
                                                // The same boundary skip as for block entities.
                                                if (otherthanselect && (!render.IsBoundaryClip(attrib.BoundingBox))) continue;//no clip entity and at the correct position
                                                retStatus = attrib.Draw(render);
                                                if (retStatus == vdRender.DrawStatus.Break) break;
                                            }
                                        }
                                        if (popbasemovmatrix)
                                        {
                                            render.PopMatrix();
                                        }
                                        if (retStatus == vdRender.DrawStatus.Break) break;
                                    }
                                    if (retStatus == vdRender.DrawStatus.Break) break;
                                }
                            }
                            // Pops an align matrix pushed inside the content branch. One pushed
                            // before ListStart is popped after the branch instead.
                            if (!popisattdef & popaligntoviewmatrix) render.PopAlignToView();
                            #endregion

                        }
                        AfterDraw(render);

                        if (prevrendprops != null)
                        {
                            render.GlobalProperties = prevrendprops;
                        }
                        // When ListEnd returns true, the render's draw status becomes the result.
                        if (ListEnd(render))
                        {
                            retCode = retStatus = render.StatusDraw;
                        }
                        if (retStatus == vdRender.DrawStatus.Break) retCode = retStatus;
                       



                    }
                    if (popisattdef & popaligntoviewmatrix) render.PopAlignToView();
                    if (popclipentity) render.PopClipPolygon();
                    Block.FreezeUpdateReferenceObjects = false;
                    return retCode;
                }
            }
        }

        /// <summary>
        /// Sets the value of every attribute whose tag matches the passed tag, ignoring case.
        /// </summary>
        /// <param name="TagString">The tag of the attributes to change.</param>
        /// <param name="ValueString">The new value.</param>
        /// <returns>True if at least one attribute was changed.</returns>
        public bool SetAttribValue(string TagString, string ValueString)
        {
            // Tags are compared ignoring case under the invariant culture, and every matching
            // attribute is updated, not just the first. An empty attribute list, a missing block
            // or an external block returns false.
            if (Attributes.Count == 0) return false;
            if (Block == null) return false;
            if (Block.IsXref) return false;
            bool found = false;
            foreach (vdAttrib attrib in Attributes)
            {
                if (attrib.TagString.Equals(TagString, StringComparison.InvariantCultureIgnoreCase))
                {
                    attrib.ValueString = ValueString;
                    found = true;
                }
            }
            return found;
        }

        /// <summary>
        /// Returns the outline points of the vdInsert object.
        /// </summary>
        public override gPoints GetOutLine()
        {
            // A Z-up extrusion uses the base outline. Otherwise the insert is drawn into a
            // bounding-box render to collect points, which are taken into block space, reduced to
            // their outline boundary there, and taken back to world.
            if (ExtrusionVector.Is001()) return base.GetOutLine();
            BoundingBoxRender render = new BoundingBoxRender(0.01);
            render.StartDraw(true);
            if (render.Started)
            {
                this.Draw(render);
                render.EndDraw();
            }
            gPoints outline = render.Points;
            ECSMatrix.GetInvertion().Transform(outline);
            outline = outline.GetOutlineBoundary();
            ECSMatrix.Transform(outline);
            return outline;
        }
        
        /// <summary>
        /// Called to save the object data to the <see cref="MiviTro.Serialize.Serializer"/> object.
        /// </summary>
        /// <param name="serializer">The Serializer object.</param>
        public override void Serialize(Serializer serializer)
        {
            // Default values are left out: scales of 1, zero rotation and spacing, single rows and
            // columns, an extrusion for which Is001 holds, no attributes and no clip curve. When
            // such fields are missing, DeSerialize leaves the field defaults in place.
            base.Serialize(serializer);
            serializer.Serialize(mBlock, "Block");
            serializer.Serialize(mInsertionPoint, "InsertionPoint");
            if (mXscale != 1) serializer.Serialize(mXscale, "Xscale");
            if (mYscale != 1) serializer.Serialize(mYscale, "Yscale");
            if (mZscale != 1) serializer.Serialize(mZscale, "Zscale");
            if (mRotation != 0) serializer.Serialize(mRotation, "Rotation");
            if (mAttributes != null && mAttributes.Count > 0) serializer.Serialize(mAttributes, "Attributes");
            if (mrows > 1) serializer.Serialize(mrows, "Rows");
            if (mcolumns > 1) serializer.Serialize(mcolumns, "Columns");
            if (mcolumsdist != 0) serializer.Serialize(mcolumsdist, "ColumnDist");
            if (mrowdist != 0) serializer.Serialize(mrowdist, "RowDist");
            if (mExtrusionVector != null && (!mExtrusionVector.Is001())) serializer.Serialize(mExtrusionVector, "ExtrusionVector");
            if (mAlignToView) serializer.Serialize(mAlignToView, "AlignToView");
            if (mAlignToViewSize != 0) serializer.Serialize(mAlignToViewSize, "AlignToViewSize");
            if (this.ClipBoundary != null) serializer.Serialize(mClipBoundary, "ClipBoundary");
        }

        /// <summary>
        /// Called to load data from the <see cref="MiviTro.Serialize.DeSerializer"/> object. 
        /// </summary>
        /// <param name="deserializer">The DeSerializer object.</param>
        /// <param name="fieldname">Name of the loaded Serializable field</param>
        /// <param name="value">Value of thr loaded Serializable field</param>
        /// <returns></returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields are assigned directly without events. The exceptions are Block, which goes
            // through ModifyBlock to register with the block, and ClipBoundary, which uses the
            // property setter so the curve's change event is hooked.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            if (fieldname == "ExtrusionVector") mExtrusionVector = (Vector)value;
            else if (fieldname == "InsertionPoint") mInsertionPoint = (gPoint)value;
            else if (fieldname == "Xscale") mXscale = (double)value;
            else if (fieldname == "Yscale") mYscale = (double)value;
            else if (fieldname == "Zscale") mZscale = (double)value;
            else if (fieldname == "Rotation") mRotation = (double)value;
            else if (fieldname == "Block") ModifyBlock((vdBlock)value);
            else if (fieldname == "Attributes") mAttributes = (vdAttribs)value;
            else if (fieldname == "Rows") mrows = (int)value;
            else if (fieldname == "Columns") mcolumns = (int)value;
            else if (fieldname == "ColumnDist") mcolumsdist = (double)value;
            else if (fieldname == "RowDist") mrowdist = (double)value;
            else if (fieldname == "AlignToView") this.mAlignToView = (bool)value;
            else if (fieldname == "AlignToViewSize") this.mAlignToViewSize = (int)value;
            else if (fieldname == "ClipBoundary") this.ClipBoundary = (vdCurve)value;
            
            else return false;
            // True for a recognised field. Unknown names return false so other handlers can take
            // them.
            return true;
        }

        #region IvdReferenceObj Methods
        [Browsable(false)]
        public vdFigure ReferenceObj
        {
            get
            {
                return mClipBoundary;
            }
            set
            {
                // The old curve must be unhooked before the field changes, because Disconnect
                // reads ReferenceObj, which returns the field. A value that is not a vdCurve is
                // stored as null.
                this.Disconnect();
                mClipBoundary = value as vdCurve;
                this.Connect();
            }
        }
        [Browsable(false)]
        public object param1
        {
            get
            {
                // Always null, and assignments to it are ignored.
                return null;
            }
            set
            {
            }

        }
        /// <summary>
        /// connections stays at 0 or 1. Connect adds the handler only at 0 and Disconnect removes
        /// it only above 0, so repeated calls do not stack handlers.
        /// </summary>
        int connections;
        void Disconnect()
        {
            if (connections > 0 && ReferenceObj != null)
            {
                ReferenceObj.OnAfterModifyObjectEx -= mReferenceObj_OnAfterModifyObjectEx;
                connections--;
            }

        }
        void Connect()
        {
            if (connections == 0 && ReferenceObj != null)
            {
                ReferenceObj.OnAfterModifyObjectEx += mReferenceObj_OnAfterModifyObjectEx;
                connections++;
            }
        }
        void mReferenceObj_OnAfterModifyObjectEx(object sender, string propertyname)
        {
            // Any change to the clip curve refreshes the insert.
            this.Update();
        }
        
        #endregion
        #region ISupportCopyReferenceObjects Members

        public bool ShouldBeTransformed(vdSelection selset, bool Disconnect)
        {
         // Always reports that the insert should be transformed, whatever the selection.
         return true; 
        }
        #endregion
        #region ISupportResolveReferenceObjects Members

        void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
        {
            // The clip curve is added to the same selection set, without the usual checks.
            selset.AddItem(ClipBoundary, true, vdSelection.AddItemCheck.Nochecking);
        }

        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();

            // Without a block there is nothing to register. Losing an owner unregisters the insert
            // from its block, and if the block has no owner and is not external, DeleteList is
            // called on each of its entities. Gaining an owner registers the insert with the
            // block.
            if (mBlock == null) return;
            if (this.Owner == null)
            {
                mBlock.RemoveReferenceObject(this);
                if (mBlock.Owner == null && (!mBlock.IsXref))
                {
                    foreach (object fig in mBlock.Entities) ((vdFigure)fig).DeleteList();
                }
            }
            else
            {
                mBlock.AddReferenceObject(this);
            }
        }
        protected override void OnDocumentSelected(vdDocument document)
        {
            base.OnDocumentSelected(document);
            // Passing the current block reruns registration: the insert is removed from the
            // block's references and added back if it has an owner.
            this.ModifyBlock(mBlock);
        }
        /// <summary>
        /// After construction this is the only place mBlock is written. It unregisters from the old
        /// block, stores the new one, and registers only when the insert has an owner. Passing null
        /// just unregisters.
        /// </summary>
        void ModifyBlock(vdBlock newBLock)
        {
            if (mBlock != null)
                mBlock.RemoveReferenceObject(this);

            mBlock = newBLock;

            if (this.Owner != null && mBlock != null)
                mBlock.AddReferenceObject(this);
        }
        /// <summary>
        /// True when the block's entities report a dependency on curves, and false when there is no
        /// block.
        /// </summary>
        internal override bool IsCurveDepend { get { return Block != null && Block.Entities.IsCurveDepend; } }
        #endregion

        #region ISupportResolveReferenceObjects Members

        void ISupportResolveReferenceObjects.ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
        {
            // When the insert is copied, its clip curve becomes the copy the resolver made, or now
            // makes, of the source insert's clip curve.
            IvdReferenceObj reffignewinstance = sourcefigure as IvdReferenceObj;
            ReferenceObj = referenceObjects.AddReference(reffignewinstance.ReferenceObj);
        }

        #endregion

        public override int GetCompareHash()
        {
            // Mixes the type, insertion point, scales and rotation with the 17/23 multiply-add,
            // each hashed by tolerance-aware helpers. The attribute hash and then the block hash
            // are mixed in after them.
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();

            hash = hash * 23 + MiviTro.Geometry.Globals.GetCompareHash(InsertionPoint);

            hash = hash * 23 + MiviTro.Geometry.Globals.GetCompareHash(Xscale);
            hash = hash * 23 + MiviTro.Geometry.Globals.GetCompareHash(Yscale);
            hash = hash * 23 + MiviTro.Geometry.Globals.GetCompareHash(Zscale);

            hash = hash * 23 + MiviTro.Geometry.Globals.GetCompareHashAngle(Rotation);

            int hashatts = Attributes.GetCompareHashCode();
            // A zero hash from the attributes or from the block is returned as the whole result
            // instead of being mixed in.
            if (hashatts == 0) return 0;
            hash = hash * 23 + hashatts;

            if (Block != null)
            {
                int blockhash = Block.GetCompareHashCode();
                if (blockhash == 0) return 0;
                hash = hash * 23 + blockhash;
            }
            return hash;
        }
    }
}
