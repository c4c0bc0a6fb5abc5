/*
 * Declares the COM contract of a mapped image: a source rectangle, a vdImageDef used as
 * MaterialImage with a MaterialMatrix, a get-only Aspect, visibility and a rendering offset, with
 * copying, transforming and clipbound, which tests against an IBoundingBox.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("21658D84-E443-4f1c-99D1-CD0C72AD6F1C")]
  public interface IvdMappedImage : IvdBaseObject, IvdDeleted
  {
    vdRectangle SourceRectangle { get; set; }
    vdImageDef MaterialImage { get; set; }
    Matrix MaterialMatrix { get; set; }
    void CopyFrom(vdMappedImage obj);
    void Transformby(Matrix mat);
    double Aspect { get; }
    bool clipbound(IBoundingBox iBound);
    bool Visible { get; set; }
    double RenderingOffset { get; set; }
  }
}
