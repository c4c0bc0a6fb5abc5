/*
 * Declares one COM method that turns proxy bytes into entities for a document, given a figure
 * whose properties are matched.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;


namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true)]
    [Guid("B5FC2337-78BB-4267-8C8C-5E1E94745744")]
    public interface IReadProxy
    {
        vdEntities ExplodeProxies(byte[] bytes, vdDocument document, vdFigure matchPropertiesFig);
    }
}
