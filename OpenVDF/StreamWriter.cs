/*
 * Serializes an in-memory drawing document into a binary stream through a vdfWriter, in one fixed
 * order that a reader has to mirror field for field. The document writer sets the stream's
 * Document first and writes an optional file header. It then writes document settings, then the
 * tables (palette, images, hatch patterns, line types, layers, text styles, dimension styles),
 * then block bodies, model entities, lights and layouts, and finally the current handle again.
 * Every member is static and shares state only through the stream: its Document is used by the
 * handle, line type and text writers, and its encoding changes once the code page is written.
 * Collection writers count non-deleted items before writing them, and entity lists are first
 * reduced to supported figure types by exploding the rest. Several writers add or overwrite
 * extended properties on the objects they save, so saving also changes the document.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.DrawElements;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;

namespace OpenVDF
{
    #region StreamWriter Class
    /// <summary>
    /// Holds only static methods and no fields, so each overload works on the vdfWriter it is
    /// given. Write is overloaded by parameter type, and the compile-time type of the argument
    /// picks the record layout, which is why callers cast with as before calling it.
    /// </summary>
    public class StreamWriter
    {

        #region StreamWriter Class global functions
        /// <summary>
        /// The alpha channel of the color is dropped, so the result never exceeds 24 bits.
        /// </summary>
        private static uint RGBFromSystem(System.Drawing.Color color)
        {
            // Packs the color as 0x00BBGGRR, red in the low byte. For example R=255, G=128, B=0
            // gives 255 + 128*256 = 33023.
            return (uint)(color.R | 256 * (color.G) | 65536 * (color.B));
        }
        #endregion





        #region StreamWriter Document's functions
        /// <summary>
        /// Returns true once the whole document has been written, and false if any writer below
        /// throws. With ismemorystream set, the outer header is skipped and output starts at the
        /// second version block. Nested collection writers add the failing block name or entity
        /// handle to the exception message, and that message is what reaches RaiseGenericError.
        /// </summary>
        public static bool Write(vdfWriter stream, vdDocument ObjectToSave, bool ismemorystream)
        {

            // Set to true only once the progress meter has been started further down.
            bool isMeterInitialized = false;
            try
            {
                // This has to come first. The handle, line type and text writers read
                // stream.Document to reach the progress meter, the line type table and the
                // standard text style.
                stream.Document = ObjectToSave;
                //Write the Header

                if (!ismemorystream)
                {
                    // The outer header opens with two ints and a UNICODE signature string. The
                    // inner block below repeats the same pair of ints with its own string.
                    stream.Write(5); //major version
                    stream.Write(1);

                    stream.WriteUNICODEString("VectroDrawFormat");

                    // When no preview is saved, an empty ByteArray is written in place of both the
                    // size and the image bytes.
                    if (ObjectToSave.FileProperties.SaveImagePreview)
                    {
                        ByteArray array = ObjectToSave.FileProperties.GetPreviewBitmapBytes();
                        uint arrSize = 0;
                        // Only the four bytes at offset 2 of the preview bytes are read as the
                        // image size. Arrays of 6 bytes or fewer write size 0 and no image bytes.
                        if (array.Count > 6)
                            arrSize = array.ReadInt32(2);
                        // The size is written first and then passed as the byte count to the array
                        // write, so both always agree. A size of 0 writes no image bytes.
                        stream.Write(arrSize);
                        stream.Write(array, (int)arrSize);
                    }
                    else
                    {
                        stream.Write(new ByteArray());
                    }
                    // The edit time and both save counters are written as literal zeros.
                    // OnSaveUpdateTime runs between them but changes nothing that is written here.
                    stream.Write(0); //total edity time
                    ObjectToSave.FileProperties.OnSaveUpdateTime();
                    stream.Write(0); //session num saves
                    stream.Write(0); //save session num
                    // The count written is twice the number of properties, one key and one value
                    // string each. A malformed entry still writes two empty arrays, so the count
                    // always matches.
                    stream.Write(ObjectToSave.FileProperties.CustomProperties.Count * 2);
                    foreach (string prop in ObjectToSave.FileProperties.CustomProperties)
                    {
                        // Only entries with exactly one '=' are split into key and value. Entries
                        // with no '=' or more than one are written as an empty pair.
                        string[] keyval = prop.Split(new char[] { '=' });
                        if (keyval == null || keyval.Length != 2)
                        {
                            stream.Write(new ByteArray());
                            stream.Write(new ByteArray());
                        }
                        else
                        {
                            // StringToANSIByteArray uses the stream's current encoding.
                            // SetEncoding is called only later, so the custom properties are
                            // encoded with the default encoding rather than the drawing's code
                            // page.
                            ByteArray array = stream.StringToANSIByteArray(keyval[0]);
                            stream.Write(array);
                            array = stream.StringToANSIByteArray(keyval[1]);
                            stream.Write(array);
                        }
                    }
                }

                // This block is written for file and memory streams alike. The file-only block
                // above adds the outer format signature, preview and properties.
                stream.Write(5);
                stream.Write(1);
                // The inner block starts here for both file and memory streams. A memory stream's
                // first bytes are these two ints and this string.
                stream.WriteUNICODEString("SerialNo");
                // The code page is narrowed to a 16-bit short, and that same short is both written
                // and passed to SetEncoding.
                short codepage = (short)ObjectToSave.FileProperties.DefaultDrawingCodePage;
                stream.Write(codepage); //FileDrawingCodePage
                // The code page is written before the encoding is switched. A reader can then read
                // it with the default encoding and decode every following ANSI string the same
                // way.
                stream.SetEncoding(codepage);
                // Two zero ints follow the code page. The second one records an empty bounding
                // box.
                int dummy1 = 0;
                stream.Write(dummy1);

                stream.Write(0);//boundingbox empty

                // This count sizes only the material records in the loop below. The palette writer
                // called afterwards always writes a background and 255 colors, whatever this count
                // is.
                int numenth = ObjectToSave.Palette.Count;
                stream.Write(numenth);

                string temp = "";
                // Material data is written per palette entry here, before the palette colors.
                // Alpha is stored as a fraction, so 255 becomes 1.0.
                for (int i = 0; i < numenth; i++)
                {
                    // A palette entry with no material matrix writes a scale of 1.0.
                    double scale = 1.00;
                    if (ObjectToSave.Palette[i].MaterialMatrix != null)
                        scale = ObjectToSave.Palette[i].GetMaterialScale();
                    stream.Write(scale);
                    // temp is reset for each entry. Without that, an entry that has no material
                    // image would repeat the file name of the previous entry.
                    temp = "";
                    if (ObjectToSave.Palette[i].MaterialImage != null)
                        temp = ObjectToSave.Palette[i].MaterialImage.FileName;
                    stream.WriteUNICODEString(temp);
                    stream.Write(ObjectToSave.Palette[i].AlphaBlending / 255.0);
                }

                // Palette colors are written after all material records, as a background color
                // followed by a fixed table.
                Write(stream, ObjectToSave.Palette);

                Write(stream, ObjectToSave.Images);

                // Enum and bool settings in this block are written as shorts, with booleans stored
                // as 1 or 0.
                stream.Write((short)ObjectToSave.LineWeight);
                stream.Write((short)(ObjectToSave.LineWeightDisplay ? 1 : 0));
                stream.Write(ObjectToSave.AngBase);
                stream.Write((short)ObjectToSave.Angdir);
                // The angular and linear units are each written as the unit type in a short,
                // followed by the precision in its own width.
                stream.Write((short)ObjectToSave.aunits.UType);
                stream.Write(ObjectToSave.aunits.Precision);
                stream.Write((short)ObjectToSave.lunits.UType);
                stream.Write(ObjectToSave.lunits.Precision);

                // The same current-handle bytes are written again as the last field of the
                // document, after all objects.
                vdHandle handle = new vdHandle(ObjectToSave.HandleCurrent);
                stream.Write(handle.ToByteArray());

                // Point style mode and size come next, then the base point as a full point.
                stream.Write(ObjectToSave.PointStyleMode);
                stream.Write(ObjectToSave.PointStyleSize);
                stream.Write(ObjectToSave.BasePoint);

                // Seven zero doubles, then an int, two points and an int of zeros. They are fixed
                // fields that this writer always leaves empty, and their count and order have to
                // stay as they are for the fields after them to line up.
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);

                stream.Write(0);
                stream.Write(new gPoint());
                stream.Write(0);
                stream.Write(new gPoint());
                stream.Write(new gPoint());

                // Grid and snap settings are taken only from the active layout, with booleans
                // written as 1 or 0 ints and snap style and isometric mode as shorts.
                stream.Write(ObjectToSave.ActiveLayOut.GridMode ? 1 : 0);
                stream.Write(ObjectToSave.ActiveLayOut.GridSpaceX);
                stream.Write(ObjectToSave.ActiveLayOut.GridSpaceY);
                stream.Write(ObjectToSave.ActiveLayOut.SnapMode ? 1 : 0);
                stream.Write(ObjectToSave.ActiveLayOut.SnapSpaceX);
                stream.Write(ObjectToSave.ActiveLayOut.SnapSpaceY);
                stream.Write(ObjectToSave.ActiveLayOut.SnapAngle);
                stream.Write((short)ObjectToSave.ActiveLayOut.SnapStyle);
                stream.Write((short)ObjectToSave.ActiveLayOut.SnapIso);
                // Only the x and y of the snap base are written, not z.
                stream.Write(ObjectToSave.ActiveLayOut.SnapBase.x);
                stream.Write(ObjectToSave.ActiveLayOut.SnapBase.y);

                // Limits are written as four doubles: minimum x and y, then maximum x and y.
                stream.Write(ObjectToSave.Limits.Min.x);
                stream.Write(ObjectToSave.Limits.Min.y);
                stream.Write(ObjectToSave.Limits.Max.x);
                stream.Write(ObjectToSave.Limits.Max.y);
                stream.Write(ObjectToSave.OrthoMode ? 1 : 0);
                stream.Write(ObjectToSave.LineTypeScale);
                // The active color goes through the vdColor writer, as its ToInt32 value. The
                // active line type is written as a short index by the line type writer.
                Write(stream, ObjectToSave.ActivePenColor);

                Write(stream, ObjectToSave.ActiveLineType);

                // The active layer, text style and dimension style are stored by name, ahead of
                // the tables that define them.
                stream.WriteUNICODEString(ObjectToSave.ActiveLayer.Name);
                stream.WriteUNICODEString(ObjectToSave.ActiveTextStyle.Name);
                stream.WriteUNICODEString(ObjectToSave.ActiveDimStyle.Name);

                // The meter counts PrimaryCount steps. Each handle write calls Progress once, so
                // the bar advances once per written object.
                ObjectToSave.MeterProgress.start("Exporting Drawing", ObjectToSave.PrimaryCount);
                isMeterInitialized = true;
                // The same PrimaryCount that sizes the meter is also written into the stream.
                stream.Write(ObjectToSave.PrimaryCount);

                // Two empty points follow the object count.
                stream.Write(new gPoint());
                stream.Write(new gPoint());


                // Hatch patterns and line types come before layers and styles. Layers write line
                // types as indices, and hatches name their patterns.
                Write(stream, ObjectToSave.HatchPatterns);


                Write(stream, ObjectToSave.LineTypes);

                // Block names, handles and xref paths are written up front, ahead of layers and
                // styles, and the full block bodies only later. This lets references to a block be
                // resolved before its body is read.
                stream.Write(ObjectToSave.Blocks.Count);
                // This header loop uses Blocks.Count and has no Deleted check, so it lists every
                // block. The block body writer later skips deleted ones.
                foreach (vdBlock blk in ObjectToSave.Blocks)
                {
                    stream.WriteUNICODEString(blk.Name);
                    // The handle is written directly as a string here. Unlike the handle writer,
                    // this does not advance the progress meter.
                    stream.WriteUNICODEString(blk.Handle.ToStringValue());
                    stream.Write(blk.IsXref ? 1 : 0);
                    stream.WriteUNICODEString(blk.ExternalReferencePath);
                }

                // Layers, text styles and dimension styles are written in this order. Each record
                // is preceded by its own identification tag int.
                Write(stream, ObjectToSave.Layers);
                Write(stream, ObjectToSave.TextStyles);
                Write(stream, ObjectToSave.DimStyles);

                // Block bodies come before the model, so the block definitions precede the model
                // entities that insert them.
                Write(stream, ObjectToSave.Blocks);
                Write(stream, ObjectToSave.Model);

                // Lights and then layouts follow the model. Layout records carry their own entity
                // lists.
                Write(stream, ObjectToSave.Lights);

                Write(stream, ObjectToSave.LayOuts);

                // The active layout is written by name after all layouts, so the name refers to a
                // layout already in the stream.
                stream.WriteUNICODEString(ObjectToSave.ActiveLayOut.Name);

                stream.Write(handle.ToByteArray());

                // isMeterInitialized is always true here. If an exception is thrown, the catch
                // below reports it without calling stop.
                if (isMeterInitialized)
                {
                    // The meter is stopped only on this success path.
                    ObjectToSave.MeterProgress.stop();
                }
                return true;
            }
            catch (Exception ex)
            {
                // Errors are reported through the document and the method returns false. The
                // stream may hold a partially written document.
                ObjectToSave.RaiseGenericError("vdDocument.Save", ex.Message);
                // No exception leaves this method. Callers learn of a failure only from the false
                // result and the raised document error.
                return false;
            }

        }

        #endregion

        #region StreamWriter simple types functions
        /// <summary>
        /// Every handle written through this overload advances the meter by one. That includes
        /// blocks, layers, styles, layouts and figures inside blocks and layouts. Like all callers
        /// of stream.Document, it requires the document writer to have set Document first.
        /// </summary>
        public static void Write(vdfWriter stream, vdHandle obj)
        {
            stream.Document.MeterProgress.Progress();
            stream.WriteUNICODEString(obj.ToStringValue());
        }

        /// <summary>
        /// Writes the common header for figures that carry no curve data: line weight, line type
        /// scale, an empty vector for the extrusion, visibility, URL, tooltip, label, handle, pen
        /// width, color, line type, a zero in place of thickness, layer name and extended
        /// properties. Image, insert, point and dimension writers repeat this order inline but
        /// write their real extrusion vector.
        /// </summary>
        public static void WriteFigure(vdfWriter stream, vdFigure obj)
        {
            vdFigure fig = obj;
            stream.Write((short)fig.LineWeight);
            stream.Write(fig.LineTypeScale);
            stream.Write(new Vector());
            // Visibility is stored as 1 for visible and 2 for any other state.
            stream.Write((short)(fig.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            // The three strings are written in the fixed order URL, ToolTip, Label, and the same
            // order is used in every inline header below.
            stream.WriteUNICODEString(fig.URL);
            stream.WriteUNICODEString(fig.ToolTip);
            stream.WriteUNICODEString(fig.Label);
            Write(stream, fig.Handle);
            stream.Write(fig.PenWidth);
            Write(stream, fig.PenColor);
            Write(stream, fig.LineType);
            // WriteFigure writes a zero where WriteCurve writes Thickness, and an empty vector in
            // place of the extrusion, so both give the same record layout.
            stream.Write((double)0);
            // Layer.Name is read without a null check, so every figure reaching this writer must
            // have a layer.
            stream.WriteUNICODEString(fig.Layer.Name);
            Write(stream, fig.XProperties);
        }
        /// <summary>
        /// Same field order as WriteCurve's counterpart WriteFigure, but with the figure's real
        /// extrusion vector and thickness. It is used by the arc, circle, ellipse, line, polyline
        /// and rect writers.
        /// </summary>
        public static void WriteCurve(vdfWriter stream, vdCurve obj)
        {
            vdCurve fig = obj;
            stream.Write((short)fig.LineWeight);
            stream.Write(fig.LineTypeScale);
            stream.Write(fig.ExtrusionVector);
            stream.Write((short)(fig.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(fig.URL);
            stream.WriteUNICODEString(fig.ToolTip);
            stream.WriteUNICODEString(fig.Label);
            Write(stream, fig.Handle);
            stream.Write(fig.PenWidth);
            Write(stream, fig.PenColor);
            Write(stream, fig.LineType);
            stream.Write(fig.Thickness);
            stream.WriteUNICODEString(fig.Layer.Name);
            Write(stream, fig.XProperties);
        }

        /// <summary>
        /// Colors are stored as the single int returned by ToInt32. The palette writer instead
        /// writes TrueColor for its entries.
        /// </summary>
        public static void Write(vdfWriter stream, vdColor obj)
        {
            stream.Write(obj.ToInt32());
        }

        public static void Write(vdfWriter stream, vdHatchPattern obj)
        {
            // A missing pattern is written as zero lines and zero length, so a reader still finds
            // both fields.
            if (obj == null)
            {
                stream.Write((short)0);
                stream.Write(0);
                return;
            }
            // The line count is a short, and the byte length that follows is an int.
            stream.Write((short)obj.PatternLines.Count);

            // The total is computed in a first pass because it has to be written before any line
            // data.
            int length = 0;
            foreach (grPatternLine line in obj.PatternLines)
            {

                // The byte length is 40 for five doubles (angle, origin x/y, offset x/y), 2 for
                // the dash count, and 8 per dash. Two lines with 2 and 0 dashes give 42 + 16 + 42
                // = 100.
                length += 40;
                length += 2;
                length += line.Dashes.Count * 8;
            }
            stream.Write(length);
            // The second pass writes exactly the bytes counted above for each line: five doubles,
            // a short dash count, then one double per dash.
            foreach (grPatternLine line in obj.PatternLines)
            {
                stream.Write(line.Angle);
                stream.Write(line.Origin.x);
                stream.Write(line.Origin.y);
                stream.Write(line.Offset.x);
                stream.Write(line.Offset.y);
                stream.Write((short)line.Dashes.Count);

                foreach (double dash in line.Dashes)
                {
                    stream.Write(dash);
                }
            }
        }
        /// <summary>
        /// A null argument is replaced by a default vdHatchProperties, so a figure without fill
        /// still writes a complete hatch record.
        /// </summary>
        public static void Write(vdfWriter stream, vdHatchProperties obj)
        {
            vdHatchProperties hatch = obj;
            if (hatch == null)
                hatch = new vdHatchProperties();
            short hFlag = (short)hatch.FillMode;
            // Bit 64 of the fill flag means the boundary is not drawn. The fill mode sits in the
            // lower bits.
            if (!hatch.DrawBoundary)
                hFlag += 64;
            // For example, a fill mode value of 3 with DrawBoundary false writes 3 + 64 = 67.
            stream.Write(hFlag);
            Write(stream, hatch.FillColor);
            Write(stream, hatch.FillBkColor);

            // The name field depends on the fill mode: the block name for block fill, the image
            // file name for image fill, otherwise the pattern name if there is one, else an empty
            // string. A block or image fill whose object is null falls through to the pattern
            // branch.
            if (hatch.FillMode == VdConstFill.VdFillModeHatchBlock && hatch.HatchBlock != null)
                stream.WriteUNICODEString(hatch.HatchBlock.Name);
            else if (hatch.FillMode == VdConstFill.VdFillModeImage && hatch.HatchImage != null)
                stream.WriteUNICODEString(hatch.HatchImage.FileName);
            else if (hatch.HatchPattern != null)
                stream.WriteUNICODEString(hatch.HatchPattern.Name);
            else
                stream.WriteUNICODEString("");
            // Scale and angle are written before the full pattern data.
            stream.Write(hatch.HatchScale);
            stream.Write(hatch.HatchAngle);
            // The pattern writer writes zero lines and a zero length when HatchPattern is null, so
            // the record always ends with these two fields.
            Write(stream, hatch.HatchPattern);
        }

        public static void Write(vdfWriter stream, vdPalette obj)
        {
            int i = 0;
            {
                // The background is packed through RGBFromSystem, while the entries below are
                // written from TrueColor.
                stream.Write(RGBFromSystem(obj.Background));
            }
            // Writes 255 entries after the background color, indices 0 through 254.
            for (i = 0; i < 255; i++)
            {
                // obj[i] is read for every index from 0 to 254, so the palette must hold at least
                // 255 entries.
                vdColor color = obj[i];
                stream.Write(color.TrueColor);
            }
        }
        /// <summary>
        /// Writes the clip name, the enable flag as an int, then the origin point and direction.
        /// </summary>
        public static void Write(vdfWriter stream, vdSectionClip obj)
        {
            stream.WriteUNICODEString(obj.Name);
            stream.Write(obj.Enable ? 1 : 0);
            stream.Write(obj.OriginPoint);
            stream.Write(obj.Direction);
        }
        /// <summary>
        /// Writes the full body of one block. Label and handle come before the name here, while the
        /// name-only header loop in the document writer writes the name first.
        /// </summary>
        public static void Write(vdfWriter stream, vdBlock obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            Write(stream, obj.XProperties);
            stream.WriteUNICODEString(obj.Name);
            stream.Write(obj.Origin);
            // The attribute flag is set when the block contains any attribute definition, as
            // checked by Contains on that type.
            bool hasAtts = obj.Contains(typeof(vdAttribDef));
            stream.Write(hasAtts ? 1 : 0);
            stream.Write(obj.IsXref ? 1 : 0);
            stream.WriteUNICODEString(obj.ExternalReferencePath);
            // An xref block writes no entity list. Its contents come from ExternalReferencePath.
            if (!obj.IsXref)
                Write(stream, obj.Entities);
        }
        /// <summary>
        /// Writes one image definition: file name, a fixed int, the transparent color and the image
        /// bytes.
        /// </summary>
        public static void Write(vdfWriter stream, vdImageDef obj)
        {
            stream.WriteUNICODEString(obj.FileName);
            stream.Write(100); //const for image
            // -1 means no transparent color. Any other value is the packed RGB.
            if (obj.Transparency == System.Drawing.Color.Empty)
                stream.Write(-1);
            else
                stream.Write((int)RGBFromSystem(obj.Transparency));
            ByteArray array = obj.Bytes;
            // Embedded images are re-encoded from the in-memory image instead of using the stored
            // Bytes.
            if (obj.IsEmbeded)
                array = new ByteArray(obj.Image.GetImageBytes(true));
            stream.Write(array);
        }
        /// <summary>
        /// Line weight leads the layer record before label and handle, while text and dimension
        /// styles start with the label.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayer obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.WriteUNICODEString(obj.Name);
            Write(stream, obj.XProperties);
            short layerFlags = 0;
            // Layer flags use bit 1 for frozen and bit 4 for locked.
            if (obj.Frozen)
                layerFlags = (short)(layerFlags | 1);
            if (obj.Lock)
                layerFlags = (short)(layerFlags | 4);
            // For example, a layer that is both frozen and locked writes 1 | 4 = 5, and a layer
            // that is neither writes 0.
            stream.Write(layerFlags);
        }

        /// <summary>
        /// Writes a layout record: label and handle, printer settings copied into extended
        /// properties, those properties, name and view, view rotations, render settings,
        /// perspective, limits, the printer block, section clips, background color, and finally the
        /// layout's entities.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayout obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            // The printer settings are stored as extended properties on the layout. They are added
            // or overwritten in the layout's own XProperties collection before it is written, so
            // saving changes the document.
            vdXProperty prop = obj.XProperties.FindName("VD_EX_PRINTER_ORIENT");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_ORIENT");
            // Orientation is stored as 2 for landscape and 1 for portrait.
            prop.PropValue = obj.Printer.LandScape ? 2 : 1;

            prop = obj.XProperties.FindName("VD_EX_PRINTER_NAME");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_NAME");
            // The printer name is stored as the property value with its type taken from the value
            // itself, so it is written as a string property.
            prop.PropValue = obj.Printer.PrinterName;

            prop = obj.XProperties.FindName("VD_EX_PRINTER_SIZEX");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_SIZEX");
            // The paper size is written swapped by orientation. Landscape stores width in SIZEX,
            // portrait stores height in SIZEX. Multiplying by 0.254 turns hundredths of an inch
            // into millimetres, so 850 becomes 215.
            if (obj.Printer.LandScape)
                prop.PropValue = (int)(obj.Printer.paperSize.Width * 0.254);
            else
                prop.PropValue = (int)(obj.Printer.paperSize.Height * 0.254);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_SIZEY");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_SIZEY");
            if (obj.Printer.LandScape)
                prop.PropValue = (int)(obj.Printer.paperSize.Height * 0.254);
            else
                prop.PropValue = (int)(obj.Printer.paperSize.Width * 0.254);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_MARX");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_MARX");
            // The millimetre margins and printable area are divided by 100 and truncated to int.
            prop.PropValue = (int)(obj.Printer.HardmarginsMM.Left / 100);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_MARY");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_MARY");
            // For example, a top hard margin of 650 is stored as 6.
            prop.PropValue = (int)(obj.Printer.HardmarginsMM.Top / 100);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_AVSIZEX");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_AVSIZEX");
            prop.PropValue = (int)(obj.Printer.PrintableAreaMM.Width / 100);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_AVSIZEY");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_AVSIZEY");
            // All printer properties are set before the XProperties collection is written on the
            // next line, so they appear in the stream for this save.
            prop.PropValue = (int)(obj.Printer.PrintableAreaMM.Height / 100);

            Write(stream, obj.XProperties);

            // The name follows the extended properties, then the view center and view size.
            stream.WriteUNICODEString(obj.Name);
            stream.Write(obj.ViewCenter);
            stream.Write(obj.ViewSize);

            // These start at zero and are filled by getRotations below.
            double pitch = 0;
            double yaw = 0;
            double roll = 0;

            // The view is stored as the inverse of the world-to-view matrix: its offset, then the
            // roll, pitch and yaw taken from it, in that order.
            Matrix invMat = obj.World2ViewMatrix.GetInvertion();
            gPoint offset = invMat.Offset;
            stream.Write(offset);

            MatrixProperties.getRotations(invMat, out pitch, out yaw, out roll);

            stream.Write(roll);
            stream.Write(pitch);
            stream.Write(yaw);

            int renderMode = 2;
            vdRender.Mode mode = obj.RenderMode;
            // Render modes are written as fixed codes: 2 for 2D wire, 8 for 3D wire, 16 hide, 32
            // shade, 40 shade-on, 64 render. Any other mode keeps the default 2.
            switch (mode)
            {
                case vdRender.Mode.Wire2d:
                    renderMode = 2;
                    break;
                case vdRender.Mode.Wire3d:
                    renderMode = 8;
                    break;
                case vdRender.Mode.Hide:
                    renderMode = 16;
                    break;
                case vdRender.Mode.Shade:
                    renderMode = 32;
                    break;
                case vdRender.Mode.ShadeOn:
                    renderMode = 40;
                    break;
                case vdRender.Mode.Render:
                case vdRender.Mode.RenderOn:
                    renderMode = 64;
                    break;
            }

            // The render code is an int, followed by the hidden-edges flag as 1 or 0.
            stream.Write(renderMode);
            stream.Write(obj.ShowHidenEdges ? 1 : 0);

            // The perspective mode is cast to int, followed by focal length and lens angle as
            // written by their own overloads.
            stream.Write((int)obj.PerspectiveMod);
            stream.Write(obj.FocalLength);
            stream.Write(obj.LensAngle);
            // Layout limits are written as four doubles: minimum x and y, then maximum x and y.
            stream.Write(obj.Limits.Min.x);
            stream.Write(obj.Limits.Min.y);
            stream.Write(obj.Limits.Max.x);
            stream.Write(obj.Limits.Max.y);

            // The printer block and the section clips come before the background color, and the
            // entities are written last.
            Write(stream, obj.Printer);
            Write(stream, obj.Sections);
            vdColor color = new vdColor();
            // An empty background color is written as a ByLayer color.
            if (MiviTro.Render.vdRender.IsColorEmpty(obj.BkColorEx))
            {
                color.ByLayer = true;
            }
            else
            {
                color.FromSystemColor(obj.BkColorEx);
            }
            Write(stream, color);
            // The layout's entities go through the same reduction to supported types as blocks and
            // the model.
            Write(stream, obj.Entities);
        }
        /// <summary>
        /// Writes one text style: label, handle, extended properties, name, font file, height, a
        /// zero double, style flags, big font file and the flag as a short.
        /// </summary>
        public static void Write(vdfWriter stream, vdTextstyle obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            Write(stream, obj.XProperties);
            stream.WriteUNICODEString(obj.Name);
            stream.WriteUNICODEString(obj.FontFile);
            stream.Write(obj.Height);
            stream.Write((double)0);
            int styleFlags = 0;
            // Style flag bits: 2 bold, 4 oblique angle set, 8 underline, 16 centre line.
            if (obj.Extra.Bold == true)
                styleFlags |= 2;
            if (obj.Extra.ObliquingAngle != 0.0)
                styleFlags |= 4;
            if ((obj.Extra.TextLine & grTextStyleExtra.TextLineFlags.UnderLine) != 0)
                styleFlags |= 8;
            if ((obj.Extra.TextLine & grTextStyleExtra.TextLineFlags.CenterLine) != 0)
                styleFlags |= 16;
            // For example, a bold style with underline and no obliquing angle writes 2 | 8 = 10.
            stream.Write(styleFlags);
            stream.WriteUNICODEString(obj.BigFontFile);
            stream.Write((short)obj.Flag);
        }
        /// <summary>
        /// The conversion depends on stream.Document, which the document writer sets before any
        /// table is written.
        /// </summary>
        public static void Write(vdfWriter stream, vdLineType obj)
        {
            // The line type is stored as a short index from the reader's conversion against the
            // document's line types, not by name.
            stream.Write((short)(StreamReader.ConvertToVDF(obj, stream.Document.LineTypes)));
        }

        /// <summary>
        /// Writes one dimension style. Colors go through the vdColor writer as ToInt32 values,
        /// while the dimension figure writer stores OldColorIndex for the same fields.
        /// </summary>
        public static void Write(vdfWriter stream, vdDimstyle obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            Write(stream, obj.XProperties);

            stream.WriteUNICODEString(obj.Name);
            stream.Write(obj.ScaleFactor);
            // A style without an arrow block writes an empty name.
            stream.WriteUNICODEString((obj.ArrowBlock != null) ? obj.ArrowBlock.Name : "");
            stream.Write(obj.ArrowSize);
            // A dimension style without a text style falls back to the name "standard".
            stream.WriteUNICODEString((obj.TextStyle != null) ? obj.TextStyle.Name : "standard");
            stream.Write(obj.TextHeight);
            stream.Write(obj.TextDist);
            // A zero short sits between the text distance and the vertical justification.
            stream.Write((short)0);
            stream.Write((short)obj.TextVerJust);
            stream.Write((short)obj.TextHorRotation);
            Write(stream, obj.TextColor);

            Write(stream, obj.ExtLineColor);
            stream.Write((double)obj.ExtLineDist1);
            stream.Write((double)obj.ExtLineDist2);
            stream.Write((short)((obj.ExtLineVisible == true) ? 1 : 0));
            stream.Write(obj.DecimalPrecision);
            stream.Write(obj.LinearScaleFactor);
            stream.Write((short)((obj.LineIsInvisible == true) ? 1 : 0));
            stream.Write((short)obj.DimLunit);
            stream.Write((short)obj.DimAunit);
            stream.Write(obj.DimAdec);
            // The tolerance flag is a single byte, unlike the short flags above.
            stream.Write((byte)((obj.DimTol == true) ? 1 : 0));
            stream.Write(obj.DimTp);
            stream.Write(obj.DimTm);
            stream.Write((int)obj.DimZin);
            stream.Write((int)obj.DimaZin);
            Write(stream, obj.DimLineColor);
            stream.WriteUNICODEString(obj.PostString);
        }

        /// <summary>
        /// Each attribute is preceded by the tag int 2 and written through the vdAttrib overload.
        /// </summary>
        public static void Write(vdfWriter stream, vdAttribs obj)
        {
            // Deleted items are counted out first, so the count written matches the records that
            // follow. The same two-pass pattern is used by every collection writer below.
            int index = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdAttrib fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                stream.Write(2); //the identification tag
                Write(stream, fig);
            }
        }

        /// <summary>
        /// Each block body is preceded by the tag int 3. A failure inside one block is wrapped with
        /// that block's name before it propagates.
        /// </summary>
        public static void Write(vdfWriter stream, vdBlocks obj)
        {
            int index = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdBlock blk in obj)
            {
                if (blk.Deleted == true)
                    continue;
                stream.Write(3); //the identification tag
                try
                {
                    Write(stream, blk);
                }
                catch (Exception ex)
                {
                    // The block name is added to the message and the inner exception is kept.
                    throw new Exception(ex.Message + "\nError saving Bolck with name:" + blk.Name, ex);
                }
            }
        }

        /// <summary>
        /// Each dimension style is preceded by the tag int 14.
        /// </summary>
        public static void Write(vdfWriter stream, vdDimstyles obj)
        {
            int index = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdDimstyle fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                stream.Write(14); //the identification tag
                Write(stream, fig);
            }
        }



        #endregion collections writer functions

        /// <summary>
        /// The checks run from top to bottom and the first matching type returns, so their order
        /// decides the code for a figure that matches more than one test. Anything not listed
        /// returns COD_UNKNOWN, which the entity reduction treats as unsupported and explodes.
        /// </summary>
        public static ObjectCode FigureCode(vdfWriter stream, vdFigure fig)
        {
            if (fig is vd3DFace)
                return ObjectCode.COD_3DFACE;
            if (fig is vdArc)
                return ObjectCode.COD_ARC;
            if (fig is vdAttribDef)
                return ObjectCode.COD_ATTRIBDEF;
            // An attribute is tagged with the attribute-definition code. Its record is written by
            // the vdText writer followed by flag, tag, an empty prompt and value, which matches
            // the definition layout.
            if (fig is vdAttrib)
                return ObjectCode.COD_ATTRIBDEF;
            if (fig is vdCircle)
                return ObjectCode.COD_CIRCLE;
            if (fig is vdEllipse)
                return ObjectCode.COD_ELLIPSE;
            if (fig is vdImage)
                return ObjectCode.COD_IMAGE;
            if (fig is vdInsert)
                return ObjectCode.COD_INSERT;
            if (fig is vdLine)
                return ObjectCode.COD_LINE;
            if (fig is vdPoint)
                return ObjectCode.COD_POINT;
            if (fig is vdPolyface)
                return ObjectCode.COD_POLYFACE;
            if (fig is vdPolyhatch)
                return ObjectCode.COD_POLYHATCH;
            if (fig is vdPolyline)
                return ObjectCode.COD_POLYLINE;
            if (fig is vdRect)
                return ObjectCode.COD_RECT;
            if (fig is vdText)
                return ObjectCode.COD_TEXT;
            if (fig is vdViewport)
                return ObjectCode.COD_VIEWPORT;
            // Dimensions count as supported only when the writer keeps them whole. With
            // ExplodeDimensions set they report unknown and are exploded into simpler figures
            // before writing.
            if (fig is vdDimension && stream.ExplodeDimensions == false)
                return ObjectCode.COD_DIMENSION;
            return ObjectCode.COD_UNKNOWN;
        }

        private static void getSupportedEntities(vdfWriter stream, vdEntities inentities, ref vdEntities outentities)
        {
            // Exploding can produce figures that are themselves unsupported, such as a block
            // reference inside an exploded dimension. The loop repeats while a pass exploded
            // anything. Only a pass with no exploded figures, which returns 0, ends it.
            while (getSupportedEntities1(stream, inentities, ref outentities) > 0)
            {
                // The exploded output of one pass becomes the input of the next. For example, if
                // pass one explodes one unsupported figure into three supported ones, it returns
                // 3. Pass two copies those three unchanged and returns 0, so outentities holds the
                // final list.
                inentities = outentities;
                outentities = null;
            }
        }


        /// <summary>
        /// Returns only the number of figures produced by exploding in this pass. Supported figures
        /// are added as they are and are not counted.
        /// </summary>
        private static int getSupportedEntities1(vdfWriter stream, vdEntities inentities, ref vdEntities outentities)
        {
            int count = 0;
            // On each later pass outentities was set to null by the caller, so a fresh collection
            // is built. Otherwise the figures would be appended to the list being iterated.
            if (outentities == null)
                outentities = new vdEntities();
            foreach (vdFigure fig in inentities)
            {
                // Deleted figures are dropped before the type check, so they are neither exploded
                // nor written.
                if (fig.Deleted) continue;
                if (FigureCode(stream, fig) == ObjectCode.COD_UNKNOWN)
                {
                    // An unsupported figure whose Explode returns null is dropped and not counted,
                    // so it is not written at all.
                    MiviTro.Professional.vdCollections.vdEntities entites = fig.Explode();
                    if (entites != null)
                    {
                        foreach (vdFigure fgr in entites)
                        {
                            // Any explosion makes count positive, so these pieces always go
                            // through one more pass. There, deleted pieces are dropped and
                            // unsupported ones are exploded again.
                            outentities.AddItem(fgr);
                            count++;

                        }
                    }
                }
                else
                    outentities.AddItem(fig);
            }
            return count;
        }

        public static void Write(vdfWriter stream, vdEntities obj)
        {
            vdEntities others = null;
            // Before anything is written, all figures are reduced to supported types. The count
            // written next must match the number of records that follow, so it is taken from the
            // reduced list and not from obj.
            getSupportedEntities(stream, obj, ref others);
            // others is never null here, because the first pass creates the collection when it is
            // given null.
            stream.Write(others.Count);
            foreach (vdFigure fig in others)
            {
                // The code is computed again for each figure and written as an int before the
                // record, so a reader knows which layout follows.
                ObjectCode oc = FigureCode(stream, fig);
                stream.Write((int)oc);
                try
                {
                    // Each case casts with as so the call binds to the overload for that exact
                    // figure type at compile time.
                    switch (oc)
                    {
                        case ObjectCode.COD_3DFACE:
                            Write(stream, fig as vd3DFace);
                            break;
                        case ObjectCode.COD_ARC:
                            Write(stream, fig as vdArc);
                            break;
                        case ObjectCode.COD_ATTRIBDEF:
                            Write(stream, fig as vdAttribDef);
                            break;
                        case ObjectCode.COD_CIRCLE:
                            Write(stream, fig as vdCircle);
                            break;
                        case ObjectCode.COD_ELLIPSE:
                            Write(stream, fig as vdEllipse);
                            break;
                        case ObjectCode.COD_IMAGE:
                            Write(stream, fig as vdImage);
                            break;
                        case ObjectCode.COD_INSERT:
                            Write(stream, fig as vdInsert);
                            break;
                        case ObjectCode.COD_LINE:
                            Write(stream, fig as vdLine);
                            break;
                        case ObjectCode.COD_POINT:
                            Write(stream, fig as vdPoint);
                            break;
                        case ObjectCode.COD_POLYFACE:
                            Write(stream, fig as vdPolyface);
                            break;
                        case ObjectCode.COD_POLYHATCH:
                            Write(stream, fig as vdPolyhatch);
                            break;
                        case ObjectCode.COD_POLYLINE:
                            Write(stream, fig as vdPolyline);
                            break;
                        case ObjectCode.COD_RECT:
                            Write(stream, fig as vdRect);
                            break;
                        case ObjectCode.COD_TEXT:
                            Write(stream, fig as vdText);
                            break;
                        case ObjectCode.COD_VIEWPORT:
                            Write(stream, fig as vdViewport);
                            break;
                        case ObjectCode.COD_DIMENSION:
                            Write(stream, fig as vdDimension);
                            break;
                        // Only the code is written for an unknown figure, with no record after it.
                        case ObjectCode.COD_UNKNOWN:
                            break;
                        default:
                            throw new Exception("Stream vdEntities Writer error.");
                    }
                }
                catch (Exception ex)
                {
                    // The entity handle and type are added to the message. The inner exception is
                    // not attached.
                    throw new Exception(ex.Message + "\nError saving entity with handle:" + fig.Handle + " - typeof(" + fig.GetType().ToString() + ")");
                }
            }
        }
        /// <summary>
        /// No identification tag precedes each pattern, unlike the layer and style tables.
        /// </summary>
        public static void Write(vdfWriter stream, vdHatchPatterns obj)
        {
            int no = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++no;
            }
            stream.Write(no);
            foreach (vdHatchPattern fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                // Hatch pattern names are fixed 32-byte ANSI fields.
                stream.WriteAnsiString(fig.Name, 32);
                Write(stream, fig);
            }
        }

        /// <summary>
        /// Image definitions are written without a tag int. The count covers only non-deleted
        /// definitions.
        /// </summary>
        public static void Write(vdfWriter stream, vdImages obj)
        {
            int index = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdImageDef fig in obj)
            {
                if (fig.Deleted == true)
                    continue;

                Write(stream, fig);
            }
        }
        /// <summary>
        /// Each layer is preceded by the tag int 6.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayers obj)
        {
            int cnt = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++cnt;
            }
            stream.Write(cnt);
            foreach (vdLayer fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                stream.Write(6); //the identification tag
                Write(stream, fig);
            }
        }
        /// <summary>
        /// Each layout is preceded by the tag int 22.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayouts obj)
        {
            int index = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdLayout fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                stream.Write(22); //the identification tag
                Write(stream, fig);
            }
        }

        public static void Write(vdfWriter stream, vdLights obj)
        {
            // The default light is written first on its own. It is then skipped in both the count
            // and the list.
            Write(stream, obj.Default);
            int ind = 0;
            vdPrimary light;
            vdFigure fig;
            // Both loops apply the same two skips, default and deleted, so the count written
            // matches the number of lights that follow.
            for (int i = 0; i < obj.Count; i++)
            {
                light = obj[i];
                if (light == obj.Default)
                    continue;
                if (light.Deleted == true)
                    continue;
                ++ind;
            }
            stream.Write(ind);
            for (int i = 0; i < obj.Count; i++)
            {
                light = obj[i];
                if (light == obj.Default)
                    continue;
                if (light.Deleted == true)
                    continue;
                fig = light as vdFigure;
                Write(stream, fig as vdLight);
            }
        }

        /// <summary>
        /// Each text style is preceded by the tag int 10.
        /// </summary>
        public static void Write(vdfWriter stream, vdTextstyles obj)
        {
            int index = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdTextstyle fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                stream.Write(10); //the identification tag
                Write(stream, fig);
            }
        }

        /// <summary>
        /// Each extended property is preceded by the tag int 16. Deleted properties are left out of
        /// both the count and the records.
        /// </summary>
        public static void Write(vdfWriter stream, vdXProperties obj)
        {
            int index = 0;
            foreach (vdXProperty ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);
            foreach (vdXProperty fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                stream.Write(16); //the idntification tag
                Write(stream, fig);
            }
        }

        /// <summary>
        /// Section clips are written without a tag, after a count of the non-deleted ones.
        /// </summary>
        public static void Write(vdfWriter stream, vdSectionClips obj)
        {
            int index = 0;
            foreach (vdSectionClip ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++index;
            }
            stream.Write(index);

            foreach (vdSectionClip Sclip in obj)
            {
                if (Sclip.Deleted == true)
                    continue;
                Write(stream, Sclip);
            }
        }

        /// <summary>
        /// Writes the printer block: a zero short, the API-print flag, the document name, four
        /// margins, the black-and-white flag, a 256-entry line weight table, the print window and
        /// the print scale.
        /// </summary>
        public static void Write(vdfWriter stream, vdPrint printer)
        {
            stream.Write((short)0);
            stream.Write((short)(printer.PrintAsAPIWhenPossible ? 1 : 0));
            stream.WriteUNICODEString(printer.DocumentName);

            // Margins are converted from hundredths of an inch to millimetres: 100 becomes 25.4.
            double left = printer.margins.Left * 25.4 / 100.0;
            double top = printer.margins.Top * 25.4 / 100.0;
            double right = printer.margins.Right * 25.4 / 100.0;
            double bottom = printer.margins.Bottom * 25.4 / 100.0;

            stream.Write(left);
            stream.Write(top);
            stream.Write(right);
            stream.Write(bottom);


            // The black-and-white flag is an int, 1 or 0.
            stream.Write(printer.OutInBlackWhite ? 1 : 0);


            int i = 0;
            // The line-weight table always holds 256 doubles. Slot 0 is zero, the print styles
            // follow, and the rest is zero-filled. This relies on at most 255 print styles.
            stream.Write(0.0);
            // For example, with three print styles, slot 0 is zero, slots 1 to 3 hold their
            // weights, i ends at 4, and the loop below writes 252 zeros to reach 256.
            i++;
            foreach (vdPrintStyle style in printer.PrintStyleTable)
            {
                stream.Write(style.LineWeight);
                i++;
            }
            for (; i < 256; i++)
            {
                stream.Write(0.0);
            }

            //printer window DOUBLE 4*8
            stream.Write(printer.PrintWindow.Min.x);
            stream.Write(printer.PrintWindow.Min.y);
            stream.Write(printer.PrintWindow.Max.x);
            stream.Write(printer.PrintWindow.Max.y);
            //print scale 2 ints (8)
            stream.Write(printer.PrintScale.Numerator);
            stream.Write(printer.PrintScale.Denumerator);
        }

        public static void Write(vdfWriter stream, vdLineTypes obj)
        {
            int no = 0;
            foreach (vdPrimary ent in obj)
            {
                if (ent.Deleted == true)
                    continue;
                ++no;
            }
            stream.Write(no);
            // segmentPadding and structsize are set by reference in the call below and stay the
            // same for every line type in this table.
            int segmentPadding = 0, structsize = 0;
            // Each line-type record carries a fixed reserved block: 30 segment slots of the padded
            // 174-byte segment struct, plus 4 + 1024 + 8 bytes, rounded by GetStructAddMemSize.
            // The first call also returns in segmentPadding the padding each segment needs after its shape
            // number.
            vdfReader.GetStructAddMemSize(vdfReader.GetStructAddMemSize(174, ref segmentPadding) * 30 + 4 + 1024 + 8, ref structsize);
            foreach (vdLineType fig in obj)
            {
                if (fig.Deleted == true)
                    continue;
                // The real segment count is written here, even though at most 30 segment slots are
                // filled below.
                stream.Write(fig.Segments.Count);
                // Name and comment are fixed 512-byte ANSI fields, followed by structsize zero
                // bytes for the reserved block.
                stream.WriteAnsiString(fig.Name, 512);
                stream.WriteAnsiString(fig.Comment, 512);
                for (int i = 0; i < structsize; i++)
                    stream.Write((byte)0);
                int count = 0;
                foreach (LineTypeSegment segm in fig.Segments)
                {
                    stream.Write((double)(segm.DashLen));
                    // Two zero bytes sit between the dash length and the flag.
                    stream.Write((byte)0);
                    stream.Write((byte)0);
                    stream.Write((short)segm.Flag);
                    stream.Write((short)segm.Shapenumber);
                    // Alignment padding inside the segment struct. Its byte count comes from the
                    // GetStructAddMemSize call above, so padded and empty slots stay the same
                    // size.
                    for (int i = 0; i < segmentPadding; i++)
                        stream.Write((byte)0);
                    stream.Write((double)segm.ShapeScale);
                    stream.Write((double)segm.ShapeRotation);
                    stream.Write((double)segm.ShapeOffsetX);
                    stream.Write((double)segm.ShapeOffsetY);
                    // The shape font file name and shape text are fixed 64-byte ANSI fields.
                    stream.WriteAnsiString(segm.shapefontfilename, 64);
                    stream.WriteAnsiString(segm.ShapeText, 64);
                    count++;
                    if (count == 30)
                        break;
                }
                // Every line type is written with exactly 30 segment slots. Segments past the 30th
                // are dropped by the break above, and unused slots are zero-filled with the same
                // layout, so every record has the same fixed size.
                for (; count < 30; count++)
                {
                    stream.Write((double)0);
                    stream.Write((byte)0);
                    stream.Write((byte)0);
                    stream.Write((short)0);
                    stream.Write((short)0);
                    for (int i = 0; i < segmentPadding; i++)
                        stream.Write((byte)0);
                    stream.Write((double)0);
                    stream.Write((double)0);
                    stream.Write((double)0);
                    stream.Write((double)0);
                    stream.WriteAnsiString("", 64);
                    stream.WriteAnsiString("", 64);
                }
                // The overall length is written after all 30 slots, closing the record.
                stream.Write((double)fig.Segments.OverAllLength);
            }
        }
        /// <summary>
        /// Maps the runtime type of PropValue to a stored type code. Doubles and points refine the
        /// code by TransformID and fall back to the plain real or point code for any other
        /// transform. A null value or any other type returns XD_NULL.
        /// </summary>
        internal static VdConstXPropType getXpropType(vdXProperty prop)
        {
            if (prop.PropValue is string)
                return VdConstXPropType.XD_STRING;
            // Booleans and all integer widths are stored as 4-byte integers.
            if (prop.PropValue is Int32 || prop.PropValue is Int16 || prop.PropValue is Int64 || prop.PropValue is bool)
                return VdConstXPropType.XD_INT;
            if (prop.PropValue is vdHandle)
                return VdConstXPropType.XD_OBJHANDLE;
            if (prop.PropValue is ByteArray)
                return VdConstXPropType.XD_BINDATA;
            if (prop.PropValue is double)
            {
                if (prop.TransformID == vdXProperty.TransformationType.Default)
                    return VdConstXPropType.XD_REAL;
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpaceDist)
                    return VdConstXPropType.XD_DIST;
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpaceScale)
                    return VdConstXPropType.XD_SCALE;
                return VdConstXPropType.XD_REAL;
            }
            if (prop.PropValue is gPoint)
            {
                if (prop.TransformID == vdXProperty.TransformationType.Default)
                    return VdConstXPropType.XD_POINT;
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpacePosition)
                    return VdConstXPropType.XD_WORLDPOS;
                else if (prop.TransformID == vdXProperty.TransformationType.WorldDirection)
                    return VdConstXPropType.XD_WORLDDIR;
                else if (prop.TransformID == vdXProperty.TransformationType.WorldSpaceDisplacement)
                    return VdConstXPropType.XD_WORLDDISP;
                return VdConstXPropType.XD_POINT;
            }
            return VdConstXPropType.XD_NULL;
        }

        /// <summary>
        /// Writes one extended property: the name's character count, the name as an ANSI field of
        /// that many bytes, the type code, then a ushort byte size and the value.
        /// </summary>
        public static void Write(vdfWriter stream, vdXProperty obj)
        {
            stream.Write(obj.Name.Length);
            stream.WriteAnsiString(obj.Name, obj.Name.Length);
            VdConstXPropType datatype = getXpropType(obj);
            // A null value type is recorded as an integer with value 0.
            stream.Write((int)(datatype == VdConstXPropType.XD_NULL ? VdConstXPropType.XD_INT : datatype));
            switch (datatype)
            {
                case VdConstXPropType.XD_REAL:
                case VdConstXPropType.XD_DIST:
                case VdConstXPropType.XD_SCALE:
                    // Each value begins with a ushort byte size: 8 for doubles, 4 for ints, 24 for
                    // points, or the byte count for strings, binary data and handles.
                    stream.Write((ushort)8);
                    stream.Write((double)obj.PropValue);
                    break;
                case VdConstXPropType.XD_INT:
                case VdConstXPropType.XD_LONG:
                    stream.Write((ushort)4);
                    // Booleans are written as 1 or 0.
                    if (obj.PropValue is bool)
                    {
                        if ((bool)obj.PropValue)
                            stream.Write(1);
                        else
                            stream.Write(0);
                    }
                    else
                        stream.Write(Int32.Parse(obj.PropValue.ToString()));
                    break;
                case VdConstXPropType.XD_STRING:
                    string str = obj.PropValue as string;
                    ByteArray array = stream.StringToANSIByteArray(str);
                    // String and binary lengths are 16-bit. Data longer than 65535 bytes has a
                    // truncated length prefix.
                    stream.Write((ushort)array.Count);
                    foreach (byte c in array)
                    {
                        stream.Write(c);
                    }
                    break;
                case VdConstXPropType.XD_BINDATA:
                    ByteArray charArray = obj.PropValue as ByteArray;
                    stream.Write((ushort)charArray.Count);
                    foreach (byte c in charArray)
                    {
                        stream.Write(c);
                    }
                    break;
                case VdConstXPropType.XD_OBJHANDLE:
                    // A handle value is stored as its string form in ANSI bytes, with the same
                    // 16-bit length prefix as strings.
                    vdHandle hnd = obj.PropValue as vdHandle;
                    str = hnd.ToStringValue();
                    array = stream.StringToANSIByteArray(str);
                    stream.Write((ushort)array.Count);
                    foreach (byte c in array)
                    {
                        stream.Write(c);
                    }
                    break;
                case VdConstXPropType.XD_POINT:
                case VdConstXPropType.XD_WORLDPOS:
                case VdConstXPropType.XD_WORLDDISP:
                case VdConstXPropType.XD_WORLDDIR:
                    // 24 bytes hold the three doubles of a point.
                    stream.Write((ushort)24);
                    stream.Write(obj.PropValue as gPoint);
                    break;
                case VdConstXPropType.XD_NULL:
                    stream.Write((ushort)4);
                    stream.Write(0);
                    break;
                default:
                    throw new Exception("Stream vdXproperty Writer error.");
            }
        }

        #region StreamWriter Figure's functions
        /// <summary>
        /// Writes the plain figure header, edge visibility as a short, then exactly four vertices,
        /// so VertexList must hold at least four points.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vd3DFace obj)
        {
            WriteFigure(stream, obj);
            stream.Write((short)(obj.EdgeVisibility));
            stream.Write(obj.VertexList[0]);
            stream.Write(obj.VertexList[1]);
            stream.Write(obj.VertexList[2]);
            stream.Write(obj.VertexList[3]);
        }
        /// <summary>
        /// The header repeats the WriteCurve order inline, with the real extrusion vector and
        /// thickness, before the text fields.
        /// </summary>
        public static void Write(vdfWriter stream, vdText text)
        {
            stream.Write((short)text.LineWeight);
            stream.Write(text.LineTypeScale);
            stream.Write(text.ExtrusionVector);
            stream.Write((short)(text.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(text.URL);
            stream.WriteUNICODEString(text.ToolTip);
            stream.WriteUNICODEString(text.Label);
            Write(stream, text.Handle);
            stream.Write(text.PenWidth);
            Write(stream, text.PenColor);
            Write(stream, text.LineType);
            stream.Write(text.Thickness);
            stream.WriteUNICODEString(text.Layer.Name);
            Write(stream, text.XProperties);

            stream.Write(text.InsertionPoint);
            stream.Write(text.Height);
            stream.Write(text.Rotation);
            stream.WriteUNICODEString(text.TextString);
            // A text with no style is written with the document's standard style name.
            stream.WriteUNICODEString(text.Style == null? stream.Document.TextStyles.Standard.Name : text.Style.Name);
            // Horizontal and vertical justification and the flag are shorts, followed by the width
            // factor and the alignment point.
            stream.Write((short)text.HorJustify);
            stream.Write((short)text.VerJustify);
            stream.Write((short)text.Flag);
            stream.Write(text.WidthFactor);
            stream.Write(text.AlignmentPoint);
        }
        public static void Write(vdfWriter stream, vdAttrib obj)
        {
            // The cast to vdText selects the text overload at compile time, so this call writes
            // the text fields instead of recursing into this method.
            Write(stream, obj as vdText);
            // The invisible mode is an int, 1 or 0, followed by the tag string.
            stream.Write(((obj.InVisibleMode == true) ? 1 : 0));
            stream.WriteUNICODEString(obj.TagString);
            // Attributes have no prompt, so an empty string keeps the attribute-definition layout.
            stream.WriteUNICODEString("");
            stream.WriteUNICODEString(obj.ValueString);
        }
        public static void Write(vdfWriter stream, vdAttribDef obj)
        {
            // Attribute definitions share the text record and then add mode, tag, prompt and
            // value.
            Write(stream, obj as vdText);
            stream.Write(((obj.InVisibleMode == true) ? 1 : 0));
            stream.WriteUNICODEString(obj.TagString);
            stream.WriteUNICODEString(obj.PromptString);
            stream.WriteUNICODEString(obj.ValueString);
        }
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdArc obj)
        {

            // A solid-fill transparency other than 255 cannot be stored in the hatch record. It is
            // added as an extended property before the XProperties are written, and it persists on
            // the object.
            if (obj.HatchProperties != null && obj.HatchProperties.Solid2dTransparency != 255)
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");
                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }

            // The transparency property is set before WriteCurve so that it is included in the
            // XProperties written by the header.
            WriteCurve(stream, obj);
            stream.Write(obj.Center);
            stream.Write(obj.Radius);
            stream.Write(obj.StartAngle);
            stream.Write(obj.EndAngle);
            // The hatch record follows the geometry. A null HatchProperties still writes a default
            // record.
            Write(stream, obj.HatchProperties);
        }
        /// <summary>
        /// Uses the same transparency step as the arc writer, then writes center, radius and the
        /// hatch record.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdCircle obj)
        {

            if (obj.HatchProperties != null && obj.HatchProperties.Solid2dTransparency != 255)
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");
                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }

            WriteCurve(stream, obj);
            stream.Write(obj.Center);
            stream.Write(obj.Radius);
            Write(stream, obj.HatchProperties);
        }
        /// <summary>
        /// Uses the same transparency step, then center, major axis angle and length, minor length,
        /// start and end angles, and the hatch record.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdEllipse obj)
        {

            if (obj.HatchProperties != null && obj.HatchProperties.Solid2dTransparency != 255)
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");
                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }
            WriteCurve(stream, obj);
            stream.Write(obj.Center);
            stream.Write(obj.MajorAngle);
            stream.Write(obj.MajorLength);
            stream.Write(obj.MinorLength);
            stream.Write(obj.StartAngle);
            stream.Write(obj.EndAngle);
            Write(stream, obj.HatchProperties);
        }

        /// <summary>
        /// Inline header with the real extrusion vector and a zero thickness, followed by
        /// placement, size, hatch record and image definition fields.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdImage obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write(obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)(obj.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write(obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)0);
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);

            stream.Write(obj.InsertionPoint);
            stream.Write(obj.Rotation);
            stream.Write(obj.Width);
            stream.Write(obj.Height);
            Write(stream, obj.HatchProperties);
            // The image definition file name is written with plain Write rather than
            // WriteUNICODEString.
            stream.Write(obj.ImageDefinition.FileName);
            // The display mode is a short, followed by the image scale and the definition's width
            // and height converted to double.
            stream.Write((short)obj.Display);
            stream.Write(obj.ImageScale);
            stream.Write((double)obj.ImageDefinition.Width);
            stream.Write((double)obj.ImageDefinition.Height);
            stream.Write(obj.ClipBoundary);
        }
        /// <summary>
        /// The curve header is followed by the two endpoints.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdLine obj)
        {
            WriteCurve(stream, obj);
            stream.Write(obj.StartPoint);
            stream.Write(obj.EndPoint);
        }


        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdPolyline obj)
        {
            if (obj.HatchProperties != null && obj.HatchProperties.Solid2dTransparency != 255)
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");
                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }

            WriteCurve(stream, obj);

            // The spline flag is an int and the polyline flag is a short.
            stream.Write((int)obj.SPlineFlag);
            stream.Write((short)obj.Flag);

            vdHatchProperties hatch = obj.HatchProperties;
            if (hatch == null)
                hatch = new vdHatchProperties();
            // This uses the same bit 64 rule as the hatch writer. For example, a mode of 3 without
            // boundary writes 67.
            int hFlag = (int)hatch.FillMode;
            if (!hatch.DrawBoundary)
                hFlag += 64;
            stream.Write((short)hFlag);
            Write(stream, hatch.FillColor);
            Write(stream, hatch.FillBkColor);
            if (hatch.FillMode == VdConstFill.VdFillModeHatchBlock && hatch.HatchBlock != null)
                stream.WriteUNICODEString(hatch.HatchBlock.Name);
            else if (hatch.FillMode == VdConstFill.VdFillModeImage && hatch.HatchImage != null)
                stream.WriteUNICODEString(hatch.HatchImage.FileName);
            else if (hatch.HatchPattern != null)
                stream.WriteUNICODEString(hatch.HatchPattern.Name);
            else
                stream.WriteUNICODEString("");

            stream.Write(hatch.HatchScale);
            // Polyline vertices sit between the hatch scale and the hatch angle. Polyline writes
            // its hatch fields inline because of this order.
            stream.Write(obj.VertexList);
            stream.Write(hatch.HatchAngle);
            // The pattern data closes the record, just as in the hatch writer.
            Write(stream, hatch.HatchPattern);
        }
        /// <summary>
        /// Uses the same transparency step, then insertion point, rotation, width, height and the
        /// hatch record.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdRect obj)
        {

            if (obj.HatchProperties != null && obj.HatchProperties.Solid2dTransparency != 255)
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");
                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }

            WriteCurve(stream, obj);
            stream.Write(obj.InsertionPoint);
            stream.Write(obj.Rotation);
            stream.Write(obj.Width);
            stream.Write(obj.Height);
            Write(stream, obj.HatchProperties);
        }

        /// <summary>
        /// The header is written inline with real extrusion and thickness, then each boundary as
        /// sampled world points, then the hatch record.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdPolyhatch obj)
        {

            if (obj.HatchProperties != null && obj.HatchProperties.Solid2dTransparency != 255)
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");
                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }


            stream.Write((short)obj.LineWeight);
            stream.Write(obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)(obj.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write(obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write(obj.Thickness);
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);
            // Each boundary curve is sampled with 64 segments, mapped by its own ECS and then the
            // hatch ECS, and written as world points with zero bulge. Arcs become flat polygons.
            // The point count is a short.
            Matrix ecsMatrix = obj.ECSMatrix;
            //model space points
            stream.Write(obj.PolyCurves.Count);
            foreach (vdCurves curves in obj.PolyCurves)
            {
                // The sampled points of every curve in one boundary are merged into a single list.
                gPoints pnts = new MiviTro.Geometry.gPoints();
                foreach (vdCurve crv in curves)
                {
                    gPoints samples = new gPoints();
                    samples.AddRange(crv.GetSamplePoints(64, 0));
                    crv.ECSMatrix.Transform(samples);
                    ecsMatrix.Transform(samples);
                    pnts.AddRange(samples);
                }
                stream.Write((short)pnts.Count);//no of points

                foreach (gPoint point in pnts)
                {
                    stream.Write(point);
                    stream.Write((double)0);//bulge
                }
                stream.Write(1);
            }
            Write(stream, obj.HatchProperties);
        }

        /// <summary>
        /// Inline header with a zero thickness, then the block name, placement, scales, array
        /// layout and attributes. Block must be set, since its name is read.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdInsert obj)
        {

            stream.Write((short)obj.LineWeight);
            stream.Write(obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)(obj.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write(obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)0);
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);

            stream.WriteUNICODEString(obj.Block.Name);
            stream.Write(obj.InsertionPoint);
            stream.Write(obj.Rotation);
            stream.Write(obj.Xscale);
            stream.Write(obj.Yscale);
            stream.Write(obj.Zscale);
            // Rows and columns are shorts, while their distances are doubles.
            stream.Write((short)obj.Rows);
            stream.Write((short)obj.Columns);
            stream.Write(obj.RowDist);
            stream.Write(obj.ColumnDist);
            // Attributes are written through the attribute collection writer, each with its tag.
            Write(stream, obj.Attributes);
        }
        /// <summary>
        /// Stores a light as a 32-byte ANSI name, an enable byte, then four-double arrays and
        /// constants. Attenuations are written as zero and the exponent as one.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdLight obj)
        {
            stream.WriteAnsiString(obj.Name, 32);
            stream.Write((byte)(obj.Enable == true ? 1 : 0));
            DoubleArray parray = new DoubleArray(4);
            DoubleArray amb = new DoubleArray(4);
            DoubleArray spec = new DoubleArray(4);
            Vector spotDirection = new Vector();
            double atten1 = 0, angle = 0, exponent = 1, atten0 = 0, atten2 = 0;
            spec[3] = amb[3] = 1;
            // For example, an intensity of 128 gives ambient components of 128/255, about 0.502.
            // The specular components are then overwritten by the light color, so a red light
            // gives 1, 0, 0, 1.
            spec[0] = spec[1] = spec[2] = amb[0] = amb[1] = amb[2] = ((double)obj.IntensityValue) / 255;
            System.Drawing.Color col = obj.color;
            spec[0] = ((double)(col.R)) / 255;
            spec[1] = ((double)(col.G)) / 255;
            spec[2] = ((double)(col.B)) / 255;
            spec[3] = 1;
            // Directional lights store the direction with a last component of 0. Positional and
            // spot lights store the position with 1. Positional lights use angle 180, and spot
            // lights use SpotAngle and their own direction.
            if (obj.TypeOfLight == MiviTro.Professional.vdFigures.LightType.Directional)
            {
                parray[0] = obj.Direction.x;
                parray[1] = obj.Direction.y;
                parray[2] = obj.Direction.z;
                parray[3] = 0;
            }
            else if (obj.TypeOfLight == MiviTro.Professional.vdFigures.LightType.Positional)
            {
                parray[0] = obj.Position.x;
                parray[1] = obj.Position.y;
                parray[2] = obj.Position.z;
                parray[3] = 1;
                angle = 180;
            }
            else//spot
            {
                parray[0] = obj.Position.x;
                parray[1] = obj.Position.y;
                parray[2] = obj.Position.z;
                parray[3] = 1;
                angle = obj.SpotAngle;
                spotDirection = new Vector(obj.Direction);
            }

            // The specular array is written into both of the next two four-double slots.
            stream.Write(parray, 4);
            stream.Write(amb, 4);
            stream.Write(spec, 4);
            stream.Write(spec, 4);
            stream.Write(spotDirection);
            stream.Write(atten1);
            stream.Write(angle);
            stream.Write(exponent);
            stream.Write(atten0);
            stream.Write(atten2);
        }

        /// <summary>
        /// Inline header with a zero thickness, followed only by the insertion point.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdPoint obj)
        {

            stream.Write((short)obj.LineWeight);
            stream.Write(obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)(obj.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write(obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)0);
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);

            stream.Write(obj.InsertionPoint);
        }
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdPolyface obj)
        {
            // The plain figure header, then the vertex list, then the adjusted face list.
            WriteFigure(stream, obj);
            stream.Write(obj.VertexList);
            // The adjustment is made on a new Int32Array filled from FaceList rather than on
            // FaceList itself.
            Int32Array array = new Int32Array();
            array.AddRange(obj.FaceList);
            // Each face takes five ints, and the fifth is the color. -1 becomes 256, and any other
            // value is raised by one.
            for (int i = 4; i < array.Count; i += 5)
            {
                if (array[i] == -1)
                    array[i] = 256;
                else
                    ++array[i];
            }
            // For example, a face color of -1 is written as 256, and a face color of 5 as 6.
            stream.Write(array);
        }

        /// <summary>
        /// Writes a viewport with the plain figure header, then its frame, render settings, view,
        /// rotations, clip handle, frozen layers, section clips and background color.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdViewport obj)
        {
            WriteFigure(stream, obj);
            stream.Write(obj.Center);
            stream.Write(obj.Width);
            stream.Write(obj.Height);

            // This uses the same render mode codes as the layout writer, with 2 kept for any
            // unlisted mode.
            int renderMode = 2;
            vdRender.Mode mode = obj.RenderMode;
            switch (mode)
            {
                case vdRender.Mode.Wire2d:
                    renderMode = 2;
                    break;
                case vdRender.Mode.Wire3d:
                    renderMode = 8;
                    break;
                case vdRender.Mode.Hide:
                    renderMode = 16;
                    break;
                case vdRender.Mode.Shade:
                    renderMode = 32;
                    break;
                case vdRender.Mode.ShadeOn:
                    renderMode = 40;
                    break;
                case vdRender.Mode.Render:
                case vdRender.Mode.RenderOn:
                    renderMode = 64;
                    break;
            }
            stream.Write(renderMode);
            stream.Write(obj.ShowHidenEdges ? 1 : 0);

            stream.Write(obj.ViewCenter);
            stream.Write(obj.ViewSize);

            double pitch = 0;
            double yaw = 0;
            double roll = 0;
            // As in the layout writer, rotations are taken from the inverse of the world-to-view
            // matrix and written as roll, pitch, yaw.
            Matrix viewMatrix = obj.World2ViewMatrix;

            Matrix invMat = viewMatrix.GetInvertion();
            gPoint offset = invMat.Offset;
            stream.Write(offset);

            MatrixProperties.getRotations(invMat, out pitch, out yaw, out roll);

            stream.Write(roll);
            stream.Write(pitch);
            stream.Write(yaw);


            // A viewport with no clip object writes an empty handle.
            Write(stream, obj.ClipObj != null ? obj.ClipObj.Handle : new vdHandle());

            // The frozen layer names are written as an int count followed by one UNICODE string
            // each.
            stream.Write(obj.FrozenLayerList.Count);
            foreach (string layername in obj.FrozenLayerList)
            {
                stream.WriteUNICODEString(layername);
            }

            Write(stream, obj.Sections);
            // An empty background is written as a ByLayer color, just as in the layout writer.
            vdColor color = new vdColor();
            if (MiviTro.Render.vdRender.IsColorEmpty(obj.BkColorEx))
            {
                color.ByLayer = true;
            }
            else
            {
                color.FromSystemColor(obj.BkColorEx);
            }
            Write(stream, color);
            }

        /// <summary>
        /// Inline header with a zero thickness, then flags, geometry, text and style name, followed
        /// by a fixed-layout block of style overrides.
        /// </summary>
        public static void Write(vdfWriter stream, MiviTro.Professional.vdFigures.vdDimension obj)
        {

            stream.Write((short)obj.LineWeight);
            stream.Write(obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)(obj.visibility == vdFigure.VisibilityEnum.Visible ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write(obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)0);
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);


            // Bit 128 of the dimension flag marks a user-moved text position.
            int intFlag = (int)obj.dimType;
            if (!obj.UsingDefaultTextPosition)
                intFlag |= 128;

            // For example, a dimType of 1 with a moved text position writes 1 | 128 = 129.
            stream.Write(intFlag);
            stream.Write(obj.Rotation);

            stream.Write(obj.DefPoint1);
            stream.Write(obj.DefPoint2);
            stream.Write(obj.DefPoint3);
            stream.Write(obj.DefPoint4);
            stream.Write(obj.TextPosition);
            stream.Write(obj.LinePosition);

            stream.WriteUNICODEString(obj.dimText);
            // Style.Name is read without a null check, so every dimension written here needs a
            // style.
            stream.WriteUNICODEString(obj.Style.Name);


            stream.Write(obj.DimOverwriteValue);

            // The zero-byte runs keep the fixed field offsets of the dimension style block. They
            // must stay in place whenever fields are changed.
            stream.WriteZeroBytes(4);
            stream.Write(obj.ScaleFactor);
            stream.Write(obj.ArrowSize);
            stream.Write(obj.TextHeight);
            stream.Write(obj.TextDist);

            stream.Write((short)0);
            stream.Write((short)obj.TextVerJust);
            stream.Write((short)obj.TextHorRotation);
            // Colors in this block are stored as OldColorIndex, unlike the dimension style writer,
            // which writes ToInt32.
            stream.Write(obj.TextColor.OldColorIndex);
            stream.Write(obj.ExtLineColor.OldColorIndex);
            stream.WriteZeroBytes(6);
            stream.Write((double)obj.ExtLineDist1);
            stream.Write((double)obj.ExtLineDist2);
            stream.Write((short)((obj.ExtLineVisible == true) ? 1 : 0));
            stream.Write(obj.DecimalPrecision);
            stream.WriteZeroBytes(4);
            stream.Write(obj.LinearScaleFactor);
            stream.Write((short)((obj.LineIsInvisible == true) ? 1 : 0));
            stream.Write((short)obj.DimLunit);
            stream.Write((short)obj.DimAunit);
            stream.Write(obj.DimAdec);
            // The tolerance flag is one byte, followed by seven zero bytes of padding.
            stream.Write((byte)((obj.DimTol == true) ? 1 : 0));
            stream.WriteZeroBytes(7);
            stream.Write(obj.DimTp);

            // The arrow block name is a fixed 512-byte ANSI field, and the post string is 255
            // bytes plus one zero byte.
            stream.WriteAnsiString((obj.ArrowBlock != null) ? obj.ArrowBlock.Name : "", 512);
            // DimZin and DimaZin are written as ints after the arrow block name, then DimTm and
            // the dimension line color.
            stream.Write((int)obj.DimZin);
            stream.Write((int)obj.DimaZin);
            stream.Write(obj.DimTm);
            stream.Write(obj.DimLineColor.OldColorIndex);
            stream.WriteZeroBytes(6);
            stream.WriteAnsiString(obj.PostString, 255);
            stream.WriteZeroBytes(1);
        }

        #endregion figure writer functions
    }
    #endregion klass
}
