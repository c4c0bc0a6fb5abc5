using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism for managing the list of the parameters of a dxf object
    /// referencing to an <see cref="MiviTro.Serialize.vdBaseObject"/>.
    /// </summary>
    [ComVisible(true), Guid("90DB0088-60D7-449c-A88F-78FE3C661EDA")]
    public interface IDxfRecord
    {
        /// <summary>
        /// Gets the Dxf code value string.
        /// </summary>
        short CodeStr { get; }

        /// <summary>
        /// Gets the Dxf value string.
        /// </summary>
        string ValueStr { get; }
    }
}
