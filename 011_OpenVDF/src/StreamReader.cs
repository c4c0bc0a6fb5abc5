/*
 * Rebuilds a vdDocument from a binary VDF stream. ReadDocument drives the load: it reads an
 * optional outer header with custom file properties, then the inner header, palette, images,
 * global settings and the table sections in a fixed order (hatch patterns, linetypes, layers, text
 * styles, dimstyles, blocks, model, lights, layouts), and only then resolves the active table
 * members by name. Every section reader consumes a fixed sequence of fields, so fields that are
 * not kept are still read to keep the stream aligned. The readers share the vdfReader, whose
 * Document property ReadDocument sets first; they use it for open flags, progress and name
 * references deferred through AddResolveProperty. Errors are turned into a false result, and the
 * document state saved at the start is restored either way.
 */
using System;
using System.Collections.Generic;
using System.IO;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.CommandLine;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Generics;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Render;
namespace OpenVDF
{
    /// <summary>
    /// Reader for VDF (MiviTro format).
    /// </summary>
    public partial class StreamReader
    {
        #region STATIC METHODS

        /// <summary>
        /// Verifies if a stream is valid version VDF file.
        /// </summary>
        /// <param name="stream">the stream</param>
        /// <returns> <c>true</c> if is valid version, <c>false</c> otherwise.</returns>
        public static bool IsVdfValid(MiviTro.Professional.Serialize.vdfReader stream, bool ismemorystream)
        {
            // Rewinds so the check does not depend on where the caller left the stream; the base
            // stream must support seeking.
            stream.BaseStream.Seek(0, System.IO.SeekOrigin.Begin);
            int major = 0;
            int minor = 0;
            string identificator = "";
            try
            {
                // Header layout is two Int32 version numbers followed by a VDF string; a stream
                // too short for these throws and lands in the catch below.
                major = stream.ReadInt32();
                minor = stream.ReadInt32();
                // The identifier is read even for memory streams so both branches consume the same
                // bytes, but only the file branch compares it.
                identificator = stream.ReadVDFString();
                // Clipboard-style memory streams carry no identifier worth checking, so only
                // version 5.1 is required for them.
                if (ismemorystream) return (major == 5 && minor == 1);
                // The identifier comparison ignores case, so any casing of the expected identifier
                // passes.
                return (major == 5 && minor == 1 && (string.Compare(identificator, "VectroDrawFormat", true) == 0));
            }
            catch
            {
                // Any read failure, such as a stream shorter than the header, is reported as an
                // invalid stream rather than thrown.
                return false;
            }

        }

        /// <summary>
        /// Load the document from a MiviTro Format file.
        /// </summary>
        /// <param name="document">The document to reconstruct the entities.</param>
        /// <param name="stream">The MiviTro Format <c>stream</c>.</param>
        /// <returns></returns>
        public static bool LoadFromStream(vdDocument document, System.IO.Stream stream)
        {
            try
            {
                // Wraps the raw stream in a new vdfReader and asks for the full file layout
                // (ismemorystream false), so the outer header with file properties must be
                // present. ReadDocument catches its own read errors; this catch covers exceptions
                // raised before its try block, such as a seek on a stream that cannot seek.
                return ReadDocument(new vdfReader(stream), document, false);
            }
            catch
            {
                return false;
            }
        }


        /// <summary>
        /// Reads the document
        /// </summary>
        /// <param name="stream">The vdf stream.</param>
        /// <param name="document">The document to be read.</param>
        /// <param name="ismemorystream">if set to <c>true</c> the document is versioned for copy/paste (e.g. no external file property).</param>
        /// <returns></returns>
        public static bool ReadDocument(vdfReader stream, vdDocument document, bool ismemorystream)
        {
            // The seek happens before the null check, so even a call with a null document
            // repositions the stream to its start.
            stream.BaseStream.Seek(0, System.IO.SeekOrigin.Begin);
            // A null document gives false without touching any document state, so the push/pop
            // pairs below are never left unbalanced.
            if (document == null) return false;
            bool ret = true;
            // Must come before any section reader runs: they all reach the document, its open
            // flags, progress meter and tables through stream.Document.
            stream.Document = document;
            // The document is emptied before reading, so a load that fails part way leaves a
            // partly filled document rather than the previous content.
            document.ClearAll(); 
            // The caller's setting is saved here and written back after the catch, so external
            // references are never loaded while reading.
            bool disable = document.DisableExternalReferencesLoad;
            document.DisableExternalReferencesLoad = true;
            // Freezes actions and disables undo for the duration of the load; both are popped
            // after the catch, so success and failure restore them alike.
            document.FreezeActionsStack.Push(true);
            document.UndoHistory.PushEnable(false); 
            // Starts the progress meter with a placeholder range of 100; it is restarted at
            // 213–214 once the real object count has been read.
            document.MeterProgress.start("Importing Drawing", 100);
            try
            {
                int major, minor;
                // Memory streams used for copy and paste have no outer header, so in that case the
                // file properties are left unchanged.
                if (!ismemorystream)
                {
                    major = stream.ReadInt32();
                    minor = stream.ReadInt32();
                    // The outer header must be version 5.1; otherwise the thrown message reaches
                    // RaiseGenericError and the load returns false.
                    if (major != 5 || minor != 1) throw new Exception("Usupported file version");
                    // The identifier string, a byte array and three reserved Int32 values are read
                    // only to advance past them.
                    string identificator = stream.ReadVDFString();
                    stream.ReadByteArray();
                    long reserved8 = stream.ReadInt32();
                    long reserved9 = stream.ReadInt32();
                    long reserved10 = stream.ReadInt32();
                    // Properties are cleared first so the pairs read next replace, rather than
                    // extend, any earlier set.
                    document.FileProperties.Reset();
                    {
                        // The count is the number of length-prefixed ASCII strings; they are taken
                        // in order as alternating names and values.
                        int count = stream.ReadInt32();
                        StringArray prop = new StringArray();
                        for (int i = 0; i < count; i++)
                        {
                            int len = stream.ReadInt32();
                            string v = stream.ReadASCIIChars(len);
                            prop.AddItem(v);
                        }
                        int res;
                        // An odd count is padded with an empty string so the last name still gets
                        // a value. Example: strings a, b, c become "a=b" and "c=".
                        Math.DivRem(prop.Count, 2, out res);
                        if (res != 0) prop.AddItem("");
                        // Steps two at a time, pairing each name with the following value; with
                        // zero strings no property is added.
                        for (int i = 0; i < prop.Count - 1; i += 2)
                        {
                            document.FileProperties.CustomProperties.AddItem(prop[i] + "=" + prop[i + 1]);
                        }
                    }
                }

                // The inner header is present in both file and memory streams, and it must also be
                // version 5.1.
                major = stream.ReadInt32();
                minor = stream.ReadInt32();
                if (major != 5 || minor != 1) throw new Exception("Usupported file version");
                // Marks the document as loaded from VDF whichever branch was taken above.
                document.FileProperties.ExternalFileVersion = "VDF";
                string idv = stream.ReadVDFString();
                // The code page is read before any further strings, and SetEncoding is applied at
                // once so every later string read uses it.
                short codepage = stream.ReadInt16();
                long reserve1 = stream.ReadInt32();
                long reserve2 = stream.ReadInt32();
                stream.SetEncoding(codepage);
                document.FileProperties.DefaultDrawingCodePage = (MiviTro.Render.grTextStyle.VdConstCodePage)codepage;
                // Number of per-color material records. A negative count aborts the load; zero
                // skips the material pass entirely.
                long numpsla = stream.ReadInt32();
                if (numpsla < 0) throw new Exception("Stream Reader error.");
                DoubleArray dlist = new DoubleArray();
                StringArray slist = new StringArray();
                List<byte> blist = new List<byte>();
                // Each record holds a scale, an image name and an alpha in the 0..1 range, which
                // is scaled to a byte by truncation, e.g. 0.5 * 255 = 127.5 gives 127.
                for (int i = 0; i < numpsla; i++)
                {
                    dlist.Add(stream.ReadDouble());
                    slist.AddItem(stream.ReadVDFString());
                    blist.Add((byte)(stream.ReadDouble() * 255));
                }
                // Palette and images must be loaded before the material records are applied,
                // because that loop indexes palette entries and adds images by name.
                ReadPalette(document.Palette, stream);
                ReadImages(document.Images, stream);
                // Only as many records as there are palette entries are applied. Example: 300
                // records against 255 entries applies 255 and drops the rest.
                for (int i = 0; i < Math.Min(numpsla, document.Palette.Count); ++i)
                {
                    vdColor vdc = document.Palette[i];
                    // The material image is taken from Images.Add using the stored name; the check
                    // below handles a null result.
                    vdc.MaterialImage = document.Images.Add(slist[i]);
                    double currentScale = dlist[i];
                    // A material matrix is kept only when an image exists and the scale differs
                    // from 1; otherwise it is cleared to null.
                    if (vdc.MaterialImage != null && currentScale != 1)
                    {
                        vdc.MaterialMatrix = new Matrix();
                        vdc.SetMaterialScale(currentScale);
                    }
                    else vdc.MaterialMatrix = null;
                    // The alpha byte computed while reading the record is applied to every entry
                    // in range, whether or not it has an image.
                    vdc.AlphaBlending = blist[i];
                }

                // Global drawing settings follow in fixed order; each value is assigned as soon as
                // it is read.
                document.LineWeight = (VdConstLineWeight)stream.ReadInt16();
                document.LineWeightDisplay = stream.ReadInt16() != 0;
                document.AngBase = stream.ReadDouble();
                document.Angdir = (VdConstAngDir)stream.ReadInt16();
                document.aunits.UType = (MiviTro.Geometry.AUnits.AUnitType)stream.ReadInt16();
                document.aunits.Precision = stream.ReadInt16();
                document.lunits.UType = (MiviTro.Geometry.LUnits.LUnitType)stream.ReadInt16();
                document.lunits.Precision = stream.ReadInt16();
                // Seeds the document's handle counter from an 8-byte value, so handles read
                // afterwards are set against this base.
                document.SetCurrentHandle(vdHandle.ValueFrom8Bytes(stream.ReadBytes(8)));
                document.PointStyleMode = stream.ReadInt32();
                document.PointStyleSize = stream.ReadDouble();
                // A stored point size of zero is replaced with 1.0.
                if (document.PointStyleSize == 0) document.PointStyleSize = 1.0;
                document.BasePoint = new gPoint(stream.ReadDouble(), stream.ReadDouble(), stream.ReadDouble());
                // Paper offsets, a point and paper settings are read into locals that are not used
                // further; they still have to be consumed.
                double downleftoffsetx = stream.ReadDouble();
                double downleftoffsety = stream.ReadDouble();
                double upperrightoffsetx = stream.ReadDouble();
                double upperrightoffsety = stream.ReadDouble();
                stream.ReadPoint();
                int paperunittype = stream.ReadInt32();
                double paperwidth = stream.ReadDouble();
                double paperheight = stream.ReadDouble();
                double paperoffsetx = stream.ReadDouble();
                int Landscape = stream.ReadInt32();
                // Array initializer elements are evaluated left to right, so the first five
                // doubles are taken in stream order and the sixth is read on the next line.
                double[] dim_overrides = new double[] { stream.ReadDouble(), stream.ReadDouble(), stream.ReadDouble(), stream.ReadDouble(), stream.ReadDouble(), 0 };
                dim_overrides[5] = stream.ReadDouble();
                // Grid and snap settings are kept in locals and applied only after all tables
                // load, at the end of the try block.
                bool grid_mode = (stream.ReadInt32() != 0) ? true : false;
                double grid_space_x = stream.ReadDouble();
                double grid_space_y = stream.ReadDouble();
                bool snap_mode = (stream.ReadInt32() != 0) ? true : false;
                double snap_space_x = stream.ReadDouble();
                double snap_space_y = stream.ReadDouble();
                double snap_angle = stream.ReadDouble();
                vdRender.VdConstSnapStyle snap_style = (vdRender.VdConstSnapStyle)stream.ReadInt16();
                vdRender.VdConstSnapIso snap_iso = (vdRender.VdConstSnapIso)stream.ReadInt16();
                double snap_basex = stream.ReadDouble();
                double snap_basey = stream.ReadDouble();
                gPoint p1 = new gPoint();
                gPoint p2 = new gPoint();
                p1.x = stream.ReadDouble();
                p1.y = stream.ReadDouble();
                p2.x = stream.ReadDouble();
                p2.y = stream.ReadDouble();
                // Limits are rebuilt from exactly the two corner points read here.
                document.Limits.Empty();
                document.Limits.AddPoint(p1);
                document.Limits.AddPoint(p2);
                document.OrthoMode = stream.ReadInt32() != 0;
                document.LineTypeScale = stream.ReadDouble();
                // The active pen color is filled in place on the document's existing color object.
                ReadColor(document.ActivePenColor, stream);
                // The pen style and the layer, text style and dimstyle names are only stored now;
                // they are resolved at 244–251, after the tables they refer to have been read.
                short penstyle = stream.ReadInt16();
                string layername = stream.ReadVDFString();
                string textstylename = stream.ReadVDFString();
                string dimstylename = stream.ReadVDFString();
                // The object count restarts the progress meter with a real total; ReadHandle
                // advances it once for each handle read.
                long objcount = stream.ReadInt32();
                document.MeterProgress.stop();
                document.MeterProgress.start("Importing Drawing", objcount);
                // These six doubles are read only to stay aligned with the stream.
                double textgen = stream.ReadDouble();
                double dime1 = stream.ReadDouble();
                double dime2 = stream.ReadDouble();
                double dimscale = stream.ReadDouble();
                double cachedcurvesbuildaccuracy = stream.ReadDouble();
                double cachedcurvesdrawaccuracy = stream.ReadDouble();
                // Linetypes must be read before layers and entities, because ReadLayer and the
                // figure readers map linetype codes through ConvertFromVDF against
                // document.LineTypes.
                ReadHatchPatterns(document.HatchPatterns, stream);
                ReadLinetypes(document.LineTypes, stream);
                {
                    // This block of dimstyle records is read field by field and discarded; the
                    // dimstyles that are kept come from ReadDimstyles below.
                    long dimstylecount = stream.ReadInt32();
                    for (long i = 0; i < dimstylecount; ++i)
                    {
                        string dimstylename1 = stream.ReadVDFString();
                        string dimvalue = stream.ReadVDFString();
                        int dimcontrol = stream.ReadInt32();
                        string dimgraf = stream.ReadVDFString();
                    }


                }
                // Table order must match the stream: layers, text styles, dimstyles, blocks, the
                // model layout, lights, then paper layouts.
                ReadLayers(document.Layers, stream);
                ReadTextStyles(document.TextStyles, stream);
                ReadDimstyles(document.DimStyles, stream);
                ReadBlocks(document.Blocks, stream);
                // The model is read into the document's existing Model object, since ReadLayout
                // reuses a non-null layout instead of creating one.
                ReadLayout(document.Model, stream);
                // The model layout is added to the document's handle table here after it has been
                // read.
                document.AddObjectHandleToTable(document.Model);
                ReadLights(document.Lights, stream);
                ReadLayouts(document.LayOuts, stream);

                // Converts the stored pen style code into a linetype now that the linetype table
                // is populated.
                document.ActiveLineType = ConvertFromVDF((int)penstyle, document.LineTypes);
                // An exception from the layer lookup is swallowed, leaving the active layer as
                // EnsureDefaults at the end sets it.
                try
                {
                    document.ActiveLayer = document.Layers.FindName(layername);
                }
                catch { }
                document.ActiveTextStyle = document.TextStyles.FindName(textstylename);
                document.ActiveDimStyle = document.DimStyles.FindName(dimstylename);
                // The active layout name comes after all tables, so it can be looked up
                // immediately in the freshly read layouts.
                string layoutname = stream.ReadVDFString();
                document.ActiveLayOut = document.LayOuts.FindName(layoutname);
                // This 8-byte handle is read to keep the stream position but is not used.
                vdHandle hact = vdHandle.ValueFrom8Bytes(stream.ReadBytes(8));

                // Grid and snap values read earlier are applied now, after the tables and layouts
                // have been populated.
                document.GridMode = grid_mode;
                document.GridSpaceX = grid_space_x;
                document.GridSpaceY = grid_space_y;
                document.SnapMode = snap_mode;
                document.SnapSpaceX = snap_space_x;
                document.SnapSpaceY = snap_space_y;
                document.SnapAngle = snap_angle;
                document.SnapStyle = snap_style;
                document.SnapIso = snap_iso;
                document.SnapBase.x = snap_basex;
                document.SnapBase.y = snap_basey;
            }
            catch (Exception ex)
            {
                // On any failure the load returns false and the message is raised as a generic
                // error; what was already read stays in the document.
                ret = false;
                document.RaiseGenericError("vdDocument.Open", ex.Message);
            }
            // Everything from here runs after both success and failure, undoing the setup done
            // before the try block.
            document.MeterProgress.stop();
            document.EnsureDefaults();
            // Pops pair with the pushes made before the try; their order mirrors the setup.
            document.FreezeActionsStack.Pop();
            document.UndoHistory.PopEnable();
            // Restores the caller's external-reference setting saved at the start.
            document.DisableExternalReferencesLoad = disable;
            return ret;
        }


        /// <summary>
        /// Load section of document color from file.
        /// </summary>
        /// <param name="incolor">The incolor.</param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdColor ReadColor(vdColor incolor, vdfReader stream)
        {
            // A non-null incolor is filled in place; null gets a new vdColor. Callers that pass
            // null rely on the return value.
            vdColor ret = null;
            if (incolor is vdColor)
            {
                ret = (vdColor)incolor;
            }
            else
            {
                ret = new vdColor();
            }
            // A color is stored as one Int32 that FromInt32 decodes.
            int col = stream.ReadInt32();
            ret.FromInt32(col);
            return ret;
        }


        /// <summary>
        /// Load section of document hatch pattern from file.
        /// </summary>
        /// <param name="inpattern">The inpattern.</param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdHatchPattern ReadHatchPattern(vdHatchPattern inpattern, vdfReader stream)
        {
            // With no pattern supplied, a new one named "Unknown" is created; a supplied pattern
            // keeps its name.
            vdHatchPattern pattern = null;
            if (inpattern is vdHatchPattern)
            {
                pattern = (vdHatchPattern)inpattern;
            }
            else
            {
                pattern = new vdHatchPattern();
                pattern.Name = "Unknown";
            }
            // Existing lines are removed so the pattern holds only what this record contains.
            pattern.PatternLines.RemoveAll();
            // headersize caps how many lines are kept (see the trim below); sizeleft is the byte
            // length of the line data that follows.
            short headersize = stream.ReadInt16();
            int sizeleft = stream.ReadInt32();
            int read = 0;
            int sizestructread = 0;
            // Before each field its size is added to read, and the loop breaks if that would pass
            // sizeleft, so no field is read beyond the declared block; sizestructread remembers
            // the size of the last field attempted.
            while (read < sizeleft)
            {
                sizestructread = sizeof(double);
                read += sizeof(double);
                if (read > sizeleft) break;
                double patternangle = stream.ReadDouble();
                sizestructread = sizeof(double);
                read += sizeof(double);
                if (read > sizeleft) break;
                double patternbasepointx = stream.ReadDouble();
                sizestructread = sizeof(double);
                read += sizeof(double);
                if (read > sizeleft) break;
                double patternbasepointy = stream.ReadDouble();
                sizestructread = sizeof(double);
                read += sizeof(double);
                if (read > sizeleft) break;
                double patternxoffset = stream.ReadDouble();
                sizestructread = sizeof(double);
                read += sizeof(double);
                if (read > sizeleft) break;
                double patternyoffset = stream.ReadDouble();
                sizestructread = sizeof(short);
                read += sizeof(short);
                if (read > sizeleft) break;

                short dashcount = stream.ReadInt16();

                double[] dashes = null;
                // Lines with a dash count of zero or less get a null dash array.
                if (dashcount > 0)
                {
                    dashes = new double[dashcount];
                    for (int i = 0; i < dashcount; ++i)
                    {
                        sizestructread = sizeof(double);
                        read += sizestructread;
                        // This break leaves only the dash loop, so the line is still added with
                        // its unread dashes left at 0, and the outer loop then ends because read
                        // already exceeds sizeleft.
                        if (read > sizeleft) break;
                        dashes[i] = stream.ReadDouble();
                    }
                }
                // A line is added only after all five doubles and the dash count fit; a break
                // earlier in the line leaves the while loop without adding it.
                pattern.PatternLines.AddItem(new MiviTro.DrawElements.grPatternLine(patternangle, patternbasepointx, patternbasepointy, patternxoffset, patternyoffset, dashes, false));
            }
            // read minus sizestructread is the number of bytes actually consumed; whatever remains
            // of the block is skipped. Example: sizeleft 46, one line of 42 bytes, then the next
            // angle would bring read to 50, so 46 - 42 = 4 bytes are skipped.
            if (read != sizeleft && sizestructread > 0 && (read - sizestructread) < sizeleft)
            {
                stream.ReadBytes(sizeleft - (read - sizestructread));
            }

            // Trims lines from the end down to headersize. Example: 5 lines read with headersize 3
            // removes the last 2.
            int cnt = pattern.PatternLines.Count;
            if ((cnt > 0) && (cnt > headersize))
            {
                for (int i = cnt; i > headersize; --i)
                {
                    pattern.PatternLines.RemoveAt(pattern.PatternLines.Count - 1);
                }
            }

            // A pattern left with no lines gives null, even when the caller supplied one.
            if (pattern.PatternLines.Count > 0) return pattern;
            return null;
        }


        /// <summary>
        /// Load section of hatch properties from file used by Polymesh or Polyhatch.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdHatchProperties ReadHatchProperties(vdfReader stream)
        {
            // A fresh property set is created for each call and associated with the reading
            // document.
            vdHatchProperties ret = new vdHatchProperties();
            ret.SetUnRegisterDocument(stream.Document); 
            // Bit 64 turns off boundary drawing and bit 1024 is simply dropped; the remainder
            // becomes the fill mode. Example: 65 gives DrawBoundary false and fill mode 1.
            int fillmode = stream.ReadInt16();
            if ((fillmode & 64) > 0)
            {
                ret.DrawBoundary = false;
                fillmode -= 64;
            }
            if ((fillmode & 1024) > 0)
            {
                fillmode -= 1024;
            }
            // Fill color and then background fill color are filled in place on the new properties.
            ReadColor(ret.FillColor, stream);
            ReadColor(ret.FillBkColor, stream);
            // This one string is used according to the fill mode: as a pattern name, an image file
            // name or a block name.
            string hb = stream.ReadVDFString();
            ret.HatchScale = stream.ReadDouble();
            ret.HatchAngle = stream.ReadDouble();
            // The embedded pattern is always read, whatever the fill mode, so the stream stays
            // aligned.
            ret.HatchPattern.CopyFrom(ReadHatchPattern(null, stream));
            // The fill mode is set after the pattern is copied so the name override below applies
            // to the copied pattern.
            ret.FillMode = (VdConstFill)fillmode;
            if (ret.FillMode == VdConstFill.VdFillModePattern && hb != "")
            {
                ret.HatchPattern.Name = hb;
            }
            // Image fill keeps only the file-name part of the stored path and looks it up or adds
            // it in the document's images; unlike the block case, there is no check for an empty
            // string.
            if (ret.FillMode == VdConstFill.VdFillModeImage)
            {
                hb = MiviTro.Professional.Utilities.vdGlobals.GetFileName(hb);
                ret.HatchImage = stream.Document.Images.Add(hb);
            }
            else if (ret.FillMode == VdConstFill.VdFillModeHatchBlock && hb != "")
            {
                // Block fill also keeps only the file-name part and takes the block from
                // Blocks.Add with that name.
                hb = MiviTro.Professional.Utilities.vdGlobals.GetFileName(hb);
                ret.HatchBlock = stream.Document.Blocks.Add(hb);

            }
            return ret;
        }


        /// <summary>
        /// Load section of palette from file.
        /// </summary>
        /// <param name="ret">The ret.</param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdPalette ReadPalette(vdPalette ret, vdfReader stream)
        {
            // The palette is cleared and refilled with exactly 255 entries after the background
            // color.
            ret.RemoveAll();
            // Colors are packed with red in the low byte, then green, then blue. Example:
            // 0x00FF8000 gives R 0, G 128, B 255.
            int bkg = stream.ReadInt32();
            ret.Background = System.Drawing.Color.FromArgb((byte)bkg, (byte)(((ushort)bkg) >> 8), (byte)(bkg >> 16));
            // The entry count is fixed, not read from the stream, so the palette section always
            // spans 256 Int32 values.
            for (int etk = 0; etk < 255; ++etk)
            {
                bkg = stream.ReadInt32();
                vdColor col = new vdColor();
                col.FromRGB((byte)bkg, (byte)(((ushort)bkg) >> 8), (byte)(bkg >> 16));
                ret.AddItem(col);
            }
            // When entry 6 equals the background it is replaced: white if the background's ARGB
            // value is 0, black otherwise.
            if (ret.Background.Equals(ret[6].AsSystemColor()))
            {
                if (ret.Background.ToArgb() == 0)
                {
                    ret[6].FromRGB(255, 255, 255);
                }
                else
                {
                    ret[6].FromRGB(0, 0, 0);
                }
            }

            return ret;
        }


        /// <summary>
        /// Load section of XProperty from file.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdXProperty ReadXproperty(vdfReader stream)
        {
            // The name is an Int32 length followed by that many ASCII characters.
            vdXProperty ret = new vdXProperty();
            ret.Name = stream.ReadASCIIChars(stream.ReadInt32());
            VdConstXPropType type = (VdConstXPropType)stream.ReadInt32();
            // len is the payload byte count; the first three branches accept a payload only when
            // len matches the type's size as well as the type.
            short len = stream.ReadInt16();
            // Example: a layer or style type with len 4 reads an Int32; the same type with any
            // other len matches none of the branches and throws.
            if (len == sizeof(int) && (type == VdConstXPropType.VdConstXPropTypeLayer || type == VdConstXPropType.VdConstXPropTypeStyle))
            {
                ret.PropValue = stream.ReadInt32();
            }
            else if
                    (len == sizeof(double) && (type == VdConstXPropType.VdConstXPropTypeDouble || type == VdConstXPropType.VdConstXPropTypeAngle || type == VdConstXPropType.VdConstXPropTypeScale))
            {
                ret.PropValue = stream.ReadDouble();
            }
            else if (len == 3 * sizeof(double) && (type == VdConstXPropType.VdConstXPropTypePoint3d || type == VdConstXPropType.VdConstXPropTypePoint2d || type == VdConstXPropType.VdConstXPropTypeFirstVector || type == VdConstXPropType.VdConstXPropTypeSecondVector))
            {
                gPoint p = new gPoint();
                p.x = stream.ReadDouble();
                p.y = stream.ReadDouble();
                p.z = stream.ReadDouble();
                ret.PropValue = p;
            }
            else
                if (type == VdConstXPropType.VdConstXPropTypeByteArray)//Byte array
                {
                    // Byte-array payloads read exactly len single bytes; a len of zero or less
                    // gives an empty array.
                    ByteArray bytearray = new ByteArray();
                    for (short k = 0; k < len; ++k)
                    {
                        bytearray.AddItem(stream.ReadByte());

                    }
                    ret.PropValue = bytearray;
                }
                else if (type == VdConstXPropType.VdConstXPropTypeString)
                {
                    // String and handle payloads are len ASCII characters; a handle is parsed from
                    // that text.
                    ret.PropValue = stream.ReadASCIIChars(len);
                }
                else if (type == VdConstXPropType.VdConstXPropTypeHandle)
                {
                    ret.PropValue = new vdHandle(stream.ReadASCIIChars(len));
                }
                else
                {
                    // Any other type, or a size that does not match its type, aborts the load.
                    throw (new Exception("Stream Reader error."));
                }
            return ret;
        }


        /// <summary>
        /// Load section of attribs collection from stream.
        /// </summary>
        /// <param name="attribs">The attribs collection</param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadAttribs(vdAttribs attribs, vdfReader stream)
        {
            // Each attribute record is preceded by an Int32 tag that must be 2; any other value
            // throws, which ReadDocument turns into a failed load.
            attribs.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 2)
                    throw (new Exception("Stream ReadAttribs Reader error."));
                vdAttrib newobj = ReadAttrib(stream);
                attribs.AddItem(newobj);
            }
        }


        /// <summary>
        /// Load section of blocks collection from stream.
        /// </summary>
        /// <param name="blocks">The blocks collection</param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadBlocks(vdBlocks blocks, vdfReader stream)
        {
            // Same pattern as the other tables: clear, then count tagged records (tag 3 for
            // blocks), then EnsureDefaults.
            blocks.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 3)
                    throw (new Exception("Stream Reader error."));
                vdBlock newobj = ReadBlock(stream);
                blocks.AddItem(newobj);
            }
            // Run after every block has been added.
            blocks.EnsureDefaults();
        }


        /// <summary>
        /// Load section of dimstyles collection from stream.
        /// </summary>
        /// <param name="styles"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadDimstyles(vdDimstyles styles, vdfReader stream)
        {
            // Dimstyle records carry tag 14; EnsureDefaults runs after they are added.
            styles.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 14)
                    throw (new Exception("Stream Reader error."));
                vdDimstyle newobj = ReadDimstyle(stream);
                styles.AddItem(newobj);
            }
            styles.EnsureDefaults();
        }


        /// <summary>
        /// Load section of entities collection from stream.
        /// </summary>
        /// <param name="ents"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadEntities(vdEntities ents, vdfReader stream)
        {
            // Unlike the tables, the entity collection is not cleared first; figures are appended
            // to what it holds.
            vdFigure fig = null;
            {
                int entcount = stream.ReadInt32();
                ObjectCode code;
                for (int i = 0; i < entcount; ++i)
                {
                    // Each entity starts with an Int32 object code that selects the reader; each
                    // reader consumes exactly that entity's fields.
                    code = (ObjectCode)stream.ReadInt32();
                    fig = null;
                    switch (code)
                    {
                        case ObjectCode.COD_3DFACE:
                            fig = Read3DFace(stream);
                            break;
                        case ObjectCode.COD_ARC:
                            fig = ReadArc(stream);
                            break;
                        case ObjectCode.COD_ATTRIBDEF:
                            fig = ReadAttribDef(stream);
                            break;
                        case ObjectCode.COD_CIRCLE:
                            fig = ReadCircle(stream);
                            break;
                        case ObjectCode.COD_ELLIPSE:
                            fig = ReadEllipse(stream);
                            break;
                        case ObjectCode.COD_IMAGE:
                            fig = ReadImage(stream);
                            break;
                        case ObjectCode.COD_INSERT:
                            fig = ReadInsert(stream);
                            break;
                        case ObjectCode.COD_LINE:
                            fig = ReadLine(stream);
                            break;
                        case ObjectCode.COD_POINT:
                            fig = ReadPoint(stream);
                            break;
                        case ObjectCode.COD_POLYFACE:
                            fig = ReadPolyface(stream);
                            break;
                        case ObjectCode.COD_POLYHATCH:
                            fig = ReadPolyhatch(stream);
                            break;
                        case ObjectCode.COD_POLYLINE:
                            fig = ReadPolyline(stream);
                            break;
                        case ObjectCode.COD_RECT:
                            fig = ReadRect(stream);
                            break;
                        case ObjectCode.COD_TEXT:
                            fig = ReadText(stream);
                            break;
                        case ObjectCode.COD_VIEWPORT:
                            fig = ReadViewport(stream);
                            break;
                        case ObjectCode.COD_DIMENSION:
                            fig = ReadDimension(stream);
                            break;
                        default:
                            // An unknown code throws unless the document's open flags include
                            // vdOpenIgnoreUnknownEntities; in that case fig stays null and is
                            // passed to AddItem below.
                            if ((stream.Document.Openflags & OpenVdfFlags.vdOpenIgnoreUnknownEntities) != OpenVdfFlags.vdOpenIgnoreUnknownEntities)
                            {
                                throw (new Exception("Stream Reader error."));
                            }
                            break;
                    }

                    // Runs for every code, including the ignored unknown case where fig is null.
                    ents.AddItem(fig);

                }
            }
        }


        /// <summary>
        /// Load section of hatchpatterns collection from stream.
        /// </summary>
        /// <param name="patterns"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadHatchPatterns(vdHatchPatterns patterns, vdfReader stream)
        {
            // Patterns carry no record tag; AddStandards runs after all stored patterns are added.
            patterns.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                vdHatchPattern pattern = new vdHatchPattern();
                // Pattern names are fixed 32-character fields.
                string name = stream.ReadASCIIChars(32);
                // With the vdRecoverInvalidTable flag, an invalid name is replaced with a unique
                // name built from "Recover" instead of being kept.
                if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(name))
                {
                    name = patterns.getUniqueTableName("Recover");
                }
                pattern.Name = name;
                ReadHatchPattern(pattern, stream);
                patterns.AddItem(pattern);
            }
            patterns.AddStandards();
        }


        /// <summary>
        /// Load section of images collection from stream.
        /// </summary>
        /// <param name="images"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadImages(vdImages images, vdfReader stream)
        {
            // The image table is cleared and rebuilt; duplicate names are resolved below.
            images.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                vdImageDef resu = ReadImageDef(stream);
                // For a valid image whose name already exists, the existing definition is replaced
                // only if its own image is invalid; otherwise the new one is disposed and the
                // existing one kept.
                if (resu.Image.IsValid())
                {
                    vdImageDef def = images.FindName(resu.Name);
                    if (def != null)
                    {
                        if (!def.Image.IsValid())
                        {
                            images.RemoveItem(def);
                            def.Dispose();
                            images.AddItem(resu);
                        }
                        else
                        {
                            resu.Dispose();
                        }
                    }
                    else
                    {
                        images.AddItem(resu);
                    }
                }
                else
                {
                    // Definitions whose image is not valid are always added, without a name check.
                    images.AddItem(resu);
                }
            }
        }


        /// <summary>
        /// Load section of layers collection from stream.
        /// </summary>
        /// <param name="layers"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadLayers(vdLayers layers, vdfReader stream)
        {
            // Layer records carry tag 6; EnsureDefaults runs after they are added.
            layers.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 6)
                    throw (new Exception("Stream Reader error."));
                vdLayer newobj = ReadLayer(stream);
                layers.AddItem(newobj);
            }
            layers.EnsureDefaults();
        }


        /// <summary>
        /// Load section of layouts collection from stream.
        /// </summary>
        /// <param name="layouts"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadLayouts(vdLayouts layouts, vdfReader stream)
        {
            // Paper layouts carry tag 22 and are always read into new objects, since null is
            // passed to ReadLayout.
            layouts.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 22)
                    throw (new Exception("Stream Reader error."));
                vdLayout newobj = ReadLayout(null, stream);
                // Wire3d is turned into Wire2d for every paper layout read here; the model layout
                // is not subject to this.
                if (newobj.RenderMode == vdRender.Mode.Wire3d) newobj.RenderMode = vdRender.Mode.Wire2d;
                layouts.AddItem(newobj);
            }
        }


        /// <summary>
        /// Load section of lights collection from stream.
        /// </summary>
        /// <param name="lights"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadLights(vdLights lights, vdfReader stream)
        {
            lights.RemoveAll();
            // The default light is always present and is read in place before the count of
            // additional lights.
            ReadLight(lights.Default, stream);
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                lights.AddItem(ReadLight(null, stream));
            }
        }


        /// <summary>
        /// Load section of linetypes collection from file.
        /// </summary>
        /// <param name="linetypes"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadLinetypes(vdLineTypes linetypes, vdfReader stream)
        {
            linetypes.RemoveAll();
            // Linetype records have a fixed size, whatever their segment count.
            int numtypes = stream.ReadInt32();
            int shape_size = 0;
            int r_size = 0;
            // Computes by reference the byte counts skipped inside each record: shape_size inside
            // every segment slot and r_size after the name and comment.
            vdfReader.GetStructAddMemSize(vdfReader.GetStructAddMemSize(174, ref shape_size) * 30 + sizeof(int) + 512 * 2 + sizeof(double), ref r_size);
            for (int i = 0; i < numtypes; ++i)
            {
                // numsegs says how many of the 30 segment slots are real; all 30 are always read.
                int numsegs = stream.ReadInt32();
                vdLineType newtype = new vdLineType();
                // Name and comment are fixed 512-character fields.
                string name = stream.ReadASCIIChars(512);
                // Recovery names are made unique against the document's LineTypes table, not
                // against the collection passed in.
                if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(name))
                {
                    name = stream.Document.LineTypes.getUniqueTableName("Recover");
                }
                newtype.Name = name;
                newtype.Comment = stream.ReadASCIIChars(512);
                // Skips the padding computed above, before the segment slots.
                stream.ReadBytes(r_size);

                // Each slot has the same layout: dash length, two skipped bytes, flag, shape
                // number, shape_size skipped bytes, four doubles and two 64-character strings.
                for (int j = 0; j < 30; ++j)
                {
                    LineTypeSegment newelm = new LineTypeSegment();
                    newelm.DashLen = stream.ReadDouble();
                    stream.ReadByte();
                    stream.ReadByte();
                    newelm.Flag = (LineTypeSegment.LineTypeElementType)stream.ReadInt16();
                    newelm.Shapenumber = stream.ReadUInt16();
                    stream.ReadBytes(shape_size);
                    newelm.ShapeScale = stream.ReadDouble();
                    newelm.ShapeRotation = stream.ReadDouble();
                    newelm.ShapeOffsetX = stream.ReadDouble();
                    newelm.ShapeOffsetY = stream.ReadDouble();
                    newelm.shapefontfilename = stream.ReadASCIIChars(64);
                    newelm.ShapeText = stream.ReadASCIIChars(64);
                    // Only slots below numsegs are kept. Example: numsegs 2 keeps slots 0 and 1
                    // and drops the other 28; a count above 30 keeps all 30.
                    if (j < numsegs) newtype.Segments.AddItem(newelm);
                    else newelm = null;
                }
                // A trailing double ends each record and is not kept.
                stream.ReadDouble();
                linetypes.AddItem(newtype);
            }
            linetypes.EnsureDefaults();
        }


        /// <summary>
        /// Load section of sections collection from stream.
        /// </summary>
        /// <param name="clips"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadSectionClips(vdSectionClips clips, vdfReader stream)
        {
            // Section clips have no record tag; the count is followed directly by the clips.
            clips.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                vdSectionClip newobj = ReadSectionClip(stream);
                clips.AddItem(newobj);
            }
        }



        /// <summary>
        /// Load section of textstyles collection from stream.
        /// </summary>
        /// <param name="styles"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadTextStyles(vdTextstyles styles, vdfReader stream)
        {
            // Text style records carry tag 10; EnsureDefaults runs after they are added.
            styles.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 10)
                    throw (new Exception("Stream Reader error."));

                styles.AddItem(ReadTextstyle(stream));
            }
            styles.EnsureDefaults();
        }


        /// <summary>
        /// Load section of XPropeties collection from stream.
        /// </summary>
        /// <param name="props"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadXproperties(vdXProperties props, vdfReader stream)
        {
            // Each extended property is preceded by tag 16; on a match the property is read and
            // added, otherwise the load aborts.
            props.RemoveAll();
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                if (stream.ReadInt32() != 16)
                    throw (new Exception("Stream Reader error.")); props.AddItem(ReadXproperty(stream));

            }
        }


        /// <summary>
        /// Load section of handle for vdobject
        /// </summary>
        /// <param name="obj"></param>
        /// <param name="handle"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadHandle(vdObject obj, vdHandle handle, vdfReader stream)
        {
            // Every handle read advances the progress meter by one, which is how the object count
            // set in ReadDocument is consumed.
            stream.Document.MeterProgress.Progress();
            string val = stream.ReadVDFString();
            // The handle is stored as a VDF string and parsed into the handle object passed in.
            handle.SetValueFromString(val);
            // A null obj only fills the handle value; with an object, the handle is also applied
            // to it through ModifyHandle against the document.
            if (obj != null) obj.ModifyHandle(handle, stream.Document);
        }


        /// <summary>
        /// Converts the vd7 linetype to vdcad9 style.
        /// </summary>
        /// <param name="linetype">The linetype.</param>
        /// <param name="linetypes"></param>
        /// <returns></returns>
        public static int ConvertToVDF(vdLineType linetype, vdLineTypes linetypes)
        {
            // A null linetype maps to 0, the same code as solid.
            if (linetype == null) return 0;
            if (string.Compare(linetype.Name, "solid", true) == 0) return 0;
            if (string.Compare(linetype.Name, "DASHED0", true) == 0) return 1;
            if (string.Compare(linetype.Name, "DOT0", true) == 0) return 2;
            if (string.Compare(linetype.Name, "DASHDOT0", true) == 0) return 3;
            if (string.Compare(linetype.Name, "DASHDOTDOT0", true) == 0) return 4;
            if (string.Compare(linetype.Name, "INVISIBLE", true) == 0) return 5;

            // Named linetypes are matched case-insensitively to fixed codes 0–5 and 100–123 before
            // any position lookup.
            if (string.Compare(linetype.Name, "CENTER", true) == 0) return 100;
            if (string.Compare(linetype.Name, "DASHDOT", true) == 0) return 101;
            if (string.Compare(linetype.Name, "DASHED", true) == 0) return 102;
            if (string.Compare(linetype.Name, "HIDDEN", true) == 0) return 103;
            if (string.Compare(linetype.Name, "HIDDEN2", true) == 0) return 104;
            if (string.Compare(linetype.Name, "BORDER", true) == 0) return 105;
            if (string.Compare(linetype.Name, "BORDER2", true) == 0) return 106;
            if (string.Compare(linetype.Name, "BORDERX2", true) == 0) return 107;
            if (string.Compare(linetype.Name, "CENTER2", true) == 0) return 108;
            if (string.Compare(linetype.Name, "CENTERX2", true) == 0) return 109;
            if (string.Compare(linetype.Name, "DASHDOT2", true) == 0) return 110;
            if (string.Compare(linetype.Name, "DASHDOTX2", true) == 0) return 111;
            if (string.Compare(linetype.Name, "DASHED2", true) == 0) return 112;
            if (string.Compare(linetype.Name, "DASHEDX2", true) == 0) return 113;
            if (string.Compare(linetype.Name, "DIVIDE", true) == 0) return 114;
            if (string.Compare(linetype.Name, "DIVIDE2", true) == 0) return 115;
            if (string.Compare(linetype.Name, "DIVIDEX2", true) == 0) return 116;
            if (string.Compare(linetype.Name, "DOT", true) == 0) return 117;
            if (string.Compare(linetype.Name, "DOT2", true) == 0) return 118;
            if (string.Compare(linetype.Name, "DOTX2", true) == 0) return 119;
            if (string.Compare(linetype.Name, "HIDDENX2", true) == 0) return 120;
            if (string.Compare(linetype.Name, "PHANTOM", true) == 0) return 121;
            if (string.Compare(linetype.Name, "PHANTOM2", true) == 0) return 122;
            if (string.Compare(linetype.Name, "PHANTOMX2", true) == 0) return 123;
            // Any other linetype is encoded as 124 plus its position in the collection. Example:
            // the third item yields 126; ConvertFromVDF decodes 126 back to index 2.
            int i = 124;
            foreach (vdLineType item in linetypes)
            {
                if (item == linetype) return i;
                ++i;
            }
            // A linetype not found in the collection maps to 0.
            return 0;

        }


        static vdLineType getvd7linetype(string name, vdLineTypes linetypes, vdLineType retdefault)
        {
            // Looks the name up first; only if it is missing are the collection's defaults
            // initialised and the lookup retried.
            vdLineType ret = linetypes.FindName(name);
            if (ret == null)
            {
                linetypes.InitDefaults(linetypes.Document);
                ret = linetypes.FindName(name);
            }
            // When the name is still missing, the supplied fallback (solid in ConvertFromVDF) is
            // returned.
            if (ret == null) ret = retdefault;
            return ret;
        }


        /// <summary>
        /// Converts the vdcad9 style to vd7 linetype.
        /// </summary>
        /// <param name="penstyle">The penstyle.</param>
        /// <param name="linetypes"></param>
        /// <returns></returns>
        public static vdLineType ConvertFromVDF(int penstyle, vdLineTypes linetypes)
        {
            // Solid is the fallback for every code not matched below.
            vdLineType newtype = linetypes.Solid;
            switch (penstyle)
            {
                // Negative codes select ByLayer (-1) and ByBlock (-2); any other negative value
                // falls through to solid.
                case -1:
                    return linetypes.ByLayer;
                case -2:
                    return linetypes.ByBlock;
                case 0:
                    return newtype;
                case 1:
                    return linetypes.DPIDash;
                case 2:
                    return linetypes.DPIDot;
                case 3:
                    return linetypes.DPIDashDot;
                case 4:
                    return linetypes.DPIDashDotDot;
                case 5:
                    return linetypes.Invisible;
                // Codes 100–123 are looked up by name through getvd7linetype, which may initialise
                // the defaults to find them.
                case 100:
                    return getvd7linetype("CENTER", linetypes, newtype);
                case 101:
                    return getvd7linetype("DASHDOT", linetypes, newtype);
                case 102:
                    return getvd7linetype("DASHED", linetypes, newtype);
                case 103:
                    return getvd7linetype("HIDDEN", linetypes, newtype);
                case 104:
                    return getvd7linetype("HIDDEN2", linetypes, newtype);
                case 105:
                    return getvd7linetype("BORDER", linetypes, newtype);
                case 106:
                    return getvd7linetype("BORDER2", linetypes, newtype);
                case 107:
                    return getvd7linetype("BORDERX2", linetypes, newtype);
                case 108:
                    return getvd7linetype("CENTER2", linetypes, newtype);
                case 109:
                    return getvd7linetype("CENTERX2", linetypes, newtype);
                case 110:
                    return getvd7linetype("DASHDOT2", linetypes, newtype);
                case 111:
                    return getvd7linetype("DASHDOTX2", linetypes, newtype);
                case 112:
                    return getvd7linetype("DASHED2", linetypes, newtype);
                case 113:
                    return getvd7linetype("DASHEDX2", linetypes, newtype);
                case 114:
                    return getvd7linetype("DIVIDE", linetypes, newtype);
                case 115:
                    return getvd7linetype("DIVIDE2", linetypes, newtype);
                case 116:
                    return getvd7linetype("DIVIDEX2", linetypes, newtype);
                case 117:
                    return getvd7linetype("DOT", linetypes, newtype);
                case 118:
                    return getvd7linetype("DOT2", linetypes, newtype);
                case 119:
                    return getvd7linetype("DOTX2", linetypes, newtype);
                case 120:
                    return getvd7linetype("HIDDENX2", linetypes, newtype);
                case 121:
                    return getvd7linetype("PHANTOM", linetypes, newtype);
                case 122:
                    return getvd7linetype("PHANTOM2", linetypes, newtype);
                case 123:
                    return getvd7linetype("PHANTOMX2", linetypes, newtype);
                default:
                    // Codes above 123 index the collection from 124. Example: 126 returns
                    // linetypes[2]; an index past the end and codes 6–99 return solid.
                    if (penstyle > 123)
                    {
                        penstyle -= 124;
                        if (penstyle < linetypes.Count) return linetypes[penstyle];
                    }
                    return newtype;
            }
        }

        /// <summary>
        /// Load section of vdfigure from stream.
        /// </summary>
        /// <param name="fig"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static string ReadVdFigure(vdFigure fig, vdfReader stream)
        {
            // Common figure header, in stream order. Types whose header keeps the extrusion vector
            // or thickness read the same fields in their own methods.
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            fig.LineTypeScale = stream.ReadDouble();
            // The extrusion vector is read and discarded here.
            stream.ReadVector();
            short vvalue = stream.ReadInt16();
            // Only a stored 1 means visible; every other value makes the figure invisible.
            fig.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            // The handle is read after the label and before the pen settings; the position in the
            // stream is fixed.
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble();
            ReadColor(fig.PenColor, stream);
            // Linetypes must already be loaded for this code to resolve to anything other than
            // solid.
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            // The thickness slot is read and discarded here.
            stream.ReadDouble();
            string lname = stream.ReadVDFString();
            // The layer is bound by name through AddResolveProperty rather than assigned directly.
            stream.Document.Layers.AddResolveProperty(fig, "Layer", lname);
            ReadXproperties(fig.XProperties, stream);
            // The layer name is returned so callers such as ReadPolyface can use it afterwards.
            return lname;

        }



        /// <summary>
        /// Load section of vd3dface from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure Read3DFace(vdfReader stream)
        {
            // After the common header come the edge visibility and exactly four vertices.
            vd3DFace fig = new vd3DFace();
            ReadVdFigure(fig, stream);
            // Edge visibility is read as a short and assigned as read.
            fig.EdgeVisibility = stream.ReadInt16();
            fig.VertexList[0] = stream.ReadPoint();
            fig.VertexList[1] = stream.ReadPoint();
            fig.VertexList[2] = stream.ReadPoint();
            fig.VertexList[3] = stream.ReadPoint();
            return fig;

        }


        /// <summary>
        /// Reads the text.
        /// </summary>
        /// <param name="text">The text.</param>
        /// <param name="stream">The stream.</param>
        public static void ReadText(vdText text, vdfReader stream)
        {

            // Same header fields as ReadVdFigure, except that the extrusion vector and thickness
            // are kept on the text.
            text.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            text.LineTypeScale = stream.ReadDouble();
            text.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            text.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            text.URL = stream.ReadVDFString();
            text.ToolTip = stream.ReadVDFString();
            text.Label = stream.ReadVDFString();
            ReadHandle(text, text.Handle, stream);
            text.PenWidth = stream.ReadDouble();
            ReadColor(text.PenColor, stream);
            text.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            text.Thickness = stream.ReadDouble();
            string lname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(text, "Layer", lname);
            ReadXproperties(text.XProperties, stream);
            // Text-specific fields follow the extended properties.
            text.InsertionPoint = stream.ReadPoint();
            text.Height = stream.ReadDouble();
            text.Rotation = stream.ReadDouble();
            text.TextString = stream.ReadVDFString();
            string style = stream.ReadVDFString();
            // The text style is bound by name through AddResolveProperty, like the layer.
            stream.Document.TextStyles.AddResolveProperty(text, "Style", style);
            text.HorJustify = (VdConstHorJust)stream.ReadInt16();
            text.VerJustify = (VdConstVerJust)stream.ReadInt16();
            text.Flag = (VdConstTextstyleFlag)stream.ReadInt16();
            // The width factor is read before the alignment point but assigned after it; the read
            // order must follow the stream.
            double widthfactor = stream.ReadDouble();
            text.AlignmentPoint = stream.ReadPoint();
            text.WidthFactor = widthfactor;

        }


        /// <summary>
        /// Load section of vdattrib from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdAttrib ReadAttrib(vdfReader stream)
        {
            // Attributes share the text layout, followed by the invisible flag, tag, prompt and
            // value.
            vdAttrib fig = new vdAttrib();
            ReadText(fig, stream);
            // Any non-zero Int32 sets invisible mode.
            fig.InVisibleMode = stream.ReadInt32() != 0;
            fig.TagString = stream.ReadVDFString();
            // The prompt slot is read and discarded for attributes; attribute definitions keep it.
            stream.ReadVDFString();
            fig.ValueString = stream.ReadVDFString();
            return fig;
        }


        /// <summary>
        /// Load section of vdattribDef from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdAttribDef ReadAttribDef(vdfReader stream)
        {
            // Same layout as ReadAttrib, but the prompt string is kept.
            vdAttribDef fig = new vdAttribDef();
            ReadText(fig, stream);
            fig.InVisibleMode = stream.ReadInt32() != 0;
            fig.TagString = stream.ReadVDFString();
            fig.PromptString = stream.ReadVDFString();
            fig.ValueString = stream.ReadVDFString();
            return fig;

        }


        /// <summary>
        /// Load section of vdcurve from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static void ReadCurve(vdCurve curve, vdfReader stream, out string layername)
        {
            // Curve header matching ReadVdFigure's fields, but it keeps the extrusion vector and
            // thickness and does not bind the layer itself.
            curve.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            curve.LineTypeScale = stream.ReadDouble();
            curve.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            curve.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            curve.URL = stream.ReadVDFString();
            curve.ToolTip = stream.ReadVDFString();
            curve.Label = stream.ReadVDFString();
            ReadHandle(curve, curve.Handle, stream);
            curve.PenWidth = stream.ReadDouble();
            ReadColor(curve.PenColor, stream);
            curve.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            curve.Thickness = stream.ReadDouble();
            // The layer name is handed back through the out parameter; callers bind it after
            // reading their geometry and hatch data.
            layername = stream.ReadVDFString();
            ReadXproperties(curve.XProperties, stream);

        }

        /// <summary>
        /// Loads the properties of the curve hatch.
        /// </summary>
        /// <param name="curve">The Curve</param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure ReadCurveHatchProperties(vdCurve curve, vdfReader stream)
        {
            // Hatch properties are always read so the stream stays aligned, even if they are then
            // not attached.
            vdHatchProperties ret = ReadHatchProperties(stream);
            // Solid fill transparency comes from the extended property "VD_SOLID_FILL_TRANSP" when
            // its value is an int.
            vdXProperty tpos = curve.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (tpos != null && tpos.PropValue is int)
            {
                ret.Solid2dTransparency = (byte)(int)tpos.PropValue;
            }
            // Properties are attached only when there is a fill mode and the curve supports
            // hatching; otherwise they are dropped.
            if (ret.FillMode != VdConstFill.VdFillModeNone && curve is IvdHatchFigure)
            {
                ((IvdHatchFigure)curve).HatchProperties = ret;
                // Block and image references are registered again by name on the attached
                // properties through AddResolveProperty.
                if (ret.HatchBlock is vdBlock)
                {
                    stream.Document.Blocks.AddResolveProperty(((IvdHatchFigure)curve).HatchProperties, "HatchBlock", ret.HatchBlock.Name);
                }
                if (ret.HatchImage is vdImageDef)
                {
                    stream.Document.Images.AddResolveProperty(((IvdHatchFigure)curve).HatchProperties, "HatchImage", ret.HatchImage.Name);
                }
            }
            // The same curve object is returned, so callers can treat the result as the figure
            // they created.
            return curve;
        }

        /// <summary>
        /// Load section of vdarc from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure ReadArc(vdfReader stream)
        {
            // Arc layout: curve header, center, radius, start and end angle, then hatch
            // properties.
            vdArc fig = new vdArc();
            string layername;
            ReadCurve(fig, stream, out layername);
            fig.Center = stream.ReadPoint();
            fig.Radius = stream.ReadDouble();
            fig.StartAngle = stream.ReadDouble();
            fig.EndAngle = stream.ReadDouble();
            // The layer is bound only after the hatch data has been read.
            vdFigure ret = ReadCurveHatchProperties(fig, stream);
            stream.Document.Layers.AddResolveProperty(ret, "Layer", layername);
            return ret;

        }


        /// <summary>
        /// Load section of vdCircle from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure ReadCircle(vdfReader stream)
        {
            // Circle layout: curve header, center, radius, then hatch properties.
            vdCircle fig = new vdCircle();
            string layername;
            ReadCurve(fig, stream, out layername);
            fig.Center = stream.ReadPoint();
            fig.Radius = stream.ReadDouble();
            vdFigure ret = ReadCurveHatchProperties(fig, stream);
            stream.Document.Layers.AddResolveProperty(ret, "Layer", layername);
            return ret;

        }


        /// <summary>
        /// Load section of vdellipse from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure ReadEllipse(vdfReader stream)
        {
            // Ellipse layout: curve header, center, major angle, major and minor length, start and
            // end angle, then hatch properties.
            vdEllipse fig = new vdEllipse();
            string layername;
            ReadCurve(fig, stream, out layername);
            fig.Center = stream.ReadPoint();
            fig.MajorAngle = stream.ReadDouble();
            fig.MajorLength = stream.ReadDouble();
            fig.MinorLength = stream.ReadDouble();
            fig.StartAngle = stream.ReadDouble();
            fig.EndAngle = stream.ReadDouble();
            vdFigure ret = ReadCurveHatchProperties(fig, stream);
            stream.Document.Layers.AddResolveProperty(ret, "Layer", layername);
            return ret;

        }


        /// <summary>
        /// Load section of vdimage from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdImage ReadImage(vdfReader stream)
        {
            // Image header with the extrusion vector kept and the thickness slot skipped.
            vdImage fig = new vdImage();
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            fig.LineTypeScale = stream.ReadDouble();
            fig.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            fig.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble();
            ReadColor(fig.PenColor, stream);
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string lname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(fig, "Layer", lname);
            ReadXproperties(fig.XProperties, stream);
            fig.InsertionPoint = stream.ReadPoint();
            fig.Rotation = stream.ReadDouble();
            fig.Width = stream.ReadDouble();
            fig.Height = stream.ReadDouble();

            // After the placement fields come hatch properties, read like the curve ones but
            // without the fill-mode check.
            vdXProperty tpos = null;
            // Only the transparency from the "VD_SOLID_FILL_TRANSP" property is applied to these
            // hatch properties.
            vdHatchProperties thp = ReadHatchProperties(stream);
            tpos = fig.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (tpos != null && tpos.PropValue is int)
            {
                thp.Solid2dTransparency = (byte)(int)tpos.PropValue;
            }
            // The image file name comes after the hatch data; the definition is looked up from it
            // at the end of the method.
            string imgfilename = stream.ReadVDFString();
            fig.Display = (VdConstImg)stream.ReadInt16();
            fig.ImageScale = stream.ReadDouble();
            // Two doubles are read and discarded.
            stream.ReadDouble();
            stream.ReadDouble();

            // The clip boundary is read with an Int32 count, just before the image definition is
            // looked up.
            fig.ClipBoundary = stream.ReadPointsInt32();
            // The image definition is taken from Images.Add with the stored file name.
            fig.ImageDefinition = stream.Document.Images.Add(imgfilename);
            return fig;

        }


        /// <summary>
        /// Load section of vdline from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdLine ReadLine(vdfReader stream)
        {
            // Line layout: curve header, then start and end points; there is no hatch data.
            vdLine fig = new vdLine();
            string layername;
            ReadCurve(fig, stream, out layername);
            fig.StartPoint = stream.ReadPoint();
            fig.EndPoint = stream.ReadPoint();
            // The layer is bound after the geometry has been read.
            stream.Document.Layers.AddResolveProperty(fig, "Layer", layername);
            return fig;

        }


        /// <summary>
        /// Load section of vdpolyline from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure ReadPolyline(vdfReader stream)
        {
            // Polyline hatch data is laid out inline and in a different order from
            // ReadHatchProperties, so it is parsed here field by field.
            vdPolyline fig = new vdPolyline();
            string layername;
            ReadCurve(fig, stream, out layername);

            // Spline flag (Int32) and polyline flag (short) come before the fill mode.
            fig.SPlineFlag = (VdConstSplineFlag)stream.ReadInt32();
            fig.Flag = (VdConstPlineFlag)stream.ReadInt16();
            vdHatchProperties hatchprop = new vdHatchProperties();
            // Same fill-mode bits as ReadHatchProperties: 64 turns off boundary drawing and 1024
            // is dropped.
            int fillmode = stream.ReadInt16();
            if ((fillmode & 64) > 0)
            {
                hatchprop.DrawBoundary = false;
                fillmode -= 64;
            }
            if ((fillmode & 1024) > 0)
            {
                fillmode -= 1024;
            }
            ReadColor(hatchprop.FillColor, stream);
            ReadColor(hatchprop.FillBkColor, stream);
            string hb = stream.ReadVDFString();
            // The hatch block is looked up immediately with FindName, not added, so a block not
            // yet read gives null.
            hatchprop.HatchBlock = stream.Document.Blocks.FindName(hb);
            hatchprop.HatchScale = stream.ReadDouble();
            // The vertex list sits between hatch scale and hatch angle in this record.
            fig.VertexList = stream.ReadVertexesSHORT();
            hatchprop.HatchAngle = stream.ReadDouble();
            // The embedded pattern is always read; a non-empty name then renames it when the fill
            // mode is pattern.
            hatchprop.HatchPattern.CopyFrom(ReadHatchPattern(null, stream));
            hatchprop.FillMode = (VdConstFill)fillmode;
            if (hatchprop.FillMode == VdConstFill.VdFillModePattern && hb != "")
            {
                hatchprop.HatchPattern.Name = hb;
            }
            // Transparency comes from the "VD_SOLID_FILL_TRANSP" property, as for the other
            // hatched figures.
            vdXProperty tpos = fig.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (tpos != null && tpos.PropValue is int)
            {
                hatchprop.Solid2dTransparency = (byte)(int)tpos.PropValue;
            }
            // Properties are attached only when there is a fill mode; block and image references
            // are then registered by name.
            if (hatchprop.FillMode != VdConstFill.VdFillModeNone)
            {
                fig.HatchProperties = hatchprop;
                if (hatchprop.HatchBlock is vdBlock)
                {
                    stream.Document.Blocks.AddResolveProperty(fig.HatchProperties, "HatchBlock", hatchprop.HatchBlock.Name);
                }
                if (hatchprop.HatchImage is vdImageDef)
                {
                    stream.Document.Images.AddResolveProperty(fig.HatchProperties, "HatchImage", hatchprop.HatchImage.Name);
                }
            }
            stream.Document.Layers.AddResolveProperty(fig, "Layer", layername);
            return fig;

        }


        /// <summary>
        /// Load section of vdrect from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdFigure ReadRect(vdfReader stream)
        {
            vdRect fig = new vdRect();
            string layername;
            ReadCurve(fig, stream, out layername);
            fig.InsertionPoint = stream.ReadPoint();
            fig.Rotation = stream.ReadDouble();
            fig.Width = stream.ReadDouble();
            fig.Height = stream.ReadDouble();
            vdFigure ret = ReadCurveHatchProperties(fig, stream);
            stream.Document.Layers.AddResolveProperty(ret, "Layer", layername);
            return ret;

        }

        /// <summary>
        /// True only when every bit of the mask is set. Example: 6 (binary 110) tested with 2 gives
        /// true, tested with 1 gives false.
        /// </summary>
        internal static bool HasDimOverrideValue(int TestValue, vdDimension.DimOverWrite overridevalue)
        {
            return ((TestValue & (int)overridevalue) == (int)overridevalue);
        }


        /// <summary>
        /// Load section of dimensionfrom stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdDimension ReadDimension(vdfReader stream)
        {
            // Dimension header with the extrusion vector kept and the thickness slot skipped.
            vdDimension fig = new vdDimension();
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            fig.LineTypeScale = stream.ReadDouble();
            fig.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            fig.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble();
            ReadColor(fig.PenColor, stream);
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string lname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(fig, "Layer", lname);
            ReadXproperties(fig.XProperties, stream);

            // Bit 128 turns off the default text position and is removed; the rest is the
            // dimension type. Example: 130 gives false and type 2.
            int flagvalue = stream.ReadInt32();
            if ((flagvalue & 128) > 0)
            {
                fig.UsingDefaultTextPosition = false;
                flagvalue -= 128;
            }
            // The remaining value is cast to the dimension type enum as is.
            fig.dimType = (MiviTro.Professional.Constants.VdConstDimType)flagvalue;
            fig.Rotation = stream.ReadDouble();
            fig.DefPoint1 = stream.ReadPoint();
            fig.DefPoint2 = stream.ReadPoint();
            fig.DefPoint3 = stream.ReadPoint();
            fig.DefPoint4 = stream.ReadPoint();
            fig.TextPosition = stream.ReadPoint();
            fig.LinePosition = stream.ReadPoint();
            fig.dimText = stream.ReadVDFString();
            string dimstylename = stream.ReadVDFString();
            // The dimstyle is bound by name through AddResolveProperty.
            stream.Document.DimStyles.AddResolveProperty(fig, "Style", dimstylename);
            // Override bitmask: every following value is read whatever its bit, but assigned only
            // when its bit is set, so the stream stays aligned.
            int overridesvalues = stream.ReadInt32();
            stream.ReadBytes(4); //ReadWord TimesDone;

            //double fDimExo
            double fdimexo = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.SCALE_OVERRIDE) == true) fig.ScaleFactor = fdimexo;

            //double fDimAsz
            double fdimasz = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.ARROWSIZE_OVERRIDE) == true) fig.ArrowSize = fdimasz;

            //double fDimTxt 
            double fdimtxt = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.TEXT_HEIGHT_OVERRIDE) == true) fig.TextHeight = fdimtxt;

            //double fDimGap 
            double fdimgap = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.TEXTDIST_OVERRIDE) == true) fig.TextDist = fdimgap;

            //short Align1;
            stream.ReadInt16();
            //short va
            MiviTro.Professional.Constants.VdConstDimTextVerJust TextVerticalAlignment = (MiviTro.Professional.Constants.VdConstDimTextVerJust)stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.TEXT_VER_JUST) == true) fig.TextVerJust = TextVerticalAlignment;

            //short h
            MiviTro.Professional.Constants.VdConstDimTextHorRot TextHorizontalAlignment = (MiviTro.Professional.Constants.VdConstDimTextHorRot)stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.TEXT_HOR_ROT) == true) fig.TextHorRotation = TextHorizontalAlignment;

            //std::uint16_t FirstTextColor;
            short v_fdimclrt = stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.TEXT_COLOR) == true) fig.TextColor.OldColorIndex = v_fdimclrt;

            //std::uint16_t FirstExtLineColor; 
            short v_fdimclre = stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.EXTLINE_COLOR) == true) fig.ExtLineColor.OldColorIndex = v_fdimclre;

            // Padding bytes between fields are skipped by fixed counts to stay on the record
            // layout.
            stream.ReadBytes(6);

            //double fFirstExtLineDist1;
            double v_fdimexe = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.EXTLINEDIST1_OVERRIDE) == true) fig.ExtLineDist1 = v_fdimexe;

            double v_fdimexo = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.EXTLINEDIST2_OVERRIDE) == true) fig.ExtLineDist2 = v_fdimexo;

            bool v_fdimse1 = stream.ReadInt16() != 0;
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.EXTLINEVISIBLE_OVERRIDE) == true) fig.ExtLineVisible = v_fdimse1;

            short v_fdimdec = stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DECIMAL_PRECISION_OVERRIDE) == true) fig.DecimalPrecision = v_fdimdec;

            // Four bytes are skipped here.
            stream.ReadBytes(4);

            double v_fdimlsf = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.LINEAR_SCALE_FACTOR_OVERRIDE) == true) fig.LinearScaleFactor = v_fdimlsf;

            bool v_fdimli = stream.ReadInt16() != 0;
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.INVISIBLE_LINE_OVERRIDE) == true) fig.LineIsInvisible = v_fdimli;

            MiviTro.Geometry.LUnits.LUnitType v_fdimunDim = (MiviTro.Geometry.LUnits.LUnitType)stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_LUNITS_OVERRIDE) == true) fig.DimLunit = v_fdimunDim;

            MiviTro.Geometry.AUnits.AUnitType v_fdimaunDim = (MiviTro.Geometry.AUnits.AUnitType)stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_AUNITS_OVERRIDE) == true) fig.DimAunit = v_fdimaunDim;

            short v_fdimfud = stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_ADEC_OVERRIDE) == true) fig.DimAdec = v_fdimfud;

            bool v_fdimtol = stream.ReadByte() != 0;
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_TOL_OVERRIDE) == true) fig.DimTol = v_fdimtol;

            // Seven bytes are skipped after the single tolerance byte.
            stream.ReadBytes(7);

            double v_fdimtp = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_TP_OVERRIDE) == true) fig.DimTp = v_fdimtp;

            // The arrow block name is a fixed 512-character field, bound by name only when its
            // override bit is set.
            string v_fdimblkDim = stream.ReadASCIIChars(512);
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_ARROWBLOCK_OVERRIDE) == true)
            {
                stream.Document.Blocks.AddResolveProperty(fig, "ArrowBlock", v_fdimblkDim);
            }

            MiviTro.Geometry.LUnits.LZeroSuppression v_fdimzin = (MiviTro.Geometry.LUnits.LZeroSuppression)stream.ReadInt32();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_ZIN_OVERRIDE) == true) fig.DimZin = v_fdimzin;

            MiviTro.Geometry.AUnits.AZeroSuppression v_fdimazin = (MiviTro.Geometry.AUnits.AZeroSuppression)stream.ReadInt32();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_AZIN_OVERRIDE) == true) fig.DimaZin = v_fdimazin;

            double v_fdimtm = stream.ReadDouble();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIM_TM_OVERRIDE) == true) fig.DimTm = v_fdimtm;

            short v_fdimclrd = stream.ReadInt16();
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.DIMLINE_COLOR_OVERRIDE) == true) fig.DimLineColor.OldColorIndex = v_fdimclrd;

            // Six bytes are skipped before the 255-character post string, and one byte follows it.
            stream.ReadBytes(6);


            //char PostDimString[DIM_PSTLEN];
            string v_DimPost = stream.ReadASCIIChars(255);
            if (HasDimOverrideValue(overridesvalues, vdDimension.DimOverWrite.POST_OVERRIDE) == true) fig.PostString = v_DimPost;

            //BYTE LastLeaderStyle;
            stream.ReadBytes(1);
            return fig;

        }


        /// <summary>
        /// Load section of insert from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdInsert ReadInsert(vdfReader stream)
        {
            // Insert header with the extrusion vector kept and the thickness slot skipped.
            vdInsert fig = new vdInsert();
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            fig.LineTypeScale = stream.ReadDouble();
            fig.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            fig.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble();
            ReadColor(fig.PenColor, stream);
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string lname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(fig, "Layer", lname);
            ReadXproperties(fig.XProperties, stream);

            // The block is set only when the stored name is a valid table name; otherwise the
            // insert keeps no block.
            string block = stream.ReadVDFString();
            // No open flag is consulted here; invalid names are simply ignored.
            if (MiviTro.Professional.Exceptions.InvalidTableNameException.IsTableNameValid(block))
            {
                fig.Block = stream.Document.Blocks.Add(block);
            }
            fig.InsertionPoint = stream.ReadPoint();
            fig.Rotation = stream.ReadDouble();
            fig.Xscale = stream.ReadDouble();
            fig.Yscale = stream.ReadDouble();
            fig.Zscale = stream.ReadDouble();
            // Rows and columns are stored as shorts.
            fig.Rows = (int)stream.ReadInt16();
            fig.Columns = (int)stream.ReadInt16();
            fig.RowDist = stream.ReadDouble();
            fig.ColumnDist = stream.ReadDouble();
            // Attribute records come last and must each carry tag 2.
            ReadAttribs(fig.Attributes, stream);
            return fig;

        }


        /// <summary>
        /// Load section of light from stream.
        /// </summary>
        /// <param name="inlight"></param>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdLight ReadLight(vdLight inlight, vdfReader stream)
        {
            // A non-null light, such as the collection's default, is filled in place; null gets a
            // new light.
            vdLight ret = null;
            if (inlight is vdLight)
            {
                ret = (vdLight)inlight;
            }
            else
            {
                ret = new vdLight();
            }
            // Light names are fixed 32-character fields.
            ret.Name = stream.ReadASCIIChars(32);
            ret.Enable = stream.ReadByte() != 0;
            // Three 4-element arrays: pt0 holds the position or direction with a fourth component,
            // pt1 sets the brightness level and intensity the color.
            DoubleArray pt0 = stream.ReadDoubleArray(4);
            DoubleArray pt1 = stream.ReadDoubleArray(4);
            DoubleArray intensity = stream.ReadDoubleArray(4);
            // Color components are made non-negative and capped at 1.0. Example: -0.4 becomes 0.4
            // and 1.7 becomes 1.0.
            intensity[0] = Math.Min(Math.Abs(intensity[0]), 1.0);
            intensity[1] = Math.Min(Math.Abs(intensity[1]), 1.0);
            intensity[2] = Math.Min(Math.Abs(intensity[2]), 1.0);
            intensity[3] = Math.Min(Math.Abs(intensity[3]), 1.0);
            // One more 4-element array is read and discarded.
            stream.ReadDoubleArray(4);
            // This vector is used only for spot lights, as the point the light aims at.
            MiviTro.Geometry.Vector extrusion = stream.ReadVector();
            stream.ReadDouble();
            double cutoffangle = stream.ReadDouble();
            stream.ReadDouble();
            stream.ReadDouble();
            stream.ReadDouble();

            // Brightness level is chosen from the average of pt1's first three components: up to
            // 0.125 Off, 0.375 Dim, 0.625 Medium, 0.875 Light, above that Bright. Example: 0.5,
            // 0.5, 0.2 averages 0.4, which gives Medium.
            MiviTro.Professional.vdFigures.vdLight.LightIntensity lintensity = MiviTro.Professional.vdFigures.vdLight.LightIntensity.Dim;
            double iavg = (pt1[0] + pt1[1] + pt1[2]) / 3.0;
            if (iavg <= 0.125) lintensity = MiviTro.Professional.vdFigures.vdLight.LightIntensity.Off;
            else
                if (iavg <= 0.375) lintensity = MiviTro.Professional.vdFigures.vdLight.LightIntensity.Dim;
            else
                    if (iavg <= 0.625) lintensity = MiviTro.Professional.vdFigures.vdLight.LightIntensity.Medium;
            else
                        if (iavg <= 0.875) lintensity = MiviTro.Professional.vdFigures.vdLight.LightIntensity.Light;
            else
                            lintensity = MiviTro.Professional.vdFigures.vdLight.LightIntensity.Bright;
            // Components are scaled to 0..255 by truncation, e.g. 0.5 gives 127; the clamp above
            // keeps them in range.
            System.Drawing.Color intensityColor = System.Drawing.Color.FromArgb(
                (int)(Math.Abs(intensity[0] * 255)),
                (int)(Math.Abs(intensity[1] * 255)),
                (int)(Math.Abs(intensity[2] * 255)));



            // A fourth component of zero makes a directional light along the normalized first
            // three components.
            if (pt0[3] == 0.0)
            {
                MiviTro.Geometry.Vector v = new MiviTro.Geometry.Vector(pt0[0], pt0[1], pt0[2]);
                v.Normalize();
                ret.SetDirectionalLight(v, lintensity, intensityColor);
            }
            else
                if (cutoffangle == 180.0)
            {
                // A cut-off angle of exactly 180 makes a positional light at pt0; any other angle
                // makes a spot light.
                ret.SetPositionlLight(new gPoint(pt0[0], pt0[1], pt0[2]), lintensity, intensityColor);
            }
            else
            {
                // The spot direction is built from the light position and the extrusion point and
                // normalized before use.
                Vector v1 = new Vector(new gPoint(pt0[0], pt0[1], pt0[2]), new gPoint(extrusion.x, extrusion.y, extrusion.z));
                v1.Normalize();
                ret.SetSpotLight(new gPoint(pt0[0], pt0[1], pt0[2]), v1, cutoffangle, lintensity, intensityColor);

            }
            return ret;

        }


        /// <summary>
        /// Load section of vdpoint from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdPoint ReadPoint(vdfReader stream)
        {
            // Point layout: header with the extrusion vector kept and the thickness skipped, then
            // the insertion point.
            vdPoint fig = new vdPoint();
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            fig.LineTypeScale = stream.ReadDouble();
            fig.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            fig.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble();
            ReadColor(fig.PenColor, stream);
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string lname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(fig, "Layer", lname);
            ReadXproperties(fig.XProperties, stream);
            fig.InsertionPoint = stream.ReadPoint();
            return fig;

        }


        /// <summary>
        /// Load section of vdpolyface from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdPolyface ReadPolyface(vdfReader stream)
        {
            // The layer name returned by ReadVdFigure is needed below to pick face colors.
            vdPolyface fig = new vdPolyface();
            string lname = ReadVdFigure(fig, stream);
            // The vertex list uses an Int32 count; the face list follows as an Int32 array.
            fig.VertexList = stream.ReadPointsInt32();
            fig.FaceList = stream.ReadInt32Array();

            // Faces are groups of five: four vertex indices and a color. The loop advances i four
            // more times inside the body, so the list length is expected to be a multiple of five.
            for (int i = 0; i < fig.FaceList.Count; ++i)
            {
                // An index whose absolute value is 0 or above the vertex count becomes -1; valid
                // indices keep their sign.
                int faceindex = Math.Abs(fig.FaceList[i]);
                if (faceindex == 0 || faceindex > fig.VertexList.Count)
                {
                    fig.FaceList[i] = -1;
                }
                ++i;
                faceindex = Math.Abs(fig.FaceList[i]);
                if (faceindex == 0 || faceindex > fig.VertexList.Count)
                {
                    fig.FaceList[i] = -1;
                }
                ++i;
                faceindex = Math.Abs(fig.FaceList[i]);
                if (faceindex == 0 || faceindex > fig.VertexList.Count)
                {
                    fig.FaceList[i] = -1;
                }
                ++i;
                faceindex = Math.Abs(fig.FaceList[i]);
                if (faceindex == 0 || faceindex > fig.VertexList.Count)
                {
                    fig.FaceList[i] = -1;
                }
                ++i;
                // The fifth value is a color. Example: group 1, 2, -3, 9, 5 with four vertices
                // becomes 1, 2, -3, -1, 4.
                faceindex = Math.Abs(fig.FaceList[i]);
                // Zero gives -1 when the pen color is ByLayer; otherwise it takes the layer's
                // color index, or -1 if the layer is not found.
                if (faceindex == 0)//take layer
                {
                    if (fig.PenColor.ByLayer) fig.FaceList[i] = -1;
                    else
                    {
                        vdLayer layer = stream.Document.Layers.FindName(lname);
                        if (layer != null)
                            fig.FaceList[i] = (int)layer.PenColor.ColorIndex;
                        else fig.FaceList[i] = -1;
                    }
                }
                else if (faceindex == 256)//no line
                {
                    fig.FaceList[i] = -1;
                }
                else fig.FaceList[i] -= 1;
            }
            return fig;

        }


        /// <summary>
        /// Load section of vdpolyhatch from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdPolyhatch ReadPolyhatch(vdfReader stream)
        {
            // Polyhatch header with the extrusion vector and thickness kept.
            vdPolyhatch fig = new vdPolyhatch();
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            fig.LineTypeScale = stream.ReadDouble();
            fig.ExtrusionVector = stream.ReadVector();
            short vvalue = stream.ReadInt16();
            fig.visibility = (vvalue == 1) ? vdFigure.VisibilityEnum.Visible :
                                              vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble();
            ReadColor(fig.PenColor, stream);
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            fig.Thickness = stream.ReadDouble();
            string lname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(fig, "Layer", lname);
            ReadXproperties(fig.XProperties, stream);
            // Each loop is a short vertex count, the vertices, and an Int32 clipping operation
            // code.
            int numloops = stream.ReadInt32();
            // The inverse of the figure's coordinate system matrix is computed once, after the
            // extrusion vector is set, and applied to every loop.
            Matrix inv = fig.ECSMatrix.GetInvertion();
            for (int i = 0; i < numloops; i++)
            {
                vdPolyline loop = new vdPolyline();
                short numverts = stream.ReadInt16();
                for (int k = 0; k < numverts; ++k)
                {
                    Vertex v = stream.ReadVertex();
                    loop.VertexList.Add(v);
                }
                // Each loop is closed and copies the figure's properties before being transformed
                // by the inverse matrix.
                loop.Flag = MiviTro.Professional.Constants.VdConstPlineFlag.PlFlagCLOSE;
                loop.MatchProperties(fig, null);
                loop.Transformby(inv);
                stream.Document.Layers.AddResolveProperty(loop, "Layer", lname);
                // Every loop gets its own vdCurves group, which is added to PolyCurves before the
                // loop is placed in it.
                vdCurves allloops = new vdCurves();
                fig.PolyCurves.AddItem(allloops);
                allloops.AddItem(loop);
                int op = stream.ReadInt32();
                // Code 1 gives union, 16 intersection and 3 xor; every other code, including 0,
                // gives difference.
                GpcWrapper.ClippingOperation operation = GpcWrapper.ClippingOperation.GPC_DIFF;
                if (op == 1) operation = GpcWrapper.ClippingOperation.GPC_UNION;
                else if (op == 16) operation = GpcWrapper.ClippingOperation.GPC_INT;
                else if (op == 3) operation = GpcWrapper.ClippingOperation.GPC_XOR;
                else if (op == 0) operation = GpcWrapper.ClippingOperation.GPC_DIFF;
                else operation = GpcWrapper.ClippingOperation.GPC_DIFF;
                allloops.Operation = operation;
            }
            // Hatch properties follow the loops and are attached only when there is a fill mode.
            MiviTro.Professional.vdObjects.vdHatchProperties thp = ReadHatchProperties(stream);
            vdXProperty tpos = fig.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (tpos != null && tpos.PropValue is int)
            {
                thp.Solid2dTransparency = (byte)(int)tpos.PropValue;
            }
            if (thp.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModeNone)
            {
                fig.HatchProperties = thp;
                if (thp.HatchBlock is vdBlock)
                {
                    stream.Document.Blocks.AddResolveProperty(fig.HatchProperties, "HatchBlock", thp.HatchBlock.Name);
                }
                if (thp.HatchImage is vdImageDef)
                {
                    stream.Document.Images.AddResolveProperty(fig.HatchProperties, "HatchImage", thp.HatchImage.Name);
                }
            }
            return fig;
        }

        /// <summary>
        /// Load section of vdtext from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdText ReadText(vdfReader stream)
        {
            // Creates a text and fills it through the vdText overload.
            vdText fig = new vdText();
            ReadText(fig, stream);
            return fig;

        }


        /// <summary>
        /// Load section of vdviewport from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdViewport ReadViewport(vdfReader stream)
        {
            // Viewport header via ReadVdFigure, so the extrusion vector and thickness are
            // discarded.
            vdViewport fig = new vdViewport();

            ReadVdFigure(fig, stream);
            fig.Center = stream.ReadPoint();
            fig.Width = stream.ReadDouble();
            fig.Height = stream.ReadDouble();
            // Render mode codes: 2 and 4 give Wire2d, 8 Wire3d, 16 Hide, 32 Shade, 40 ShadeOn, 64
            // Render; any other code stays Wire2d.
            int rmode = stream.ReadInt32();
            fig.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
            switch (rmode)
            {
                case 2:
                case 4:
                    fig.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                    break;
                case 8:
                    fig.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                    break;
                case 16:
                    fig.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
                    break;
                case 32:
                    fig.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                    break;
                case 40:
                    fig.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                    break;
                case 64:
                    fig.RenderMode = MiviTro.Render.vdRender.Mode.Render;
                    break;
            }
            // Any non-zero value shows hidden edges.
            fig.ShowHidenEdges = stream.ReadInt32() != 0;
            fig.ViewCenter = stream.ReadPoint();
            fig.ViewSize = stream.ReadDouble();
            // The view matrix is built from a center and three angles in degrees: translate by the
            // negated center, then rotate by the negated angles about Z, Y and X in that order.
            Vertex center = new Vertex(stream.ReadPoint());
            double rdx = stream.ReadDouble();
            double rdy = stream.ReadDouble();
            double rdz = stream.ReadDouble();
            Matrix cp = new Matrix();
            cp.TranslateMatrix(-center.x, -center.y, -center.z);
            cp.RotateZMatrix(-Globals.DegreesToRadians(rdz));
            cp.RotateYMatrix(-Globals.DegreesToRadians(rdy));
            cp.RotateXMatrix(-Globals.DegreesToRadians(rdx));
            fig.World2ViewMatrix = cp;

            // Wire3d with a view matrix that is the identity is turned into Wire2d.
            if (fig.RenderMode == vdRender.Mode.Wire3d && fig.World2ViewMatrix.IsUnitMatrix())
            {
                fig.RenderMode = vdRender.Mode.Wire2d;
            }
            // The clip handle goes into a separate handle, with a null object so ModifyHandle is
            // not called, and is then passed to SetClipHandle.
            vdHandle themededge = new vdHandle();
            ReadHandle(null, themededge, stream);
            fig.SetClipHandle(themededge);

            // Frozen layers are stored by name; names not found among the already loaded layers
            // are dropped.
            int count = stream.ReadInt32();
            for (int i = 0; i < count; ++i)
            {
                vdLayer layer = stream.Document.Layers.FindName(stream.ReadVDFString());
                if (layer != null) fig.FrozenLayerList.AddItem(layer.Name);
            }

            // Section clips, then the background color.
            ReadSectionClips(fig.Sections, stream);
            {
                // Only an index or true color becomes the background; any other color kind gives
                // Color.Empty.
                vdColor col = ReadColor(null, stream);
                if (col.IsColorIndexOrTrueColor)
                {
                    fig.BkColorEx = col.AsSystemColor();
                }
                else
                {
                    fig.BkColorEx = System.Drawing.Color.Empty;
                }
            }

            return fig;

        }


        /// <summary>
        /// Load section of vdsectionclip from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdSectionClip ReadSectionClip(vdfReader stream)
        {
            // Section clip layout: name, enable flag (non-zero means enabled), origin point and
            // direction vector.
            vdSectionClip fig = new vdSectionClip();
            fig.Name = stream.ReadVDFString();
            fig.Enable = stream.ReadInt32() != 0;
            fig.OriginPoint = stream.ReadPoint();
            fig.Direction = stream.ReadVector();
            return fig;

        }


        /// <summary>
        /// Load section of vdblock from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdBlock ReadBlock(vdfReader stream)
        {
            // Block layout: label, handle, extended properties, name, origin, an unused Int32,
            // external flag, path, then entities.
            vdBlock newblock = null;
            newblock = new vdBlock();
            string label = stream.ReadVDFString();
            vdHandle tmp = new vdHandle();
            // The handle is read into a temporary handle object; passing the block makes
            // ReadHandle apply it to the block.
            ReadHandle(newblock, tmp, stream);
            ReadXproperties(newblock.XProperties, stream);
            // With the vdRecoverInvalidTable flag, an invalid block name is replaced with a unique
            // "Recover"-based name.
            string blockname = stream.ReadVDFString();
            if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(blockname))
            {
                blockname = stream.Document.Blocks.getUniqueTableName("Recover");
            }
            newblock.Name = blockname;
            newblock.Label = label;
            newblock.Origin = stream.ReadPoint();
            // This Int32 is read and discarded.
            stream.ReadInt32();
            bool isexternal = stream.ReadInt32() != 0;
            newblock.ExternalReferencePath = stream.ReadVDFString();
            // Only blocks that are not external have an entity list in the stream; for external
            // blocks nothing more is read.
            if (!isexternal) ReadEntities(newblock.Entities, stream);
            return newblock;

        }


        /// <summary>
        /// Load section of vddimstyle from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdDimstyle ReadDimstyle(vdfReader stream)
        {
            // Dimstyle layout: label, handle, extended properties, name, then the style values.
            vdDimstyle newstyle = new vdDimstyle();
            newstyle.Label = stream.ReadVDFString();
            ReadHandle(newstyle, newstyle.Handle, stream);
            ReadXproperties(newstyle.XProperties, stream);
            string dimstylename = stream.ReadVDFString();
            if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(dimstylename))
            {
                dimstylename = stream.Document.DimStyles.getUniqueTableName("Recover");
            }
            newstyle.Name = dimstylename;
            newstyle.ScaleFactor = stream.ReadDouble();
            string arrowblock = stream.ReadVDFString();
            // Arrow block and text style are bound by name through AddResolveProperty.
            stream.Document.Blocks.AddResolveProperty(newstyle, "ArrowBlock", arrowblock);
            newstyle.ArrowSize = stream.ReadDouble();
            string styleref = stream.ReadVDFString();
            // The text style is bound like the arrow block, so text styles loaded before dimstyles
            // can satisfy it.
            stream.Document.TextStyles.AddResolveProperty(newstyle, "TextStyle", styleref);
            newstyle.TextHeight = stream.ReadDouble();
            newstyle.TextDist = stream.ReadDouble();
            stream.ReadInt16();
            newstyle.TextVerJust = (MiviTro.Professional.Constants.VdConstDimTextVerJust)stream.ReadInt16();
            newstyle.TextHorRotation = (MiviTro.Professional.Constants.VdConstDimTextHorRot)stream.ReadInt16();
            // Colors are filled in place, and any that is neither an index nor a true color
            // becomes ByBlock.
            ReadColor(newstyle.TextColor, stream);
            if (!newstyle.TextColor.IsColorIndexOrTrueColor) newstyle.TextColor.ByBlock = true;
            ReadColor(newstyle.ExtLineColor, stream);
            if (!newstyle.ExtLineColor.IsColorIndexOrTrueColor) newstyle.ExtLineColor.ByBlock = true;
            newstyle.ExtLineDist1 = stream.ReadDouble();
            newstyle.ExtLineDist2 = stream.ReadDouble();
            newstyle.ExtLineVisible = stream.ReadInt16() != 0;
            newstyle.DecimalPrecision = stream.ReadInt16();
            newstyle.LinearScaleFactor = stream.ReadDouble();
            newstyle.LineIsInvisible = stream.ReadInt16() != 0;
            newstyle.DimLunit = (MiviTro.Geometry.LUnits.LUnitType)stream.ReadInt16();
            newstyle.DimAunit = (MiviTro.Geometry.AUnits.AUnitType)stream.ReadInt16();
            newstyle.DimAdec = stream.ReadInt16();

            newstyle.DimTol = stream.ReadByte() != 0;
            newstyle.DimTp = stream.ReadDouble();
            newstyle.DimTm = stream.ReadDouble();
            newstyle.DimZin = (MiviTro.Geometry.LUnits.LZeroSuppression)stream.ReadInt32();
            newstyle.DimaZin = (MiviTro.Geometry.AUnits.AZeroSuppression)stream.ReadInt32();

            ReadColor(newstyle.DimLineColor, stream);
            if (!newstyle.DimLineColor.IsColorIndexOrTrueColor) newstyle.DimLineColor.ByBlock = true;
            // The post string is a VDF string here, unlike the fixed 255-character field in
            // ReadDimension.
            newstyle.PostString = stream.ReadVDFString();
            return newstyle;

        }


        /// <summary>
        /// Load the section of vdimagedef from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdImageDef ReadImageDef(vdfReader stream)
        {
            // The image definition's name is the file-name part of the stored path.
            vdImageDef def = new vdImageDef();
            def.FileName = stream.ReadVDFString();
            string imgname = MiviTro.Professional.Utilities.vdGlobals.GetFileName(def.FileName);
            // With the vdRecoverInvalidTable flag, an invalid name is replaced with a unique
            // "Recover"-based name.
            if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(imgname))
            {
                imgname = stream.Document.Images.getUniqueTableName("Recover");
            }
            def.Name = imgname;
            // An Int32 is read and discarded before the transparency value.
            stream.ReadInt32();
            // A negative transparency means none is set; otherwise the value unpacks with red in
            // the low byte, as in ReadPalette.
            int transparency = stream.ReadInt32();
            if (transparency >= 0)
            {
                def.Transparency = System.Drawing.Color.FromArgb((byte)transparency, (byte)(((ushort)transparency) >> 8), (byte)(transparency >> 16));
            }
            // The image bytes are passed to the definition as read.
            def.InternalSetBytes(stream.ReadByteArray());
            return def;

        }


        /// <summary>
        /// Load the section of vdlayer stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdLayer ReadLayer(vdfReader stream)
        {
            // Layer layout: lineweight, label, handle, pen color, linetype code, name, extended
            // properties, flags.
            vdLayer newlayer = new vdLayer();
            newlayer.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            newlayer.Label = stream.ReadVDFString();
            ReadHandle(newlayer, newlayer.Handle, stream);
            ReadColor(newlayer.PenColor, stream);
            // The linetype code is resolved right away, so linetypes must already be loaded.
            newlayer.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            // With the vdRecoverInvalidTable flag, an invalid layer name is replaced with a unique
            // "Recover"-based name.
            string layername = stream.ReadVDFString();
            if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(layername))
            {
                layername = stream.Document.Layers.getUniqueTableName("Recover");
            }
            newlayer.Name = layername;
            ReadXproperties(newlayer.XProperties, stream);
            // Bit 1 marks frozen and bit 4 locked. Example: 5 gives a frozen, locked layer.
            short fl = stream.ReadInt16();
            newlayer.Frozen = (fl & 1) == 1;
            newlayer.Lock = (fl & 4) == 4;
            return newlayer;

        }


        /// <summary>
        /// Load the section of vdlayout from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdLayout ReadLayout(vdLayout inlayout, vdfReader stream)
        {
            // A non-null layout (the model) is filled in place; null gets a new layout.
            vdLayout ret = null;
            if (inlayout is vdLayout)
            {
                ret = (vdLayout)inlayout;
            }
            else
            {
                ret = new vdLayout();
            }
            // Label, handle, extended properties and name come first; the name may be replaced
            // under vdRecoverInvalidTable.
            ret.Label = stream.ReadVDFString();
            ReadHandle(ret, ret.Handle, stream);
            ReadXproperties(ret.XProperties, stream);
            string layoutname = stream.ReadVDFString();
            if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(layoutname))
            {
                layoutname = stream.Document.LayOuts.getUniqueTableName("Recover");
            }
            ret.Name = layoutname;
            // View center and size are followed by a rotation center and three angles in degrees.
            ret.ViewCenter = stream.ReadPoint();
            ret.ViewSize = stream.ReadDouble();
            Vertex center = new Vertex(stream.ReadPoint());
            double rdx = stream.ReadDouble();
            double rdy = stream.ReadDouble();
            double rdz = stream.ReadDouble();
            // The angles are converted to radians before the matrix is built.
            rdy = Globals.DegreesToRadians(rdy);
            rdz = Globals.DegreesToRadians(rdz);
            rdx = Globals.DegreesToRadians(rdx);
            Matrix cp = new Matrix();
            // Translates by the negated center, then rotates by -rdx about Z, -rdz about Y and
            // -rdy about X, in that order.
            cp.TranslateMatrix(-center.x, -center.y, -center.z);
            cp.RotateZMatrix(-rdx);
            cp.RotateYMatrix(-rdz);
            cp.RotateXMatrix(-rdy);
            ret.World2ViewMatrix = cp;
            // Same render mode code mapping as ReadViewport; unknown codes stay Wire2d.
            int rmode = stream.ReadInt32();
            ret.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
            switch (rmode)
            {
                case 2:
                case 4:
                    ret.RenderMode = MiviTro.Render.vdRender.Mode.Wire2d;
                    break;
                case 8:
                    ret.RenderMode = MiviTro.Render.vdRender.Mode.Wire3d;
                    break;
                case 16:
                    ret.RenderMode = MiviTro.Render.vdRender.Mode.Hide;
                    break;
                case 32:
                    ret.RenderMode = MiviTro.Render.vdRender.Mode.Shade;
                    break;
                case 40:
                    ret.RenderMode = MiviTro.Render.vdRender.Mode.ShadeOn;
                    break;
                case 64:
                    ret.RenderMode = MiviTro.Render.vdRender.Mode.Render;
                    break;
            }

            // Only a stored 1 shows hidden edges.
            ret.ShowHidenEdges = stream.ReadInt32() == 1;
            ret.PerspectiveMod = (MiviTro.Render.vdRender.VdConstPerspectiveMod)stream.ReadInt32();
            ret.FocalLength = stream.ReadDouble();
            ret.LensAngle = stream.ReadDouble();
            gPoint p1 = new gPoint();
            gPoint p2 = new gPoint();
            p1.x = stream.ReadDouble();
            p1.y = stream.ReadDouble();
            p2.x = stream.ReadDouble();
            p2.y = stream.ReadDouble();
            // Limits are rebuilt from the two corner points.
            ret.Limits.Empty();
            ret.Limits.AddPoint(p1);
            ret.Limits.AddPoint(p2);
            // Printer settings are read in place by ReadPrinter, before the section clips.
            ReadPrinter(ret.Printer, stream);

            // Section clips, then the background color: any color other than an index or true
            // color gives Color.Empty.
            ReadSectionClips(ret.Sections, stream);
            vdColor col = ReadColor(null, stream);
            if (!col.IsColorIndexOrTrueColor)
            {
                ret.BkColorEx = System.Drawing.Color.Empty;
            }
            else
            {
                ret.BkColorEx = col.AsSystemColor();
            }
            // Entities come last and are appended to the layout's existing entity collection.
            ReadEntities(ret.Entities, stream);
            // Paper space mode and no active viewport are set for every layout read here, the
            // model included.
            ret.SpaceMode = VdConstSpaceMode.VdPaperSpace;
            ret.ActiveViewPort = null;
            return ret;

        }


        /// <summary>
        /// Load the section of vdtextstyle from stream.
        /// </summary>
        /// <param name="stream">The stream.</param>
        /// <returns></returns>
        public static vdTextstyle ReadTextstyle(vdfReader stream)
        {
            // Text style layout: label, handle, extended properties, name, font file, height, a
            // skipped double, style flags, big font file, flag.
            vdTextstyle newstyle = new vdTextstyle();
            newstyle.Label = stream.ReadVDFString();
            ReadHandle(newstyle, newstyle.Handle, stream);
            ReadXproperties(newstyle.XProperties, stream);
            string textstylename = stream.ReadVDFString();
            if ((stream.Document.Openflags & OpenVdfFlags.vdRecoverInvalidTable) == OpenVdfFlags.vdRecoverInvalidTable && !InvalidTableNameException.IsTableNameValid(textstylename))
            {
                textstylename = stream.Document.TextStyles.getUniqueTableName("Recover");
            }
            newstyle.Name = textstylename;
            newstyle.FontFile = stream.ReadVDFString();
            newstyle.Height = stream.ReadDouble();
            // This double is read and discarded.
            stream.ReadDouble();
            // Style bits: 2 bold, 4 default obliquing angle, 8 underline, 16 overline. Example: 10
            // gives bold and underlined.
            int styleFlags = (int)stream.ReadInt32();
            // Bits are tested independently, so several can apply at once; underline and overline
            // are combined into TextLine.
            if ((styleFlags & 2) == 2)
            {
                newstyle.Extra.Bold = true;
            }
            if ((styleFlags & 4) == 4)
            {
                newstyle.Extra.ObliquingAngle = MiviTro.Render.grTextStyleExtra.DefaultObliquingAngle;
            }
            if ((styleFlags & 8) == 8)
            {
                newstyle.Extra.TextLine |= MiviTro.Render.grTextStyleExtra.TextLineFlags.Underlined;
            }
            if ((styleFlags & 16) == 16)
            {
                newstyle.Extra.TextLine |= MiviTro.Render.grTextStyleExtra.TextLineFlags.Overlined;
            }
            newstyle.BigFontFile = stream.ReadVDFString();
            // The text style flag is the final short of the record.
            newstyle.Flag = (VdConstTextstyleFlag)stream.ReadInt16();
            return newstyle;

        }

        #endregion
    }
}
