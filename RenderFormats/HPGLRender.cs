/*
 * Writes drawings as HP-GL plotter commands, encoded as ASCII, to a stream. When no stream is set,
 * the renderer is in scan mode: drawing calls return without output, and StartDraw and EndDraw
 * only toggle a local flag. With a stream, StartDraw writes an initialisation sequence and pushes
 * a matrix. Lines, polylines, text and image frames become polylines that PointsToString writes as
 * pen-up, pen-down and absolute-move commands, and EndDraw lifts the pen and advances the page.
 * IntializePaper sets hpglMatrix, which PointToString applies to every coordinate it writes, after
 * CurrentMatrix or Pixel2ViewMatrix, before rounding to integers.
 */
using System;
using System.IO;
using System.Drawing;

using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;
using MiviTro.DrawElements;
using System.Text;

namespace RenderFormats
{
   public class HPGLRender : RenderFormat
   {
      #region Constructors
      public HPGLRender()
      {
      }
      #endregion

      #region Public constants
      public const string Description = "HP-GL";
      public const string Extension = "HPG";
      #endregion

      #region Stream2File

      /// <summary>
      /// Scan mode holds whenever no writer exists: before InitializeStream, or after it was given
      /// null.
      /// </summary>
      public override bool IsScanMode => mStream == null;

      public override bool StreamToFile(MemoryStream stream, string filename)
      {
         return base.StreamToFile(stream, filename);
      }

      /// <summary>
      /// Writer for all HP-GL output; null means scan mode.
      /// </summary>
      StreamWriter mStream;

      public override void InitializeStream(Stream stream)
      {
         base.InitializeStream(stream);

         // Cleared first so that passing a null stream switches the renderer back to scan mode.
         mStream = null;

         if (stream != null)
         {
            mStream = new StreamWriter(stream, Encoding.ASCII, 4096);
            // With AutoFlush each Write reaches the underlying stream at once, so nothing stays
            // buffered in the writer.
            mStream.AutoFlush = true;
         }
      }
      #endregion

      #region PathFileName

      string mFullPath = "";

      public override string PathFileName
      {
         get
         {
            return mFullPath;
         }
         set
         {
            mFullPath = value;
         }
      }
      #endregion

      #region Paper
      Matrix hpglMatrix = new Matrix();
      /// <summary>
      /// Example: ViewSize 100 and height 250 give units 0.4 and gScale 100. viewx and viewy are
      /// already multiplied by gScale, so the view's lower-left corner (ViewCenter.x -
      /// width*units/2, ViewCenter.y - ViewSize/2) maps to 0,0. The vertical extent is ViewSize,
      /// which is height*units, so the view fills the paper height.
      /// </summary>
      public override void IntializePaper(gPoint upperleft, double width, double height)
      {
         double units = ViewSize / height;
         double gScale = 40 / units;
         double viewx = gScale * (ViewCenter.x - width * units / 2);
         double viewy = gScale * (ViewCenter.y - ViewSize / 2);
         hpglMatrix.IdentityMatrix();
         hpglMatrix.ScaleMatrix(gScale, gScale, 1.0);
         hpglMatrix.TranslateMatrix(-viewx, -viewy, 0.0);
      }

      string PointToString(gPoint pt)
      {
         var pt2 = hpglMatrix.Transform(pt);
         return DoubleToString(pt2.x) + "," + DoubleToString(pt2.y);
      }

      string DoubleToString(double value)
      {
         // For positive values this rounds to nearest with halves going down: 2.5 gives 2 and
         // 2.50001 gives 3.
         return ((int)(value + 0.49999)).ToString(); // Cut the fraction and we have instead +1
      }

      /// <summary>
      /// Writes nothing for null or fewer than two points. For points A, B and C it writes
      /// "PU,A;PD;PA,B;PA,C;PU;": a pen-up move to the first point, then pen-down absolute moves.
      /// The copy, not the caller's list, is what gets transformed.
      /// </summary>
      void PointsToString(gPoints points, Matrix matrixToView)
      {
         if (points == null)
         {
            return;
         }
         if (points.Count < 2)
         {
            return;
         }
         gPoints pts = new gPoints();
         pts.AddRange(points);
         if (matrixToView != null)
         {
            matrixToView.Transform(pts);
         }
         Boolean firstpoint = true;
         mStream.Write("PU,");
         foreach (gPoint pt in pts)
         {
            if (!firstpoint)
            {
               mStream.Write("PA,");
            }
            mStream.Write(PointToString(pt));
            mStream.Write(";");
            if (firstpoint)
            {
               mStream.Write("PD;");
            }
            firstpoint = false;
         }
         mStream.Write("PU;");
      }
      #endregion

      #region Device

      /// <summary>
      /// Begin/end state used only in scan mode, where Started reads this flag instead of the base.
      /// </summary>
      bool started;

      public override bool IsWire2d
      {
         get { return true; }
      }
      public override int CurveResolution
      {
         get { return 2000; }
      }

      public override float DpiY
      {
         get
         {
            return 1016;
         }
      }
      /// <summary>
      /// Plotter output has no background, so nothing is written.
      /// </summary>
      public override void Clear(Color color, bool applyGradient)
      {
         //empty
      }
      public override bool Started => IsScanMode ? started : base.Started;
      /// <summary>
      /// The reset commands are written before base.StartDraw, so they are already in the stream
      /// even if the base does not start. The matrix pushed here is popped in EndDraw.
      /// </summary>
      public override void StartDraw(bool updateproperties)
      {
         if (IsScanMode)
         {
            started = true;
            return;
         }
         mStream.Write("IN;"); //Resets to default values
         mStream.Write("IP;"); //Sets scale to default
         mStream.Write("SC;"); //User Coordinate System
         mStream.Write("SP1;"); //Select pen 1
         mStream.Write("PU;"); //Pen up
         mStream.Write("PA,0,0;"); //Move pen to point
         mStream.Write("PW0;"); //All pens to 0.0
         
         base.StartDraw(updateproperties);
         if (!Started)
         {
            return;
         }
         PushMatrix(new Matrix());
      }

      /// <summary>
      /// In scan mode Started reads the local flag, so an EndDraw without a matching StartDraw does
      /// nothing.
      /// </summary>
      public override void EndDraw()
      {
         if (!Started)
         {
            return;
         }
         if (IsScanMode)
         {
            started = false;
            return;
         }
         mStream.Write("PU;"); //Lift up pen
         mStream.Write("PG;"); //Advance page
         PopMatrix();
         base.EndDraw();
      }

      /// <summary>
      /// A PW command is skipped only when a previous pen exists with the same colour and pixel
      /// width. Width converts pixels to millimetres by 25.4/1016, then rounds: 40 pixels give 1.0
      /// and "PW1;", while 10 pixels give 0.25 and "PW0;".
      /// </summary>
      public override void PenStyleChanged(vdGdiPenStyle previousPen)
      {
         if (IsScanMode)
         {
            return;
         }
         base.PenStyleChanged(previousPen);
         double w = PenStyle.GetPixelWidth(this);
         double wprev = w;
         if (previousPen != null)
         {
            wprev = previousPen.GetPixelWidth(this);
         }

         if (previousPen != null)
         {
            if (previousPen.color.Equals(PenStyle.color))
            {
               if (w == wprev)
               {
                  return;
               }
            }
         }
         double widthMMT = w * (25.4f / DpiY);
         mStream.Write("PW" + DoubleToString(widthMMT) + ";");
      }

      /// <summary>
      /// A pop writes a bare IW to reset the window. A push writes one window covering the bounding
      /// box of every clip polygon, mapped through hpglMatrix only. A null polygon list writes
      /// nothing.
      /// </summary>
      public override void OnUpdateClipping(bool ispop)
      {
         if (IsScanMode)
         {
            return;
         }
         if (ispop)
         {
            mStream.Write("IW;");
            return;
         }
         vdArray<gPoints> polys = ClippingRegion.GetPolygons();
         if (polys == null)
         {
            return;
         }
         Box bx = new Box();
         foreach (gPoints pts in polys)
         {
            bx.AddBox(pts.GetBox());
         }
         mStream.Write("IW " + PointToString(bx.Min) + "," + PointToString(bx.Max) + ";");
      }
      #endregion
      #region Drawing

      /// <summary>
      /// Dashed linetypes, when highlighting is off, are handed to the linetype, which draws the
      /// dash pieces back through this renderer. Otherwise the segment becomes a two-point
      /// polyline.
      /// </summary>
      public override void DrawLine(object sender, gPoint sp, gPoint ep)
      {
         if (IsScanMode)
         {
            return;
         }
         if (!PenStyle.LineType.IsDrawSolid(this) && ActiveHighLightFilter == HighLightFilter.Off)
         {
            PenStyle.LineType.DrawLine3d(sender, this, sp, ep, 0.0, true);
            return;
         }
         gPoints pts = new gPoints();
         pts.Add(sp);
         pts.Add(ep);
         DrawPLine(sender, pts);
      }

      /// <summary>
      /// Pixel coordinates go through Pixel2ViewMatrix and skip linetype and section clipping.
      /// </summary>
      public override void ClipPixelLineDraw(object sender, gPoint p1, gPoint p2)
      {
         if (IsScanMode)
         {
            return;
         }
         gPoints pts = new gPoints();
         pts.Add(p1);
         pts.Add(p2);
         PointsToString(pts, Pixel2ViewMatrix);
      }

      public override void DrawPLine(object sender, gPoints points)
      {
         if (IsScanMode)
         {
            return;
         }
         if (points == null)
         {
            return;
         }
         if (points.Count < 2)
         {
            return;
         }
         if (!PenStyle.LineType.IsDrawSolid(this) && ActiveHighLightFilter == HighLightFilter.Off)
         {
            PenStyle.LineType.DrawPLine3d(sender, this, points, 0.0);
            return;
         }
         // With section clipping on, a copy of the points goes to world space and is clipped
         // against SectionClips. Each remaining piece goes back to ECS before being written, and
         // if nothing survives nothing is drawn.
         if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On)
         {
            if (SectionClips != null)
            {
               if (SectionClips.Count > 0)
               {
                  gPoints wpts = new gPoints();
                  wpts.AddRange(points);
                  if (mEcs2WorldMatrix != null)
                  {
                     mEcs2WorldMatrix.Transform(wpts);
                  }
                  vdArray<gPoints> ptss = new vdArray<gPoints>(new gPoints[] { wpts });
                  SectionClips.CLipPoints(ptss);
                  if (ptss.Count == 0)
                  {
                     return;
                  }
                  foreach (gPoints pts2 in ptss)
                  {
                     if (mWorld2EcsMatrix != null)
                     {
                        mWorld2EcsMatrix.Transform(pts2);
                     }
                     PointsToString(pts2, CurrentMatrix);
                  }
                  return;
               }
            }
         }
         PointsToString(points, CurrentMatrix);
      }

      public override void DrawSolidPolygon(object sender, gPoints inpoints, vdRender.PolygonType ptype)
      {
         if (IsScanMode)
         {
            return;
         }
         // Pattern fills, used when no material is bound and the fill style is neither UseObject
         // nor Solid, go to grHatch.FillPolygon. Triangle strips are first turned into outline
         // points.
         if (PenStyle.MaterialBind == null && PenStyle.PrintingExtra != null && PenStyle.PrintingExtra.FillStyle != PSFillStyleFlag.UseObject && PenStyle.PrintingExtra.FillStyle != PSFillStyleFlag.Solid)
         {
            gPoints pts2 = inpoints;
            if (ptype == PolygonType.TriangleStrip)
            {
               pts2 = gPoints.gPointsFromTriangleStrip(inpoints);
            }
            grHatch.FillPolygon(sender, this, PenStyle.PrintingExtra.FillStyle, pts2);
            return;
         }
         // Points go through CurrentMatrix here, and the view matrix is pushed, so the hatch draws
         // already-transformed points. PopMatrix below undoes PushToViewMatrix.
         var pts = CurrentMatrix.Transform(inpoints, ptype == PolygonType.TriangleStrip);
         PushToViewMatrix();
         grHatch hatch = new grHatch();
         var pl = new grPLine();
         pl.Points.AddRange(pts);
         pl.Points.makeClosed();
         hatch.Childs.AddItem(pl);
         hatch.operationFlag.AddItem(MiviTro.Geometry.GpcWrapper.ClippingOperation.Union);
         hatch.DrawSolidChilds(this);
         PopMatrix();
      }
      /// <summary>
      /// SHX and then TrueType drawing are tried first; if either returns true the text is done.
      /// Otherwise each character's shape segments are drawn as polylines under AdvanceMatrix.
      /// </summary>
      private void DrawOutLineText(object sender, grTextStyle style, grTextStyleExtra extra, string str)
      {
         if (style.DrawSHXString(sender, this, extra, str))
         {
            return;
         }
         if (style.DrawTTFString(sender, this, extra, str))
         {
            return;
         }
         char[] chars = style.StringToCharArray(str, true);
         Matrix AdvanceMatrix = new Matrix();
         for (int i = 0; i < chars.Length; i++)
         {
            char Chr = chars[i];
            switch (Chr)
            {
               // Line breaks produce no shape and no advance.
               case '\n':
                  continue;
               case '\r':
                  continue;
            }
            PushMatrix(AdvanceMatrix);
            TrueTypeAnalyzer.ShapeInfo cShapeInfo = style.getShapeInfo(Chr, null);
            if (cShapeInfo != null)
            {
               foreach (gPoints points in cShapeInfo.mlinesegments)
               {
                  DrawPLine(sender, points);
               }
               PopMatrix();
               // The advance is added after PopMatrix, so it offsets the next character, not this
               // one. Characters without shape info do not advance.
               AdvanceMatrix.TranslateMatrix(cShapeInfo.advance_x, cShapeInfo.advance_y, 0.0);
            }
            else
            {
               PopMatrix();
            }
         }

      }
      public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
      {
         // The style and extra are resolved before the scan-mode check, so the scan-mode return
         // still runs GlobalStyle.
         style = style.GlobalStyle(extra);
         if (extra == null)
         {
            extra = style.Extra;
         }
         if (IsScanMode)
         {
            return;
         }
         if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On)
         {
            if (SectionClips != null)
            {
               if (SectionClips.Count > 0)
               {
                  // Only the text's ECS origin, moved to world space, is tested, so the whole
                  // string is shown or skipped together.
                  gPoint gp = new gPoint();
                  gp = mEcs2WorldMatrix.Transform(gp);
                  if (!IsSectionVisible(gp))
                  {
                     return;
                  }
               }
            }
         }
         Box tbox = new Box(textBox == null ? style.GetBaseTextBox(str, extra) : textBox);
         if (extra.IsUnderLine)
         {
            // Decoration lines go through DrawLine, so linetypes apply. With Ascent 10 and
            // TopLeftOffsetY 0, the underline sits at y = -12, the overline below at y = 2, and
            // the strike-out at the middle of the text box.
            DrawLine(this, new gPoint(tbox.Left, -style.Ascent * 0.2 - style.Ascent - style.TopLeftOffsetY), new gPoint(tbox.Right, -style.Ascent * 0.2 - style.Ascent - style.TopLeftOffsetY));
         }
         if (extra.IsStrikeOut)
         {
            DrawLine(this, new gPoint(tbox.Left, (tbox.Top + tbox.Bottom) / 2), new gPoint(tbox.Right, (tbox.Top + tbox.Bottom) / 2));
         }
         if (extra.IsOverLine)
         {
            DrawLine(this, new gPoint(tbox.Left, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY), new gPoint(tbox.Right, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY));
         }
         DrawOutLineText(sender, style, extra, str);
      }
      /// <summary>
      /// Only the closed outline of the image polygon is plotted.
      /// </summary>
      public override void DrawImagePolygon(object sender, ImageBind cImage, Double angle, Vector scale, gPoints inpoints)
      {
         if (IsScanMode)
         {
            return;
         }
         gPoints pts = new gPoints();
         pts.AddRange(inpoints);
         pts.makeClosed();
         DrawPLine(sender, pts);
      }

      /// <summary>
      /// Draws the frame of the rectangle from 0,0 to cWidth,cHeight as a closed polyline.
      /// </summary>
      public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
      {
         if (IsScanMode)
         {
            return;
         }
         gPoints pts = new gPoints();
         pts.Add(new gPoint(0, cHeight));
         pts.Add(new gPoint(cWidth, cHeight));
         pts.Add(new gPoint(cWidth, 0));
         pts.Add(new gPoint(0, 0));
         pts.makeClosed();
         DrawPLine(sender, pts);
      }
      #endregion
   }
}
