/*
 * Preserves arbitrary named fields through a load and save round trip: each field the deserializer
 * hands over that nothing else claims is stored as a named extended property and written back
 * under the same name. vdProxyObject does only that. vdProxyFigure is a drawable figure that also
 * owns a list of child figures and a matrix of accumulated transforms. The figure forwards
 * drawing, transforming, updating, list deletion and document assignment to its children, draws
 * them inside its ECS matrix, and derives its bounding box from theirs.
 */
namespace MiviTro.Professional.vdPrimaries
{
    using MiviTro.Serialize;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Geometry;
    using MiviTro.Professional.Constants;
    using MiviTro.Render;

    internal class vdProxyObject : IvdProxySerializer
    {
        public const string classname = "vdProxyObject";
        string mcustomtype;

        protected vdXProperties mProxyProperties = new vdXProperties();


        public vdProxyObject()
        {

        }

        /// <summary>
        /// Writes each stored property under its own name, so fields read by DeSerialize are
        /// emitted again with the same name and value.
        /// </summary>
        public void Serialize(Serializer serializer)
        {
            foreach (vdXProperty xprop in mProxyProperties)
            {
                serializer.Serialize(xprop.PropValue, xprop.Name);
            }
        }

        /// <summary>
        /// Accepts every field: each name becomes a new property holding the value. True is always
        /// returned, so no field is reported as unhandled.
        /// </summary>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            mProxyProperties.Add(fieldname).PropValue = value;
            return true;
        }

        /// <summary>
        /// Plain stored text; neither Serialize nor DeSerialize in this class reads or writes it.
        /// </summary>
        public string CustomType
        {
            get { return mcustomtype; }
            set
            {
                mcustomtype = value;
            }
        }
    }

    internal class vdProxyFigure : vdFigure, IvdProxyFigureExport
    {
        public const string classname = "vdProxyFigure";
        string mcustomtype;

        [ScriptSerialize()]
        public vdXProperties ProxyProperties { get { return mProxyProperties; } }
        /// <summary>
        /// Named extra values kept for the round trip; MatchProperties replaces this collection
        /// wholesale.
        /// </summary>
        protected vdXProperties mProxyProperties = new vdXProperties();

        protected vdEntities mEntities = new vdEntities();

        /// <summary>
        /// Product of every matrix passed to Transformby, starting from a new Matrix; it is saved
        /// only when it is not the unit matrix.
        /// </summary>
        protected Matrix mProxyMatrix = new Matrix();

        /// <summary>
        /// Both owned collections get this figure as owner before any items arrive.
        /// </summary>
        public vdProxyFigure()
        {
            mEntities.InternalSetOwner(this);
            mProxyProperties.InternalSetOwner(this);
        }

        [ScriptSerialize]
        public vdEntities DrawEntities { get { return mEntities; } }

        /// <summary>
        /// Runs the base first. It stops before the children once the break object has been found,
        /// or when this figure is deleted, so a deleted proxy contributes nothing from its
        /// children.
        /// </summary>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            if (args.IsObjectFound) return;
            if (Deleted)
                return;

            if (DrawEntities != null)
                DrawEntities.GetTableDependecies(args);
        }

        public override Box BoundingBox
        {
            get
            {
                // Computed only while empty: the children's boxes are united in their own
                // coordinates and then transformed by ECSMatrix. The second empty check inside the
                // lock keeps two threads from both adding boxes.
                if (mBoundBox.IsEmpty)
                {
                    lock (this)
                    {
                        if (mBoundBox.IsEmpty)
                        {
                            foreach (vdFigure fig in mEntities)
                                mBoundBox.AddBox(fig.BoundingBox);

                            mBoundBox.TransformBy(this.ECSMatrix);
                        }
                        return mBoundBox;
                    }
                }
                else
                    return mBoundBox;



            }
        }

        /// <summary>
        /// Children and properties follow the document only when the base accepts the change; a
        /// false from the base is passed on without touching them.
        /// </summary>
        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            if (!base.SetDocument(document, isDocumentUnregister))
                return false;
            mEntities.SetDocument(document, isDocumentUnregister);
            mProxyProperties.SetDocument(document, isDocumentUnregister);
            return true;
        }

        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                // When ListStart returns true, drawing ends with the render's status.
                if (ListStart(render))
                    return render.StatusDraw;

                vdRender.DrawStatus status = vdRender.DrawStatus.Successed;
                // Children are drawn only if the figure itself drew successfully, and they are
                // drawn inside this figure's ECS matrix. The first Break from a child stops the
                // loop.
                vdRender.DrawStatus status1 = base.Draw(render);
                if (status1 == vdRender.DrawStatus.Successed)
                {
                    render.PushMatrix(ECSMatrix);
                    foreach (vdFigure fig in mEntities)
                    {
                        if (status == vdRender.DrawStatus.Break) break;
                        status = fig.Draw(render);
                    }
                    render.PopMatrix();
                }
                AfterDraw(render);
                // When ListEnd returns true, both statuses are replaced with the render's.
                // Otherwise a Break from the children takes precedence over the base status.
                if (ListEnd(render))
                    status1 = status = render.StatusDraw;
                if (status == vdRender.DrawStatus.Break) return status;

                return status1;
            }
        }

        /// <summary>
        /// Clones each child into a new list that is tied to this document without registering it;
        /// each clone is added without any further transformation.
        /// </summary>
        public override vdEntities Explode()
        {
            vdEntities ent = new vdEntities();
            ent.SetUnRegisterDocument(this.Document);
            foreach (vdFigure fig in this.DrawEntities)
            {
                ent.AddItem(fig.Clone(this.Document) as vdFigure);
            }
            return ent;
        }

        /// <summary>
        /// Records mat in mProxyMatrix, applies it to every child directly, then lets the base
        /// transform the figure itself.
        /// </summary>
        public override void Transformby(Matrix mat)
        {
            mProxyMatrix.Multiply(mat);
            foreach (vdFigure fig in mEntities)
            {
                fig.Transformby(mat);
            }
            base.Transformby(mat);
        }
        /// <summary>
        /// Runs the base update first, then updates each child in turn.
        /// </summary>
        public override void Update()
        {
            base.Update();
            foreach (vdFigure fig in mEntities)
            {
                fig.Update();
            }
        }

        /// <summary>
        /// Same order as Update: the figure's own list first, then each child's.
        /// </summary>
        internal override void DeleteList()
        {
            base.DeleteList();
            foreach (vdFigure fig in mEntities)
                fig.DeleteList();
        }

        /// <summary>
        /// Written in this order: base fields, the child list as DrawEntities, each extra property
        /// under its own name, then ProxyMatrix. An untransformed proxy writes no matrix.
        /// </summary>
        public override void Serialize(Serializer serializer)
        {
            base.Serialize(serializer);

            serializer.Serialize(mEntities, "DrawEntities");

            foreach (vdXProperty xprop in mProxyProperties)
            {
                serializer.Serialize(xprop.PropValue, xprop.Name);
            }

            if (!mProxyMatrix.IsUnitMatrix())
                serializer.Serialize(mProxyMatrix, "ProxyMatrix");
        }

        /// <summary>
        /// Fields the base claims go there. DrawEntities replaces the child list and re-owns it,
        /// ProxyMatrix replaces the matrix, and any other name becomes an extra property, so this
        /// always returns true.
        /// </summary>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;

            if (fieldname == "DrawEntities")
            {
                mEntities = (vdEntities)value;
                mEntities.InternalSetOwner(this);
            }
            else if (fieldname == "ProxyMatrix")
            {
                mProxyMatrix = (Matrix)value;
            }
            else
            {
                mProxyProperties.Add(fieldname).PropValue = value;
            }
            return true;
        }

        [ScriptSerialize()]
        public string CustomType
        {
            get { return mcustomtype; }
            set
            {
                mcustomtype = value;
            }
        }

        /// <summary>
        /// Copies from another proxy figure. Its children are cloned and appended to the current
        /// ones. The extra properties are cleared and rebuilt as a fresh collection owned by this
        /// figure, registered with the document the same way this figure is, holding clones of the
        /// source's properties.
        /// </summary>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            if ((object)this == (object)_from)
                return;

            base.MatchProperties(_from, thisdocument);

            vdProxyFigure obj = _from as vdProxyFigure;
            if (obj == null)
                return;

            this.CustomType = obj.CustomType;
            foreach (vdFigure fig in obj.DrawEntities)
                DrawEntities.AddItem(fig.Clone(this.Document));

            if (mProxyProperties != null)
                this.mProxyProperties.RemoveAll();

            if (obj.mProxyProperties != null)
            {
                mProxyProperties = new vdXProperties();
                mProxyProperties.InternalSetOwner(this);
                mProxyProperties.SetDocument(this.Document, !this.IsDocumentRegister);
                foreach (vdXProperty xprop in obj.mProxyProperties)
                {
                    mProxyProperties.AddItem((vdXProperty)xprop.Clone());
                }
            }
            // CopyFrom overwrites this figure's matrix instead of sharing the source's instance.
            mProxyMatrix.CopyFrom(obj.mProxyMatrix);
        }
        protected override void OnOwnerChanged()
        {
            base.OnOwnerChanged();
        }
        /// <summary>
        /// While the figure still has an owner, only the base dispose runs and the children are
        /// kept. A figure with no owner detaches and empties both collections.
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();

            if (this.Owner != null)
                return;

            DrawEntities.InternalSetOwner(null);
            ProxyProperties.InternalSetOwner(null);
            DrawEntities.RemoveAll();
            ProxyProperties.RemoveAll();

        }

        /// <summary>
        /// Delegates to the child list.
        /// </summary>
        internal override bool IsCurveDepend { get { return mEntities.IsCurveDepend; } }
    }
}
