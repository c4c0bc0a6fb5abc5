/*
 * Declares the COM contract of a named extra property: an object-typed value, a TransformID of
 * type vdXProperty.TransformationType, Transformby with a Matrix, and deleted and form-visibility
 * flags.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("FC223D5F-3064-47F7-8572-D3625633A714")]
  public interface IvdXProperty : IvdBaseObject
  {
    bool Deleted { get; set; }
    string Name { get; set; }
    object PropValue { get; set; }
    void Transformby(Matrix mat);
    vdXProperty.TransformationType TransformID { get; set; }
    bool VisibleOnForms { get; set; }
  }
}
