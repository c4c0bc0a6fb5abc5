using System;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides support mechanism for dll interop.
    /// </summary>
    [ComVisible(true), Guid("A555ED6F-8892-4677-BCC9-34D50DC6904B")]
    public interface IWrapperObjectPtr
    {
        #region Properties

        /// <summary>
        /// Gets the reference to the <see cref="IntPtr"/>.
        /// </summary>
        int objectptr { get; }

        /// <summary>
        /// Gets the wrapper object.
        /// </summary>
        object WrapperObject { get; }

        #endregion
    }
}
