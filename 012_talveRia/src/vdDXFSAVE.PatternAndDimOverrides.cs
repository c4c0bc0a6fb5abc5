/*
 * Writes hatch pattern definitions and dimension or leader style overrides as sequences of code
 * and value records through AddRecord, and computes a count of the document's items. addpattern
 * turns a hatch's pattern name and fill mode into a pattern block. That block holds a type flag,
 * an angle and scale, and then one record group per pattern line, taken either from the hatch's
 * own pattern lines or from fixed line families sized to the current view. AddOvewriteLeaderValues
 * and addDimOvewriteValues emit an override list that opens with adddimovewriteheader just before
 * the first pair and closes with a brace only if a header was written. The dimension writer also
 * reads the shared version and BlockHandles state to decide which overrides to emit and how to
 * reference blocks. calcall sums entity, block, layer and layout counts from MainDoc into one
 * total.
 */
namespace talveRia
{
    using MiviTro.Professional;
    using MiviTro.Professional.vdPrimaries;
    using MiviTro.Professional.vdObjects;
    using MiviTro.Professional.vdCollections;
    using MiviTro.Professional.vdFigures;
    using MiviTro.DrawElements;
    using MiviTro.Geometry;
    using System;
    using MiviTro.Professional.Constants;
    using vdXFcnv;
    using MiviTro.Professional.Memory;
    using Microsoft.VisualBasic;
    using MiviTro.Professional.vdFilters;
    using MiviTro.Professional.ComponentModel;
    using System.Globalization;
    using MiviTro.Professional.Components;
    using MiviTro.Serialize;

    public partial class vdDXFSAVE 
    {

    #region ' Reload  DXF Part of fuinction for enhanced Hatch Patterns.

        /// <summary>
        /// Writes the pattern part of a hatch record. The sequence of records depends only on the
        /// upper-cased name and the hatch's FillMode: type flags, angle, scale, line groups, then a
        /// trailing count and point.
        /// </summary>
        private void addpattern(string name, MiviTro.Professional.vdObjects.vdHatchProperties myhatch)
        {
            Matrix mt = new Matrix();
            // Upper-casing with the invariant culture makes the SOLID and _USER checks
            // case-insensitive whatever the current culture is. The upper-cased name is only
            // compared here and is never written out.
            name = name.ToUpper(CultureInfo.InvariantCulture);
            // A constant 0 is written first for every pattern name, before the type flag.
            AddRecord(75, "0");
            // The type flag comes from the name: SOLID gives 1, _USER gives 0, and any other name
            // gives 2.
            if (name == "SOLID")
            {
                AddRecord(76, "1");
            }
            else if (name == "_USER")
            {
                AddRecord(76, "0");
            }
            else
            {
                AddRecord(76, "2");
            }
            // Solid fills get no angle, scale or line data and go straight to the trailing records
            // at the end of the method.
            if (name != "SOLID")
            {
                // The hatch angle is stored in radians and converted to degrees, so 1.5707963
                // becomes about 90. The same conversion is repeated for each pattern line below.
                double angle = myhatch.HatchAngle * 180 / 3.1415926535898;
                AddRecord(52, angle);
                int mydouble;
                int lines;
                // Named patterns use the hatch's own scale and pattern lines. _USER patterns
                // instead build their line families from the fill mode in the switch below.
                if (name != "_USER")
                {
                    // Named patterns write the hatch's own scale right after the angle written
                    // above.
                    AddRecord(41, myhatch.HatchScale);
                    // mydouble holds 1 for the cross-pattern fill mode and 0 otherwise, and is
                    // written as the flag just before the line count.
                    if (myhatch.FillMode == VdConstFill.VdFillModeCrossPattern)
                    {
                        mydouble = 1;
                    }
                    else
                    {
                        mydouble = 0;
                    }
                    // Only the pattern fill mode writes the flag, line count and line groups here.
                    // With any other fill mode a named pattern gets just the angle and scale
                    // records.
                    if (myhatch.FillMode == VdConstFill.VdFillModePattern)
                    {
                        // The count written must match the number of groups that follow, and it
                        // does because the loop adds exactly one group per pattern line.
                        lines = myhatch.HatchPattern.PatternLines.Count;
                        AddRecord(77, mydouble.ToString());
                        AddRecord(78, lines.ToString());
                        foreach (grPatternLine pline in myhatch.HatchPattern.PatternLines)
                        {
                            Matrix patternMatrix = new Matrix();
                            patternMatrix.RotateZMatrix(pline.Angle);
                            // Each line group is the angle in degrees, the origin x and y, and
                            // then the offset x and y as stored on the pattern line, without any
                            // scaling or rotation applied here.
                            gPoint nxtP = new gPoint(pline.Offset);
                            angle = pline.Angle * 180 / 3.1415926535898;
                            AddRecord(53, angle);
                            AddRecord(43, pline.Origin.x);
                            AddRecord(44, pline.Origin.y);
                            AddRecord(45, nxtP.x);
                            AddRecord(46, nxtP.y);
                            // A null or empty dash list is written as a dash count of 0 with no
                            // dash values. Otherwise the count is followed by one value per dash,
                            // in list order.
                            if (pline.Dashes != null && pline.Dashes.Count != 0)
                            {
                                // The dash count is written as a string, followed by each dash
                                // length as its own real record.
                                AddRecord(79, pline.Dashes.Count.ToString());
                                foreach (double dval in pline.Dashes)
                                {
                                    AddRecord(49, dval);
                                }
                            }
                            else
                            {
                                AddRecord(79, "0");
                            }
                        }
                    }
                }
                else
                {
                    double hsize = 1;
                    // For _USER patterns the spacing follows the active layout's view size at 8
                    // units per 768. A view size of 768 gives a spacing of 8, and 96 gives 1, so
                    // the saved pattern depends on the zoom at save time.
                    hsize = 8 * MainDoc.ActiveLayOut.Render.ViewSize / 768;
                    // Each built-in fill mode writes a scale, a flag (1 where two families cross,
                    // else 0) and the number of families. Each family then gets one group: an
                    // angle in degrees, an origin at 0,0, an offset turned by the hatch angle, and
                    // a dash count of 0.
                    switch (myhatch.FillMode)
                    {
                        case VdConstFill.VdFillModeHatchBDiagonal:
                            // BDiagonal is one family at 45 degrees. Its offset is (-hsize, hsize)
                            // turned by the hatch angle, so with an angle of 0 and hsize 1 the
                            // offset written is (-1, 1).
                            AddRecord(41, hsize);
                            Matrix mt1 = new Matrix();
                            mt1.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt1 = new gPoint(-hsize, hsize, 0);
                            pt1 = mt1.Transform(pt1);
                            AddRecord(77, "0");
                            AddRecord(78, "1");
                            AddRecord(53, 45);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt1.x);
                            AddRecord(46, pt1.y);
                            AddRecord(79, "0");
                            break;
                        // Cross is two families at 0 and 90 degrees. Their offsets start as (0,
                        // hsize) and (-hsize, 0) and are each turned by the hatch angle.
                        case VdConstFill.VdFillModeHatchCross:
                            AddRecord(41, hsize);
                            Matrix _mt1 = new Matrix();
                            _mt1.RotateZMatrix(myhatch.HatchAngle);
                            gPoint _pt1 = new gPoint(0, hsize, 0);
                            _pt1 = _mt1.Transform(_pt1);
                            AddRecord(77, "1");
                            AddRecord(78, "2");
                            AddRecord(53, 0);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, _pt1.x);
                            AddRecord(46, _pt1.y);
                            AddRecord(79, "0");

                            // The second family reuses the same rotation matrix, so both offsets
                            // are turned by the same hatch angle.
                            _pt1 = new gPoint(-hsize, 0, 0);
                            _pt1 = _mt1.Transform(_pt1);
                            AddRecord(53, 90);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, _pt1.x);
                            AddRecord(46, _pt1.y);
                            AddRecord(79, "0");
                            break;
                        // DiagCross is two families at 45 and 135 degrees, with offsets (-hsize,
                        // hsize) and (-hsize, -hsize) before rotation.
                        case VdConstFill.VdFillModeHatchDiagCross:
                            AddRecord(41, hsize);
                            Matrix mt2 = new Matrix();
                            mt2.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt2 = new gPoint(-hsize, hsize, 0);
                            pt2 = mt2.Transform(pt2);
                            AddRecord(77, "1");
                            AddRecord(78, "2");
                            AddRecord(53, 45);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt2.x);
                            AddRecord(46, pt2.y);
                            // The second offset is computed before the first group's dash count is
                            // written. The first group still ends with its 0 dash count before the
                            // second group's angle record starts.
                            pt2 = new gPoint(-hsize, -hsize, 0);
                            pt2 = mt2.Transform(pt2);
                            AddRecord(79, "0");
                            AddRecord(53, 135);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt2.x);
                            AddRecord(46, pt2.y);
                            AddRecord(79, "0");
                            break;
                        // FDiagonal is a single family at 135 degrees, with offset (-hsize,
                        // -hsize) turned by the hatch angle.
                        case VdConstFill.VdFillModeHatchFDiagonal:
                            AddRecord(41, hsize);
                            Matrix mt3 = new Matrix();
                            mt3.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt3 = new gPoint(-hsize, -hsize, 0);
                            pt3 = mt3.Transform(pt3);
                            AddRecord(77, "0");
                            AddRecord(78, "1");
                            AddRecord(53, 135);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt3.x);
                            AddRecord(46, pt3.y);
                            AddRecord(79, "0");
                            break;
                        // Horizontal is a single family at 0 degrees, with offset (0, hsize)
                        // turned by the hatch angle. With angle 0 and hsize 1 this writes (0, 1).
                        case VdConstFill.VdFillModeHatchHorizontal:
                            AddRecord(41, hsize);
                            Matrix mt4 = new Matrix();
                            mt4.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt4 = new gPoint(0, hsize, 0);
                            pt4 = mt4.Transform(pt4);
                            AddRecord(77, "0");
                            AddRecord(78, "1");
                            AddRecord(53, 0);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt4.x);
                            AddRecord(46, pt4.y);
                            AddRecord(79, "0");
                            break;
                        // Vertical is a single family at 90 degrees, with offset (-hsize, 0)
                        // turned by the hatch angle.
                        case VdConstFill.VdFillModeHatchVertical:
                            AddRecord(41, hsize);
                            Matrix mt5 = new Matrix();
                            mt5.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt5 = new gPoint(-hsize, 0, 0);
                            pt5 = mt5.Transform(pt5);
                            AddRecord(77, "0");
                            AddRecord(78, "1");
                            AddRecord(53, 90);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt5.x);
                            AddRecord(46, pt5.y);
                            AddRecord(79, "0");
                            break;
                        // LinePattern uses the hatch scale rather than hsize. It writes one family
                        // at the hatch angle in degrees with an offset of exactly (0, HatchScale),
                        // so a scale of 0.5 writes an offset of (0, 0.5).
                        case VdConstFill.VdFillModeLinePattern:
                            AddRecord(41, myhatch.HatchScale);
                            Matrix mt6 = new Matrix();
                            mt6.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt6 = new gPoint(-hsize * 2, hsize * 2, 0);
                            pt6 = mt6.Transform(pt6);
                            AddRecord(77, "0");
                            AddRecord(78, "1");
                            angle = myhatch.HatchAngle * 180 / 3.1415926535898;
                            AddRecord(53, angle);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, 0);
                            AddRecord(46, myhatch.HatchScale);
                            AddRecord(79, "0");
                            break;
                        // CrossPattern is two families at the hatch angle and at the hatch angle
                        // plus 90 degrees. Their unit offsets (0, 1) and (-1, 0) are turned by the
                        // hatch angle, so a 30 degree hatch writes angles 30 and 120.
                        case VdConstFill.VdFillModeCrossPattern:
                            AddRecord(41, myhatch.HatchScale);
                            Matrix mt7 = new Matrix();
                            mt7.RotateZMatrix(myhatch.HatchAngle);
                            gPoint pt7 = new gPoint(0, 1, 0);
                            pt7 = mt7.Transform(pt7);
                            AddRecord(77, "1");
                            AddRecord(78, "2");
                            angle = myhatch.HatchAngle * 180 / 3.1415926535898;
                            AddRecord(53, angle);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt7.x);
                            AddRecord(46, pt7.y);
                            AddRecord(79, "0");
                            pt7 = new gPoint(-1, 0, 0);
                            pt7 = mt7.Transform(pt7);
                            angle = myhatch.HatchAngle * 180 / 3.1415926535898 + 90;
                            AddRecord(53, angle);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, pt7.x);
                            AddRecord(46, pt7.y);
                            AddRecord(79, "0");
                            break;
                        // Writes the same line groups as the named-pattern branch above, but the
                        // flag ahead of the count is always 0 here.
                        case VdConstFill.VdFillModePattern:
                            lines = myhatch.HatchPattern.PatternLines.Count;
                            AddRecord(41, myhatch.HatchScale);
                            AddRecord(77, "0");
                            AddRecord(78, lines.ToString());
                            foreach (grPatternLine pline in myhatch.HatchPattern.PatternLines)
                            {
                                Matrix patternMatrix = new Matrix();
                                patternMatrix.RotateZMatrix(pline.Angle);
                                gPoint nxtP = new gPoint(pline.Offset);
                                angle = pline.Angle * 180 / 3.1415926535898;
                                AddRecord(53, angle);
                                AddRecord(43, pline.Origin.x);
                                AddRecord(44, pline.Origin.y);
                                AddRecord(45, nxtP.x);
                                AddRecord(46, nxtP.y);
                                if (pline.Dashes != null && pline.Dashes.Count != 0)
                                {
                                    AddRecord(79, pline.Dashes.Count.ToString());
                                    foreach (double dval in pline.Dashes)
                                    {
                                        AddRecord(49, dval);
                                    }
                                }
                                else
                                {
                                    AddRecord(79, "0");
                                }
                            }
                            break;
                        // Outline writes a scale of 1.0 and a family count of 0, so no line groups
                        // follow.
                        case VdConstFill.VdFillModeOutline:
                            AddRecord(41, "1.0");
                            AddRecord(77, "0");
                            AddRecord(78, "0");
                            break;
                    }
                }
            }
            // Every pattern, solid fills included, ends with a count of 1 followed by a single
            // point at 0,0.
            AddRecord(98, "1");
            AddRecord(10, 0);
            AddRecord(20, 0);
        }
    #endregion

    #region " Dimension Overwrite save values"
        /// <summary>
        /// Opens an override list with an application name record, the DSTYLE string and an opening
        /// brace. It must be written once, before the first override pair, and matched by exactly
        /// one closing brace.
        /// </summary>
        private void adddimovewriteheader()
        {
            AddRecord(1001, "ACAD");
            AddRecord(1000, "DSTYLE");
            AddRecord(1002, "{");
        }

        /// <summary>
        /// Writes leader overrides by comparing values against fixed defaults rather than reading
        /// override flags: scale 1, arrow size 0.2 and text offset 0.09, plus a check of the
        /// vertical text justification. The comparisons are exact, so an arrow size of 0.2000001
        /// counts as an override.
        /// </summary>
        private void AddOvewriteLeaderValues(vdLeader mylead)
        {
            // userOverwrite tracks whether the header has been written, so the header appears at
            // most once and the closing brace only when the header did.
            bool userOverwrite = false;
            // Exact comparison with 1: any other scale, including 0, opens the header and writes
            // the value.
            if (mylead.ScaleOverall != 1)
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }

                // Each override is a pair: the id as a string under 1070, then the value under
                // 1040 for real numbers.
                AddRecord(1070, "40");
                AddRecord(1040, mylead.ScaleOverall);
            }
            if (mylead.ArrowSize != 0.2)
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }

                AddRecord(1070, "41");
                AddRecord(1040, mylead.ArrowSize);
            }
            if (mylead.TextOffset != 0.09)
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "147");
                AddRecord(1040, mylead.TextOffset);
            }
            // Only the centered vertical justification is written, and always as 0 under id 77;
            // every other justification writes nothing.
            if (mylead.TextIsAbove == VdConstDimTextVerJust.vdTextVerCenter)
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "77");
                AddRecord(1070, "0");
            }
            // When no value differs from its default nothing is written at all, not even an empty
            // brace pair.
            if (userOverwrite)
            {
                AddRecord(1002, "}");
            }

        }

        /// <summary>
        /// Writes one id and value pair for each dimension property flagged as overridden, in a
        /// fixed order. The id is always a 1070 string; the value goes under 1040 for reals, 1070
        /// for integers, flags and colors, 1000 for strings and 1005 for handles. The header is
        /// written lazily before the first pair.
        /// </summary>
        private void addDimOvewriteValues(vdDimension mydim)
        {
            bool userOverwrite = false;
            // Scale
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.Scale))
            {
                // Scale is the first test, so it can open the header without checking
                // userOverwrite.
                adddimovewriteheader();
                userOverwrite = true;
                AddRecord(1070, "40");
                AddRecord(1040, mydim.ScaleFactor);
            }

            // ArrowSize
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ArrowSize))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "41");
                AddRecord(1040, mydim.ArrowSize);

            }
            //TextSize
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextHeight))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "140");
                AddRecord(1040, mydim.TextHeight);
            }

            // TextDist
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextDist))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "147");
                // The absolute value is written, so a text distance of -0.09 is saved as 0.09.
                AddRecord(1040, Math.Abs(mydim.TextDist));

            }

            // TextHorJust
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextHorJust))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "280");
                // Enum values are written as their integer value formatted as a string; a member
                // whose value is 2 writes "2".
                AddRecord(1070, ((int)(mydim.TextHorJust)).ToString());

            }

            // TextVerJust
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextVerJust))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "77");
                AddRecord(1070, ((int)(mydim.TextVerJust)).ToString());

            }

            // TextHorRotation
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextHorRotation))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "73");
                AddRecord(1070, ((int)(mydim.TextHorRotation)).ToString());

            }

            // LineForced DimTofl In Acad that is the same as  LineForcedInside
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.LineForcedInside))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "172");
                // The boolean is written as the number 1.0 or 0.0 rather than as a string.
                AddRecord(1070, ((double)((mydim.LineForced ? 1 : 0))));
            }

            // TextColor
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextColor))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "178");
                // Colors pass through fixColor before being written; every color override below
                // uses the same helper.
                AddRecord(1070, fixColor(mydim.TextColor));
            }
            // ExtLineColor
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLineColor))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "177");
                AddRecord(1070, fixColor(mydim.ExtLineColor));
            }
            // ExtLine1
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLine1))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "44");
                AddRecord(1040, mydim.ExtLineDist1);
            }

            // ExtLine2
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLine2))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "42");
                AddRecord(1040, mydim.ExtLineDist2);

            }
            // ExtLineVisible
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLineVisible))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                // One visibility value is written under both 75 and 76, so the two ids always
                // receive the same setting.
                AddRecord(1070, "75");
                AddRecord(1070, ((int)(mydim.ExtLineVisible)).ToString());
                AddRecord(1070, "76");
                AddRecord(1070, ((int)(mydim.ExtLineVisible)).ToString());


            }


            // ValuePrecision
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ValuePrecision))
            {
                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                // DecimalPrecision is written under both 271 and 272.
                AddRecord(1070, "271");
                AddRecord(1070, ((int)(mydim.DecimalPrecision)).ToString());
                AddRecord(1070, "272");
                AddRecord(1070, ((int)(mydim.DecimalPrecision)).ToString());

            }

            // ValueFactor
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ValueFactor))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "144");
                AddRecord(1040, mydim.LinearScaleFactor);
            }

            // SuppressFirstEx And SuppressSecondEx
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.SuppressFirstEx))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                // The SuppressFirstEx flag alone drives both 281 and 282, and both receive
                // LineIsInvisible.
                AddRecord(1070, "281");
                AddRecord(1070, ((int)(mydim.LineIsInvisible)).ToString());
                AddRecord(1070, "282");
                AddRecord(1070, ((int)(mydim.LineIsInvisible)).ToString());

            }

            // FracFormat
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.FracFormat))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                // FracFormat is tested through the second flag set, HasOverwritevalueEx with
                // DimOverWriteEx. Checks against the two flag sets are interleaved in a single
                // output order.
                AddRecord(1070, "276");
                AddRecord(1070, ((int)(mydim.FractionalType)).ToString());

            }

            // LUnits
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.LUnits))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "277");
                AddRecord(1070, ((int)(mydim.DimLunit)).ToString());
            }

            // AUnits
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.AUnits))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "275");
                AddRecord(1070, ((int)(mydim.DimAunit)).ToString());

            }

            // ADec
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ADec))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }

                // DimAdec is written under both 179 and 272.
                AddRecord(1070, "179");
                AddRecord(1070, ((int)(mydim.DimAdec)).ToString());
                AddRecord(1070, "272");
                AddRecord(1070, ((int)(mydim.DimAdec)).ToString());
            }

            // TolType
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TolType))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "71");
                AddRecord(1070, ((int)(mydim.DimTol)).ToString());
            }

            // TolUp
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TolUp))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "47");
                // Upper and lower tolerances go out as reals under 47 and 48. The TolType block
                // above writes only the tolerance type.
                AddRecord(1040, mydim.DimTp);
            }

            // TolLow
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TolLow))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "48");
                AddRecord(1040, mydim.DimTm);

            }

            // DimZin
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ZeroHandling))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                // DimZin is written under both 78 and 284.
                AddRecord(1070, "78");
                AddRecord(1070, ((int)(mydim.DimZin)).ToString());
                AddRecord(1070, "284");
                AddRecord(1070, ((int)(mydim.DimZin)).ToString());

            }

            // DimaZin
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ZeroHandlingAngle))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "79");
                AddRecord(1070, ((int)(mydim.DimaZin)).ToString());

            }

            // TextPost
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextPost))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "3");
                // The suffix is written as a 1000 string record rather than as a number.
                AddRecord(1000, mydim.PostString);
            }
            // ExtLineLimits
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLimits))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "290");
                // Boolean.GetHashCode returns 1 for true and 0 for false, so this writes "1" or
                // "0".
                AddRecord(1070, mydim.EnableExtLineFixedLength.GetHashCode().ToString());
            }

            // ExtLineFixedLength
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineFixedLength))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "49");
                // The fixed length is written whenever its own flag is set, independently of the
                // ExtLineLimits flag above.
                AddRecord(1040, mydim.ExtLineFixedLength);
            }
            // TextUserMask
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.TextUserMask))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "69");
                // The mask value is 0 when masking is off, 1 when the mask color is the background
                // color, and 2 for any other mask color.
                if (!mydim.TextBackGroundMask)
                {
                    AddRecord(1070, "0");
                }
                else if (mydim.TextBackGroundMaskColor.IsBackGround)
                {
                    AddRecord(1070, "1");
                }
                else
                {
                    AddRecord(1070, "2");
                }
            }

            // TextBakgMaskColor
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.TextBakgMaskColor))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "70");
                // The mask color is written with fixColor like the other color overrides.
                AddRecord(1070, fixColor(mydim.TextBackGroundMaskColor));
            }

            // DimensionLineColor
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimensionLineColor))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "176");
                // The dimension line color is taken from PenColor.
                AddRecord(1070, fixColor(mydim.PenColor));

            }

            // first Arrow Block
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ArrowFirstBlock) && !(mydim.ArrowBlock == null))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "342");
                // The arrow block is written as a handle looked up by block name. An empty result
                // falls back to the handle of the block named VDDIM_NONE.
                string mySymbIndex1 = BlockHandles.FindHandleFromBlockTable(mydim.ArrowBlock.Name);
                if (mySymbIndex1 == "")
                {
                    mySymbIndex1 = BlockHandles.FindHandleFromBlockTable("VDDIM_NONE");
                }
                AddRecord(1005, mySymbIndex1);
            }

            // second Arrow Block
            if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ArrowSecondBlock) && !(mydim.ArrowBlock2 == null))
            {

                if (!userOverwrite)
                {
                    adddimovewriteheader();
                    userOverwrite = true;
                }
                AddRecord(1070, "343");
                // The second-arrow override also writes the first arrow under 343 before writing
                // ArrowBlock2 under 344. That first-arrow handle uses ArrowBlock when present, and
                // the VDDIM_NONE handle when ArrowBlock is null or not found.
                string mySymbIndex1 = "";
                if (mydim.ArrowBlock != null)
                {
                    mySymbIndex1 = BlockHandles.FindHandleFromBlockTable(mydim.ArrowBlock.Name);
                }
                if (mySymbIndex1 == "")
                {
                    mySymbIndex1 = BlockHandles.FindHandleFromBlockTable("VDDIM_NONE");
                }
                AddRecord(1005, mySymbIndex1);

                AddRecord(1070, "344");
                mySymbIndex1 = BlockHandles.FindHandleFromBlockTable(mydim.ArrowBlock2.Name);
                if (mySymbIndex1 == "")
                {
                    mySymbIndex1 = BlockHandles.FindHandleFromBlockTable("VDDIM_NONE");
                }
                AddRecord(1005, mySymbIndex1);
            }

            // Linetype overrides are written only when version is 2007 or later; for earlier
            // versions they are skipped even if flagged.
            if (version >= 2007)
            {

                // DimLineLineType --if it is needed 
                if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.DimLineLineType))
                {
                    if (!userOverwrite)
                    {
                        adddimovewriteheader();
                        userOverwrite = true;
                    }
                    AddRecord(1070, "345");
                    // The linetype is referenced by its handle string under 1005.
                    AddRecord(1005, mydim.DimLineLineType.Handle.ToStringValue());
                }
                // ExtLineLineType1 -- if it is needed
                if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLineType1))
                {
                    if (!userOverwrite)
                    {
                        adddimovewriteheader();
                        userOverwrite = true;
                    }

                    AddRecord(1070, "346");
                    AddRecord(1005, mydim.ExtLineLineType1.Handle.ToStringValue());
                }
                // ExtLineLineType2 --if it is needed
                if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLineType2))
                {
                    if (!userOverwrite)
                    {
                        adddimovewriteheader();
                        userOverwrite = true;
                    }

                    AddRecord(1070, "347");
                    AddRecord(1005, mydim.ExtLineLineType2.Handle.ToStringValue());
                }
            }
            // Lineweight overrides are written only when version is 2000 or later.
            if (version >= 2000)
            {
                // DimLineLineWeight
                if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.DimLineLineWeight))
                {
                    // An integer that is not a defined VdConstLineWeight member is replaced by
                    // LW_BYBLOCK before it is written.
                    int movLW = (int)mydim.DimLineLineWeight;
                    if (!Enum.IsDefined(typeof(VdConstLineWeight), movLW))
                    {
                        movLW = (int)VdConstLineWeight.LW_BYBLOCK;
                    }
                    // The skip test uses the raw lineweight, not movLW. A value already equal to
                    // LW_BYBLOCK writes nothing and does not open the header, while an undefined
                    // value is written as LW_BYBLOCK.
                    if ((int)mydim.DimLineLineWeight != (int)VdConstLineWeight.LW_BYBLOCK)
                    {
                        if (!userOverwrite)
                        {
                            adddimovewriteheader();
                            userOverwrite = true;
                        }
                        AddRecord(1070, "371");
                        AddRecord(1070, movLW.ToString());
                    }
                }

                // ExtLineLineWeight
                if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLineWeight))
                {
                    int movLW = (int)mydim.ExtLineLineWeight;
                    if (!Enum.IsDefined(typeof(VdConstLineWeight), movLW))
                    {
                        movLW = (int)VdConstLineWeight.LW_BYBLOCK;
                    }
                    if ((int)mydim.ExtLineLineWeight != (int)VdConstLineWeight.LW_BYBLOCK)
                    {
                        if (!userOverwrite)
                        {
                            adddimovewriteheader();
                            userOverwrite = true;
                        }
                        AddRecord(1070, "372");
                        AddRecord(1070, movLW.ToString());
                    }
                }
            }
            
            // Closes the list opened by adddimovewriteheader. The guard keeps a dimension with no
            // written overrides from getting a lone closing brace.
            if (userOverwrite)
            {
                AddRecord(1002, "}");
            }
            
        }

        #endregion
        /// <summary>
        /// Returns a total count built by adding several collection sizes. For example, 10 model
        /// entities, one non-xref block with 3 live entities, 2 live layers and one layout with 4
        /// live entities give 10 + 3 + 2 + 4 + 2 + 5 + 1 = 27.
        /// </summary>
        private long calcall()
        {
            long calc = 0;
            // Model entities are counted with Count, while the other collections count only the
            // items returned by GetNotDeletedItems.
            calc += MainDoc.Model.Entities.Count;
            foreach (vdBlock myblock in MainDoc.Blocks)
            {
                // Entities inside xref blocks are not counted, but xref blocks themselves still
                // add to the doubled block total below.
                if (!myblock.IsXref)
                {
                    calc += myblock.Entities.GetNotDeletedItems().Length;
                }
            }
            // Each non-deleted block adds 2 to the total.
            calc += MainDoc.Blocks.GetNotDeletedItems().Length * 2;
            foreach (vdLayout mylayout in MainDoc.LayOuts)
            {
                // Each layout adds its non-deleted entities, and the number of non-deleted layouts
                // is added separately further down.
                calc += mylayout.Entities.GetNotDeletedItems().Length;
            }
            calc += MainDoc.Layers.GetNotDeletedItems().Length;
            // A fixed 5 is added on top of the collection counts.
            calc += 5;
            calc += MainDoc.LayOuts.GetNotDeletedItems().Length;
            return calc;
        }
    }
}
