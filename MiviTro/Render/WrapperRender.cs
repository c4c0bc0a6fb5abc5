/*
 * Puts a derived render in front of another vdRender, the control render. Nearly every overridden
 * property and method is forwarded to that control render, and when no control render is set the
 * wrapper falls back to its own vdRender base. Two gates decide where a call goes.
 * Graphics-surface members such as MemoryBitmap, graphics, the timer and the pen and highlight
 * stacks forward only while UseDifferentGraphics is false. View, matrix, colour and owner members
 * forward whenever ControlRender is non-null. Pixel queries forward to the control render's
 * ActiveRender instead, unless that is this wrapper. Because forwarded state lives in the control
 * render, the wrapper and the control render read and write the same values, and changing
 * ControlRender or UseDifferentGraphics redirects every later call.
 */
namespace MiviTro.Render
{
    using System;
    using System.Runtime.InteropServices;
    using System.Collections.Generic;
    using System.Drawing;
    using MiviTro.Actions;
    using MiviTro.Geometry;
    using MiviTro.Serialize;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdFigures;
    using MiviTro.WinMessages;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.Components;

    /// <summary>
    /// Keeps this abstract render out of COM type exposure. A derived class supplies the concrete
    /// render and inherits the forwarding below, which it can override further because the members
    /// stay virtual.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public abstract class WrapperRender : vdRender
    {
        /// <summary>
        /// The render that the forwarding members delegate to. It is set by the constructor and can
        /// be replaced or cleared later through ControlRender. While it is null, the wrapper
        /// answers every forwarded member from its own base state.
        /// </summary>
        private vdRender mControlRender;
        /// <summary>
        /// A plain bool field, so it starts false: by default the graphics-surface members share
        /// the control render's surface. Only that group of members reads this flag, and the rest
        /// forward regardless of it.
        /// </summary>
        private bool mUseDifferentGraphics;
        /// <summary>
        /// Stores OriginalRender without checks, so null is accepted and leaves the wrapper working
        /// on base state. The base vdRender constructor runs before this assignment. Any overridden
        /// member it calls therefore sees ControlRender as null and uses base state.
        /// </summary>
        public WrapperRender(vdRender OriginalRender)
        {
            this.mControlRender = OriginalRender;
        }
        /// <summary>
        /// Switches only the graphics-surface group between the control render and this object's
        /// base state. Example: with ControlRender set and this flag true, graphics returns
        /// base.graphics while Width still returns ControlRender.Width.
        /// </summary>
        public virtual bool UseDifferentGraphics
        {
            get { return this.mUseDifferentGraphics; }
            set { this.mUseDifferentGraphics = value; }
        }

        /// <summary>
        /// While the surface is shared, the wrapper hands out the control render's bitmap. A bitmap
        /// of its own can only be assigned after setting UseDifferentGraphics to true or clearing
        /// ControlRender.
        /// </summary>
        public override System.Drawing.Bitmap MemoryBitmap
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.MemoryBitmap;
                else
                    return base.MemoryBitmap;
            }
            // Throws instead of writing through, so the bitmap the control render draws to cannot
            // be replaced via the wrapper. Otherwise the value is stored on base.
            set
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    throw new Exception("Set not allowed.");
                else
                    base.MemoryBitmap = value;
            }
        }
        /// <summary>
        /// Same gate as MemoryBitmap. While sharing, drawing through the wrapper's graphics paints
        /// onto whatever Graphics the control render exposes.
        /// </summary>
        public override System.Drawing.Graphics graphics
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.graphics;
                else
                    return base.graphics;
            }

            // Throws while sharing, matching the MemoryBitmap setter. A separate Graphics can be
            // set only once UseDifferentGraphics is true or no control render exists.
            set
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    throw new Exception("Set not allowed.");
                else
                    base.graphics = value;
            }
        }
        /// <summary>
        /// While surfaces are shared, starting or stopping the timer acts on the control render, so
        /// one timer serves both. Otherwise the base timer of this object is used.
        /// </summary>
        public override void InitTimer(bool bEnable)
        {
            if (!this.UseDifferentGraphics && this.ControlRender != null)
                this.ControlRender.InitTimer(bEnable);
            else
                base.InitTimer(bEnable);
        }
        /// <summary>
        /// Tests the timer on whichever object the gates select at call time. If
        /// UseDifferentGraphics changes between InitTimer and this call, a different timer is
        /// tested than the one that was started.
        /// </summary>
        public override void TestTimerEvent()
        {
            if (!this.UseDifferentGraphics && this.ControlRender != null)
                this.ControlRender.TestTimerEvent();
            else
                base.TestTimerEvent();
        }
        /// <summary>
        /// Unlike MemoryBitmap and graphics, both accessors forward. Assigning a callback here
        /// while sharing replaces the control render's callback.
        /// </summary>
        public override MessageManager.BreakMessageMethod BreakOnMessage
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.BreakOnMessage;
                else
                    return base.BreakOnMessage;
            }
            set
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    this.ControlRender.BreakOnMessage = value;
                else
                    base.BreakOnMessage = value;
            }
        }
        /// <summary>
        /// Shared with the control render under the surface gate. A draw status set on either side
        /// while sharing is visible from the other.
        /// </summary>
        public override vdRender.DrawStatus StatusDraw
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.StatusDraw;
                else
                    return base.StatusDraw;
            }
            // Writes to the control render while sharing, so a status set here also affects
            // drawing that the control render does on its own.
            set
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    this.ControlRender.StatusDraw = value;
                else
                    base.StatusDraw = value;
            }
        }
        /// <summary>
        /// Same gate as StatusDraw. A display mode written here while sharing lands on the control
        /// render.
        /// </summary>
        public override vdRender.DisplayMode Display
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.Display;
                else
                    return base.Display;
            }
            set
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    this.ControlRender.Display = value;
                else
                    base.Display = value;
            }
        }

        /// <summary>
        /// Read-only. While sharing, pushes and pops through the returned stack act on the stack
        /// the control render exposes. Otherwise they act on this object's base stack.
        /// </summary>
        public override System.Collections.Generic.Stack<HighLightFilter> highLightFilterStack
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.highLightFilterStack;
                else
                    return base.highLightFilterStack;
            }
        }
        /// <summary>
        /// Reports the control render's current pen while sharing. This pairs with PenStyleStack
        /// below, so the pen in effect and its stack come from the same object.
        /// </summary>
        public override vdGdiPenStyle PenStyle
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.PenStyle;
                else
                    return base.PenStyle;
            }
        }
        /// <summary>
        /// Returned under the same gate as PenStyle. Pushing a pen through it while sharing changes
        /// the pen the control render draws with.
        /// </summary>
        public override System.Collections.Generic.Stack<vdGdiPenStyle> PenStyleStack
        {
            get
            {
                if (!this.UseDifferentGraphics && this.ControlRender != null)
                    return this.ControlRender.PenStyleStack;
                else
                    return base.PenStyleStack;
            }
        }
        /// <summary>
        /// From here on, members ignore UseDifferentGraphics and forward whenever ControlRender is
        /// non-null. The figure stack is therefore shared even when the wrapper draws on its own
        /// graphics.
        /// </summary>
        public override System.Collections.Generic.Stack<object> DrawFigureList
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.DrawFigureList;
                else
                    return base.DrawFigureList;
            }
        }
        /// <summary>
        /// Internal, and forwarded whenever a control render exists. Flags set through the wrapper
        /// are stored on the control render and not on base.
        /// </summary>
        internal override SenderFlagEnum SenderFlag
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.SenderFlag;
                else
                    return base.SenderFlag;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.SenderFlag = value;
                else
                    base.SenderFlag = value;
            }
        }
        /// <summary>
        /// The pen style table is the control render's whenever one is set, even with separate
        /// graphics. Colours therefore resolve the same on both sides.
        /// </summary>
        public override vdGdiPenStyles Palette
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.Palette;
                else
                    return base.Palette;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.Palette = value;
                else
                    base.Palette = value;
            }
        }
        /// <summary>
        /// The public setter lets callers retarget or detach the wrapper after construction. It
        /// only swaps the reference, so no state moves between the old and new control render.
        /// Setting null makes every checking member fall back to base values, which may differ from
        /// what was read before.
        /// </summary>
        public vdRender ControlRender { get { return this.mControlRender; } set { this.mControlRender = value; } }
        /// <summary>
        /// Owner reads and writes go to the control render when one is set. Base keeps its own
        /// owner only while ControlRender is null.
        /// </summary>
        public override object OwnerObject
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.OwnerObject;
                else
                    return base.OwnerObject;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.OwnerObject = value;
                else
                    base.OwnerObject = value;
            }
        }
        /// <summary>
        /// Forwarded with the owner-level members, so action flags set through the wrapper change
        /// the control render's behaviour too.
        /// </summary>
        public override vdRenderGlobalProperties.ActionFlags ActionProperties
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ActionProperties;
                else
                    return base.ActionProperties;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ActionProperties = value;
                else
                    base.ActionProperties = value;
            }
        }
        /// <summary>
        /// Returns the control render's result. With a control render set, the owner is forced onto
        /// that render, not onto this object's base.
        /// </summary>
        public override object ForceSetOwnerObject(object owner)
        {
            if (this.ControlRender != null)
                return this.ControlRender.ForceSetOwnerObject(owner);
            else
                return base.ForceSetOwnerObject(owner);
        }
        /// <summary>
        /// The printer object is the control render's whenever one is set. Assigning it through the
        /// wrapper changes it for the control render.
        /// </summary>
        public override object PrinterObject
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.PrinterObject;
                else
                    return base.PrinterObject;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.PrinterObject = value;
                else
                    base.PrinterObject = value;
            }
        }
        /// <summary>
        /// Forwarded both ways, so toggling the UCS axis through the wrapper also toggles it for
        /// the control render.
        /// </summary>
        public override bool ShowUCSAxis
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ShowUCSAxis;
                else
                    return base.ShowUCSAxis;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ShowUCSAxis = value;
                else
                    base.ShowUCSAxis = value;
            }
        }
        /// <summary>
        /// The whole global properties object is read from and replaced on the control render. A
        /// new value assigned here is seen by both renders.
        /// </summary>
        public override vdRenderGlobalProperties GlobalProperties
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.GlobalProperties;
                else
                    return base.GlobalProperties;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.GlobalProperties = value;
                else
                    base.GlobalProperties = value;
            }
        }
        /// <summary>
        /// Forwards even when UseDifferentGraphics is true. With a separate Graphics, the wrapper
        /// still reports and replaces the control render's graphics context.
        /// </summary>
        public override BitmapWrapper GraphicsContext
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.GraphicsContext;
                else
                    return base.GraphicsContext;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.GraphicsContext = value;
                else
                    base.GraphicsContext = value;
            }
        }
        /// <summary>
        /// Colour display mode is shared through the control render whenever one is set.
        /// </summary>
        public override vdRender.ColorDisplay ColorPalette
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ColorPalette;
                else
                    return base.ColorPalette;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ColorPalette = value;
                else
                    base.ColorPalette = value;
            }
        }
        /// <summary>
        /// Forwarded both ways, so a filter set through the wrapper also filters what the control
        /// render draws.
        /// </summary>
        public override vdRender.RenderingFilterFlag RenderingFilter
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.RenderingFilter;
                else
                    return base.RenderingFilter;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.RenderingFilter = value;
                else
                    base.RenderingFilter = value;
            }
        }
        /// <summary>
        /// Read-only and returns the control render's stack when one is set. Pushes made through it
        /// change the fade values that the control render reports.
        /// </summary>
        public override System.Collections.Generic.Stack<byte> FadeEffectStack
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.FadeEffectStack;
                else
                    return base.FadeEffectStack;
            }
        }
        /// <summary>
        /// Read-only. Reports the control render's current fade value whenever one is set.
        /// </summary>
        public override byte FadeEffect
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.FadeEffect;
                else
                    return base.FadeEffect;
            }
        }
        /// <summary>
        /// Hidden-edge display is shared with the control render both ways.
        /// </summary>
        public override bool ShowHidenEdges
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ShowHidenEdges;
                else
                    return base.ShowHidenEdges;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ShowHidenEdges = value;
                else
                    base.ShowHidenEdges = value;
            }
        }
        /// <summary>
        /// Edge colour is read from and written to the control render when one is set.
        /// </summary>
        public override System.Drawing.Color EdgeColor
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.EdgeColor;
                else
                    return base.EdgeColor;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.EdgeColor = value;
                else
                    base.EdgeColor = value;
            }
        }
        /// <summary>
        /// Camera values in this and the next two members are forwarded both ways, so perspective
        /// set through the wrapper changes the control render's view.
        /// </summary>
        public override double LensAngle
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.LensAngle;
                else
                    return base.LensAngle;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.LensAngle = value;
                else
                    base.LensAngle = value;
            }
        }
        /// <summary>
        /// Forwarded both ways like LensAngle, so a focal length set through the wrapper is the
        /// control render's.
        /// </summary>
        public override double FocalLength
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.FocalLength;
                else
                    return base.FocalLength;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.FocalLength = value;
                else
                    base.FocalLength = value;
            }
        }
        /// <summary>
        /// Perspective mode is taken from and stored on the control render when one is set.
        /// </summary>
        public override vdRender.VdConstPerspectiveMod PerspectiveMod
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.PerspectiveMod;
                else
                    return base.PerspectiveMod;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.PerspectiveMod = value;
                else
                    base.PerspectiveMod = value;
            }
        }
        /// <summary>
        /// The getter forwards, but the setter below refuses any write while a control render
        /// exists.
        /// </summary>
        public override global::System.Drawing.Point OwnerGraphicsOffset
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.OwnerGraphicsOffset;
                else
                    return base.OwnerGraphicsOffset;
            }
            // Throws whenever ControlRender is non-null, even with UseDifferentGraphics true. Only
            // a wrapper without a control render can store its own offset.
            set
            {
                if (this.ControlRender != null)
                    throw new Exception("Set not allowed.");
                else
                    base.OwnerGraphicsOffset = value;
            }
        }
        /// <summary>
        /// The viewport origin in this member and the next two is the control render's. Resizing
        /// through the wrapper resizes the control render.
        /// </summary>
        public override Point UpperLeft
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.UpperLeft;
                else
                    return base.UpperLeft;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.UpperLeft = value;
                else
                    base.UpperLeft = value;
            }
        }
        /// <summary>
        /// A width written here while a control render exists changes the control render's
        /// viewport, not this object's base width.
        /// </summary>
        public override int Width
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.Width;
                else
                    return base.Width;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.Width = value;
                else
                    base.Width = value;
            }
        }
        /// <summary>
        /// Forwarded like Width, so both dimensions always come from the same object.
        /// </summary>
        public override int Height
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.Height;
                else
                    return base.Height;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.Height = value;
                else
                    base.Height = value;
            }
        }
        /// <summary>
        /// Viewport scale values here and in the next two members are forwarded both ways with the
        /// viewport geometry.
        /// </summary>
        public override double VportScale
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.VportScale;
                else
                    return base.VportScale;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.VportScale = value;
                else
                    base.VportScale = value;
            }
        }
        /// <summary>
        /// Forwarded like VportScale, so the scale and its multiplier are always read from the same
        /// object.
        /// </summary>
        public override double VportScaleMultiplier
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.VportScaleMultiplier;
                else
                    return base.VportScaleMultiplier;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.VportScaleMultiplier = value;
                else
                    base.VportScaleMultiplier = value;
            }
        }
        /// <summary>
        /// The linetype scaling choice for the viewport is shared with the control render.
        /// </summary>
        public override vdRender.ViewportLTScaleFlag ViewportLTScale
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ViewportLTScale;
                else
                    return base.ViewportLTScale;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ViewportLTScale = value;
                else
                    base.ViewportLTScale = value;
            }
        }
        /// <summary>
        /// Read-only. Returns the control render's value whenever one is set, alongside ViewSize
        /// below.
        /// </summary>
        public override double Pure_ViewSize
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.Pure_ViewSize;
                else
                    return base.Pure_ViewSize;
            }
        }
        /// <summary>
        /// The view size is forwarded both ways. Zooming through the wrapper zooms the control
        /// render's view.
        /// </summary>
        public override double ViewSize
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ViewSize;
                else
                    return base.ViewSize;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ViewSize = value;
                else
                    base.ViewSize = value;
            }
        }
        /// <summary>
        /// Forwarded both ways with ViewSize. Panning through the wrapper moves the control
        /// render's view centre.
        /// </summary>
        public override MiviTro.Geometry.gPoint ViewCenter
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ViewCenter;
                else
                    return base.ViewCenter;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ViewCenter = value;
                else
                    base.ViewCenter = value;
            }
        }
        /// <summary>
        /// Background colour, gradient colour and gradient angle in the next three members are all
        /// the control render's when one is set.
        /// </summary>
        public override Color BkColor
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.BkColor;
                else
                    return base.BkColor;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.BkColor = value;
                else
                    base.BkColor = value;
            }
        }
        /// <summary>
        /// Forwarded like BkColor, so the background gradient colour stays consistent with it.
        /// </summary>
        public override Color BkGradientColor
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.BkGradientColor;
                else
                    return base.BkGradientColor;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.BkGradientColor = value;
                else
                    base.BkGradientColor = value;
            }
        }
        /// <summary>
        /// Forwarded both ways like the other background members.
        /// </summary>
        public override double BkGradientAngle
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.BkGradientAngle;
                else
                    return base.BkGradientAngle;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.BkGradientAngle = value;
                else
                    base.BkGradientAngle = value;
            }
        }
        /// <summary>
        /// The render mode is forwarded both ways. Changing it through the wrapper changes how the
        /// control render draws.
        /// </summary>
        public override vdRender.Mode RenderMode
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.RenderMode;
                else
                    return base.RenderMode;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.RenderMode = value;
                else
                    base.RenderMode = value;
            }
        }
        /// <summary>
        /// Curve resolution is shared, so curves are divided the same way on both sides.
        /// </summary>
        public override int CurveResolution
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.CurveResolution;
                else
                    return base.CurveResolution;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.CurveResolution = value;
                else
                    base.CurveResolution = value;
            }
        }
        /// <summary>
        /// The getter forwards, but writes are handled differently from the throwing setters.
        /// </summary>
        public override MiviTro.Geometry.Box DrawingExtents
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.DrawingExtents;
                else
                    return base.DrawingExtents;
            }
            // While a control render exists, the assigned value is silently ignored: there is no
            // exception and nothing is stored. It goes to base only when ControlRender is null.
            set
            {
                if (this.ControlRender != null)
                    return;
                else
                    base.DrawingExtents = value;
            }
        }
        /// <summary>
        /// Reports the control render's layout render whenever one is set.
        /// </summary>
        public override vdRender LayoutRender
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.LayoutRender;
                else
                    return base.LayoutRender;
            }
            // Throws whenever ControlRender is non-null, like OwnerGraphicsOffset, so the layout
            // render can only be assigned on a wrapper without one.
            set
            {
                if (this.ControlRender != null)
                    throw new Exception("Set not allowed.");
                else
                    base.LayoutRender = value;
            }
        }

        /// <summary>
        /// The invalidated rectangle is shared, so regions marked through the wrapper are the
        /// control render's regions.
        /// </summary>
        public override global::System.Drawing.Rectangle IvalidateRect
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.IvalidateRect;
                else
                    return base.IvalidateRect;
            }
            // Writes through the mControlRender field instead of the property. ControlRender
            // returns that same field, so both name the same object.
            set
            {
                if (this.ControlRender != null)
                    this.mControlRender.IvalidateRect = value;
                else
                    base.IvalidateRect = value;
            }
        }
        /// <summary>
        /// Pixel size comes from the control render when one is set.
        /// </summary>
        public override double PixelSize
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.PixelSize;
                else
                    return base.PixelSize;
            }
            // Internal, so only code in this assembly can set it. The value lands on the control
            // render when one exists.
            internal set
            {
                if (this.ControlRender != null)
                    this.ControlRender.PixelSize = value;
                else
                    base.PixelSize = value;
            }
        }
        /// <summary>
        /// Read-only clip data in this and the following view and projection members always comes
        /// from one object, the control render, when it is set.
        /// </summary>
        public override ClipLineObj ClipBounds
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ClipBounds;
                else
                    return base.ClipBounds;
            }
        }
        /// <summary>
        /// Read-only. Returns the control render's maxDepth whenever one is set.
        /// </summary>
        public override double maxDepth
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.maxDepth;
                else
                    return base.maxDepth;
            }
        }
        /// <summary>
        /// The projection matrix and the matrices below are read-only here. Mapping points through
        /// the wrapper uses the control render's transforms.
        /// </summary>
        public override MiviTro.Geometry.Matrix ProjectionMatrix
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ProjectionMatrix;
                else
                    return base.ProjectionMatrix;
            }
        }
        /// <summary>
        /// Paired with Pixel2ViewMatrix below. Both come from the same render under the same null
        /// test.
        /// </summary>
        public override MiviTro.Geometry.Matrix View2PixelMatrix
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.View2PixelMatrix;
                else
                    return base.View2PixelMatrix;
            }
        }
        /// <summary>
        /// Read-only. Taken from the control render when one is set, like View2PixelMatrix.
        /// </summary>
        public override MiviTro.Geometry.Matrix Pixel2ViewMatrix
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.Pixel2ViewMatrix;
                else
                    return base.Pixel2ViewMatrix;
            }
        }
        /// <summary>
        /// Paired with StartedViewToWorldMatrix below. Both are taken from the control render when
        /// one is set.
        /// </summary>
        public override MiviTro.Geometry.Matrix StartedWorldToViewMatrix
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.StartedWorldToViewMatrix;
                else
                    return base.StartedWorldToViewMatrix;
            }
        }
        /// <summary>
        /// Read-only. Taken from the control render when one is set, like StartedWorldToViewMatrix.
        /// </summary>
        public override MiviTro.Geometry.Matrix StartedViewToWorldMatrix
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.StartedViewToWorldMatrix;
                else
                    return base.StartedViewToWorldMatrix;
            }
        }
        /// <summary>
        /// The current matrix is read from and assigned to the control render. Transforms set
        /// through the wrapper affect the control render's drawing.
        /// </summary>
        public override MiviTro.Geometry.Matrix CurrentMatrix
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.CurrentMatrix;
                else
                    return base.CurrentMatrix;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.CurrentMatrix = value;
                else
                    base.CurrentMatrix = value;
            }
        }
        /// <summary>
        /// Read-only. Taken from the control render when one is set.
        /// </summary>
        public override double TwistAngle
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.TwistAngle;
                else
                    return base.TwistAngle;
            }
        }
        /// <summary>
        /// Internal and read-only. Pushes and pops through the returned stack act on the control
        /// render's matrix stack when one is set.
        /// </summary>
        internal override System.Collections.Generic.Stack<RenderMatrixProps> MatrixStack
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.MatrixStack;
                else
                    return base.MatrixStack;
            }
        }

        /// <summary>
        /// Read-only. Returns the control render's clipping region whenever one is set.
        /// </summary>
        public override ClipRegion ClippingRegion
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ClippingRegion;
                else
                    return base.ClippingRegion;
            }
        }

        /// <summary>
        /// Reports the control render's window handle when one is set, even if the wrapper uses
        /// separate graphics.
        /// </summary>
        public override IntPtr WindowControlHandle
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.WindowControlHandle;
                else
                    return base.WindowControlHandle;
            }
        }
        /// <summary>
        /// Routes to the control render's ActiveRender, not the control render itself. The object
        /// casts force a reference comparison. If the active render is this wrapper, it uses base
        /// instead of calling itself endlessly. Example: wrapper W with control C and
        /// C.ActiveRender == W goes to base, and with C.ActiveRender == C it goes to C. doDraw is
        /// passed by ref, so a status change made by the active render reaches the caller.
        /// </summary>
        public override MiviTro.Geometry.gPoint GetNearestDepthAtPixel(System.Drawing.Point _Pt, int picksize, bool BreakOnMessage, ref DrawStatus doDraw)
        {
            if (this.mControlRender != null && mControlRender.ActiveRender != null && (object)mControlRender.ActiveRender != (object)this)
                return mControlRender.ActiveRender.GetNearestDepthAtPixel(_Pt, picksize, BreakOnMessage, ref doDraw);
            else
                return base.GetNearestDepthAtPixel(_Pt, picksize, BreakOnMessage, ref doDraw);
        }
        /// <summary>
        /// Uses the same ActiveRender routing as GetNearestDepthAtPixel. UseDifferentGraphics is
        /// not consulted, and a null ActiveRender falls back to base.
        /// </summary>
        public override uint GetIdAtPixel(int x, int y)
        {
            if (this.mControlRender != null && mControlRender.ActiveRender != null && (object)mControlRender.ActiveRender != (object)this)
                return mControlRender.ActiveRender.GetIdAtPixel(x,y);
            else
                return base.GetIdAtPixel(x,y );
        }
        /// <summary>
        /// Uses the same ActiveRender routing and self-check as GetIdAtPixel, so depth and id
        /// lookups for a pixel go to the same render.
        /// </summary>
        public override double GetDepthAtPixel(int x, int y)
        {
            if (this.mControlRender != null && mControlRender.ActiveRender != null && (object)mControlRender.ActiveRender != (object)this)
                return mControlRender.ActiveRender.GetDepthAtPixel(x, y);
            else
                return base.GetDepthAtPixel(x, y);
        }
        /// <summary>
        /// Unprojects on the same render the other pixel queries use, so a depth read at a pixel
        /// and its unprojection agree.
        /// </summary>
        public override MiviTro.Geometry.gPoint UnprojectPixel2View(MiviTro.Geometry.gPoint pt)
        {
            if (this.mControlRender != null && mControlRender.ActiveRender != null && (object)mControlRender.ActiveRender != (object)this)
                return mControlRender.ActiveRender.UnprojectPixel2View(pt);
            else
                return base.UnprojectPixel2View(pt);
        }

        /// <summary>
        /// The extended element flags are forwarded both ways whenever a control render is set.
        /// </summary>
        public override FLAG_ELEMENT_EX ElementFlagEx
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.ElementFlagEx;
                else
                    return base.ElementFlagEx;
            }
            set
            {
                if (this.ControlRender != null)
                    this.ControlRender.ElementFlagEx = value;
                else
                    base.ElementFlagEx = value;
            }
        }
        /// <summary>
        /// Read-only. Returns the control render's print preview scale whenever one is set.
        /// </summary>
        public override double PrintPreviewScaleOverAll
        {
            get
            {
                if (this.ControlRender != null)
                    return this.ControlRender.PrintPreviewScaleOverAll;
                else
                    return base.PrintPreviewScaleOverAll;
            }
        }
    }
}
