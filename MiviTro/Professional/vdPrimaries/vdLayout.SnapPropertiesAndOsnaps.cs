using System;
using System.Drawing;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Memory;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Dialogs;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.UndoRedo;
using MiviTro.Render;

namespace MiviTro.Professional.vdPrimaries
{
  /// <summary>
  /// Represents a Layout object.
  /// </summary>
  public partial class vdLayout : vdPrimary, IInvalidate, IvdLayout
  {

    #region Properties

    /// <summary>
    /// Gets or sets the flags that respond to polar tracking actions.
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("PolarTrackLock")]
    [GlobalizedDescription("Get/Set the polar track lock property .If true constrains cursor movement only to the PolarTrackAngle direction.")]
    public bool PolarTrackLock
    {
      get
      {
        return mPolarTrackLock;
      }
      set
      {
        // Every setter here follows the same order. An unchanged value returns before any event,
        // so no undo entry is recorded for it. RaiseOnBeforeModify can veto the change, and then
        // nothing is stored. History is added while the field still holds the old value, and
        // RaiseOnAfterModify fires only after the new value is stored.
        if (PolarTrackLock.Equals(value)) return;

        if (!RaiseOnBeforeModify("PolarTrackLock", value)) return;
        AddHistory("PolarTrackLock", value);
        mPolarTrackLock = value;
        RaiseOnAfterModify("PolarTrackLock");
      }
    }

    /// <summary>
    /// Gets or sets if the infinity line will appear when polar tracking is enabled.
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("PolarTrackInfinityLineDraw")]
    [GlobalizedDescription("Get/Set the draw of the infinity line. If true the infinity line will be rendered.")]
    public bool PolarTrackInfinityLineDraw
    {
      get
      {
        return mPolarTrackInfinityLineDraw;
      }
      set
      {
        if (PolarTrackInfinityLineDraw.Equals(value)) return;
        if (!RaiseOnBeforeModify("PolarTrackInfinityLineDraw", value)) return;
        AddHistory("PolarTrackInfinityLineDraw", value);
        mPolarTrackInfinityLineDraw = value;
        RaiseOnAfterModify("PolarTrackInfinityLineDraw");
      }
    }

    /// <summary>
    /// Gets or sets if Polar tracking is enabled.
    /// <remarks>
    /// You can alter the PolarTrack angle with the PolarTrackAngle property.
    /// </remarks>
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("PolarTrack")]
    [GlobalizedDescription("Get/Set a boolean value that enables/disables the PolarTrackAngle functionality.")]
    public bool PolarTrack
    {
      get
      {
        return mPolarTrack;
      }
      set
      {
        if (PolarTrack.Equals(value)) return;
        if (!RaiseOnBeforeModify("PolarTrack", value)) return;
        AddHistory("PolarTrack", value);
        mPolarTrack = value;
        RaiseOnAfterModify("PolarTrack");
      }
    }

    /// <summary>
    /// Gets or sets the a flags that responds to polar tracking actions.
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("PolarTrackActionFlag")]
    [GlobalizedDescription("Additional flags that controls the PolarTrack with user actions.")]
    public PolarTrackActionFlags PolarTrackActionFlag
    {
      get
      {
        return mPolarTrackActionFlag;
      }
      set
      {
        if (PolarTrackActionFlag.Equals(value)) return;
        if (!RaiseOnBeforeModify("PolarTrackActionFlag", value)) return;
        AddHistory("PolarTrackActionFlag", value);
        mPolarTrackActionFlag = value;
        RaiseOnAfterModify("PolarTrackActionFlag");
      }
    }

    /// <summary>
    /// Gets or sets the polar track angle.
    /// <remarks>
    /// The angle is in radians.
    /// </remarks>
    /// </summary>
    [Editor(typeof(getAngleUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [TypeConverter(typeof(DoubleAngularConverter))]
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("PolarTrackAngle")]
    [GlobalizedDescription("Get/Set the polar track angle in radians.")]
    public double PolarTrackAngle
    {
      get
      {
        return mPolarTrackAngle;
      }
      set
      {
        // Angles are compared with the angle tolerance, so a value that differs only within it is
        // treated as unchanged and records no history.
        if (Globals.AreEqualAngle(PolarTrackAngle, value)) return;
        if (!RaiseOnBeforeModify("PolarTrackAngle", value)) return;
        AddHistory("PolarTrackAngle", value);
        mPolarTrackAngle = value;
        RaiseOnAfterModify("PolarTrackAngle");
      }
    }

    /// <summary>
    /// Gets or sets the grid x-space.
    /// </summary>
    /// <remarks>
    /// Span between grid entities in x axis.
    /// </remarks>
    [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [NeedRedraw]
    [TypeConverter(typeof(DoubleLinearConverter))]
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("GridSpaceX")]
    [GlobalizedDescription("Get/Set the space between the grid dots in the x direction.")]
    [ScriptSerialize]
    public double GridSpaceX
    {
      get
      {
        return mGridSpaceX;
      }
      set
      {
        if (GridSpaceX.Equals(value)) return;
        if (!RaiseOnBeforeModify("GridSpaceX", value)) return;
        AddHistory("GridSpaceX", value);
        mGridSpaceX = value;
        RaiseOnAfterModify("GridSpaceX");
      }
    }

    /// <summary>
    /// Gets or sets the grid y-space.
    /// </summary>
    /// <remarks>
    /// Span between grid entities in y axis.
    /// </remarks>
    [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [NeedRedraw]
    [TypeConverter(typeof(DoubleLinearConverter))]
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("GridSpaceY")]
    [GlobalizedDescription("Get/Set the space between the grid dots in the y direction.")]
    [ScriptSerialize]
    public double GridSpaceY
    {
      get
      {
        return mGridSpaceY;
      }
      set
      {
        if (GridSpaceY.Equals(value)) return;
        if (!RaiseOnBeforeModify("GridSpaceY", value)) return;
        AddHistory("GridSpaceY", value);
        mGridSpaceY = value;
        RaiseOnAfterModify("GridSpaceY");
      }
    }

    /// <summary>
    /// Gets or sets a value that displays a grid pattern on the layout.
    /// </summary>
    [NeedRedraw]
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("GridMode")]
    [GlobalizedDescription("Get/Set a boolean value representing the display of the grid dots.")]
    [ScriptSerialize]
    virtual public bool GridMode
    {
      get
      {
        return mGridMode;
      }
      set
      {
        if (GridMode.Equals(value)) return;
        if (!RaiseOnBeforeModify("GridMode", value)) return;
        AddHistory("GridMode", value);
        mGridMode = value;
        RaiseOnAfterModify("GridMode");
      }
    }

    /// <summary>
    /// Gets or sets which affects the Snap property.
    /// <example>
    /// The following example snaps mouse in NodeMode only.
    /// <code>
    /// mLayout.SnapModeAffect= SnapModeFlags.NodeMode;
    /// </code>
    /// The following example snaps mouse either in NodeMode or in EntityMode.
    /// <code>
    /// mLayout.SnapModeAffect= SnapModeFlags.NodeMode|SnapModeFlags.EntityMode;
    /// </code>
    /// </example>
    /// 
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("SnapModeAffect")]
    [GlobalizedDescription("Defines how Snap affects mouse movements.")]
    [ScriptSerialize]
    public vdRender.SnapModeFlags SnapModeAffect
    {
      get
      {
        return mSnapModeAffect;
      }
      set
      {
        if (SnapModeAffect.Equals(value)) return;
        if (!RaiseOnBeforeModify("SnapModeAffect", value)) return;
        AddHistory("SnapModeAffect", value);
        mSnapModeAffect = value;
        RaiseOnAfterModify("SnapModeAffect");
      }
    }

    /// <summary>
    /// Gets or sets the snap mode.
    /// <remarks>
    /// If SnapMode is true all mouse movements will be snapped to a grid based on the SnapSpaceX and SnapSpaceY values.
    /// </remarks>
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("SnapMode")]
    [GlobalizedDescription("Get/Set a boolean value that enables/disables the mouse movement snaping.")]
    [ScriptSerialize]
    public bool SnapMode
    {
      get
      {
        return mSnapMode;
      }
      set
      {
        if (SnapMode.Equals(value)) return;
        if (!RaiseOnBeforeModify("SnapMode", value)) return;
        AddHistory("SnapMode", value);
        mSnapMode = value;
        RaiseOnAfterModify("SnapMode");
      }
    }
    /// <summary>
    /// Gets or sets the snap space x.
    /// </summary>
    /// <remarks>
    /// If SnapMode is true all mouse movements will be snapped by a value in the x direction.
    /// </remarks>
    [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [TypeConverter(typeof(DoubleLinearConverter))]
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("SnapSpaceX")]
    [GlobalizedDescription("Get/Set the distance that the mouse snaps in x direction.")]
    [ScriptSerialize]
    public double SnapSpaceX
    {
      get
      {
        return mSnapSpaceX;
      }
      set
      {
        if (SnapSpaceX.Equals(value)) return;
        // A snap spacing of zero, within the linear tolerance, is silently dropped: no event, no
        // history and no change. Snapping by a zero step would have no grid to snap to.
        if (Globals.AreEqual(value, 0.0, Globals.DefaultLinearEquality)) return;
        if (!RaiseOnBeforeModify("SnapSpaceX", value)) return;
        AddHistory("SnapSpaceX", value);
        mSnapSpaceX = value;
        RaiseOnAfterModify("SnapSpaceX");
      }
    }
    /// <summary>
    /// Gets or sets the snap space y.
    /// </summary>
    /// <remarks>
    /// If SnapMode is true all mouse movements will be snapped by a value in the y direction
    /// </remarks>
    [Editor(typeof(getDistUITypeEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [TypeConverter(typeof(DoubleLinearConverter))]
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("SnapSpaceY")]
    [GlobalizedDescription("Get/Set the distance that the mouse snaps in y direction.")]
    [ScriptSerialize]
    public double SnapSpaceY
    {
      get
      {
        return mSnapSpaceY;
      }
      set
      {
        if (SnapSpaceY.Equals(value)) return;
        // Same rule as SnapSpaceX: a zero spacing within tolerance is ignored without any event or
        // history entry.
        if (Globals.AreEqual(value, 0.0, Globals.DefaultLinearEquality)) return;
        if (!RaiseOnBeforeModify("SnapSpaceY", value)) return;
        AddHistory("SnapSpaceY", value);
        mSnapSpaceY = value;
        RaiseOnAfterModify("SnapSpaceY");
      }
    }

    /// <summary>
    /// Gets or sets the snap base point.
    /// <remarks>
    /// If SnapMode is true all mouse movements will be snapped with base this point.
    /// </remarks>
    /// </summary>
    [GlobalizedCategory("Grid")]
    [GlobalizedDisplayName("SnapBase")]
    [GlobalizedDescription("Get/Set the snap base point.")]
    [ScriptSerialize]
    public gPoint SnapBase
    {
      get
      {
        return mSnapBase;
      }
      set
      {
        // SnapBase is compared by coordinates rather than by reference, so assigning an equal
        // point records nothing.
        if (SnapBase.AreEqual(value)) return;
        if (!RaiseOnBeforeModify("SnapBase", value)) return;
        AddHistory("SnapBase", value);
        // The point object itself is stored, not a copy.
        mSnapBase = value;
        RaiseOnAfterModify("SnapBase");
      }
    }

    /// <summary>
    /// Gets printer object.
    /// <remarks>
    /// Printer is always connected with layout. 
    /// </remarks>
    /// </summary>

    [Editor(typeof(vdDialogEditor), typeof(System.Drawing.Design.UITypeEditor))]
    [GlobalizedCategory("Misc")]
    [GlobalizedDisplayName("Printer")]
    [GlobalizedDescription("Get the vdPrinter object of the layout.")]
    [ScriptSerialize(CanUseHandleRef = false)]
    public vdPrint Printer
    {
      get
      {
        return mPrinter;
      }
    }
    /// <summary>
    /// Gets or sets a value which indicates if the edges of the 3dFace object will be shown.
    /// </summary>
    [GlobalizedCategory("View")]
    [GlobalizedDisplayName("ShowHidenEdges")]
    [GlobalizedDescription("Get/Set a boolean value representing if the edges of the 3dFace object will be shown.")]
    [ScriptSerialize(false)]
    public bool ShowHidenEdges
    {
      get
      {
        // This value lives on the Render object rather than in a field of the layout, so it
        // follows whatever Render currently holds.
        return Render.ShowHidenEdges;
      }
      set
      {
        if (ShowHidenEdges.Equals(value)) return;
        if (!RaiseOnBeforeModify("ShowHidenEdges", value)) return;
        AddHistory("ShowHidenEdges", value);
        // The change is written through to Render, after the veto and history steps that also
        // guard the field-backed properties.
        Render.ShowHidenEdges = value;
        RaiseOnAfterModify("ShowHidenEdges");
      }
    }
    /// <summary>
    /// Gets or sets the current display color for edges of all faces.
    /// </summary>
    [GlobalizedCategory("View")]
    [GlobalizedDisplayName("EdgeColor")]
    [GlobalizedDescription("Get/Set the display color for edges of all faces.")]
    [NeedRedraw]
    [ScriptSerialize]
    public System.Drawing.Color EdgeColor
    {
      get
      {
        return Render.EdgeColor;
      }
      set
      {
        if (EdgeColor.Equals(value)) return;
        if (!RaiseOnBeforeModify("EdgeColor", value)) return;
        AddHistory("EdgeColor", value);
        Render.EdgeColor = value;
        RaiseOnAfterModify("EdgeColor");
      }
    }
    /// <summary>
    /// Controls the scaling of linetypes drawn inside a viewport.
    /// </summary>
    [NeedRedraw]
    [GlobalizedCategory("View")]
    [GlobalizedDisplayName("ViewportLTScale")]
    [GlobalizedDescription("Controls the scaling of linetypes drawn inside a viewport.")]
    public vdRender.ViewportLTScaleFlag ViewportLTScale
    {
      get
      {
        return Render.ViewportLTScale;
      }
      set
      {
        if (ViewportLTScale.Equals(value)) return;
        if (!RaiseOnBeforeModify("ViewportLTScale", value)) return;
        AddHistory("ViewportLTScale", value);
        Render.ViewportLTScale = value;
        RaiseOnAfterModify("ViewportLTScale");
      }
    }

    /// <summary>
    /// Gets the Section clippings used by this layout.
    /// </summary>
    [GlobalizedCategory("Collections")]
    [GlobalizedDisplayName("Sections")]
    [GlobalizedDescription("Get the sections clipping collection of the layout.")]
    [ScriptSerialize]
    public vdSectionClips Sections
    {
      get
      {
        // The section collection is created on first access and owned by this layout, so this
        // getter never returns null.
        if (mSections == null)
        {
          mSections = new vdSectionClips();
          // The owner is set before the collection is handed out, so its items can reach this
          // layout from the first use.
          mSections.InternalSetOwner(this);
        }
        return mSections;
      }
    }

    #endregion
    #region Overriden

    /// <summary>
    /// Gets or sets a value that indicates if the layout is deleted or not.
    /// </summary>
    public override bool Deleted
    {
      get
      {
        return base.Deleted;
      }
      set
      {
        if (Deleted == value) return;
        if (value == true)
        {
          if (this.Document != null)
          {
            // Deleting is refused by throwing rather than ignored, so callers that set Deleted to
            // true must expect CannotDeleteException. These checks run only when the layout
            // belongs to a document, and only when deleting; setting Deleted back to false always
            // reaches the base setter.
            if (this == this.Document.ActiveLayOut) throw new Exceptions.CannotDeleteException((vdPrimary)this);
            if (this.mEntities != null)
              if (this.mEntities.GetNotDeletedItems().Length > 0) throw new Exceptions.CannotDeleteException((vdPrimary)this);
            if (this == this.Document.Model) throw new Exceptions.CannotDeleteException((vdPrimary)this);
            // The last check asks the document whether any other table object depends on this
            // layout, so a layout still referenced elsewhere stays.
            if (this.Document.InternalIsTableObjectDependOn(this, true)) throw new Exceptions.CannotDeleteException((vdPrimary)this);
          }
        }
        base.Deleted = value;
      }
    }

    public override void GetTableDependecies(vdTableDependeciesArgs args)
    {
      base.GetTableDependecies(args);
      // The search stops as soon as a dependency has already been found. A deleted layout does not
      // report its entities as dependencies.
      if (args.IsObjectFound) return;
      if (this.Deleted) return;
      this.Entities.GetTableDependecies(args);
    }

    #endregion

    public bool VisibleOnForms
    {
      // Unlike the other properties, this flag raises no events and records no undo history.
      get { return mVisibleOnForms; }
      set { mVisibleOnForms = value; }
    }

    /// <summary>
    /// Gets all the osnap points. This must be called after you render layout.
    /// </summary>
    /// <param name="Pt"> Mouse position</param>
    /// <param name="SelectingSize"> Selecting aperture</param>
    /// <param name="pickpoi"> Picking point. If the GetOsnapPoints decides to update the picking point,
    /// pickpoi will be updated.</param>
    /// <param name="LastPoi">Last point that a command has</param>
    /// <param name="mode">Osnap modes.</param>
    /// <param name="ApparentEntitity">Apparent entity</param>
    /// <param name="BreakOnMessage">Break message types.</param>
    /// <returns>The set of oSnap points</returns>
    public OsnapPoints GetOsnapPoints(System.Drawing.Point Pt, int SelectingSize, gPoint pickpoi, gPoint LastPoi, OsnapMode mode, OsnapPoint ApparentEntitity, bool BreakOnMessage)
    {
      // This overload forwards to the full version with null and false for the two extra
      // arguments.
      return GetOsnapPoints(Pt, SelectingSize, pickpoi, LastPoi, mode, ApparentEntitity, BreakOnMessage, null, false);
    }


    internal vdFigure FilterSelectedObject(RenterSelectObject item, vdDocument.LockLayerMethodEnum lm, Constants.VdConstFilterFig filter)
    {
      // Returns null when the item cannot be used, so callers can treat null as "try the next
      // candidate".
      if (item == null)
        return null;
      vdFigure selEnt = item.Outer() as vdFigure;
      if (selEnt == null)
        return null;
      // Objects on a locked layer are rejected only when the lock method does not enable adding
      // them to selections. An object with no layer is never rejected here.
      if ((lm & vdDocument.LockLayerMethodEnum.EnableAddToSelections) == 0 && selEnt.Layer != null && selEnt.Layer.Lock)
        return null;

      // The filter event is raised only for a defined filter. A true result from the handler
      // excludes the figure.
      if (filter != Constants.VdConstFilterFig.FILTERFIG_NONE && Document.RaiseOnFilterFigure(this, filter, selEnt))
        return null;

      return selEnt;
    }

    /// <summary>
    /// Returns the first figure that passes the lock and filter checks, or null when nothing
    /// passes.
    /// </summary>
    internal vdFigure getFilterSelect(BaseAction action, vdDocument.LockLayerMethodEnum locklayerMethod, Constants.VdConstFilterFig filter)
    {
      if (action.SelectedEntities == null || action.SelectedEntities.Count == 0) return null;

      // The document's lock method is combined bitwise with the one requested, so a behaviour
      // applies only when both allow it.
      vdDocument.LockLayerMethodEnum lockmethod = Document.LockLayerMethod & locklayerMethod;

      // The entity under the mouse, from the inner entity tree, takes priority over the rest of
      // the selection; the selected entities are tried only when it fails.
      vdFigure outer = FilterSelectedObject(action.MouseArgs.InnerEntityTree, lockmethod, filter);
      if (outer != null)
        return outer;

      foreach (RenterSelectObject item in action.SelectedEntities)
      {
        outer = FilterSelectedObject(item, lockmethod, filter);
        if (outer != null)
          return outer;
      }

      return null;
    }

    /// <summary>
    /// Array form of the same filter. It keeps the original selection items rather than their outer
    /// figures.
    /// </summary>
    internal RenterSelectObjectArray getFilterSelect(RenterSelectObjectArray SelectedObjects, vdDocument.LockLayerMethodEnum locklayerMethod, Constants.VdConstFilterFig filter)
    {
      if (SelectedObjects == null || SelectedObjects.Count == 0) return null;

      vdDocument.LockLayerMethodEnum lockmethod = Document.LockLayerMethod & locklayerMethod;
      RenterSelectObjectArray outarray = new RenterSelectObjectArray();
      foreach (RenterSelectObject item in SelectedObjects)
      {
        vdFigure selEnt = item.Outer() as vdFigure;
        if (selEnt == null)
          continue;

        // This is the inverse of the lock rule in FilterSelectedObject. An item is kept unless
        // the lock method does not enable adding to selections and its layer is locked.
        if ((lockmethod & vdDocument.LockLayerMethodEnum.EnableAddToSelections) != 0 || selEnt.Layer == null || !selEnt.Layer.Lock)
        {
          if (filter != Constants.VdConstFilterFig.FILTERFIG_NONE && Document.RaiseOnFilterFigure(this, filter, selEnt))
            continue;

          outarray.AddItem(item);
        }
      }

      // An empty result is returned as null, the same as empty input, so callers check for null
      // rather than a count of zero.
      if (outarray.Count == 0)
        return null;

      return outarray;
    }


  }
}
