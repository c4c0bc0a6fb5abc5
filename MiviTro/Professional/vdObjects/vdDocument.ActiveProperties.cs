/*
 * Holds the document's "active" drawing settings: the layer, styles, pen, weights, hatch and point
 * settings that new objects pick up, plus the current layout, the current view and view options
 * that pass through to the active viewport or layout. Most setters follow one order: skip if
 * unchanged, let RaiseOnBeforeModify veto, record with AddHistory, store the value, then
 * RaiseOnAfterModify. Some values are kept in GlobalRenderProperties or Palette instead of
 * document fields. ActiveLayOut and ActiveView depend on each other: changing the layout can clear
 * the active view, and setting a view switches to that view's layout.
 */
using System;
using System.ComponentModel;
using System.Drawing.Design;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// vdDocument Class
    /// It represents the information containing in a vdControl.The vdDocument 
    /// contains collections of vdInputDevices,vdObjects and vdPrimaries using 
    /// others MiviTro Professional Object Model Components (collections and primaries).
    /// In addition to all these high level visual objects a vdDocument stores settings
    /// appropriate to the vdDocument(e.g. Active layer,Active pen color, etc.)
    /// </summary>
    public sealed partial class vdDocument : vdBaseObject, IvdDocument, IDisposable, ISupportObjectSnaps, IDocumentProperties
    {
        #region ActiveProperties Region

        /// <summary>
        /// Only consulted by the ActiveLayer setter: while false, a frozen layer cannot become
        /// active; while true, it can.
        /// </summary>
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("EnableActiveLayerFrozen")]
        [GlobalizedDescription("Get/Set a boolean value representing if the active layer ocan be Frozen.")]
        public bool EnableActiveLayerFrozen
        {
            get { return mEnableActiveLayerFrozen; }
            set
            {
                // Returning on an unchanged value means repeated assignments add no history entry
                // and raise no modify events.
                if (mEnableActiveLayerFrozen == value) return;
                // A false result from the before-modify event cancels the change silently: no
                // history, no assignment, no after-modify event.
                if (!RaiseOnBeforeModify("EnableActiveLayerFrozen", value)) return;
                AddHistory("EnableActiveLayerFrozen", value);
                mEnableActiveLayerFrozen = value;
                RaiseOnAfterModify("EnableActiveLayerFrozen");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveMultiLineStyle")]
        [GlobalizedDescription("Get/Set the active MultiLineStyle of the document.")]
        [System.Xml.Serialization.XmlIgnore]
        [TypeConverter(typeof(vdPrimaries.MultiLineTypeConverterNoExpand))]
        public vdPrimaries.vdMultilineStyle ActiveMultiLineStyle
        {
            get { return mActiveMLineStyle; }
            set
            {
                if (mActiveMLineStyle == value) return;
                if (!RaiseOnBeforeModify("ActiveMultiLineStyle", value)) return;
                // This check runs after the before-modify event, so handlers can approve a value
                // that is still rejected here. Null, or a style not found in MultilineStyles,
                // throws instead of being ignored.
                if (value == null || !MultilineStyles.FindItem(value))
                    throw new InvalidPropertyValueException("ActiveMultiLineStyle");
                // A style marked Deleted is undeleted when it becomes active, so the active style
                // is never left in the deleted state.
                if (value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("ActiveMultiLineStyle", value);
                mActiveMLineStyle = value;
                RaiseOnAfterModify("ActiveMultiLineStyle");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveLayer")]
        [GlobalizedDescription("Get/Set the active layer of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        [System.Xml.Serialization.XmlIgnore]
        [TypeConverter(typeof(vdPrimaries.LayerTypeConverterNoExpand))]
        public vdPrimaries.vdLayer ActiveLayer
        {
            get { return mActiveLayer; }
            set
            {
                if (mActiveLayer == value) return;
                if (!RaiseOnBeforeModify("ActiveLayer", value)) return;
                // Null or a layer missing from Layers throws rather than being ignored, unlike
                // ActiveDimStyle and ActiveTextStyle.
                if (value == null || !Layers.FindItem(value))
                    throw new InvalidPropertyValueException("ActiveLayer");
                // With EnableActiveLayerFrozen false, a layer whose Frozen is true is refused with
                // an exception. With the flag true, the same layer is accepted.
                if (!EnableActiveLayerFrozen && value.Frozen)
                    throw new InvalidPropertyValueException("ActiveLayer");
                // Reviving a deleted layer here keeps the layer that new objects go to from
                // staying marked deleted.
                if (value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("ActiveLayer", value);
                mActiveLayer = value;
                RaiseOnAfterModify("ActiveLayer");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveDimStyle")]
        [GlobalizedDescription("Get/Set the active dimstyle of the document.")]
        [TypeConverter(typeof(vdPrimaries.DimstyleTypeConverterNoExpand))]
        public vdPrimaries.vdDimstyle ActiveDimStyle
        {
            get { return mActiveDimStyle; }
            set
            {
                if (ActiveDimStyle == value)
                    return;
                // A style not found in DimStyles is dropped silently, and before the before-modify
                // event, so no event fires for a rejected value.
                if (!DimStyles.FindItem(value))
                    return;
                if (!RaiseOnBeforeModify("ActiveDimStyle", value)) return;
                if (value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("ActiveDimStyle", value);
                mActiveDimStyle = value;
                RaiseOnAfterModify("ActiveDimStyle");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveTextStyle")]
        [GlobalizedDescription("Get/Set the active textstyle of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        [TypeConverter(typeof(vdPrimaries.TextstyleTypeConverterNoExpand))]
        public vdPrimaries.vdTextstyle ActiveTextStyle
        {
            get { return mActiveTextStyle; }
            set
            {
                if (ActiveTextStyle == value)
                    return;
                // Same rule as ActiveDimStyle: a text style not found in TextStyles is ignored
                // without an exception and without raising any event.
                if (!TextStyles.FindItem(value))
                    return;
                if (!RaiseOnBeforeModify("ActiveTextStyle", value)) return;
                if (value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("ActiveTextStyle", value);
                mActiveTextStyle = value;
                RaiseOnAfterModify("ActiveTextStyle");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActivePenColor")]
        [GlobalizedDescription("Get/Set the active pen color of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        public vdColor ActivePenColor
        {
            get { return mActivePenColor; }
            set
            {
                // There is no unchanged-value check, so every assignment, even of an equal color,
                // raises both events and adds history.
                if (!RaiseOnBeforeModify("ActivePenColor", value)) return;
                AddHistory("ActivePenColor", value);
                // The value is copied into the existing mActivePenColor object rather than
                // replacing it. The getter keeps returning the same instance, and the caller's
                // object is not stored.
                mActivePenColor.CopyFrom(value);
                RaiseOnAfterModify("ActivePenColor");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveLineWeight")]
        [GlobalizedDescription("Get/Set the active lineweight of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        public VdConstLineWeight ActiveLineWeight
        {
            get { return mActiveLineWeight; }
            set
            {
                // Enum Equals compares the underlying values, so only a different lineweight
                // constant counts as a change.
                if (ActiveLineWeight.Equals(value)) return;
                if (!RaiseOnBeforeModify("ActiveLineWeight", value)) return;
                AddHistory("ActiveLineWeight", value);
                mActiveLineWeight = value;
                RaiseOnAfterModify("ActiveLineWeight");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActivePenWidth")]
        [GlobalizedDescription("Get/Set the active penwidth of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(UITypeEditor))]
        public double ActivePenWidth
        {
            get { return mActivePenWidth; }
            set
            {
                // double.Equals compares exactly: 0.1 + 0.2 is stored as 0.30000000000000004, so
                // assigning that after 0.3 is treated as a change. NaN.Equals(NaN) is true, so
                // setting NaN twice is skipped.
                if (ActivePenWidth.Equals(value)) return;
                if (!RaiseOnBeforeModify("ActivePenWidth", value)) return;
                AddHistory("ActivePenWidth", value);
                mActivePenWidth = value;
                RaiseOnAfterModify("ActivePenWidth");
            }
        } // ActivePenWidth

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveThickness")]
        [GlobalizedDescription("Get/Set the active thickness of the document.")]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [Editor(typeof(MiviTro.Professional.PropertyList.getDistUITypeEditor), typeof(UITypeEditor))]
        public double ActiveThickness
        {
            // The field name mActivehickness is how it stands; the ActiveThickness getter and
            // setter both use it.
            get { return mActivehickness; }
            set
            {
                if (ActiveThickness.Equals(value)) return;
                if (!RaiseOnBeforeModify("ActiveThickness", value)) return;
                AddHistory("ActiveThickness", value);
                mActivehickness = value;
                RaiseOnAfterModify("ActiveThickness");
            }
        } // ActiveThickness

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveHatchProperties")]
        [GlobalizedDescription("Get/Set the active hatch properties of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        public vdHatchProperties ActiveHatchProperties
        {
            // Created on first read, so this getter never returns null.
            get { if (mActiveHatchProperties == null) mActiveHatchProperties = new vdHatchProperties(); return mActiveHatchProperties; }
            set
            {
                if (!RaiseOnBeforeModify("ActiveHatchProperties", value)) return;
                AddHistory("ActiveHatchProperties", value);
                // The setter goes through the getter, so values are copied into the lazily created
                // instance. Like the pen color, the reference never changes and there is no
                // unchanged-value check.
                ActiveHatchProperties.CopyFrom(value);
                RaiseOnAfterModify("ActiveHatchProperties");
            }
        } // ActiveHatchProperties

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("PointStyleMode")]
        [GlobalizedDescription("Get/Set the point style mode of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        [Editor(typeof(MiviTro.Professional.Dialogs.vdDialogEditor), typeof(UITypeEditor))]
        public int PointStyleMode
        {
            get { return mPointStyleMode; }
            set
            {
                // Any int is accepted; the setter does no range check on the mode.
                if (PointStyleMode.Equals(value)) return;
                if (!RaiseOnBeforeModify("PointStyleMode", value)) return;
                AddHistory("PointStyleMode", value);
                mPointStyleMode = value;
                RaiseOnAfterModify("PointStyleMode");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("PointStyleSize")]
        [GlobalizedDescription("Get/Set the point style size of the document.")]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [Editor(typeof(MiviTro.Professional.Dialogs.vdDialogEditor), typeof(UITypeEditor))]
        [MiviTro.Serialize.ScriptSerialize]
        public double PointStyleSize
        {
            get { return mPointStyleSize; }
            set
            {
                // No range check here: zero or negative sizes are stored as given.
                if (PointStyleSize.Equals(value)) return;
                if (!RaiseOnBeforeModify("PointStyleSize", value)) return;
                AddHistory("PointStyleSize", value);
                mPointStyleSize = value;
                RaiseOnAfterModify("PointStyleSize");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("LineTypeScale")]
        [GlobalizedDescription("Get/Set the active linetype scale of the document.")]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverterDecimalDefault))]
        [MiviTro.Serialize.ScriptSerialize(1.0)]
        public double LineTypeScale
        {
            get { return mLineTypeScale; }
            set
            {
                // Accepts any double, including zero or negative, with only the exact-equality
                // skip before the usual event and history sequence.
                if (LineTypeScale.Equals(value)) return;
                if (!RaiseOnBeforeModify("LineTypeScale", value)) return;
                AddHistory("LineTypeScale", value);
                mLineTypeScale = value;
                RaiseOnAfterModify("LineTypeScale");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveTextHorJustify")]
        [GlobalizedDescription("Get/Set the active text horizontal justification of the document.")]
        public VdConstHorJust ActiveTextHorJustify
        {
            get { return mActiveTextHorJustify; }
            set
            {
                if (ActiveTextHorJustify.Equals(value)) return;
                if (!RaiseOnBeforeModify("ActiveTextHorJustify", value)) return;
                AddHistory("ActiveTextHorJustify", value);
                mActiveTextHorJustify = value;
                RaiseOnAfterModify("ActiveTextHorJustify");
            }
        }

        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveTextVerJustify")]
        [GlobalizedDescription("Get/Set the active text vertical justification of the document.")]
        public VdConstVerJust ActiveTextVerJustify
        {
            get { return mActiveTextVerJustify; }
            set
            {
                if (ActiveTextVerJustify.Equals(value)) return;
                if (!RaiseOnBeforeModify("ActiveTextVerJustify", value)) return;
                AddHistory("ActiveTextVerJustify", value);
                mActiveTextVerJustify = value;
                RaiseOnAfterModify("ActiveTextVerJustify");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("LineWeight")]
        [GlobalizedDescription("Get/Set the line weight value of the document." +
                               "This value is used when an object has LW_DOCUMENTDEFAULT as lineweight.")]
        [MiviTro.Serialize.ScriptSerialize]
        public VdConstLineWeight LineWeight
        {
            get { return mLineWeight; }
            set
            {
                // Separate from ActiveLineWeight: this is the document-level value that the
                // description says applies to objects using LW_DOCUMENTDEFAULT.
                if (LineWeight.Equals(value)) return;
                if (!RaiseOnBeforeModify("LineWeight", value)) return;
                AddHistory("LineWeight", value);
                mLineWeight = value;
                RaiseOnAfterModify("LineWeight");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("LineWeightDisplay")]
        [GlobalizedDescription("Get/Set a boolean value representing if the line weights of the objects will be displayed or not.")]
        [MiviTro.Serialize.ScriptSerialize]
        public bool LineWeightDisplay
        {
            // Backed by GlobalRenderProperties rather than a document field, so the getter and
            // setter read and write that shared object.
            get { return GlobalRenderProperties.LineWeightDisplay; }
            set
            {
                if (LineWeightDisplay == value) return;
                if (!RaiseOnBeforeModify("LineWeightDisplay", value)) return;
                AddHistory("LineWeightDisplay", value);
                GlobalRenderProperties.LineWeightDisplay = value;
                RaiseOnAfterModify("LineWeightDisplay");
            }
        }

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("LineWeightDisplayScale")]
        [GlobalizedDescription("Get/Set the scale factor for displaying line weights on screen for model space only.")]
        [MiviTro.Serialize.ScriptSerialize]
        public double LineWeightDisplayScale
        {
            // Backed by GlobalRenderProperties like LineWeightDisplay, with the same skip on an
            // exactly equal value.
            get { return GlobalRenderProperties.LineWeightDisplayScale; }
            set
            {
                if (LineWeightDisplayScale.Equals(value)) return;
                if (!RaiseOnBeforeModify("LineWeightDisplayScale", value)) return;
                AddHistory("LineWeightDisplayScale", value);
                GlobalRenderProperties.LineWeightDisplayScale = value;
                RaiseOnAfterModify("LineWeightDisplayScale");
            }
        }

        #endregion

        #region Model/ActiveLayout

        [GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("Model")]
        [GlobalizedDescription("Get the model of the document.")]
        [MiviTro.Serialize.ScriptSerialize(CanUseHandleRef = false)]
        [TypeConverter(typeof(vdBaseObjectExpandableObjectConverter))]
        public vdPrimaries.vdLayout Model
        {
            get
            {
                // The model layout is created on first access with printer paper display turned
                // off. ActiveLayOut falls back to it, so it must always be available.
                if (mModel == null)
                {
                    mModel = new vdLayout();
                    mModel.DisableShowPrinterPaper = true;
                }
                return mModel;
            }
        }


        /// <summary>
        /// A plain wrapper: all checks, events and history come from the ActiveLayOut setter.
        /// </summary>
        public void SelectActivelayout(vdLayout layout)
        {
            this.ActiveLayOut = layout;
        }

        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveLayOut")]
        [GlobalizedDescription("Get/Set the active layout(model or a layout) of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        public vdPrimaries.vdLayout ActiveLayOut
        {
            get
            {
                // A null field falls back to Model, and Model is created on demand, so this getter
                // never returns null.
                if (mActiveLayOut == null)
                    mActiveLayOut = Model;
                return mActiveLayOut;
            }
            set
            {
                // Compared against the getter, so assigning Model while nothing is set yet counts
                // as no change.
                if (value == ActiveLayOut) return;
                // Only null, a layout found in LayOuts, or Model itself gets past here. Any other
                // layout is ignored without events. Null later resolves to Model.
                if (value != null && !LayOuts.FindItem(value) && value != Model)
                    return;
                if (!RaiseOnBeforeModify("ActiveLayOut", value)) return;
                vdLayout PrevActionLayout;
                vdLayout oldActiveLayOut;
                // The running overall action of the current layout is deactivated first, before
                // any layout state changes.
                if (ActiveLayOut.OverAllActiveAction!=null)
                    ActiveLayOut.OverAllActiveAction.DeActivated();
                // ActionLayout is captured now so the layout events can report where actions were
                // running before the switch.
                PrevActionLayout = ActionLayout;
                oldActiveLayOut = ActiveLayOut;
                if (value != null && value.Deleted)
                    value.Deleted = false;
                AddHistory("ActiveLayOut", value);
                vdLayout newActiveLayOut = value;
                // Null means Model: assigning null while another layout is active switches to
                // Model. Assigning null while Model is active only reruns the deactivate and
                // activate sequence.
                if (newActiveLayOut == null) newActiveLayOut = Model;
                if (oldActiveLayOut != newActiveLayOut)
                {
                    // On a real switch, all running actions are removed and the previous action
                    // layout becomes the old layout. The new layout is invalidated so it is drawn
                    // fresh.
                    ActionRemoveAll(true, false);
                    PrevActionLayout = oldActiveLayOut;
                    newActiveLayOut.Invalidate();
                }
                // Runs before the old layout is deactivated and before the field changes, so
                // handlers still see the old state.
                RaiseOnActionLayoutBeforeDeActivated(PrevActionLayout);
                ActiveLayOut.DeActivated();
                mActiveLayOut = newActiveLayOut;
                // An active view belonging to another layout would no longer match what is shown,
                // so it is cleared. A view whose ViewLayout is the new layout is kept.
                if (mActiveView != null && mActiveView.ViewLayout != mActiveLayOut)
                    mActiveView = null;
                mActiveLayOut.Activated();
                RaiseOnAfterModify("ActiveLayOut");
                // Raised after Activated and the after-modify event, passing the previous and new
                // action layouts so listeners can move their state.
                RaiseOnActionLayoutActivated(PrevActionLayout, ActionLayout);
                if (ActiveLayOut.OverAllActiveAction != null)
                    ActiveLayOut.OverAllActiveAction.Activated();
            }
        }

        #endregion

        #region ActiveView

        /// <summary>
        /// Gets or sets the active view of the document.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("ActiveProperties")]
        [GlobalizedDisplayName("ActiveView")]
        [GlobalizedDescription("Get/Set the active view of the document.")]
        [MiviTro.Serialize.ScriptSerialize]
        public vdPrimaries.vdView ActiveView
        {
            get
            {
                return mActiveView;
            }
            set
            {
                // There is no unchanged-value check: reassigning the same view still applies its
                // settings to its layout and adds history.
                if (!RaiseOnBeforeModify("ActiveView", value)) return;
                // StoreUndoGroup(true) and StoreUndoGroup(false) bracket the history written in
                // between: the view entry and any entry from the layout switch below.
                this.UndoHistory.StoreUndoGroup(true);
                AddHistory("ActiveView", value);
                mActiveView = value;
                if (mActiveView != null && mActiveView.ViewLayout!=null)
                {
                    // The view's settings are applied to its layout before the switch. The layout
                    // then already shows the view when it is activated.
                    mActiveView.ViewLayout.SetFromView(mActiveView);
                    ActiveLayOut = mActiveView.ViewLayout;
                }
                this.UndoHistory.StoreUndoGroup(false);
                RaiseOnAfterModify("ActiveView");
            }
        }

        [Browsable(false)]
        public IvdRenderingView ActiveRenderingView
        {
            get
            {
                // A viewport, when one is active in the layout, takes precedence; otherwise the
                // layout itself is the rendering view.
                if (ActiveLayOut.ActiveViewPort == null) return ActiveLayOut;
                return ActiveLayOut.ActiveViewPort;
            }
        }

        #endregion

        #region Export
        /// <summary>
        /// Return the <see cref="MiviTro.Professional.Actions.ToolTipDisplayProps">ToolTipDisplayProps</see> of the applications.
        /// </summary>
        [GlobalizedCategory("Globals")]
        [GlobalizedDisplayName("ToolTipDispProps")]
        [GlobalizedDescription("Get the ToolTip window dispaly properties.")]
        public MiviTro.Professional.Actions.ToolTipDisplayProps ToolTipDispProps { get { return mToolTipDispProps; } }

        /// <summary>
        /// Return the <see cref="MiviTro.Professional.Actions.ToolTipDisplayProps">ToolTipDisplayProps</see> of the polar track.
        /// </summary>
        [GlobalizedCategory("Grid")]
        [GlobalizedDisplayName("PolarTrackDispProps")]
        [GlobalizedDescription("Get the PolarTrack tooltip window display properties.")]
        public MiviTro.Professional.Actions.ToolTipDisplayProps PolarTrackDispProps { get { return mPolarTrackDispProps; } }

        #endregion

        #region GlobalProperties Region

        /// <summary>
        /// Gets or sets the render mode of the active viewport(if exist) or the active layout(model or a layout) of the document.
        /// </summary>
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("RenderMode")]
        [GlobalizedDescription("Get/Set the render mode of the active viewport(if exist) or " +
                               "the active layout(model or a layout) of the document.")]
        [NeedRedraw]
        public vdRender.Mode RenderMode
        {
            // Like ViewSize, ColorPalette, RenderingFilter and ViewCenter, this only routes to the
            // active viewport or the layout. The document adds no history or events of its own.
            get
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    return ActiveLayOut.ActiveViewPort.RenderMode;
                return ActiveLayOut.RenderMode;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.RenderMode = value;
                else
                    ActiveLayOut.RenderMode = value;
            }
        }

        /// <summary>
        /// Gets or sets the viewsize of the active viewport(if exist) or the active layout(model or a layout) of the document.
        /// </summary>
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("ViewSize")]
        [GlobalizedDescription("Get/Set the viewsize of the active viewport(if exist) or " +
                               "the active layout(model or a layout) of the document.")]
        [TypeConverter(typeof(MiviTro.Geometry.DoubleLinearConverter))]
        [NeedRedraw]
        public double ViewSize
        {
            get
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    return ActiveLayOut.ActiveViewPort.ViewSize;
                return ActiveLayOut.ViewSize;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.ViewSize = value;
                else
                    ActiveLayOut.ViewSize = value;
            }
        }

        /// <summary>
        /// Gets or sets the output color palette.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("ColorPalette")]
        [GlobalizedDescription("Get/Set the output color palette.")]
        public vdRender.ColorDisplay ColorPalette
        {
            get
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    return ActiveLayOut.ActiveViewPort.ColorPalette;
                return ActiveLayOut.ColorPalette;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.ColorPalette = value;
                else
                    ActiveLayOut.ColorPalette = value;
            }
        }

        /// <summary>
        /// Represents the filter effect that will be applied after the rendering results.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("RenderingFilter")]
        [GlobalizedDescription("Represents the filter effect that will be applied after the rendering results.")]
        public vdRender.RenderingFilterFlag RenderingFilter
        {
            get
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    return ActiveLayOut.ActiveViewPort.RenderingFilter;
                return ActiveLayOut.RenderingFilter;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.RenderingFilter = value;
                else
                    ActiveLayOut.RenderingFilter = value;
            }
        }

        /// <summary>
        /// Gets or sets the color used for background..
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("Background")]
        [GlobalizedDescription("Get/Set the color used for background..")]
        public System.Drawing.Color Background
        {
            get
            {
                // A viewport or layout background is used only when its BkColorEx is not empty.
                // Otherwise the shared Palette.Background is returned.
                if (ActiveLayOut.ActiveViewPort != null)
                {
                    if (!vdRender.IsColorEmpty(ActiveLayOut.ActiveViewPort.BkColorEx))
                        return ActiveLayOut.ActiveViewPort.BkColorEx;
                }
                else
                {
                    if (!vdRender.IsColorEmpty(ActiveLayOut.BkColorEx))
                        return ActiveLayOut.BkColorEx;
                }
                return Palette.Background;
            }
            set
            {
                // The setter follows the getter's rule: it overwrites the local BkColorEx only
                // when that is already set. Example: with the layout's BkColorEx empty and no
                // viewport, assigning a color changes Palette.Background, which affects every
                // layout and viewport that also has no color of its own.
                if (ActiveLayOut.ActiveViewPort != null)
                {
                    if (!vdRender.IsColorEmpty(ActiveLayOut.ActiveViewPort.BkColorEx))
                    {
                        ActiveLayOut.ActiveViewPort.BkColorEx = value;
                        return;
                    }
                }
                else
                {
                    if (!vdRender.IsColorEmpty(ActiveLayOut.BkColorEx))
                    {
                        ActiveLayOut.BkColorEx = value;
                        return;
                    }
                }
                Palette.Background = value;
            }
        }

        /// <summary>
        /// Gets or sets the display color for edges of all faces.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("EdgeColor")]
        [GlobalizedDescription("Get/Set the display color for edges of all faces.")]
        public System.Drawing.Color EdgeColor
        {
            // Stored in GlobalRenderProperties and goes through the full check, event and history
            // sequence, unlike EdgeEffect and EdgePenWidth.
            get { return GlobalRenderProperties.EdgeColor; }
            set 
            {
                if (EdgeColor.Equals(value)) return;
                if (!RaiseOnBeforeModify("EdgeColor", value)) return;
                AddHistory("EdgeColor", value);
                GlobalRenderProperties.EdgeColor = value;
                RaiseOnAfterModify("EdgeColor");
            }
        }

        /// <summary>
        /// Gets or sets the effect that will be applied in execution time on selected or highlighted polyface edges.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("EdgeEffect")]
        [GlobalizedDescription("Controls the Edge display of polyfaces..")]
        public vdRenderGlobalProperties.EdgeEffectFlag EdgeEffect
        {
            get { return GlobalRenderProperties.EdgeEffect; }
            // A direct pass-through: no equality skip, modify events or history entry, so this
            // change is not recorded by AddHistory.
            set { GlobalRenderProperties.EdgeEffect = value; }
        }

        /// <summary>
        /// Specifies the pen width in inches of edges when renderMode is ShadeOn or Hide.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("EdgePenWidth")]
        [GlobalizedDescription("Specifies the pen width in inches of edges when renderMode is ShadeOn or Hide.")]
        public float EdgePenWidth
        {
            get { return GlobalRenderProperties.EdgePenWidth; }
            // Like EdgeEffect, written straight to GlobalRenderProperties with no events or
            // history.
            set { GlobalRenderProperties.EdgePenWidth = value; }
        }

        /// <summary>
        /// Gets or sets a boolean value representing if the edges of the 3dFace object will be shown.
        /// </summary>
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("ShowHidenEdges")]
        [GlobalizedDescription("Get/Set a boolean value representing if the edges of the 3dFace object will be shown.")]
        [MiviTro.Serialize.ScriptSerialize(false)]
        public bool ShowHidenEdges
        {
            // Backed by GlobalRenderProperties and follows the usual sequence of events and
            // history.
            get { return GlobalRenderProperties.ShowHidenEdges; }
            set 
            {
                if (ShowHidenEdges.Equals(value)) return;
                if (!RaiseOnBeforeModify("ShowHidenEdges", value)) return;
                AddHistory("ShowHidenEdges", value);
                GlobalRenderProperties.ShowHidenEdges = value;
                RaiseOnAfterModify("ShowHidenEdges");
            }
        }

        /// <summary>
        /// Gets or sets the active View's Center of the document.
        /// </summary>
        [NeedRedraw]
        [GlobalizedCategory("View")]
        [GlobalizedDisplayName("ViewCenter")]
        [GlobalizedDescription("Get/Set the coordinates of the center point of active viewport(if exist) " +
                               "or the active layout(model or a layout) in Display Coordinate System.")]
        public gPoint ViewCenter
        {
            get
            {
                // Reads and writes whichever of the viewport or layout is active at the time of
                // the call, so switching the active viewport changes which center this property
                // reports.
                if (ActiveLayOut.ActiveViewPort != null)
                    return ActiveLayOut.ActiveViewPort.ViewCenter;
                return ActiveLayOut.ViewCenter;
            }
            set
            {
                if (ActiveLayOut.ActiveViewPort != null)
                    ActiveLayOut.ActiveViewPort.ViewCenter = value;
                else
                    ActiveLayOut.ViewCenter = value;
            }
        }

        #endregion
    }
}
