/*
 * Declares an internal contract for base actions that can also hand back a transformation matrix.
 */
namespace MiviTro.Professional.CommandActions
{
	using MiviTro.Geometry;
	using MiviTro.Professional.Actions;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdFigures;
	using MiviTro.Actions;
    using MiviTro.Serialize;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.Constants;
    using System.Windows.Forms;
    using MiviTro.Professional.Utilities;

    /// <summary>
    /// Being internal, it is visible only inside this assembly, and implementers must also satisfy
    /// everything IBaseAction requires.
    /// </summary>
    internal interface IBaseActionMatrix : IBaseAction
    {
        Matrix GetMatrix();
    }
}
