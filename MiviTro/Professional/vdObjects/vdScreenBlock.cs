/*
 * Renders a block's entities into a small off-screen render and pastes the result into a rectangle
 * of a host view, such as a corner or the pixel of the user origin. It also acts as an action so
 * that it can take mouse input. getViewRect places the rectangle and builds the view and user
 * matrices, and getViewSize fits a camera around the entities. Draw then does one of two things:
 * it paints the off-screen bitmap, makes its background transparent and draws it onto the host
 * graphics, or, given a hit point, runs a selection pass that returns the picked objects. Setting
 * Block starts the action and clearing it ends it. Dispose releases the off-screen render, its
 * bitmap and its graphics.
 */
using System;
using System.Resources;
using System.Runtime.InteropServices;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// COM-visible with IvdScreenBlock as its default interface; IsOwnGlContext always reports true
    /// for IUseOwnGLContext.
    /// </summary>
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdScreenBlock))]
    [GuidAttribute("83BAE31A-D738-4c39-AFA8-47964567FAB8")]
    public class vdScreenBlock : BaseAction, IvdScreenBlock, MiviTro.Render.IUseOwnGLContext
    {
        #region Local Variables

        /// <summary>
        /// Pixel position of the rectangle's upper-left corner, read only when Location is Fixed.
        /// </summary>
        int mLeft;
        int mTop;
        vdBlock mBlock;
        /// <summary>
        /// Off-screen render created lazily by UpdateAxisRender on the first Draw; until then
        /// Render returns null, so IsActionValid and Invalidate do nothing.
        /// </summary>
        internal MultiRender axisRender = null;
        vdRender.VdConstPerspectiveMod mPerspectiveMod;


        #endregion

        #region Constructors
        /// <summary>
        /// Placement of the rectangle inside the host render area; Fixed uses Left and Top, and
        /// FollowAxisOrigin centres the rectangle on the pixel of the user-coordinate origin.
        /// </summary>
        [ComVisible(true)]
        public enum LocationFlag { LeftTop = 0, RightTop = 1, LeftBottom = 2, RightBottom = 3, Center = 4, Fixed = 5, FollowAxisOrigin = 6 };
        /// <summary>
        /// Frame the entities are drawn in: WorldCS leaves user2world as identity, UserCS takes the
        /// view's UCS axes without its origin, and ViewCS undoes the view rotation so the entities
        /// keep their screen orientation.
        /// </summary>
        [ComVisible(true)]
        public enum TranformationFlag { WorldCS = 0, UserCS = 1, ViewCS = 2 };
        public vdScreenBlock()
            : base()
        {
        }
        #endregion

        #region Properties

        #region IvdScreenBlock Interface members

        /// <summary>
        /// Size in pixels of both the on-screen rectangle and the off-screen bitmap; if the host
        /// render is narrower or shorter than this, getViewRect returns empty and nothing is drawn.
        /// </summary>
        int mWidth = 200;
        public virtual int Width
        {
            get { return mWidth; }
            set { mWidth = value; }
        }
        int mHeight = 200;
        public virtual int Height
        {
            get { return mHeight; }
            set { mHeight = value; }
        }
        public virtual int Left
        {
            get { return mLeft; }
            set { mLeft = value; }
        }
        public virtual int Top
        {
            get { return mTop; }
            set { mTop = value; }
        }
        /// <summary>
        /// A non-null block is stored before Start runs; clearing calls End while the old block is
        /// still set.
        /// </summary>
        public virtual vdBlock Block
        {
            get { return mBlock; }
            set
            {
                if (value != null)
                {
                    mBlock = value;
                    Start();
                }
                else
                {
                    End();
                    mBlock = value;
                }
            }
        }
        LocationFlag mLocation = LocationFlag.RightTop;
        public virtual LocationFlag Location
        {
            get { return mLocation; }
            set { mLocation = value; }
        }
        TranformationFlag mTranformation = TranformationFlag.UserCS;
        public virtual TranformationFlag Tranformation
        {
            get { return mTranformation; }
            set { mTranformation = value; }
        }
        vdRender.Mode mRendermode = vdRender.Mode.Shade;
        public virtual vdRender.Mode Rendermode
        {
            get { return mRendermode; }
            set { mRendermode = value; }
        }
        public bool IsOwnGlContext { get { return true; } }
        /// <summary>
        /// 255 draws opaque and 0 makes Draw return without drawing; picking, action rendering and
        /// a running dynamic rotation all force 255.
        /// </summary>
        byte mAlphaBlending = 255;
        public virtual byte AlphaBlending
        {
            get { return mAlphaBlending; }
            set { mAlphaBlending = value; }
        }

        bool mVisible = true;
        public bool Visible
        {
            get { return mVisible; }
            set { mVisible = value; }
        }
        bool mUseAction = false;
        /// <summary>
        /// Reads true only while an owner is set, whatever was assigned.
        /// </summary>
        internal bool UseAction
        {
            get { return OwnerObject != null && mUseAction; }
            set
            {
                mUseAction = value;
            }
        }

        internal vdRender.VdConstPerspectiveMod PerspectiveMod
        {
            get { return mPerspectiveMod; }
            set { mPerspectiveMod = value; }
        }
        /// <summary>
        /// Lens angle and focal length feed both the camera fit in getViewSize and the off-screen
        /// render's settings.
        /// </summary>
        double mLensAngle = 30;
        internal double LensAngle
        {
            get { return mLensAngle; }
            set { mLensAngle = value; }
        }
        double mFocalLength = 5e-2;
        internal double FocalLength
        {
            get { return mFocalLength; }
            set { mFocalLength = value; }
        }
        #endregion

        /// <summary>
        /// Uses the owner directly when it is a rendering view; for a document owner, it uses the
        /// owner of the document's active render.
        /// </summary>
        internal MiviTro.Professional.vdPrimaries.IvdRenderingView Renderview
        {
            get 
            {
                if (this.OwnerObject is MiviTro.Professional.vdPrimaries.IvdRenderingView) return this.OwnerObject as MiviTro.Professional.vdPrimaries.IvdRenderingView;
                if (this.OwnerObject is vdDocument) return (this.OwnerObject as vdDocument).ActiveRender.OwnerObject as MiviTro.Professional.vdPrimaries.IvdRenderingView;
                return null;
            }
        }

        /// <summary>
        /// Prefers the document of the rendering view when that view is a vdBaseObject, and falls
        /// back to the block's document.
        /// </summary>
        internal vdDocument Document
        {
            get 
            {
                 vdDocument doc=null;
                if (Renderview != null && Renderview is vdBaseObject)
                {
                    doc = ((vdBaseObject)Renderview).Document;
                }
                if (doc == null && Block != null) doc = Block.Document;
                return doc;
            }
        }

        object mOwner;
        /// <summary>
        /// Once an owner is set, a different non-null owner is ignored; it must be cleared with
        /// null before it can be replaced.
        /// </summary>
        internal virtual object OwnerObject
        {
            get { return mOwner; }
            set
            {
                if (value != null && this.OwnerObject != null) return;
                mOwner = value;
            }
        }
        #endregion

        #region Methods

        #region Private Methods

        /// <summary>
        /// Creates the off-screen render once and reallocates its bitmap and graphics only when
        /// Width or Height changed or no bitmap exists.
        /// </summary>
        private void UpdateAxisRender()
        {
            if (axisRender == null)
            {
                axisRender = new MultiRender();
                axisRender.OwnerObject = this;
            }
            if (axisRender.Width != Width || axisRender.Height != Height || axisRender.MemoryBitmap == null)
            {
                axisRender.Width = Width;
                axisRender.Height = Height;
                axisRender.MemoryBitmap = new Bitmap(Width, Height, BitmapWrapper.DefaultPixelFormat);
                axisRender.graphics = Graphics.FromImage(axisRender.MemoryBitmap);
            }
        }
        #endregion

        #region IvdScreenBlock Interface members
        public bool HitTest(vdDocument doc, System.Drawing.Point pt)
        {
            return HitTestEx2(doc,pt) != null;
        }

        /// <summary>
        /// Returns the outer object of the first picked entry as a figure, or null when nothing was
        /// hit.
        /// </summary>
        public vdFigure HitTestEx(vdDocument doc, System.Drawing.Point pt)
        {
            RenderSelect.RenterSelectObjectArray arr = HitTestEx2(doc, pt);
            if (arr == null) return null;
            return arr[0].Outer() as vdFigure;
        }
        #endregion
        /// <summary>
        /// Point.Empty signals a normal paint rather than a pick pass.
        /// </summary>
        public void Draw(vdRender render)
        {
            RenderSelect.RenterSelectObjectArray selectonjects = null;
            this.Draw(render, System.Drawing.Point.Empty, out selectonjects);
        }

        /// <summary>
        /// False when hidden, when the block is missing or empty, when the view is a paper-space
        /// layout or an inactive viewport, or when getViewRect yields no rectangle.
        /// </summary>
        internal virtual bool IsBlockVisible()
        {
            if (!this.Visible) return false;
            if (Block == null || this.Block.Entities.Count == 0) return false;

            if (Renderview != null)
            {
                if (Renderview is vdPrimaries.vdLayout && !(Renderview as vdPrimaries.vdLayout).IsModel) return false;
                if (Renderview is vdFigures.vdViewport && !(Renderview as vdFigures.vdViewport).IsActiveEx(true)) return false;

                Matrix world2view = null, user2world = null;
                Rectangle bounds = this.getViewRect(Renderview, out world2view, out user2world);
                if (bounds.IsEmpty) return false;
            }

            return true;
        }
        
        /// <summary>
        /// Active only with an owner, an existing action render, and the mouse inside that render.
        /// </summary>
        internal bool IsActionValid()
        {
            return this.UseAction && this.Render != null && this.Render.ContainsMouse();
        }

        /// <summary>
        /// Takes over as the active action, deactivating the current one, while the mouse is over
        /// the block; otherwise it deactivates itself and keeps the current action.
        /// </summary>
        internal virtual BaseAction SetLayoutAction(vdPrimaries.vdLayout layout, BaseAction activeAction, vdPrimaries.vdLayout.MessageType msgType, EventArgs args)
        {
            if (!IsActionValid())
            {
                this.DeActivated();
                return activeAction;
            }
            activeAction.DeActivated();
            return this;
        }
        #endregion

        #region BaseAction
        public override ActionWrapperRender Render { get { if (axisRender == null) return null; return axisRender.ActionRender; } }

        /// <summary>
        /// Draws the block into its own action render.
        /// </summary>
        protected override void PureDraw()
        {
            this.Draw(this.Render as MiviTro.Render.vdRender);
        }

        /// <summary>
        /// Invalidates the host area under the rectangle, grown by 2 pixels on each side as a
        /// margin.
        /// </summary>
        internal virtual void Invalidate()
        {
            if (!IsBlockVisible()) return;
            if (this.Render == null) return;
            if (Renderview == null) return;

            Matrix world2view = null, user2world = null;
            Rectangle bounds = this.getViewRect(Renderview, out world2view, out user2world);
            if (bounds.IsEmpty) return;

            bounds.Inflate(2, 2);
            this.Render.GraphicsContext.Invalidate(bounds);
        }
        #endregion
        #region MultiRender
        /// <summary>
        /// Runs Draw as a pick pass at pt and returns the picked objects, or null. With a rendering
        /// view, the pick happens only when that view's render is the document's active render.
        /// </summary>
        public RenderSelect.RenterSelectObjectArray HitTestEx2(vdDocument doc, System.Drawing.Point pt)
        {
            if (!IsBlockVisible()) return null;
            RenderSelect.RenterSelectObjectArray selTable = null;

            if (doc == null) doc = this.Document;
            vdRender render = null;
            if (Renderview != null)
            {
                render = Renderview.Render;
                if (render != doc.ActiveRender) return null;
            }
            else if (doc != null)
            {
                render = doc.ActiveRender;
            }
            if (render == null) return null;

            this.Draw(render, pt, out selTable);
            if (selTable == null || selTable.Count == 0) return null;
            return selTable;
        }

        /// <summary>
        /// Computes the on-screen rectangle and two matrices: world2view from the view's z angle
        /// and z direction, and user2world chosen by Tranformation. The rectangle is placed by
        /// Location and then shifted back inside the host area.
        /// </summary>
        internal Rectangle getViewRect(IvdRenderingView renderview, out Matrix world2view, out Matrix user2world)
        {
            world2view = null;
            user2world = null;
            if (renderview == null) return Rectangle.Empty;
            if (renderview.Render.Width < this.Width || renderview.Render.Height < this.Height) return Rectangle.Empty;

            world2view = new Matrix();
            MatrixProperties mxp = renderview.Render.CurrentMatrix.Properties;

            // Transform Block Entities to view matrix
            double zangle = mxp.Zangle;//Zangle
            Vector zdir = mxp.Zdir;
            world2view.RotateZMatrix(zangle);
            world2view.ApplyECS2WCS(zdir);

            user2world = new Matrix();
            if (Tranformation == TranformationFlag.UserCS && renderview != null)
            {
                Matrix mx = renderview.World2UserMatrix; //UserUCS
                user2world.SetFrom(new gPoint(), mx.Xdir, mx.Ydir);
            }
            else if (Tranformation == TranformationFlag.ViewCS)
                user2world = world2view.GetInvertion();

            Point LefttopCorner = new Point(0, 0);
            // The host's upper-left corner, moved by any negative owner graphics offset so the
            // rectangle follows a scrolled owner.
            Point Offset = new Point(renderview.Render.UpperLeft.X, renderview.Render.UpperLeft.Y);

           if (renderview.Render.OwnerGraphicsOffset.X < 0) Offset.X += renderview.Render.OwnerGraphicsOffset.X;
            if (renderview.Render.OwnerGraphicsOffset.Y < 0) Offset.Y += renderview.Render.OwnerGraphicsOffset.Y;

            // Example: a host of 800x600 at offset (0,0) with Width 200 and RightTop gives a
            // corner at (600,0).
            switch (this.Location)
            {
                case LocationFlag.LeftTop: LefttopCorner = new Point(Offset.X, Offset.Y); break;
                case LocationFlag.RightTop: LefttopCorner = new Point(Offset.X + renderview.Render.Width - this.Width, Offset.Y); break;
                case LocationFlag.LeftBottom: LefttopCorner = new Point(Offset.X, Offset.Y + renderview.Render.Height - this.Height); break;
                case LocationFlag.RightBottom: LefttopCorner = new Point(Offset.X + renderview.Render.Width - this.Width, Offset.Y + renderview.Render.Height - this.Height); break;
                case LocationFlag.Center: LefttopCorner = new Point((int)(Offset.X + renderview.Render.Width * .5 - this.Width * .5), (int)(Offset.Y + renderview.Render.Height * .5 - this.Height * .5)); break;
                case LocationFlag.Fixed: LefttopCorner = new Point(this.mLeft, this.mTop); break;
                case LocationFlag.FollowAxisOrigin:
                    LefttopCorner = (user2world * renderview.Render.World2Pixelmatrix).Transform2GDIPoint(new gPoint());
                    LefttopCorner.X -= (int)(this.Width * .5);
                    LefttopCorner.Y -= (int)(this.Height * .5);
                    break;
            }

            Rectangle bounds = new Rectangle(LefttopCorner.X, LefttopCorner.Y, this.Width, this.Height);
            Rectangle vdBounds = new Rectangle(Offset.X, Offset.Y, renderview.Render.Width, renderview.Render.Height);

            // Shifts an overflowing rectangle back inside the host. Example: X = -30 gives dx =
            // 30; X = 650 with Width 200 in an 800-wide host ends at 850, giving dx = -50.
            if (!vdBounds.Contains(bounds))
            {
                int dx = 0, dy = 0;

                if (bounds.X < vdBounds.X) dx -= bounds.X - vdBounds.X;
                if (bounds.X + bounds.Width > vdBounds.Right) dx -= (bounds.X + bounds.Width) - vdBounds.Right;

                if (bounds.Y < vdBounds.Y) dy -= bounds.Y - vdBounds.Y;
                if (bounds.Y + bounds.Height > vdBounds.Bottom) dy -= (bounds.Y + bounds.Height) - vdBounds.Bottom;
                bounds.Offset(dx, dy);
            }
            return bounds;
        }

        /// <summary>
        /// Outside ViewCS, the entity box is replaced by a cube around the transformed centre with
        /// half-side dv = sqrt(2)*delta/2, so the fit holds under rotation. Example: a largest
        /// extent of 10 gives dv of about 7.07. The camera position and view size then come from
        /// GetFittingViewSize.
        /// </summary>
        internal virtual void getViewSize(Box entitiesBox, Matrix world2view, out gPoint CameraPosition, out double viewsize)
        {
            gPoint entCenter = entitiesBox.MidPoint;

            if (this.Tranformation != TranformationFlag.ViewCS)
            {
                entCenter = world2view.Transform(entCenter);

                double delta = Math.Max(entitiesBox.Max.z - entitiesBox.Min.z,
                            Math.Max(entitiesBox.Max.y - entitiesBox.Min.y, entitiesBox.Max.x - entitiesBox.Min.x));

                double dv = Math.Sqrt(delta * delta * 2) * .5;
                entitiesBox = new Box((entCenter - new gPoint(dv, dv, dv)), (entCenter + new gPoint(dv, dv, dv)));

            }
            vdRender.GetFittingViewSize(entitiesBox, this.Width, this.Height, this.FocalLength,this.LensAngle, out CameraPosition, out viewsize);

        }

        /// <summary>
        /// Pushes user2world so each entity is drawn in the chosen frame, then pops it to restore
        /// the render's stack.
        /// </summary>
        internal virtual void DrawBlockEntities(vdRender render,Matrix user2world)
        {
            render.PushMatrix(user2world);
            //Draw
            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in this.Block.Entities)
            {
                ent.Draw(render);
            }
            render.PopMatrix();
        }

        /// <summary>
        /// Shared paint and pick routine. It configures axisRender from the host render, clears it
        /// and draws the entities. A paint pass makes the background transparent and blits the
        /// bitmap into the clipping rectangle; a pick pass returns the objects under the pick
        /// square and reports whether any were hit.
        /// </summary>
        private bool Draw(vdRender render, System.Drawing.Point hitTest, out RenderSelect.RenterSelectObjectArray selectedObjects)
        {
            selectedObjects = null;
            if (!IsBlockVisible()) return false;

            //ByBlock Lay rendering
            IvdRenderingView rv = render.OwnerObject as IvdRenderingView;
            if (rv == null) rv = this.Renderview;
            // A document-owned block draws only in the view of the document's active render.
            if (rv != null && this.OwnerObject is vdDocument && (this.OwnerObject as vdDocument).ActiveRender.OwnerObject != rv) return false;

            //Buffer Rendering
            if (render.GraphicsContext.IsScrolling) return false;

            // Get ViewRect
            Matrix world2view = null, user2world = null;
            Rectangle clippingRect = this.getViewRect(rv, out world2view, out user2world);
            if (clippingRect.IsEmpty) return false;

            ////////Block render calculations
            byte alphabled = this.AlphaBlending;
            if (render.ActiveRender is ActionWrapperRender || !hitTest.IsEmpty) alphabled = 255;//Pick and Action rendering are drawn fully opaque.
            else
            {
                BaseAction activeAction = null;
                IBaseActionContainer container = render.OwnerObject as IBaseActionContainer;
                if (container != null && container.ActiveAction != null && container.ActiveAction.IsStarted) activeAction = container.ActiveAction;

                // A running ActionUserDynamicRot also forces full opacity.
                if (activeAction != null && activeAction is MiviTro.Professional.ActionUtility.ActionUserDynamicRot) alphabled = 255;
            }

            if (alphabled == 0) return false;

            // Block Extended and Camera Calcs
            Box entitiesBox = Block.Entities.GetBoundingBox(false, false);
            Box extBox = new Box(entitiesBox);
            gPoint entCenter;
            double viewsize;
            // The camera is fitted with the combined user-to-view matrix, while the render itself
            // gets world2view and the entities carry user2world.
            getViewSize(entitiesBox, user2world * world2view, out entCenter, out viewsize);
            bool selection = false;
            RenderSelect selOpenGlRender = null;

            // The host timer is switched off during the off-screen pass and turned back on before
            // returning.
            bool enableTimer = render.IsTimerEventOn();
            if (enableTimer) render.InitTimer(false);

            // A locked host is unlocked for the pass and locked again at the end of either branch.
            bool lockFr = render.IsLock;
            if (lockFr) render.UnLock();
            UpdateAxisRender();
            // Drawing starts at the bitmap origin; UpperLeft is moved to the on-screen location
            // only after drawing.
            this.axisRender.UpperLeft = new Point();
            this.axisRender.GlobalProperties = render.GlobalProperties;
            this.axisRender.RenderMode = this.Rendermode;
            this.axisRender.PerspectiveMod = this.PerspectiveMod;
            this.axisRender.LensAngle = this.LensAngle;
            this.axisRender.FocalLength =this.FocalLength;
            this.axisRender.Init();
            this.axisRender.Palette = render.Palette;
            this.axisRender.DrawingExtents = extBox;
            this.axisRender.CurrentMatrix = world2view;
            this.axisRender.ViewSize = viewsize;
            this.axisRender.ViewCenter = entCenter;

            vdRender localRender = axisRender;
            if (hitTest != System.Drawing.Point.Empty)
            {
                selOpenGlRender = axisRender.Select3dRender as RenderSelect;
                // Converts the hit point to bitmap pixels around a pick square. Example: hit
                // (650,20) with the rectangle at (600,0) and pick size 10 gives the point (50,20)
                // and the square (45,15,10,10).
                Point htPnt = new Point(hitTest.X - clippingRect.Location.X, hitTest.Y - clippingRect.Location.Y);
                int pickSize = render.GlobalProperties.PickSizeScaled;
                int offset =(int)( pickSize * .5);

                Rectangle pickRect = new Rectangle(htPnt.X - offset, htPnt.Y - offset, pickSize, pickSize);
                Point[] pt = new Point[] 
                { 
                    new Point(pickRect.Left,pickRect.Top),
                    new Point(pickRect.Right,pickRect.Top),
                    new Point(pickRect.Right,pickRect.Bottom),
                    new Point(pickRect.Left,pickRect.Bottom)
                };

                // Wire 2D mode picks by draw order; other modes pick the entity nearest the eye.
                PickEntityMode pmode = PickEntityMode.EyeNearest;
                if (this.axisRender.IsWire2d) pmode = PickEntityMode.DrawOrder;

                selOpenGlRender.SetSelectionProperties(true, RenderSelect.SelectingMode.CrossingWindowRectangle, pmode, pt, MiviTro.Render.vdglTypes.ScanFlag.NONE, true);
                localRender = selOpenGlRender;
            }

            // The background colour is used for the clear and later keyed out to make the bitmap
            // transparent.
            Color bkColor = localRender.Palette.Background;
            vdRender.RenderingQualityMode lineQmode = this.axisRender.GlobalProperties.LineDrawQualityMode;
            vdRender.RenderingQualityMode qmode = this.axisRender.GlobalProperties.RenderingQuality;
            double lw = axisRender.GlobalProperties.OpenGlAntializingWidth;
            // Line and render quality and antialiasing width are forced high for this pass and
            // restored right after EndDraw.
            this.axisRender.GlobalProperties.LineDrawQualityMode = vdRender.RenderingQualityMode.HighQuality;
            this.axisRender.GlobalProperties.RenderingQuality = vdRender.RenderingQualityMode.HighQuality;
            this.axisRender.GlobalProperties.OpenGlAntializingWidth = 2;
            localRender.StartDraw(true);
            if (localRender.Started)
            {
                // In a paint pass, the host's layout render and the clip location are set only for
                // Clear and reset before the entities are drawn.
                if (hitTest == System.Drawing.Point.Empty)
                {
                    localRender.LayoutRender = render.ActiveRender;
                    localRender.OwnerGraphicsOffset = clippingRect.Location;
                }
 
                localRender.Clear(bkColor);

                if(hitTest == System.Drawing.Point.Empty)
                {
                    localRender.OwnerGraphicsOffset = Point.Empty;
                    localRender.LayoutRender = null;
                }

                localRender.EnableLighting(false);
                localRender.ForceBlending(true);
                DrawBlockEntities(localRender, user2world);
                localRender.EndDraw();
            }

            this.axisRender.GlobalProperties.LineDrawQualityMode = lineQmode;
            this.axisRender.GlobalProperties.RenderingQuality = qmode;
            this.axisRender.GlobalProperties.OpenGlAntializingWidth = lw;

            // Positive host graphics offsets move the final on-screen location; negative ones were
            // already applied in getViewRect.
            Point lefttop = clippingRect.Location;
            if (render.OwnerGraphicsOffset.X > 0) lefttop.X += render.OwnerGraphicsOffset.X;
            if (render.OwnerGraphicsOffset.Y > 0) lefttop.Y += render.OwnerGraphicsOffset.Y;

            axisRender.UpperLeft = lefttop;
            if (hitTest == System.Drawing.Point.Empty)
            {
                System.Drawing.Imaging.PixelFormat pf = System.Drawing.Imaging.PixelFormat.Format32bppArgb;
                // Locks the bitmap as 32-bit ARGB so MakeImageTransparency can apply the
                // background key and the alpha value to its pixels.
                System.Drawing.Imaging.BitmapData bmpData = this.axisRender.MemoryBitmap.LockBits(
                                                     new System.Drawing.Rectangle(0, 0, this.axisRender.MemoryBitmap.Width, this.axisRender.MemoryBitmap.Height),
                                                     System.Drawing.Imaging.ImageLockMode.ReadWrite, pf);
                MiviTro.Render.GDIDraw.GDI.MakeImageTransparency(bmpData, bkColor, alphabled);
                this.axisRender.MemoryBitmap.UnlockBits(bmpData);

                System.Drawing.Graphics graph = render.GraphicsContext.MemoryGraphics;
                // Action rendering draws onto the action graphics instead of the memory graphics.
                if (render is ActionWrapperRender) graph = render.GraphicsContext.ActionGraphics;
                if (graph != null) graph.DrawImage(axisRender.MemoryBitmap, clippingRect, 0, 0, axisRender.Width, axisRender.Height, GraphicsUnit.Pixel);

                if (lockFr) 
                { 
                    render.Lock();
                    // After relocking, an OpenGL active render is told to update its pixels so the
                    // pasted image is included.
                    if(render.ActiveRender.IsOpenGLRender) ((MiviTro.Render.IvdOpenGLRender)render.ActiveRender).UpdatePixels(null, 0, 0);
                }
            }
            else
            {
                // Finishes the selection pass and hands its selected objects back to the caller.
                selOpenGlRender = this.axisRender.Select3dRender as RenderSelect;
                selOpenGlRender.Finish();
                selection = selOpenGlRender.SelectedObjects.Count > 0;
                selectedObjects = selOpenGlRender.SelectedObjects;
                if (lockFr) render.Lock();
            }

            if (enableTimer) render.InitTimer(true);
            return selection;
        }

        /// <summary>
        /// Public disposal keeps Block and axisRender set; only the finalizer passes true to clear
        /// them.
        /// </summary>
        public override void Dispose()
        {
             Dispose(false);
        }

        /// <summary>
        /// Refreshes the block and drops the off-screen render's display lists so they are rebuilt
        /// on the next draw.
        /// </summary>
        internal void Update()
        {
            if (Block != null)
            {
                this.Block.Update();
            }

            if (axisRender != null)
            {
                this.axisRender.ClearDisplayLists(false);
            }
        }

        /// <summary>
        /// Updates first, then destroys the off-screen render and frees its bitmap and graphics;
        /// exceptions during release are swallowed. With finalize true, Block is set to null, which
        /// calls End, and axisRender is released.
        /// </summary>
        internal void Dispose(bool finalize)
        {
            this.Update();
            if (axisRender != null)
            {
                try
                {
                    this.axisRender.Destroy(finalize);
                    if (axisRender.MemoryBitmap != null) axisRender.MemoryBitmap.Dispose();
                    if (axisRender.graphics != null) axisRender.graphics.Dispose();
                    axisRender.MemoryBitmap = null;
                    axisRender.graphics = null;
                }
                catch
                { }
            }

            if (finalize)
            {
                Block = null;
                axisRender = null;
            }
            base.Dispose();
        }

        ~vdScreenBlock()
        {
            Dispose(true);
        }
        #endregion
    }
}
