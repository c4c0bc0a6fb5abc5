/*
 * Serializes a whole drawing document into the binary stream of a vdfWriter. The top-level Write
 * walks the document in a fixed order: an optional file header, the code page, the palette,
 * images, drawing settings, symbol tables, blocks, the model, lights and layouts. Each part goes
 * to a static Write overload chosen by argument type. Collection overloads first count the
 * non-deleted items, write that count, then write each remaining item, often after an integer
 * object code. Entity lists are first flattened by exploding figures that have no object code.
 * Several writers store printer or fill-transparency values into a figure's extended properties
 * before writing them, so saving also changes the document.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using MiviTro.Render;
using MiviTro.Geometry;
using MiviTro.DrawElements;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdDocument;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdHelpers;
using MiviTro.Professional.vdInterfaces;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;


namespace OpenVDF
{
    /// <summary>
    /// Stateless collection of static writers; the only state that flows between them is the
    /// vdfWriter, which carries the document, the text encoding and the dimension-explode option.
    /// </summary>
    public class StreamWriter
    {
        /// <summary>
        /// Packs a color into a 32-bit value with red in the low byte, green in bits 8 to 15 and
        /// blue in bits 16 to 23; alpha is dropped. For R=0x12, G=0x34, B=0x56 the result is
        /// 0x00563412.
        /// </summary>
        static uint RGBFromSystem (Color color)
        {
            return (uint)color.R | ((uint)color.G << 8) | ((uint)color.B << 16);
        }


        #region Basic vdrawdocument streaming
        /// <summary>
        /// Writes the whole document and returns true on success. Any exception is reported through
        /// the document's generic error event and turns into false. Field order is the file layout,
        /// so inserting, removing or reordering any write shifts every later value for a reader. A
        /// memory stream skips the header block and starts directly at the second code/version/name
        /// triple.
        /// </summary>
        public static bool Write(vdfWriter stream, vdDocument ObjectToSave, bool ismemorystream)
        {
            // Set just before the progress meter is started, so the meter is stopped only after it
            // was started.
            bool CheckName = false;
            try
            {
                // Must be assigned first: later overloads read stream.Document, for example to
                // tick the progress meter or to resolve line types and the standard text style.
                stream.Document = ObjectToSave;
                if (!ismemorystream)
                {
                    /* saving header stream*/
                    stream.Write((int)5); //object code
                    stream.Write((int)1); //object version
                    // Format-name marker that follows the object code and version at the very
                    // start of a file stream.
                    stream.WriteUNICODEString("VectroDrawFormat");
                    //Save Preview
                    if (ObjectToSave.FileProperties.SaveImagePreview)
                    {
                        // The preview is written as a length followed by that many bytes. The
                        // length is the 32-bit value read at byte offset 2 of the preview bytes,
                        // and it is read only when there are more than 6 bytes; otherwise it stays
                        // 0 and no bytes follow.
                        ByteArray PreviewStream = ObjectToSave.FileProperties.GetPreviewBitmapBytes();
                        uint PreviewSize = 0;
                        if (PreviewStream.Count > 6)
                            PreviewSize = PreviewStream.ReadInt32(2);
                        stream.Write((uint)PreviewSize);
                        stream.Write(PreviewStream, (int)PreviewSize);
                    }
                    else
                        stream.Write(new ByteArray());


                    stream.Write((uint)0); // for compatibility reasons (PDF underlay)
                    // Refreshes the document's save timestamp as a side effect of writing the
                    // header.
                    ObjectToSave.FileProperties.OnSaveUpdateTime();
                    stream.Write((uint)0); //Secitons

                    stream.Write(0); //CRC cheksum section

                    // Each custom property contributes two byte arrays, name and value, so the
                    // count is doubled. Three properties give a count of 6.
                    stream.Write((int)(ObjectToSave.FileProperties.CustomProperties.Count * 2));
                    foreach (string custProp in ObjectToSave.FileProperties.CustomProperties)
                    {
                        // A property is expected in name=value form. "Author=X" splits into two
                        // parts; "abc" or "a=b=c" do not, and then two empty arrays are written so
                        // that the doubled count still matches the data.
                        string[] CPProp = custProp.Split('=');
                        if ((CPProp == null) || (CPProp.Length != 2))
                        {
                            stream.Write(new ByteArray());
                            stream.Write(new ByteArray());
                        }
                        else
                        {
                            ByteArray ba = stream.StringToANSIByteArray(CPProp[0]);
                            stream.Write(ba);
                            ba = stream.StringToANSIByteArray(CPProp[1]);
                            stream.Write(ba);
                        }
                    }
                }
                // Start of the document body; a memory stream starts here.
                stream.Write((int)5); //object code
                stream.Write((int)1); //object version
                stream.WriteUNICODEString("SerialNo");

                short CodePage = (short)ObjectToSave.FileProperties.DefaultDrawingCodePage;

                stream.Write((short)CodePage);
                // Switches the writer to the drawing's code page right after recording it, so
                // every later string in the stream follows the switch.
                stream.SetEncoding((short)CodePage);
                /* saving Palette*/
                int Order = 0;

                // Two order values are written, both fixed at 0.
                stream.Write((int)Order);// write order
                Order = 0;
                // for compatibility reasons.
                stream.Write((int)Order);
                int count = ObjectToSave.Palette.Count;
                stream.Write((int)count);
                string Texture = "";
                // One record per palette entry: material scale, texture file name and alpha as a
                // fraction.
                for (int i = 0; i < count; i++)
                {
                    // Scale defaults to 1 when the entry has no material matrix.
                    double sx = 1;
                    if (ObjectToSave.Palette[i].MaterialMatrix != null)
                        sx = ObjectToSave.Palette[i].GetMaterialScale();
                    stream.Write((double)sx);
                    // Reset on each pass so an entry without a material image writes an empty name
                    // rather than the previous entry's name.
                    Texture = "";
                    if (ObjectToSave.Palette[i].MaterialImage != null)
                    {
                        Texture = ObjectToSave.Palette[i].MaterialImage.FileName;
                    }
                    stream.WriteUNICODEString(Texture);// texture name
                    // Alpha is stored as a fraction of 255, so 255 becomes 1.0 and 128 becomes
                    // about 0.502.
                    stream.Write((double)(ObjectToSave.Palette[i].AlphaBlending / 255d)); // for compatibility reasons
                }

                // After the per-entry material records comes the color table itself: the
                // background color and 255 color values.
                Write(stream, ObjectToSave.Palette);
                Write(stream, ObjectToSave.Images);

                stream.Write((short)ObjectToSave.LineWeight);

                stream.Write((short)(ObjectToSave.LineWeightDisplay ? 1 : 0));

                stream.Write((double)ObjectToSave.AngBase); //ANGBASE

                stream.Write((short)ObjectToSave.Angdir); // ANGDIR

                stream.Write((short)ObjectToSave.aunits.UType);
                stream.Write(ObjectToSave.aunits.Precision);

                stream.Write((short)ObjectToSave.lunits.UType); // LUNITS
                stream.Write(ObjectToSave.lunits.Precision);

                // The same handle bytes are written again at the very end of the stream.
                vdHandle tmpHandle = new vdHandle(ObjectToSave.HandleCurrent);
                stream.Write(tmpHandle.ToByteArray()); // HANDLECURRENT

                stream.Write(ObjectToSave.PointStyleMode); // POINTSTYLE

                stream.Write((double)ObjectToSave.PointStyleSize); // POINTSIZE

                stream.Write(ObjectToSave.BasePoint); // INSBASE

                // Fixed zero values that keep the positions of the following fields; they carry no
                // document data.
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((double)0);
                stream.Write((int)0);
                stream.Write(new gPoint());

                stream.Write((int)0);
                stream.Write(new gPoint());
                stream.Write(new gPoint());
                /* Layout*/
                stream.Write((int)((ObjectToSave.ActiveLayOut.GridMode) ? 1 : 0));
                stream.Write((double)ObjectToSave.ActiveLayOut.GridSpaceX);
                stream.Write((double)ObjectToSave.ActiveLayOut.GridSpaceY);

                stream.Write((int)((ObjectToSave.ActiveLayOut.SnapMode) ? 1 : 0));

                stream.Write((double)ObjectToSave.ActiveLayOut.SnapSpaceX);
                stream.Write((double)ObjectToSave.ActiveLayOut.SnapSpaceY);

                stream.Write((double)ObjectToSave.ActiveLayOut.SnapAngle);
                stream.Write((short)ObjectToSave.ActiveLayOut.SnapStyle);
                stream.Write((short)ObjectToSave.ActiveLayOut.SnapIso);
                stream.Write((double)ObjectToSave.ActiveLayOut.SnapBase.x);
                stream.Write((double)ObjectToSave.ActiveLayOut.SnapBase.y);
                stream.Write((double)ObjectToSave.Limits.Min.x);
                stream.Write((double)ObjectToSave.Limits.Min.y);

                stream.Write((double)ObjectToSave.Limits.Max.x);
                stream.Write((double)ObjectToSave.Limits.Max.y);

                stream.Write((int)(ObjectToSave.OrthoMode ? 1 : 0));

                stream.Write((double)ObjectToSave.LineTypeScale);
                // Active pen color and line type use the shared color and line-type encoders; the
                // active layer, text style and dimension style are written by name.
                Write(stream, ObjectToSave.ActivePenColor);

                Write(stream, ObjectToSave.ActiveLineType);

                stream.WriteUNICODEString(ObjectToSave.ActiveLayer.Name);

                stream.WriteUNICODEString(ObjectToSave.ActiveTextStyle.Name);

                stream.WriteUNICODEString(ObjectToSave.ActiveDimStyle.Name);
                // Starts the progress meter with the primary count as its total; each handle
                // written through Write(vdHandle) advances it by one.
                ObjectToSave.MeterProgress.start("Exporting Drawing", ObjectToSave.PrimaryCount);
                CheckName = true;
                stream.Write((int)ObjectToSave.PrimaryCount);

                stream.Write(new gPoint());

                stream.Write(new gPoint());

                // Hatch patterns and line types come before layers and the other tables that refer
                // to them.
                Write(stream, ObjectToSave.HatchPatterns);

                Write(stream, ObjectToSave.LineTypes);

                // A summary of the block table (name, handle, xref flag and path) is written here,
                // ahead of layers and styles; the full block records follow after the dimension
                // styles.
                stream.Write((int)ObjectToSave.Blocks.Count);
                foreach (vdBlock block in ObjectToSave.Blocks)
                {
                    stream.WriteUNICODEString(block.Name);
                    stream.WriteUNICODEString(block.Handle.ToStringValue());
                    stream.Write((int)(block.IsXref ? 1 : 0));
                    stream.WriteUNICODEString(block.ExternalReferencePath);
                }

                Write(stream, ObjectToSave.Layers);

                Write(stream, ObjectToSave.TextStyles);

                Write(stream, ObjectToSave.DimStyles);

                // Full block records, each with its entities unless it is an external reference.
                Write(stream, ObjectToSave.Blocks);

                // The model layout, the lights and all layouts, followed by the name of the active
                // layout.
                Write(stream, ObjectToSave.Model);
                Write(stream, ObjectToSave.Lights);
                Write(stream, ObjectToSave.LayOuts);
                stream.WriteUNICODEString(ObjectToSave.ActiveLayOut.Name);
                // Repeats the handle bytes written earlier in the settings block, closing the
                // stream.
                stream.Write(tmpHandle.ToByteArray());
                if (CheckName)
                    ObjectToSave.MeterProgress.stop();
                return true;
            }
            catch (Exception ex)
            {
                ObjectToSave.RaiseGenericError("vdDocument.Save", ex.Message);

                return false;
            }
        }
        /// <summary>
        /// Writes a handle as its string value. It is also the hook that advances the document's
        /// progress meter, so each handle written ticks the meter once.
        /// </summary>
        public static void Write(vdfWriter stream, vdHandle obj)
        {
            stream.Document.MeterProgress.Progress();
            stream.WriteUNICODEString(obj.ToStringValue());
        }
        /// <summary>
        /// Common header used by figures without their own extrusion or thickness: a zero vector
        /// stands in for the extrusion and 0 for the thickness. The layout matches WriteCurve field
        /// for field.
        /// </summary>
        public static void WriteFigure(vdfWriter stream, vdFigure obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(new Vector());
            // Visibility is reduced to two codes: 1 when visible and 2 for any other state.
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            // Thickness slot, always 0 for plain figures.
            stream.Write((double)(0));
            stream.WriteUNICODEString(obj.Layer.Name);
            // Extended properties come last in the header, so a value stored into them must be set
            // before this header is written.
            Write(stream, obj.XProperties);
        }
        /// <summary>
        /// Common header for curves. It is identical in layout to WriteFigure, but with the curve's
        /// real extrusion vector and thickness.
        /// </summary>
        public static void WriteCurve(vdfWriter stream, vdCurve obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)(obj.Thickness));
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);
        }
        /// <summary>
        /// A color is stored as the single 32-bit integer returned by vdColor.ToInt32.
        /// </summary>
        public static void Write(vdfWriter stream, vdColor obj)
        {
            stream.Write((int)obj.ToInt32());
        }
        /// <summary>
        /// Writes a pattern's line definitions. A null pattern still writes a short 0 and an int 0,
        /// so a reader always finds the count and size fields.
        /// </summary>
        public static void Write(vdfWriter stream, vdHatchPattern obj)
        {
            if (obj == null)
            {
                stream.Write((short)0);
                stream.Write((int)0);
                return;
            }
            stream.Write((short)(obj.PatternLines.Count));
            // Byte size of the line data that follows. Each line takes 40 bytes for five doubles,
            // 2 for its dash count and 8 per dash. Two lines with 2 and 4 dashes give
            // (42+16)+(42+32) = 132.
            int PatternSize = 0;
            foreach (grPatternLine patLine in obj.PatternLines)
            {
                PatternSize += 40;
                PatternSize += 2;
                PatternSize += patLine.Dashes.Count * 8;
            }
            stream.Write((int)PatternSize); //Extra Size for future
            foreach (grPatternLine patLine in obj.PatternLines)
            {
                stream.Write((double)patLine.Angle);
                stream.Write((double)patLine.Origin.x);
                stream.Write((double)patLine.Origin.y);
                stream.Write((double)patLine.Offset.x);
                stream.Write((double)patLine.Offset.y);
                stream.Write((short)(patLine.Dashes.Count));
                foreach (double dash in patLine.Dashes)
                {
                    stream.Write((double)dash);
                }
            }
        }
        /// <summary>
        /// Only non-deleted patterns are counted and written; each one is written as a 32-byte ANSI
        /// name followed by its line data.
        /// </summary>
        public static void Write(vdfWriter stream, vdHatchPatterns obj)
        {
            int count = 0;
            // Counting in a separate pass lets the count be written before the items without
            // building a filtered list; both passes use the same Deleted test, so count and items
            // agree.
            foreach (vdHatchPattern tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdHatchPattern tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.WriteAnsiString(tmp.Name, 32);
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Writes non-deleted image definitions with a leading count and no object code.
        /// </summary>
        public static void Write(vdfWriter stream, vdImages obj)
        {
            int count = 0;
            foreach (vdImageDef tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdImageDef tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Writes fill settings. A null argument is replaced by a default instance, so the same
        /// fields are always present.
        /// </summary>
        public static void Write(vdfWriter stream, vdHatchProperties obj)
        {
            vdHatchProperties tmpProp = obj;
            if (tmpProp == null)
                tmpProp = new vdHatchProperties();
            // The fill mode code gets 64 added when the boundary is hidden; a mode value of 3 with
            // a hidden boundary is written as 67.
            short t = (short)tmpProp.FillMode;
            //the flag is set only when the boundary is hidden
            if (!tmpProp.DrawBoundary)
                t += 64;

            stream.Write((short)t);
            Write(stream, tmpProp.FillColor);
            Write(stream, tmpProp.FillBkColor);
            // One reference name is written, chosen in this order: the hatch block name for block
            // fill, the image file name for image fill, otherwise the pattern name, otherwise an
            // empty string.
            if ((tmpProp.FillMode == VdConstFill.VdFillModeHatchBlock) && (tmpProp.HatchBlock != null))
                stream.WriteUNICODEString(tmpProp.HatchBlock.Name);
            else if ((tmpProp.FillMode == VdConstFill.VdFillModeImage) && (tmpProp.HatchImage != null))
                stream.WriteUNICODEString(tmpProp.HatchImage.FileName);
            else if (tmpProp.HatchPattern != null)
                stream.WriteUNICODEString(tmpProp.HatchPattern.Name);
            else
                stream.WriteUNICODEString("");
            stream.Write((double)tmpProp.HatchScale);

            stream.Write((double)tmpProp.HatchAngle);
            // The full pattern definition follows the name; a null pattern writes only the empty
            // count and size.
            Write(stream, tmpProp.HatchPattern);
        }
        /// <summary>
        /// Writes the background color packed as RGB, then 255 stored color values taken from
        /// indices 0 to 254.
        /// </summary>
        public static void Write(vdfWriter stream, vdPalette obj)
        {
            stream.Write((uint)RGBFromSystem(obj.Background)); // background color for the drawing area
            for (int i = 0; i < 255; i++)
            {
                stream.Write((uint)obj[i].TrueColor);
            }
        }
        /// <summary>
        /// One section clip: name, enable flag as 0 or 1, origin point and direction.
        /// </summary>
        public static void Write(vdfWriter stream, vdSectionClip obj)
        {
            stream.WriteUNICODEString(obj.Name);
            stream.Write((int)(obj.Enable ? 1 : 0));
            stream.Write(obj.OriginPoint);
            stream.Write(obj.Direction);
        }
        /// <summary>
        /// Writes one block definition. The attribute flag is 1 when the block holds any
        /// vdAttribDef. Entities are written only for a block that is not an external reference, so
        /// an xref record ends after its path.
        /// </summary>
        public static void Write(vdfWriter stream, vdBlock obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            Write(stream, obj.XProperties);
            stream.WriteUNICODEString(obj.Name);
            stream.Write(obj.Origin);
            bool hasAttributes = obj.Contains(typeof(vdAttribDef));
            stream.Write((int)(hasAttributes ? 1 : 0));
            stream.Write((int)(obj.IsXref ? 1 : 0));
            stream.WriteUNICODEString(obj.ExternalReferencePath);
            if (!obj.IsXref)
                Write(stream, obj.Entities);
        }
        /// <summary>
        /// Writes an image definition: file name, the constant 100, a transparency color and the
        /// image bytes.
        /// </summary>
        public static void Write(vdfWriter stream, vdImageDef obj)
        {
            stream.WriteUNICODEString(obj.FileName);
            stream.Write((int)(100));
            // An empty transparency color is written as -1; any other color is packed with
            // RGBFromSystem.
            if (obj.Transparency == Color.Empty)
                stream.Write(-1);
            else
                stream.Write(RGBFromSystem(obj.Transparency));
            ByteArray bmpPreview = obj.Bytes;

            // Embedded images are written from bytes freshly taken from the image object;
            // otherwise the stored Bytes are written.
            if (obj.IsEmbeded)
                bmpPreview = new ByteArray(obj.Image.GetImageBytes(true));

            stream.Write(bmpPreview);
        }
        /// <summary>
        /// Writes one layer record; the trailing short is a flag set.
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
            // Frozen sets bit 1 and locked sets bit 4, so a frozen, locked layer writes 5.
            short vdFlags = 0;
            if (obj.Frozen)
                vdFlags |= 1;

            if (obj.Lock)
                vdFlags |= 4;
            stream.Write((short)vdFlags);
        }
        /// <summary>
        /// Each non-deleted layer is preceded by object code 6.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayers obj)
        {
            int count = 0;
            foreach (vdLayer tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdLayer tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)6); //object code
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Writes a layout. Printer settings are first copied into named extended properties,
        /// creating any that are missing, so saving adds these properties to the layout. They must
        /// be set before the properties are written below.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayout obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            vdXProperty prop = obj.XProperties.FindName("VD_EX_PRINTER_ORIENT");

            //Store Printer information
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_ORIENT");
            // Orientation is stored as 2 for landscape and 1 otherwise.
            prop.PropValue = (obj.Printer.LandScape ? 2 : 1);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_NAME");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_NAME");
            prop.PropValue = obj.Printer.PrinterName;

            prop = obj.XProperties.FindName("VD_EX_PRINTER_SIZEX");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_SIZEX");
            // Width and height are swapped by orientation and scaled by 0.254, then truncated to
            // an integer. In landscape a width of 850 gives (int)215.9 = 215 for SIZEX; in
            // portrait SIZEX is taken from the height.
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
            // Margins and printable area are divided by 100 and truncated, so 635 becomes 6.
            prop.PropValue = (int)(obj.Printer.HardmarginsMM.Left / 100d);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_MARY");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_MARY");
            prop.PropValue = (int)(obj.Printer.HardmarginsMM.Top / 100d);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_AVSIZEX");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_AVSIZEX");
            prop.PropValue = (int)(obj.Printer.PrintableAreaMM.Width / 100d);

            prop = obj.XProperties.FindName("VD_EX_PRINTER_AVSIZEY");
            if (prop == null)
                prop = obj.XProperties.Add("VD_EX_PRINTER_AVSIZEY");
            prop.PropValue = (int)(obj.Printer.PrintableAreaMM.Height / 100d);

            Write(stream, obj.XProperties);

            stream.WriteUNICODEString(obj.Name);
            stream.Write(obj.ViewCenter);
            stream.Write((double)obj.ViewSize);

            #region Rotating with around y-axis
            double wangx = 0.0, wangy = 0.0, wangz = 0.0;
            // The view-to-world matrix is the inverse of the layout's world-to-view matrix. Its
            // offset is written, then its rotation angles in the order z, x, y.
            Matrix v2W = obj.World2ViewMatrix.GetInvertion();
            gPoint offset = v2W.Offset;
            stream.Write(offset); // World coords For upper-left corner of projected plane
            MatrixProperties.getRotations(v2W, out wangx, out wangy, out wangz);
            stream.Write((double)wangz);
            stream.Write((double)wangx);
            stream.Write((double)wangy);
            #endregion
            // Render modes are mapped to fixed codes. Hidden wireframe and no-render share 64, and
            // any mode not listed keeps the wireframe code 2.
            int RenderMode = 2;//Wireframe
            vdRender.Mode rMode = obj.RenderMode;
            switch (rMode) 
            {
                case vdRender.Mode.DrawWireFrame:
                    RenderMode = 2;
                    break;
                case vdRender.Mode.DrawFlat :
                    RenderMode = 8;
                    break;
                case vdRender.Mode.DrawGouraud :
                    RenderMode = 16;
                    break;
                case vdRender.Mode.DrawPhong:
                    RenderMode = 32;
                    break;
                case vdRender.Mode.DrawFlatWireFrame:
                    RenderMode = 40;
                    break;
                case vdRender.Mode.DrawHiddenWireFrame:
                case vdRender.Mode.DrawNoRender:
                    RenderMode = 64;
                    break;
            }
            stream.Write((int)(RenderMode));
            stream.Write((int)(obj.ShowHidenEdges ? 1 : 0));
            stream.Write((int)(obj.PerspectiveMod));
            stream.Write((double)obj.FocalLength);
            stream.Write((double)obj.LensAngle);
            stream.Write((double)obj.Limits.Min.x);
            stream.Write((double)obj.Limits.Min.y);
            stream.Write((double)obj.Limits.Max.x);
            stream.Write((double)obj.Limits.Max.y);

            // After the view data come the printer settings, the section clips, the background
            // color and finally the layout's entities.
            Write(stream, obj.Printer);

            Write(stream, obj.Sections);

            /*Background Color*/
            vdColor bkColor = new vdColor();
            // An empty background color is written as a by-layer color; any other is converted
            // from the system color.
            if (vdRender.IsColorEmpty(obj.BkColorEx))
                bkColor.ByLayer = true;
            else
                bkColor.FromSystemColor(obj.BkColorEx);
            Write(stream, bkColor);

            Write(stream, obj.Entities);
        }
        /// <summary>
        /// Writes a text style: label, handle, extended properties, name, font file, height, a zero
        /// double, a style flag set, the big-font file and the style flag.
        /// </summary>
        public static void Write(vdfWriter stream, vdTextstyle obj)
        {
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            Write(stream, obj.XProperties);
            stream.WriteUNICODEString(obj.Name);
            stream.WriteUNICODEString(obj.FontFile);
            stream.Write((double)obj.Height);
            stream.Write((double)0);
            // Bold sets 2, a nonzero obliquing angle sets 4, underline sets 8 and strike-through
            // sets 16; a bold, underlined style writes 10.
            int dwFlags = 0;
            if (obj.Extra.Bold)
                dwFlags |= 2;
            if (obj.Extra.ObliquingAngle != 0)
                dwFlags |= 4;
            if ((obj.Extra.TextLine & vdTextstyleExtra.LineStyle.Underlined) != 0)
                dwFlags |= 8;
            if ((obj.Extra.TextLine & vdTextstyleExtra.LineStyle.StrikeThrough) != 0)
                dwFlags |= 16;
            stream.Write((int)dwFlags);
            stream.WriteUNICODEString(obj.BigFontFile);
            stream.Write((short)obj.Flag);
        }
        /// <summary>
        /// Each non-deleted text style is preceded by object code 10.
        /// </summary>
        public static void Write(vdfWriter stream, vdTextstyles obj)
        {
            int count = 0;
            foreach (vdTextstyle tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdTextstyle tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)10); //object code
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// A line type is written as a short produced by StreamReader.ConvertToVDF against the
        /// document's line-type table, the same conversion the reader side provides.
        /// </summary>
        public static void Write(vdfWriter stream, vdLineType obj)
        {
            stream.Write((short)StreamReader.ConvertToVDF(obj, stream.Document.LineTypes));
        }
        /// <summary>
        /// Writes a dimension style. Its field order resembles the common block written inside
        /// Write(vdDimension), but the two blocks differ in encoding and padding.
        /// </summary>
        public static void Write(vdfWriter stream, vdDimstyle obj)
        {
            stream.WriteUNICODEString(obj.Label);

            Write(stream, obj.Handle);
            Write(stream, obj.XProperties);
            stream.WriteUNICODEString(obj.Name);
            /*Common*/
            stream.Write((double)obj.ScaleFactor);//DIMSCALE
            // A missing arrow block writes an empty name, and a missing text style writes
            // "standard".
            stream.WriteUNICODEString((obj.ArrowBlock != null) ? obj.ArrowBlock.Name : "");
            stream.Write((double)obj.ArrowSize); ///DIMASZ
            stream.WriteUNICODEString((obj.TextStyle != null) ? obj.TextStyle.Name : "standard");///DIMTXSTY
            stream.Write((double)obj.TextHeight);//DIMTXT
            stream.Write((double)obj.TextDist);//DIMGAP

            stream.Write((short)(0));
            stream.Write((short)obj.TextVerJust);
            stream.Write((short)obj.TextHorRotation);
            Write(stream, obj.TextColor);//DIMCLRT
            Write(stream, obj.ExtLineColor);//DIMCLRE
            stream.Write((double)obj.ExtLineDist1);//DIMEXO
            stream.Write((double)obj.ExtLineDist2);//DIM
            stream.Write((short)(obj.ExtLineVisible ? 1 : 0)); // DIMSE1 & DIMSE2
            stream.Write(obj.DecimalPrecision);
            stream.Write((double)obj.LinearScaleFactor);//DIMLFAC
            stream.Write((short)(obj.LineIsInvisible ? 1 : 0)); //DIMSD1 & DIMSD2
            stream.Write((short)obj.DimLunit); //DIMLUNIT
            stream.Write((short)obj.DimAunit);//DIMAUNIT
            stream.Write(obj.DimAdec);
            stream.Write((byte)(obj.DimTol ? 1 : 0));
            stream.Write((double)obj.DimTp);
            stream.Write((double)(obj.DimTm));
            stream.Write((int)obj.DimZin);
            stream.Write((int)obj.DimaZin);
            Write(stream, obj.DimLineColor);//DIMCLRD

            stream.WriteUNICODEString(obj.PostString);
        }
        /// <summary>
        /// Each non-deleted attribute is preceded by object code 2 and written through the
        /// attribute overload.
        /// </summary>
        public static void Write(vdfWriter stream, vdAttribs obj)
        {
            int count = 0;
            foreach (vdAttrib tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdAttrib tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)2); //object code
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Each non-deleted block is preceded by object code 3. A failure is re-thrown with the
        /// block name added and the original exception kept as the inner exception.
        /// </summary>
        public static void Write(vdfWriter stream, vdBlocks obj)
        {
            int count = 0;
            foreach (vdBlock tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdBlock tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)3); //object code
                    try
                    {
                        Write(stream, tmp);
                    }
                    catch (Exception e)
                    {
                        throw new Exception(e.Message + "\nError saving Bolck with name:" + tmp.Name, e);
                    }
                }
            }
        }
        /// <summary>
        /// Each non-deleted dimension style is preceded by object code 14.
        /// </summary>
        public static void Write(vdfWriter stream, vdDimstyles obj)
        {
            int count = 0;
            foreach (vdDimstyle tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdDimstyle tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)14); //object code
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Maps a figure to its object code by type tests, stopping at the first match. COD_UNKNOWN
        /// marks a figure that must be exploded before saving.
        /// </summary>
        public static ObjectCode FigureCode(vdfWriter stream, vdFigure fig)
        {
            if (fig is vd3DFace)
                return ObjectCode.COD_3DFACE;
            if (fig is vdArc)
                return ObjectCode.COD_ARC;
            // Attribute definitions and attributes are tested before vdText, to which both are
            // cast when written; vdAttrib maps to the same code as vdAttribDef.
            if (fig is vdAttribDef)
                return ObjectCode.COD_ATTRIBDEF;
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
            // Dimensions keep their own code only when the writer is not set to explode
            // dimensions; otherwise they fall through to COD_UNKNOWN and are exploded.
            if ((fig is vdDimension) && (!stream.ExplodeDimensions))
                return ObjectCode.COD_DIMENSION;
            return ObjectCode.COD_UNKNOWN;
        }
        /// <summary>
        /// Repeats the flattening pass until a pass explodes nothing. Each pass starts from the
        /// previous pass's output, and outentities is cleared so the next pass builds a new list.
        /// Example: a figure exploding into three lines gives a first pass with three lines and a
        /// count of 3; the second pass keeps the three lines and returns 0, which ends the loop.
        /// </summary>
        static void getSupportedEntities(vdfWriter stream, vdEntities inentities, ref vdEntities outentities)
        {

            while (getSupportedEntities1(stream, inentities, ref outentities) > 0)
            {
                inentities = outentities;
                outentities = null;
            }
        }

        /// <summary>
        /// One flattening pass. Deleted figures are dropped, figures with a code are copied, and
        /// the pieces of unknown figures are appended. The return value counts the pieces added,
        /// not the figures exploded.
        /// </summary>
        static int getSupportedEntities1(vdfWriter stream, vdEntities inentities, ref vdEntities outentities)
        {
            int countUnknown = 0;
            if (outentities == null) outentities = new vdEntities();
            foreach (vdFigure fig in inentities)
            {
                if (!fig.Deleted)
                {
                    if (FigureCode(stream, fig) == ObjectCode.COD_UNKNOWN)
                    {
                        // An unknown figure whose Explode returns null contributes nothing and is
                        // left out of the output.
                        vdEntities unknownentities = fig.Explode();
                        if (unknownentities != null)
                            foreach (vdFigure xfig in unknownentities)
                            {
                                outentities.AddItem(xfig);
                                countUnknown++;
                            }
                    }
                    else
                        outentities.AddItem(fig);
                }
            }
            return countUnknown;
        }
        /// <summary>
        /// Writes an entity list as the count of the flattened list followed, for each figure, by
        /// its object code and its record. Because flattening happens first, the count matches the
        /// written records, not the original collection.
        /// </summary>
        public static void Write(vdfWriter stream, vdEntities obj)
        {
            vdEntities freeentities = null;
            getSupportedEntities(stream, obj, ref freeentities);
            int count = freeentities.Count;
            //Number of objects
            stream.Write((int)count);
            foreach (vdFigure fig in freeentities)
            {
                ObjectCode oc = FigureCode(stream, fig);
                // The code is written before the record so the reader knows which record layout
                // follows.
                stream.Write((int)oc);
                try
                {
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
                        // COD_UNKNOWN writes nothing after its code.
                        case ObjectCode.COD_UNKNOWN:
                            break;
                        default:
                            throw new Exception("Stream vdEntities Writer error.");
                    }
                }
                catch (Exception e)
                {
                    throw new Exception(e.Message + "\nError saving entity with handle:" + fig.Handle + " - typeof(" + fig.GetType().ToString() + ")");
                }
            }
        }
        /// <summary>
        /// The default light is always written first without a count. The count that follows covers
        /// only the other non-deleted lights, and each of them is written next.
        /// </summary>
        public static void Write(vdfWriter stream, vdLights obj)
        {
            Write(stream, obj.Default);
            int count = 0;
            foreach (vdPrimary tmp in obj)
            {
                if ((tmp != obj.Default) && (!tmp.Deleted))
                    count++;
            }
            stream.Write((int)count);
            foreach (vdLight tmp in obj)
            {
                if ((tmp != obj.Default) && (!tmp.Deleted))
                {
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Each non-deleted layout is preceded by object code 22.
        /// </summary>
        public static void Write(vdfWriter stream, vdLayouts obj)
        {
            int count = 0;
            foreach (vdLayout tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdLayout tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)22); //object code
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Each non-deleted extended property is preceded by object code 16.
        /// </summary>
        public static void Write(vdfWriter stream, vdXProperties obj)
        {
            int count = 0;
            foreach (vdXProperty tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdXProperty tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    stream.Write((int)16); //object code
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Non-deleted section clips are written after their count, with no object code.
        /// </summary>
        public static void Write(vdfWriter stream, vdSectionClips obj)
        {
            int count = 0;
            foreach (vdSectionClip tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            foreach (vdSectionClip tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    Write(stream, tmp);
                }
            }
        }
        /// <summary>
        /// Writes printer settings. Margins are multiplied by 25.4 and divided by 100, so a margin
        /// of 100 becomes 25.4.
        /// </summary>
        public static void Write(vdfWriter stream, vdPrint printer)
        {
            stream.Write((short)(0));
            stream.Write((short)(printer.PrintAsAPIWhenPossible ? 1 : 0));
            stream.WriteUNICODEString(printer.DocumentName);
            stream.Write((double)(printer.margins.Left * 25.4 / 100d));
            stream.Write((double)(printer.margins.Top * 25.4 / 100d));
            stream.Write((double)(printer.margins.Right * 25.4 / 100d));
            stream.Write((double)(printer.margins.Bottom * 25.4 / 100d));
            stream.Write((int)(printer.OutInBlackWhite ? 1 : 0));
            // Line-weight table of 256 doubles: a leading 0, one value per print style, then zero
            // padding. With 7 styles that is 1 + 7 + 248 zeros. Padding only fills up to 256, so
            // 255 or more styles get none.
            int iCount = 0;
            stream.Write((double)0);
            iCount++;
            foreach (vdPrintStyle printstyle in printer.PrintStyleTable)
            {
                stream.Write((double)printstyle.LineWeight);
                iCount++;
            }
            while (iCount < 256)
            {
                stream.Write((double)0);
                iCount++;
            }

            stream.Write((double)printer.PrintWindow.Min.x);
            stream.Write((double)printer.PrintWindow.Min.y);
            stream.Write((double)printer.PrintWindow.Max.x);
            stream.Write((double)printer.PrintWindow.Max.y);

            // Print scale is written as its numerator and denominator.
            stream.Write(printer.PrintScale.Numerator);
            stream.Write(printer.PrintScale.Denumerator);

        }
        /// <summary>
        /// Writes line types as fixed-size records. After the count, each non-deleted type writes
        /// its segment count, a 512-byte name, a 512-byte comment, zero padding, exactly 30 segment
        /// slots and its overall length.
        /// </summary>
        public static void Write(vdfWriter stream, vdLineTypes obj)
        {
            int count = 0;
            foreach (vdLineType tmp in obj)
            {
                if (!tmp.Deleted)
                    count++;
            }
            stream.Write((int)count);
            int isize = 0;
            int dwFlagSize = 0;
            int iExtraSize = 0;
            // GetStructAddMemSize returns a structure size and reports padding through its ref
            // argument. iExtraSize is the number of zero bytes in each segment slot, and
            // dwFlagSize is the padding written after the two names.
            int structSize = vdfReader.GetStructAddMemSize(174, ref iExtraSize); //Skip;
            vdfReader.GetStructAddMemSize((int)(structSize * 30 + 4 + 1024 + 8), ref dwFlagSize);
            foreach (vdLineType tmp in obj)
            {
                if (!tmp.Deleted)
                {
                    // The real segment count is written even when more than 30 segments exist, but
                    // at most 30 are stored.
                    stream.Write((int)tmp.Segments.Count);
                    stream.WriteAnsiString(tmp.Name, 512);
                    stream.WriteAnsiString(tmp.Comment, 512);
                    for (int i = 0; i < dwFlagSize; i++)
                        stream.Write((byte)(0)); //saving extra for future reference
                    // Slot counter for this type; it caps the segments at 30 and drives the
                    // padding loop below.
                    isize = 0;
                    foreach (LineTypeSegment tmpSeg in tmp.Segments)
                    {
                        stream.Write((double)(tmpSeg.DashLen));
                        stream.Write((byte)(0));
                        stream.Write((byte)(0));
                        stream.Write((short)(tmpSeg.Flag));
                        stream.Write((short)(tmpSeg.Shapenumber));
                        //Do not write the lineType item object handle since it does not exist yet
                        for (int i = 0; i < iExtraSize; i++) stream.Write((byte)(0));
                        stream.Write((double)(tmpSeg.ShapeScale));
                        stream.Write((double)(tmpSeg.ShapeRotation));
                        stream.Write((double)(tmpSeg.ShapeOffsetX));
                        stream.Write((double)(tmpSeg.ShapeOffsetY));
                        stream.WriteAnsiString(tmpSeg.shapefontfilename, 64);
                        stream.WriteAnsiString(tmpSeg.ShapeText, 64);
                        isize++;
                        if (isize == 30)
                            break;
                    }
                    // Unused slots are filled with zero segments so every record has 30 slots; a
                    // type with 3 segments writes 27 zero slots.
                    while (isize < 30)
                    {
                        stream.Write((double)(0));  //lengtyhDash DWORD+BYTE+BYTE+WORD+WORD
                        stream.Write((byte)(0));
                        stream.Write((byte)(0));
                        stream.Write((short)0);
                        stream.Write((short)0);
                        for (int i = 0; i < iExtraSize; i++) stream.Write((byte)(0));
                        stream.Write((double)0);
                        stream.Write((double)0);
                        stream.Write((double)0);
                        stream.Write((double)0);
                        stream.WriteAnsiString("", 64);
                        stream.WriteAnsiString("", 64);
                        isize++;
                    }
                    stream.Write((double)tmp.Segments.OverAllLength);
                }
            }
        }
        /// <summary>
        /// Picks the stored type tag from the runtime type of the property value. Booleans, shorts
        /// and longs all count as integers. Doubles and points are split by their transform id,
        /// with Direction mapped to the scale point type. Any other value, null included, throws.
        /// </summary>
        internal static VdConstXPropType getXpropType(vdXProperty prop)
        {
            if (prop.PropValue is string)
                return VdConstXPropType.VdConstXPropTypeString;
            if ((prop.PropValue is int) ||
                (prop.PropValue is short) ||
                (prop.PropValue is long) ||
                (prop.PropValue is bool))
                return VdConstXPropType.VdConstXPropTypeInteger;
            if (prop.PropValue is vdHandle)
                return VdConstXPropType.VdConstXPropTypeHANDLE;
            if (prop.PropValue is ByteArray)
                return VdConstXPropType.VdConstXPropTypeBinary;
            if (prop.PropValue is double)
            {
                if (prop.TransformID == vdXProperty.TransformationType.None)
                    return VdConstXPropType.VdConstXPropTypeNoTransformDouble;
                else if (prop.TransformID == vdXProperty.TransformationType.Scale)
                    return VdConstXPropType.VdConstXPropTypeScaleDouble;
                else if (prop.TransformID == vdXProperty.TransformationType.Mirror)
                    return VdConstXPropType.VdConstXPropTypeMirrorDouble;
                else
                    return VdConstXPropType.VdConstXPropTypeNoTransformDouble;
            }
            if (prop.PropValue is gPoint)
            {
                if (prop.TransformID == vdXProperty.TransformationType.None)
                    return VdConstXPropType.VdConstXPropTypePoint3D;
                if (prop.TransformID == vdXProperty.TransformationType.Offset)
                    return VdConstXPropType.VdConstXPropTypePoint3DOffset;
                if (prop.TransformID == vdXProperty.TransformationType.Direction)
                    return VdConstXPropType.VdConstXPropTypePoint3DScale;
                else if (prop.TransformID == vdXProperty.TransformationType.Rotation)
                    return VdConstXPropType.VdConstXPropTypePoint3DRotation;
                else
                    return VdConstXPropType.VdConstXPropTypePoint3D;
            }
            throw new Exception("Incorect property value in Xproperty object.");
        }
        /// <summary>
        /// Writes one extended property: name length, name as ANSI text of that length, type tag,
        /// then a ushort payload size and the payload.
        /// </summary>
        public static void Write(vdfWriter stream, vdXProperty obj)
        {
            stream.Write((int)obj.Name.Length);
            stream.WriteAnsiString(obj.Name, obj.Name.Length);
            VdConstXPropType xPropType = getXpropType(obj);
            stream.Write((int)xPropType);
            switch (xPropType)
            {
                case VdConstXPropType.VdConstXPropTypeNoTransformDouble:
                case VdConstXPropType.VdConstXPropTypeMirrorDouble:
                case VdConstXPropType.VdConstXPropTypeScaleDouble:
                    // Doubles take 8 bytes.
                    stream.Write((ushort)(8));
                    stream.Write((double)(obj.PropValue));
                    break;

                case VdConstXPropType.VdConstXPropTypeInteger:
                case VdConstXPropType.VdConstXPropTypeIntegerNoSave:
                    stream.Write((ushort)(4));
                    // Booleans become 1 or 0; other integer values are written as an int by
                    // parsing their string form.
                    if (obj.PropValue is bool)
                    {
                        if ((bool)obj.PropValue)
                            stream.Write((int)(1));
                        else
                            stream.Write((int)(0));
                    }
                    else
                        stream.Write((int)(int.Parse(obj.PropValue.ToString())));
                    break;
                case VdConstXPropType.VdConstXPropTypeString:
                    string st = (obj.PropValue as string);
                    // String and handle payloads are encoded to ANSI bytes with the writer's
                    // current encoding, and their byte count, not the character count, is the
                    // size.
                    ByteArray tmp = stream.StringToANSIByteArray(st);
                    stream.Write((ushort)(tmp.Count));
                    foreach (byte t in tmp)
                        stream.Write((byte)t);
                    break;
                case VdConstXPropType.VdConstXPropTypeBinary:
                    ByteArray baSave = (obj.PropValue as ByteArray);
                    stream.Write((ushort)(baSave.Count));
                    foreach (byte t in baSave)
                        stream.Write((byte)t);
                    break;
                case VdConstXPropType.VdConstXPropTypeHANDLE:
                    string stHandle = (obj.PropValue as vdHandle).ToStringValue();
                    ByteArray baHandle = stream.StringToANSIByteArray(stHandle);
                    stream.Write((ushort)(baHandle.Count));
                    foreach (byte hh in baHandle)
                        stream.Write((byte)hh);
                    break;
                case VdConstXPropType.VdConstXPropTypePoint3D:
                case VdConstXPropType.VdConstXPropTypePoint3DOffset:
                case VdConstXPropType.VdConstXPropTypePoint3DRotation:
                case VdConstXPropType.VdConstXPropTypePoint3DScale:
                    // Points take 24 bytes, three doubles.
                    stream.Write((ushort)(24));
                    stream.Write(obj.PropValue as gPoint);
                    break;
                default:
                    throw new Exception("Stream vdXproperty Writer error.");
            }
        }
        /// <summary>
        /// Writes a 3D face: the common figure header, the edge visibility flags, then exactly four
        /// vertices, so the vertex list must hold at least four points.
        /// </summary>
        public static void Write(vdfWriter stream, vd3DFace obj)
        {
            WriteFigure(stream, obj);
            stream.Write((short)obj.EdgeVisibility);
            stream.Write(obj.VertexList[0]);
            stream.Write(obj.VertexList[1]);
            stream.Write(obj.VertexList[2]);
            stream.Write(obj.VertexList[3]);
        }
        /// <summary>
        /// Text writes the common header inline, in the same layout as WriteCurve, including the
        /// real thickness, then its text data.
        /// </summary>
        public static void Write(vdfWriter stream, vdText text)
        {
            stream.Write((short)text.LineWeight);
            stream.Write((double)text.LineTypeScale);
            stream.Write(text.ExtrusionVector);
            stream.Write((short)((text.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(text.URL);
            stream.WriteUNICODEString(text.ToolTip);
            stream.WriteUNICODEString(text.Label);
            Write(stream, text.Handle);
            stream.Write((double)text.PenWidth);
            Write(stream, text.PenColor);
            Write(stream, text.LineType);
            stream.Write((double)text.Thickness);
            stream.WriteUNICODEString(text.Layer.Name);
            Write(stream, text.XProperties);

            stream.Write(text.InsertionPoint);
            stream.Write((double)text.Height);
            stream.Write((double)text.Rotation);
            stream.WriteUNICODEString(text.TextString);
            // A text without a style writes the name of the document's standard text style, so the
            // record always names a style.
            stream.WriteUNICODEString((text.Style == null) ? stream.Document.TextStyles.Standard.Name : text.Style.Name);
            stream.Write((short)text.HorJustify);
            stream.Write((short)text.VerJustify);
            stream.Write((short)text.Flag);
            stream.Write((double)text.WidthFactor);
            stream.Write(text.AlignmentPoint);

        }
        /// <summary>
        /// An attribute is written as its text record, then the invisible flag, tag, an empty
        /// prompt and the value.
        /// </summary>
        public static void Write(vdfWriter stream, vdAttrib obj)
        {
            Write(stream, (vdText)obj);
            stream.Write((int)(obj.InVisibleMode ? 1 : 0));
            stream.WriteUNICODEString(obj.TagString);
            stream.WriteUNICODEString("");
            stream.WriteUNICODEString(obj.ValueString);
        }
        /// <summary>
        /// An attribute definition has the same layout as an attribute but stores its real prompt.
        /// </summary>
        public static void Write(vdfWriter stream, vdAttribDef obj)
        {
            Write(stream, (vdText)obj);
            stream.Write((int)(obj.InVisibleMode ? 1 : 0));
            stream.WriteUNICODEString(obj.TagString);
            stream.WriteUNICODEString(obj.PromptString);
            stream.WriteUNICODEString(obj.ValueString);
        }
        public static void Write(vdfWriter stream, vdArc obj)
        {
            // A fill transparency other than 255 is saved in an extended property. This has to
            // happen before WriteCurve, which writes the extended properties, and it adds or
            // overwrites that property on the figure. The same step appears in the circle,
            // ellipse, polyline, rectangle and polyhatch writers.
            if ((obj.HatchProperties != null) && (obj.HatchProperties.Solid2dTransparency != 255))
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");

                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;


            }
            WriteCurve(stream, obj);
            stream.Write(obj.Center);
            stream.Write((double)obj.Radius);
            stream.Write((double)obj.StartAngle);
            stream.Write((double)obj.EndAngle);
            // Fill settings close the arc record; a null value writes default settings.
            Write(stream, obj.HatchProperties);
        }
        public static void Write(vdfWriter stream, vdCircle obj)
        {
            if ((obj.HatchProperties != null) && (obj.HatchProperties.Solid2dTransparency != 255))
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");

                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }
            WriteCurve(stream, obj);
            stream.Write(obj.Center);
            stream.Write((double)obj.Radius);
            Write(stream, obj.HatchProperties);
        }
        public static void Write(vdfWriter stream, vdEllipse obj)
        {
            if ((obj.HatchProperties != null) && (obj.HatchProperties.Solid2dTransparency != 255))
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");

                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }
            WriteCurve(stream, obj);
            stream.Write(obj.Center);
            stream.Write((double)obj.MajorAngle);
            stream.Write((double)obj.MajorLength);
            stream.Write((double)obj.MinorLength);
            stream.Write((double)obj.StartAngle);
            stream.Write((double)obj.EndAngle);
            Write(stream, obj.HatchProperties);
        }
        /// <summary>
        /// Images write the common header inline with a zero thickness, followed by placement,
        /// size, fill settings and image definition data.
        /// </summary>
        public static void Write(vdfWriter stream, vdImage obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)(0));
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);
            stream.Write(obj.InsertionPoint);
            stream.Write((double)obj.Rotation);
            stream.Write((double)obj.Width);
            stream.Write((double)obj.Height);
            Write(stream, obj.HatchProperties);
            // The file name goes through the plain string overload, not WriteUNICODEString.
            stream.Write(obj.ImageDefinition.FileName);
            stream.Write((short)obj.Display);
            stream.Write((double)obj.ImageScale);
            stream.Write((double)obj.ImageDefinition.Width);
            stream.Write((double)obj.ImageDefinition.Height);
            stream.Write(obj.ClipBoundary);
        }
        public static void Write(vdfWriter stream, vdLine obj)
        {
            WriteCurve(stream, obj);
            stream.Write(obj.StartPoint);
            stream.Write(obj.EndPoint);
        }
        /// <summary>
        /// Polylines write their fill settings inline rather than through Write(vdHatchProperties),
        /// because the vertex list sits between the hatch scale and the hatch angle.
        /// </summary>
        public static void Write(vdfWriter stream, vdPolyline obj)
        {
            if ((obj.HatchProperties != null) && (obj.HatchProperties.Solid2dTransparency != 255))
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");

                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }
            WriteCurve(stream, obj);
            stream.Write((int)obj.SPlineFlag);
            stream.Write((short)obj.Flag);


            vdHatchProperties tmpProp = obj.HatchProperties;
            if (tmpProp == null)
                tmpProp = new vdHatchProperties();
            // Same flag rule as for hatch properties: 64 is added when the boundary is hidden.
            int t = (int)tmpProp.FillMode;
            if (!tmpProp.DrawBoundary)
                t += 64;
            stream.Write((short)t);
            Write(stream, tmpProp.FillColor);

            Write(stream, tmpProp.FillBkColor);

            if ((tmpProp.FillMode == VdConstFill.VdFillModeHatchBlock) && (tmpProp.HatchBlock != null))
                stream.WriteUNICODEString(tmpProp.HatchBlock.Name);
            else if ((tmpProp.FillMode == VdConstFill.VdFillModeImage) && (tmpProp.HatchImage != null))
                stream.WriteUNICODEString(tmpProp.HatchImage.FileName);
            else if (tmpProp.HatchPattern != null)
                stream.WriteUNICODEString(tmpProp.HatchPattern.Name);
            else
                stream.WriteUNICODEString("");

            stream.Write((double)tmpProp.HatchScale);
            stream.Write(obj.VertexList);


            stream.Write((double)tmpProp.HatchAngle);
            Write(stream, tmpProp.HatchPattern);
        }
        public static void Write(vdfWriter stream, vdRect obj)
        {
            if ((obj.HatchProperties != null) && (obj.HatchProperties.Solid2dTransparency != 255))
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");

                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }
            WriteCurve(stream, obj);
            stream.Write(obj.InsertionPoint);
            stream.Write((double)obj.Rotation);
            stream.Write((double)obj.Width);
            stream.Write((double)obj.Height);
            Write(stream, obj.HatchProperties);
        }
        /// <summary>
        /// Polyhatches write the common header inline, then each boundary loop as flattened sample
        /// points, then the fill settings.
        /// </summary>
        public static void Write(vdfWriter stream, vdPolyhatch obj)
        {
            if ((obj.HatchProperties != null) && (obj.HatchProperties.Solid2dTransparency != 255))
            {
                vdXProperty prop = obj.XProperties.FindName("VD_SOLID_FILL_TRANSP");

                if (prop == null)
                    prop = obj.XProperties.Add("VD_SOLID_FILL_TRANSP");
                prop.PropValue = (int)obj.HatchProperties.Solid2dTransparency;
            }
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)(obj.Thickness));
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);

            // the curve points are written transformed by the hatch ECS
            Matrix em = obj.ECSMatrix;
            // Each loop combines the sample points of all its curves into one point list.
            stream.Write((int)obj.PolyCurves.Count);
            foreach (vdCurves curves in obj.PolyCurves)
            {
                gPoints flatpoints = new gPoints();
                foreach (vdCurve curve in curves)
                {
                    gPoints list = new gPoints();
                    // Each curve is sampled with 64 segments. The points are moved from
                    // curve-local space to 3D and then into the hatch's ECS, in that order.
                    list.AddRange(curve.GetSamplePoints(64, 0.0));
                    curve.ECSMatrix.Transform(list); // <= curve local to 3d space
                    em.Transform(list); // <= apply the ecs system of the hatch
                    flatpoints.AddRange(list);
                }

                // The point count is written as a short, and each point is followed by a zero
                // double.
                stream.Write((short)flatpoints.Count);
                foreach (gPoint item in flatpoints)
                {
                    stream.Write(item);
                    stream.Write((double)0);
                }
                stream.Write((int)1); //it is assumed as an outer loop
            }
            Write(stream, obj.HatchProperties);

        }
        /// <summary>
        /// Inserts write the common header inline with a zero thickness, then the block name,
        /// placement, scales, array layout and attributes.
        /// </summary>
        public static void Write(vdfWriter stream, vdInsert obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)(0));
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);
            stream.WriteUNICODEString(obj.Block.Name);
            stream.Write(obj.InsertionPoint);
            stream.Write((double)obj.Rotation);
            stream.Write((double)obj.Xscale);
            stream.Write((double)obj.Yscale);
            stream.Write((double)obj.Zscale);
            stream.Write((short)obj.Rows);
            stream.Write((short)obj.Columns);
            stream.Write((double)obj.RowDist);
            stream.Write((double)obj.ColumnDist);
            Write(stream, obj.Attributes);
        }
        /// <summary>
        /// Writes a light as a 32-byte ANSI name, an enable byte and fixed-size arrays and angles.
        /// The light type selects the position vector and the spot values.
        /// </summary>
        public static void Write(vdfWriter stream, vdLight obj)
        {
            stream.WriteAnsiString(obj.Name, 32);
            stream.Write((byte)(obj.Enable ? 1 : 0));
            DoubleArray position = new DoubleArray(4);
            DoubleArray intensities = new DoubleArray(4);
            DoubleArray zeroColor = new DoubleArray(4);

            Vector VDRX_VCT_DIR = new Vector();
            Double VDRX_VCT_FALLOFFDIRECTION = 0.0;
            Double VDRX_ANG_HOTSPOT = 0.0;
            Double VDRX_ANG_FALLOFF = 1.0;
            Double VDRX_ANG_PENUMBRAANGLE = 0.0;
            Double VDRX_VCT_PENUMBRADIRECTION = 0.0;

            intensities[3] = 1;

            // Intensity becomes the same fraction in red, green and blue, with alpha 1; an
            // intensity of 128 gives about 0.502.
            intensities[1] = intensities[2] = intensities[0] = obj.IntensityValue / 255d;

            System.Drawing.Color cCol = obj.color;
            zeroColor[0] = cCol.R / 255.0;
            zeroColor[1] = cCol.G / 255.0;
            zeroColor[2] = cCol.B / 255.0;
            zeroColor[3] = 1;

            // Directional lights store their direction with w = 0. Other lights store their
            // position with w = 1. Ambient lights use a spread angle of 180, and the remaining
            // types use the spot angle and direction.
            if (obj.TypeOfLight == vdLight.LightTypes.Directional)
            {
                position[0] = obj.Direction.x;
                position[1] = obj.Direction.y;
                position[2] = obj.Direction.z;
                position[3] = 0;
            }
            else if (obj.TypeOfLight == vdLight.LightTypes.Ambient)
            {
                position[0] = obj.Position.x;
                position[1] = obj.Position.y;
                position[2] = obj.Position.z;
                position[3] = 1;
                VDRX_ANG_PENUMBRAANGLE = 180;
            }
            else
            {
                position[0] = obj.Position.x;
                position[1] = obj.Position.y;
                position[2] = obj.Position.z;
                position[3] = 1;
                VDRX_ANG_PENUMBRAANGLE = obj.SpotAngle;
                VDRX_VCT_DIR = new Vector(obj.Direction);
            }
            stream.Write(position, 4);
            stream.Write(intensities, 4);
            // The color array is written twice in a row.
            stream.Write(zeroColor, 4);
            stream.Write(zeroColor, 4);
            stream.Write(VDRX_VCT_DIR);
            stream.Write((double)(VDRX_VCT_FALLOFFDIRECTION));
            stream.Write((double)(VDRX_ANG_PENUMBRAANGLE));
            stream.Write((double)(VDRX_ANG_FALLOFF));
            stream.Write((double)(VDRX_ANG_HOTSPOT));
            stream.Write((double)(VDRX_VCT_PENUMBRADIRECTION));
        }
        /// <summary>
        /// Points write the common header inline with a zero thickness, then the insertion point.
        /// </summary>
        public static void Write(vdfWriter stream, vdPoint obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)(0));
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);
            stream.Write(obj.InsertionPoint);
        }
        /// <summary>
        /// Writes a polyface: the common figure header, the vertex list, then a remapped copy of
        /// the face list, so the figure's own list is left unchanged.
        /// </summary>
        public static void Write(vdfWriter stream, vdPolyface obj)
        {
            WriteFigure(stream, obj);
            stream.Write(obj.VertexList);
            Int32Array facelist = new Int32Array();
            facelist.AddRange(obj.FaceList);
            // Every fifth entry, starting at index 4, is remapped: -1 becomes 256 and other values
            // go up by 1. A group 1,2,3,4,-1 is written as 1,2,3,4,256, and 1,2,3,4,5 as
            // 1,2,3,4,6.
            for (int i = 4; i < facelist.Count; i += 5)
            {
                if (facelist[i] == -1)
                    facelist[i] = 256;
                else
                    facelist[i] = facelist[i] + 1;
            }
            stream.Write(facelist);

        }

        public static void Write(vdfWriter stream, vdViewport obj)
        {
            WriteFigure(stream, obj);
            stream.Write(obj.Center);// Center of viewport
            stream.Write(obj.Width);
            stream.Write(obj.Height);
            // Same render-mode codes as in the layout writer; unlisted modes stay 2.
            int RenderMode = 2;//Wireframe
            vdRender.Mode rMode = obj.RenderMode;
            switch (rMode)
            {
                case vdRender.Mode.DrawWireFrame:
                    RenderMode = 2;
                    break;
                case vdRender.Mode.DrawFlat:
                    RenderMode = 8;
                    break;
                case vdRender.Mode.DrawGouraud:
                    RenderMode = 16;
                    break;
                case vdRender.Mode.DrawPhong:
                    RenderMode = 32;
                    break;
                case vdRender.Mode.DrawFlatWireFrame:
                    RenderMode = 40;
                    break;
                case vdRender.Mode.DrawHiddenWireFrame:
                case vdRender.Mode.DrawNoRender:
                    RenderMode = 64;
                    break;

            }
            stream.Write((int)RenderMode);
            stream.Write((int)(obj.ShowHidenEdges ? 1 : 0));
            stream.Write(obj.ViewCenter);
            stream.Write((double)obj.ViewSize);
            #region Rotating with around y-axis
            double wangx = 0.0, wangy = 0.0, wangz = 0.0;
            // As in the layout writer, the inverted world-to-view matrix supplies the offset and
            // the z, x, y angles.
            Matrix v2W = obj.World2ViewMatrix.GetInvertion();
            gPoint offset = v2W.Offset;
            stream.Write(offset); // World coords For upper-left corner of projected plane
            MatrixProperties.getRotations(v2W, out wangx, out wangy, out wangz);
            stream.Write((double)wangz);
            stream.Write((double)wangx);
            stream.Write((double)wangy);
            #endregion
            // A viewport without a clip object writes the value of a new empty handle.
            Write(stream, (obj.ClipObj != null) ? obj.ClipObj.Handle : new vdHandle()); //Clipobj handle.
            stream.Write((int)(obj.FrozenLayerList.Count));
            foreach (string tmp in obj.FrozenLayerList)
            {
                stream.WriteUNICODEString(tmp);
            }
            Write(stream, obj.Sections);
            //Background Color
            vdColor bkColor = new vdColor();
            if (vdRender.IsColorEmpty(obj.BkColorEx))
                bkColor.ByLayer = true;
            else
                bkColor.FromSystemColor(obj.BkColorEx);
            Write(stream, bkColor);
        }
        /// <summary>
        /// Dimensions write the common header inline with a zero thickness, then generation flags,
        /// geometry, text and a dimension-style block with zero padding and fixed-length ANSI
        /// strings.
        /// </summary>
        public static void Write(vdfWriter stream, vdDimension obj)
        {
            stream.Write((short)obj.LineWeight);
            stream.Write((double)obj.LineTypeScale);
            stream.Write(obj.ExtrusionVector);
            stream.Write((short)((obj.visibility == vdFigure.VisibilityEnum.Visible) ? 1 : 2));
            stream.WriteUNICODEString(obj.URL);
            stream.WriteUNICODEString(obj.ToolTip);
            stream.WriteUNICODEString(obj.Label);
            Write(stream, obj.Handle);
            stream.Write((double)obj.PenWidth);
            Write(stream, obj.PenColor);
            Write(stream, obj.LineType);
            stream.Write((double)(0));
            stream.WriteUNICODEString(obj.Layer.Name);
            Write(stream, obj.XProperties);
            //the dimension type is written as a 4 byte value
            int Flags = (int)obj.dimType;
            if (!obj.UsingDefaultTextPosition)
                Flags |= 128;

            stream.Write((int)Flags);//dimgenerationflags
            stream.Write((double)obj.Rotation);
            stream.Write(obj.DefPoint1);
            stream.Write(obj.DefPoint2);
            stream.Write(obj.DefPoint3);
            stream.Write(obj.DefPoint4);
            stream.Write(obj.TextPosition);
            stream.Write(obj.LinePosition);
            stream.WriteUNICODEString(obj.dimText);
            stream.WriteUNICODEString(obj.Style.Name);
            stream.Write((double)(obj.DimOverwriteValue));
            stream.WriteZeroBytes(4);
            //Common

            stream.Write((double)obj.ScaleFactor);//DIMSCALE
            stream.Write((double)obj.ArrowSize); ///DIMASZ
            stream.Write((double)obj.TextHeight);//DIMTXT
            stream.Write((double)obj.TextDist);//DIMGAP

            stream.Write((short)(0));
            stream.Write((short)obj.TextVerJust);
            stream.Write((short)obj.TextHorRotation);
            // Colors in this block are written as old color indices, not as the full 32-bit value
            // that Write(vdColor) produces.
            stream.Write((int)(obj.TextColor.OldColorIndex));
            stream.Write((int)(obj.ExtLineColor.OldColorIndex));
            stream.WriteZeroBytes(6);
            stream.Write((double)obj.ExtLineDist1);//DIMEXO
            stream.Write((double)obj.ExtLineDist2);//DIMEXO

            stream.Write((short)(obj.ExtLineVisible ? 1 : 0));// DIMSE1 & DIMSE2
            stream.Write(obj.DecimalPrecision);
            stream.WriteZeroBytes(4); //DIMLTSCALE
            stream.Write((double)obj.LinearScaleFactor);//DIMLFAC
            stream.Write((short)(obj.LineIsInvisible ? 1 : 0)); //DIMSD1 & DIMSD2
            stream.Write((short)obj.DimLunit); //DIMLUNIT
            stream.Write((short)obj.DimAunit);//DIMAUNIT
            stream.Write(obj.DimAdec);

            stream.Write((byte)(obj.DimTol ? 1 : 0));
            stream.WriteZeroBytes(7);

            // We have to write zero bytes because the format for 3.5 to 5 is different a lot and we have to keep the same stream set for compatibility
            stream.Write((double)(obj.DimTp));

            // The arrow block name fills a fixed 512-byte ANSI field, empty when there is no arrow
            // block.
            stream.WriteAnsiString((obj.ArrowBlock != null) ? obj.ArrowBlock.Name : "", 512);

            stream.Write((int)obj.DimZin);
            stream.Write((int)obj.DimaZin);

            stream.Write((double)obj.DimTm);

            stream.Write((int)(obj.DimLineColor.OldColorIndex));//DIMCLRD
            stream.WriteZeroBytes(6);
            // The suffix string fills a fixed 255-byte field followed by one zero byte.
            stream.WriteAnsiString(obj.PostString, 255);
            stream.WriteZeroBytes(1);
        }
        #endregion 
    }
}
