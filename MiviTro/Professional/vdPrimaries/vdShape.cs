/*
 * Base for figures whose geometry is generated on demand: a subclass fills a list of child
 * entities through FillShapeEntities. The shape places them in the drawing with an ECS matrix
 * built from Scales, Rotation, ExtrusionVector and Origin. Draw, Explode and IntersectWith
 * generate the list lazily, and Update discards it so the next use rebuilds it. Placement
 * properties go through the modify events and history, are written only when they differ from
 * their defaults, and Transformby folds an incoming matrix back into them. The bounding box is
 * measured by drawing the shape through a BoundingBoxRender.
 */
namespace MiviTro.Professional.vdPrimaries
{
    using System;
    using MiviTro.Serialize;
    using MiviTro.Geometry;
    using MiviTro.Render;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.Constants;

    public abstract class vdShape : vdFigure, IvdProxyFigure
    {

        /// <summary>
        /// Generated children in the shape's own coordinates; an empty list means they have not
        /// been generated yet.
        /// </summary>
        vdEntities mEntities;
        double mRotation = 0;
        gPoint mOrigin = new gPoint();
        Vector mScales = new Vector(1, 1, 1);


        /// <summary>
        /// Extrusion direction fed to ApplyECS2WCS when ECSMatrix is built.
        /// </summary>
        Vector mExtrusionVector = new Vector();

        /// <summary>
        /// Creates and takes ownership of the entity list, then resets placement to defaults
        /// through InitializeProperties.
        /// </summary>
        public vdShape()
        {
            mEntities = new vdEntities();
            mEntities.InternalSetOwner(this);

            InitializeProperties();
        }


        public virtual Vector ExtrusionVector
        {
            get { return mExtrusionVector; }
            // Works like the other placement setters. A false from RaiseOnBeforeModify cancels the
            // change silently; otherwise history is recorded before the change and the after event
            // fires once it is applied. The value is applied with CopyFrom onto the held instance
            // rather than by storing the caller's reference.
            set
            {
                if (!RaiseOnBeforeModify("ExtrusionVector", value))
                    return;

                AddHistory("ExtrusionVector", value);
                ExtrusionVector.CopyFrom(value);
                RaiseOnAfterModify("ExtrusionVector");
            }
        }

        public virtual gPoint Origin
        {
            get { return mOrigin; }
            set
            {
                if (!RaiseOnBeforeModify("Origin", value))
                    return;

                AddHistory("Origin", value);
                mOrigin.CopyFrom(value);
                RaiseOnAfterModify("Origin");
            }
        }

        /// <summary>
        /// Angle about the local Z axis, passed to RotateZMatrix when ECSMatrix is built.
        /// </summary>
        public  virtual double Rotation
        {
            get { return mRotation; }
            set
            {
                if (!RaiseOnBeforeModify("Rotation", value))
                    return;

                AddHistory("Rotation", value);
                mRotation = value;
                RaiseOnAfterModify("Rotation");
            }
        }

        /// <summary>
        /// Per-axis factors; the default (1,1,1) is not serialized.
        /// </summary>
        public virtual Vector Scales
        {
            get { return mScales; }
            set
            {
                if (!RaiseOnBeforeModify("Scales", value))
                    return;

                AddHistory("Scales", value);
                mScales.CopyFrom(value);
                RaiseOnAfterModify("Scales");
            }
        }

        /// <summary>
        /// Returns the base result unchanged; the OnDocumentDefaults hook runs only once a document
        /// is attached.
        /// </summary>
        internal override bool InternalsetDocumentDefaults()
        {
            bool found = base.InternalsetDocumentDefaults();
            if (this.Document != null)
            {
                OnDocumentDefaults();
            }
            return found;
        }

        /// <summary>
        /// The entity list follows the document without being registered, and only when the base
        /// accepted the change.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;

            this.mEntities.SetUnRegisterDocument(document);

            return true;
        }

        /// <summary>
        /// Does nothing while the list holds entities. The list is passed by ref so an override may
        /// replace it, and a null result throws. If an override adds nothing, the list stays empty
        /// and generation runs again on the next call.
        /// </summary>
        void CalculateEntities()
        {
            if (mEntities.Count > 0)
                return;

            this.FillShapeEntities(ref mEntities);

            if (mEntities == null)
                throw new Exception("FillShapeEntities return null!!");

        }

        /// <summary>
        /// Hook for subclasses to add the shape's geometry in its own coordinates; the default adds
        /// nothing.
        /// </summary>
        public virtual void FillShapeEntities(ref vdEntities entities)
        {
        }

        /// <summary>
        /// Hook run from InternalsetDocumentDefaults when a document is attached; empty by default.
        /// </summary>
        protected virtual void OnDocumentDefaults()
        {
        }

        /// <summary>
        /// Each field is written only when it differs from its default. For example, a shape with
        /// Rotation 0, Origin equal to a new gPoint and Scales (2,1,1) writes only Scales, since
        /// Scales is compared to (1,1,1) within 1e-07.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);
            if (!this.mOrigin.AreEqual(new gPoint(), Globals.DefaultPointEquality))
                serializer.Serialize(this.mOrigin, "Origin");

            if (this.mRotation != 0)
                serializer.Serialize(this.mRotation, "Rotation");

            if (!this.mScales.AreEqual(new Vector(1, 1, 1), 1e-07))
                serializer.Serialize(this.mScales, "Scales");

            if (!mExtrusionVector.Is001())
                serializer.Serialize(mExtrusionVector, "ExtrusionVector");
        }

        /// <summary>
        /// Names other than the four placement fields return false so the caller can handle them.
        /// Matched values replace the held objects directly, without events or history.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "Origin")
                this.mOrigin = (gPoint)value;
            else if (fieldname == "Rotation")
                this.mRotation = (double)value;
            else if (fieldname == "Scales")
                this.mScales = (Vector)value;
            else if (fieldname == "ExtrusionVector")
                this.mExtrusionVector = (Vector)value;
            else
                return false;
            
            return true;
        }

        /// <summary>
        /// Resets placement to defaults with new instances before the base reset runs.
        /// </summary>
        public override void InitializeProperties()
        {
            this.mOrigin = new gPoint();
            mRotation = 0;
            this.mScales = new Vector(1, 1, 1);
            this.mExtrusionVector = new Vector();
            base.InitializeProperties();
        }

        /// <summary>
        /// Copies through the public setters, so each change raises the modify events and records
        /// history. A vetoed setter leaves its field unchanged.
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if ((object)this == (object)_from)
                return;

            base.MatchProperties(_from, thisdocument);

            vdShape shape = _from as vdShape;
            if(shape == null)
                return;

            this.Origin = shape.Origin;
            this.Scales = shape.Scales;
            this.Rotation = shape.Rotation;
            this.ExtrusionVector = shape.ExtrusionVector;
        }




        /// <summary>
        /// Built once and cached in mEcsMatrix. It scales by Scales, rotates by Rotation about Z,
        /// applies the extrusion mapping, then translates to Origin. While the cache is set, every
        /// read returns the same instance.
        /// </summary>
        public override Matrix ECSMatrix
        {
            get
            {
                if (mEcsMatrix!=null)
                    return mEcsMatrix;

                mEcsMatrix=new Matrix();
                mEcsMatrix.ScaleMatrix(this.Scales.x, this.Scales.y, this.Scales.z);
                mEcsMatrix.RotateZMatrix(Rotation);
                mEcsMatrix.ApplyECS2WCS(this.ExtrusionVector);
                mEcsMatrix.TranslateMatrix(this.Origin.x, this.Origin.y, this.Origin.z);
                return mEcsMatrix;
            }
        }

        /// <summary>
        /// A unit matrix returns early and raises no events. Otherwise the scales and Z angle come
        /// from the composed ECSMatrix * mat, and Origin is moved by mat. The extrusion vector is
        /// transformed as a clone, so the held vector stays unchanged until its setter runs the
        /// events. The base transform runs last.
        /// </summary>
        public override void Transformby(Matrix mat)
        {
            if (mat.IsUnitMatrix())
                return;

            MatrixProperties props = (this.ECSMatrix * mat).Properties;
            this.Origin = mat.Transform(this.Origin);
            this.Scales = new Vector(props.Scales.x, props.Scales.y, props.Scales.z);
            this.Rotation = props.Zangle;
            Vector ext = this.ExtrusionVector.Clone() as Vector;
            mat.TransformVector(ext);
            ExtrusionVector = ext;
            base.Transformby(mat);
        }

        public override gPoints GetGripPoints()
        {
            return base.GetGripPoints();
        }

        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            base.MoveGripPointsAt(Indexes, dx, dy, dz);
        }

        public override Box BoundingBox
        {
            get
            {
                // Measured by drawing the shape through a BoundingBoxRender and copying the
                // resulting box. A box that is empty but already marked calculated is returned
                // without measuring. The repeated check inside the lock keeps concurrent callers
                // from measuring twice.
                if (mBoundBox.IsEmpty && !mBoundBox.IsCalculated)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            BoundingBoxRender render = new BoundingBoxRender(this);
                            render.StartDraw(true);
                            if (render.Started)
                            {
                                this.Draw(render);
                                render.EndDraw();
                            }
                            mBoundBox.CopyFrom(render.BoundigBox);
                        }
                        return mBoundBox;
                    }
                }
                else
                    return mBoundBox;

            }
        }

        /// <summary>
        /// Clears the generated entities and the cached exploded copies, so the next Draw, Explode
        /// or IntersectWith regenerates them from the current properties.
        /// </summary>
        public override void Update()
        {
            base.Update();
            mEntities.RemoveAll();
            mTmpExplodeEntities = null;

        }

        /// <summary>
        /// Generates the children if needed and returns clones transformed by ECSMatrix, placed
        /// where the shape draws them; the generated list itself is left untouched.
        /// </summary>
        public override vdEntities Explode()
        {
            vdEntities ent = new vdEntities();
            this.CalculateEntities();
            foreach (vdFigure fig in mEntities)
            {
                vdFigure clone = fig.Clone(Document) as vdFigure;
                clone.Transformby(ECSMatrix);
                ent.AddItem(clone);
            }
            return ent;
        }
        /// <summary>
        /// if true then when select the shape select all sub-entities
        /// </summary>
        public virtual bool UseSubEntitiesInSelectionStack
        {
            get { return true; }
        }
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                if (ListStart(render))
                    return render.StatusDraw;
                vdRender.DrawStatus status = base.Draw(render);

                if (status == vdRender.DrawStatus.Successed)
                {
                    // Bounding-box measuring and window selection skip the per-child clip test, so
                    // no child is dropped from the measurement or from the window test.
                    bool drawFigureBoundingBox = (render is BoundingBoxRender);
                    bool useBoundingBox = !drawFigureBoundingBox && !((render is RenderSelect) && ((RenderSelect)render).IsWindowSelectingMode);
                    this.CalculateEntities();
                    render.PushMatrix(this.ECSMatrix);
                    render.PushSelectedFigureFlagStack(UseSubEntitiesInSelectionStack);
                    foreach (vdFigure fig in mEntities)
                    {
                        // A Break from a child or a pending message stops the loop and reports
                        // Break.
                        if (status == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                        {
                            status = vdRender.DrawStatus.Break;
                            break;
                        }
                        // Children marked Invisible are always skipped; IsVisible is only
                        // consulted outside bounding-box measuring.
                        if (fig.visibility == VisibilityEnum.Invisible)
                            continue;
                        if (!drawFigureBoundingBox && !fig.IsVisible())
                            continue;

                        // Children whose box fails the render's clip test are not drawn.
                        if(useBoundingBox && !render.IsBoundaryClip(fig.BoundingBox))
                            continue;

                        status = fig.Draw(render);
                    }
                    // The pops mirror the pushes in reverse order.
                    render.PopSelectedFigureFlagStack();
                    render.PopMatrix();
                }
                AfterDraw(render);

                // When ListEnd returns true, the result is replaced with the render's status.
                if (ListEnd(render))
                    status = render.StatusDraw;

                return status;
            }
        }

        /// <summary>
        /// Exploded, world-placed copies cached for IntersectWith; Update clears them.
        /// </summary>
        vdEntities mTmpExplodeEntities;
        /// <summary>
        /// Tests against the exploded copies, which are built once and reused until Update. Using
        /// |= visits every piece, so intPoints collects points from all of them; the result is true
        /// if any piece intersects.
        /// </summary>
        public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints)
        {
            if (pEntity == null)
                return false;

            CalculateEntities();
            if (mTmpExplodeEntities == null)
                mTmpExplodeEntities = Explode();

            
            bool intersect = false;
            foreach (vdFigure fig in mTmpExplodeEntities)
            {
                intersect |= fig.IntersectWith(pEntity, intersectOption, intPoints);
            }
            return intersect;

        }


        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }

        /// <summary>
        /// Children are kept while the shape still has an owner; otherwise the list is detached and
        /// emptied.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();

            if (this.Owner != null)
                return;

            if (mEntities != null)
            {
                this.mEntities.InternalSetOwner(null);
                mEntities.RemoveAll();
            }
        }

    }
}
