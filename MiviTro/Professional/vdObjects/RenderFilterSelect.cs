/*
 * A renderer that draws nothing, used to walk entities and report the figure stack through a
 * callback. Every primitive draw override is empty, so a draw pass only traverses figures.
 * PushDrawFigureList lets the base class update the stack, then hands DrawFigureList to the
 * delegate given to the constructor. StartDraw and EndDraw only toggle the flag that Started
 * returns.
 */
namespace MiviTro.Professional.vdObjects
{
    using MiviTro.Geometry;
    using MiviTro.Render;
    
    internal class RenderFilterSelect : vdRender
    {
        /// <summary>
        /// Holds the constructor's delegate. It stays null if null was passed, which is why
        /// PushDrawFigureList checks it before invoking.
        /// </summary>
        private event OnFigureDrawStackChangedDelegate OnFigureDrawStackChanged;
        public RenderFilterSelect(OnFigureDrawStackChangedDelegate callmethod)
        {
            this.OnFigureDrawStackChanged = callmethod;
        }

        /// <summary>
        /// Scan mode tells the base pipeline to visit entities rather than produce pixels, which
        /// matches the empty draw overrides below.
        /// </summary>
        public override MiviTro.Render.vdRender.DisplayMode Display
        {
            get
            {
                return MiviTro.Render.vdRender.DisplayMode.SCAN_ENTITIES;
            }
        }

        public override void ClipPixelLineDraw(object sender, MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2)
        {
        }

        /// <summary>
        /// Gives the same answer for every box without reading it, so no bound is treated
        /// differently here.
        /// </summary>
        public override bool IsBoundaryClip(MiviTro.Geometry.Box bound)
        {
            return true;
        }

        public override MiviTro.Render.vdRender.DrawStatus PushDrawFigureList(object obj)
        {
            // The base push runs before the callback, so the delegate sees DrawFigureList as the
            // base left it after this push.
            MiviTro.Render.vdRender.DrawStatus ret = base.PushDrawFigureList(obj);
            if (OnFigureDrawStackChanged != null)
                OnFigureDrawStackChanged(DrawFigureList);
            return ret;
        }
        
        /// <summary>
        /// Only pushes raise the callback. Pops change the stack silently, so a listener sees the
        /// list again only on the next push.
        /// </summary>
        public override MiviTro.Render.vdRender.DrawStatus PopDrawFigureList()
        {
            return base.PopDrawFigureList();
        }

        private bool started;
        public override bool Started
        {
            get { return started; }
        }

        /// <summary>
        /// The updateproperties argument is ignored; there is no device or state to prepare beyond
        /// the started flag.
        /// </summary>
        public override void StartDraw(bool updateproperties)
        {
            started = true;
        }

        public override void EndDraw()
        {
            // Calling EndDraw without a prior StartDraw returns early, leaving started false
            // either way.
            if (!Started)
                return;
            started = false;
        }

        public override void Destroy(bool bFinalized)
        {
        }

        public override void DrawString(object sender, MiviTro.Render.grTextStyle style, MiviTro.Render.grTextStyleExtra extra, string str, MiviTro.Geometry.Box textBox)
        {
        }

        public override void DrawBoundBox(object sender, MiviTro.Geometry.Box box)
        {
        }

        public override void DrawFace4(object sender, MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2, MiviTro.Geometry.gPoint p3, MiviTro.Geometry.gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
        {
        }

        public override void DrawImage(object sender, MiviTro.Render.ImageBind cImage, double cWidth, double cHeight)
        {
        }

        public override void DrawImagePolygon(object sender, MiviTro.Render.ImageBind cImage, double angle, MiviTro.Geometry.Vector scale, MiviTro.Geometry.gPoints inpoints)
        {
        }

        public override void DrawLight(object sender, MiviTro.Render.IRenderingLight light)
        {
        }

        public override void DrawInfinityLine(object sender, MiviTro.Geometry.gPoint basept, MiviTro.Geometry.Vector direction, bool isRay)
        {
        }

        public override void DrawLine(object sender, MiviTro.Geometry.gPoint sp, MiviTro.Geometry.gPoint ep)
        {
        }

        public override void DrawPLine(object sender, MiviTro.Geometry.gPoints points)
        {
        }

        public override void DrawPLine(object sender, MiviTro.Geometry.gPoints points, double thickness, MiviTro.Render.vdRender.PolylineFlag plineFlag)
        {
        }

        public override void DrawPoint(object sender, MiviTro.Geometry.gPoint pt)
        {
        }

        /// <summary>
        /// Reports success without touching the face or vertex lists, so callers continue as if the
        /// polyface was drawn.
        /// </summary>
        public override MiviTro.Render.vdRender.DrawStatus DrawPolyface(object sender, MiviTro.Geometry.Int32Array FaceList, MiviTro.Geometry.gPoints VertexList)
        {
            return MiviTro.Render.vdRender.DrawStatus.Successed;
        }

        public override void DrawPolygon(object sender, MiviTro.Geometry.gPoints points, MiviTro.Geometry.Vector PlaneNormal, bool FillOn)
        {
        }

        public override void DrawSolidBoundBox(object sender, MiviTro.Geometry.Box box)
        {
        }

        public override void DrawSolidPolygon(object sender, MiviTro.Geometry.gPoints inpoints, MiviTro.Render.vdRender.PolygonType ptype)
        {
        }
    }
}
