using System;
using System.Drawing;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Colours and limits used when comparing two drawings.
    /// </summary>
    [ComVisible(true), Guid("FF9FDE50-8A60-45F8-84D4-CE2F93DC62DB")]
    public interface IvdCompareDocumentSettings
    {
        /// <summary>
        /// Gets or sets the color of the same entities between the two drawings.
        /// </summary>        
        System.Drawing.Color SameObjectsColor { get; set; }

        /// <summary>
        /// Gets or sets the value of the color fading that will be applied to the entities that differ between documents comparison.
        /// </summary>        
        byte DifferentObjectsFadeEffect { get; set; }

        /// <summary>
        /// Gets or sets the color of the entities that cannot be compared.
        /// </summary>
        System.Drawing.Color IncomparableObjectsColor { get; set; }

        /// <summary>
        /// Gets or sets the color of the entities of the first drawing that do not match.
        /// </summary>     
        System.Drawing.Color NoMatchingObjectsColor1 { get; set; }

        /// <summary>
        /// Gets or sets the color of the entities of the second drawing that do not match.
        /// </summary>
        System.Drawing.Color NoMatchingObjectsColor2 { get; set; }

        /// <summary>
        /// Gets or sets the color of the difference rectangle.
        /// </summary>
        System.Drawing.Color RectangleColor { get; set; }

        /// <summary>
        /// Gets or sets the decimal precision for the comparison.
        /// </summary>
        int DecimalPrecision { get; set; }

        /// <summary>
        /// Gets or sets the limit holder for the amount of objects to be collected and highlighted.
        /// </summary>
        int CollectionLimit { get; set; }
    }
}
