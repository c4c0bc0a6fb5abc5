/*
 * Builds and maintains a leader annotation: a polyline or fitted spline from an arrow point to an
 * optional attached multiline text, with an arrow block inserted at the start. Geometry comes from
 * VertexList, ExtrusionVector and HorizontalDirection. Style values resolve per property from
 * either a shared dimension style or a private custom style, depending on bits in an overwrite
 * flag. CalculateEntities lazily fills a cached entity list in ECS coordinates; Draw, BoundingBox,
 * IntersectWith and Explode consume it, and Update clears it. While text is attached and a
 * document is set, the leader subscribes to document modify and grip events so it rebuilds and
 * follows the text.
 */
using System;
using System.Security.Permissions;
using System.Runtime.InteropServices;
using System.ComponentModel;

using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.PropertyList;
using MiviTro.Render;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// vdLeader is an interface to a leader type of vdObjects.vdPrimary.
    /// <para></para>   
    /// A leader is an association of one or more line or spline segments with a line of text or an anchor block. 
    /// Leaders give an extended explanation of a drawing feature by associating a multiline text with a drawing feature with 
    /// line segments and an arrowhead.
    /// </summary>
    /// 
    [System.Runtime.InteropServices.ComVisible(true),
     ClassInterface(ClassInterfaceType.AutoDispatch),
     ComDefaultInterface(typeof(IvdLeader)),
     Guid("4F3271D3-CE6D-4540-A02F-F8DE4B0D7A89")]
    public sealed class vdLeader : vdFigure, IvdLeader, IvdReferenceObj, ISupportResolveReferenceObjects
    {
        public const string classname = "vdLeader";
        /// <summary>
        /// Bit flags, one per style property that this leader overrides locally; each bit selects
        /// mCustomStyle instead of the shared Style for that property's getter.
        /// </summary>
        [ComVisible(true)]
        [System.Flags]
        [TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum DimLeaderOverWrite
        {
            ArrowBlock = 0x01,
            ArrowSize = 0x02,
            LineColor = 0x04,
            TextVerJust = 0x08,
            TextOffset = 0x010
        }

        /// <summary>
        /// Leader shape and arrow choice. The code compares it with ==, so a combined value matches
        /// none of the line, spline or arrow branches.
        /// </summary>
        [ComVisible(true)]
        [TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [System.Flags]
        public enum DimLeaderType
        {
            Line_with_Arrow = 1, 
            Line_with_no_arrow = 2,
            Spline_with_arrow = 4,
            Spline_with_no_arrow = 8
        }

        /// <summary>
        /// Created lazily by the ExtrusionVector getter, so it may be null until first read;
        /// Serialize reads this field only after that getter has run.
        /// </summary>
        Vector mExtrusionVector;
        /// <summary>
        /// Cache of generated child figures (polyline, optional line, optional arrow insert), in
        /// ECS coordinates. Empty means not yet built: CalculateEntities fills it and Update
        /// empties it.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdEntities mEntities = new vdEntities();
        /// <summary>
        /// Stored vertices in world coordinates; CalculateEntities works on a transformed copy so
        /// these stay unchanged.
        /// </summary>
        Vertexes mVertexes;
        /// <summary>
        /// Multiplies ArrowSize when sizing the arrow insert, the pull-back of the polyline start
        /// and the extension toward the text.
        /// </summary>
        double mScaleOverall = 1;
        DimLeaderType mLeaderType = DimLeaderType.Line_with_Arrow;
        /// <summary>
        /// Shared dimension style used for any property whose overwrite bit is clear; the Style
        /// getter substitutes the document's Standard style when this is null.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdDimstyle mStyle = new vdDimstyle();
        /// <summary>
        /// Attached text. Setting it through LeaderMText also manages the document event
        /// subscriptions and marks the text as a leader text.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdMText mLeaderMText;
        /// <summary>
        /// Private style holding only the locally overridden values; a value here is used only
        /// while its bit in mOverwriteFlag is set.
        /// </summary>
        [IgnoreFromObjectWalker]
        vdDimstyle mCustomStyle = new vdDimstyle();
        /// <summary>
        /// Counts active event subscriptions; Connect and Disconnect keep it at 0 or 1 so handlers
        /// are never attached twice.
        /// </summary>
        int connections = 0;
        /// <summary>
        /// Bitwise OR of DimLeaderOverWrite values; 0 means every style property comes from Style.
        /// </summary>
        int mOverwriteFlag = 0;
        /// <summary>
        /// Defines the text direction in world space; CalculateEntities and GetGripPoints map it to
        /// ECS and use its 2D angle unless attached text supplies a rotation.
        /// </summary>
        Vector mHorizontalDirection = new Vector(1, 0, 0);

        /// <summary>
        /// Constructs a new instance of <see cref="vdLeader">vdLeader</see> class.
        /// </summary>
        /// <param name="doc"></param>
        public vdLeader(vdDocument doc)
            : this()
        {
            // Attaches the document without registering the object, then applies document
            // defaults, which pick the active dimension style.
            this.SetUnRegisterDocument(doc);
            this.setDocumentDefaults();
        }

        /// <summary>
        /// Constructs a new instance of <see cref="vdLeader">vdLeader</see> class.
        /// </summary>
        public vdLeader() : base()
        {
            // The entity cache is owned by this leader so generated figures resolve ByBlock values
            // against it.
            mEntities.InternalSetOwner(this);
        }

        /// <summary>
        /// Gets the bounding box of this entity <see cref="Professional.Global.Box">Box</see>
        /// </summary>
        /// 
        [System.ComponentModel.Browsable(false)]
        public override Box BoundingBox
        {
            get
            {
                // Double-checked locking: the cheap emptiness test avoids the lock, and the second
                // test inside it stops two threads from both building the box.
                if (this.mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (this.mBoundBox.IsEmpty)
                        {
                            // Child figures are in ECS coordinates, so their boxes are merged
                            // first and then moved to world space with ECSMatrix in one step.
                            CalculateEntities();
                            foreach (vdFigure ent in mEntities)
                                this.mBoundBox.AddBox(ent.BoundingBox);

                            this.mBoundBox.TransformBy(this.ECSMatrix);
                            // The text is added after the transform because its box is already in
                            // world coordinates; it is not a child in mEntities.
                            if (this.mLeaderMText != null)
                                mBoundBox.AddBox(this.mLeaderMText.BoundingBox);
                        }

                        return this.mBoundBox;
                    }
                }
                else
                {
                    return this.mBoundBox;
                }
            }
        }

        /// <summary>
        /// Gets or sets the 3D vector extrusion direction for the object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Misc")]
        [MiviTro.Serialize.GlobalizedDisplayName("ExtrusionVector")]
        [MiviTro.Serialize.GlobalizedDescription("Get/Set the 3D vector extrusion direction for the object.")]
        public Vector ExtrusionVector
        {
            get
            {
                if (this.mExtrusionVector == null)
                    this.mExtrusionVector = new Vector();

                return this.mExtrusionVector;
            }
            set
            {
                // Setter pattern used by most properties here: skip an equal value, let a
                // before-modify handler cancel, record undo history, apply, then raise
                // after-modify. Here the value is copied into the existing vector instead of
                // replacing the reference.
                if (this.ExtrusionVector.Equals(value))
                    return;

                if (!this.RaiseOnBeforeModify("ExtrusionVector", value))
                    return;

                this.AddHistory("ExtrusionVector", value);
                this.ExtrusionVector.CopyFrom(value);
                this.RaiseOnAfterModify("ExtrusionVector");

            }
        }

        
        
        /// <summary>
        /// Gets or sets the vector that represents the horizontal direction for the leader.
        /// </summary>
        [Browsable(false)]     
        public Vector HorizontalDirection
        {
            // Returns the live field, so callers that mutate it bypass history and events; the
            // setter copies values in rather than replacing the instance.
            get { return mHorizontalDirection; }
            set
            {
                if (this.HorizontalDirection.Equals(value))
                    return;

                if (!this.RaiseOnBeforeModify("HorizontalDirection", value))
                    return;

                this.AddHistory("HorizontalDirection", value);
                this.HorizontalDirection.CopyFrom(value);
                this.RaiseOnAfterModify("HorizontalDirection");
            }
        }

        /// <summary>
        /// Gets the a bit-coded value indicating which dimension properties have been overwritten at the individual dimension level.
        /// </summary>
        [Browsable(false)]
        public int DimOverwriteValue
        {
            // Read-only view of the overwrite bits; bits are added by the overriding setters and
            // cleared only by ResetOverwriteValue or InitializeProperties.
            get { return mOverwriteFlag; }
        }

        /// <summary>
        /// Gets or sets the vertex list of the <see cref="MiviTro.Geometry.Vertexes">vdLeader</see> object.
        /// </summary>
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("VertexList")]
        [GlobalizedDescription("Get/Set the vertex list of the vdLeader object.")]
        [Editor(typeof(gPointsTypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public Vertexes VertexList
        {
            get
            {
                // Never returns null; an empty list is created on first access.
                if (this.mVertexes == null)
                    this.mVertexes = new Vertexes();
                
                return this.mVertexes;
            }
            set
            {
                if (!this.RaiseOnBeforeModify("VertexList", value))
                    return;

                this.AddHistory("VertexList", value);
                // A clone is stored, so later edits to the caller's list do not change the leader.
                // The setter has no equality check, so every assignment records history.
                this.mVertexes = (Vertexes)value.Clone();
                this.RaiseOnAfterModify("VertexList");
            }
        }

        /// <summary>
        /// Gets or sets the vdDimstyle of the <see cref="Professional.Global.Leader">vdLeader</see> object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Style")]
        [GlobalizedDescription("Get/Set the vdDimstyle of the vdLeader object.")]
        [TypeConverter(typeof(DimstyleTypeConverterNoExpand))]
        public vdDimstyle Style
        {
            get
            {
                // With a document, a missing style falls back to the document's Standard style
                // without caching it, so a later Standard change is seen; without a document a new
                // style is created and kept.
                if (mStyle == null)
                {
                    if (Document != null)
                        return Document.DimStyles.Standard;
                    else
                        mStyle = new vdDimstyle();
                }

                return mStyle;
            }
            set
            {
                if (Style == value)
                    return;

                if (!this.RaiseOnBeforeModify("Style", value))
                    return;

                // Assigning a deleted style to a live leader revives that style so the reference
                // stays valid.
                if (!Deleted && value != null && value.Deleted)
                    value.Deleted = false;

                this.AddHistory("Style", value);
                mStyle = value;
                this.RaiseOnAfterModify("Style");
            }
        }
        /// <summary>
        /// Gets or sets the vdBlock object used by the dimension as arrow.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ArrowBlock")]
        [GlobalizedDescription("Get/Set the vdBlock object used by the dimension as arrow.")]
        [TypeConverter(typeof(BlockTypeConverterNoExpand))]
        public vdBlock ArrowBlock
        {
            // Reads through dimstyle, so the block comes from mCustomStyle only when the
            // ArrowBlock bit is set, otherwise from Style.
            get { return dimstyle(DimLeaderOverWrite.ArrowBlock).ArrowBlock; }
            set
            {
                if (ArrowBlock == value)
                    return;

                if (!this.RaiseOnBeforeModify("ArrowBlock", value))
                    return;

                if (!Deleted && value != null && value.Deleted)
                    value.Deleted = false;

                this.AddHistory("ArrowBlock", value);
                // The shared style is never written; the value goes to the private style and the
                // bit is set so the getter now returns it.
                mCustomStyle.ArrowBlock = value;
                AddOverwriteValue(DimLeaderOverWrite.ArrowBlock);
                this.RaiseOnAfterModify("ArrowBlock");
            }
        }
        /// <summary>
        /// Gets or sets the arrow size of the dimension.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ArrowSize")]
        [GlobalizedDescription("Get/Set the arrow size of the dimension.")]
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        public double ArrowSize
        {
            get { return dimstyle(DimLeaderOverWrite.ArrowSize).ArrowSize; }
            set
            {
                // Scale-tolerant comparison avoids raising modify events for differences that only
                // come from rounding.
                if (Globals.AreEqualScale(ArrowSize, value))
                    return;

                if (!this.RaiseOnBeforeModify("ArrowSize", value))
                    return;

                this.AddHistory("ArrowSize", value);
                mCustomStyle.ArrowSize = value;
                AddOverwriteValue(DimLeaderOverWrite.ArrowSize);
                this.RaiseOnAfterModify("ArrowSize");
            }
        }
        /// <summary>
        /// Gets or sets the overall scale of the vdLeader object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("ScaleOverall")]
        [GlobalizedDescription("Get/Set the overall scale of the vdLeader object.")]
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        public double ScaleOverall
        {
            get { return this.mScaleOverall; }
            set
            {
                if (Globals.AreEqualScale(ScaleOverall, value))
                    return;

                if (!this.RaiseOnBeforeModify("ScaleOverall", value))
                    return;

                this.AddHistory("ScaleOverall", value);
                // Unlike the style-backed properties, this is a plain field and sets no overwrite
                // bit.
                this.mScaleOverall = value;
                this.RaiseOnAfterModify("ScaleOverall");
            }
        }
        /// <summary>
        /// Gets or sets the text offset of the vdLeader object.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TextOffset")]
        [GlobalizedDescription("Get/Set the text offset of the vdLeader object.")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        public double TextOffset
        {
            // Maps to the style's TextDist value, the gap between the leader's end and its text.
            get { return dimstyle(DimLeaderOverWrite.TextOffset).TextDist; }
            set
            {
                if (Globals.AreEqualLength(TextOffset, value))
                    return;

                if (!this.RaiseOnBeforeModify("TextOffset", value))
                    return;

                this.AddHistory("TextOffset", value);
                mCustomStyle.TextDist = value;
                AddOverwriteValue(DimLeaderOverWrite.TextOffset);
                this.RaiseOnAfterModify("TextOffset");
            }
        }
        /// <summary>
        /// Gets or sets the Leader's line color.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LineColor")]
        [GlobalizedDescription("Get/Set the Leader's line color.")]
        public vdColor LineColor
        {
            get { return dimstyle(DimLeaderOverWrite.LineColor).DimLineColor; }
            set
            {
                if (!this.RaiseOnBeforeModify("LineColor", value))
                    return;

                this.AddHistory("LineColor", value);
                // Copies into the custom style's existing color object; there is no equality
                // check, so each assignment raises events and adds history.
                mCustomStyle.DimLineColor.CopyFrom(value);
                AddOverwriteValue(DimLeaderOverWrite.LineColor);
                this.RaiseOnAfterModify("LineColor");
            }
        }
        /// <summary>
        /// Gets or sets the Leader's type.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("LeaderType")]
        [GlobalizedDescription("Get/Set the Leader's type.")]
        public DimLeaderType LeaderType
        {
            get { return mLeaderType; }
            set
            {
                // Equals on the enum value, so assigning the current type does nothing.
                if (this.LeaderType.Equals(value))
                    return;

                if (!this.RaiseOnBeforeModify("LeaderType", value))
                    return;

                this.AddHistory("LeaderType", value);
                mLeaderType = value;
                this.RaiseOnAfterModify("LeaderType");
            }
        }
        /// <summary>
        /// Gets or sets the leader's associated mtext
        /// </summary>
        public vdMText LeaderMText
        {
            get { return mLeaderMText; }
            set
            {
                // Handlers are detached while the old text is still set and reattached after the
                // new one is stored; with null text Connect does nothing, so the leader stops
                // listening.
                this.Disconnect();
                this.AddHistory("LeaderMText", value);
                this.mLeaderMText = value;
                this.Connect();
            }
        }

        /// <summary>
        /// Gets or sets a boolean value that represents the vertical position of the text.
        /// </summary>
        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("TextIsAbove")]
        [GlobalizedDescription("Get/Set a boolean value that represents the vertical position of the text.")]
        public VdConstDimTextVerJust TextIsAbove
        {
            // Despite the name, returns the vertical justification enum; CalculateEntities treats
            // CENTER, ABOVE and any other value differently.
            get { return dimstyle(DimLeaderOverWrite.TextVerJust).TextVerJust; }
            set
            {
                if (TextIsAbove.Equals(value))
                    return;

                if (!this.RaiseOnBeforeModify("TextIsAbove", value))
                    return;

                this.AddHistory("TextIsAbove", value);
                mCustomStyle.TextVerJust = value;
                AddOverwriteValue(DimLeaderOverWrite.TextVerJust);
                this.RaiseOnAfterModify("TextIsAbove");

            }
        }

        //Event handler for the Document's OnBeforeModifyObject event handler.
        void Document_OnBeforeModifyObject(object sender, string propertyname, object newvalue, ref bool cancel)
        {
            // The document raises this for every object, so everything except the attached text is
            // ignored.
            if (sender != mLeaderMText)
                return;
            mLeaderMText.Invalidate();
        }
        //Event handler for the Document's OnAfterModifyObject event handler.
        void Document_OnAfterModifyObject(object sender, string propertyname)
        {
            // Order matters: the text is updated first so its new bounding box and rotation are
            // current when the leader's cache is cleared and rebuilt on the next use.
            if (sender != mLeaderMText)
                return;
            this.mLeaderMText.Update();
            mLeaderMText.Invalidate();
            this.Update();
            this.Invalidate();
        }
        //Event handler for the Document's OnMoveGripPointsAt event handler.
        void Document_OnMoveGripPointsAt(object sender, Int32Array Indexes, double dx, double dy, double dz, ref bool cancel)
        {
            // Reacts only when the text's grip 0 moves; the leader's last vertex is shifted by the
            // same delta so the leader end follows the text.
            if (sender != mLeaderMText)
                return;

            if (!Indexes.Contains(0))
                return;

            gPoint move = new gPoint(dx, dy, dz);
            Invalidate();
            // With fewer than two vertices there is no leader end to move, but the cache is still
            // cleared.
            if (mVertexes.Count >= 2)
            {
                // Edits a clone and assigns it back so the change goes through the VertexList
                // setter with history and events.
                Vertexes tmpVertexes = this.VertexList.Clone() as Vertexes;
                tmpVertexes[tmpVertexes.Count - 1] = new Vertex(tmpVertexes.Last().AsgPoint() + move);
                this.VertexList = tmpVertexes;
            }
            this.Update();
            this.Invalidate();
        }
        /// <summary>
        /// Collects table objects this leader depends on: its arrow block, its dimension style and
        /// whatever the generated entities reference.
        /// </summary>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // Stops once the base has found the searched object, and skips deleted leaders so they
            // add no dependencies.
            if (args.IsObjectFound)
                return;

            if (Deleted)
                return;
            
            args.AddItem(ArrowBlock);
            if (ArrowBlock != null)
                ArrowBlock.GetTableDependecies(args);

            args.AddItem(Style);
            if (Style != null)
                Style.GetTableDependecies(args);

            mEntities.GetTableDependecies(args);
        }

        /// <summary>
        /// Calculates the intersections between this object and the specified instance object <see cref="vdFigure">vdFigure</see>.
        /// </summary>
        /// <param name="pEntity">vdFigure object <see cref="vdFigure">vdFigure</see>.</param>
        /// <param name="intersectOption">vdConstInters object <see cref="VdConstInters">vdConstInters</see>.</param>
        /// <param name="intPoints">gPoints object <see cref="gPoints">gPoints</see>.</param>
        /// <returns>True if an intersection exists.</returns>
        /// 
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            // Builds the cache if needed and tests each generated figure, ORing the results; each
            // figure appends its hits to intPoints.
            if (pEntity == null)
                return false;
            
            this.CalculateEntities();
            bool intersect = false;
            foreach (vdFigure ent in this.mEntities)
                intersect |= ent.IntersectWith(pEntity, intersectOption, intPoints);
            return intersect;
        }
        /// <summary>
        /// Per-property style resolution: returns the private style when that property's bit is
        /// set, else the shared Style.
        /// </summary>
        vdDimstyle dimstyle(DimLeaderOverWrite value)
        {
            if (HasOverwritevalue(value))
                return mCustomStyle;
            return this.Style;
        }
        /// <summary>
        /// Evaluates the overwriteflag and returns true if dimleaderoverwrite flag is overwritten from the current instance of vdLeader.
        /// </summary>
        /// <param name="value">DimLeaderOverWrite <see cref="DimLeaderOverWrite">DimLeaderOverWrite</see>.</param>
        /// <returns></returns>
        public bool HasOverwritevalue(DimLeaderOverWrite value)
        {
            // True only when every bit of value is set. Example: flag 0x05 with ArrowSize (0x02)
            // gives 0x05 & 0x02 = 0, so false.
            return (mOverwriteFlag & (int)value) == (int)value;
        }
        /// <summary>
        /// The XOR can only toggle the one bit and the OR then sets it, so the net effect equals
        /// mOverwriteFlag | val; other bits are unchanged.
        /// </summary>
        void AddOverwriteValue(DimLeaderOverWrite val)
        {
            mOverwriteFlag = mOverwriteFlag ^ (int)val;
            mOverwriteFlag = mOverwriteFlag | (int)val;

        }
        /// <summary>
        /// Resets all the overwrite values.
        /// </summary>
        public void ResetOverwriteValue()
        {
            // Only clears the bits; values already stored in mCustomStyle remain but are no longer
            // read.
            mOverwriteFlag = 0;
        }

        /// <summary>
        /// Returns a string that represents the current object.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // Looks up a display string keyed by the runtime type name.
            return GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        /// <summary>
        /// This function disposes all the geometry of the entity so when the entity is request to be drawed the geometry is rebuild.
        /// </summary>
        /// 
        public override void Update()
        {
            // Emptying the cache forces CalculateEntities to rebuild all generated figures from
            // current properties on next use.
            base.Update();
            mEntities.RemoveAll();
        }

        /// <summary>
        /// Breaks this object into its individual components.
        /// </summary>
        /// <returns>vdEntities object <see cref="vdEntities">vdEntities</see>.</returns>
        /// 
        public override vdEntities Explode()
        {
            // The result collection gets the document without being registered in it, so the
            // caller decides where the pieces go.
            vdEntities entities = new vdEntities();

            entities.SetUnRegisterDocument(Document);

            if (Document != null)
            {
                // History and property matching are suspended while cloning so generated pieces
                // create no undo entries; both are popped at the end.
                Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                Document.UndoHistory.PushEnable(false);
            }
            CalculateEntities();
            foreach (vdFigure f in mEntities)
            {
                vdFigure cloned = f.Clone(Document) as vdFigure;
                
                // ByBlock pen, line weight and line type are replaced with this leader's values,
                // because exploded pieces no longer have the leader as their block.
                if (cloned.PenColor.ByBlock)
                    cloned.PenColor = PenColor;

                if (cloned.LineWeight == VdConstLineWeight.LW_BYBLOCK)
                    cloned.LineWeight = LineWeight;

                if (Document != null && cloned.LineType == Document.LineTypes.ByBlock)
                    cloned.LineType = LineType;

                // Cached figures are in ECS; the clones are moved to world coordinates.
                cloned.Transformby(this.ECSMatrix);
                entities.AddItem(cloned);
            }
            // Exploding also detaches the text, which unsubscribes from document events and clears
            // the text's leader marker.
            this.LeaderMText = null;
            if (Document != null)
            {
                Document.PopMatchXproperties();
                Document.UndoHistory.PopEnable();
            }
            return entities;
        }

        /// <summary>
        /// Only for internal library use.
        /// </summary>
        /// 
        public override Matrix ECSMatrix
        {
            // Built once from ExtrusionVector and cached in mEcsMatrix; a cached matrix is
            // returned as is.
            get
            {
                if (this.mEcsMatrix != null)
                    return this.mEcsMatrix;
                this.mEcsMatrix = new Matrix();
                this.mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                return this.mEcsMatrix;
            }
        }

        /// <summary>
        /// Draw the vdLeader object to the <see cref="vdRenderBase">specified device</see>.
        /// </summary>
        /// 
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // Locked so drawing and lazy cache building do not run concurrently on the same
            // leader.
            lock (this)
            {
                // When ListStart returns true the render reuses a recorded list, so drawing ends
                // with its status.
                if (ListStart(render))
                    return render.StatusDraw;

                vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
                vdRender.DrawStatus entStatus = vdRender.DrawStatus.Successed;
                entStatus = base.Draw(render);
                if (entStatus == vdRender.DrawStatus.Successed)
                {
                    this.CalculateEntities();
                    // The ECS matrix is pushed only when it is not identity, saving a matrix push
                    // and pop for planar leaders.
                    bool hasMatrix = !this.ECSMatrix.IsUnitMatrix();

                    if (hasMatrix)
                        render.PushMatrix(ECSMatrix);

                    foreach (vdFigure ent in this.mEntities)
                    {
                        status = ent.Draw(render);
                        // A Break status from any figure stops drawing the rest and is later
                        // propagated as the result.
                        if (status == vdRender.DrawStatus.Break)
                            break;
                    }

                    if (hasMatrix)
                        render.PopMatrix();
                }

                this.AfterDraw(render);

                // When ListEnd reports, the render's status overrides both statuses.
                if (ListEnd(render))
                    entStatus = status = render.StatusDraw;

                if (status == vdRender.DrawStatus.Break)
                    entStatus = status;

                return entStatus;
            }
        }

        /// <summary>
        /// Transform this object by using the specified <see cref=" MiviTro.Geometry.Matrix">Matrix</see>.
        /// </summary>
        /// 
        public override void Transformby(Matrix mat)
        {
            // An identity matrix is skipped entirely, so no history or events are raised.
            if (mat.IsUnitMatrix())
                return;

            // Scales are taken from the combined ECS and transform matrix.
            MatrixProperties prop = (ECSMatrix * mat).Properties;

            // Vertices are transformed on a clone and assigned back through the setter so the
            // change is recorded.
            Vertexes v = this.VertexList.Clone() as Vertexes;
            mat.Transform(v);
            this.VertexList = v;

            // A uniform scale (x equal to y within 0.00001, not 0 or 1) grows ScaleOverall:
            // scaling by 2 turns 1 into 2. Otherwise ArrowSize is scaled by |x|, which also sets
            // its overwrite bit; for x = 1 the setter sees an equal value and does nothing.
            if (Globals.AreEqual(prop.Scales.x, prop.Scales.y, 0.00001) && (prop.Scales.x != 0) && (prop.Scales.x != 1))
                this.ScaleOverall *= System.Math.Abs(prop.Scales.x);
            else
                this.ArrowSize *= System.Math.Abs(prop.Scales.x);

            // The extrusion is transformed as a direction on a clone and assigned back through the
            // setter.
            Vector newExtrusion = this.ExtrusionVector.Clone() as Vector;
            mat.TransformVector(newExtrusion);
            ExtrusionVector = newExtrusion;

            base.Transformby(mat);
        }

        /// <summary>
        /// Transform a vdObject to match the properties of another vdObject.
        /// </summary>
        /// <param name="_from">Source ObjProperty <see cref="MiviTro.Professional.vdObjects.vdPrimary">vdPrimary</see>.</param>
        /// <param name="thisdocument">Document instance of the current <see cref="MiviTro.Professional.vdObjects.vdDocument">vdDocument</see>.</param>
        /// 
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Copies leader-specific state after the base figure properties; a source that is not
            // a vdLeader only gets the base properties.
            if (this == _from)
                return;

            base.MatchProperties(_from, thisdocument);
            vdLeader leader = _from as vdLeader;
            if (leader == null)
                return;

            this.ExtrusionVector = leader.ExtrusionVector;
            this.HorizontalDirection = leader.HorizontalDirection;
            // A style from another document is copied into this document's style table, so the
            // leader never references another document's style.
            if (Document != null && Document != leader.Document)
                this.Style = Document.DimStyles.InsertCopyOf(leader.Style);
            else
                this.Style = leader.Style;

            this.VertexList = leader.VertexList;
            // Overrides are copied as values plus the flag, so this leader's resolved properties
            // match the source's.
            this.mCustomStyle.MatchProperties(leader.mCustomStyle, thisdocument);
            this.mOverwriteFlag = leader.mOverwriteFlag;
            this.mScaleOverall = leader.mScaleOverall;
            this.mLeaderType = leader.mLeaderType;
            //if there is a different document the mtext will be cloned
            if (thisdocument == null)
                this.LeaderMText = leader.LeaderMText;
        }

        /// <summary>
        /// Releases (frees) all nonmemory system resources.
        /// </summary>
        /// 
        public override void Dispose()
        {
            base.Dispose();
            // An owned leader keeps its subscriptions on dispose; only a leader without an owner
            // disconnects here.
            if (Owner != null)
                return;
            Disconnect();
        }

        /// <summary>
        /// Grip count equals vertex count; with text the last vertex grip is replaced, not added,
        /// so the count is the same.
        /// </summary>
        internal override int GetValidGripPointsItems()
        {
            int count = 0;
            if (mVertexes != null)
                count += mVertexes.Count;
            return count;
        }

        /// <summary>
        /// Gets the grip points of this vdLeader object. 
        /// Firstly see the MiviTro.Professional.Actions.vdAction#OnGripOver property to see if you are at grip points area.
        /// The MiviTro.Professional.Actions.vdActionMoveGrip class handles all the grips of a vdPrimary object. 
        /// Derived object OnGripOver are not called.
        /// To implement custom grips points use the MiviTro.Professional.Actions.vdAction#OnGripOver property.
        /// </summary>
        /// <returns>A <see cref="MiviTro.Geometry.gPoints">gPoints</see> collection with the grip points of the Leader.</returns>
        /// 
        public override gPoints GetGripPoints()
        {
            // Grips are cached in mGipPoints and returned as is until something clears them.
            if (mGipPoints != null)
                return mGipPoints;

            mGipPoints = new gPoints();
            foreach (Vertex vert in this.mVertexes)
                mGipPoints.Add(vert.AsgPoint());

            if (LeaderMText != null)
            {
                // The computation is done in ECS, where the direction angle is meaningful, and the
                // final point is mapped back to world.
                Matrix mat = ECSMatrix.GetInvertion();
                Vector v = new Vector(HorizontalDirection);
                mat.TransformVector(v);
                double angle = v.Angle2DDirection();
                if (LeaderMText != null)
                    angle = LeaderMText.Rotation;
                // Applies the same moves CalculateEntities makes to the polyline end: along the
                // text direction by ArrowSize*ScaleOverall, forward for left-justified text and
                // backward otherwise, then back by the text offset. Example: angle 0, last vertex
                // (10,5), size 0.18, offset 0.09, centered, left-justified gives (10.09,5).
                gPoint pt = mat.Transform(mGipPoints.Last());
                if (LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                    pt = pt.Polar(angle, ArrowSize * ScaleOverall);
                else
                    pt = pt.Polar(angle + Math.PI, ArrowSize * ScaleOverall);

                double textOffset = TextOffset;
                // Upside-down text flips the offset sign so the gap stays on the visible side.
                if (LeaderMText.Flag == VdConstTextstyleFlag.UPSIDEDOWN || LeaderMText.Flag == VdConstTextstyleFlag.BACKWARD_UPSIDEDOWN)
                    textOffset *= -1;

                pt = pt.Polar(angle, -textOffset);
                // Non-centered text also shifts the point perpendicular to the text direction by
                // the offset.
                if (TextIsAbove != VdConstDimTextVerJust.DIMTEXT_CENTER)
                    pt = pt.Polar(angle + Math.PI * 0.5, -textOffset);

                // The computed point is appended and the original last vertex, now second to last,
                // removed, so the last grip sits at the drawn end.
                mGipPoints.Add(ECSMatrix.Transform(pt));
                mGipPoints.RemoveAt(mGipPoints.Count - 2);
            }
            return mGipPoints;
        }

        /// <summary>
        /// Initializes all properties to their default values.
        /// </summary>
        /// 
        public override void InitializeProperties()
        {
            // Resets every leader field to its default; the entity cache gets this leader as owner
            // again, and the base reset runs last.
            mScaleOverall = 1;
            mLeaderType = DimLeaderType.Line_with_Arrow;
            this.mCustomStyle.InitializeProperties();
            mOverwriteFlag = 0;
            this.ExtrusionVector.CopyFrom(new Vector());
            this.mHorizontalDirection = new Vector(1, 0, 0);
            this.mVertexes = new Vertexes();
            this.mEntities.InternalSetOwner(this);
            base.InitializeProperties();
        }

        /// <summary>
        /// Propagates a document change to children; nothing runs when the base refuses it.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;

            this.mEntities.SetUnRegisterDocument(document);
            this.mCustomStyle.SetDocument(document, isDocumentUnregister);
            this.LineColor.SetDocument(document, isDocumentUnregister);
            if (this.LeaderMText != null)
                this.LeaderMText.SetDocument(document, isDocumentUnregister);

            // A style from a different document is copied into the new document's style table.
            if (this.mStyle != null && this.mStyle.Document != Document)
                this.mStyle = this.Document.DimStyles.InsertCopyOf(mStyle);

            // Subscribes to the new document's events when text is attached; it must follow the
            // base call, since Connect reads Document.
            this.Connect();
            return true;
        }
        /// <summary>
        /// Sets a collection of vdBaseObject that owns this instance.
        /// For internal use only.
        /// </summary>
        /// <param name="owner">vdBaseObject <see cref="MiviTro.Professional.vdObjects.vdBaseObject">vdBaseObject</see>.</param>
        /// 
        public override void InternalSetOwner(vdBaseObject owner)
        {
            // The entity cache is owned by this leader only while the leader has an owner;
            // removing the owner clears it and unsubscribes from document events.
            base.InternalSetOwner(owner);
            vdBaseObject o = owner == null ? null : this;
            this.mEntities.InternalSetOwner(o);
            if (owner == null)
                this.Disconnect();
        }
        //sets the Style only if the style is assigned to document during initialization 
        //because we initialize the style during initialization we call this method the InternalsetDocumentDefaults
        internal override bool InternalsetDocumentDefaults()
        {
            // Takes the document's active dimension style, falling back to Standard when none is
            // active.
            if (!base.InternalsetDocumentDefaults())
                return false;
            mStyle = Document.ActiveDimStyle;
            if (mStyle == null)
                mStyle = Document.DimStyles.Standard;
            return true;
        }

        /// <summary>
        /// Moves the grip points with the specified indices by the specified X, Y, and Z amounts.
        /// </summary>
        /// <param name="Indexes"><see cref="MiviTro.Geometry.Int32Array">Int32Array</see> of indices for grip points.</param>
        /// <param name="dx">Amount to move on x axis.</param>
        /// <param name="dy">Amount to move on y axis.</param>
        /// <param name="dz">Amount to move on z axis.</param>
        /// 
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // Nothing to do for no indexes or a zero move.
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
                return;

            // A cached grip list whose size no longer matches the vertex count is discarded so
            // indexes map to current grips.
            if (mGipPoints != null && mGipPoints.Count != GetValidGripPointsItems())
                mGipPoints = null;

            gPoints gPts = GetGripPoints();

            // When every grip is selected, the whole leader is translated through Transformby,
            // which also moves the extrusion and text-related state consistently.
            if (Indexes.Count == gPts.Count)
            {
                Matrix mat = new Matrix();
                mat.TranslateMatrix(dx, dy, dz);
                Transformby(mat);
            }
            else
            {
                // Otherwise only the selected vertices move on a clone, which is assigned back. An
                // index at or beyond the vertex count is skipped.
                Vertexes vert = this.VertexList.Clone() as Vertexes;

                foreach (int ind in Indexes)
                {
                    if (ind >= vert.Count)
                        continue;

                    vert[ind].x += dx;
                    vert[ind].y += dy;
                    vert[ind].z += dz;
                }
                this.VertexList = vert;
            }
            Update();
        }

        
        /// <summary>
        /// Builds the cache in ECS only when it is empty and there are at least two vertices; with
        /// fewer, nothing is generated and Draw shows only base content.
        /// </summary>
        void CalculateEntities()
        {
            if (this.mEntities.Count > 0)
                return;

            if (this.mVertexes.Count < 2)
                return;

            if (Document != null)
            {
                // Undo and property matching are suspended so the generated helper figures record
                // no history; popped at the end.
                Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                Document.UndoHistory.PushEnable(false);
            }

            mEntities.SetUnRegisterDocument(Document);

            // Vertices are copied to ECS; the stored world coordinates are left untouched.
            Vertexes myVertexes = this.VertexList.Clone() as Vertexes; //use clone because we want to keep the origicnal coordinates to save to dwg
            Matrix InvertMatrix = this.ECSMatrix.GetInvertion();
            InvertMatrix.Transform(myVertexes);

            Vector v = new Vector(HorizontalDirection);
            InvertMatrix.TransformVector(v);
            double angle = v.Angle2DDirection();

            // Attached text's rotation overrides the angle from HorizontalDirection.
            if (LeaderMText != null)
                angle = LeaderMText.Rotation;

            // The polyline is added first, then matched to the leader's properties; its color
            // comes from the resolved LineColor.
            vdPolyline pl = new vdPolyline();
            this.mEntities.AddItem(pl);
            pl.MatchProperties(this, null);
            pl.ExtrusionVector = new Vector();
            pl.PenColor = LineColor;
            // Spline types fit a spline through the vertices: the start tangent follows the first
            // segment and, with text, the end tangent runs along or against the text direction by
            // justification.
            if (mLeaderType == DimLeaderType.Spline_with_arrow || mLeaderType == DimLeaderType.Spline_with_no_arrow)
            {
                pl.SPlineFlag = VdConstSplineFlag.SFlagFITTING;
                pl.StartTangent = new Vector(myVertexes[0], myVertexes[1]);
                if (LeaderMText != null)
                {
                    if (LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                        pl.EndTangent = v;
                    else
                        pl.EndTangent = v * -1;
                }
            }
            
            if (LeaderMText != null)
            {
                // The last vertex is pulled back by the text offset along the angle, flipped for
                // upside-down text, and also perpendicular when text is not centered; then a short
                // segment of ArrowSize*ScaleOverall is added toward the text side.
                double textOffset = TextOffset;
                if (LeaderMText.Flag == VdConstTextstyleFlag.UPSIDEDOWN || LeaderMText.Flag == VdConstTextstyleFlag.BACKWARD_UPSIDEDOWN)
                    textOffset *= -1;

                myVertexes[myVertexes.Count - 1] = new Vertex(myVertexes[myVertexes.Count - 1].Polar(angle, -textOffset));
                if (TextIsAbove != VdConstDimTextVerJust.DIMTEXT_CENTER)
                    myVertexes[myVertexes.Count - 1] = new Vertex(myVertexes[myVertexes.Count - 1].Polar(angle + Math.PI * 0.5, -textOffset));

                if (LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                    myVertexes.Add(new Vertex(myVertexes.Last().Polar(angle, ArrowSize * ScaleOverall)));
                else
                    myVertexes.Add(new Vertex(myVertexes.Last().Polar(angle + Math.PI, ArrowSize * ScaleOverall)));
            }
            // For text above the line: line types stretch the last vertex along the angle by the
            // text width plus offset, only with text and more than two vertices; spline types add
            // a separate straight line of that length from the spline's end.
            if (TextIsAbove == VdConstDimTextVerJust.DIMTEXT_ABOVE)
            {
                if (this.mLeaderType == DimLeaderType.Line_with_Arrow || this.mLeaderType == DimLeaderType.Line_with_no_arrow)
                {
                    //move the last vertex 
                    if (myVertexes.Count > 2 && LeaderMText != null)
                    {
                        double width = LeaderMText.BoundingBox.Width;
                        if (LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                            myVertexes[myVertexes.Count - 1] = new Vertex(myVertexes[myVertexes.Count - 1].Polar(angle, width + TextOffset));
                        else
                            myVertexes[myVertexes.Count - 1] = new Vertex(myVertexes[myVertexes.Count - 1].Polar(angle, -(width + TextOffset)));
                    }
                }
                else //is a spline then draw a line
                {
                    vdLine line = new vdLine();
                    this.mEntities.AddItem(line);
                    line.MatchProperties(this, null);
                    line.ExtrusionVector = new Vector();
                    line.StartPoint = myVertexes[myVertexes.Count - 1].AsgPoint();

                    double width = 0;
                    if (LeaderMText != null)
                        width = LeaderMText.BoundingBox.Width;

                    // Without text the width and factor stay 0, so the line starts and ends at the
                    // same point.
                    double InvAreaFactor = 0;
                    if (LeaderMText != null)
                    {
                        if (LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                            InvAreaFactor += width + TextOffset;
                        else
                            InvAreaFactor -= width + TextOffset;
                    }
                    line.EndPoint = myVertexes[myVertexes.Count - 1].Polar(angle, InvAreaFactor);
                }
            }

            // Vertices are assigned after all end adjustments so the polyline reflects them.
            pl.VertexList = myVertexes;

            // Arrow types insert the arrow block at the first vertex, falling back to the
            // document's default dimension arrow block when none is resolved, scaled by
            // ArrowSize*ScaleOverall in X and Y.
            if (mLeaderType == DimLeaderType.Line_with_Arrow || mLeaderType == DimLeaderType.Spline_with_arrow)
            {
                vdInsert ins = new vdInsert();
                this.mEntities.AddItem(ins);
                ins.MatchProperties(this, null);
                ins.ExtrusionVector = new Vector();
                ins.Block = ArrowBlock;
                if (ins.Block == null)
                    ins.Block = Document.Blocks.VDDIM_DEFAULT;

                ins.InsertionPoint = myVertexes[0];
                ins.Xscale = ArrowSize * mScaleOverall;
                ins.Yscale = ArrowSize * mScaleOverall;
                ins.PenColor = LineColor;

                // The arrow is rotated to point from the second vertex to the first. The polyline
                // start is then moved back toward the second vertex by the arrow length, so the
                // line ends at the arrow's tail. Example: vertices (0,0) and (10,0), size 0.18,
                // scale 1: rotation is π and the start moves to (0.18,0).
                double a2 = Globals.GetAngle(myVertexes[1], myVertexes[0]);
                ins.Rotation = a2;

                double angle2 = a2 + System.Math.PI;
                Globals.FixAngle(angle2);
                pl.VertexList[0] = new Vertex(gPoint.Polar(myVertexes[0], angle2, ArrowSize * ScaleOverall));
            }
            if(Document!=null)
            {
                Document.PopMatchXproperties();
                Document.UndoHistory.PopEnable();            
            }

        }

        /// <summary>
        /// Serializes all object's properties to the specified Serializer.
        /// </summary>
        /// <param name="serializer">Serializer <see cref="Serializer">Serializer</see>.</param>
        /// 
        public override void Serialize(Serializer serializer)
        {
            // Extrusion and horizontal direction are written only when not default, and the custom
            // style only when some override bit is set; the other fields are always written.
            base.Serialize(serializer);
            if (!this.ExtrusionVector.Is001())
                serializer.Serialize(mExtrusionVector, "ExtrusionVector");
            if (this.mOverwriteFlag > 0)
                serializer.Serialize(this.mCustomStyle, "CustomStyle");
            serializer.Serialize(this.mVertexes, "VertexList");
            serializer.Serialize(this.mStyle, "Style");
            serializer.Serialize(mOverwriteFlag, "OverwriteFlag");
            serializer.Serialize(mScaleOverall, "ScaleOverall");
            serializer.Serialize(this.LeaderType, "LeaderType");
            serializer.Serialize(this.mLeaderMText, "LeaderMtext");

            if (!this.HorizontalDirection.AreEqual(new Vector(1, 0, 0)))
                serializer.Serialize(mHorizontalDirection, "HorizontalDirection");
        }
        /// <summary>
        /// Requests the object to set a new group of properties.
        /// </summary>
        /// <param name="deserializer">A DeSerializer <see cref="MiviTro.Serialize.DeSerializer">DeSerializer</see>.</param>
        /// <param name="fieldname">Name id of property set.</param>
        /// <param name="value">Value to assign to this object.</param>
        /// <returns>True if we have changed fieldname.
        /// False if we didn't change and we want to be changed from the base method.</returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // Fields the base does not handle are assigned mostly straight to their fields,
            // bypassing events and history. LeaderType and LeaderMtext go through their setters,
            // so assigning the text also connects to document events when a document is set.
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "ExtrusionVector")
                this.mExtrusionVector = (Vector)value;
            else if (fieldname == "CustomStyle")
                this.mCustomStyle = (vdDimstyle)value;
            else if (fieldname == "VertexList")
                this.mVertexes = (Vertexes)value;
            else if (fieldname == "OverwriteFlag")
                this.mOverwriteFlag = (int)value;
            else if (fieldname == "Style")
            {
                // A null style is ignored so the existing style is kept.
                if(value!=null)
                    this.mStyle = (vdDimstyle)value;
            }
            else if (fieldname == "ScaleOverall")
                this.mScaleOverall = (double)value;
            else if (fieldname == "LeaderType")
                this.LeaderType = (DimLeaderType)value;
            else if (fieldname == "LeaderMtext")
                this.LeaderMText = (vdMText)value;
            else if(fieldname == "HorizontalDirection")
                this.mHorizontalDirection = (Vector)value;
            else
                return false;
            // Returning true tells the caller this field name was consumed here.
            return true;
        }

        #region IvdReferenceObj Members
        /// <summary>
        /// Exposes the attached text as the referenced object; setting a non-text figure attaches
        /// no text.
        /// </summary>
        public vdFigure ReferenceObj
        {
            get { return LeaderMText; }
            set { LeaderMText = value as vdMText; }
        }
        #endregion
        #region ISupportResolveReferenceObjects Members

        [Browsable(false)]
        public object param1
        {
            // Always null; assignments are ignored.
            get
            {
                return null;
            }
            set
            {
            }
        }

        /// <summary>
        /// Always true, whatever the selection or flag.
        /// </summary>
        public bool ShouldBeTransformed(vdSelection selset, bool Disconnect)
        {
            return true;
        }

        /// <summary>
        /// Takes the text referenced by the source leader, passes it to AddReference and attaches
        /// the returned figure.
        /// </summary>
        void ISupportResolveReferenceObjects.ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
        {
            IvdReferenceObj obj = sourcefigure as IvdReferenceObj;
            this.ReferenceObj = referenceObjects.AddReference(obj.ReferenceObj);
        }
        void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
        {

        }

        /// <summary>
        /// Subscribes once to the three document events and marks the text as a leader text; needs
        /// attached text, a document and no existing subscription.
        /// </summary>
        void Connect()
        {
            if (connections == 0 && mLeaderMText != null && Document != null)
            {
                Document.OnBeforeModifyObject += new vdDocument.BeforeModifyObjectEventHandler(Document_OnBeforeModifyObject);
                Document.OnAfterModifyObject += new vdDocument.AfterModifyObjectEventHandler(Document_OnAfterModifyObject);
                Document.OnMoveGripPointsAt += new vdDocument.MoveGripPointsAtEventHandler(Document_OnMoveGripPointsAt);
                connections++;
                this.mLeaderMText.misLeaderMtext = true;
            }
        }

        /// <summary>
        /// Undoes Connect only if a subscription exists; it must run while the same document is
        /// set, since the handlers are removed from Document.
        /// </summary>
        void Disconnect()
        {
            if (connections > 0 && mLeaderMText != null && Document != null)
            {
                Document.OnBeforeModifyObject -= new vdDocument.BeforeModifyObjectEventHandler(Document_OnBeforeModifyObject);
                Document.OnAfterModifyObject -= new vdDocument.AfterModifyObjectEventHandler(Document_OnAfterModifyObject);
                Document.OnMoveGripPointsAt -= new vdDocument.MoveGripPointsAtEventHandler(Document_OnMoveGripPointsAt);
                connections--;
                this.mLeaderMText.misLeaderMtext = false;
            }
        }
        #endregion
        /// <summary>
        /// Combines type, vertex, text, leader type and style hashes with the 17/23
        /// multiply-and-add pattern. A zero vertex hash short-circuits to 0, so such leaders all
        /// share that value.
        /// </summary>
        public override int GetCompareHash()
        {
            int hash = 17;
            hash = hash * 23 + this.GetType().GetHashCode();

            int vertHash = this.VertexList.GetCompareHashCode();
            if (vertHash == 0)
                return 0;

            hash = hash * 23 + vertHash;

            if (this.LeaderMText != null)
                hash = hash * 23 + this.LeaderMText.GetCompareHash();

            hash = hash * 23 + this.LeaderType.GetHashCode();
            if (this.Style != null)
                hash = hash * 23 + this.Style.GetCompareHashCode();

            return hash;
        }
    }
}
