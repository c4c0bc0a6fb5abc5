/*
 * Declares one parameterless Invalidate method that implementers provide.
 */
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.UndoRedo
{
    public interface IInvalidate
    {
        void Invalidate();
    }
}
