/*
 * Declares the COM contract of an indexed, enumerable list of vdMappedImage items that can be
 * added, counted, cleared, copied from another list and transformed together by one Matrix.
 */
using System;
using System.Collections;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("4EE72E3F-1AD0-4648-A10C-CF813713BE7B")]
  public interface IvdMappedImages : IvdBaseObject, IEnumerable
  {
    void AddItem(vdMappedImage item);
    int Count { get; }
    vdMappedImage this[int index] { get; }
    void CopyFrom(vdMappedImages from);
    void Transformby(Matrix mat);
    void RemoveAll();
  }
}
