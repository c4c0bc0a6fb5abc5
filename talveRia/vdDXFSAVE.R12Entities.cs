/*
 * Writes drawing figures as R12-style DXF group-code records through AddRecord, with one method
 * per figure kind. Each writer emits the entity name under group 0 and the shared properties
 * through addcommonproperties12, then its geometry. It finishes with FixAddXproperties and
 * AddURLTool, and with AddVDEXTRAPARAM when the figure has a label, a non-zero pen width or, for
 * arcs and circles, a fill. In-plane points of planar figures are moved into the coordinate system
 * built from the extrusion vector, and that vector is written only when it is not exactly (0,0,1).
 * Ellipses and rectangles are sampled into a temporary polyline for AddPolyline12, and inserts and
 * polyfaces follow their header with sub-records closed by a SEQEND that takes a new handle from
 * MainDoc.
 */
namespace talveRia
{
    using System;
    using System.Drawing;
    using System.Globalization;
    using System.Collections.Generic;
    using System.Windows.Forms;
    using System.IO;
    using System.Drawing.Design;
    using System.Drawing.Drawing2D;
    using System.Windows.Forms.Design;
    using MiviTro.Geometry;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdFigures;
    using MiviTro.Professional.Constants;
    using MiviTro.Serialize;
    using MiviTro.Render;
    using MiviTro.Professional.Utilities;
    using Matrix = MiviTro.Geometry.Matrix;

    public partial class vdDXFSAVE
    {
        //Class to Export a vdCollection to DXF File

        private void AddEntityViewport12(vdFigure entity, string owner, int count, bool add67)
        {
            // Anything that is not a vdViewport is skipped without writing any record.
            vdViewport v = entity as vdViewport;
            if (v == null)
                return;
            // Status (68) and ID (69) differ by one: for count 2 the record carries 68 = "3" and
            // 69 = "2".
            int Id = count + 1;

            gPoint Xaxis;
            Vector Norma = null;
            double TwistAng;

            // MatrixViewProperties derives the view X axis and twist angle from the world-to-view
            // matrix and the view center; these feed the MVIEW extended data below.
            MatrixViewProperties(v.World2ViewMatrix, v.ViewCenter, out Xaxis, out Norma, out TwistAng);
            
            AddRecord(0, "VIEWPORT");
            this.addcommonproperties12(v, owner, add67);
            gPoint Center = v.Center;
            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            AddRecord(40, v.Width);
            AddRecord(41, v.Height);
            AddRecord( 68, Id.ToString() ); //ViewportStatus
            AddRecord(69, count.ToString()); //ViewportID number

            // Extended data under the ACAD application name; the brace opened here must stay
            // balanced by the closing brace at the end of the method.
            AddRecord(1001, "ACAD");
            AddRecord(1000, "MVIEW");
            AddRecord(1002, "{");
            AddRecord(1070, "16");
            AddRecord(1010, Xaxis.x);
            AddRecord(1020, Xaxis.y);
            AddRecord(1030, Xaxis.z);
            AddRecord(1040, TwistAng);

            // View size and view center come from the viewport itself, while lens and clip
            // distances are written as zero.
            AddRecord(1040, v.ViewSize); 
            AddRecord(1040, v.ViewCenter.x);
            AddRecord(1040, v.ViewCenter.y);
            AddRecord(1040, 0.0); // lens
            AddRecord(1040, 0.0); // FrontClip
            AddRecord(1040, 0.0); // BackClip

            //XData

            AddRecord(1070, "0");//view mode
            AddRecord(1070, "1000");//circle sides
            AddRecord(1070, "0");// fast-zooms
            AddRecord(1070, "1");
            AddRecord(1070, "0");
            AddRecord(1070, "0");
            AddRecord(1070, "0");
            AddRecord(1070, "0");
            AddRecord(1040, 0.0);
            AddRecord(1040, 0.0);
            AddRecord(1040, 0.0);
            AddRecord(1040, 1.0);
            AddRecord(1040, 1.0);
            AddRecord(1040, 1.0);
            AddRecord(1040, 1.0);
            AddRecord(1070, "0");

            // An inner group written as an opening brace directly followed by its closing brace,
            // so it holds no values.
            AddRecord(1002, "{");
            AddRecord(1002, "}");

            // Closes the outer group opened after the MVIEW tag.
            AddRecord(1002, "}");
        }

        /// <summary>
        /// Writes one paper-space VIEWPORT for a layout, built from the layout's view rather than
        /// from a viewport figure. Unlike AddEntityViewport12 it takes a fresh handle, forces group
        /// 67 to 1 and layer "0", and fixes status and ID to 1. The name, count and belongs
        /// parameters are not read.
        /// </summary>
        private void AddViewport12(vdLayout lay, string name, int count, string belongs)
        {
            vdLayout layout = lay;
            if (layout == null) return;

            gPoint Xaxis;
            Vector Norma = null;
            double TwistAng;

            MatrixViewProperties(layout.World2ViewMatrix, layout.ViewCenter, out Xaxis, out Norma, out TwistAng);
            AddRecord(0, "VIEWPORT");
            // Each call asks MainDoc for a new handle, so writing the same layout twice gives two
            // different handles.
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(67, "1"); //Isspacefigure
            AddRecord(8, "0");

            // The record center is the layout's view center, the width is the constant 24.97 and
            // the height is the layout's ViewSize.
            gPoint Center = layout.ViewCenter;
            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            AddRecord(40, 24.97);
            AddRecord(41, layout.ViewSize);
            AddRecord(68, "1"); //ViewportStatus
            AddRecord(69, "1"); //ViewportID number

            AddRecord(1001, "ACAD");
            AddRecord(1000, "MVIEW");
            AddRecord(1002, "{");
            AddRecord(1070, "16");
            AddRecord(1010, Xaxis.x);
            AddRecord(1020, Xaxis.y);
            AddRecord(1030, Xaxis.z);
            AddRecord(1040, TwistAng);
            AddRecord(1040, layout.ViewSize); //view size
            AddRecord(1040, layout.ViewCenter.x);
            AddRecord(1040, layout.ViewCenter.y);
            // This writer differs from AddEntityViewport12 in the lens value (50 instead of 0) and
            // in the fast-zoom entry (1 instead of 0).
            AddRecord(1040, 50.0); // lens
            AddRecord(1040, 0.0); // FrontClip
            AddRecord(1040, 0.0); // BackClip

            //XData

            AddRecord(1070, "0");//view mode
            AddRecord(1070, "1000");//circle sides
            AddRecord(1070, "1");// fast-zooms
            AddRecord(1070, "1");
            AddRecord(1070, "0");
            AddRecord(1070, "0");
            AddRecord(1070, "0");
            AddRecord(1070, "0");
            AddRecord(1040, 0.0);
            AddRecord(1040, 0.0);
            AddRecord(1040, 0.0);
            AddRecord(1040, 1.0);
            AddRecord(1040, 1.0);
            AddRecord(1040, 1.0);
            AddRecord(1040, 1.0);
            AddRecord(1070, "0");

            AddRecord(1002, "{");
            AddRecord(1002, "}");

            AddRecord(1002, "}");
        }

        /// <summary>
        /// Writes an ATTDEF record. The figure must be a vdAttribDef, because att is used without a
        /// null check. The justification and point handling is the same as in AddAtribute12 and
        /// AddText12.
        /// </summary>
        private void AddAttrib12(vdFigure entity, string owner, bool add67)
        {
            vdAttribDef att = entity as vdAttribDef;

            AddRecord(0, "ATTDEF");
            this.addcommonproperties12(att, owner, add67);

            // Thickness (39) is written only when it is not exactly zero.
            if (!att.Thickness.Equals(0.0))
            {
                AddRecord(39, att.Thickness);
            }

            Vector Normal = att.ExtrusionVector;
            gPoint Center = att.InsertionPoint;
            gPoint Align = att.AlignmentPoint;

            int j = 0;
            int ValJust = 0;
            // Both the insertion and alignment points are moved into the entity coordinate system
            // given by the extrusion vector before they are written.
            Matrix M = new Matrix();
            M.ApplyWCS2ECS(Normal);
            Center = M.Transform(Center);
            Align = M.Transform(Align);
            bool UseAlign = true;
            // The insertion point alone defines placement for baseline-left, aligned and fit text,
            // so it goes to group 10. For every other justification the alignment point takes
            // group 10 and the insertion point moves to group 11.
            if (((att.VerJustify == VdConstVerJust.VdTextVerBaseLine) && (att.HorJustify == VdConstHorJust.VdTextHorLeft)) || ((att.HorJustify == VdConstHorJust.VdTextHorAligned) || (att.HorJustify == VdConstHorJust.VdTextHorFit)))
            {
                UseAlign = false;
            }
            else
            {
                UseAlign = true;
            }
            // Horizontal code for group 72: left 0, center 1, right 2, aligned 3, fit 5, and 4
            // when center is combined with vertical center. For example, center with vertical
            // center gives 4.
            switch (att.HorJustify)
            {
                case VdConstHorJust.VdTextHorAligned:
                    j = 3;
                    break;

                case VdConstHorJust.VdTextHorCenter:
                    j = 1;
                    if (att.VerJustify == VdConstVerJust.VdTextVerCen)
                    {
                        j = 4;
                    }
                    break;

                case VdConstHorJust.VdTextHorFit:
                    j = 5;
                    break;

                case VdConstHorJust.VdTextHorLeft:
                    j = 0;
                    break;

                case VdConstHorJust.VdTextHorRight:
                    j = 2;
                    break;
            }
            // Vertical code: baseline 0, bottom 1, center 2, top 3. It is written to group 74 for
            // attributes and group 73 for text.
            switch (att.VerJustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    ValJust = 0;
                    if (j == 4)
                    {
                        ValJust = 2;
                    }
                    break;

                case VdConstVerJust.VdTextVerBottom:
                    ValJust = 1;
                    break;

                case VdConstVerJust.VdTextVerCen:
                    ValJust = 2;
                    break;

                case VdConstVerJust.VdTextVerTop:
                    ValJust = 3;
                    break;
            }

            // Writes the first point, chosen by UseAlign: Align when true, Center when false.
            if (UseAlign)
            {
                AddRecord(10, Align.x);
                AddRecord(20, Align.y);
                AddRecord(30, Align.z);
            }
            else
            {
                AddRecord(10, Center.x);
                AddRecord(20, Center.y);
                AddRecord(30, Center.z);
            }
            AddRecord(40, att.Height);

            AddRecord(1, att.ValueString);

            // Rotation is stored in radians and written in degrees; π/2 becomes 90. Group 50 is
            // omitted when the degree value is zero within the equality tolerance.
            double rotation = att.Rotation * 180 / 3.1415926535898;
            if (!Globals.AreEqual(rotation, 0.0, equality))
            {
                AddRecord(50, rotation);
            }

            // Width factor (41) is written only when it differs from 1 beyond the tolerance.
            if (!Globals.AreEqual(att.WidthFactor, 1.0, equality))
            {
                AddRecord(41, att.WidthFactor);
            }

            // The text generation flag is written as the number returned by GetHashCode, and only
            // when it is not LEFTTORIGHT.
            if (att.Flag != VdConstTextstyleFlag.LEFTTORIGHT)
            {
                AddRecord(71, att.Flag.GetHashCode().ToString());
            }
            // Horisontal justification

            if (j != 0)
            {
                AddRecord(72, j.ToString());
            }

            // Font
            if (!att.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
            {
                AddRecord(7, att.Style.Name);
            }

            // The second point is the one not used at 237, so the insertion point and the
            // alignment point each appear once.
            if (UseAlign)
            {
                AddRecord(11, Center.x);
                AddRecord(21, Center.y);
                AddRecord(31, Center.z);
            }
            else
            {
                AddRecord(11, Align.x);
                AddRecord(21, Align.y);
                AddRecord(31, Align.z);
            }

            // extrusion vector
            if (!Normal.x.Equals(0.0) || !Normal.y.Equals(0.0) || !Normal.z.Equals(1.0))
            {
                AddRecord(210, Normal.x);
                AddRecord(220, Normal.y);
                AddRecord(230, Normal.z);
            }

            // The prompt (3) is written only for definitions; the tag (2) is written for both
            // ATTDEF and ATTRIB.
            AddRecord(3, att.PromptString);
            AddRecord(2, att.TagString);

            // Bit flags: invisible adds 1 and constant adds 2, so an invisible constant definition
            // writes 3.
            int DxfFlags = 0;
            if (att.InVisibleMode)
                DxfFlags += 1;
            if (att.IsConstant)
                DxfFlags += 2;
            AddRecord(70, DxfFlags.ToString());
            AddRecord(74, ValJust.ToString()); //ValJust    2  0  Vertical justification. See 73 in TEXT, above. 
            FixAddXproperties(entity);
            AddURLTool(entity);

            // Extra parameters are written only when the figure has a non-empty label or a
            // non-zero pen width.
            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes one ATTRIB, mirroring AddAttrib12 without the prompt and with an AcDbAttribute
        /// marker before the tag. AddInsert12 calls it for each attribute and passes the insert's
        /// handle as owner. The figure must be a vdAttrib.
        /// </summary>
        private void AddAtribute12(vdFigure entity, string owner, bool add67)
        {
            vdAttrib att = entity as vdAttrib;

            AddRecord(0, "ATTRIB");
            this.addcommonproperties12(att, owner, add67);

            if (!att.Thickness.Equals(0.0))
            {
                AddRecord(39, att.Thickness);
            }
         
            // The same ECS transform and point choice as for attribute definitions: group 10 takes
            // the alignment point unless the text is baseline-left, aligned or fit.
            Vector Normal = att.ExtrusionVector;
            gPoint Center = att.InsertionPoint;
            gPoint Align = att.AlignmentPoint;

            int j = 0;
            int ValJust = 0;
            Matrix M = new Matrix();
            M.ApplyWCS2ECS(Normal);
            Center = M.Transform(Center);
            Align = M.Transform(Align);
            bool UseAlign = true;
            if (((att.VerJustify == VdConstVerJust.VdTextVerBaseLine) && (att.HorJustify == VdConstHorJust.VdTextHorLeft)) || ((att.HorJustify == VdConstHorJust.VdTextHorAligned) || (att.HorJustify == VdConstHorJust.VdTextHorFit)))
            {
                UseAlign = false;
            }
            else
            {
                UseAlign = true;
            }
            switch (att.HorJustify)
            {
                case VdConstHorJust.VdTextHorAligned:
                    j = 3;
                    break;

                case VdConstHorJust.VdTextHorCenter:
                    j = 1;
                    if (att.VerJustify == VdConstVerJust.VdTextVerCen)
                    {
                        j = 4;
                    }
                    break;

                case VdConstHorJust.VdTextHorFit:
                    j = 5;
                    break;

                case VdConstHorJust.VdTextHorLeft:
                    j = 0;
                    break;

                case VdConstHorJust.VdTextHorRight:
                    j = 2;
                    break;
            }
            switch (att.VerJustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    ValJust = 0;
                    if (j == 4)
                    {
                        ValJust = 2;
                    }
                    break;

                case VdConstVerJust.VdTextVerBottom:
                    ValJust = 1;
                    break;

                case VdConstVerJust.VdTextVerCen:
                    ValJust = 2;
                    break;

                case VdConstVerJust.VdTextVerTop:
                    ValJust = 3;
                    break;
            }

            // Writes the first point, chosen by UseAlign: Align when true, Center when false.
            if (UseAlign)
            {
                AddRecord(10, Align.x);
                AddRecord(20, Align.y);
                AddRecord(30, Align.z);
            }
            else
            {
                AddRecord(10, Center.x);
                AddRecord(20, Center.y);
                AddRecord(30, Center.z);
            }
            AddRecord(40, att.Height);

            AddRecord(1, att.ValueString);

            double rotation = att.Rotation * 180 / 3.1415926535898;
            if (!Globals.AreEqual(rotation, 0.0, equality))
            {
                AddRecord(50, rotation);
            }

            if (!Globals.AreEqual(att.WidthFactor, 1.0, equality))
            {
                AddRecord(41, att.WidthFactor);
            }

            if (att.Flag != VdConstTextstyleFlag.LEFTTORIGHT)
            {
                AddRecord(71, att.Flag.GetHashCode().ToString());
            }
            // Horisontal justification

            if (j != 0)
            {
                AddRecord(72, j.ToString());
            }

            // Font
            if (!att.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
            {
                AddRecord(7, att.Style.Name);
            }

            // The second point is the one not used at 401.
            if (UseAlign)
            {
                AddRecord(11, Center.x);
                AddRecord(21, Center.y);
                AddRecord(31, Center.z);
            }
            else
            {
                AddRecord(11, Align.x);
                AddRecord(21, Align.y);
                AddRecord(31, Align.z);
            }
           
            // extrusion vector
            if (!Normal.x.Equals(0.0) || !Normal.y.Equals(0.0) || !Normal.z.Equals(1.0))
            {
                AddRecord(210, Normal.x);
                AddRecord(220, Normal.y);
                AddRecord(230, Normal.z);
            }
            // The subclass marker is written just before the tag.
            AddRecord(100, "AcDbAttribute");
            AddRecord(2, att.TagString);
            
            int DxfFlags = 0;
            if (att.InVisibleMode)
                DxfFlags += 1;
            if (att.IsConstant)
                DxfFlags += 2;

            // The flags use the same 1 and 2 bits as the definition, so a constant visible
            // attribute writes 2.
            AddRecord(70, DxfFlags.ToString());//DxfFlags    3  0  Field flags (default value = 0); individual bit values used if 70 value is the sum of the following: 
            AddRecord(74, ValJust.ToString()); //ValJust    2  0  Vertical justification. See 73 in TEXT, above. 
            FixAddXproperties(entity);   
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }


        /// <summary>
        /// Writes an INSERT and, when it has attributes, each ATTRIB followed by a SEQEND. The
        /// figure must be a vdInsert.
        /// </summary>
        private void AddInsert12(vdFigure entity, string owner, bool add67)
        {
            vdInsert ins = entity as vdInsert;
            Vector Norma = ins.ExtrusionVector;
            Matrix M = new Matrix();
            // The matrix is built from the extrusion vector first so that the insertion point can
            // be expressed in the entity coordinate system.
            M.ApplyWCS2ECS(Norma);

            AddRecord(0, "INSERT");
            this.addcommonproperties12(ins, owner, add67);

            int coll = (ins).Attributes.Count;
            // Group 66 = 1 marks that attribute records follow, and the SEQEND written at the end
            // is what closes that sequence.
            if (coll != 0)
            {                
                AddRecord(66, "1");
            }
            // The block name goes through ValidateTableName12, StringToDXF and Fix31CharLimit, in
            // that order.
            AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(ins.Block.Name))));

            gPoint Center = M.Transform(ins.InsertionPoint);

            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            // Each scale factor is written only when it is not exactly 1; an insert with scale
            // 2,1,1 writes only group 41.
            if (ins.Xscale != 1.0)
            {
                AddRecord(41, ins.Xscale);
            }
            if (ins.Yscale != 1.0)
            {
                AddRecord(42, ins.Yscale);
            }
            if (ins.Zscale != 1.0)
            {
                AddRecord(43, ins.Zscale);
            }

            // The check tests the radian value exactly, so a tiny non-zero rotation is still
            // written, unlike the tolerance test used for text.
            double rotation = ins.Rotation * 180 / 3.1415926535898;
            if (!ins.Rotation.Equals(0.0))
            {
                AddRecord(50, rotation);
            }

            if (!Norma.x.Equals(0.0) || !Norma.y.Equals(0.0) || !Norma.z.Equals(1.0))
            {
                // extrusion vector
                AddRecord(210, Norma.x);
                AddRecord(220, Norma.y);
                AddRecord(230, Norma.z);
            }

            FixAddXproperties(entity);
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
            // Attributes are written after the insert's own extended data and extra parameters, so
            // they follow the complete INSERT record.
            if (coll != 0)
            {
                foreach (vdAttrib att in ins.Attributes)
                {
                    AddAtribute12(att, ins.Handle.ToStringValue(), add67);
                }
                // The SEQEND takes a new handle and the insert's layer name, passed through
                // ValidateTableName12 and StringToDXF but without the 31-character step.
                AddRecord(0, "SEQEND");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(8, StringToDXF(ValidateTableName12(ins.Layer.Name)));
            }
        }

        /// <summary>
        /// Writes a TEXT record using the same point, rotation, width and style rules as the
        /// attribute writers. Vertical justification goes to group 73, and the text goes through
        /// StringToDXF. The figure must be a vdText.
        /// </summary>
        private void AddText12(vdFigure entity, string owner, bool add67)
        {
            vdText txt = entity as vdText;

            AddRecord(0, "TEXT");
            this.addcommonproperties12(txt, owner, add67);

            if (!txt.Thickness.Equals(0))
            {
                AddRecord(39, txt.Thickness);
            }

            Vector Normal = txt.ExtrusionVector;
            gPoint Center = txt.InsertionPoint;
            gPoint FinalVal = txt.AlignmentPoint;

            // Horisontal justification

            int j = 0;
            int ValJust = 0;
            Matrix M = new Matrix();
            M.ApplyWCS2ECS(Normal);
            Center = M.Transform(Center);
            FinalVal = M.Transform(FinalVal);
            bool UseAlign = true;
            if (((txt.VerJustify == VdConstVerJust.VdTextVerBaseLine) && (txt.HorJustify == VdConstHorJust.VdTextHorLeft)) || ((txt.HorJustify == VdConstHorJust.VdTextHorAligned) || (txt.HorJustify == VdConstHorJust.VdTextHorFit)))
            {
                UseAlign = false;
            }
            else
            {
                UseAlign = true;
            }
            switch (txt.HorJustify)
            {
                case VdConstHorJust.VdTextHorAligned:
                    j = 3;
                    break;

                case VdConstHorJust.VdTextHorCenter:
                    j = 1;
                    if (txt.VerJustify == VdConstVerJust.VdTextVerCen)
                    {
                        j = 4;
                    }
                    break;

                case VdConstHorJust.VdTextHorFit:
                    j = 5;
                    break;

                case VdConstHorJust.VdTextHorLeft:
                    j = 0;
                    break;

                case VdConstHorJust.VdTextHorRight:
                    j = 2;
                    break;
            }
            switch (txt.VerJustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    ValJust = 0;
                    if (j == 4)
                    {
                        ValJust = 2;
                    }
                    break;

                case VdConstVerJust.VdTextVerBottom:
                    ValJust = 1;
                    break;

                case VdConstVerJust.VdTextVerCen:
                    ValJust = 2;
                    break;

                case VdConstVerJust.VdTextVerTop:
                    ValJust = 3;
                    break;
            }

            // Writes the first point, chosen by UseAlign: FinalVal (the alignment point) when
            // true, Center when false.
            if (UseAlign)
            {
                AddRecord(10, FinalVal.x);
                AddRecord(20, FinalVal.y);
                AddRecord(30, FinalVal.z);
            }
            else
            {
                AddRecord(10, Center.x);
                AddRecord(20, Center.y);
                AddRecord(30, Center.z);
            }
            AddRecord(40, txt.Height);
            // The style is looked up by name in the document; if it is not found, no underline
            // prefix is added.
            vdTextstyle ts = this.MainDoc.TextStyles.FindName(txt.Style.Name);
            // When the text style is underlined, the R12 underline code %%u is prepended to the
            // written text, unless the text already starts with it. The figure's own TextString
            // is left as it is.
            string textString = txt.TextString;
            if (ts != null)
                if (ts.Extra.IsUnderLine)
                    if (!textString.StartsWith("%%u"))
                        textString = "%%u" + textString;
            AddRecord(1, StringToDXF(textString));
            double rotation = txt.Rotation * 180 / 3.1415926535898;
            if (!Globals.AreEqual(rotation,0.0,equality))
            {
                AddRecord(50, rotation);
            }

            if (!Globals.AreEqual(txt.WidthFactor, 1.0, equality))
            {
                AddRecord(41, txt.WidthFactor);
            }

            // Unlike attributes, the flag is compared with 0 rather than with LEFTTORIGHT.
            if (txt.Flag != 0)
            {
                AddRecord(71, txt.Flag.GetHashCode().ToString());
            }

            // Horisontal justification
            if (j != 0)
            {
                AddRecord(72, j.ToString());
            }

            // Font
            if (!txt.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
            {
                AddRecord(7, txt.Style.Name);
            }

            // The second point is the one not used at 636.
            if (UseAlign)
            {
                AddRecord(11, Center.x);
                AddRecord(21, Center.y);
                AddRecord(31, Center.z);
            }
            else
            {
                AddRecord(11, FinalVal.x);
                AddRecord(21, FinalVal.y);
                AddRecord(31, FinalVal.z);
            }

            // extrusion vector
            if (!Normal.x.Equals(0.0) || !Normal.y.Equals(0.0) || !Normal.z.Equals(1.0))
            {
                AddRecord(210, Normal.x);
                AddRecord(220, Normal.y);
                AddRecord(230, Normal.z);
            }

            // For TEXT the vertical code goes in group 73; the attribute writers use 74.
            AddRecord(73, ValJust.ToString()); //j
            FixAddXproperties(entity);
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes an ARC; the local named txt holds the vdArc. Its center is moved into the entity
        /// coordinate system, and its radius is written unchanged.
        /// </summary>
        private void AddArc12(vdFigure entity, string owner, bool add67)
        {
            vdArc txt = entity as vdArc;
            AddRecord(0, "ARC");
            this.addcommonproperties12(txt, owner, add67);

            if (!txt.Thickness.Equals(0))
            {
                AddRecord(39, txt.Thickness);
            }

            gPoint Center = txt.Center;
            Vector Norm = txt.ExtrusionVector;

            Matrix M = new Matrix();
            M.ApplyWCS2ECS(Norm);
            Center = M.Transform(Center);
            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            AddRecord(40, txt.Radius);
            // extrusion vector
            if (!Norm.x.Equals(0.0) || !Norm.y.Equals(0.0) || !Norm.z.Equals(1.0))
            {
                AddRecord(210, Norm.x);
                AddRecord(220, Norm.y);
                AddRecord(230, Norm.z);
            }
            // The AcDbArc marker is written between the extrusion vector and the angles.
            AddRecord(100, "AcDbArc");

            // Start and end angles are converted from radians to degrees; 0 and π become 0 and
            // 180.
            double StartAng = txt.StartAngle * 180 / 3.1415926535898;
            double EndAng = txt.EndAngle * 180 / 3.1415926535898;
            AddRecord(50, StartAng);
            AddRecord(51, EndAng);
            FixAddXproperties(entity);
            AddURLTool(entity);

            // Extra parameters depend on HatchProperties. When it is null, nothing is written even
            // if a label or pen width is set. Otherwise they are written for a fill other than
            // none, a non-empty label or a non-zero pen width.
            if (txt.HatchProperties != null)
            {
                if ((txt.HatchProperties.FillMode != VdConstFill.VdFillModeNone) || (entity.Label != ""))
                {
                    AddVDEXTRAPARAM(entity, owner, add67);
                }
                else if (!entity.PenWidth.Equals(0))
                {
                    AddVDEXTRAPARAM(entity, owner, add67);
                }
            }
        }

        /// <summary>
        /// Writes a LINE with its start and end points in world coordinates. There is no
        /// entity-coordinate transform and no extrusion group.
        /// </summary>
        private void AddLine12(vdFigure entity, string owner, bool add67)
        {
            vdLine cir = entity as vdLine;
            AddRecord(0, "LINE");
            this.addcommonproperties12(cir, owner, add67);

            if (!cir.Thickness.Equals(0))
            {
                AddRecord(39, cir.Thickness);
            }

            gPoint p = cir.StartPoint;

            AddRecord(10, p.x);
            AddRecord(20, p.y);
            AddRecord(30, p.z);

            p = cir.EndPoint;

            AddRecord(11, p.x);
            AddRecord(21, p.y);
            AddRecord(31, p.z);
            FixAddXproperties(entity);
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes a CIRCLE with its center moved into the entity coordinate system and its radius
        /// written unchanged.
        /// </summary>
        private void AddCircle12(vdFigure entity, string owner, bool add67)
        {
            vdCircle cir = entity as vdCircle;
            AddRecord(0, "CIRCLE");
            this.addcommonproperties12( entity,owner,add67);

            if (!cir.Thickness.Equals(0))
            {
                AddRecord(39, cir.Thickness);
            }

            gPoint Center = cir.Center;
            Vector Normal = cir.ExtrusionVector;
            
            Matrix M = new Matrix();
            M.ApplyWCS2ECS(Normal);
            Center = M.Transform(Center);
            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            
            AddRecord(40, cir.Radius);
            
            // extrusion vector
            if (!Normal.x.Equals(0.0) || !Normal.y.Equals(0.0) || !Normal.z.Equals(1.0))
            {
                AddRecord(210, Normal.x);
                AddRecord(220, Normal.y);
                AddRecord(230, Normal.z);
            }

            FixAddXproperties(entity);
            AddURLTool(entity);

            // The same rule as for arcs: extra parameters are written only when HatchProperties is
            // non-null and there is a fill, a label or a pen width.
            if (cir.HatchProperties != null)
            {
                if ((cir.HatchProperties.FillMode != VdConstFill.VdFillModeNone) || (entity.Label != ""))
                {
                    AddVDEXTRAPARAM(entity, owner, add67);
                }
                else if (!entity.PenWidth.Equals(0.0))
                {
                    AddVDEXTRAPARAM(entity, owner, add67);
                }
            }
        }

        /// <summary>
        /// Writes a POINT. The insertion point is written as stored, without the entity-coordinate
        /// transform, while the extrusion vector follows the usual non-default rule.
        /// </summary>
        private void AddPoint12(vdFigure entity, string owner, bool add67)
        {
            vdPoint cir = entity as vdPoint;
            AddRecord(0, "POINT");
            this.addcommonproperties12(cir, owner, add67);

            gPoint Center = cir.InsertionPoint;

            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            // extrusion vector
            Vector Norm = cir.ExtrusionVector;
            if (!Norm.x.Equals(0.0) || !Norm.y.Equals(0.0) || !Norm.z.Equals(1.0))
            {
                AddRecord(210, Norm.x);
                AddRecord(220, Norm.y);
                AddRecord(230, Norm.z);
            }
            FixAddXproperties(entity);
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes a 3DFACE only when the figure has exactly four vertices. With any other count
        /// nothing is written, not even the group 0 header.
        /// </summary>
        private void Add3DFace12(vdFigure entity, string owner, bool add67)
        {
            vd3DFace F = entity as vd3DFace;

            gPoints Points = F.VertexList;
            if (Points.Count != 4)
                return;

            AddRecord(0, "3DFACE");
            this.addcommonproperties12(F, owner, add67);
            AddRecord(10, Points[0].x);
            AddRecord(20, Points[0].y);
            AddRecord(30, Points[0].z);
            AddRecord(11, Points[1].x);
            AddRecord(21, Points[1].y);
            AddRecord(31, Points[1].z);
            AddRecord(12, Points[2].x);
            AddRecord(22, Points[2].y);
            AddRecord(32, Points[2].z);
            AddRecord(13, Points[3].x);
            AddRecord(23, Points[3].y);
            AddRecord(33, Points[3].z);
            // The visibility value is written as the number returned by GetHashCode.
            AddRecord(70, F.visibility.GetHashCode().ToString());
            FixAddXproperties(entity);
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Replaces an ellipse with a 128-sample polyline, so the output contains a POLYLINE and no
        /// ellipse record. If sampling yields no points, nothing is written.
        /// </summary>
        private void AddEllipse12(vdFigure entity, string owner, bool add67)
        {
            vdEllipse e = entity as vdEllipse;

            gPoints Points = e.GetSamplePoints(128, 0.0);
            if (Points.Count == 0)
                return;

            // The sampled points are transformed by the ellipse's ECSMatrix before they are copied
            // into the polyline.
            e.ECSMatrix.Transform(Points);
            // The temporary polyline is attached to the document without being registered, takes
            // the document defaults, and then copies the ellipse's properties so that the written
            // record keeps its layer and pen.
            vdPolyline polyline = new vdPolyline();
            polyline.SetUnRegisterDocument(this.MainDoc);
            polyline.setDocumentDefaults();
            polyline.MatchProperties(e, this.MainDoc);
            polyline.VertexList.AddRange(Points);
            AddPolyline12(polyline, owner, add67);
        }

        /// <summary>
        /// Writes a rectangle as a polyline of four sample points, transformed by its ECSMatrix.
        /// With fewer than four samples nothing is written.
        /// </summary>
        private void AddRect12(vdFigure entity, string owner, bool add67)
        {
            vdRect Rct = entity as vdRect;

            Vector Normal = Rct.ExtrusionVector;

            gPoints Points = Rct.GetSamplePoints(4, 0);

            if (Points.Count < 4)
                return;
            Rct.ECSMatrix.Transform(Points);
            vdPolyline polyline = new vdPolyline();
            polyline.SetUnRegisterDocument(this.MainDoc);
            polyline.setDocumentDefaults();
            polyline.MatchProperties(Rct, this.MainDoc);
            polyline.VertexList.AddRange(Points);
            AddPolyline12(polyline, owner, add67);

        }

        /// <summary>
        /// Writes a polyface mesh as an R12 POLYLINE: the header record, one VERTEX per mesh point,
        /// one VERTEX per face, then SEQEND. FaceList holds five integers per face, four vertex
        /// indices and a fifth entry, so its length must be a multiple of five; the face loop reads
        /// up to index i+4.
        /// </summary>
        private void AddPolyface12(vdFigure entity, string owner, bool add67)
        {
            vdPolyface polyf = entity as vdPolyface;
            gPoints Points = polyf.VertexList;

            Int32Array intList = polyf.FaceList;

            // An empty vertex list writes nothing, which also keeps Points[0] below in range.
            if (Points.Count == 0)
                return;

            // The header elevation is taken from the first vertex; X and Y are written as zero.
            double Z = Points[0].z;

            AddRecord(0, "POLYLINE");
            this.addcommonproperties12(polyf, owner, add67);
            AddRecord(66, "1"); //vertexes
            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(30, Z);
            // Group 70 = 64 marks the polyline as a polyface mesh. Groups 71 and 72 give the
            // vertex and face counts, and 10 face entries give 72 = "2".
            AddRecord(70, "64");
            AddRecord(71, Points.Count.ToString());

            int face_no = intList.Count / 5;
            AddRecord(72, face_no.ToString());
            FixAddXproperties(entity);
            AddURLTool(entity);

            if (entity.Label != "" || !entity.PenWidth.Equals(0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
            gPoint Point3;

            // Each mesh point becomes a VERTEX with a new handle, the polyface's layer and flag
            // 192.
            for (int i = 0; i < Points.Count; i++)
            {
                AddRecord(0, "VERTEX");
                AddRecord( 5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(polyf.Layer.Name))));
                Point3 = new gPoint(Points[i]);
                AddRecord(10, Point3.x);
                AddRecord(20, Point3.y);
                AddRecord(30, Point3.z);
                AddRecord(70, "192");  
            }

            // Each group of five entries becomes a face VERTEX with flag 128, whose groups 71 to
            // 74 carry the first four entries of the group.
            for (int i = 0; i < intList.Count; i += 5)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(8, Fix31CharLimit(StringToDXF(ValidateTableName12(polyf.Layer.Name))));

                // When the fifth entry is -1 the face writes color "0"; otherwise it writes the
                // polyface's pen color through fixColor.
                if (intList[i + 4] != -1)
                {
                    string Col = fixColor(polyf.PenColor);
                    AddRecord(62, Col);
                }
                else
                    AddRecord(62, "0");

                // Face records carry no position, so the coordinates are written as zeros.
                AddRecord(10, 0.0); //unused
                AddRecord(20, 0.0); //unused 
                AddRecord(30, 0.0);  //unused 

                AddRecord(70, "128");//flags
                AddRecord(71, intList[i].ToString());
                AddRecord(72, intList[i + 1].ToString());
                AddRecord(73, intList[i + 2].ToString());
                AddRecord(74, intList[i + 3].ToString());

            }
            // SEQEND closes the vertex sequence announced by group 66 in the header and takes a
            // new handle and the polyface's layer.
            AddRecord(0, "SEQEND");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(8, StringToDXF(ValidateTableName12(polyf.Layer.Name)));
        }
    }
}
