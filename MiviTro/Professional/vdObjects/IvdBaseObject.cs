using System;
using System.ComponentModel;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a list of methods and properties for controlling the vdBaseObject.
    /// </summary>
    [ComVisible(true), Guid("948676EC-0B46-40EB-8BB3-C465C09B2578")]
    public interface IvdBaseObject : MiviTro.Serialize.IBaseObject
    {
        #region Methods
        /// <summary>
        /// Unregisters this object from the document object in <paramref name="document"/>.
        /// </summary>
        /// <param name="document">Document to be registered with<see cref="MiviTro.Professional.vdPrimaries.vdDocument"/> object.</param>
        /// <returns>True if succeeds; otherwise false.</returns>
        bool SetUnRegisterDocument(vdDocument document);

        /// <summary>
        /// Returns a string that represents the current <see cref="vdPrimaries.vdBaseObject"/>.
        /// </summary>
        /// <returns>A string that represents the current <see cref="vdPrimaries.vdBaseObject"/> object.</returns>
        string ToString();
        #endregion

        #region Properties
        /// <summary>
        /// Gets the <c>vdDocument</c> object that this object is attached to.
        /// </summary>
        /// <value>The value of this property is the parent vdDocument object of this one.</value>
        vdDocument Document { get; }

        /// <summary>
        /// Gets the <c>Owner</c> object of this one.
        /// </summary>
        /// <value>The value of this property is the owner vdBaseObject of this one.
        /// If this object is a vdCurve then its owner is the vdPrimary where it belongs. You can use this property
        /// to identify whether this one belongs to a vdPrimary object like a vdInsert(say the vertice of a polyline
        /// belongs to a vdPolyline) or it belongs to a vdCollection (say a point entity belongs to a vdEntities collection.</value>
        vdBaseObject Owner { get; }

        /// <summary>
        /// Gets the class name of this object in string format.
        /// </summary>
        /// <value>This is a class identifier for internal use.</value>
        [Browsable(false)]
        string _TypeName { get; }

        /// <summary>
        /// Gets whether the object is attached to a document and is registered properly.
        /// </summary>
        /// <value>True if the object is already registered.</value>
        [Browsable(false)]
        bool IsDocumentRegister { get; }
        #endregion
    }
}
