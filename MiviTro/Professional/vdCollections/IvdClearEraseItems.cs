/*
 * Declares one parameterless ClearEraseItems method that implementers provide.
 */
using MiviTro.Professional.vdCollections;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.UndoRedo;
using MiviTro.Render;

namespace MiviTro.Professional.vdCollections
{
    public interface IvdClearEraseItems
    {
        void ClearEraseItems();
    }
}
