/*
 * Reads a VDF binary stream into a vdDocument, rebuilding its palette, images, tables, model,
 * lights and layouts. ReadDocument drives the load. It checks the header, reads the document
 * settings, then calls the table readers in a fixed order. Each table reader calls a per-object
 * reader, which uses shared helpers such as ReadHandle, ReadColor, ReadXproperties and
 * ReadHatchProperties. Every reader consumes fields strictly in stream order, so adding, dropping
 * or resizing one read shifts every value after it. The vdfReader carries the target document,
 * which readers use to reach tables, check open flags and register names through
 * AddResolveProperty.
 */
using System;
using System.IO;
using MiviTro.Professional.Serialize;
using MiviTro.Geometry;
using GpcWrapper = MiviTro.Geometry.GpcWrapper;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Utilities;
using MiviTro.Professional.Exceptions;
using MiviTro.DrawElements;
using MiviTro.Professional.Constants;
using MiviTro.Render;

namespace OpenVDF
{
    /// <summary>
    /// StreamReader class
    /// </summary>
    public partial class StreamReader
    {
        /// <summary>
        /// Checks whether the stream starts with a valid VDF header.
        /// </summary> 
        /// <param name="stream">stream help object</param>
        /// <param name="ismemorystream">if true the signature is not checked</param>
        public static bool IsVdfValid(vdfReader stream, bool ismemorystream)
        {
            // Rewinds first so the check works wherever earlier reads left the stream. The
            // position is not restored afterwards, so a caller that goes on reading must seek
            // again, as ReadDocument does.
            stream.BaseStream.Seek(0, SeekOrigin.Begin);
            int magicID = 0;
            int fileversion = 0;
            string signature = "";
            try
            {
                // A valid header is an Int32 of 5, an Int32 of 1 and then a VDF string. Any
                // exception while reading these is turned into false by the catch below.
                magicID = stream.ReadInt32();
                fileversion = stream.ReadInt32();
                signature = stream.ReadVDFString();
                // The signature string is still consumed for memory streams; only its value is
                // ignored.
                if (ismemorystream)
                {
                    return magicID == 5 &&
                 fileversion == 1;
                }
                // The signature must equal "VectroDrawFormat", compared case-insensitively, so an
                // all lower-case signature also passes.
                return magicID == 5 &&
                fileversion == 1 &&
                string.Compare(signature, "VectroDrawFormat", true) == 0;
            }
            catch
            {
                return false;
            }
        }
 
        /// <summary>
        /// Loads a document from a stream.
        /// </summary>
        /// <param name="document">the vdDocument to load into.</param>
        /// <param name="stream">the stream object that contains the data.</param>
        public static bool LoadFromStream(vdDocument document, Stream stream)
        {
            // Any exception here, including one from building the vdfReader, becomes false.
            // ReadDocument catches its own read errors, reports them through RaiseGenericError and
            // also returns false, so both paths end the same way for the caller.
            try
            {
                // Always reads as a file stream, so the outer header and the custom properties
                // block must be present ahead of the drawing section.
                return ReadDocument(new vdfReader(stream), document, false);
            }
            catch
            {
                return false;
            }
        }

        /// <summary>
        /// Called by vdDocument object as a helper function to read the data from the stream.
        /// </summary>
        /// <param name="stream">vdReader help object.</param>
        /// <param name="document">document needs data are stored in stream.</param>
        /// <param name="ismemorystream">indicate if we read from memory so there is no signature and no magicID at the begginning</param> 
        public static bool ReadDocument(vdfReader stream, vdDocument document, bool ismemorystream)
        {
            // Reading restarts at offset 0, even if IsVdfValid or another caller has moved the
            // stream.
            stream.BaseStream.Seek(0, SeekOrigin.Begin);
            // A null document returns false before the reader's Document is set or any document
            // state is pushed.
            if (document == null)
                return false;
            bool loaded = true;
            // The reader keeps the target document. Per-object readers reach tables, open flags
            // and the progress meter through stream.Document, so this must be set before any table
            // is read.
            stream.Document = document;
            // Existing content is discarded before loading, so a load that fails midway leaves
            // whatever was read up to that point rather than the previous drawing.
            document.ClearAll();
            // External references stay off for the whole load. The caller's setting, saved in this
            // local, is restored after the catch.
            bool disableexreftmp = document.DisableExternalReferencesLoad;
            document.DisableExternalReferencesLoad = true;
            // The freeze stack push and the undo disable are balanced by the Pop and PopEnable
            // after the catch, which run whether or not reading failed.
            document.FreezeActionsStack.Push(true);
            document.UndoHistory.PushEnable(false);

            #region read code
            // The meter starts with a range of 100 and is restarted later with the pen style count
            // once that value has been read.
            document.MeterProgress.start("Importing Drawing", 100);
            try
            {
                int magicid = 0, fileVersion = 0;
                int penstylecount = 0;
                short codepage;
                long fixed_palcount;
                DoubleArray fixed_palscales = null;
                MiviTro.Professional.vdCollections.StringArray fixed_palpaths = null;
                byte[] fixed_palAlfa = null;
                //if the memory stream then there is no signature and no magicID
                if (!ismemorystream)
                {
                    // File streams carry an outer header and a custom properties block ahead of
                    // the drawing section. The drawing section repeats its own header check below,
                    // so a full file holds the 5/1 pair twice.
                    magicid = stream.ReadInt32();
                    fileVersion = stream.ReadInt32();
                    if (magicid != 5 ||
                     fileVersion != 1)
                        throw new Exception("Usupported file version");


                    // The signature value is not checked here; only IsVdfValid compares it.
                    stream.ReadVDFString();				/* vdf Signature */

                    // A byte array and three Int32 values follow the signature and are read only
                    // to move past them.
                    stream.ReadByteArray();
                    stream.ReadInt32();
                    stream.ReadInt32();
                    stream.ReadInt32();

                    //read the custom info
                    {
                        // Custom properties are reset before reading, so loading into a used
                        // document does not append to the earlier list.
                        document.FileProperties.Reset();
                        // Each item is an Int32 length followed by that many ASCII characters.
                        int numcustomItems = stream.ReadInt32();
                        var customItems = new MiviTro.Professional.vdCollections.StringArray();
                        for (int i = 0; i < numcustomItems; i++)
                        {
                            int itemLengh = stream.ReadInt32();
                            string item = stream.ReadASCIIChars(itemLengh);
                            customItems.AddItem(item);
                        }
                        // Items pair up as name and value, and an odd count gets an empty value
                        // appended. For example, three items a, b, c become "a=b" and "c=".
                        int deviser = 0;
                        Math.DivRem(customItems.Count, 2, out deviser);
                        if (deviser != 0)
                            customItems.AddItem("");
                        // Steps by two so each pair yields one "name=value" entry. The Count - 1
                        // bound keeps i + 1 inside the list.
                        for (int i = 0; i < customItems.Count - 1; i += 2)
                            document.FileProperties.CustomProperties.AddItem(customItems[i] + "=" + customItems[i + 1]);
                    }
                }
                //read the drawing data
                {
                    // The drawing section starts with its own 5/1 header. For memory streams this
                    // is the first data in the stream.
                    magicid = stream.ReadInt32();
                    fileVersion = stream.ReadInt32();
                    if (magicid != 5 ||
                     fileVersion != 1)
                        throw new Exception("Usupported file version");
                    document.FileProperties.ExternalFileVersion = "VDF";

                    stream.ReadVDFString();				/* vdf Signature */
                    // The code page is applied to the reader at once, so every VDF string read
                    // after this point is decoded with it. The signature above is read before it
                    // is set.
                    codepage = stream.ReadInt16();

                    //skip FilePathSize,DefaultDirectory
                    stream.ReadInt32();
                    stream.ReadInt32();

                    document.FileProperties.DefaultDrawingCodePage = (grTextStyle.VdConstCodePage)codepage;
                    stream.SetEncoding(codepage);

                    // Palette material entries follow: each holds a scale, an image path and an
                    // alpha stored as a double.
                    fixed_palcount = stream.ReadInt32();
                    // every palette entry holds at least two doubles, so the count cannot exceed what is left in the stream
                    if (fixed_palcount < 0 || fixed_palcount > (stream.BaseStream.Length - stream.BaseStream.Position) / (2 * sizeof(double)))
                        throw new Exception("Stream Reader error.");
                    fixed_palscales = new DoubleArray();
                    fixed_palpaths = new MiviTro.Professional.vdCollections.StringArray();
                    fixed_palAlfa = new byte[fixed_palcount];
                    for (int i = 0; i < fixed_palcount; i++)
                    {
                        fixed_palscales.Add(stream.ReadDouble());
                        fixed_palpaths.AddItem(stream.ReadVDFString());
                        // Alpha is stored as a double fraction and scaled to a byte with
                        // truncation: 0.5 gives 127.5, stored as 127, and 1.0 gives 255.
                        fixed_palAlfa[i] = (byte)(stream.ReadDouble() * 255.0); /*8 bytes = double 4byte=float*/

                    }
                    // Palette and images must be read before the material loop below, which
                    // indexes the palette and adds image names to the image table.
                    ReadPalette(document.Palette, stream);
                    ReadImages(document.Images, stream);

                    // Only as many entries as both the material list and the palette hold are
                    // applied, so extra material entries are ignored.
                    for (int i = 0; i < Math.Min(fixed_palcount, document.Palette.Count); i++)
                    {
                        vdColor col = document.Palette[i];
                        // Each path is passed to Images.Add, so a material refers to an entry in
                        // the document's image table.
                        col.MaterialImage = document.Images.Add(fixed_palpaths[i]);
                        double scale = fixed_palscales[i];
                        // A material matrix is created only when there is an image and the scale
                        // is not 1.0. Otherwise any earlier matrix on that color is cleared.
                        if (col.MaterialImage != null && scale != 1.0)
                        {
                            col.MaterialMatrix = new Matrix();
                            col.SetMaterialScale(scale);
                        }
                        else
                            col.MaterialMatrix = null;
                        col.AlphaBlending = fixed_palAlfa[i];
                    }

                    // Document settings follow in fixed order: line weight, line weight display
                    // flag, base angle, angle direction, then angular and linear unit type and
                    // precision.
                    document.LineWeight = (MiviTro.Professional.Constants.VdConstLineWeight)stream.ReadInt16();
                    document.LineWeightDisplay = (stream.ReadInt16() != 0);
                    document.AngBase = stream.ReadDouble();
                    document.Angdir = (VdConstAngDir)stream.ReadInt16();
                    document.aunits.UType = (AUnits.AUnitType)stream.ReadInt16();
                    document.aunits.Precision = stream.ReadInt16();
                    document.lunits.UType = (LUnits.LUnitType)stream.ReadInt16();
                    document.lunits.Precision = stream.ReadInt16();

                    // The document's current handle is set from eight raw bytes decoded by
                    // vdHandle.ValueFrom8Bytes.
                    document.SetCurrentHandle(vdHandle.ValueFrom8Bytes(stream.ReadBytes(8)));

                    document.PointStyleMode = stream.ReadInt32();
                    document.PointStyleSize = stream.ReadDouble();
                    // A stored point size of zero is replaced by 1.
                    if (document.PointStyleSize == 0)
                        document.PointStyleSize = 1;

                    // C# evaluates arguments left to right, so the three doubles are taken as x, y
                    // and z in stream order.
                    document.BasePoint = new gPoint(stream.ReadDouble(), stream.ReadDouble(),
                      stream.ReadDouble());

                    // Four doubles, a point, an Int32, three doubles, an Int32 and six doubles are
                    // read and dropped. Their count and sizes must stay as they are to keep the
                    // grid and snap fields aligned.
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadPoint();
                    stream.ReadInt32();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadInt32();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();


                    // Grid and snap values are held in locals and assigned only after all tables
                    // are read, at the end of this block.
                    bool fixed_GridMode = (stream.ReadInt32() != 0);
                    double fixed_gridspaceX = stream.ReadDouble();
                    double fixed_gridspaceY = stream.ReadDouble();
                    bool fixed_SnapMode = (stream.ReadInt32() != 0);
                    double fixed_SnapSpaceX = stream.ReadDouble();
                    double fixed_SnapSpaceY = stream.ReadDouble();
                    double fixed_SnapAngle = stream.ReadDouble();
                    vdRender.VdConstSnapStyle fixed_SnapStyle = (vdRender.VdConstSnapStyle)stream.ReadInt16();
                    vdRender.VdConstSnapIso fixed_SnapIso = (vdRender.VdConstSnapIso)stream.ReadInt16();
                    double fixed_snapPosX = stream.ReadDouble();
                    double fixed_snapPosY = stream.ReadDouble();
                    gPoint LimMinEx = new gPoint();
                    gPoint LimMaxEx = new gPoint();
                    // Limits are rebuilt from two corners read as min x, min y, max x, max y.
                    LimMinEx.x = stream.ReadDouble();
                    LimMinEx.y = stream.ReadDouble();
                    LimMaxEx.x = stream.ReadDouble();
                    LimMaxEx.y = stream.ReadDouble();
                    document.Limits.Empty();
                    document.Limits.AddPoint(LimMinEx);
                    document.Limits.AddPoint(LimMaxEx);
                    document.OrthoMode = (stream.ReadInt32() != 0);
                    document.LineTypeScale = stream.ReadDouble();

                    // ReadColor fills the document's existing active pen color object in place.
                    ReadColor(document.ActivePenColor, stream);

                    // The active pen style and the active layer, text style and dim style names
                    // are kept as raw values. The tables they refer to are not read yet, so they
                    // are resolved after the layouts.
                    short activePenStyle = stream.ReadInt16();

                    string layername = stream.ReadVDFString();
                    string activetextstylename = stream.ReadVDFString();
                    string activedimstylename = stream.ReadVDFString();

                    // The pen style count only sizes the progress meter. ReadHandle ticks the
                    // meter once for each handle read.
                    penstylecount = stream.ReadInt32();
                    document.MeterProgress.stop();
                    document.MeterProgress.start("Importing Drawing", penstylecount);

                    //skip GlHatchPattern fields
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();
                    stream.ReadDouble();

                    //read the hatch pattern table
                    ReadHatchPatterns(document.HatchPatterns, stream);

                    // read the line type table
                    ReadLinetypes(document.LineTypes, stream);

                    //read the unused forms table.
                    {
                        // Each unused form record holds three VDF strings around an Int32 and is
                        // read only to move past it.
                        long unusedFormCnt = stream.ReadInt32();
                        for (long i = 0; i < unusedFormCnt; i++)
                        {
                            stream.ReadVDFString();	/*huge chars formname*/
                            stream.ReadVDFString();	/*huge chars filename*/
                            stream.ReadInt32();		/*byte size memofield*/
                            stream.ReadVDFString();	/*huge chars GuidOfObject*/
                        }
                    }

                    // read the layer table
                    ReadLayers(document.Layers, stream);

                    //read the text styles table
                    ReadTextStyles(document.TextStyles, stream);

                    //read the dim styles table
                    ReadDimstyles(document.DimStyles, stream);

                    //read the block table
                    ReadBlocks(document.Blocks, stream);

                    //read the model
                    ReadLayout(document.Model, stream);
                    // After reading into the existing Model object, its handle is registered in
                    // the document's handle table.
                    document.AddObjectHandleToTable(document.Model);

                    //read the Lights table
                    ReadLights(document.Lights, stream);

                    //read the Layout table
                    ReadLayouts(document.LayOuts, stream);

                    //document navigation
                    document.ActiveLineType = ConvertFromVDF(activePenStyle, document.LineTypes);
                    // A failing layer lookup is swallowed and leaves ActiveLayer as it was. The
                    // text style and dim style lookups below are not guarded.
                    try
                    {
                        document.ActiveLayer = document.Layers.FindName(layername);
                    }
                    catch { }
                    document.ActiveTextStyle = document.TextStyles.FindName(activetextstylename);
                    document.ActiveDimStyle = document.DimStyles.FindName(activedimstylename);
                    // The active layout name is stored after the layout table, so it is read here
                    // rather than with the other active names.
                    string ActiveLayoutName = stream.ReadVDFString();
                    document.ActiveLayOut = document.LayOuts.FindName(ActiveLayoutName);
                    // Eight bytes holding a viewport handle follow and are skipped.
                    stream.ReadBytes(8); /* Skip old active viewport Handle*/

                    // Grid and snap settings held since the header are applied now, after all
                    // tables have been read.
                    document.GridMode = fixed_GridMode;
                    document.GridSpaceX = fixed_gridspaceX;
                    document.GridSpaceY = fixed_gridspaceY;

                    document.SnapMode = fixed_SnapMode;
                    document.SnapSpaceX = fixed_SnapSpaceX;
                    document.SnapSpaceY = fixed_SnapSpaceY;
                    document.SnapAngle = fixed_SnapAngle;

                    document.SnapStyle = fixed_SnapStyle;
                    document.SnapIso = fixed_SnapIso;
                    document.SnapBase.x = fixed_snapPosX;
                    document.SnapBase.y = fixed_snapPosY;
                }
            }
            catch (Exception ex)
            {
                // Any read error, including a failed header check, ends reading. The message goes
                // to RaiseGenericError, and the cleanup below still runs before false is returned.
                loaded = false;
                document.RaiseGenericError("vdDocument.Open", ex.Message);
            }
            #endregion
            document.MeterProgress.stop();
            // Runs on success and on failure, so a partly read document goes through
            // EnsureDefaults too.
            document.EnsureDefaults();
            document.FreezeActionsStack.Pop();
            document.UndoHistory.PopEnable();
            // Restores the caller's external reference setting saved at the start.
            document.DisableExternalReferencesLoad = disableexreftmp;
            return loaded;
        }
        /// <summary>
        /// Reads a vdColor object from vdReader stream.
        /// </summary>
        /// <param name="incolor">the color to read into. if it null a new color is allocated. Never returns null</param>
        /// <param name="stream">stream help object</param>
        /// <returns>the color</returns>
        public static vdColor ReadColor(vdColor incolor, vdfReader stream)
        {
            // Reuses the passed color so the owner keeps its own object; only a null argument
            // allocates a new one.
            vdColor ret = null;
            if (incolor != null)
                ret = incolor;
            else
                ret = new vdColor();
            // A color is a single Int32 decoded by vdColor.FromInt32.
            int colorindex = stream.ReadInt32();
            ret.FromInt32(colorindex);
            return ret;
        }
        /// <summary>
        /// Reads a vdHatchPattern object from vdReader stream.
        /// </summary>
        /// <param name="inpattern">the hatch pattern to read into. if this parameter is null a new object is allocated.</param>
        /// <param name="stream">stream help object</param>
        /// <returns>the hatch pattern, or null if it has no pattern lines</returns> 
        public static vdHatchPattern ReadHatchPattern(vdHatchPattern inpattern, vdfReader stream)
        {
            // A newly allocated pattern is named "Unknown". A pattern passed in by the caller
            // keeps its name.
            vdHatchPattern ret = null;
            if (inpattern != null)
                ret = inpattern;
            else
            {
                ret = new vdHatchPattern();
                ret.Name = "Unknown";
            }
            // Existing lines are cleared, so reading into a reused pattern does not append.
            ret.PatternLines.RemoveAll();

            // The record starts with the declared line count, then the size in bytes of the line
            // data that follows.
            short lines = stream.ReadInt16();
            int sizeleft = stream.ReadInt32();
            {
            // size counts bytes consumed against sizeleft. Before each field its width is added,
            // and the loop stops if that would pass sizeleft.
            int size = 0;
            int structExtraSize = 0;
            while (size < sizeleft)
            {
              // Each line is five doubles (angle, origin x and y, offsets x and y), a short item
              // count and that many dash doubles.
              structExtraSize = 8;
              size += structExtraSize;
              if (size > sizeleft)
                break;
              double angle = stream.ReadDouble();

              structExtraSize = 8;
              size += structExtraSize;
              if (size > sizeleft)
                break;
              double x = stream.ReadDouble();

              structExtraSize = 8;
              size += structExtraSize;
              if (size > sizeleft)
                break;
              double y = stream.ReadDouble();

              structExtraSize = 8;
              size += structExtraSize;
              if (size > sizeleft)
                break;
              double deltax = stream.ReadDouble();

              structExtraSize = 8;
              size += structExtraSize;
              if (size > sizeleft)
                break;
              double deltay = stream.ReadDouble();

              structExtraSize = 2;
              size += structExtraSize;
              if (size > sizeleft)
                break;
              short numitems = stream.ReadInt16();
              // A line whose item count is zero or negative keeps a null dash array.
              double[] items = null;
              if (numitems > 0)
              {
                items = new double[numitems];
                for (int i = 0; i < numitems; i++)
                {
                    structExtraSize = 8;
                    size += structExtraSize;
                    if (size > sizeleft)
                        break;
                    items[i] = stream.ReadDouble();
                }
              }
              
                // A line is added only when the loop gets here, so a line cut off by the byte
                // budget in its fixed fields is not added.
                ret.PatternLines.AddItem(new grPatternLine(angle, x, y, deltax, deltay, items, false));
            } //while

          // When the last field did not fit, the bytes of sizeleft not yet consumed are skipped.
          // For example, with sizeleft 46 and one line without items, size reaches 42. The next
          // angle would make it 50, so the loop breaks and 46 - (50 - 8) = 4 bytes are skipped.
          if (size != sizeleft)
            if (structExtraSize > 0)
              if (size - structExtraSize < sizeleft)
                stream.ReadBytes(sizeleft - (size - structExtraSize));
            }

            // Lines beyond the declared count are removed from the end. For example, four lines
            // read with lines = 2 leave the first two.
            int ret_linecount = ret.PatternLines.Count;
            if (ret_linecount > 0)
                if (ret_linecount > lines)
                {
                    for (int i = ret_linecount; i > lines; i--)
                        ret.PatternLines.RemoveAt(ret.PatternLines.Count - 1);
                }
            // A pattern with no lines returns null even when a pattern object was passed in. That
            // object has still been cleared.
            if (ret.PatternLines.Count > 0)
                return ret;
            else
                return null;
        }
        /// <summary>
        /// Reads a vdHatchProperties object from vdReader stream.
        /// </summary>
        /// <param name="stream">stream help object</param>
        public static vdHatchProperties ReadHatchProperties(vdfReader stream)
        {
            // The properties are associated with the reader's document through
            // SetUnRegisterDocument.
            vdHatchProperties ret = new vdHatchProperties();
            ret.SetUnRegisterDocument(stream.Document);

            // Bit 64 turns the boundary off and bit 1024 is dropped. Both are removed before the
            // rest becomes the fill mode, so 67 gives DrawBoundary false and fill mode 3.
            short fillmod = stream.ReadInt16();
            if ((fillmod & 64) > 0)
            {
                ret.DrawBoundary = false;
                fillmod -= 64;
            }
            if ((fillmod & 1024) > 0)
            {
                fillmod -= 1024;
            }
            ReadColor(ret.FillColor, stream);
            ReadColor(ret.FillBkColor, stream);
            // The string's use depends on the fill mode: it is a pattern name, an image file path
            // or a block name.
            string pattern = stream.ReadVDFString();
            ret.HatchScale = stream.ReadDouble();
            ret.HatchAngle = stream.ReadDouble();
            // The embedded pattern is always read, even when the fill mode does not use it, so the
            // stream stays aligned.
            ret.HatchPattern.CopyFrom(ReadHatchPattern(null, stream));

            ret.FillMode = (VdConstFill)fillmod;
            if (ret.FillMode == VdConstFill.VdFillModePattern && pattern != "")
                ret.HatchPattern.Name = pattern;

            if (ret.FillMode == VdConstFill.VdFillModeImage)
            {
                // Only the result of vdGlobals.GetFileName on the path is passed to Images.Add as
                // the image name.
                pattern = vdGlobals.GetFileName(pattern);
                ret.HatchImage = stream.Document.Images.Add(pattern);
            }
            else
                if (ret.FillMode == VdConstFill.VdFillModeHatchBlock && pattern != "")
                {
                    pattern = vdGlobals.GetFileName(pattern);
                    ret.HatchBlock = stream.Document.Blocks.Add(pattern);
                }

            return ret;
        }
        /// <summary>
        /// Reads a vdPalette object from vdReader stream.
        /// </summary>
        /// <param name="ret">the palette to read into</param>
        /// <param name="stream">stream help object</param>
        /// <returns>the palette</returns>
        /// <remarks> palettes stored this way
        ///  BackGround as a DWORD
        ///  255 colors each as a DWORD
        /// </remarks>
        public static vdPalette ReadPalette(vdPalette ret, vdfReader stream)
        {
            // Clearing first means the palette ends up holding exactly the 255 entries read below.
            ret.RemoveAll();
            int bg = stream.ReadInt32();
            // Each DWORD packs red in the low byte, green in the next and blue in the third. The
            // (short) cast followed by >> 8 brings the second byte down. For example, 0x00FF8040
            // gives red 0x40, green 0x80 and blue 0xFF.
            ret.Background = System.Drawing.Color.FromArgb((byte)bg, (byte)(((short)bg) >> 8), (byte)(bg >> 16));

            for (int i = 0; i < 255; i++)
            {
                bg = stream.ReadInt32();
                vdColor col = new vdColor();
                col.FromRGB((byte)bg, (byte)(((short)bg) >> 8), (byte)(bg >> 16));
                ret.AddItem(col);
            }

            // When entry 6 has the same color as the background it is recolored: white if the
            // background's ARGB value is 0, black otherwise.
            if (ret.Background.Equals(ret[6].AsSystemColor()))
            {
                if (ret.Background.ToArgb() == 0)
                    ret[6].FromRGB(255, 255, 255);
                else
                    ret[6].FromRGB(0, 0, 0);
            }
            return ret;
        }
        /// <summary>
        /// Reads a vdXProperty object from vdReader stream.
        /// </summary>
        /// <param name="stream">stream help object</param>
        /// <returns>the xproperty</returns>
        public static vdXProperty ReadXproperty(vdfReader stream)
        {
            // An xproperty is an Int32-length ASCII name, an Int32 type and an Int16 data size,
            // followed by the value.
            vdXProperty ret = new vdXProperty();
            ret.Name = (stream.ReadASCIIChars(stream.ReadInt32()));
            VdConstXPropType type = (VdConstXPropType)stream.ReadInt32();
            short datasize = stream.ReadInt16();
            // Type and declared size must agree: integers need 4 bytes, distances and reals 8,
            // points and world vectors 24. A type whose size does not match falls through to the
            // later branches. Unless it is binary, string or handle, it reaches the throw, so
            // XD_INT with size 8 throws.
            if (datasize == sizeof(int) && (type == VdConstXPropType.XD_INT || type == VdConstXPropType.XD_LONG))
                ret.PropValue = (stream.ReadInt32());
            else
                if (datasize == sizeof(double) && (type == VdConstXPropType.XD_DIST ||
                  type == VdConstXPropType.XD_REAL || type == VdConstXPropType.XD_SCALE))
                    ret.PropValue = (stream.ReadDouble());
                else
                    if (datasize == 3 * sizeof(double) && (type == VdConstXPropType.XD_POINT || type == VdConstXPropType.XD_WORLDDIR ||
                      type == VdConstXPropType.XD_WORLDDISP || type == VdConstXPropType.XD_WORLDPOS))
                    {
                        gPoint pt = new gPoint();
                        pt.x = stream.ReadDouble();
                        pt.y = stream.ReadDouble();
                        pt.z = stream.ReadDouble();
                        ret.PropValue = pt;
                    }
                    else
                        if (type == VdConstXPropType.XD_BINDATA)
                        {
                            // Binary data is copied byte by byte for datasize bytes. A zero or
                            // negative datasize gives an empty array.
                            ByteArray data = new ByteArray();
                            for (short i = 0; i < datasize; i++)
                                data.AddItem(stream.ReadByte());
                            ret.PropValue = data;
                        }
                        else
                            if (type == VdConstXPropType.XD_STRING)
                                ret.PropValue = (stream.ReadASCIIChars(datasize));
                            else
                                if (type == VdConstXPropType.XD_OBJHANDLE)
                                    ret.PropValue = (new vdHandle(stream.ReadASCIIChars(datasize)));
                                else
                                    throw new Exception("Stream Reader error.");
            return ret;
        }
        /// <summary>
        /// Reads a vdAttribs collection from vdReader stream.
        /// </summary>
        /// <param name="attribs">the collection to read into</param>
        /// <param name="stream">stream help object</param>
        /// <remarks>
        /// Attribute items are stored as follow:
        /// 4 byte int:item count
        /// </remarks>
        public static void ReadAttribs(vdAttribs attribs, vdfReader stream)
        {
            // Each attribute is preceded by an Int32 object code that must be COD_ATTRIB. Any
            // other code aborts with an exception.
            attribs.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                if (stream.ReadInt32() != (int)ObjectCode.COD_ATTRIB)
                    throw new Exception("Stream ReadAttribs Reader error.");
                attribs.AddItem(ReadAttrib(stream));
            }
        }
        /// <summary>
        /// Reads a vdBlocks collection from vdReader stream.
        /// </summary>
        /// <param name="blocks">the collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadBlocks(vdBlocks blocks, vdfReader stream)
        {
            // Each block record must start with COD_BLOCK. EnsureDefaults runs once, after all
            // stored blocks have been added.
            blocks.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                if (stream.ReadInt32() != (int)ObjectCode.COD_BLOCK)
                    throw new Exception("Stream Reader error.");
                blocks.AddItem(ReadBlock(stream));
            }
            blocks.EnsureDefaults();
        }
        /// <summary>
        /// Reads a vdDimstyles collection from vdReader stream.
        /// </summary>
        /// <param name="styles">the dim style collection to read into</param>
        /// <param name="stream">stream help object</param>
        /// <remarks>
        /// Dim style items are stored as follow:
        /// 4 byte int:item count
        /// </remarks>
        public static void ReadDimstyles(vdDimstyles styles, vdfReader stream)
        {
            // Same pattern as blocks: a COD_DIMSTYLE code before each style, then EnsureDefaults
            // after the loop.
            styles.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                if (stream.ReadInt32() != (int)ObjectCode.COD_DIMSTYLE)
                    throw new Exception("Stream Reader error.");
                styles.AddItem(ReadDimstyle(stream));
            }
            styles.EnsureDefaults();
        }
        /// <summary>
        /// Reads a vdEntities collection from vdReader stream.
        /// </summary>
        /// <param name="ents">the entities collection to read into</param>
        /// <param name="stream">stream help object</param>
        /// <remarks>
        /// Entity items are stored as follow:
        /// first is a 4 byte integer-ObjectCode ;
        /// every way to read an entity vdFigure subclass
        /// </remarks>
        public static void ReadEntities(vdEntities ents, vdfReader stream)
        {
            // Unlike the table readers, the collection is not cleared first, so entities are
            // appended to whatever it already holds.
            vdFigure fig = null;
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                // Each entity begins with its Int32 object code, which picks the reader. That
                // reader consumes the rest of the entity's record.
                ObjectCode type = (ObjectCode)stream.ReadInt32();
                fig = null;
                switch (type)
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
                        // An unknown code throws unless the document was opened with
                        // RecoverIncompleteSavedFiles. With that flag, fig stays null and null is
                        // passed to AddItem.
                        if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverIncompleteSavedFiles) != vdDocument.OpenFlagsEnum.RecoverIncompleteSavedFiles)
                            throw new Exception("Stream Reader error.");
                        break;
                }
                ents.AddItem(fig);
            }
        }
        /// <summary>
        /// Reads a vdHatchPatterns collection from vdReader stream.
        /// </summary>
        /// <param name="patterns">the hatch patterns collection to read into</param>
        /// <param name="stream">stream help object</param>
        /// <remarks>
        /// hatch pattern items are stored as follow:
        /// 4 byte int:item count
        /// 32 byte char array is the name
        /// </remarks>
        public static void ReadHatchPatterns(vdHatchPatterns patterns, vdfReader stream)
        {
            // Each pattern starts with a 32-character name. With RecoverTableNames set, an invalid
            // name is replaced by a unique name built from "Recover".
            patterns.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                vdHatchPattern pat = new vdHatchPattern();

                string patName = stream.ReadASCIIChars(32);

                if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
                && !InvalidTableNameException.IsTableNameValid(patName))
                    patName = patterns.getUniqueTableName("Recover");
                pat.Name = patName;
                // The return value is ignored, so a pattern with no lines is still added, left
                // empty.
                ReadHatchPattern(pat, stream);
                patterns.AddItem(pat);
            }
            // Standard patterns are added after the stored ones.
            patterns.AddStandards();
        }
        /// <summary>
        /// Reads a vdImages collection from vdReader stream.
        /// </summary>
        /// <param name="images">the image collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadImages(vdImages images, vdfReader stream)
        {
            // Definitions are merged by name. A valid new image replaces an existing entry whose
            // image is invalid, and is discarded when the existing one is valid. A new definition
            // whose image is invalid is added without a name check.
            images.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                vdImageDef newdef = ReadImageDef(stream);
                if (newdef.Image.IsValid())
                {
                    vdImageDef indef = images.FindName(newdef.Name);
                    if (indef != null)
                    {
                        if (!indef.Image.IsValid())
                        {
                            images.RemoveItem(indef);
                            // The replaced definition is disposed right after it is removed from
                            // the collection.
                            indef.Dispose();
                            images.AddItem(newdef);
                        }
                        else
                            newdef.Dispose();
                    }
                    else
                        images.AddItem(newdef);
                }
                else
                    images.AddItem(newdef);
            }
        }
        /// <summary>
        /// Reads a vdLayers collection from vdReader stream.
        /// </summary>
        /// <param name="layers">the layer collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadLayers(vdLayers layers, vdfReader stream)
        {
            // Each layer record must start with COD_LAYER. EnsureDefaults runs once after the
            // stored layers are added.
            layers.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                if (stream.ReadInt32() != (int)ObjectCode.COD_LAYER)
                    throw new Exception("Stream Reader error.");
                layers.AddItem(ReadLayer(stream));
            }
            layers.EnsureDefaults();
        }
        /// <summary>
        /// Reads a vdLayouts collection from vdReader stream.
        /// </summary>
        /// <param name="layouts">the layout collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadLayouts(vdLayouts layouts, vdfReader stream)
        {
            layouts.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                // Layouts use the same reader as the model, with a new layout object each time.
                if (stream.ReadInt32() != (int)ObjectCode.COD_LAYOUT)
                    throw new Exception("Stream Reader error.");
                vdLayout va = ReadLayout(null, stream);
                // 3D wireframe is turned into 2D wireframe for every stored layout.
                if (va.RenderMode == vdRender.Mode.Wire3d)
                    va.RenderMode = vdRender.Mode.Wire2d;

                layouts.AddItem(va);
            }
        }
        /// <summary>
        /// Reads a vdLights collection from vdReader stream.
        /// </summary>
        /// <param name="lights">the light collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadLights(vdLights lights, vdfReader stream)
        {
            lights.RemoveAll();
            // The default light is read into the existing Default object first, then a count and
            // that many new lights.
            ReadLight(lights.Default, stream);
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                lights.AddItem(ReadLight(null, stream));
            }
        }

        /// <summary>
        /// Reads a vdLineTypes collection from vdReader stream.
        /// </summary>
        /// <param name="linetypes">the line type collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadLinetypes(vdLineTypes linetypes, vdfReader stream)
        {
            linetypes.RemoveAll();
            // Number of fixed-size line type records that follow.
            int total_penstylecount = stream.ReadInt32();
            int shxFontLenan;
            int ltSegCnt;
            ltSegCnt = 0;
            shxFontLenan = 0;
            // Padding sizes come from vdfReader.GetStructAddMemSize. shxFontLenan is skipped
            // inside every segment, and ltSegCnt once after the name and comment.
            vdfReader.GetStructAddMemSize(vdfReader.GetStructAddMemSize(174, ref shxFontLenan) * 30 + 4 + 1024 + 8, ref ltSegCnt);
            for (int i = 0; i < total_penstylecount; i++)
            {
                // cntLTSegs says how many of the 30 stored segments are kept. All 30 are always
                // read, so the record size stays fixed.
                int cntLTSegs = stream.ReadInt32();
                vdLineType penStyle = new vdLineType();

                // Name and comment are fixed 512-character fields. The name may be replaced with a
                // "Recover" name when RecoverTableNames is set.
                string lineTypeName = stream.ReadASCIIChars(512);
                if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
                && !InvalidTableNameException.IsTableNameValid(lineTypeName))
                    lineTypeName = stream.Document.LineTypes.getUniqueTableName("Recover");
                penStyle.Name = lineTypeName;
                penStyle.Comment = (stream.ReadASCIIChars(512));
                stream.ReadBytes(ltSegCnt);

                for (int j = 0; j < 30; j++)
                {
                    LineTypeSegment aSeg = new LineTypeSegment();
                    aSeg.DashLen = stream.ReadDouble();

                    // Two single bytes are skipped before the segment flag.
                    stream.ReadByte();
                    stream.ReadByte();
                    aSeg.Flag = (LineTypeSegment.LineTypeElementType)stream.ReadInt16();
                    aSeg.Shapenumber = stream.ReadUInt16();

                    stream.ReadBytes(shxFontLenan);
                    aSeg.ShapeScale = stream.ReadDouble();
                    aSeg.ShapeRotation = stream.ReadDouble();
                    aSeg.ShapeOffsetX = stream.ReadDouble();
                    aSeg.ShapeOffsetY = stream.ReadDouble();

                    aSeg.shapefontfilename = stream.ReadASCIIChars(64);
                    aSeg.ShapeText = stream.ReadASCIIChars(64);

                    // Segments past cntLTSegs are read and dropped, so cntLTSegs 3 keeps segments
                    // 0 to 2.
                    if (j < cntLTSegs)
                        penStyle.Segments.AddItem(aSeg);
                    else
                        aSeg = null;
                }
                // A trailing double ends each record and is skipped.
                stream.ReadDouble();

                linetypes.AddItem(penStyle);
            }
            linetypes.EnsureDefaults();
        }

        /// <summary>
        /// Reads the print settings of a layout in the order StreamWriter.Write(vdfWriter, vdPrint) writes them.
        /// </summary>
        /// <param name="printer">the print settings to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadPrinter(vdPrint printer, vdfReader stream)
        {
            // The first Int16 is skipped. In the second, any nonzero value means true.
            stream.ReadInt16();
            printer.PrintAsAPIWhenPossible = (stream.ReadInt16() != 0);
            printer.DocumentName = stream.ReadVDFString();
            // Margins are stored in millimetres and held in hundredths of an inch: 25.4 becomes 100.
            double left = stream.ReadDouble();
            double top = stream.ReadDouble();
            double right = stream.ReadDouble();
            double bottom = stream.ReadDouble();
            // Each margin is rounded to the nearest whole unit, so 10 mm gives 39.37 and is stored
            // as 39.
            printer.margins = new MARGINS((int)Math.Round(left * 100.0 / 25.4), (int)Math.Round(top * 100.0 / 25.4),
                (int)Math.Round(right * 100.0 / 25.4), (int)Math.Round(bottom * 100.0 / 25.4));
            printer.OutInBlackWhite = (stream.ReadInt32() != 0);
            // 256 line weights: slot 0 is unused, then one for each print style of the table in its order.
            double[] weights = new double[256];
            // All 256 doubles are read even when the table has fewer styles, keeping the following
            // fields aligned.
            for (int i = 0; i < 256; i++)
                weights[i] = stream.ReadDouble();
            int n = 1;
            foreach (vdPrintStyle style in printer.PrintStyleTable)
            {
                // A table with more than 255 styles gets weights only for its first 255.
                if (n >= 256) break;
                style.LineWeight = weights[n++];
            }
            // The print window is two 2D corners, with z set to 0.
            gPoint min = new gPoint(stream.ReadDouble(), stream.ReadDouble(), 0.0);
            gPoint max = new gPoint(stream.ReadDouble(), stream.ReadDouble(), 0.0);
            printer.PrintWindow = new Box(min, max);
            // The print scale is stored as numerator, then denominator.
            double numerator = stream.ReadDouble();
            double denumerator = stream.ReadDouble();
            printer.PrintScale = new PrinterScale(numerator, denumerator);
        }

        /// <summary>
        /// Reads a vdSectionClips collection from vdReader stream.
        /// </summary>
        /// <param name="clips">the section collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadSectionClips(vdSectionClips clips, vdfReader stream)
        {
            // Unlike most lists here, section clips carry no object code before each item.
            clips.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                clips.AddItem(ReadSectionClip(stream));
            }
        }
        /// <summary>
        /// Reads a vdTextstyles collection from vdReader stream.
        /// </summary>
        /// <param name="styles">the style collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadTextStyles(vdTextstyles styles, vdfReader stream)
        {
            // Each style must be preceded by COD_TEXTSTYLE, or the read throws.
            styles.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                if (stream.ReadInt32() != (int)ObjectCode.COD_TEXTSTYLE)
                    throw new Exception("Stream Reader error.");
                styles.AddItem(ReadTextstyle(stream));
            }
            styles.EnsureDefaults(); //in case Shx fonts etc.Standard can't be loaded
        }
        /// <summary>
        /// Reads a vdXProperties collection from vdReader stream.
        /// </summary>
        /// <param name="props">the xproperty collection to read into</param>
        /// <param name="stream">stream help object</param>
        public static void ReadXproperties(vdXProperties props, vdfReader stream)
        {
            // Each xproperty must be preceded by COD_XPROPERTY. The collection is cleared first,
            // so reading replaces any existing entries.
            props.RemoveAll();
            int n = stream.ReadInt32();
            for (int i = 0; i < n; i++)
            {
                if (stream.ReadInt32() != (int)ObjectCode.COD_XPROPERTY)
                    throw new Exception("Stream Reader error.");
                props.AddItem(ReadXproperty(stream));
            }
        }
        /// <summary>
        /// Reads a vdHandle object from vdReader stream.
        /// </summary>
        /// <param name="obj">the owner object, can be null</param>
        /// <param name="handle">the handle object</param>
        /// <param name="stream">stream help object</param>
        public static void ReadHandle(vdObject obj, vdHandle handle, vdfReader stream)
        {
            // Every handle read advances the progress meter by one, and that is how progress
            // through the load is counted.
            stream.Document.MeterProgress.Progress();
            string asstr = stream.ReadVDFString();

            // The handle value is taken from its string form.
            handle.SetValueFromString(asstr);
            // When an owner is given, ModifyHandle applies the handle to it with the reader's
            // document. A null owner, as for a viewport clip handle, only fills the handle object.
            if (obj != null)
                obj.ModifyHandle(handle, stream.Document);
        }
        /// <summary>
        /// Helper function that converts a vdLineType object to VDF. Converts by using the index in the linetypes collection.
        /// </summary>
        /// <param name="linetype">the line type to convert</param>
        /// <param name="linetypes">the source collection</param>
        /// <returns>the index of the line type in the collection</returns>
        public static int ConvertToVDF(vdLineType linetype, vdLineTypes linetypes)
        {
            // Names are matched case-insensitively, and the named built-ins take priority over
            // collection position: a line type named "Dashed" yields 102 wherever it sits.
            if (linetype == null)
                return 0; // SOLID
            else if (string.Compare(linetype.Name, "solid", true) == 0)
                return 0;
            else if (string.Compare(linetype.Name, "DASHED0", true) == 0)
                return 1;
            else if (string.Compare(linetype.Name, "DOT0", true) == 0)
                return 2;
            else if (string.Compare(linetype.Name, "DASHDOT0", true) == 0)
                return 3;
            else if (string.Compare(linetype.Name, "DASHDOTDOT0", true) == 0)
                return 4;
            else if (string.Compare(linetype.Name, "INVISIBLE", true) == 0)
                return 5;
            else if (string.Compare(linetype.Name, "CENTER", true) == 0)
                return 100;
            else if (string.Compare(linetype.Name, "DASHDOT", true) == 0)
                return 101;
            else if (string.Compare(linetype.Name, "DASHED", true) == 0)
                return 102;
            else if (string.Compare(linetype.Name, "HIDDEN", true) == 0)
                return 103;
            else if (string.Compare(linetype.Name, "HIDDEN2", true) == 0)
                return 104;
            else if (string.Compare(linetype.Name, "BORDER", true) == 0)
                return 105;
            else if (string.Compare(linetype.Name, "BORDER2", true) == 0)
                return 106;
            else if (string.Compare(linetype.Name, "BORDERX2", true) == 0)
                return 107;
            else if (string.Compare(linetype.Name, "CENTER2", true) == 0)
                return 108;
            else if (string.Compare(linetype.Name, "CENTERX2", true) == 0)
                return 109;
            else if (string.Compare(linetype.Name, "DASHDOT2", true) == 0)
                return 110;
            else if (string.Compare(linetype.Name, "DASHDOTX2", true) == 0)
                return 111;
            else if (string.Compare(linetype.Name, "DASHED2", true) == 0)
                return 112;
            else if (string.Compare(linetype.Name, "DASHEDX2", true) == 0)
                return 113;
            else if (string.Compare(linetype.Name, "DIVIDE", true) == 0)
                return 114;
            else if (string.Compare(linetype.Name, "DIVIDE2", true) == 0)
                return 115;
            else if (string.Compare(linetype.Name, "DIVIDEX2", true) == 0)
                return 116;
            else if (string.Compare(linetype.Name, "DOT", true) == 0)
                return 117;
            else if (string.Compare(linetype.Name, "DOT2", true) == 0)
                return 118;
            else if (string.Compare(linetype.Name, "DOTX2", true) == 0)
                return 119;
            else if (string.Compare(linetype.Name, "HIDDENX2", true) == 0)
                return 120;
            else if (string.Compare(linetype.Name, "PHANTOM", true) == 0)
                return 121;
            else if (string.Compare(linetype.Name, "PHANTOM2", true) == 0)
                return 122;
            else if (string.Compare(linetype.Name, "PHANTOMX2", true) == 0)
                return 123;

            // Any other line type is coded as 124 plus its position in the collection, matching
            // ConvertFromVDF's default branch, so the third entry gives 126. A line type not in
            // the collection gives 0.
            int cnt = 124;
            foreach (vdLineType lt in linetypes)
            {
                if (lt == linetype)
                    return cnt;
                cnt++;
            }
            return 0;
        }
        /// <summary>
        /// Helper function gets a linetype by name.
        /// </summary>
        /// <param name="name">name of the linetype</param>
        /// <param name="linetypes">the source collection</param>
        /// <param name="retdefault">if not found the default one</param>
        private static vdLineType getvd7linetype(string name, vdLineTypes linetypes, vdLineType retdefault)
        {
            // On a miss, the collection's defaults are initialized and the lookup is retried. If
            // the name is still missing, retdefault is returned.
            vdLineType linetype = linetypes.FindName(name);
            if (linetype == null)
            {
                linetypes.InitDefaults(linetypes.Document);
                linetype = linetypes.FindName(name);
            }
            if (linetype == null)
                linetype = retdefault;
            return linetype;
        }
        /// <summary>
        /// Helper function that converts a vdLineType index to a vdLineType object 
        /// </summary>
        /// <param name="penstyle">index of line type </param>
        /// <param name="linetypes">source collection</param>
        public static vdLineType ConvertFromVDF(int penstyle, vdLineTypes linetypes)
        {
            // Solid is returned for 0 and for any code that matches no case.
            vdLineType ret = linetypes.Solid;
            switch (penstyle)
            {
                // user menu pen styles
                case -1:
                    // -1 and -2 select the ByLayer and ByBlock line types.
                    return linetypes.ByLayer;
                case -2:
                    return linetypes.ByBlock;
                case 0:
                    return ret;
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

                //user menu line styles
                case 100:
                    // Codes 100 to 123 are looked up by name and may trigger InitDefaults through
                    // getvd7linetype.
                    return getvd7linetype("CENTER", linetypes, ret);
                case 101:
                    return getvd7linetype("DASHDOT", linetypes, ret);
                case 102:
                    return getvd7linetype("DASHED", linetypes, ret);
                case 103:
                    return getvd7linetype("HIDDEN", linetypes, ret);
                case 104:
                    return getvd7linetype("HIDDEN2", linetypes, ret);
                case 105:
                    return getvd7linetype("BORDER", linetypes, ret);
                case 106:
                    return getvd7linetype("BORDER2", linetypes, ret);
                case 107:
                    return getvd7linetype("BORDERX2", linetypes, ret);
                case 108:
                    return getvd7linetype("CENTER2", linetypes, ret);
                case 109:
                    return getvd7linetype("CENTERX2", linetypes, ret);
                case 110:
                    return getvd7linetype("DASHDOT2", linetypes, ret);
                case 111:
                    return getvd7linetype("DASHDOTX2", linetypes, ret);
                case 112:
                    return getvd7linetype("DASHED2", linetypes, ret);
                case 113:
                    return getvd7linetype("DASHEDX2", linetypes, ret);
                case 114:
                    return getvd7linetype("DIVIDE", linetypes, ret);
                case 115:
                    return getvd7linetype("DIVIDE2", linetypes, ret);
                case 116:
                    return getvd7linetype("DIVIDEX2", linetypes, ret);
                case 117:
                    return getvd7linetype("DOT", linetypes, ret);
                case 118:
                    return getvd7linetype("DOT2", linetypes, ret);
                case 119:
                    return getvd7linetype("DOTX2", linetypes, ret);
                case 120:
                    return getvd7linetype("HIDDENX2", linetypes, ret);
                case 121:
                    return getvd7linetype("PHANTOM", linetypes, ret);
                case 122:
                    return getvd7linetype("PHANTOM2", linetypes, ret);
                case 123:
                    return getvd7linetype("PHANTOMX2", linetypes, ret);
                default:
                    // Codes from 124 up index the collection, so 126 gives linetypes[2]. An index
                    // past the end, and any negative code other than -1 and -2, falls back to
                    // Solid.
                    if (penstyle > 123)
                    {
                        penstyle -= 124;
                        if (penstyle < linetypes.Count)
                            return linetypes[penstyle];
                    }
                    break;
            }
            return ret;
        }

        /// <summary>
        /// Helper function Reads a vdFigure object.
        /// </summary>
        /// <param name="fig">the figure to read into</param>
        /// <param name="stream">the stream</param>
        /// <returns>the layer name</returns>
        public static string ReadVdFigure(vdFigure fig, vdfReader stream)
        {
            // Shared entity header: line weight, line type scale, extrusion, visibility, three
            // strings, handle, pen width, color, line type, a double, layer name and xproperties.
            // The extrusion vector and the double are read but not stored by this method.
            fig.LineWeight = (VdConstLineWeight)stream.ReadInt16(); /*pentat*/
            fig.LineTypeScale = stream.ReadDouble();
            stream.ReadVector();  /*extrvector*/
            short vis = stream.ReadInt16();
            // Only a value of 1 is visible; 0, 2 or any other value makes the figure invisible.
            fig.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;
            fig.URL = stream.ReadVDFString();
            fig.ToolTip = stream.ReadVDFString();
            fig.Label = stream.ReadVDFString();
            ReadHandle(fig, fig.Handle, stream);
            fig.PenWidth = stream.ReadDouble(); /*substitute pentat */
            ReadColor(fig.PenColor, stream);
            // Line types are already loaded when entities are read, so the pen style code is
            // resolved right away.
            fig.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();  /* substitute floatpar*/
            string layername = stream.ReadVDFString();
            // The layer is handed over by name through Layers.AddResolveProperty instead of being
            // looked up here.
            stream.Document.Layers.AddResolveProperty(fig, "Layer", layername);
            ReadXproperties(fig.XProperties, stream);
            // The name is returned for callers such as ReadPolyface, which need the layer again
            // later.
            return layername;
        }

        /// <summary>
        /// Reads a vd3DFace object from vdReader stream.
        /// </summary>
        /// <param name="stream">stream help object</param>
        /// <remarks>
        /// a short indicates edge visibility
        /// 4 vectors for the 4 vertexes of the 3d face
        /// </remarks>
        public static vdFigure Read3DFace(vdfReader stream)
        {
            // After the shared header come the edge visibility short and four corner points,
            // stored in VertexList slots 0 to 3.
            vd3DFace ret = new vd3DFace();

            ReadVdFigure(ret, stream);
            ret.EdgeVisibility = stream.ReadInt16();
            ret.VertexList[0] = stream.ReadPoint();
            ret.VertexList[1] = stream.ReadPoint();
            ret.VertexList[2] = stream.ReadPoint();
            ret.VertexList[3] = stream.ReadPoint();
            return ret;
        }
        /// <summary>
        /// Reads a vdText object.
        /// </summary>
        /// <param name="text">the text to read into</param>
        /// <param name="stream">the stream</param>
        public static void ReadText(vdText text, vdfReader stream )
        {
            // Repeats the shared figure header inline, because text keeps the extrusion vector and
            // stores the double as Thickness, both of which ReadVdFigure drops.
            text.LineWeight = (VdConstLineWeight)stream.ReadInt16(); /*pentat*/
            text.LineTypeScale = stream.ReadDouble();
            text.ExtrusionVector = stream.ReadVector();  /*extrvector*/
            short vis = stream.ReadInt16();
            text.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;
            text.URL = stream.ReadVDFString();
            text.ToolTip = stream.ReadVDFString();
            text.Label = stream.ReadVDFString();
            ReadHandle(text, text.Handle, stream);
            text.PenWidth = stream.ReadDouble(); /*substitute pentat */
            ReadColor(text.PenColor, stream);
            text.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            text.Thickness = stream.ReadDouble();
            string layername = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(text, "Layer", layername);
            ReadXproperties(text.XProperties, stream);
            text.InsertionPoint = stream.ReadPoint();
            text.Height = stream.ReadDouble();
            text.Rotation = stream.ReadDouble();
            // The text style is registered by name through TextStyles.AddResolveProperty.
            text.TextString = stream.ReadVDFString();
            string textstylename = stream.ReadVDFString();
            stream.Document.TextStyles.AddResolveProperty(text, "Style", textstylename);
            text.HorJustify = (VdConstHorJust)stream.ReadInt16();
            text.VerJustify = (VdConstVerJust)stream.ReadInt16();
            text.Flag = (VdConstTextstyleFlag)stream.ReadInt16();
            // The width factor is read before the alignment point but assigned after it.
            double widthfactor = stream.ReadDouble();
            text.AlignmentPoint = stream.ReadPoint();
            text.WidthFactor = widthfactor;
        }
        /// <summary>
        /// Reads a vdAttrib object.
        /// </summary>
        /// <param name="stream">stream help object</param>
        public static vdAttrib ReadAttrib(vdfReader stream)
        {
            vdAttrib ret = new vdAttrib();
            // Attributes share the full text layout, then add the invisibility flag, tag, prompt
            // and value. The prompt is read and dropped.
            ReadText(ret, stream);
            ret.InVisibleMode = (stream.ReadInt32() != 0);
            ret.TagString = (stream.ReadVDFString());
            stream.ReadVDFString();/*m_Prompt=*/
            ret.ValueString = (stream.ReadVDFString());
            return ret;
        }
        /// <summary>
        /// Reads a vdAttribDef object.
        /// </summary>
        /// <param name="stream">stream help object</param>
        public static vdAttribDef ReadAttribDef(vdfReader stream)
        {
            vdAttribDef ret = new vdAttribDef();
            // Same layout as an attribute, but here the prompt is kept.
            ReadText(ret, stream);
            ret.InVisibleMode = (stream.ReadInt32() != 0);
            ret.TagString = (stream.ReadVDFString());
            ret.PromptString = (stream.ReadVDFString());
            ret.ValueString = (stream.ReadVDFString());
            return ret;
        }

        /// <summary>
        /// Helper ReadCurve function.
        /// </summary>
        /// <param name="curve">curve to read into</param>
        /// <param name="stream">the stream</param>
        /// <param name="layername">the layername</param>
        /// <remarks>
        /// curves derrived from vdCurve (vdArc ,vdCircle,vdEllipse,vdLine,vdPolyline,vdRect)
        /// shares there data uniformly throught ReadCurve friend function.
        /// </remarks>
        public static void ReadCurve(vdCurve curve, vdfReader stream, out string layername)
        {
            // Same fields as ReadVdFigure, except that extrusion and the double are stored as
            // ExtrusionVector and Thickness. The layer name is passed back instead of registered,
            // so each caller registers it once its own data is read.
            curve.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            curve.LineTypeScale = stream.ReadDouble();
            curve.ExtrusionVector = stream.ReadVector();

            short vis = stream.ReadInt16(); //visibilty
            curve.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;

            curve.URL = stream.ReadVDFString();
            curve.ToolTip = stream.ReadVDFString();
            curve.Label = stream.ReadVDFString();

            ReadHandle(curve, curve.Handle, stream);
            curve.PenWidth = stream.ReadDouble();
            ReadColor(curve.PenColor, stream);
            curve.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            curve.Thickness = stream.ReadDouble();
            layername = stream.ReadVDFString();
            ReadXproperties(curve.XProperties, stream);
        }
        /// <summary>
        /// This function reads the hatch properties from the file and copy it to curves
        /// </summary>
        /// <param name="curve">curve to apply the hatch properties to</param>
        /// <param name="stream">steam help object</param>
        public static vdFigure ReadCurveHatchProperties(vdCurve curve, vdfReader stream)
        {
            // Hatch properties are always consumed from the stream, even for curves that are not
            // hatch figures, to keep later reads aligned.
            vdHatchProperties hatchprop = ReadHatchProperties(stream);
            // A VD_SOLID_FILL_TRANSP xproperty holding an int sets the solid fill transparency,
            // cast to a byte.
            vdXProperty xprop = curve.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (xprop != null && xprop.PropValue is int)
                hatchprop.Solid2dTransparency = (byte)((int)xprop.PropValue);

            // Properties are attached only when filling is on and the curve supports hatching.
            // Otherwise they are read and discarded.
            if (hatchprop.FillMode != VdConstFill.VdFillModeOff && (curve is IvdHatchFigure))
            {
                ((IvdHatchFigure)curve).HatchProperties = hatchprop;
                // Hatch block and image references are registered again by name on the attached
                // properties.
                if (hatchprop.HatchBlock != null)
                    stream.Document.Blocks.AddResolveProperty(((IvdHatchFigure)curve).HatchProperties,
                    "HatchBlock", hatchprop.HatchBlock.Name);
                if (hatchprop.HatchImage != null)
                    stream.Document.Images.AddResolveProperty(((IvdHatchFigure)curve).HatchProperties,
                    "HatchImage", hatchprop.HatchImage.Name);
            }
            return curve;
        }
        /// <summary>
        /// Reads a vdArc object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for center
        /// 3 floats-> radius,startangle,endangle
        /// </remarks> 
        public static vdFigure ReadArc(vdfReader stream)
        {
            // Center, radius, start angle and end angle follow the curve header, then the hatch
            // properties.
            vdArc arc = new vdArc();
            string layname;
            ReadCurve(arc, stream, out layname);
            arc.Center = stream.ReadPoint();
            arc.Radius = stream.ReadDouble();
            arc.StartAngle = stream.ReadDouble();
            arc.EndAngle = stream.ReadDouble();
            vdFigure ret = ReadCurveHatchProperties(arc, stream);
            // The layer is registered after the hatch data, on the returned figure.
            stream.Document.Layers.AddResolveProperty(ret, "Layer", layname);
            return ret;
        }
        /// <summary>
        /// Reads a vdCircle object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for center
        /// float->radius
        /// </remarks> 
        public static vdFigure ReadCircle(vdfReader stream)
        {
            vdCircle circle = new vdCircle();
            string layname;

            // Center and radius follow the curve header, then the hatch properties.
            ReadCurve(circle, stream, out layname);
            circle.Center = stream.ReadPoint();
            circle.Radius = stream.ReadDouble();
            vdFigure ret = ReadCurveHatchProperties(circle, stream);

            stream.Document.Layers.AddResolveProperty(ret, "Layer", layname);
            return ret;
        }
        /// <summary>
        /// Reads a vdEllipse object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for center
        /// floats->majorangle,majorlength,minorlength,startangle,endangle
        /// </remarks> 
        public static vdFigure ReadEllipse(vdfReader stream)
        {
            vdEllipse ellipse = new vdEllipse();
            string layname;

            ReadCurve(ellipse, stream, out layname);
            // The center is followed by five doubles in the order major angle, major length, minor
            // length, start angle, end angle.
            ellipse.Center = stream.ReadPoint();
            ellipse.MajorAngle = stream.ReadDouble();
            ellipse.MajorLength = stream.ReadDouble();
            ellipse.MinorLength = stream.ReadDouble();
            ellipse.StartAngle = stream.ReadDouble();
            ellipse.EndAngle = stream.ReadDouble();

            vdFigure ret = ReadCurveHatchProperties(ellipse, stream);

            stream.Document.Layers.AddResolveProperty(ret, "Layer", layname);
            return ret;
        }
        /// <summary>
        /// Reads a vdImage object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for insertion
        /// 3 floats rotation-width-height
        /// the hatch properties
        /// the image name, display flags and scale
        /// the clip boundary points of the image
        /// </remarks> 
        public static vdImage ReadImage(vdfReader stream)
        {
            vdImage img = new vdImage();

            // Shared header written out inline. The double after the line type is read and
            // dropped.
            img.LineWeight = (VdConstLineWeight)stream.ReadInt16(); /*pentat*/
            img.LineTypeScale = stream.ReadDouble();
            img.ExtrusionVector = stream.ReadVector();  /*extrvector*/
            short vis = stream.ReadInt16();
            img.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;
            img.URL = stream.ReadVDFString();
            img.ToolTip = stream.ReadVDFString();
            img.Label = stream.ReadVDFString();
            ReadHandle(img, img.Handle, stream);
            img.PenWidth = stream.ReadDouble(); /*substitute pentat */
            ReadColor(img.PenColor, stream);
            img.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string layername = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(img, "Layer", layername);
            ReadXproperties(img.XProperties, stream);
            img.InsertionPoint = stream.ReadPoint();
            img.Rotation = stream.ReadDouble();
            img.Width = stream.ReadDouble();
            img.Height = stream.ReadDouble();

            // Image records carry hatch properties, which are read here and given the
            // VD_SOLID_FILL_TRANSP transparency.
            vdHatchProperties hatchprop = ReadHatchProperties(stream);
            vdXProperty xprop = img.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (xprop != null && xprop.PropValue is int)
                hatchprop.Solid2dTransparency = (byte)(int)xprop.PropValue;
            // After the image name come display flags, the image scale and two doubles that are
            // skipped.
            string imagename = stream.ReadVDFString();
            img.Display = (VdConstImg)(stream.ReadInt16());
            img.ImageScale = (stream.ReadDouble());
            stream.ReadDouble();
            stream.ReadDouble();

            // Clip boundary points use the point list format with an Int32 count.
            img.ClipBoundary = stream.ReadPointsInt32();
            // The image definition is attached by name through Images.Add, after every field of
            // the record has been read.
            img.ImageDefinition = stream.Document.Images.Add(imagename);

            return img;
        }
        /// <summary>
        /// Reads a vdLine object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 2 vectors for startpoint and endpoint
        /// </remarks> 
        public static vdLine ReadLine(vdfReader stream)
        {
            vdLine ret = new vdLine();
            string layname;

            // Start and end points follow the curve header. Line records carry no hatch data.
            ReadCurve(ret, stream, out layname);
            ret.StartPoint = (stream.ReadPoint());
            ret.EndPoint = (stream.ReadPoint());

            stream.Document.Layers.AddResolveProperty(ret, "Layer", layname);
            return ret;
        }
        /// <summary>
        /// Reads a vdPolyline object from vdReader stream.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 
        /// SPlineFlag
        /// Flag
        /// fill mode
        /// 2 colors behind filling
        /// the object pattern name
        /// scale
        /// the vertex count then the vertex in SHORT format
        /// angle
        /// an embedded pattern
        /// </remarks> 
        public static vdFigure ReadPolyline(vdfReader stream)
        {
            vdPolyline polyline = new vdPolyline();
            string layname;

            // Polylines store their fill fields inline, in a different order from
            // ReadHatchProperties: the vertex list sits between the hatch scale and the hatch
            // angle.
            ReadCurve(polyline, stream, out layname);

            polyline.SPlineFlag = (VdConstSplineFlag)(stream.ReadInt32());
            polyline.Flag = (VdConstPlineFlag)(stream.ReadInt16());

            vdHatchProperties fill = new vdHatchProperties();

            // Same flag handling as in ReadHatchProperties: bit 64 clears DrawBoundary and bit
            // 1024 is dropped.
            int fillmod = stream.ReadInt16();
            if ((fillmod & 64) > 0)
            {
                fill.DrawBoundary = false;
                fillmod -= 64;
            }
            if ((fillmod & 1024) > 0)
            {
                fillmod -= 1024;
            }

            ReadColor(fill.FillColor, stream);
            ReadColor(fill.FillBkColor, stream);
            string pattern = stream.ReadVDFString();
            // The pattern string is always looked up as a block name. A missing block leaves
            // HatchBlock null.
            fill.HatchBlock = stream.Document.Blocks.FindName(pattern);
            fill.HatchScale = stream.ReadDouble();

            // Vertices use the vertex list format with a SHORT count.
            polyline.VertexList = (stream.ReadVertexesSHORT());

            fill.HatchAngle = stream.ReadDouble();
            fill.HatchPattern.CopyFrom(ReadHatchPattern(null, stream));
            fill.FillMode = (VdConstFill)fillmod;
            // A pattern fill also takes the stored string as its pattern name, the same string the
            // block lookup above used.
            if (fill.FillMode == VdConstFill.VdFillModePattern && pattern != "")
                fill.HatchPattern.Name = pattern;

            vdXProperty xprop = polyline.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (xprop != null && xprop.PropValue is int)
                fill.Solid2dTransparency = (byte)(int)xprop.PropValue;
            // Fill is attached only when the fill mode is not Off, and block and image references
            // are registered again by name.
            if (fill.FillMode != VdConstFill.VdFillModeOff)
            {
                polyline.HatchProperties = fill;
                if (fill.HatchBlock != null)
                    stream.Document.Blocks.AddResolveProperty(polyline.HatchProperties,
                        "HatchBlock", fill.HatchBlock.Name);
                if (fill.HatchImage != null)
                    stream.Document.Images.AddResolveProperty(polyline.HatchProperties,
                        "HatchImage", fill.HatchImage.Name);
            }
            stream.Document.Layers.AddResolveProperty(polyline, "Layer", layname);
            return polyline;
        }
        /// <summary>
        /// Reads a vdRect object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for insertion
        /// 3 floats-> rotation-width-height
        /// </remarks> 
        public static vdFigure ReadRect(vdfReader stream)
        {
            vdRect ret = new vdRect();
            string layname;

            ReadCurve(ret, stream, out layname);
            ret.InsertionPoint = stream.ReadPoint();
            ret.Rotation = stream.ReadDouble();
            ret.Width = stream.ReadDouble();
            ret.Height = stream.ReadDouble();
            ret = (vdRect)ReadCurveHatchProperties(ret, stream);

            stream.Document.Layers.AddResolveProperty(ret, "Layer", layname);
            return ret;
        }

        internal static bool HasDimOverrideValue(int TestValue, vdDimension.DimOverWrite overridevalue)
        {
            // True only when every bit of the flag is set in TestValue. With TestValue 5 (binary
            // 101), a flag of 4 gives true and a flag of 6 gives false.
            return (TestValue & (int)overridevalue) == (int)overridevalue;
        }

        /// <summary>
        ///  Reads a vdDimension object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        public static vdDimension ReadDimension(vdfReader stream)
        {
            vdDimension dim = new vdDimension();

            // Shared header written out inline, then the dimension's geometry, text and style,
            // then a block of override values.
            dim.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            dim.LineTypeScale = stream.ReadDouble();
            dim.ExtrusionVector = stream.ReadVector();

            short vis = stream.ReadInt16();
            dim.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;

            dim.URL = stream.ReadVDFString();
            dim.ToolTip = stream.ReadVDFString();
            dim.Label = stream.ReadVDFString();

            ReadHandle(dim, dim.Handle, stream);
            dim.PenWidth = stream.ReadDouble();
            ReadColor(dim.PenColor, stream);
            dim.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string layername = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(dim, "Layer", layername);
            ReadXproperties(dim.XProperties, stream);

            // Bit 128 of the type word turns off the default text position, and the rest is the
            // dimension type. So 130 gives type 2 with a custom text position.
            int recordoverwrite = stream.ReadInt32();
            if ((recordoverwrite & 128) > 0)
            {
                dim.UsingDefaultTextPosition = false;
                recordoverwrite -= 128;
            }
            dim.dimType = (MiviTro.Professional.Constants.VdConstDimType)recordoverwrite;

            // The rotation is followed by four definition points, the text and line positions, the
            // text override and the style name.
            dim.Rotation = stream.ReadDouble();
            dim.DefPoint1 = (stream.ReadPoint());
            dim.DefPoint2 = (stream.ReadPoint());
            dim.DefPoint3 = (stream.ReadPoint());
            dim.DefPoint4 = (stream.ReadPoint());
            dim.TextPosition = (stream.ReadPoint());
            dim.LinePosition = (stream.ReadPoint());
            dim.dimText = (stream.ReadVDFString());
            string dimstylename = stream.ReadVDFString();
            stream.Document.DimStyles.AddResolveProperty(dim, "Style", dimstylename);


            // overwrite is a bit mask of DimOverWrite flags. Every override field is read whatever
            // the mask says, so the record length stays fixed. A value is applied only when its
            // flag is set.
            int overwrite = stream.ReadInt32();
            stream.ReadBytes(4); /* Skip reserved */

            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ScaleFactor))
                    dim.ScaleFactor = _temp;
            }
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ArrowSize))
                    dim.ArrowSize = (_temp);
            }
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.TextHeight))
                    dim.TextHeight = (_temp);
            }
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.TextDist))
                    dim.TextDist = (_temp);
            }

            int templ;
            // The first short is skipped; the second is the vertical justification.
            templ = stream.ReadInt16();
            templ = stream.ReadInt16();
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.TextVerJust))
                dim.TextVerJust = (VdConstDimTextVerJust)templ;
            templ = stream.ReadInt16();
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.TextHorRotation))
                dim.TextHorRotation = (VdConstDimTextHorRot)templ;
            templ = stream.ReadInt16();
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.TextColor))
                dim.TextColor.OldColorIndex = (short)templ;
            templ = stream.ReadInt16();
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ExtLineColor))
                dim.ExtLineColor.OldColorIndex = (short)templ;

            // Six padding bytes come before the extension line distances.
            stream.ReadBytes(6);
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ExtLineDist1))
                    dim.ExtLineDist1 = (_temp);
            }
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ExtLineDist2))
                    dim.ExtLineDist2 = (_temp);
            }
            {
                bool _temp = stream.ReadInt16() != 0;
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ExtLineVisible))
                    dim.ExtLineVisible = (_temp);
            }
            {
                short _temp = stream.ReadInt16();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DecimalPrecision))
                    dim.DecimalPrecision = (_temp);
            }
            stream.ReadBytes(4);// /*skip used to be DimDimSep and DimDec char fields*/ 
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.LinearScaleFactor))
                    dim.LinearScaleFactor = (_temp);
            }
            {
                bool _temp = stream.ReadInt16() != 0;
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.LineIsInvisible))
                    dim.LineIsInvisible = (_temp);
            }

            // Linear unit, angular unit and angular precision are read together before their three
            // flags are tested.
            LUnits.LUnitType dimlunit = (LUnits.LUnitType)stream.ReadInt16();
            AUnits.AUnitType dimaunit = (AUnits.AUnitType)stream.ReadInt16();
            short tmpshort = stream.ReadInt16();
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimLunit))
                dim.DimLunit = dimlunit;
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimAunit))
                dim.DimAunit = dimaunit;
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimAdec))
                dim.DimAdec = tmpshort;

            {
                // The tolerance flag is one byte, followed by seven skipped bytes.
                bool _temp = stream.ReadByte() != 0;
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimTol))
                    dim.DimTol = (_temp);
            }
            stream.ReadBytes(7); //skip bool following
            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimTp))
                    dim.DimTp = (_temp);
            }
            // The arrow block name is a fixed 512-character field. It is registered through
            // Blocks.AddResolveProperty only when overridden.
            string uarrow = (stream.ReadASCIIChars(512));
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.ArrowBlock))
                stream.Document.Blocks.AddResolveProperty(dim, "ArrowBlock", uarrow);
            {
                LUnits.LZeroSuppression _temp = (LUnits.LZeroSuppression)stream.ReadInt32();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimZin))
                    dim.DimZin = (_temp);
            }
            {
                AUnits.AZeroSuppression _temp = (AUnits.AZeroSuppression)stream.ReadInt32();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimaZin))
                    dim.DimaZin = (_temp);
            }

            {
                double _temp = stream.ReadDouble();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimTm))
                    dim.DimTm = (_temp);
            }
            {
                short _temp = stream.ReadInt16();
                if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.DimLineColor))
                    dim.DimLineColor.OldColorIndex = (_temp);
            }

            stream.ReadBytes(6);
            // The suffix is a fixed 255-character field, followed by one skipped byte that ends
            // the record.
            string postdim = (stream.ReadASCIIChars(255));
            if (HasDimOverrideValue(overwrite, vdDimension.DimOverWrite.PostString))
                dim.PostString = (postdim);

            //skip
            stream.ReadBytes(1);

            return dim;
        }

        /// <summary>
        /// Reads a vdInsert object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for insertion
        /// floats rotation,xscale,yscale,zscale
        /// short =rows,columns
        /// floats rowdist,columnsdist
        /// passes the responsibility to embedded blocks via document.
        /// </remarks> 
        public static vdInsert ReadInsert(vdfReader stream)
        {
            vdInsert ret = new vdInsert();

            // Shared header written out inline, then block name, placement, array layout and
            // attributes.
            ret.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            ret.LineTypeScale = stream.ReadDouble();
            ret.ExtrusionVector = stream.ReadVector();
            short vis = stream.ReadInt16();
            ret.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;

            ret.URL = stream.ReadVDFString();
            ret.ToolTip = stream.ReadVDFString();
            ret.Label = stream.ReadVDFString();
            ReadHandle(ret, ret.Handle, stream);
            ret.PenWidth = stream.ReadDouble();
            ReadColor(ret.PenColor, stream);
            ret.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string layername = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(ret, "Layer", layername);
            ReadXproperties(ret.XProperties, stream);
            string blockname = stream.ReadVDFString();
            // The block is attached through Blocks.Add only for a valid table name. An invalid
            // name leaves Block unset, and reading continues.
            if (InvalidTableNameException.IsTableNameValid(blockname))
                ret.Block = stream.Document.Blocks.Add(blockname);

            ret.InsertionPoint = stream.ReadPoint();
            ret.Rotation = stream.ReadDouble();
            ret.Xscale = (stream.ReadDouble());
            ret.Yscale = (stream.ReadDouble());
            ret.Zscale = (stream.ReadDouble());
            // Rows and columns are shorts; their distances follow as doubles.
            ret.Rows = stream.ReadInt16();
            ret.Columns = (stream.ReadInt16());
            ret.RowDist = (stream.ReadDouble());
            ret.ColumnDist = (stream.ReadDouble());
            // Attributes are the last part of an insert record, each with its own object code.
            ReadAttribs(ret.Attributes, stream);
            return ret;
        }
        /// <summary>
        /// Helper function Reads a vdLight object from vdReader stream.
        /// </summary>
        /// <param name="inlight">the light to read into</param>
        /// <param name="stream">stream help object</param>
        /// <returns>the vdLight</returns>
        /// <remarks>
        /// Name of the light is 32 byte char array
        /// is enabled byte
        /// from doubles-> position,color,atten,param
        /// few floats.
        /// </remarks>
        public static vdLight ReadLight(vdLight inlight, vdfReader stream)
        {
            vdLight ret = null;
            // Reuses inlight when given, as ReadLights does for the default light.
            if (inlight != null)
                ret = inlight;
            else
                ret = new vdLight();

            // The name is a fixed 32-character field.
            ret.Name = stream.ReadASCIIChars(32);
            ret.Enable = (stream.ReadByte() != 0);
            DoubleArray pos = stream.ReadDoubleArray(4);
            DoubleArray color = stream.ReadDoubleArray(4);
            DoubleArray atten = stream.ReadDoubleArray(4);
            // Attenuation values are made non-negative and capped at 1, then used as the light
            // color below. For example, -0.5 becomes 0.5, and then 127 after scaling by 255 and
            // truncating.
            atten[0] = Math.Min(Math.Abs(atten[0]), 1);
            atten[1] = Math.Min(Math.Abs(atten[1]), 1);
            atten[2] = Math.Min(Math.Abs(atten[2]), 1);
            atten[3] = Math.Min(Math.Abs(atten[3]), 1);
            //skip param

            DoubleArray param = stream.ReadDoubleArray(4);
            // Target and cutoff decide the kind of light below. The radius and three more doubles
            // are read to stay aligned.
            Vector target = stream.ReadVector();
            double radius = stream.ReadDouble();
            double cutoff = stream.ReadDouble();
            //skip
            stream.ReadDouble();
            stream.ReadDouble();
            stream.ReadDouble();

            // Intensity comes from the average of the first three color components. Up to 0.125
            // gives Low, up to 0.375 LowMedium, up to 0.625 Medium, up to 0.875 MediumHight, and
            // above that High. For example, 0.5, 0.5 and 0.2 average 0.4, which gives Medium.
            vdLight.LightIntensity im = vdLight.LightIntensity.LowMedium;
            double v = (color[0] + color[1] + color[2]) / 3.0;
            if (v <= 0.125)
                im = vdLight.LightIntensity.Low;
            else if (v > 0.125 && v <= 0.375)
                im = vdLight.LightIntensity.LowMedium;
            else if (v > 0.375 && v <= 0.625)
                im = vdLight.LightIntensity.Medium;
            else if (v > 0.625 && v <= 0.875)
                im = vdLight.LightIntensity.MediumHight;
            else
                im = vdLight.LightIntensity.High;

            System.Drawing.Color c = System.Drawing.Color.FromArgb((int)Math.Abs(atten[0] * 255), (int)Math.Abs(atten[1] * 255), (int)Math.Abs(atten[2] * 255));
            // A w of 0 in the position means a directional light, with the normalized position as
            // its direction. A cutoff of exactly 180 means a positional light. Anything else is a
            // spot light pointing from the position toward the target.
            if (pos[3] == 0)
            {
                Vector normal = new Vector(pos[0], pos[1], pos[2]);
                normal.Normalize();
                ret.SetDirectionalLight(normal, im, c);
            }
            else if (cutoff == 180)
            {
                ret.SetPositionlLight(new gPoint(pos[0], pos[1], pos[2]), im, c);
            }
            else
            {
                Vector normal = new Vector(new gPoint(pos[0], pos[1], pos[2]), new gPoint(target.x, target.y, target.z));
                normal.Normalize();
                ret.SetSpotLight(new gPoint(pos[0], pos[1], pos[2]), normal, cutoff, im, c);
            }
            return ret;
        }
        /// <summary>
        /// Reads a vdPoint object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        public static vdPoint ReadPoint(vdfReader stream)
        {
            vdPoint point = new vdPoint();

            // Shared header written out inline, followed only by the insertion point.
            point.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            point.LineTypeScale = stream.ReadDouble();
            point.ExtrusionVector = stream.ReadVector();
            short vis = stream.ReadInt16();
            point.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;
            point.URL = stream.ReadVDFString();
            point.ToolTip = stream.ReadVDFString();
            point.Label = stream.ReadVDFString();
            ReadHandle(point, point.Handle, stream);
            point.PenWidth = stream.ReadDouble();
            ReadColor(point.PenColor, stream);
            point.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            stream.ReadDouble();
            string layname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(point, "Layer", layname);
            ReadXproperties(point.XProperties, stream);
            point.InsertionPoint = stream.ReadPoint();
            return point;
        }
        /// <summary>
        /// Reads a vdPolyface object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// the vertices are stored as points
        /// the faces are stored as an int array:
        /// every sequence of five represents a face up to four vertices visibility,and color.
        /// </remarks> 
        public static vdPolyface ReadPolyface(vdfReader stream)
        {
            vdPolyface face = new vdPolyface();

            // The layer name is kept because a face color of 0 may need that layer's color.
            string layname = ReadVdFigure(face, stream);

            // Face list entries come in groups of five: four 1-based vertex indices and a color.
            // The loop walks one group per pass.
            face.VertexList = (stream.ReadPointsInt32());
            face.FaceList = (stream.ReadInt32Array());
            for (int i = 0; i < face.FaceList.Count; i++)
            {
                // A vertex index of 0, or one greater than the vertex count, is stored as -1. The
                // sign is ignored for the test, so -3 with 5 vertices is kept as -3.
                int ind = Math.Abs(face.FaceList[i]);
                if (ind == 0 || ind > face.VertexList.Count)
                    face.FaceList[i] = -1;
                i++;
                ind = Math.Abs(face.FaceList[i]);
                if (ind == 0 || ind > face.VertexList.Count)
                    face.FaceList[i] = -1;
                i++;
                ind = Math.Abs(face.FaceList[i]);
                if (ind == 0 || ind > face.VertexList.Count)
                    face.FaceList[i] = -1;
                i++;
                ind = Math.Abs(face.FaceList[i]);
                if (ind == 0 || ind > face.VertexList.Count)
                    face.FaceList[i] = -1;
                i++;
                ind = Math.Abs(face.FaceList[i]);
                // Color 0 becomes -1 when the face's pen color is ByLayer. Otherwise it becomes
                // the named layer's color index, or -1 if that layer is not found. 0x100 becomes
                // -1, and other values are shifted down by one, so 8 becomes 7.
                if (ind == 0)
                {
                    if (face.PenColor.ByLayer)
                        face.FaceList[i] = -1;
                    else
                    {
                        vdLayer ly = stream.Document.Layers.FindName(layname);
                        if (ly != null)
                            face.FaceList[i] = ly.PenColor.ColorIndex;
                        else
                            face.FaceList[i] = -1;
                    }
                }
                else if (ind == 0x100)
                    face.FaceList[i] = -1;// its invisible
                else
                    face.FaceList[i] = face.FaceList[i] - 0x1;
            }
            return face;
        }

        /// <summary>
        /// Reads a vdPolyhatch object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 1 int count for curves
        /// the curves are stored this way:
        ///  for each polyline the vertex count, the vertices and the clipping operation
        ///  then the hatch properties
        /// </remarks> 
        public static vdPolyhatch ReadPolyhatch(vdfReader stream)
        {
            vdPolyhatch retdim = new vdPolyhatch();

            // Shared header written out inline, with the double stored as Thickness, then the
            // boundary loops and the hatch properties.
            retdim.LineWeight = (VdConstLineWeight)stream.ReadInt16();
            retdim.LineTypeScale = stream.ReadDouble();
            retdim.ExtrusionVector = stream.ReadVector();
            short vis = stream.ReadInt16();
            retdim.visibility = (vis == 1) ? vdFigure.VisibilityEnum.Visible : vdFigure.VisibilityEnum.Invisible;
            retdim.URL = stream.ReadVDFString();
            retdim.ToolTip = stream.ReadVDFString();
            retdim.Label = stream.ReadVDFString();
            ReadHandle(retdim, retdim.Handle, stream);
            retdim.PenWidth = stream.ReadDouble();
            ReadColor(retdim.PenColor, stream);
            retdim.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);
            retdim.Thickness = stream.ReadDouble();
            string layname = stream.ReadVDFString();
            stream.Document.Layers.AddResolveProperty(retdim, "Layer", layname);
            ReadXproperties(retdim.XProperties, stream);
            int ucount = stream.ReadInt32();
            // Boundary points are transformed by the matrix from ECSMatrix.GetInvertion, computed
            // once before the loop.
            Matrix ECSMatrix = retdim.ECSMatrix.GetInvertion();
            for (int i = 0; i < ucount; i++)
            {
                vdPolyline polycurv = new vdPolyline();

                // Each boundary is a short vertex count followed by that many vertices, then an
                // Int32 clipping code.
                short polyboundarycount = stream.ReadInt16();
                for (int j = 0; j < polyboundarycount; j++)
                {
                    Vertex ouvrt = stream.ReadVertex();
                    polycurv.VertexList.Add(ouvrt);
                }
                // Boundaries are always closed and copy the hatch's properties before they are
                // transformed.
                polycurv.Flag = VdConstPlineFlag.PlFlagCLOSE;
                polycurv.MatchProperties(retdim, null);
                polycurv.Transformby(ECSMatrix);
                stream.Document.Layers.AddResolveProperty(polycurv, "Layer", layname);

                // Each boundary gets its own vdCurves group, holding one polyline and that
                // boundary's clipping operation.
                vdCurves aarc = new vdCurves();
                retdim.PolyCurves.AddItem(aarc);
                aarc.AddItem(polycurv);
                int cval = stream.ReadInt32();
                GpcWrapper.ClippingOperation daop;
                // Code 1 is intersection, 0x10 difference and 3 union. 0 and any other value
                // become XOr.
                if (cval == 1)
                    daop = GpcWrapper.ClippingOperation.Intersection;
                else if (cval == 0x10)
                    daop = GpcWrapper.ClippingOperation.Difference;
                else if (cval == 0x3)
                    daop = GpcWrapper.ClippingOperation.Union;
                else if (cval == 0x0)
                    daop = GpcWrapper.ClippingOperation.XOr;
                else
                    daop = GpcWrapper.ClippingOperation.XOr;
                aarc.Operation = daop;
            }

            vdHatchProperties hatch = ReadHatchProperties(stream);
            vdXProperty xprop = retdim.XProperties.FindName("VD_SOLID_FILL_TRANSP");
            if (xprop != null && xprop.PropValue is int)
                hatch.Solid2dTransparency = (byte)(int)xprop.PropValue;

            // Hatch properties are attached only when the fill mode is not Off, with block and
            // image references registered again by name.
            if (hatch.FillMode != VdConstFill.VdFillModeOff)
            {
                retdim.HatchProperties = hatch;
                if (hatch.HatchBlock != null)
                    stream.Document.Blocks.AddResolveProperty(retdim.HatchProperties,
                        "HatchBlock", hatch.HatchBlock.Name);
                if (hatch.HatchImage != null)
                    stream.Document.Images.AddResolveProperty(retdim.HatchProperties,
                        "HatchImage", hatch.HatchImage.Name);
            }
            return retdim;
        }
        /// <summary>
        ///  Reads a vdText object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        public static vdText ReadText(vdfReader stream)
        {
            // Allocates a plain text and fills it with the shared text reader, the same one used
            // for attributes.
            vdText text = new vdText();
            ReadText(text, stream);
            return text;
        }

        /// <summary>
        /// Reads a vdViewport object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 3d point for center, 2 floats->width,height
        /// int ->render mode flags
        /// </remarks>
        public static vdViewport ReadViewport(vdfReader stream)
        {
            vdViewport port = new vdViewport();
            // The shared header is read by ReadVdFigure, so the viewport's layer is registered
            // there.
            ReadVdFigure(port, stream);
            port.Center = stream.ReadPoint();
            port.Width = stream.ReadDouble();
            port.Height = stream.ReadDouble();
            int vwf = stream.ReadInt32();

            {
                // Render mode defaults to 2D wireframe. Codes 2 and 4 keep it, and 8, 0x10, 0x20,
                // 0x28 and 0x40 select Wire3d, Hide, Shade, ShadeOn and Render. Any other value
                // stays 2D wireframe.
                port.RenderMode = vdRender.Mode.Wire2d;
                switch (vwf)
                {
                    case 0x2:case 0x4:
                        port.RenderMode = vdRender.Mode.Wire2d;
                        break;
                    case 0x8:
                        port.RenderMode = vdRender.Mode.Wire3d;
                        break;
                    case 0x10:
                        port.RenderMode = vdRender.Mode.Hide;
                        break;
                    case 0x20:
                        port.RenderMode = vdRender.Mode.Shade;
                        break;
                    case 0x28:
                        port.RenderMode = vdRender.Mode.ShadeOn;
                        break;
                    case 0x40:
                        port.RenderMode = vdRender.Mode.Render;
                        break;
                }
            }

            // Any nonzero value shows hidden edges here, while ReadLayout accepts only 1.
            port.ShowHidenEdges = stream.ReadInt32() != 0;
            port.ViewCenter = stream.ReadPoint();
            port.ViewSize = (double)stream.ReadDouble();

            //map the elevation,depression,angle to Matrix
            gPoint origin = stream.ReadPoint();
            double elevation = stream.ReadDouble();
            double depression = stream.ReadDouble();
            double angle = stream.ReadDouble();

            // The world-to-view matrix moves the origin to zero, then rotates by the negated angle
            // about Z, depression about Y and elevation about X. All three are stored in degrees.
            Matrix mat = new Matrix();
            mat.TranslateMatrix(-origin.x, -origin.y, -origin.z);
            mat.RotateZMatrix(-Globals.DegreesToRadians(angle));
            mat.RotateYMatrix(-Globals.DegreesToRadians(depression));
            mat.RotateXMatrix(-Globals.DegreesToRadians(elevation));
            port.World2ViewMatrix = mat;

            // A 3D wireframe viewport whose view matrix is the unit matrix is shown as 2D
            // wireframe.
            if (port.RenderMode == vdRender.Mode.Wire3d && port.World2ViewMatrix.IsUnitMatrix())
            {
                port.RenderMode = vdRender.Mode.Wire2d;
            }

            // The clip handle is read without an owner and then passed to SetClipHandle.
            vdHandle hnd = new vdHandle();
            ReadHandle(null, hnd, stream);
            port.SetClipHandle(hnd);
            int layercount = stream.ReadInt32();
            {
                for (int i = 0; i < layercount; i++)
                {
                    // Frozen layers are stored by name. Names not in the layer table are dropped,
                    // and found ones are added using the table's own spelling.
                    string layname = stream.ReadVDFString();
                    vdLayer dalayer = stream.Document.Layers.FindName(layname);
                    if (dalayer != null)
                        port.FrozenLayerList.AddItem(dalayer.Name);
                }
            }

            ReadSectionClips(port.Sections, stream);
            // The background color is read into a new color. Anything that is not an index or true
            // color gives Color.Empty.
            vdColor bkcoltemp = ReadColor(null, stream);
            if (bkcoltemp.IsColorIndexOrTrueColor)
                port.BkColorEx = bkcoltemp.AsSystemColor();
            else
                port.BkColorEx = System.Drawing.Color.Empty;
            return port;
        }
        /// <summary>
        /// Reads a vdSectionClip object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        public static vdSectionClip ReadSectionClip(vdfReader stream)
        {
            vdSectionClip retval = new vdSectionClip();

            // Name, enable flag, origin and direction, with no object code or handle.
            retval.Name = stream.ReadVDFString();
            retval.Enable = (stream.ReadInt32() != 0);
            retval.OriginPoint = stream.ReadPoint();
            retval.Direction = stream.ReadVector();

            return retval;
        }
        /// <summary>
        /// Reads a vdBlock object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        public static vdBlock ReadBlock(vdfReader stream)
        {
            // begin block
            string label = stream.ReadVDFString();
            // The label comes before the handle. The handle is read into a fresh vdHandle, which
            // ModifyHandle applies to the block.
            vdHandle hnd = new vdHandle();

            vdBlock block;
            block = new vdBlock();
            ReadHandle(block, hnd, stream);
            ReadXproperties(block.XProperties, stream);

            string bname = stream.ReadVDFString();
            // With RecoverTableNames set, an invalid block name is replaced by a unique "Recover"
            // name.
            if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
            && !InvalidTableNameException.IsTableNameValid(bname))
                bname = stream.Document.Blocks.getUniqueTableName("Recover");
            block.Name = bname;		/*name*/
             
            block.Label = label;  /* label */
            block.Origin = stream.ReadPoint();
            // The flags are skipped. The external reference flag after them decides whether
            // entities follow.
            stream.ReadInt32();                  /*flags*/
            bool extreference = (0 != stream.ReadInt32());  /* int XReferenced;        */
            block.ExternalReferencePath = (stream.ReadVDFString());  /* TString*/

            // Externally referenced blocks carry no entities in the stream, so nothing more is
            // read for them.
            if (!extreference)
                ReadEntities(block.Entities, stream);

            return block;  // WE DON'T NEED TO REGENERATE THE BLOCK, IT IS ON FILE
        }
        /// <summary>
        /// Reads a vdDimstyle object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        public static vdDimstyle ReadDimstyle(vdfReader stream)
        {
            vdDimstyle dimstyle = new vdDimstyle();

            // Label, handle and xproperties come first, then the name and the style values in
            // fixed order.
            dimstyle.Label = stream.ReadVDFString();
            ReadHandle(dimstyle, dimstyle.Handle, stream);
            ReadXproperties(dimstyle.XProperties, stream);

            string dname = stream.ReadVDFString();
            if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
          && !InvalidTableNameException.IsTableNameValid(dname))
                dname = stream.Document.DimStyles.getUniqueTableName("Recover");
            dimstyle.Name = dname; /*name*/

            dimstyle.ScaleFactor = stream.ReadDouble();
            string uarrow = stream.ReadVDFString();
            // The arrow block and text style are registered by name rather than looked up, because
            // ReadDocument reads blocks after dim styles.
            stream.Document.Blocks.AddResolveProperty(dimstyle, "ArrowBlock", uarrow);
            dimstyle.ArrowSize = stream.ReadDouble();

            string textStyleName = stream.ReadVDFString();
            stream.Document.TextStyles.AddResolveProperty(dimstyle, "TextStyle", textStyleName);
            dimstyle.TextHeight = stream.ReadDouble();
            dimstyle.TextDist = stream.ReadDouble();

            int templ;
            // The first short is skipped; vertical justification and horizontal rotation follow.
            templ = stream.ReadInt16();
            dimstyle.TextVerJust = (VdConstDimTextVerJust)stream.ReadInt16();
            dimstyle.TextHorRotation = (VdConstDimTextHorRot)stream.ReadInt16();

            ReadColor(dimstyle.TextColor, stream);

            ReadColor(dimstyle.ExtLineColor, stream);
            // Text and extension line colors that are neither index nor true color are set to
            // ByBlock.
            if (!dimstyle.TextColor.IsColorIndexOrTrueColor)
                dimstyle.TextColor.ByBlock = true;

            if (!dimstyle.ExtLineColor.IsColorIndexOrTrueColor)
                dimstyle.ExtLineColor.ByBlock = true;

            dimstyle.ExtLineDist1 = stream.ReadDouble();
            dimstyle.ExtLineDist2 = stream.ReadDouble();
            dimstyle.ExtLineVisible = (stream.ReadInt16() != 0);
            dimstyle.DecimalPrecision = stream.ReadInt16();
            dimstyle.LinearScaleFactor = stream.ReadDouble();
            dimstyle.LineIsInvisible = (stream.ReadInt16() != 0);

            dimstyle.DimLunit = (LUnits.LUnitType)stream.ReadInt16();  /*unit format for dimension text*/
            dimstyle.DimAunit = (AUnits.AUnitType)stream.ReadInt16();  /*angle format for dimension text*/
            dimstyle.DimAdec = stream.ReadInt16();  /*number of precision places*/
            dimstyle.DimTol = (stream.ReadByte() != 0); /*Generate plus/minus tolerance if TRUE*/
            dimstyle.DimTp = stream.ReadDouble(); /*plus tolerance*/
            dimstyle.DimTm = stream.ReadDouble(); /* minus tolerance*/
            dimstyle.DimZin = (LUnits.LZeroSuppression)stream.ReadInt32(); /* zero suppression*/
            dimstyle.DimaZin = (AUnits.AZeroSuppression)stream.ReadInt32(); /*zero supperssion*/

            ReadColor(dimstyle.DimLineColor, stream);
            // The dimension line color gets the same ByBlock rule. The suffix string ends the
            // record.
            if (!dimstyle.DimLineColor.IsColorIndexOrTrueColor)
                dimstyle.DimLineColor.ByBlock = true;
            dimstyle.PostString = stream.ReadVDFString();
            return dimstyle;
        }
        /// <summary>
        /// Reads a vdImageDef object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// filename as a vdf string
        /// 1 int -> skipped
        /// 1 int -> transparency color, negative if none
        /// byte array -> raster image
        /// </remarks>
        public static vdImageDef ReadImageDef(vdfReader stream)
        {
            vdImageDef imgd = new vdImageDef();

            imgd.FileName = stream.ReadVDFString();

            // The definition name comes from vdGlobals.GetFileName on the stored path. It is
            // replaced by a "Recover" name under RecoverTableNames when invalid.
            string iname = vdGlobals.GetFileName(imgd.FileName);
            if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
          && !InvalidTableNameException.IsTableNameValid(iname))
                iname = stream.Document.Images.getUniqueTableName("Recover");
            imgd.Name = iname;

            // One Int32 is skipped. The next is a transparency color packed like the palette
            // DWORDs, and a negative value means none.
            stream.ReadInt32();
            int transcol = stream.ReadInt32();
            if (transcol >= 0)
                imgd.Transparency = System.Drawing.Color.FromArgb((byte)transcol, (byte)(((short)transcol) >> 8), (byte)(transcol >> 16));

            //Bitmap is usually small so there is no need for splitting
            //===============================================
            imgd.InternalSetBytes(stream.ReadByteArray());
            return imgd;
        }
        /// <summary>
        /// Reads a vdLayer object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// 1 short -> LineWeight
        /// 1 int-> pen color
        /// 1 short -> line type
        /// Name as a vdf string
        /// frozenstate is a short
        /// </remarks>
        public static vdLayer ReadLayer(vdfReader stream)
        {
            vdLayer layer = new vdLayer();

            // Line weight and label come before the handle, unlike the other tables, where the
            // label comes first.
            layer.LineWeight = (VdConstLineWeight)stream.ReadInt16();  /* LineWeight */
            layer.Label = stream.ReadVDFString();        /* label */

            ReadHandle(layer, layer.Handle, stream);
            ReadColor(layer.PenColor, stream);
            // Line types are read before layers, so the code resolves against the loaded table.
            layer.LineType = ConvertFromVDF(stream.ReadInt16(), stream.Document.LineTypes);

            string lname = stream.ReadVDFString();
            if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
          && !InvalidTableNameException.IsTableNameValid(lname))
                lname = stream.Document.Layers.getUniqueTableName("Recover");
            layer.Name = (lname);

            ReadXproperties(layer.XProperties, stream);

            // Bit 1 freezes the layer and bit 4 locks it, so 5 gives a frozen, locked layer.
            short frozenstate = stream.ReadInt16();
            layer.Frozen = ((frozenstate & 1) == 1);
            layer.Lock = ((frozenstate & 4) == 4);
            return layer;
        }
        /// <summary>
        /// Reads a vdLayout object.
        /// </summary>
        /// <param name="inlayout">the layout to read into.</param>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// label, handle, xproperties and name
        /// 3d point -> view center
        /// float -> view size
        /// 3d point -> view target
        /// floats -> Angle,Elevation,Depression
        /// int -> rendering mode
        /// int -> show or hide hidden edges in wire rendering
        /// int -> PerspectiveMod, double -> FocalLength, double -> LensAngle
        /// 4 doubles -> limitminx,limitminy,limitmaxx,limitmaxy
        /// the printer settings
        /// the section clips
        /// background color
        /// the entities
        /// </remarks>
        public static vdLayout ReadLayout(vdLayout inlayout, vdfReader stream)
        {
            vdLayout ly = null;
            // Reuses inlayout when given, as for the model, or allocates a new layout.
            if (inlayout != null)
                ly = inlayout;
            else
                ly = new vdLayout();

            ly.Label = stream.ReadVDFString();

            ReadHandle(ly, ly.Handle, stream);
            ReadXproperties(ly.XProperties, stream);

            string lname = stream.ReadVDFString();
            if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
          && !InvalidTableNameException.IsTableNameValid(lname))
                lname = stream.Document.LayOuts.getUniqueTableName("Recover");
            ly.Name = (lname);

            ly.ViewCenter = (stream.ReadPoint());
            ly.ViewSize = (double)stream.ReadDouble();

            gPoint viewtarg = stream.ReadPoint();
            double angle = stream.ReadDouble();
            double elevation = stream.ReadDouble();
            double depression = stream.ReadDouble();


            // Angles are stored in degrees and converted before building the same world-to-view
            // matrix as a viewport.
            elevation = Globals.DegreesToRadians(elevation);
            depression = Globals.DegreesToRadians(depression);

            angle = Globals.DegreesToRadians(angle);

            Matrix m = new Matrix();
            m.TranslateMatrix(-viewtarg.x, -viewtarg.y, -viewtarg.z);
            m.RotateZMatrix(-angle);
            m.RotateYMatrix(-depression);
            m.RotateXMatrix(-elevation);


            ly.World2ViewMatrix = m;
            int rendermode = stream.ReadInt32();
            // Same render mode mapping as ReadViewport, with 2D wireframe for unknown codes.
            ly.RenderMode = vdRender.Mode.Wire2d;
            switch (rendermode)
            {
                case 0x2: case 0x4:
                    ly.RenderMode = vdRender.Mode.Wire2d;
                    break;
                case 0x8:
                    ly.RenderMode = vdRender.Mode.Wire3d;
                    break;
                case 0x10:
                    ly.RenderMode = vdRender.Mode.Hide;
                    break;
                case 0x20:
                    ly.RenderMode = vdRender.Mode.Shade;
                    break;
                case 0x28:
                    ly.RenderMode = vdRender.Mode.ShadeOn;
                    break;
                case 0x40:
                    ly.RenderMode = vdRender.Mode.Render;
                    break;
            }

            // Only a value of exactly 1 shows hidden edges.
            ly.ShowHidenEdges = (stream.ReadInt32() == 1);
            ly.PerspectiveMod = (vdRender.VdConstPerspectiveMod)(stream.ReadInt32());
            ly.FocalLength = (stream.ReadDouble());
            ly.LensAngle = (stream.ReadDouble());

            gPoint LimMin = new gPoint();
            gPoint LimMax = new gPoint();
            LimMin.x = (stream.ReadDouble());
            LimMin.y = (stream.ReadDouble());
            LimMax.x = (stream.ReadDouble());
            LimMax.y = (stream.ReadDouble());
            ly.Limits.Empty();
            ly.Limits.AddPoint(LimMin);
            ly.Limits.AddPoint(LimMax);

            // Printer settings, section clips, background color and entities follow in this order.
            ReadPrinter(ly.Printer, stream);

            ReadSectionClips(ly.Sections, stream);
            vdColor bkcoltemp = ReadColor(null, stream);
            if (!bkcoltemp.IsColorIndexOrTrueColor)
                ly.BkColorEx = System.Drawing.Color.Empty;
            else
                ly.BkColorEx = bkcoltemp.AsSystemColor();
            // Entities are appended to ly.Entities, which ReadEntities does not clear first.
            ReadEntities(ly.Entities, stream);

            // Every layout read here, the model included, gets paper space mode and no active
            // viewport.
            ly.SpaceMode = VdConstSpaceMode.SPACEMOD_PAPER; /*get the actual mode*/
            ly.ActiveViewPort = null;

            return ly;
        }
        /// <summary>
        /// Reads a vdTextstyle object.
        /// </summary>
        /// <param name="stream">steam help object</param>
        /// <remarks>
        /// label, handle, xproperties
        /// 2 strings -> stylename,fontfile
        /// 2 floats -> height,textdist
        /// 1 int -> style flags (bold,italic,underline,overline)
        /// 1 string -> big font file
        /// 1 short -> flag
        /// </remarks>
        public static vdTextstyle ReadTextstyle(vdfReader stream)
        {
            vdTextstyle textstyle = new vdTextstyle();

            // Label, handle, xproperties and name, then font file, height, a skipped distance,
            // style bits, big font file and flag.
            textstyle.Label = stream.ReadVDFString();              /* label */

            ReadHandle(textstyle, textstyle.Handle, stream);
            ReadXproperties(textstyle.XProperties, stream);

            string tname = stream.ReadVDFString();
            if ((stream.Document.Openflags & vdDocument.OpenFlagsEnum.RecoverTableNames) == vdDocument.OpenFlagsEnum.RecoverTableNames
          && !InvalidTableNameException.IsTableNameValid(tname))
                tname = stream.Document.TextStyles.getUniqueTableName("Recover");
            textstyle.Name = (tname);

            textstyle.FontFile = (stream.ReadVDFString());						/*  FontFile*/

            textstyle.Height = (stream.ReadDouble());						/*  Height*/
            // The text distance is read and dropped.
            stream.ReadDouble(); /* TextDist*/

            // The Int32 is narrowed to short before testing. Bit 2 sets bold, 4 the default
            // obliquing angle, 8 underline and 16 center line, so 6 gives bold with obliquing.
            short dravstytype = (short) stream.ReadInt32();
            if ((dravstytype & 2) == 2)
            {
                textstyle.Extra.Bold = true;
            }

            if ((dravstytype & 4) == 4)
            {
                textstyle.Extra.ObliquingAngle = grTextStyleExtra.DefaultObliquingAngle;
            }

            if ((dravstytype & 8) == 8)
            {
                textstyle.Extra.TextLine |= grTextStyleExtra.TextLineFlags.UnderLine;
            }

            if ((dravstytype & 16) == 16)
            {
                textstyle.Extra.TextLine |= grTextStyleExtra.TextLineFlags.CenterLine;
            }
            textstyle.BigFontFile = (stream.ReadVDFString());
            textstyle.Flag = (VdConstTextstyleFlag)stream.ReadInt16();
            return textstyle;
        }
    }
}
