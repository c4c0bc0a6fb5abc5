/*
 * Turns drawing calls into new drawing entities instead of screen output. Each line, polyline,
 * solid polygon and text outline becomes a vdLine, vdPolyline or vdPolyhatch that takes its
 * properties from MatchPropertiesFigure. AddFigure then transforms it by the current matrix and
 * appends it to Entities. StartDraw clears the list and pushes a matrix only when the wrapped
 * render's StartDraw leaves it started, and EndDraw pops that matrix before ending the base, so
 * the two calls must be paired. Faces, images, lights and polyfaces produce no entities, and bound
 * boxes and infinite lines go to the base class.
 */
using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using System.Runtime.InteropServices;
using MiviTro.Actions;

namespace MiviTro.Render
{
    [ComVisible(false)]
    class GetEntitiesRender : WrapperRender
    {
        /// <summary>
        /// Holds the figures of the last pass until the next successful StartDraw clears it.
        /// </summary>
        vdArray<vdFigure> mEntities = new vdArray<vdFigure>();
        public vdArray<vdFigure> Entities
        {
            get
            {
                return mEntities;
            }
        }

        vdFigure mMatchPropertiesFigure;
        public vdFigure MatchPropertiesFigure
        {
            get
            {
                return mMatchPropertiesFigure;
            }
            set
            {
                mMatchPropertiesFigure = value;
            }
        }

        public GetEntitiesRender(vdRender OriginalRender)
            : base(OriginalRender)
        {
        }

        public override DisplayMode Display
        {
            get
            {
                return DisplayMode.EXPLODE;
            }
        }

        public override void StartDraw(bool updateproperties)
        {
            base.StartDraw(updateproperties);
            // If the base did not start, nothing is cleared or pushed. EndDraw checks Started the
            // same way, so its pop never runs unmatched.
            if (!Started)
            {
                return;
            }
            mEntities.RemoveAll();
            PushMatrix(new Matrix());
        }
        public override void EndDraw()
        {
            if (!Started)
            {
                return;
            }
            PopMatrix();
            base.EndDraw();
        }
        public override void PenStyleChanged(vdGdiPenStyle previousPen)
        {
            base.PenStyleChanged(previousPen);
        }

        /// <summary>
        /// Bakes the current matrix into the figure itself, so stored entities hold final
        /// coordinates.
        /// </summary>
        void AddFigure(vdFigure fig)
        {
            fig.Transformby(CurrentMatrix);
            mEntities.AddItem(fig);
        }
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            vdLine line = new vdLine();
            line.MatchProperties(MatchPropertiesFigure, null);
            line.StartPoint = sp;
            line.EndPoint = ep;
            AddFigure(line);
        }

        public override void DrawPLine(object sender, gPoints points)
        {
            vdPolyline pl = new vdPolyline();
            pl.MatchProperties(MatchPropertiesFigure, null);
            pl.HatchProperties = null;
            Vertexes verts = new Vertexes();
            verts.AddRange(points);
            pl.VertexList = verts;
            AddFigure(pl);
        }

        public override void DrawPLine(object sender, gPoints points, double thickness, PolylineFlag plineFlag)
        {
            vdPolyline pl = new vdPolyline();
            pl.MatchProperties(MatchPropertiesFigure, null);
            pl.HatchProperties = null;
            Vertexes verts = new Vertexes();
            verts.AddRange(points);
            pl.VertexList = verts;
            pl.Thickness = thickness;
            AddFigure(pl);
        }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, PolygonType ptype)
        {
            vdPolyline pl = new vdPolyline();
            pl.MatchProperties(MatchPropertiesFigure, null);
            pl.HatchProperties = null;
            Vertexes verts = new Vertexes();
            // A strip is turned into its outer boundary: index 0, then the odd indices going up,
            // then the even indices going down to 2. With six points this gives 0,1,3,5,4,2, and
            // with five points 0,1,3,4,2.
            if (ptype != PolygonType.TriangleStrip)
            {
                verts.AddRange(inpoints);
            }
            else
            {
                //triangle strip
                int cnt = 0;
                int max = inpoints.Count;
                verts.Add(inpoints[0]);
                cnt++;
                for (int i = 1; i < max; i += 2)
                {
                    verts.Add(inpoints[i]);
                    cnt++;
                }
                int idx = max - 1;
                // Steps an odd last index down to the last even one, so 5 becomes 4.
                if ((max - 1) % 2 != 0)
                {
                    idx = idx - 1;
                }
                for (int i = idx; i > 0; i -= 2)
                {
                    verts.Add(inpoints[i]);
                    cnt++;
                }
            }

            pl.VertexList = verts;
            // The outline replaces the earlier null hatch with a solid ByBlock fill and no
            // boundary line.
            pl.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
            pl.HatchProperties.FillColor = new vdColor(vdColor.ColorType.ByBlock);
            pl.HatchProperties.DrawBoundary = false;
            AddFigure(pl);
        }
        public override void DrawBoundBox(object sender, Box box)
        {
            base.DrawBoundBox(sender, box);
        }
        public override void DrawInfinityLine(object sender, gPoint basept, Vector direction, bool isRay)
        {
            base.DrawInfinityLine(sender, basept, direction, isRay);
        }
        public override void DrawSolidBoundBox(object sender, Box box)
        {
            base.DrawSolidBoundBox(sender, box);
        }
        /// <summary>
        /// Faces, images, lights and polyfaces create no entities and are dropped from the result.
        /// </summary>
        public override void DrawFace4(Object sender, gPoint p1, gPoint p2, gPoint p3, gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
        {
        }

        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
        }
        public override void DrawImagePolygon(Object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints)
        {
        }
        public override void DrawLight(object sender, IRenderingLight light)
        {
        }
        public override DrawStatus DrawPolyface(Object sender, Int32Array FaceList, gPoints VertexList)
        {
            return DrawStatus.Successed;
        }
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, String str, Box textBox)
        {
            // Taken before style is replaced by its global style, so the polyhatch gets the
            // thickness of the style that was passed in.
            var tmpthic = style.Thickness;
            style = style.GlobalStyle(extra);
            extra = style.Extra;
            var cbox = new Box((Box)(textBox == null ? style.GetBaseTextBox(str, extra) : textBox));
            // Decoration lines go through DrawLine, so each becomes its own vdLine. With Ascent 10
            // and TopLeftOffsetY 0, the underline sits at y -12 and the overline at y 2. The
            // strike-out runs through the box's vertical middle.
            if (extra.IsUnderLine)
                DrawLine(this, new gPoint(cbox.Left, -style.Ascent * 0.2 - style.Ascent - style.TopLeftOffsetY), new gPoint(cbox.Right, -style.Ascent * 0.2 - style.Ascent - style.TopLeftOffsetY));
            if (extra.IsStrikeOut)
                DrawLine(this, new gPoint(cbox.Left, (cbox.Top + cbox.Bottom) / 2), new gPoint(cbox.Right, (cbox.Top + cbox.Bottom) / 2));
            if (extra.IsOverLine)
                DrawLine(this, new gPoint(cbox.Left, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY), new gPoint(cbox.Right, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY));
            //draw the string
            if (style.DrawSHXString(sender, this, extra, str))
            {
                ;//shx draw is done
            }
            else if (style.DrawTTFString(sender, this, extra, str))
            {
                ;//ttfdraw is done
            }
            else if (style.FontFamily != null)
            {
                //draw as polyhatch
                char[] chars = style.StringToCharArray(str, true);
                vdPolyhatch polyhatch = new vdPolyhatch();
                polyhatch.MatchProperties(MatchPropertiesFigure, null);
                // The polyhatch holds outlines only, with no fill and the boundary drawn.
                polyhatch.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeNone);
                polyhatch.HatchProperties.FillColor = new vdColor(vdColor.ColorType.ByBlock);
                polyhatch.HatchProperties.DrawBoundary = true;
                polyhatch.Thickness = tmpthic;
                Matrix mtr = new Matrix();
                for (int j = 0; j < chars.Length; j++)
                {
                    char cA = chars[j];
                    if (cA == '\n' || cA == '\r') continue;
                    // A character without shape info is skipped and adds no advance for the glyphs
                    // after it.
                    TrueTypeAnalyzer.ShapeInfo shape = style.getShapeInfo(cA, null);
                    if (shape != null)
                    {
                        foreach (gPoints item in shape.mlinesegments)
                        {
                            // A single point cannot form a curve.
                            if (item.Count <= 1) continue;
                            // Each segment is copied through mtr, which holds the summed advance
                            // of the earlier glyphs, so the letters sit side by side.
                            polyhatch.PolyCurves.AddItem(new vdCurves(new vdCurve[] { new vdPolyline((vdDocument)null, item.GetTransformCopy(mtr)) }));
                        }
                        mtr.TranslateMatrix(shape.advance_x, shape.advance_y, 0.0);//dont transform the entire polyhatch - each letters gets transformed of its own
                    }
                }
                // CurrentMatrix is applied once, to the finished polyhatch as a whole.
                AddFigure(polyhatch);
            }
        }
    }
}
