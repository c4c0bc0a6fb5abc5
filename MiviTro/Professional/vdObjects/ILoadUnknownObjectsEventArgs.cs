/*
 * Declares the data carried by the document event for unknown objects: the data kind, the raw
 * data, and a slot for a converted primary.
 */
using System;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;


namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides support mechanism for the <c>vdDocument.LoadUnknownObjects</c> event. 
    /// </summary>
    [ComVisible(true), Guid("340C440B-8AE2-42cc-87CB-547806BF401B")]
    public interface ILoadUnknownObjectsEventArgs
    {
        #region Properties

        LoadUnknownObjectsDataType dataType { get; set; }

        /// <summary>
        /// Typed as object, so check dataType before casting it.
        /// </summary>
        object Data { get; set; }

        /// <summary>
        /// Settable, so an event handler can store its converted result here.
        /// </summary>
        vdPrimary ConvertedObject { get; set; }

        #endregion
    }
}
