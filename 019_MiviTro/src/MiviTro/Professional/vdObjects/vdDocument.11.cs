using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ControlCenter;
using MiviTro.Professional.Controls;
using MiviTro.Professional.DialogResult;
using MiviTro.Professional.Events;
using MiviTro.Professional.Events.Args;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.Interfaces;
using MiviTro.Professional.ObjectSnapUtilities;
using MiviTro.Professional.Printing;
using MiviTro.Professional.Printing.PrintDocuments;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.ZoomUtilities;
using MiviTro.Serialize;
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Professional.Printing.Interfaces;
using MiviTro.Professional.ActionSystem;
using System.Collections;
using System.Collections.Generic;
using MiviTro.Professional.GeometryObjects;
using MiviTro.Professional.ObjectManagers;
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
