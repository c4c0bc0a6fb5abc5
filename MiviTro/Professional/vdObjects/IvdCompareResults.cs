using System;
using MiviTro.Professional.vdCollections;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Utilities;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The entities of both drawings grouped by how each one compared.
    /// </summary>
    [ComVisible(true), Guid("6C511ADD-1F30-4323-AE30-9BF640E6C4FD")]
    public interface IvdCompareResults
    {
        /// <summary>
        /// Gets the entities that are the same and they exist in the first document.
        /// </summary>
        vdSelection Drawing1Common { get;}

        /// <summary>
        /// Gets the entities that exist only in the first document.
        /// </summary>
        vdSelection Drawing1Exclusive { get;}

        /// <summary>
        /// Gets the entities that have been modified and they exist in the first document.
        /// </summary>
        vdSelection Drawing1Modified { get; }

        /// <summary>
        /// Gets the entities of the first document that cannot be compared.
        /// </summary>
        vdSelection Drawing1Incomparable { get; }

        /// <summary>
        /// Gets the entities that are the same and they exist in the second document.
        /// </summary>
        vdSelection Drawing2Common { get; }

        /// <summary>
        /// Gets the entities that exist only in the second document.
        /// </summary>
        vdSelection Drawing2Exclusive { get; }

        /// <summary>
        /// Gets the entities that have been modified and they exist in the second document.
        /// </summary>
        vdSelection Drawing2Modified { get; }

        /// <summary>
        /// Gets the entities of the second document that cannot be compared.
        /// </summary>
        vdSelection Drawing2Incomparable { get; }

        /// <summary>
        /// Gets the number of the diferrences.
        /// </summary>
        int NumberofDiffs { get; }

        /// <summary>
        /// Returns the class name.
        /// </summary>
        /// <returns></returns>
        string ToString();
    }
}
