/*
 * Declares the COM contract vdObject implements; there, ModifyHandle removes the object from its
 * document's handle table, sets the new value and adds it back.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;

namespace MiviTro.Professional.vdObjects
{
  [ComVisible(true), Guid("DC2865B5-7DA2-4B97-B135-65252A80BC06")]
  public interface IvdObject : IvdBaseObject
  {
    vdHandle Handle { get; }
    void InitializeProperties();
    void ModifyHandle(vdHandle handle, vdDocument document);
  }
}
