namespace MiviTro.Actions
{
    using System;
    using System.Drawing;
    using System.Runtime.InteropServices;
    using MiviTro.Geometry;
    using MiviTro.Render;

    /// <summary>
    /// The render of the interactive actions of a layout. It shares the view, matrices and pens
    /// of the layout render and draws the rubber bands on the action bitmap (a copy of the
    /// drawing) and the screen items (grips, cursor) on the screen bitmap, so the drawing
    /// itself is never touched.
    /// </summary>
    [ComVisible(false)]
    public class ActionWrapperRender : WrapperRender
    {
        object mActionObject;
        bool mInActionDraw;
        bool mScreenMode;
        int mScreenItemsDraw;
        bool mScreenModeRefresh = true;
        double mSnapAngle;
        vdRender.VdConstSnapStyle mSnapStyle = vdRender.VdConstSnapStyle.Standard;
        vdRender.VdConstSnapIso mSnapIso = vdRender.VdConstSnapIso.IsoLEFT;
        Box mDrawEntitiesBox;

        public ActionWrapperRender(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }

        /// <summary>The action drawing now, or null.</summary>
        public object ActionObject { get { return mActionObject; } set { mActionObject = value; } }
        public double SnapAngle { get { return mSnapAngle; } set { mSnapAngle = value; } }
        public vdRender.VdConstSnapStyle SnapStyle { get { return mSnapStyle; } set { mSnapStyle = value; } }
        public vdRender.VdConstSnapIso SnapIso { get { return mSnapIso; } set { mSnapIso = value; } }
        /// <summary>How many times screen items were drawn since the screen bitmap was last cleared.</summary>
        public int ScreenItemsDraw { get { return mScreenItemsDraw; } }
        /// <summary>False while the layout paints, so screen painting does not copy to the control by itself.</summary>
        public bool ScreenModeRefresh { get { return mScreenModeRefresh; } set { mScreenModeRefresh = value; } }
        public override vdRender ActiveRender { get { return ControlRender == null ? (vdRender)this : ControlRender.ActiveRender; } }

        /// <summary>
        /// The action bitmap while an action draws, the screen bitmap in screen mode, else the
        /// graphics of the layout render.
        /// </summary>
        public override Graphics graphics
        {
            get
            {
                BitmapWrapper gc = GraphicsContext;
                if (gc != null && !gc.IsClear)
                {
                    if (mInActionDraw) return gc.ActionGraphics;
                    if (mScreenMode) return gc.ScreenGraphics;
                }
                return base.graphics;
            }
            set { base.graphics = value; }
        }
        public override Bitmap MemoryBitmap
        {
            get
            {
                BitmapWrapper gc = GraphicsContext;
                if (gc != null && !gc.IsClear)
                {
                    if (mInActionDraw) return gc.ActionBitmap;
                    if (mScreenMode) return gc.ScreenBitmap;
                }
                return base.MemoryBitmap;
            }
            set { base.MemoryBitmap = value; }
        }
        public override bool SetScreenMode(bool bScreen)
        {
            bool old = mScreenMode;
            mScreenMode = bScreen;
            return old;
        }
        /// <summary>Copies the drawing over the screen bitmap, removing the screen items.</summary>
        public override void ClearScreen()
        {
            BitmapWrapper gc = GraphicsContext;
            if (gc == null || gc.IsClear) return;
            vdRender.DrawImageUnscaled(gc.ScreenGraphics, gc.MemoryBitmap, 0, 0);
            mScreenItemsDraw = 0;
        }
        /// <summary>
        /// Starts drawing. Outside screen mode the action draws on a fresh copy of what the
        /// control shows (the screen bitmap when it holds screen items, else the drawing).
        /// </summary>
        public override void StartDraw(bool updateproperties)
        {
            if (Started) return;
            BitmapWrapper gc = GraphicsContext;
            if (!mScreenMode && gc != null && !gc.IsClear)
            {
                vdRender.DrawImageUnscaled(gc.ActionGraphics, mScreenItemsDraw > 0 ? gc.ScreenBitmap : gc.MemoryBitmap, 0, 0);
                mInActionDraw = true;
            }
            base.StartDraw(updateproperties);
            if (mScreenMode) mScreenItemsDraw++;
        }
        public override void EndDraw()
        {
            if (!Started) return;
            base.EndDraw();
            mInActionDraw = false;
        }
        /// <summary>Shows what the action drew (or the screen items) on the control.</summary>
        public override void Refresh()
        {
            BitmapWrapper gc = GraphicsContext;
            if (gc == null || gc.IsClear || gc.ControlGraphics == null) return;
            Bitmap bmp;
            if (mScreenMode)
            {
                if (!mScreenModeRefresh) return;
                bmp = gc.ScreenBitmap;
            }
            else
                bmp = gc.ActionBitmap;
            vdRender.DrawImageUnscaled(gc.ControlGraphics, bmp, OwnerGraphicsOffset.X, OwnerGraphicsOffset.Y);
        }
        /// <summary>
        /// Starts (or ends) drawing the moving figures inside the box. True when the caller is to
        /// prepare the render (sections, lights) for them.
        /// </summary>
        public bool SetDrawEntities(bool start, Box box, vdRender viewportRender)
        {
            if (start)
            {
                mDrawEntitiesBox = box == null ? null : new Box(box);
                return true;
            }
            mDrawEntitiesBox = null;
            return false;
        }
        public bool SetDrawEntities(bool start, Box box)
        {
            return SetDrawEntities(start, box, null);
        }
        bool mHideSolidRegions;
        bool mIsFinalized;
        /// <summary>While true the selection preview draws filled regions as outlines only.</summary>
        public bool HideSolidRegions { get { return mHideSolidRegions; } set { mHideSolidRegions = value; } }
        /// <summary>True once the render was destroyed for good.</summary>
        public bool IsFinalized { get { return mIsFinalized; } }
        public override void Destroy(bool bFinalized)
        {
            if (bFinalized) mIsFinalized = true;
            InitTimer(false);
        }
        /// <summary>Removes what the action drew from the control: the drawing (and its screen items) is shown again.</summary>
        public void Hide()
        {
            BitmapWrapper gc = GraphicsContext;
            if (gc == null || gc.IsClear || gc.ControlGraphics == null) return;
            vdRender.DrawImageUnscaled(gc.ControlGraphics, mScreenItemsDraw > 0 ? gc.ScreenBitmap : gc.MemoryBitmap, OwnerGraphicsOffset.X, OwnerGraphicsOffset.Y);
        }
        /// <summary>The box of the figures being moved, or null.</summary>
        public Box DrawEntitiesBox { get { return mDrawEntitiesBox; } }
    }
}
