/*
 * Declares the internal paragraph alignment values.
 */
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdFigures
{
    internal enum ParagraphOrientationEnum : int
    {
        /// <summary>
        /// Because None is zero, any field of this type that is never assigned reads as None.
        /// </summary>
        None = 0,//default
        Right = 1,
        Left = 2,
        Center = 3,
    }
}
