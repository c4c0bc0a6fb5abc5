/*
 * Declares the COM contract of a block, extending IvdPrimary with its name, origin and entities,
 * insertion units and their scale, and external-reference members: the path, the referenced
 * document, the unloaded state, and binding.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;

namespace MiviTro.Professional.vdPrimaries
{
  [ComVisible(true), Guid("989BBE1D-6E33-4F51-A97D-66B6DA5D0EDF")]
  public interface IvdBlock : IvdPrimary
  {
    bool Contains(Type type);
    vdEntities Entities { get; }
    vdDocument ExternalReference { get; }
    string ExternalReferencePath { get; set; }
    bool IsXref { get; }
    /// <summary>
    /// Takes the same parameter types as IvdPrimary's MatchProperties but returns a bool.
    /// </summary>
    bool MatchPropertiesWithoutEntities(vdPrimary _from, vdDocument thisdocument);
    string Name { get; set; }
    gPoint Origin { get; set; }
    vdDocument ToDocument();
    bool VisibleOnForms { get; set; }
    bool IsXrefUnloaded { get; set; }
    bool AttributeSync();
    bool Bind();
    vdDocument.InsUnitsEnum InsUnits { get; set; }
    double InsUnitScale { get; }
    int GetNumReferences(bool ignoreDeleted);
  }
}
