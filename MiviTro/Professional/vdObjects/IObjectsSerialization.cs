using System;
using System.Runtime.InteropServices;
using System.IO;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism for object serialization by object.
    /// </summary>
    [ComVisible(true), Guid("1E61AF1A-01AC-45AF-A195-E25614636561")]
    public interface IObjectsSerialization
    {
        /// <summary>
        /// Serializes an object
        /// </summary>
        /// <param name="obj">Object</param>
        /// <returns>Serialized object</returns>
        MemoryStream ExportObject(object obj);

        /// <summary>
        /// Deserializes an object
        /// </summary>
        /// <param name="exportedData">Serialized object</param>
        /// <returns>Object</returns>
        object ReadObject(MemoryStream exportedData);

        /// <summary>
        /// Makes a clone of an object
        /// </summary>
        /// <param name="obj">Object</param>
        /// <returns>A clone of the object</returns>
        object CloneObject(object obj);
    }
}
