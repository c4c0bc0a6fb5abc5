/*
 * Writes drawing entities as DXF group-code and value pairs through AddRecord, with one method per
 * kind: multiline text, dimensions, arc-aligned text, block inserts with their attributes, and
 * hatches built from a closed curve. Each writer emits the entity name under group 0 and calls
 * addcommonproperties, or addhatchcommonproperties for hatches, before its own geometry groups.
 * Most then finish with Addxproperties and AddURLTool, and call AddVDEXTRAPARAM when the entity
 * has a label or a nonzero pen width. addVDEXTRAhatch works out the normal and elevation from the
 * underlying curve and hands the boundary loop to AddHatchCurves. The methods share the
 * LeaderMtextHandles list, the dimsDict map from dimension to block, MainDoc, and the version
 * number that gates some groups.
 */
using System;
using System.Collections.Generic;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.ComponentModel;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Generics;
using MiviTro.Render;
using System.Globalization;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        #region addEntity
        /// <summary>
        /// Writes one MTEXT entity from a vdMText, so the figure passed in must be a vdMText.
        /// LeaderHandle is passed unchanged to addcommonproperties. The method writes nothing at
        /// all when the text's handle is already in LeaderMtextHandles.
        /// </summary>
        private void AddMText(vdFigure entity, string owner, bool add67,string LeaderHandle)
        {
            vdMText en = entity as vdMText;
            // Leader texts add their handle to the list at the end of this method. Once a handle
            // is there, any later call for the same text returns before writing anything, so a
            // leader text is written at most once.
            if (IsLeaderMtext(en.Handle.ToStringValue()))
                return;

            AddRecord(0, "MTEXT");
            addcommonproperties(en, owner, "AcDbMText", add67, LeaderHandle);
            // Group 39 is written only for a nonzero thickness, and the comparison is exact.
            if (!en.Thickness.Equals(0f))
                AddRecord(39, en.Thickness);
            gPoint normalVector = en.ExtrusionVector;
            // The insertion point is written under groups 10, 20 and 30 as stored, with no ECS
            // transform. The extrusion is written separately under group 210.
            gPoint Center = new gPoint(en.InsertionPoint);
            AddRecord(10, Center.x);
            AddRecord(20, Center.y);
            AddRecord(30, Center.z);
            // Group 40 is the text height and group 41 is the reference box width.
            AddRecord(40, en.Height);
            AddRecord(41, en.BoxWidth );
            // Starts at 1 (top left), so any justification pair that no case below matches is
            // written as top left.
            int Att = 1;
            VdConstVerJust j = en.VerJustify;

            switch (en.HorJustify)
            {
                case VdConstHorJust.vdTextHorLeft:

                    switch (j)
                    {
                        case VdConstVerJust.vdTextVertBottom:
                            Att = 7;
                            break;
                        case VdConstVerJust.vdTextVertMiddle:
                            Att = 4;
                            break;
                        case VdConstVerJust.vdTextVertTop:
                        case VdConstVerJust.vdTextVertLine:
                            Att = 1;
                            break;
                    }

                    break;
                case VdConstHorJust.vdTextHorRight:
                    switch (j)
                    {
                        case VdConstVerJust.vdTextVertBottom:
                            Att = 9;
                            break;
                        case VdConstVerJust.vdTextVertMiddle:
                            Att = 6;
                            break;
                        case VdConstVerJust.vdTextVertTop:
                        case VdConstVerJust.vdTextVertLine:
                            Att = 3;
                            break;
                    }
                    break;
                case VdConstHorJust.vdTextHorCenter:
                    {
                        switch (j)
                        {
                            case VdConstVerJust.vdTextVertBottom:
                                Att = 8;
                                break;
                            case VdConstVerJust.vdTextVertMiddle:
                                Att = 5;
                                break;
                            case VdConstVerJust.vdTextVertTop:
                            case VdConstVerJust.vdTextVertLine:
                                Att = 2;
                                break;
                        }

                    }
                    break;
            }
          

            // The attachment point numbers the 3x3 grid row by row from the top left. Top or
            // baseline gives 1 to 3, middle gives 4 to 6, and bottom gives 7 to 9. Left, center and
            // right add 0, 1 and 2 in that order. Any combination not matched above keeps the
            // default of 1.
            AddRecord(71,Att.ToString());

            // Drawing direction is always written as 1, which means left to right in MTEXT.
            AddRecord(72, "1");

            // StringToDXF runs first, and then every kind of line break becomes the MTEXT
            // paragraph code \P. CRLF is replaced before LF so that a Windows break becomes one
            // \P; replacing LF first would leave a stray \r behind each break.
            string text = StringToDXF(en.TextString);
            text = text.Replace("\r\n", "\\P");
            text = text.Replace("\n", "\\P");
            text = text.Replace("\\N", "\\P");

            // The length is measured after the replacements, so each added \P counts toward the
            // 256-character limit.
            int Len = text.Length;
            if (Len < 256)
            {
                AddRecord(1, text);
            }
            else
            {
                // Text of 256 characters or more is split into 255-character pieces. The earlier
                // pieces go in group 3 and the last in group 1. For example, 600 characters gives
                // 255 and 255 in group 3, then 90 in group 1.
                int ii = Len;
                int count = 0;
                string subStr;

                // The loop runs only while more than 255 characters remain, so a final remainder
                // of exactly 255 goes to group 1. For example, 510 characters writes 255 in group
                // 3, and count becomes 255. Since 510 minus 255 is not above 255, the loop stops
                // and the other 255 go in group 1.
                while (ii - count > 255)
                {
                    subStr = text.Substring(count, 255);
                    AddRecord(3, subStr);

                    count += subStr.Length;
                }
                AddRecord(1, text.Substring(count));
            }


            // The style name passes through ValidateTableName and then StringToDXF. This keeps it
            // consistent with how table names are written elsewhere in this class.
            AddRecord(7, StringToDXF(ValidateTableName(en.Style.Name)));

            // The extrusion groups are left out only when the vector is exactly (0, 0, 1), the
            // default normal. Any other vector, however close, is written.
            if (!(normalVector.x.Equals(0.0) && normalVector.y.Equals(0.0) && normalVector.z.Equals(1.0)))
            {
                AddRecord(210, normalVector.x);
                AddRecord(220, normalVector.y);
                AddRecord(230, normalVector.z);
            }

            // The text direction comes from a matrix that rotates by the text rotation about Z and
            // then applies the extrusion's WCS-to-ECS transform. The resulting X axis goes out as
            // groups 11, 21 and 31.
            Matrix Mt = new Matrix();
            Mt.RotateZMatrix(en.Rotation);
            Mt.ApplyWCS2ECS(en.ExtrusionVector );

            AddRecord(11, Mt.Xdir.x);
            AddRecord(21, Mt.Xdir.y);
            AddRecord(31, Mt.Xdir.z);
            AddRecord(42, en.BoxWidth);
            // The line spacing style's integer value is shifted up by one, so a style value of 0
            // is written as 1.
            AddRecord(73, ((int)en.LineSpaceStyle+1).ToString());
            AddRecord(44, en.LineSpacingFactor);

            // The background mask groups are written only for versions above 2009. Group 90 is 3
            // when the mask is on and its colour is flagged as the background colour, 1 when the
            // mask is on otherwise, and 0 when the mask is off.
            if (version > 2009)
            {

                if (en.BackGroundMask && en.BackGroundMaskColor != null && en.BackGroundMaskColor.IsBackGround)
                { AddRecord(90, 3); }
                else if (en.BackGroundMask)
                    AddRecord(90, 1);
                else
                    AddRecord(90, 0);


                // Groups 63, 421 and 45 appear only when the mask is on and has a colour. Group
                // 421 is added only for an explicit ByColor colour, through GetRGB.
                if (en.BackGroundMaskColor != null)
                    if (en.BackGroundMask)
                        if (en.BackGroundMaskColor != null)
                        {
                            AddRecord(63, fixColor(en.BackGroundMaskColor));
                            if (en.BackGroundMaskColor.ColorFlag == vdColor.vdColorModeFlag.ByColor)
                                AddRecord(421, GetRGB(en.BackGroundMaskColor));

                            // The border offset is written as a scale relative to the text height,
                            // plus one. For example, an offset of 0.5 on text of height 2.5 gives
                            // 0.5 / 2.5 + 1 = 1.2. Group 45 is left out when the offset is zero or
                            // negative.
                            if (en.BackGroundMaskOffset > 0)
                            {
                                AddRecord(45, ((en.BackGroundMaskOffset / en.Height)) + 1);
                            }


                        }


            }



            Addxproperties(entity);
            AddURLTool(entity);
            if ((entity.Label != "") || (!entity.PenWidth.Equals(0.0)))
                AddVDEXTRAPARAM(entity, owner, add67);

            // Recording the handle only after the entity has been fully written makes the check at
            // the top skip it on any later call.
            if (en.isLeaderMtext)
                LeaderMtextHandles.AddItem(en.Handle.ToStringValue());
            
        }

        /// <summary>
        /// Does a linear, exact, case-sensitive string match of the handle against every recorded
        /// leader text handle. It returns false when the list is empty.
        /// </summary>
        private bool IsLeaderMtext(string hand)
        {

            foreach (string c in LeaderMtextHandles)
            {
                if (hand == c) return true;
            }

            return false;
        }

        /// <summary>
        /// Writes one DIMENSION entity. The dimension block comes from dimsDict, and the
        /// type-specific definition points come from the dimension's type. ecs is the inverse of
        /// the dimension's ECS matrix and is used only for the text position.
        /// </summary>
        private void AddDimension(vdFigure entity, string owner, bool add67)
        {
            vdDimension en = entity as vdDimension;
            Matrix matrix = new Matrix();
            gPoint defpoint1 = new MiviTro.Geometry.gPoint();
            gPoint normalVector = en.ExtrusionVector;
            gPoint Center; 
            gPoint tmp;
           Matrix ecs = en.ECSMatrix.GetInvertion();
            AddRecord(0, "DIMENSION");
            addcommonproperties(en, owner, "AcDbDimension", add67,"");

            vdBlock blk = null;
            // Group 2, the block name, is written only when dimsDict holds a non-null block for
            // this dimension. Otherwise the entity has no block reference group.
            if (this.dimsDict.TryGetValue(en, out blk))
            {
                if (blk != null)
                    AddRecord(2, blk.Name);
            }

            if (en != null)
            {
                // The line position is written as stored. The text position is first mapped
                // through the inverted ECS matrix before groups 11, 21 and 31.
                Center = new gPoint(en.LinePosition);
                AddRecord(10, Center.x);
                AddRecord(20, Center.y);
                AddRecord(30, Center.z);

                Center = new gPoint(en.TextPosition);
                tmp = ecs.Transform(Center);
                AddRecord(11, tmp.x);
                AddRecord(21, tmp.y);
                AddRecord(31,tmp.z);

                // The flag is the dimension type enum's hash code, plus 32, plus 128 when a user
                // text position is used. For an int-based enum, the hash code equals its value.
                // For example, a type of value 1 with a moved text position writes 1 + 32 + 128 =
                // 161.
                int dimFlag = 0;

                if (!en.UsingDefaultTextPosition)
                {
                    dimFlag = en.dimType.GetHashCode() + 32 + 128;
                }
                else
                {
                    dimFlag = en.dimType.GetHashCode() + 32;
                }
                AddRecord(70, dimFlag.ToString());

                if (en.Measurement!=0)
                    AddRecord(42, en.Measurement);

                // Group 71, the text attachment point, is always written as 0.
                AddRecord(71, "0");

                if (!(normalVector.x.Equals(0.0) && normalVector.y.Equals(0.0) && normalVector.z.Equals(1.0)))
                 {
                     AddRecord(210, normalVector.x);
                     AddRecord(220, normalVector.y);
                    AddRecord(230, normalVector.z);
                 }

                // Line breaks become \P, with CRLF replaced before LF for the same reason as in
                // MTEXT. Here StringToDXF runs after the replacement, and group 1 is left out when
                // the dimension text is empty.
                string txstr = en.dimText;
                txstr = txstr.Replace("\r\n", "\\P");
                txstr = txstr.Replace("\n", "\\P");

                if (en.dimText != "")
                    AddRecord(1, StringToDXF(txstr));

                AddRecord(42, en.DimLength);


                // A dimension with no style is written with the document's Standard dimension
                // style name.
                if (en.Style == null)
                {
                   AddRecord(3, StringToDXF(MainDoc.DimStyles.Standard.Name));
                }
                else
                    AddRecord(3, StringToDXF(en.Style.Name));

                // Radians are converted to degrees with a literal value of pi. The same conversion
                // is used for the rotated dimension angle and for the arc and insert angles below.
                AddRecord(51, en.HorizontalRotation * 180 / 3.1415926535898);

                // Only the five types listed get subclass groups and definition points. Any other
                // type goes straight to the trailing extended data with no type-specific groups.
                switch (en.dimType)
                {
                    // A rotated dimension writes the aligned subclass marker with both definition
                    // points and the angle in degrees, and then the rotated subclass marker. In
                    // DXF, a rotated dimension carries both subclass markers in this order.
                    case VdConstDimType.dimRotated:
                        {
                            AddRecord(100, "AcDbAlignedDimension");
                            defpoint1 = en.DefPoint1;

                            AddRecord(13, defpoint1.x);
                            AddRecord(23, defpoint1.y);
                            AddRecord(33, defpoint1.z);

                            defpoint1 = en.DefPoint2;
                            AddRecord(14, defpoint1.x);
                            AddRecord(24, defpoint1.y);
                            AddRecord(34, defpoint1.z);
                            double angler = en.Rotation * 180 / 3.1415926535898;

                           
                            AddRecord(50, angler);

                            AddRecord(100, "AcDbRotatedDimension");
                            
                            
                        } break;
                    case VdConstDimType.dimAligned:
                        {
                            AddRecord(100, "AcDbAlignedDimension");
                            defpoint1 = en.DefPoint1;

                            AddRecord(13, defpoint1.x);
                            AddRecord(23, defpoint1.y);
                            AddRecord(33, defpoint1.z);

                            defpoint1 = en.DefPoint2;
                            AddRecord(14, defpoint1.x);
                            AddRecord(24, defpoint1.y);
                            AddRecord(34, defpoint1.z);
                        }break;
                        

                    // Diameter and radial dimensions write only DefPoint1, under group 15,
                    // followed by a zero leader length.
                    case VdConstDimType.dimDiameter:
                        {
                            AddRecord(100, "AcDbDiametricDimension");
                            defpoint1 = en.DefPoint1;
                            AddRecord(15, defpoint1.x);
                            AddRecord(25, defpoint1.y);
                            AddRecord(35, defpoint1.z);

                            AddRecord(40, 0); //LeaderLength Always Zero it seems.

                        } break;
                    case VdConstDimType.dimRadial:
                        {
                            AddRecord(100, "AcDbRadialDimension");

                            defpoint1 = en.DefPoint1;
                            AddRecord(15, defpoint1.x);
                            AddRecord(25, defpoint1.y);
                            AddRecord(35, defpoint1.z);

                            AddRecord(40, 0); //LeaderLength Always Zero it seems.

                        } break;
                    // For the three-point angle, DefPoint3 and DefPoint4 go under groups 13 and
                    // 14, and DefPoint1 goes under group 15.
                    case VdConstDimType.dimAngular3P:
                        {
                            AddRecord(100, "AcDb3PointAngularDimension");

                            defpoint1 = en.DefPoint3;
                            AddRecord(13, defpoint1.x);
                            AddRecord(23, defpoint1.y);
                            AddRecord(33, defpoint1.z);

                            defpoint1 = en.DefPoint4;
                            AddRecord(14, defpoint1.x);
                            AddRecord(24, defpoint1.y);
                            AddRecord(34, defpoint1.z);

                            defpoint1 = en.DefPoint1;
                            AddRecord(15, defpoint1.x);
                            AddRecord(25, defpoint1.y);
                            AddRecord(35, defpoint1.z);

                        } break;

                }


                // Dimension style overrides are written through addDimOvewriteValues, between the
                // URL data and the extra parameters.
                Addxproperties(entity);
                AddURLTool(entity);
                addDimOvewriteValues(en);
                if ((entity.Label != "") || (!entity.PenWidth.Equals(0.0)))
                    AddVDEXTRAPARAM(entity, owner, add67);




            }
        }

        /// <summary>
        /// Writes one ARCALIGNEDTEXT entity. Font files come from the document text style whose
        /// name matches the entity's style. Several flag groups are fixed constants, and the rest
        /// are derived from properties as 0 or 1 values.
        /// </summary>
        private void AddArcAlignedText(vdFigure entity, string owner, bool add67)
        {
            vdArcAlignedText en = entity as vdArcAlignedText;

            AddRecord(0, "ARCALIGNEDTEXT");
            addcommonproperties(en, owner, "AcDbArcAlignedText", add67, "");

            AddRecord(1, StringToDXF(en.TextString));
           
            // The lookup searches MainDoc.TextStyles by name rather than using en.Style directly.
            // The font and big font file names written come from that found style.
            vdTextstyle txProp = MainDoc.TextStyles.FindName(en.Style.Name);
            AddRecord(2, txProp.FontFile);
            AddRecord(3, txProp.BigFontFile);



            AddRecord(7, StringToDXF(ValidateTableName(en.Style.Name)));
            AddRecord(10, en.Center.x);
            AddRecord(20, en.Center.y);
            AddRecord(30, en.Center.z);
            AddRecord(40, en.Radius);
            AddRecord(41, en.WidthFactor);
            AddRecord(42, en.Height);
            // Group 43 is always written as 0.
            AddRecord(43, 0);
            
            AddRecord(44, en.ArcOffset);
            AddRecord(45, en.RightOffset);
            AddRecord(46, en.LeftOffset);

            // The start and end angles are stored in radians and converted with the library helper
            // before being written as groups 50 and 51.
            AddRecord(50, MiviTro.Geometry.Globals.RadiansToDegrees(en.StartAngle));
            AddRecord(51, MiviTro.Geometry.Globals.RadiansToDegrees(en.EndAngle));

            // Group 70 is 1 for counterclockwise text and 0 for clockwise text.
            if (!en.IsClockWise)
            {
                AddRecord(70, 1);
            }
            else
            {
                AddRecord(70, 0);
            }

            // Groups 71, 72 and 73 are always written as 1.
            AddRecord(71, 1);
            AddRecord(72, 1);
            AddRecord(73, 1);

            if (en.Bold)
            {
                AddRecord(74, 1);
            }
            else
            {
                AddRecord(74, 0);
            }

            // Group 75 records only whether an oblique angle is present, not the angle itself.
            if (en.ObliqueAngle != 0)
            {
                AddRecord(75, 1);
            }
            else
            {
                AddRecord(75, 0);
            }

            // Only an exact OverLine value gives 1. Every other text line setting, including
            // underline, writes 0.
            if (en.TextLine == grTextStyleExtra.TextLineFlags.OverLine)
            {
                AddRecord(76, 1);
            }
            else
            {
                AddRecord(76, 0);
            }

            // Groups 77 and 78 are fixed constants and do not depend on the entity.
            AddRecord(77, 0);

            AddRecord(78, 34);

            // Group 79 is 1 when the style's font is an SHX font and 0 otherwise.
            if (en.Style.GrTextStyle.IsSHX)
            {
                AddRecord(79, 1);
            }
            else
            {
                AddRecord(79, 0);
            }


            // The pen colour goes through fixColor and is written under group 90.
            AddRecord(90, fixColor(en.PenColor));

            // Unlike MTEXT and INSERT, the extrusion is written here even when it is the default
            // (0, 0, 1).
            AddRecord(210, en.ExtrusionVector.x);
            AddRecord(220, en.ExtrusionVector.y);
            AddRecord(230, en.ExtrusionVector.z);

            AddRecord(280, 1);

            // Group 330 is written only when the referenced object is an arc. Other reference
            // objects, and a missing one, leave the group out.
            if (en.ReferenceObj != null)
                if (en.ReferenceObj as vdArc != null)
                    AddRecord(330, en.ReferenceObj.Handle.ToStringValue());


            Addxproperties(entity);

            AddURLTool(entity);
            if ((entity.Label != "") || (!entity.PenWidth.Equals(0.0)))
                AddVDEXTRAPARAM(entity, owner, add67);

        }

        /// <summary>
        /// Writes one INSERT entity. When it has live attributes, it also writes each attribute and
        /// a closing SEQEND. An insert with no block is skipped entirely. Most optional groups are
        /// written only when they differ from their default.
        /// </summary>
        private void AddInsert(vdFigure entity, string owner, bool add67)
        {
            vdInsert en = entity as vdInsert;

            if (en.Block == null) return;

            // The insertion point is mapped into the extrusion's coordinate system before it is
            // written. The extrusion vector itself goes under group 210.
            Vector normalVector = en.ExtrusionVector;
            Matrix Mat = new Matrix();
            Mat.ApplyWCS2ECS(normalVector);

            AddRecord(0, "INSERT");
            addcommonproperties(en, owner, "AcDbBlockReference",add67,"");
            // Only attributes not marked deleted are counted. Group 66 with value 1 announces that
            // attribute entities follow the insert.
            int atts = en.Attributes.GetNotDeletedItems().Length;
            if (atts != 0)
            {
                AddRecord(66, "1");
            }

            AddRecord(2, StringToDXF(ValidateTableName(en.Block.Name)));
            gPoint insPoint  = Mat.Transform(en.InsertionPoint);
            AddRecord(10, insPoint.x);
            AddRecord(20, insPoint.y);
            AddRecord(30, insPoint.z);
            // Columns and rows are written only when nonzero, spacings only when not exactly 0,
            // scales only when not exactly 1, and rotation only when nonzero. Readers fall back to
            // the defaults for any group that is missing.
            if (en.Columns != 0)
            {
                AddRecord(70, en.Columns.ToString());
            }
            if (en.Rows != 0)
            {
                AddRecord(71, en.Rows.ToString());
            }
            if (!en.ColumnDist.Equals(0.0))
            {
                AddRecord(44, en.ColumnDist);
            }
            if (!en.RowDist.Equals(0.0))
            {
                AddRecord(45, en.RowDist);
            }
            if (en.Xscale != 1.0)
            {
                AddRecord(41, en.Xscale);
            }
            if (en.Yscale != 1.0)
            {
                AddRecord(42, en.Yscale);
            }
            if (en.Zscale != 1.0)
            {
                AddRecord(43, en.Zscale);
            }
            double angle = en.Rotation * 180 / 3.1415926535898;

            if (!en.Rotation.Equals(0.0))
            {
                AddRecord(50, angle);
            }
            if (!(normalVector.x.Equals(0.0) && normalVector.y.Equals(0.0) && normalVector.z.Equals(1.0)))
            {
                AddRecord(210, normalVector.x);
                AddRecord(220, normalVector.y);
                AddRecord(230, normalVector.z);
            }

            Addxproperties(entity);
            AddURLTool(entity);
            if ((entity.Label != "") || (!entity.PenWidth.Equals(0.0)))
                AddVDEXTRAPARAM(entity, owner, add67);
            
            
            // Each surviving attribute is written after the insert's own extended data and is
            // owned by the insert's handle. Deleted attributes are skipped, which matches the
            // count used for group 66.
            if (atts != 0)
            {
                foreach (vdAttrib current7 in en.Attributes)
                {
                    if (!current7.Deleted)
                    {
                        AddAtribute(current7, en.Handle.ToStringValue(), add67 );
                    }
                }

                // SEQEND closes the attributes written above. It gets a newly created handle and
                // is owned by the insert.
                AddRecord(0, "SEQEND");
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, en.Handle.ToStringValue());
                AddRecord(100, "AcDbEntity");
                // The SEQEND uses the same layer name as the insert.
                AddRecord(8, StringToDXF(ValidateTableName(en.Layer.Name)));
            }
            
        }

        /// <summary>
        /// Writes a single boundary path for a circle, arc, ellipse, rectangle or polyline, then
        /// the source object count with its reference. Any other figure type writes no path but
        /// still writes group 97. The ECS matrix is built from the hatch normal passed in.
        /// </summary>
        private void AddHatchCurves(vdFigure entity, Vector normalVector)
        {
            figuretype tp = GetFigureType(entity);
            gPoint rp = new gPoint();
            Matrix ecs = new Matrix();
            ecs.ApplyWCS2ECS(normalVector );

            switch (tp)
            {
                // A circle becomes one closed path with a single full-circle arc edge. Group 92
                // value 1 marks it external, 93 gives one edge, 72 value 2 marks an arc edge, and
                // 73 value 1 means counterclockwise.
                case figuretype.circle:
                    {
                        vdCircle circle = entity as vdCircle;

                        AddRecord(92, "1");
                        AddRecord(93, "1");
                        AddRecord(72, "2");

                        rp = ecs.Transform(circle.Center);
                        AddRecord(10, rp.x);
                        AddRecord(20, rp.y);
                        AddRecord(40, circle.Radius);
                        AddRecord(50, 0);
                        AddRecord(51, 360);
                        AddRecord(73, "1");

                    } break;
                // An arc becomes a three-edge pie slice: a line from the centre to the start
                // point, the arc itself, then a line from the end point back to the centre. All
                // three use the ECS-mapped centre, and the edge points are found by going out one
                // radius at each angle.
                case figuretype.arc:
                    {
                        vdArc arc = entity as vdArc;
                        AddRecord(92, "0");
                        AddRecord(93, "3");
                        rp = ecs.Transform(arc.Center);

                        AddRecord(72, "1");
                        gPoint sp;
                        sp = rp.Polar(arc.StartAngle, arc.Radius);
                        AddRecord(10, rp.x);
                        AddRecord(20, rp.y);
                        AddRecord(11, sp.x);
                        AddRecord(21, sp.y);
                        AddRecord(72, "2");
                        AddRecord(10, rp.x);
                        AddRecord(20, rp.y);
                        AddRecord(40, arc.Radius);
                        double angleSt = arc.StartAngle * 180 /3.1415926535898;

                        AddRecord(50, angleSt);
                        double angleEn =arc.EndAngle*180/3.1415926535898;

                        AddRecord(51, angleEn);
                        AddRecord(73, "1");
                        AddRecord(72, "1");
                        sp = rp.Polar(arc.EndAngle, arc.Radius);
                        AddRecord(10, sp.x);
                        AddRecord(20, sp.y);
                        AddRecord(11, rp.x);
                        AddRecord(21, rp.y);
                    } break;
                // fixMajorMinorLength is called on the entity itself before its lengths are read,
                // so it can change the stored ellipse. getEllipseStarts fills str and enr with the
                // start and end points used by the closing lines.
                case figuretype.ellipse:
                    {
                        vdEllipse ellipse = entity as vdEllipse;
                        
                        ellipse.fixMajorMinorLength();
                       
                        int gorsk = 1;
                        
                        rp = ellipse.Center;

                        gPoint str = new gPoint();
                        gPoint enr = new gPoint();

                        getEllipseStarts(ellipse.Center, ellipse.MajorAngle, ellipse.MajorLength, ellipse.MinorLength, ellipse.StartAngle, ellipse.EndAngle, ref str, ref enr);

                        AddRecord(92, "0");

                        // A closed ellipse, with start angle equal to end angle, is one elliptic
                        // edge. An open one gets three edges shaped like the arc's pie slice.
                        if (!ellipse.StartAngle.Equals(ellipse.EndAngle))
                            AddRecord(93, "3");
                        else
                            AddRecord(93, "1");

                        if (!ellipse.StartAngle.Equals(ellipse.EndAngle))
                        {
                            AddRecord(72, "1");
                            AddRecord(10, rp.x);
                            AddRecord(20, rp.y);
                            AddRecord(11, str.x);
                            AddRecord(21, str.y);
                           
                        }

                        AddRecord(72, "3");
                        rp = ecs.Transform(ellipse.Center);

                        AddRecord(10, rp.x);
                        AddRecord(20, rp.y);

                        // The major axis endpoint is written relative to the centre, by going out
                        // MajorLength from the origin at MajorAngle.
                        gPoint zero = new gPoint(0, 0, 0);

                        gPoint l1 = zero.Polar(ellipse.MajorAngle, ellipse.MajorLength);
                        AddRecord(11, l1.x);
                        AddRecord(21, l1.y);


                        // Group 40 is the minor-to-major ratio. For example, a minor length of 2
                        // and a major length of 4 gives 0.5.
                        double eplength = ellipse.MinorLength / ellipse.MajorLength;
                        AddRecord(40, eplength);

                        double angleSt = MiviTro.Geometry.Globals.RadiansToDegrees(ellipse.StartAngle);
                        AddRecord(50, angleSt);

                        double angleEn = MiviTro.Geometry.Globals.RadiansToDegrees(ellipse.EndAngle);
                      

                        // Equal start and end angles are turned into a full sweep. For example, a
                        // start of 90 degrees writes an end of 450 degrees.
                        if (ellipse.StartAngle.Equals(ellipse.EndAngle))
                            angleEn = angleSt + 360;


                        AddRecord(51, angleEn);
                        // The elliptic edge is always marked counterclockwise.
                        AddRecord(73, gorsk.ToString());

                        if (!ellipse.StartAngle.Equals(ellipse.EndAngle))
                        {
                            AddRecord(72, "1");
                            AddRecord(10, enr.x);
                            AddRecord(20, enr.y);
                            AddRecord(11, rp.x);
                            AddRecord(21, rp.y);
                        }

                    } break;
                // A rectangle is written as a closed polyline path with no bulges. Group 92 is 2,
                // 72 is 0 and 73 is 1. Its four sample points are mapped through the rectangle's
                // ECS matrix and then passed to fixpoints with the hatch normal.
                case figuretype.rect:
                    {
                        vdRect rect = entity as vdRect;
                        gPoints pts = rect.GetSamplePoints(4, 0);

                        Vertexes ers = new Vertexes();
                        ers.AddRange(pts);
                        ((vdFigure)rect).ECSMatrix.Transform(ers);

                       
                        
                        AddRecord(92, "2");
                        AddRecord(72, "0");
                        AddRecord(73, "1");

                        Vertexes V1 = new Vertexes(pts);

                        ((vdFigure)rect).ECSMatrix.Transform(V1);

                        V1 = fixpoints(V1, normalVector );

                        AddRecord(93, V1.Count.ToString());

                        foreach (gPoint ccg in V1)
                        {
                            AddRecord(10, ccg.x);
                            AddRecord(20, ccg.y);
                        }

                    } break;
                // A polyline is written as a closed polyline path. Group 72 records whether it has
                // bulges, and each vertex gets group 42 only when bulges are written.
                case figuretype.polyline:
                    {
                        vdPolyline pl = entity as vdPolyline;



                        Vertexes pts = pl.VertexList;

                       

                        AddRecord(92, "2");

                        bool bulges = pl.HasBulges();

                        if (bulges)
                            AddRecord(72, "1");
                        else
                            AddRecord(72, "0");

                        AddRecord(73, "1");

                        // A spline-fitted polyline is replaced by 64 sample points, which are
                        // mapped through its ECS matrix. These straight segments carry no bulges,
                        // so bulges is cleared.
                        if (pl.SPlineFlag != VdConstSplineFlag.SFlagNONE)
                        {

                            pts = new Vertexes();
                            pts.AddRange(((vdCurve)pl).GetSamplePoints(64, 0));
                            pl.ECSMatrix.Transform(pts);
                            bulges = false;
                        }


                        // The vertices are copied before the inverse ECS transform so that
                        // pl.VertexList itself is not moved. fixpoints then adjusts the points for
                        // the hatch normal.
                        Vertexes vs = new Vertexes(pts);
                        pl.ECSMatrix.GetInvertion().Transform(vs);

                        vs = fixpoints(vs, normalVector );
                        
                        AddRecord(93, vs.Count.ToString());

                        foreach (Vertex v in vs)
                        {
                            AddRecord(10, v.x);
                            AddRecord(20, v.y);
                            if (bulges)
                                AddRecord(42, v.Bulge);
                        }

                    } break;

                default:
                    break;
            }

            // Group 97 counts the source boundary objects. A polyhatch writes 0. Any other figure
            // writes 1 with a 330 reference to its handle, or to a newly created handle when the
            // figure has none.
            if (entity as vdPolyhatch != null)
            {
                AddRecord(97, "0");

            }
            else
            {
                string speedHandle="";
                if (entity.Handle.ToStringValue() == "")
                    speedHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                else speedHandle = entity.Handle.ToStringValue();


                AddRecord(97, "1");
                AddRecord(330, speedHandle);

                
               
            }



        }

        /// <summary>
        /// Writes a HATCH entity for a figure that carries hatch properties, and returns without
        /// writing when the figure has none. Only circles, arcs, ellipses, rectangles and polylines
        /// are handled, and a polyline with no vertices writes nothing. The switch works out the
        /// hatch normal and elevation before any record is written.
        /// </summary>
        private void addVDEXTRAhatch(vdFigure entity, string owner, bool add67)
        {
            IvdHatchFigure hatch=entity as IvdHatchFigure;

            if (hatch == null) return;

            Vector normalVector = new Vector();

            double elevation = 0;
            gPoint Center = new gPoint();
            Matrix ecs = new Matrix();
            figuretype tp = GetFigureType(entity);

            switch (tp)
            {
                case figuretype.circle:
                    {
                        vdCircle circle = entity as vdCircle;
                        normalVector = circle.ExtrusionVector;
                        Matrix ResultMat = new Matrix();
                        ResultMat.ApplyWCS2ECS(normalVector);
                        // For circles, arcs and ellipses, the elevation is the Z of the centre
                        // after the extrusion's WCS-to-ECS transform.
                        elevation = ResultMat.Transform(circle.Center ).z;
                    } break;
                case figuretype.arc:
                    {
                        vdArc arc = entity as vdArc;
                        normalVector = arc.ExtrusionVector;
                        Matrix ResultMat = new Matrix();
                        ResultMat.ApplyWCS2ECS(normalVector);
                        elevation = ResultMat.Transform(arc.Center).z;
                    } break;
                case figuretype.ellipse:
                    {
                        vdEllipse ellipse = entity as vdEllipse;
                        normalVector = ellipse.ExtrusionVector;
                        Matrix ResultMat = new Matrix();
                        ResultMat.ApplyWCS2ECS(normalVector);
                        elevation = ResultMat.Transform(ellipse.Center).z;
                    } break;
                case figuretype.rect:
                    {
                        vdRect rect = entity as vdRect;
                        gPoints pts = rect.GetSamplePoints(4, 0);


                        // For rectangles and polylines, the elevation is the Z of the first point
                        // after the figure's inverted ECS matrix.
                        elevation = ((vdFigure)rect).ECSMatrix.GetInvertion().Transform( pts[0]).z;
                        normalVector = rect.ExtrusionVector;

                    } break;
                case figuretype.polyline:
                    {
                        vdPolyline pl = entity as vdPolyline;

                        if (pl.VertexList.Count==0)
                            return;
                        Vertexes pts = new Vertexes(pl.VertexList);
                        elevation = pl.ECSMatrix.GetInvertion().Transform(pts[0]).z;
                        normalVector = pl.ExtrusionVector;
                    }break;

                default:
                    return;
            }



            AddRecord(0, "HATCH");
            string hand;

            string app = "AcDbHatch";
            // The HATCH gets a new handle of its own, separate from the boundary figure's handle
            // that AddHatchCurves writes under group 330.
            hand = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            addhatchcommonproperties(entity, owner, app, hand, add67);


            // The hatch's elevation point is always (0, 0, elevation), and the normal is always
            // written under group 210.
            AddRecord(10, 0);
            AddRecord(20, 0);
            AddRecord(30, elevation);
         

            AddRecord(210, normalVector.x);
            AddRecord(220, normalVector.y);
            AddRecord(230, normalVector.z);

            string hname = "";

            // Solid, cross and single gradient fill modes all become SOLID, and other non-hatch
            // modes become _USER. The hatch mode uses the pattern's own name, and any casing of
            // "solid" is normalised to SOLID. For example, "Solid" becomes "SOLID" and writes
            // group 70 as 1.
            if (hatch.HatchProperties.FillMode == VdConstFill.vdFillModeSolidFill
                || hatch.HatchProperties.FillMode == VdConstFill.vdFillModeCross
                || hatch.HatchProperties.FillMode == VdConstFill.vdFillModeSingleGradient
                )
            {
                hname = "SOLID";
            }
            else if (hatch.HatchProperties.FillMode != VdConstFill.vdFillModeHatch)
            {
                hname = "_USER";
            }
            else
            {
                hname = hatch.HatchProperties.HatchPattern.Name;
                if (hname.ToUpper(CultureInfo.InvariantCulture) == "SOLID")
                {
                    hname = "SOLID";
                }
            }

            AddRecord(2, hname);

            if (hname == "SOLID")
            {
                AddRecord(70, "1");
            }
            else
            {
                AddRecord(70, "0");
            }



            // Group 71 value 1 marks the hatch as associative, and group 91 says exactly one
            // boundary path follows.
            AddRecord(71, "1");
            AddRecord(91, "1");

            // The boundary path has to come after group 91 and before the pattern groups, so
            // AddHatchCurves is called here.
            AddHatchCurves(entity, normalVector);

            addpattern(hname, hatch.HatchProperties);




            // Gradient data is added only when a gradient type is set and the version is above
            // 2000.
            if (hatch.HatchProperties.gradientTypeProp != vdGdiPenStyle.GradientType.gdpNone && version > 2000)
                addGradientData(hatch.HatchProperties);



            Addxproperties(entity);

            // The hatch origin goes into ACAD extended data only when it is not exactly (0, 0, 0).
            if (!(hatch.HatchProperties.HatchOrigin.x.Equals(0) && hatch.HatchProperties.HatchOrigin.y.Equals(0) && hatch.HatchProperties.HatchOrigin.z.Equals(0)))
            {
                AddRecord(1001, "ACAD");
                AddRecord(1010, hatch.HatchProperties.HatchOrigin.x );
                AddRecord(1020, hatch.HatchProperties.HatchOrigin.y);
                AddRecord(1030, hatch.HatchProperties.HatchOrigin.z);
            }

            // The background colour is written only for version 2013, and only when the fill
            // background colour is neither ByBlock nor ByLayer. It is written as its Int32 value.
            if (version == 2013 && (!hatch.HatchProperties.FillBkColor.ByBlock && !hatch.HatchProperties.FillBkColor.ByLayer))
            {
                AddRecord(1001, "HATCHBACKGROUNDCOLOR");
                AddRecord(1071, hatch.HatchProperties.FillBkColor.ToInt32().ToString());
            }

            

            // The hatch always ends with the VD_TEMPHATCH application name and a string of the
            // same text.
            AddRecord(1001, "VD_TEMPHATCH");
            AddRecord(1000, "VD_TEMPHATCH");

        }

        #endregion
    }
}
