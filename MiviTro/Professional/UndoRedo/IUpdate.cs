/*
 * Declares one parameterless Update method that implementers provide.
 */
namespace MiviTro.Professional.UndoRedo
{
    public interface IUpdate
    {
       void Update();
    }
}
