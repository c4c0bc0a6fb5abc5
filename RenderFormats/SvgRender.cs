/*
 * Turns drawing calls from the base renderer into an SVG XML document written through one
 * XmlWriter. InitializeStream creates the writer for a stream, or leaves it null for scan mode; in
 * scan mode the draw overrides write nothing and only register images with ImageBinds, so image
 * names exist for the writing pass. StartDraw writes the svg root and leaves a top-level group
 * open, and EndDraw closes both. In between, PushDrawFigureList and PopDrawFigureList wrap each
 * figure in a group, OnUpdateClipping opens and closes clipped groups, and the primitive overrides
 * emit polyline, polygon, text and image elements in pixel or view coordinates. Element nesting is
 * shared state across all these calls, so every opened element must be closed by its matching
 * call.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;
using System.Xml;
using MiviTro.Actions;
using MiviTro.Serialize;
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Generics;
using MiviTro.Render;

namespace RenderFormats
{
    /// <summary>
    /// SVG output format; most overrides return early in scan mode, so the same draw sequence first
    /// collects images and is then run again with a stream to write the file.
    /// </summary>
    public class SvgRender : RenderFormat
    {
        /// <summary>
        /// Snapshot of a renderer's pen color, pixel width and alpha, with tolerant comparisons
        /// against another snapshot or a live renderer.
        /// </summary>
        private class penstyleinfo
        {
            public System.Drawing.Color color = System.Drawing.Color.Empty;
            public double width;
            public byte opacity = 255;
            public bool needclose = true;
            /// <summary>
            /// Captures the renderer's current pen state; needclose keeps its default of true.
            /// </summary>
            public penstyleinfo(vdRender render)
            {
                color = render.SystemPenColor;
                width = render.PenStyle.GetPixelWidth(render);
                opacity = render.PenStyle.AlphaBlending;
            }
            /// <summary>
            /// Copies the pen values of another snapshot and sets needclose from the argument.
            /// </summary>
            public penstyleinfo(penstyleinfo style, bool bneedclose)
            {
                color = style.color;
                width = style.width;
                opacity = style.opacity;
                needclose = bneedclose;
            }
            /// <summary>
            /// Opacity and color must match exactly, while widths count as equal within 1e-2, so
            /// 1.004 and 1.01 compare equal.
            /// </summary>
            public bool Equals(penstyleinfo style)
            {
                return style.opacity == opacity && Globals.AreEqual(style.width, width, 1e-2) && style.color.Equals(color);
            }
            /// <summary>
            /// Same test as Equals, run against the renderer's live pen state so no snapshot has to
            /// be built.
            /// </summary>
            public bool RenderEquals(SvgRender render)
            {
                return render.PenStyle.AlphaBlending == opacity && Globals.AreEqual(render.PenStyle.GetPixelWidth(render), width, 1e-2) && render.SystemPenColor.Equals(color);
            }
        }
        /// <summary>
        /// Gates the interactive extras: mouse handler attributes, typename, id and idvalue
        /// attributes, vd_tooltip and vd_url attributes, script elements and the copying of script
        /// files.
        /// </summary>
        private bool useWriteExtraInfo = false;
        /// <summary>
        /// When false, coordinates are written in pixels; when true, they stay in view units and
        /// the root group flips the y axis.
        /// </summary>
        private bool useViewCoordsOutput = false;
        /// <summary>
        /// When true, BackGroundColor returns BkColor instead of the base value.
        /// </summary>
        private bool useExistingBackGroundColor = false;
        /// <summary>
        /// When true, StartDraw tries to inline each script as CDATA and StreamToFile skips copying
        /// the script files.
        /// </summary>
        private bool embedScripts = false;
        /// <summary>
        /// Script file names that StartDraw references or embeds and StreamToFile copies next to
        /// the output.
        /// </summary>
        private string[] javaList = new string[] {
      "svgmain.js"
    };
        /// <summary>
        /// Source folder for the script files; item names are appended with no separator, so the
        /// value must end in one.
        /// </summary>
        private string JavaPath = @"C:\fenberel7\BusinessLogic\RenderFormats\Resources\";
        /// <summary>
        /// After the base class writes the stream, copies each script that exists in JavaPath into
        /// the output file's folder, so the relative xlink:href written by StartDraw resolves.
        /// Copying happens only when the base write succeeded, extra info is on and scripts are not
        /// embedded. Missing source files and missing target folders are skipped silently, and the
        /// base result is returned unchanged.
        /// </summary>
        public override bool StreamToFile(MemoryStream stream, string filename)
        {
            var result = base.StreamToFile(stream, filename);
            if (result && useWriteExtraInfo && javaList != null && embedScripts == false)
            {
                foreach (var item in javaList)
                {
                    var path = JavaPath + item;
                    if (File.Exists(path))
                    {
                        var pathdic = Path.GetDirectoryName(filename);
                        if (Directory.Exists(pathdic))
                        {
                            var path2 = pathdic + "\\" + item;
                            // A read-only file already at the target would make the overwriting
                            // copy fail, so its attributes are reset first.
                            if (File.Exists(path2))
                                File.SetAttributes(path2, FileAttributes.Normal);
                            File.Copy(path, path2, true);
                            // Leaves the copied file writable, so the next export can overwrite
                            // it.
                            File.SetAttributes(path2, FileAttributes.Normal);
                        }
                    }
                }
            }
            return result;
        }
        /// <summary>
        /// Target of all SVG output; a null value is what IsScanMode reports as scan mode.
        /// </summary>
        private System.Xml.XmlWriter m_XmlWriter;
        /// <summary>
        /// Discards any previous writer, so each call begins a fresh document; a null stream leaves
        /// the renderer in scan mode.
        /// </summary>
        public override void InitializeStream(Stream stream)
        {
            base.InitializeStream(stream);
            m_XmlWriter = null;
            if (stream != null)
            {
                var settings = new XmlWriterSettings();
                // Character checking is off, so text and tooltip strings are written without the
                // writer rejecting characters XML does not allow.
                settings.CheckCharacters = false;
                settings.Encoding = Encoding.UTF8;
                if ((mExportFlags & SVGExportPropertiesFlags.IndentXMLElements) == SVGExportPropertiesFlags.IndentXMLElements)
                {
                    settings.Indent = true;
                }
                else
                {
                    settings.Indent = false;
                }
                // Indentation follows the IndentXMLElements flag as it stands at this call;
                // changing ExportFlags later does not alter the open writer's settings.
                m_XmlWriter = XmlWriter.Create(stream, settings);
            }
        }
        /// <summary>
        /// Handle id of the figure being written; StartWriteElementInfo sets it,
        /// WriteCurrentFigureHandleId emits it as idvalue, and EndWriteElementInfo clears it.
        /// </summary>
        private string mCurrentIdValue = "";
        /// <summary>
        /// Defaults to the current folder followed by the platform separator.
        /// </summary>
        private string mFullPath = "." + Path.DirectorySeparatorChar;
        /// <summary>
        /// Counter appended to clipPath ids, incremented on each push, so ids differ within one
        /// document.
        /// </summary>
        private int pathid = 1;
        public override string PathFileName
        {
            get { return mFullPath; }
            // Also points ImageBinds at the same folder, so exported images land beside the SVG
            // that references them.
            set
            {
                mFullPath = value;
                ImageBinds.ImagePath = mFullPath;
            }
        }
        /// <summary>
        /// Bit flags that may be combined with bitwise OR; each option is tested with a mask
        /// against mExportFlags.
        /// </summary>
        [Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        [TypeConverter(typeof(EnumTypeConverter))]
        [FlagsAttribute]
        [ComVisible(true)]
        public enum SVGExportPropertiesFlags : int
        {
            None = 0,
            IndentXMLElements = 1,
            WriteLayerInfo = 2,
            TextBoundaryPointerEvents = 4,
            UrlElementLink = 8,
            ToolTipElement = 0x10,
            SolidFill2d_HatchMode = 0x20,
            /// <summary>
            /// Default equals 2 | 8 | 16 = 26: layer attributes, link elements and title elements
            /// on, indentation and text hit areas off.
            /// </summary>
            Default = WriteLayerInfo | UrlElementLink | ToolTipElement
        }
        private SVGExportPropertiesFlags mExportFlags = SVGExportPropertiesFlags.Default;
        public SVGExportPropertiesFlags ExportFlags
        {
            get { return mExportFlags; }
            set { mExportFlags = value; }
        }
        public SvgRender(SVGExportPropertiesFlags exportflags=SVGExportPropertiesFlags.Default)
        {
          mExportFlags = exportflags;
        }
        /// <summary>
        /// True whenever no writer exists, meaning no stream was given to InitializeStream.
        /// </summary>
        public override bool IsScanMode { get { return m_XmlWriter == null; } }
        /// <summary>
        /// The write wrappers assume a writer exists; every caller checks IsScanMode first.
        /// </summary>
        private void WriteStartElement(string str)
        {
            m_XmlWriter.WriteStartElement(str);
        }
        private void WriteAttributeString(string attribute, string value)
        {
            m_XmlWriter.WriteAttributeString(attribute, value);
        }
        private void WriteEndElement()
        {
           m_XmlWriter.WriteEndElement();
        }
        /// <summary>
        /// Builds an SVG points list of "x,y " pairs with a trailing space, for example (1,2),(3,4)
        /// giving "1,2 3,4 " for a plain format. An empty list gives "", and no y flip is applied
        /// here.
        /// </summary>
        private string gPointsToString(gPoints pts, string format)
        {
            string str = "";
            foreach (gPoint pt in pts)
            {
                str += Serializer.DoubleToString(pt.x, format);
                str += ",";
                var y = pt.y;
                str += Serializer.DoubleToString(y, format);
                str += " ";
            }
            return str;
        }
        /// <summary>
        /// Writes only R, G and B as "rgb(r,g,b)"; alpha is dropped, and transparency is written
        /// separately through the opacity attribute.
        /// </summary>
        private string SystemColorToString(Color color)
        {
            return "rgb(" + color.R.ToString() + "," + color.G.ToString() + "," + color.B.ToString() + ")";
        }
        /// <summary>
        /// Emits the current figure's handle id only when extra info is on.
        /// </summary>
        private void WriteCurrentFigureHandleId()
        {
            if (useWriteExtraInfo)
                WriteAttributeString("idvalue", mCurrentIdValue);
        }
        /// <summary>
        /// Writes stroke-width and then stroke from the active pen.
        /// </summary>
        private void WritePenStroke()
        {
            WriteActiveWidth(false);
            WriteActiveStroke(false);
        }
        /// <summary>
        /// Formats the six 2D values of the matrix as an SVG "matrix(a b c d e f)" string. It
        /// returns null when As2dMatrix returns null, and callers then skip the element.
        /// </summary>
        private string Matrix2dString(Matrix mat, string format)
        {
            double[] m = mat.As2dMatrix();
            if (m == null)
                return null;
            return "matrix(" + Serializer.DoubleToString(m[0], format) + " " + Serializer.DoubleToString(m[1], format) + " " + Serializer.DoubleToString(m[2], format) + " " + Serializer.DoubleToString(m[3], format) + " " + Serializer.DoubleToString(m[4], format) + " " + Serializer.DoubleToString(m[5], format) + ")";
        }
        /// <summary>
        /// Writes an empty defs element directly after the root attributes and any scripts.
        /// </summary>
        private void writedefsAndFonts()
        {
            WriteStartElement("defs");
            WriteEndElement();
        }
        /// <summary>
        /// Standard TrueType styles use the font family name; other styles use the font file name
        /// without folder or extension. A null or empty file name is returned unchanged.
        /// </summary>
        private string getFontFileName(grTextStyle style)
        {
            string file = style.FontFile;
            if (style.IsStandardTTF)
                file = style.FontFamily.Name;
            else if (file != null && file != "")
                file = Path.GetFileNameWithoutExtension(file);
            return file;
        }
        public override System.Drawing.Color BackGroundColor
        {
            get
            {
                if (useExistingBackGroundColor)
                    return BkColor;
                return base.BackGroundColor;
            }
        }
        /// <summary>
        /// In pixel mode all coordinates use DoublePrecisionFormat2; in view mode they use the base
        /// precision.
        /// </summary>
        protected override string DoublePrecisionFormat
        {
            get
            {
                if (!useViewCoordsOutput)
                    return DoublePrecisionFormat2;
                return base.DoublePrecisionFormat;
            }
        }
        public override int CurveResolution
        {
            get
            {
                // A fixed curve resolution, independent of the base renderer's setting.
                return 2000;
            }
        }
        /// <summary>
        /// Patterned line types are handed to the line type while no highlight filter is active,
        /// and it draws the line pieces back through this renderer. Solid lines, or any line under
        /// a highlight filter, become a two-point polyline through DrawPLine.
        /// </summary>
        public override void DrawLine(object sender, gPoint sp, gPoint ep)
        {
            if (IsScanMode)
                return;
            if (!PenStyle.LineType.IsDrawSolid(this) && ActiveHighLightFilter == vdRender.HighLightFilter.Off)
                if (!useViewCoordsOutput)
                    PenStyle.LineType.DrawLine3d(sender, this, sp, ep, 0, true);
                else
                    PenStyle.LineType.DrawLine3d(sender, this, sp, ep, 0, true);
            else
            {
                gPoints pts = new gPoints();
                pts.Add(sp);
                pts.Add(ep);
                DrawPLine(sender, pts);
            }
        }
        /// <summary>
        /// Width is the larger of the pen's pixel width and DpiY * |MinPenWidth|, times
        /// ScaleMultiplier. With DpiY 96 and MinPenWidth 0.01, a 0.5 pixel pen is written as 0.96
        /// in pixel mode.
        /// </summary>
        private void WriteActiveWidth(bool forcewrite = false)
        {
            double width = PenStyle.GetPixelWidth(this);
            WriteAttributeString("stroke-width", Serializer.DoubleToString(Math.Max(width, (DpiY * Math.Abs(GlobalProperties.MinPenWidth))) * ScaleMultiplier, DoublePrecisionFormat));
        }
        private void WriteActiveStroke(bool forcewrite = false)
        {
            WriteAttributeString("stroke", SystemColorToString(SystemPenColor));
        }
        private void WriteActiveFill()
        {
            WriteAttributeString("fill", SystemColorToString(SystemPenColor));
        }
        private void WriteActiveOpacity(bool forcewrite = false)
        {
            // Alpha 0 to 255 mapped to 0 to 1, for example 128 giving about 0.502, always
            // formatted with DoublePrecisionFormat2.
            WriteAttributeString("opacity", Serializer.DoubleToString((double)PenStyle.AlphaBlending / 255.0, DoublePrecisionFormat2));
        }
        /// <summary>
        /// Opens the group element for a figure. With UrlElementLink set and a non-empty URL, it
        /// also opens an a element inside that group, so any attributes written later in this
        /// method go onto the a element. EndWriteElementInfo must close these elements in reverse
        /// order.
        /// </summary>
        private void StartWriteElementInfo(object obj)
        {
            WriteStartElement("g");
            if (useWriteExtraInfo)
            {
                WriteAttributeString("onmouseover", "element_mouseover(evt)");
                WriteAttributeString("onmouseout", "element_onmouseout(evt)");
                WriteAttributeString("onmousemove", "element_onmousemove(evt)");
                WriteAttributeString("pointer-events", "visiblePainted");
                WriteAttributeString("typename", obj.GetType().Name);
                IVDHandle hndl = obj as IVDHandle;
                if (hndl != null)
                {
                    mCurrentIdValue = hndl.HandleId.ToString();
                    WriteAttributeString("id", hndl.HandleId.ToString());
                }
                IToolTip tooltip = obj as IToolTip;
                if (tooltip != null && tooltip.ToolTip != "")
                {
                    WriteAttributeString("vd_tooltip", tooltip.ToolTip);
                }
            }
            IUrl url = obj as IUrl;
            if (url != null && url.URL != "")
            {
                if (useWriteExtraInfo)
                    WriteAttributeString("vd_url", url.URL);
                if ((mExportFlags & SVGExportPropertiesFlags.UrlElementLink) == SVGExportPropertiesFlags.UrlElementLink)
                {
                    WriteStartElement("a");
                    // Writes the xlink:href attribute using the xlink prefix declared on the svg
                    // root in StartDraw.
                    m_XmlWriter.WriteAttributeString("xlink", "href", null,  url.URL);
                }
            }
            if ((mExportFlags & SVGExportPropertiesFlags.WriteLayerInfo) == SVGExportPropertiesFlags.WriteLayerInfo)
            {
                ISupport_grLayer suportlayer = obj as ISupport_grLayer;
                if (suportlayer != null)
                {
                    IgrLayer layer = suportlayer.Layer;
                    if (layer != null)
                    {
                        WriteAttributeString("vd_layer", layer.Name);
                    }
                }
            }
        }
        /// <summary>
        /// Closes the a element under the same test StartWriteElementInfo used to open it, so a
        /// figure's URL must not change between the two calls. It then adds the title child to the
        /// group, if enabled, and closes the group.
        /// </summary>
        private void EndWriteElementInfo(object obj)
        {
            IUrl url = obj as IUrl;
            if (url != null && url.URL != "" &&
                        (mExportFlags & SVGExportPropertiesFlags.UrlElementLink) == SVGExportPropertiesFlags.UrlElementLink)
            {
                WriteEndElement();
            }
            if (useWriteExtraInfo)
                mCurrentIdValue = "";
            if ((mExportFlags & SVGExportPropertiesFlags.ToolTipElement) == SVGExportPropertiesFlags.ToolTipElement)
            {
                IToolTip tooltip = obj as IToolTip;
                if (tooltip != null && tooltip.ToolTip != "")
                {
                    WriteStartElement("title");
                    m_XmlWriter.WriteString(tooltip.ToolTip);
                    WriteEndElement();
                }
            }
            WriteEndElement();
        }
        /// <summary>
        /// The group opens before the base push, so everything the figure draws nests inside it.
        /// </summary>
        public override vdRender.DrawStatus PushDrawFigureList(object obj)
        {
            if (IsScanMode == false)
            {
                if (obj != null)
                    StartWriteElementInfo(obj);
            }
            return base.PushDrawFigureList(obj);
        }
        /// <summary>
        /// The figure is read before the base pop removes it, because EndWriteElementInfo needs its
        /// URL and tooltip to close exactly what was opened.
        /// </summary>
        public override vdRender.DrawStatus PopDrawFigureList()
        {
            object ob = null;
            if (DrawFigureList.Count > 0)
                ob = DrawFigureList.Peek();
            var b = base.PopDrawFigureList();
            if (IsScanMode == false)
            {
                if (ob != null)
                    EndWriteElementInfo(ob);
            }
            return b;
        }
        /// <summary>
        /// Pixel mode maps view coordinates to pixels; view mode leaves them unchanged and relies
        /// on the root group transform.
        /// </summary>
        private Matrix get_View2PixelMatrix
        {
            get
            {
                if (!useViewCoordsOutput)
                    return View2PixelMatrix;
                return Matrix.Identity;
            }
        }
        /// <summary>
        /// Pixel mode maps world coordinates straight to pixels; view mode applies only
        /// CurrentMatrix.
        /// </summary>
        private Matrix get_World2Pixelmatrix
        {
            get
            {
                if (!useViewCoordsOutput)
                    return World2Pixelmatrix;
                return CurrentMatrix;
            }
        }
        /// <summary>
        /// Converts pixel-based stroke widths into the output units: 1 in pixel mode, and PixelSize
        /// in view units otherwise.
        /// </summary>
        private double ScaleMultiplier
        {
            get
            {
                if (!useViewCoordsOutput)
                    return 1;
                return PixelSize;
            }
        }
        public override float DpiY
        {
            // Tied to Resolution, which is fixed at 96, so width minimums do not depend on the
            // output device.
            get { return Resolution; }
        }
        public override int Resolution
        {
            // Always reports 96; the setter still forwards the value to the base class.
            get { return 96; }
            set
            {
                base.Resolution = value;
            }
        }
        /// <summary>
        /// Writes the document header before calling base.StartDraw, leaving the svg root and the
        /// top group open for EndDraw to close. In scan mode it only updates properties and starts
        /// the base renderer.
        /// </summary>
        public override void StartDraw(bool updateproperties)
        {
            if (updateproperties)
                UpdateProperties();
            if (IsScanMode == false)
            {
                m_XmlWriter.WriteStartDocument();
                m_XmlWriter.WriteStartElement("svg", "http://www.w3.org/2000/svg");
                m_XmlWriter.WriteAttributeString("xmlns", "xlink", null, "http://www.w3.org/1999/xlink");
                m_XmlWriter.WriteAttributeString("xmlns", "ev", null, "http://www.w3.org/2001/xml-events");
                WriteAttributeString("version", "1.1");
                WriteAttributeString("baseProfile", "full");
                // The viewBox is the clip bounds taken into output space; for a pixel area from
                // 0,0 to 800,600 it reads "0 0 800 600".
                Box clp = ClipBounds.ToBox();
                clp.TransformBy(get_View2PixelMatrix);
                WriteAttributeString("viewBox", Serializer.DoubleToString(clp.Min.x, DoublePrecisionFormat) + " " + Serializer.DoubleToString(clp.Min.y, DoublePrecisionFormat) + " " +
                    Serializer.DoubleToString(clp.Width, DoublePrecisionFormat) + " " + Serializer.DoubleToString(clp.Height, DoublePrecisionFormat));
                WriteAttributeString("width", Width.ToString());
                WriteAttributeString("height", Height.ToString());
                // With "none", the viewBox is stretched to the width and height attributes without
                // keeping its proportions.
                WriteAttributeString("preserveAspectRatio", "none");
                WriteAttributeString("stroke-linecap", "round");
                WriteAttributeString("stroke-linejoin", "round");
                // Even-odd filling makes nested polygon rings appear as holes.
                WriteAttributeString("fill-rule", "evenodd");
                if (useWriteExtraInfo)
                {
                    WriteAttributeString("onload", "Init(evt)");
                    if (javaList != null)
                        foreach (var item in javaList)
                        {
                            WriteStartElement("script");
                            WriteAttributeString("type", "text/ecmascript");
                            string scripttext = null;
                            // Inline CDATA is used only when embedding is on and the resource
                            // lookup returns text; otherwise the element references the file by
                            // name, which StreamToFile copies beside the output.
                            if (embedScripts == true)
                            {
                                scripttext = ResourcesEx.GetJavaScript(item);
                            }
                            if (scripttext != null)
                            {
                                m_XmlWriter.WriteCData(scripttext);
                            }
                            else
                                m_XmlWriter.WriteAttributeString("xlink", "href", null, item);
                            WriteEndElement();
                        }
                }
                writedefsAndFonts();
                WriteStartElement("g");
                if (useWriteExtraInfo)
                    WriteAttributeString("id", "vd_top_graphics");
                if (useViewCoordsOutput)
                {
                    // The transform list applies right to left, so each point is translated and
                    // then mirrored: y becomes 2c - y, where c is the view center. With minY 0 and
                    // height 100, y = 0 maps to 100 and y = 100 maps to 0.
                    WriteAttributeString("transform", "scale(1,-1)  translate(0," + Serializer.DoubleToString(-2 * (clp.Min.y + clp.Height / 2), DoublePrecisionFormat) + ")");
                }
                else
                {
                    WriteAttributeString("transform", "translate(0,0)");
                }
            }
            base.StartDraw(updateproperties);
        }
        /// <summary>
        /// Returns without writing when drawing never started. The two end calls close the top
        /// group and the svg root, which assumes every figure and clip group has already been
        /// closed. Closing the writer flushes the stream, so another document needs a new
        /// InitializeStream.
        /// </summary>
        public override void EndDraw()
        {
            if (!Started)
                return;
            base.EndDraw();
            if (IsScanMode)
                return;
            WriteEndElement();
            WriteEndElement();
            m_XmlWriter.WriteEndDocument();
            m_XmlWriter.Close();
        }
        /// <summary>
        /// Depth of open clip groups: incremented on each push and decremented on each pop.
        /// </summary>
        private int clipid = 0;
        /// <summary>
        /// A push writes a clipPath holding the current clip polygons and opens a group that refers
        /// to it. A pop closes that group. If the clipping region has no polygons, nothing is
        /// written on either push or pop, so pushes and pops only balance while the region agrees
        /// at both times.
        /// </summary>
        public override void OnUpdateClipping(bool ispop)
        {
            if (IsScanMode || !Started)
                return;
            var paths = ClippingRegion.GetPolygons();
            if (paths == null) return;
            if (ispop)
            {
                clipid--;
                WriteEndElement();
                return;
            }
            clipid++;
            WriteStartElement("clipPath");
            // Ids run "clipId1", "clipId2" and so on, in document order.
            var pid = "clipId" + pathid.ToString();
            pathid++;
            WriteAttributeString("id", pid);
            foreach (var vpath in paths)
            {
                // Each clip polygon is mapped to output space and closed with z.
                var path = get_View2PixelMatrix.Transform(vpath, false);
                WriteStartElement("path");
                WriteAttributeString("d", "M" + gPointsToString(path, DoublePrecisionFormat) + " z");
                WriteEndElement();
            }
            WriteEndElement();
            WriteStartElement("g");
            WriteAttributeString("clip-path", "url(#" + pid + ")");
        }
        /// <summary>
        /// The two points are written without any transform, as pixel coordinates; in view mode the
        /// call writes nothing.
        /// </summary>
        public override void ClipPixelLineDraw(object sender, gPoint p1, gPoint p2)
        {
            if (IsScanMode)
                return;
            if (useViewCoordsOutput)
                return;
            var gpoints = new gPoints();
            gpoints.Add(p1);
            gpoints.Add(p2);
            WriteStartElement("polyline");
            WriteCurrentFigureHandleId();
            WritePenStroke();
            WriteAttributeString("fill", "none");
            WriteAttributeString("points", gPointsToString(gpoints, DoublePrecisionFormat));
            WriteEndElement();
        }
        /// <summary>
        /// Patterned lines go to the line type, as in DrawLine. Otherwise the points are copied so
        /// in-place transforms leave the caller's list untouched.
        /// </summary>
        public override void DrawPLine(object sender, gPoints points)
        {
            if (IsScanMode)
                return;
            if (!PenStyle.LineType.IsDrawSolid(this) && ActiveHighLightFilter == vdRender.HighLightFilter.Off)
            {
                PenStyle.LineType.DrawPLine3d(sender, this, points, 0);
                return;
            }
            gPoints pts = new gPoints();
            pts.AddRange(points);
            // With section clipping, points go from ECS to world space, are cut by the section
            // clips, and each surviving piece is mapped back to ECS and then to output space as
            // its own polyline. If no piece survives, nothing is written.
            if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On && SectionClips != null && SectionClips.Count > 0)
            {
                if (mEcs2WorldMatrix!=null)
                    mEcs2WorldMatrix.Transform(pts);
                vdArray<gPoints> paths = new vdArray<gPoints>(new gPoints[] { pts });
                SectionClips.CLipPoints(paths);
                if (paths.Count == 0)
                    return;
                foreach (var path in paths)
                {
                    if (mWorld2EcsMatrix!=null)
                        mWorld2EcsMatrix.Transform(path);
                    get_World2Pixelmatrix.Transform(path);
                    WriteStartElement("polyline");
                    WriteCurrentFigureHandleId();
                    WritePenStroke();
                    WriteAttributeString("fill", "none");
                    WriteActiveOpacity(false);
                    WriteAttributeString("points", gPointsToString(path, DoublePrecisionFormat));
                    WriteEndElement();
                }
                return;
            }
            get_World2Pixelmatrix.Transform(pts);
            WriteStartElement("polyline");
            WriteCurrentFigureHandleId();
            WritePenStroke();
            WriteAttributeString("fill", "none");
            WriteActiveOpacity(false);
            WriteAttributeString("points", gPointsToString(pts, DoublePrecisionFormat));
            WriteEndElement();
        }
        /// <summary>
        /// The base clear always runs; the SVG gets a filled polygon over the clip bounds only when
        /// writing and the color is not empty.
        /// </summary>
        public override void Clear(Color color, bool applyGradient)
        {
            base.Clear(color, applyGradient);
            if (IsScanMode)
                return;
            if (vdRender.IsColorEmpty(color))
                return;

            WriteStartElement("polygon");
            gPoints pts = new gPoints();
            pts.AddRange(ClipBounds.ToBox());
            get_View2PixelMatrix.Transform(pts);
            WriteAttributeString("points", gPointsToString(pts, DoublePrecisionFormat));
            WriteAttributeString("fill", SystemColorToString(color));
            WriteAttributeString("stroke", "none");
            WriteEndElement();
        }
        public override void DrawSolidPolygon(object sender, gPoints inpoints, vdRender.PolygonType ptype)
        {
            // The image pattern check runs before the scan-mode check, so a scan pass can still
            // register the material image.
            if (DrawImagePattern(sender, inpoints, ptype))
                return;
            if (IsScanMode)
                return;
            // Section clipping may change the points and the polygon type in place, or reject the
            // polygon entirely.
            if (!SectionClipPoints(ref inpoints, ref ptype, true))
                return;
            // A printing fill style other than UseObject or Solid, with no material, is drawn as a
            // hatch through grHatch. Triangle strips are first converted to plain points.
            if (PenStyle.MaterialBind == null &&
                PenStyle.PrintingExtra != null && PenStyle.PrintingExtra.FillStyle != PSFillStyleFlag.UseObject &&
                PenStyle.PrintingExtra.FillStyle != PSFillStyleFlag.Solid)
            {
                gPoints pts = inpoints;
                if (ptype == vdRender.PolygonType.TriangleStrip)
                    pts = gPoints.gPointsFromTriangleStrip(inpoints);
                grHatch.FillPolygon(sender, this, PenStyle.PrintingExtra.FillStyle, pts);
                return;
            }
            gPoints points = get_World2Pixelmatrix.Transform(inpoints, ptype == vdRender.PolygonType.TriangleStrip);
            WriteStartElement("polygon");
            WriteActiveOpacity(false);
            WriteActiveFill();
            WriteAttributeString("stroke", "none");
            WriteCurrentFigureHandleId();
            WriteAttributeString("points", gPointsToString(points, DoublePrecisionFormat));
            WriteEndElement();
        }
        /// <summary>
        /// Tries SHX and then TTF outline drawing. Otherwise it draws each character's shape
        /// segments as a hatch of polylines, advancing a running matrix by each shape's advance.
        /// Line breaks are skipped without advancing, and characters with no shape info draw
        /// nothing and do not advance the next one.
        /// </summary>
        private void DrawOutLineText(object sender, grTextStyle style, grTextStyleExtra extra, string str)
        {
            if (style.DrawSHXString(sender, this, extra, str))
                return;
            if (style.DrawTTFString(sender, this, extra, str))
                return;
            var chars = style.StringToCharArray(str, true);
            Matrix mat = new Matrix();
            for (int i = 0; i < chars.Length; i++)
            {
                char ch = chars[i];
                switch (ch)
                {
                    case '\n':
                        continue;
                    case '\r':
                        continue;
                }
                // The running matrix is pushed for the character and popped before the advance is
                // added, so each advance moves only the following characters.
                PushMatrix(mat);
                var shapeinfo = style.getShapeInfo(ch, null);
                if (shapeinfo != null)
                {
                    grHatch mline = new grHatch();
                    foreach (var cur in shapeinfo.mlinesegments)
                    {
                        // Segments with fewer than two points cannot form a polyline and are left
                        // out.
                        if (cur.Count > 1)
                            mline.Childs.AddItem(new grPLine() { Points = cur });
                    }
                    mline.Draw(this);
                    PopMatrix();
                    mat.TranslateMatrix(shapeinfo.advance_x, shapeinfo.advance_y, 0);
                }
                else
                {
                    PopMatrix();
                }
            }
        }
        /// <summary>
        /// Writes one text element with the style's font, or falls back to outline drawing for
        /// fonts that are not standard TrueType or for text only partly inside section clips. Fully
        /// clipped text, or text whose origin fails the section test, writes nothing.
        /// </summary>
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
        {
            style = style.GlobalStyle(extra);
            if (extra == null)
                extra = style.Extra;
            if (IsScanMode)
                return;
            if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On && SectionClips != null && SectionClips.Count > 0)
            {
                if (IsSectionVisible(mEcs2WorldMatrix.Transform(new gPoint())) == false)
                    return;
            }
            Box textbox = new Box(textBox ?? style.GetBaseTextBox(str, extra));
            bool drawlikepolyline = !style.IsStandardTTF;
            if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On && SectionClips != null && SectionClips.Count > 0)
            {
                var gpoints = textbox.TogPoints();
                gpoints.makeClosed();
                if (mEcs2WorldMatrix!=null)
                    mEcs2WorldMatrix.Transform(gpoints);
                var clp = SectionClips.CLipPoints(gpoints);
                if (clp == ClipTestFlag.InVisible)
                    return;
                if (clp == ClipTestFlag.PartialVisible)
                    drawlikepolyline = true;
            }
            // Decoration lines are drawn in text coordinates through DrawLine. With Ascent 1 and
            // TopLeftOffsetY 0, the underline sits at y = -1.2, the overline at y = 0.2, and the
            // strike-out at the middle of the box.
            if (extra.IsUnderLine)
                DrawLine(this, new gPoint(textbox.Left, -style.Ascent*0.2 - style.Ascent-style.TopLeftOffsetY),
                    new gPoint(textbox.Right, -style.Ascent*0.2 - style.Ascent - style.TopLeftOffsetY));
            if (extra.IsStrikeOut)
                DrawLine(this, new gPoint(textbox.Left, (textbox.Top + textbox.Bottom) / 2), new gPoint(textbox.Right, (textbox.Top + textbox.Bottom) / 2));
            if (extra.IsOverLine)
                DrawLine(this, new gPoint(textbox.Left, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY),
            new gPoint(textbox.Right, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY));

            // A hidden polygon over the text box catches pointer events; the text element then
            // turns its own pointer events off, so the box receives the mouse events instead.
            if ((mExportFlags & SVGExportPropertiesFlags.TextBoundaryPointerEvents) == SVGExportPropertiesFlags.TextBoundaryPointerEvents)
            {
                gPoints pts = new gPoints();
                pts.AddRange(textbox);
                get_World2Pixelmatrix.Transform(pts);
                WriteStartElement("polygon");
                WriteCurrentFigureHandleId();
                WriteActiveFill();
                WriteAttributeString("stroke", "none");
                WriteAttributeString("points", gPointsToString(pts, DoublePrecisionFormat));
                WriteAttributeString("pointer-events", "painted");
                WriteAttributeString("visibility", "hidden");
                WriteEndElement();
            }
            if (drawlikepolyline)
            {
                DrawOutLineText(sender, style, extra, str);
                return;
            }
            string transform = null;
            Matrix mat = new Matrix();
            // Glyphs are written at font-size 1, and this matrix scales them to EmHeight and
            // shifts them by the em height, top-left offset and ascent before applying
            // CurrentMatrix and view-to-pixel. For EmHeight 2, one font unit becomes 2 drawing
            // units.
            mat.ScaleMatrix(style.EmHeight, style.EmHeight, 1);
            mat.TranslateMatrix(0, -style.EmHeight, 0);
            mat.TranslateMatrix(style.TopLeftOffsetX, -(style.TopLeftOffsetY + style.Ascent), 0);
            mat.Multiply(CurrentMatrix);
            mat.Multiply(get_View2PixelMatrix);
            transform = Matrix2dString(mat, DoublePrecisionFormat8);
            if (transform == null)
                return;
            WriteStartElement("text");
            if ((mExportFlags & SVGExportPropertiesFlags.TextBoundaryPointerEvents) == SVGExportPropertiesFlags.TextBoundaryPointerEvents)
            {
                WriteAttributeString("pointer-events", "none");
            }
            WriteCurrentFigureHandleId();
            WriteAttributeString("transform", transform);
            var file = getFontFileName(style);
            WriteAttributeString("font-family", file);
            WriteActiveFill();
            WriteAttributeString("stroke", "none");
            WriteAttributeString("font-size", "1.0");
            str = new string(style.StringToCharArray(str, false));
            m_XmlWriter.WriteString(str);
            WriteEndElement();
        }
        /// <summary>
        /// Images exported by this format are written as PNG.
        /// </summary>
        public override ImageFormat imageFormat { get { return ImageFormat.Png; } }
        /// <summary>
        /// Returns false when there is no valid material, so the caller fills normally. In scan
        /// mode it registers the material image and returns true, so nothing else is drawn;
        /// otherwise it draws the pattern.
        /// </summary>
        private bool DrawImagePattern(object sender, gPoints inpoints, vdRender.PolygonType ptype)
        {
            if (PenStyle.MaterialBind == null || !PenStyle.MaterialBind.IsValid()) return false;
            if (IsScanMode)
            {
                ImageBinds.AddImage(sender, PenStyle.MaterialBind);
                return true;
            }
            return PureDrawImagePattern(sender, inpoints, ptype);
        }
        /// <summary>
        /// In scan mode it only registers the image. When writing, it looks up the name assigned
        /// during the scan, writes a 1 by 1 image element scaled to cWidth by cHeight through
        /// CurrentMatrix and view-to-pixel, and skips the image when no name or no 2D matrix
        /// exists.
        /// </summary>
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
            if (IsScanMode)
            {
                ImageBinds.AddImage(sender, cImage);
                return;
            }
            var imagename = ImageBinds.getImageName(sender, cImage);
            if (imagename == null) return;
            Matrix mat = new Matrix();
            mat.TranslateMatrix(0.0, -0.5, 0.0);
            mat.ScaleMatrix(cWidth, cHeight, 1);
            mat.TranslateMatrix(0.0, cHeight * 0.5, 0.0);
            mat.Multiply(CurrentMatrix);
            var transform = Matrix2dString(mat * get_View2PixelMatrix, DoublePrecisionFormat8);
            if (transform == null)
                return;
            bool restoreclip = false;
            // With section clipping, and when not called from the pattern path, the image
            // rectangle is clipped and pushed as a clip region, which wraps the image in a clip
            // group; it is popped after the image element.
            if (GlobalProperties.Wire2dSectionClip == vdRenderGlobalProperties.Wire2dSectionClipFlag.On &&
                !DrawImageFrom_PureDrawImagePattern && SectionClips != null && SectionClips.Count > 0)
            {
                gPoints pts = new gPoints(
                    new gPoint(0, 0), new gPoint(cWidth, 0), new gPoint(cWidth, cHeight), new gPoint(0, cHeight));
                vdRender.PolygonType ptype = vdRender.PolygonType.Simple;
                if (!SectionClipPoints(ref pts, ref ptype, true))
                    return;
                PushClipPerigram(CurrentMatrix, pts, MiviTro.Geometry.GpcWrapper.ClippingOperation.Intersection);
                restoreclip = true;
            }
            WriteStartElement("image");
            WriteAttributeString("transform", transform);
            WriteAttributeString("pointer-events", "all");
            WriteCurrentFigureHandleId();
            WriteAttributeString("width", "1");
            WriteAttributeString("height", "1");
            WriteAttributeString("x", "0");
            WriteAttributeString("y", "0");
            // A relative link: the file is expected beside the SVG under the scanned name and the
            // format's extension.
            m_XmlWriter.WriteAttributeString("xlink", "href", null, "./" + imagename + ImageExtension);
            WriteAttributeString("preserveAspectRatio", "none");
            WriteEndElement();
            if (restoreclip)
                PopClipPerigram();
        }
        /// <summary>
        /// Draws a polygon filled with an image by pushing a copied pen whose material is the
        /// image. The material matrix is the inverse of the image size times scale, rotated by
        /// angle. DrawSolidPolygon then takes the image-pattern path, and the pen is popped
        /// afterwards.
        /// </summary>
        public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, Vector scale, gPoints inpoints)
        {
            vdGdiPenStyle penstyle = new vdGdiPenStyle();
            penstyle.CopyFrom(PenStyle);
            penstyle.MaterialBind = cImage;
            Matrix mat = new Matrix();
            mat.ScaleMatrix(cImage.Width * scale.x, cImage.Height * scale.y, scale.z);
            mat.RotateZMatrix(angle);
            penstyle.MaterialMatrix = mat.GetInvertion();
            penstyle.color = Color.White;
            PushPenstyle(penstyle);
            DrawSolidPolygon(sender, inpoints, vdRender.PolygonType.Simple);
            PopPenstyle();
        }
    }
}
