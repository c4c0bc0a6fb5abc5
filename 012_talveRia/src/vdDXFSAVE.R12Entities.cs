/*
 * Writes drawing figures as DXF R12 entity records, each as a sequence of AddRecord
 * group-code/value pairs emitted in call order. Every writer follows the same path: it emits the
 * type name with code 0, then addcommonproperties12, then its geometry, then FixAddXproperties and
 * AddURLTool, and finally AddVDEXTRAPARAM when the figure has a label, a nonzero pen width or, for
 * arcs and circles, a fill. Text-like entities, arcs, circles and inserts first move their points
 * through a matrix built by ApplyWCS2ECS from the extrusion vector. Most optional values are left
 * out when they equal their defaults. Ellipses and rectangles are not written directly; they are
 * sampled into a temporary polyline that AddPolyline12 writes.
 */
using System;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Render;
using System.Globalization;
using MiviTro.Professional.vdObjects;
using System.Collections.Generic;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdOperations;
using Microsoft.VisualBasic;
using MiviTro.Professional.Utilities;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        #region C11 Entity Save

        /// <summary>
        /// Writes an ATTDEF record; entity is expected to be a vdAttribDef, since any other figure
        /// makes the as-cast yield null. Its point, justification and flag logic matches
        /// AddAtribute12 and AddText12, but it ends with the prompt and tag strings.
        /// </summary>
        void AddAttrib12(vdFigure entity, string owner, bool add67)
        {
            vdAttribDef m_attrib = entity as vdAttribDef;
            AddRecord(0, "ATTDEF");
            addcommonproperties12(m_attrib, owner, add67);
            // Thickness is written only when it is not exactly zero.
            if (!m_attrib.Thickness.Equals(0.0))
                AddRecord(39, m_attrib.Thickness);

            Vector normal = m_attrib.ExtrusionVector;
            gPoint insertionpoint = m_attrib.InsertionPoint;
            gPoint alignmentpoint = m_attrib.AlignmentPoint;
            int horjustify = 0; int verjustify = 0;

            // The insertion and alignment points are converted through a matrix built from the
            // extrusion vector, so the coordinates written below are in the entity's own
            // extrusion-based system, while the normal itself is written unchanged.
            Matrix place = new Matrix();
            place.ApplyWCS2ECS(normal);
            insertionpoint = place.Transform(insertionpoint);
            alignmentpoint = place.Transform(alignmentpoint);

            // True for every justification except left/baseline, fit and aligned. For example,
            // left/baseline gives false, so the insertion point goes to codes 10/20/30 and the
            // alignment point to 11/21/31; right/baseline gives true, which swaps them.
            bool bytheposition = !(((m_attrib.VerJustify == VdConstVerJust.VdTextVerBaseLine && m_attrib.HorJustify == VdConstHorJust.VdTextHorLeft) ||
                (m_attrib.HorJustify == VdConstHorJust.VdTextHorFit || m_attrib.HorJustify == VdConstHorJust.VdTextHorAligned)));
            // Maps the horizontal mode to the DXF number: left 0, center 1, right 2, fit 3,
            // aligned 5, and 4 for center combined with vertical center.
            switch (m_attrib.HorJustify)
            {
                case VdConstHorJust.VdTextHorFit:  //3
                    horjustify = 3;
                    break;
                case VdConstHorJust.VdTextHorCenter:  //1
                    horjustify = 1;
                    // Center plus vertical center is written as horizontal 4. Through the second
                    // switch, that case then gets vertical value 2.
                    if (m_attrib.VerJustify == VdConstVerJust.VdTextVerCen)
                    {
                        horjustify = 4;
                    }
                    break;
                case VdConstHorJust.VdTextHorAligned://5
                    horjustify = 5;
                    break;
                case VdConstHorJust.VdTextHorLeft:
                    horjustify = 0;
                    break;
                case VdConstHorJust.VdTextHorRight:
                    horjustify = 2;
                    break;
            }
            // Maps the vertical mode: baseline 0, bottom 1, center 2, top 3. Any value not listed
            // keeps 0.
            switch (m_attrib.VerJustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    verjustify = 0;
                    if (horjustify == 4)
                        verjustify = 2;
                    break;
                case VdConstVerJust.VdTextVerBottom:
                    verjustify = 1;
                    break;
                case VdConstVerJust.VdTextVerCen:
                    verjustify = 2;
                    break;
                case VdConstVerJust.VdTextVerTop:
                    verjustify = 3;
                    break;
            }
            // This first point pair and the one written to codes 11/21/31 always come from
            // opposite points, chosen by bytheposition.
            if (bytheposition)
            {
                AddRecord(10, alignmentpoint.x);
                AddRecord(20, alignmentpoint.y);
                AddRecord(30, alignmentpoint.z);
            }
            else
            {
                AddRecord(10, insertionpoint.x);
                AddRecord(20, insertionpoint.y);
                AddRecord(30, insertionpoint.z);
            }
            AddRecord(40, m_attrib.Height);
            AddRecord(1, m_attrib.ValueString);
            // Rotation is held in radians and written in degrees. For example, PI/2 becomes 90. It
            // is skipped when it is within the equality tolerance of zero.
            double rot = m_attrib.Rotation * 180 / Math.PI;
            if (!Globals.AreEqual(rot, 0.0, equality))
                AddRecord(50, rot);
            // Width factor is skipped when it is within tolerance of 1.0, the default.
            if (!Globals.AreEqual(m_attrib.WidthFactor, 1.0, equality))
                AddRecord(41, m_attrib.WidthFactor);
            if (m_attrib.Flag != 0)
                AddRecord(71, m_attrib.Flag.GetHashCode().ToString());
            if (horjustify != 0)
                AddRecord(72, horjustify.ToString());
            // The style name is compared after invariant upper-casing, so "Standard" or "standard"
            // is also left out, but any other name is written as stored.
            if (!m_attrib.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
                AddRecord(7, m_attrib.Style.Name);

            if (bytheposition)
            {
                AddRecord(11, insertionpoint.x);
                AddRecord(21, insertionpoint.y);
                AddRecord(31, insertionpoint.z);
            }
            else
            {
                AddRecord(11, alignmentpoint.x);
                AddRecord(21, alignmentpoint.y);
                AddRecord(31, alignmentpoint.z);
            }
            // The extrusion vector is written only when it differs exactly from (0, 0, 1). A
            // vector such as (0, 0, 0.9999999) is still written.
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            // Code 3 carries the prompt and code 2 the tag; these are specific to attribute
            // definitions.
            AddRecord(3, m_attrib.PromptString);
            AddRecord(2, m_attrib.TagString);
            // Bit flags: 1 when invisible, 2 when constant. Both set gives 3, and neither gives 0,
            // which is still written.
            int flags = 0;
            if (m_attrib.InVisibleMode) flags += 1;
            if (m_attrib.IsConstant) flags += 2;
            AddRecord(70, flags.ToString());
            AddRecord(74, verjustify.ToString());

            FixAddXproperties(entity);
            AddURLTool(entity);
            // The extra-parameter block is added only when the figure has a nonempty label or a
            // nonzero pen width.
            if (m_attrib.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes an ATTRIB record for a vdAttrib, using the same point, justification and flag
        /// handling as AddAttrib12. It is called by AddInsert12 with the insert's handle as owner,
        /// once for each attribute.
        /// </summary>
        void AddAtribute12(vdFigure entity, string owner, bool add67)
        {
            vdAttrib m_attrib = entity as vdAttrib;
            AddRecord(0, "ATTRIB");
            addcommonproperties12(m_attrib, owner, add67);
            if (!m_attrib.Thickness.Equals(0.0))
                AddRecord(39, m_attrib.Thickness);

            // As in the other text writers, both points are moved into the extrusion-based system
            // before the justification decides which of them goes to codes 10/20/30.
            Vector normal = m_attrib.ExtrusionVector;
            gPoint insertionpoint = m_attrib.InsertionPoint;
            gPoint alignmentpoint = m_attrib.AlignmentPoint;
            int horjustify = 0; int verjustify = 0;

            Matrix place = new Matrix();
            place.ApplyWCS2ECS(normal);
            insertionpoint = place.Transform(insertionpoint);
            alignmentpoint = place.Transform(alignmentpoint);

            bool bytheposition = !(((m_attrib.VerJustify == VdConstVerJust.VdTextVerBaseLine && m_attrib.HorJustify == VdConstHorJust.VdTextHorLeft) ||
                (m_attrib.HorJustify == VdConstHorJust.VdTextHorFit || m_attrib.HorJustify == VdConstHorJust.VdTextHorAligned)));
            switch (m_attrib.HorJustify)
            {
                case VdConstHorJust.VdTextHorFit:  //3
                    horjustify = 3;
                    break;
                case VdConstHorJust.VdTextHorCenter:  //1
                    horjustify = 1;
                    if (m_attrib.VerJustify == VdConstVerJust.VdTextVerCen)
                    {
                        horjustify = 4;
                    }
                    break;
                case VdConstHorJust.VdTextHorAligned://5
                    horjustify = 5;
                    break;
                case VdConstHorJust.VdTextHorLeft:
                    horjustify = 0;
                    break;
                case VdConstHorJust.VdTextHorRight:
                    horjustify = 2;
                    break;
            }
            switch (m_attrib.VerJustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    verjustify = 0;
                    if (horjustify == 4)
                        verjustify = 2;
                    break;
                case VdConstVerJust.VdTextVerBottom:
                    verjustify = 1;
                    break;
                case VdConstVerJust.VdTextVerCen:
                    verjustify = 2;
                    break;
                case VdConstVerJust.VdTextVerTop:
                    verjustify = 3;
                    break;
            }
            if (bytheposition)
            {
                AddRecord(10, alignmentpoint.x);
                AddRecord(20, alignmentpoint.y);
                AddRecord(30, alignmentpoint.z);
            }
            else
            {
                AddRecord(10, insertionpoint.x);
                AddRecord(20, insertionpoint.y);
                AddRecord(30, insertionpoint.z);
            }
            AddRecord(40, m_attrib.Height);
            AddRecord(1, m_attrib.ValueString);
            double rot = m_attrib.Rotation * 180 / Math.PI;
            if (!Globals.AreEqual(rot, 0.0, equality))
                AddRecord(50, rot);
            if (!Globals.AreEqual(m_attrib.WidthFactor, 1.0, equality))
                AddRecord(41, m_attrib.WidthFactor);
            if (m_attrib.Flag != 0)
                AddRecord(71, m_attrib.Flag.GetHashCode().ToString());
            if (horjustify != 0)
                AddRecord(72, horjustify.ToString());
            if (!m_attrib.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
                AddRecord(7, m_attrib.Style.Name);

            if (bytheposition)
            {
                AddRecord(11, insertionpoint.x);
                AddRecord(21, insertionpoint.y);
                AddRecord(31, insertionpoint.z);
            }
            else
            {
                AddRecord(11, alignmentpoint.x);
                AddRecord(21, alignmentpoint.y);
                AddRecord(31, alignmentpoint.z);
            }
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            // The attribute subclass marker is emitted before the tag. This record has no prompt
            // string, unlike the ATTDEF output.
            AddRecord(100, "AcDbAttribute");
            AddRecord(2, m_attrib.TagString);
            int flags = 0;
            if (m_attrib.InVisibleMode) flags += 1;
            if (m_attrib.IsConstant) flags += 2;
            AddRecord(70, flags.ToString());
            AddRecord(74, verjustify.ToString());
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (m_attrib.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes an INSERT record for a vdInsert. When it has attributes, they are written right
        /// after it as ATTRIB records and closed by a SEQEND record, so nothing else may be emitted
        /// between these steps.
        /// </summary>
        void AddInsert12(vdFigure entity, string owner, bool add67)
        {
            vdInsert insert = entity as vdInsert;
            
            // The matrix is prepared before any output, but it is only used to convert the
            // insertion point.
            Vector normal= insert.ExtrusionVector;
            Matrix place = new Matrix();
            place.ApplyWCS2ECS(normal);
            AddRecord(0, "INSERT");
            addcommonproperties12(insert, owner, add67);
            int attnum = insert.Attributes.Count;
            // Code 66 with "1" tells readers that attribute records follow this insert. It must
            // agree with the SEQEND block written at the end.
            if (attnum != 0)
                AddRecord(66, "1");//Varies Set if attributes follow
            // The block name is validated first, then converted with StringToDXF, and only then
            // cut to the 31-character limit, so the limit applies to the converted text.
            AddRecord(2, Fix31CharLimit(StringToDXF(ValidateTableName12(insert.Block.Name))));
            gPoint pos = place.Transform(insert.InsertionPoint);
            AddRecord(10, pos.x);
            AddRecord(20, pos.y);
            AddRecord(30, pos.z);

            // Each scale factor is written only when it is not exactly 1.0, so the default is
            // implied.
            if (insert.Xscale != 1.0) AddRecord(41, insert.Xscale);
            if (insert.Yscale != 1.0) AddRecord(42, insert.Yscale);
            if (insert.Zscale != 1.0) AddRecord(43, insert.Zscale);
            // Unlike the text writers, this test checks the raw radian value for exact zero rather
            // than using the equality tolerance.
            double rot = (insert.Rotation * 180 / Math.PI);
            if (!insert.Rotation.Equals(0.0))
                AddRecord(50, rot);
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (insert.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
            // The attributes come after the insert's own xproperties and extra parameters, so that
            // those records stay attached to the INSERT.
            if (attnum != 0)
            {
                // Each attribute is written with the insert's handle as its owner.
                foreach (vdAttrib item in insert.Attributes)
                {
                    AddAtribute12(item, insert.Handle.ToStringValue(), add67);
                }
                // SEQEND gets a new handle from MainDoc.CreateNewHandle on every save and takes
                // the insert's layer name through the same validation and conversion as other
                // table names.
                AddRecord(0, "SEQEND");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(8, StringToDXF(ValidateTableName12(insert.Layer.Name)));
            }
        }
        /// <summary>
        /// Writes a TEXT record for a vdText. The point swapping and justification mapping match
        /// the attribute writers; the differences are the underline handling, StringToDXF
        /// conversion of the text, and the vertical justification under code 73.
        /// </summary>
        void AddText12(vdFigure entity, string owner, bool add67)
        {
            vdText m_text = entity as vdText;
            AddRecord(0, "TEXT");
            addcommonproperties12(m_text, owner, add67);
            if (!m_text.Thickness.Equals(0.0))
                AddRecord(39, m_text.Thickness);

            Vector normal = m_text.ExtrusionVector;
            gPoint insertionpoint = m_text.InsertionPoint;
            gPoint alignmentpoint = m_text.AlignmentPoint;
            int horjustify = 0; int verjustify = 0;

            Matrix place = new Matrix();
            place.ApplyWCS2ECS(normal);
            insertionpoint = place.Transform(insertionpoint);
            alignmentpoint = place.Transform(alignmentpoint);

            // Same rule as in AddAttrib12. For example, center/top gives true, so the alignment
            // point is written first and the insertion point second.
            bool bytheposition = !(((m_text.VerJustify == VdConstVerJust.VdTextVerBaseLine && m_text.HorJustify == VdConstHorJust.VdTextHorLeft) ||
                (m_text.HorJustify == VdConstHorJust.VdTextHorFit || m_text.HorJustify == VdConstHorJust.VdTextHorAligned)));
            switch (m_text.HorJustify)
            {
                case VdConstHorJust.VdTextHorFit:  //3
                    horjustify = 3;
                    break;
                case VdConstHorJust.VdTextHorCenter:  //1
                    horjustify = 1;
                    if (m_text.VerJustify == VdConstVerJust.VdTextVerCen)
                    {
                        horjustify = 4;
                    }
                    break;
                case VdConstHorJust.VdTextHorAligned://5
                    horjustify = 5;
                    break;
                case VdConstHorJust.VdTextHorLeft:
                    horjustify = 0;
                    break;
                case VdConstHorJust.VdTextHorRight:
                    horjustify = 2;
                    break;
            }
            switch (m_text.VerJustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    verjustify = 0;
                    if (horjustify == 4)
                        verjustify = 2;
                    break;
                case VdConstVerJust.VdTextVerBottom:
                    verjustify = 1;
                    break;
                case VdConstVerJust.VdTextVerCen:
                    verjustify = 2;
                    break;
                case VdConstVerJust.VdTextVerTop:
                    verjustify = 3;
                    break;
            }
            if (bytheposition)
            {
                AddRecord(10, alignmentpoint.x);
                AddRecord(20, alignmentpoint.y);
                AddRecord(30, alignmentpoint.z);
            }
            else
            {
                AddRecord(10, insertionpoint.x);
                AddRecord(20, insertionpoint.y);
                AddRecord(30, insertionpoint.z);
            }
           
            // Height is always written, even when zero.
            AddRecord(40, m_text.Height);
            // The style is looked up by name in the document's table. If no style with that name
            // is found, no underline check is made and the text is written unchanged.
            vdTextstyle ts = MainDoc.TextStyles.FindName(m_text.Style.Name);
            string textString = m_text.TextString;
            if (ts != null)
            {
                if (ts.Extra.IsUnderLine)
                {
                    // Underline comes from the text style, so the written text is prefixed with
                    // the underline control code, unless it already starts with it. The entity's
                    // own TextString is left as it is.
                    if (!textString.StartsWith("%%u"))
                        textString = "%%u" + textString;
                }
            }
            // The text, with any added underline prefix, is converted by StringToDXF before
            // writing.
            AddRecord(1, StringToDXF(textString));
            double rot = m_text.Rotation * 180 / Math.PI;
            if (!Globals.AreEqual(rot, 0.0, equality))
                AddRecord(50, rot);
            if (!Globals.AreEqual(m_text.WidthFactor, 1.0, equality))
                AddRecord(41, m_text.WidthFactor);
            if (m_text.Flag != 0)
                AddRecord(71, m_text.Flag.GetHashCode().ToString());
            if (horjustify != 0)
                AddRecord(72, horjustify.ToString());
            if (!m_text.Style.Name.ToUpper(CultureInfo.InvariantCulture).Equals("STANDARD"))
                AddRecord(7, m_text.Style.Name);

            if (bytheposition)
            {
                AddRecord(11, insertionpoint.x);
                AddRecord(21, insertionpoint.y);
                AddRecord(31, insertionpoint.z);
            }
            else
            {
                AddRecord(11, alignmentpoint.x);
                AddRecord(21, alignmentpoint.y);
                AddRecord(31, alignmentpoint.z);
            }
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            // For TEXT the vertical justification uses code 73, whereas the attribute writers use
            // 74. It is always written, including 0.
            AddRecord(73, verjustify.ToString());
            FixAddXproperties(entity);
            AddURLTool(entity);
          
            // The label and pen width condition here is the same as in the other entity writers.
            if (m_text.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes an ARC record for a vdArc. The center is converted into the extrusion-based
        /// system, and the radius and angles are always written.
        /// </summary>
        void AddArc12(vdFigure entity, string owner, bool add67)
        {
            vdArc m_arc = entity as vdArc;
            AddRecord(0, "ARC");
            addcommonproperties12(m_arc, owner, add67);
            if (!m_arc.Thickness.Equals(0.0))
                AddRecord(39, m_arc.Thickness);
            gPoint center = m_arc.Center;
            Vector normal = m_arc.ExtrusionVector;
            Matrix place = new Matrix();
            place.ApplyWCS2ECS(normal);
            // Only the center is transformed; the radius does not change under this conversion.
            center = place.Transform(center);
            AddRecord(10, center.x);
            AddRecord(20, center.y);
            AddRecord(30, center.z);
            AddRecord(40, m_arc.Radius);
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            AddRecord(100, "AcDbArc");
            // Start and end angles are converted from radians to degrees and written even when
            // zero. For example, 0 and PI give 0 and 180.
            double st = (m_arc.StartAngle) * 180 / Math.PI; double ed = m_arc.EndAngle * 180 / Math.PI;
            AddRecord(50, st);
            AddRecord(51, ed);
            FixAddXproperties(entity);
            AddURLTool(entity);
            // Extra parameters are considered only when HatchProperties exists. Then a fill mode
            // other than none, a label or a pen width triggers them.
            if (m_arc.HatchProperties != null)
            {
                if (m_arc.HatchProperties.FillMode != VdConstFill.VdFillModeNone || m_arc.Label != "" || !entity.PenWidth.Equals(0.0))
                    AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        /// <summary>
        /// Writes a LINE record for a vdLine. Start and end points are written as stored, with no
        /// extrusion transform, and no extrusion vector is emitted.
        /// </summary>
        void AddLine12(vdFigure entity, string owner, bool add67)
        {
            vdLine m_line = entity as vdLine;
            AddRecord(0, "LINE");
            addcommonproperties12(m_line, owner, add67);
            if (!m_line.Thickness.Equals(0.0))
                AddRecord(39, m_line.Thickness);
            gPoint pos = m_line.StartPoint;
            AddRecord(10, pos.x);
            AddRecord(20, pos.y);
            AddRecord(30, pos.z);
            pos = m_line.EndPoint;
            AddRecord(11, pos.x);
            AddRecord(21, pos.y);
            AddRecord(31, pos.z);
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (m_line.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes a CIRCLE record for a vdCircle. It follows the same steps as AddArc12 without the
        /// subclass marker and angles.
        /// </summary>
        void AddCircle12(vdFigure entity, string owner, bool add67)
        {
            vdCircle m_circle = entity as vdCircle;
            AddRecord(0, "CIRCLE");
            addcommonproperties12(entity, owner, add67);
            if (!m_circle.Thickness.Equals(0.0))
                AddRecord(39, m_circle.Thickness);
            gPoint center = m_circle.Center;
            Vector normal = m_circle.ExtrusionVector;
            Matrix place = new Matrix();
            place.ApplyWCS2ECS(normal);
            center = place.Transform(center);
            AddRecord(10, center.x);
            AddRecord(20, center.y);
            AddRecord(30, center.z);
            AddRecord(40, m_circle.Radius);
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            FixAddXproperties(entity);
            AddURLTool(entity);
            // As for arcs, a circle without HatchProperties never gets the extra-parameter block,
            // even when it has a label.
            if (m_circle.HatchProperties != null)
            {
                if (m_circle.HatchProperties.FillMode != VdConstFill.VdFillModeNone || m_circle.Label != "" || !entity.PenWidth.Equals(0.0))
                    AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        /// <summary>
        /// Writes a POINT record for a vdPoint. The position is written as stored, but a
        /// non-default extrusion vector is still emitted.
        /// </summary>
        void AddPoint12(vdFigure entity, string owner, bool add67)
        {
            vdPoint m_point = entity as vdPoint;
            AddRecord(0, "POINT");
            addcommonproperties12(m_point, owner, add67);
            gPoint pos = m_point.InsertionPoint;
            AddRecord(10, pos.x);
            AddRecord(20, pos.y);
            AddRecord(30, pos.z);
            Vector normal = m_point.ExtrusionVector;
            if (!normal.x.Equals(0.0) || !normal.y.Equals(0.0) || !normal.z.Equals(1.0))
            {
                AddRecord(210, normal.x);
                AddRecord(220, normal.y);
                AddRecord(230, normal.z);
            }
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (m_point.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Writes a 3DFACE record for a vd3DFace whose four corners go to codes 10-13, 20-23 and
        /// 30-33 in vertex order.
        /// </summary>
        void Add3DFace12(vdFigure entity, string owner, bool add67)
        {
            vd3DFace face = entity as vd3DFace;
            gPoints vertexes = face.VertexList;
            // A face whose vertex list is not exactly four long is skipped before the type record
            // is written, so no partial entity appears in the output.
            if (vertexes.Count != 4) return;
            AddRecord(0, "3DFACE");
            addcommonproperties12(face, owner, add67);
            AddRecord(10, vertexes[0].x);
            AddRecord(20, vertexes[0].y);
            AddRecord(30, vertexes[0].z);
            AddRecord(11, vertexes[1].x);
            AddRecord(21, vertexes[1].y);
            AddRecord(31, vertexes[1].z);
            AddRecord(12, vertexes[2].x);
            AddRecord(22, vertexes[2].y);
            AddRecord(32, vertexes[2].z);
            AddRecord(13, vertexes[3].x);
            AddRecord(23, vertexes[3].y);
            AddRecord(33, vertexes[3].z);
            // The face's visibility value is written as an integer under code 70, together with
            // the four corners.
            AddRecord(70, face.visibility.GetHashCode().ToString());
            FixAddXproperties(entity);
            AddURLTool(entity);
            if (face.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }
        /// <summary>
        /// Stores an ellipse as a polyline approximation, because this writer emits no ellipse
        /// record of its own.
        /// </summary>
        void AddEllipse12(vdFigure entity, string owner, bool add67)
        {
            vdEllipse m_ell = entity as vdEllipse;
            // Takes 128 sample points along the ellipse. With none returned, nothing at all is
            // written.
            gPoints polypoints = m_ell.GetSamplePoints(128, 0);
            if (polypoints.Count == 0) return;
            // The sampled points are transformed by the ellipse's ECSMatrix in place before they
            // are copied into the polyline.
            m_ell.ECSMatrix.Transform(polypoints);
            vdPolyline pline = new vdPolyline();
            // The temporary polyline is attached to MainDoc without being registered, gets
            // document defaults, and then copies the ellipse's properties. Writing it through
            // AddPolyline12 then follows the usual common-property and extra-parameter path.
            pline.SetUnRegisterDocument(MainDoc);
            pline.setDocumentDefaults();
            pline.MatchProperties(m_ell, MainDoc);
            pline.VertexList.AddRange(polypoints);
            AddPolyline12(pline, owner, add67);
        }
        /// <summary>
        /// Stores a rectangle as a polyline in the same way as AddEllipse12. The extrusion vector
        /// read here is not written by this method.
        /// </summary>
        void AddRect12(vdFigure entity, string owner, bool add67)
        {
            vdRect m_rect = entity as vdRect;
            Vector normal = m_rect.ExtrusionVector;
            gPoints polypoints = m_rect.GetSamplePoints(4, 0);
            // Fewer than four sample points means nothing is written for the rectangle.
            if (polypoints.Count < 4) return;
            m_rect.ECSMatrix.Transform(polypoints);
            vdPolyline pline = new vdPolyline();
            pline.SetUnRegisterDocument(MainDoc);
            pline.setDocumentDefaults();
            pline.MatchProperties(m_rect, MainDoc);
            pline.VertexList.AddRange(polypoints);
            AddPolyline12(pline, owner, add67);
        }

        #endregion
    }
}
