using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism for managing the list of the parameters of a dxf object
    /// referencing to an <see cref="MiviTro.Serialize.vdBaseObject"/>.
    /// 
    /// Use this collection if you are implementing <see cref="MiviTro.Serialize.IObjectsIO"/> for saving mivitro custom objects.
    /// </summary>
    [ComVisible(true), Guid("04A19272-07FF-4f99-A659-794E67DA93B0")]
    public interface IDxfRecords
    {
        /// <summary>
        /// Gets the number of the parameter of a dxf object.
        /// </summary>
        int Count { get; }

        /// <summary>
        /// Returns the parameter at the location specified by index.
        /// </summary>
        /// <param name="index">Index of the parameter to be returned.</param>
        /// <returns>The parameter requested.</returns>
        IDxfRecord this[int index] { get; }
    }
}
