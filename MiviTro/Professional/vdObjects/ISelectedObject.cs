using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism to store the selected entity and its owners.
    /// </summary>
    [ComVisible(true)]
    [Guid("A69E6ECE-1229-4726-9603-BA331E54D7D9")]
    public interface ISelectedObject
    {
        /// <summary>
        /// Gets the selected entity.
        /// </summary>
        TransformedFigure SelectedEntity { get; }

        /// <summary>
        /// Gets a list with the selected entity's owners.
        /// </summary>
        TransformedFigureArray Owners { get;}

        ///	<summary>
        ///	Returns a string that represents the current selected object.
        ///	</summary>
        ///	<returns>A string that represents the datastructure handle and the handle of the selected object.</returns>
        ///	<remarks>
        ///		<para>This method can be used to store the <c>vdSelectEntity</c> into a string for later usage.</para>
        ///		<para>Use the method <see cref="MiviTro.Professional.vdCollections.vdSelection.FindBySerializeString"/> to retrieve the selected object 
        ///		from this string.</para>
        ///	</remarks>
        ///	<seealso cref="MiviTro.Professional.vdCollections.vdSelection.FindBySerializeString"/>
		string ToString();
    }
}
