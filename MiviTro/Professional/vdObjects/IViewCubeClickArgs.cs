using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Geometry;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// The event arguments raised when the view cube is clicked.
    /// </summary>
    [ComVisible(true)]
    [Guid("1F9CFE35-F24B-48a8-8027-2CDE0EE67071")]
    public interface IViewCubeClickArgs
    {
        vdViewCube sender { get; }
        /// <summary>
        /// PickItemType tells whether PickId refers to a part of the cube or the compass.
        /// </summary>
        int PickId { get; }
        CubePickItemTypeFlag PickItemType { get; }
        IvdRenderingView Renderview { get; }
        Vector PickVector { get; }
        /// <summary>
        /// The view that will be applied unless Cancel is set.
        /// </summary>
        vdView DefaultCalculatedView { get; }
        /// <summary>
        /// Gets or sets whether the event should be canceled. By default this property is set to <c>false</c>.
        /// </summary>
        bool Cancel { get; set; }
    }
}
