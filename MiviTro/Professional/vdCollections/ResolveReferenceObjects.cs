using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdCollections
{
    /// <summary>
    /// resolves reference objects ,while cloning entities 
    /// </summary>
    public sealed class ResolveReferenceObjects
    {
        /// <summary>
        /// Where clones are added. When this is null, each clone goes into its source's own owner
        /// collection.
        /// </summary>
        IvdObjectCollectionAddItem mentities;
        /// <summary>
        /// The selection set to be resolved
        /// </summary>
        IFindFigureItem mselset;
        /// <summary>
        /// Passed unchanged to every Clone call.
        /// </summary>
        byte mcloneflag;
        /// <summary>
        /// The reference objects which have been added when resolved (key is the previous id and the value is the new object)
        /// </summary>
        Dictionary<int, vdFigure> mAddedReferenceObjects = new Dictionary<int, vdFigure>();

        /// <summary>
        /// Ctor
        /// </summary>
        /// <param name="entities">the entities colection</param>
        /// <param name="set">to add working entities into</param>
        internal ResolveReferenceObjects(IvdObjectCollectionAddItem entities, IFindFigureItem set, byte cloneflag = 0)
        {
            this.mentities = entities;
            this.mselset = set;
            this.mcloneflag = cloneflag;
        }

        /// <summary>
        /// Keyed by the source Id, so a source reached twice yields the clone made the first time.
        /// </summary>
        bool Contains(vdFigure sourcefig)
        {
            return this.mAddedReferenceObjects.ContainsKey(sourcefig.Id);
        }

        /// <summary>
        /// Returns null when the figure has not been cloned through this resolver.
        /// </summary>
        internal vdFigure GetNewAddedOfItem(vdFigure fig)
        {
            if (!Contains(fig))
                return null;
            return this.mAddedReferenceObjects[fig.Id];
        }

        /// <summary>
        /// Resolves the reference object connections (This should be called after all entities have been created)
        /// </summary>
        public vdFigure AddReference(vdFigure refobj)
        {
            return AddReference(refobj, true, true);
        }
        /// <summary>
        /// Clones a referenced figure at most once. With checkRosolver false an earlier clone is
        /// not reused, and Add on the same Id then throws. With checkselection false the figure is
        /// cloned even when it is outside the set.
        /// </summary>
        internal vdFigure AddReference(vdFigure refobj, bool checkRosolver, bool checkselection)
        {
            if (refobj == null) return null;
            vdFigure newRefObj = null;
            if (checkRosolver && mAddedReferenceObjects.ContainsKey(refobj.Id))
            {
                newRefObj = mAddedReferenceObjects[refobj.Id];
            }
            else if (!checkselection || this.mselset.FindItem(refobj))
            {
                vdDocument doc = null;
                var basobj = mentities as vdBaseObject;
                if (basobj != null)
                    doc = basobj.Document;
                // The document comes from the target collection when that collection is a
                // vdBaseObject; otherwise null is passed.
                newRefObj = refobj.Clone(doc,mcloneflag) as vdFigure;
                if (mentities == null)
                {
                    IvdObjectCollectionAddItem col = refobj.Owner as IvdObjectCollectionAddItem;
                    if (col != null)
                        col.AddItem(newRefObj);
                    else
                        return null;
                }
                else
                    mentities.AddItem(newRefObj);
                // This is recorded before ResolveReferences runs, so a cycle that leads back to
                // this source gets the new clone and does not recurse forever.
                mAddedReferenceObjects.Add(refobj.Id, newRefObj);
                if (newRefObj is ISupportResolveReferenceObjects)
                    (newRefObj as ISupportResolveReferenceObjects).ResolveReferences(refobj, this);
            }
            return newRefObj;
        }
    }
}
