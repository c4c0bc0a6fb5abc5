/*
 * Declares how a figure resolves references from a source figure, plus a call that receives a
 * selection set.
 */
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdCollections
{
    public interface ISupportResolveReferenceObjects
    {
        void ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects);

        void OnAddToSameSelection(vdSelection selset);
    }
}
