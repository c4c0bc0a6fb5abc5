using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Render;
using System.Collections;
using System.Collections.Generic;
using MiviTro.DrawElements;
using MiviTro.Professional.Dialogs;

namespace MiviTro.Professional.vdObjects
{
  /// <summary>
  /// Passes a Stack of object, so the stack itself gives last-in, first-out order.
  /// </summary>
  internal delegate void OnFigureDrawStackChangedDelegate(System.Collections.Generic.Stack<object> drawFigList);

  /// <summary>
  /// Defines the loading unknown object/data type.
  /// </summary>
  [ComVisibleAttribute(true)]
  public enum LoadUnknownObjectsDataType
  {
    /// <summary>
    /// Dxf unknown collection.
    /// Can be found using the vdDocument.Unknown property.
    /// </summary>
    Dxf,
    /// <summary>
    /// DwgProxy unknown collection. 
    /// Can be found using the vdDocument.DwgProxy property.
    /// </summary>
    DwgProxy
  }

  /// <summary>
  /// Delegate for the event vdDocument.LoadUnknownObjects
  /// </summary>
  public delegate void LoadUnknownObjectsEventHandler(object sender, LoadUnknownObjectsEventArgs eventArgs);
}
