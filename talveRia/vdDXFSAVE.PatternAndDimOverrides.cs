/*
 * Writes the DXF group-code records for a hatch's pattern definition, the ACAD DSTYLE
 * extended-data overrides of dimensions and leaders, and a total count of objects in the document.
 * Every value goes out through AddRecord as a group code followed by its value, so the order of
 * calls here is the order in the output and must match what a DXF reader expects. addpattern picks
 * one of three forms: a solid fill, a user-defined pattern rebuilt from the fill mode, or a custom
 * pattern copied line by line. Both override writers open the shared DSTYLE header through
 * adddimovewriteheader only when they find the first override, and write the closing brace only if
 * the header was opened.
 */
using MiviTro.DrawElements;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;

namespace talveRia;

public partial class vdDXFSAVE
{
    /// <summary>
    /// Writes hatch style 75 and pattern type 76, then for non-solid fills the angle, scale and
    /// pattern definition lines, and ends with a single seed point. The name alone decides the
    /// branch, and FillMode decides the lines written inside it.
    /// </summary>
    private void addpattern(string name, vdHatchProperties myhatch)
    {
        // Upper-casing with the invariant culture makes the SOLID and _USER tests ignore case on
        // any machine culture, so "solid" or "_user" match too.
        name = name.ToUpper(System.Globalization.CultureInfo.InvariantCulture);
        // Hatch style 75 is written as 0 whatever the name, ahead of the pattern type.
        AddRecord(75, "0");

        // Pattern type 76 is 1 (predefined) for SOLID, 0 (user-defined) for _USER and 2 (custom)
        // for every other name.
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

        // A solid fill gets no angle, scale or definition lines and goes straight to the
        // seed-point records at the end.
        if (name != "SOLID")
        {
            // Radians are converted to degrees for code 52; for example, a HatchAngle of 0.5236
            // (π/6) is written as 30.
            double hatchAngle = myhatch.HatchAngle * 180 / 3.1415926535898;
            AddRecord(52, hatchAngle);

            if (name != "_USER")
            {
                // Custom patterns carry the hatch's own scale under 41. When the fill mode is not
                // Pattern, nothing follows that scale, so no 77, 78 or line groups are written.
                AddRecord(41, myhatch.HatchScale);

                int ispatdouble = (myhatch.FillMode == VdConstFill.VdFillModeDoubleHatch) ? 1 : 0;

                if (myhatch.FillMode == VdConstFill.VdFillModePattern)
                {
                    // Code 78 announces how many definition lines follow. The loop below must
                    // therefore write exactly one 53, 43–46, 79 group for each pattern line.
                    int patternLineCount = myhatch.HatchPattern.PatternLines.Count;
                    AddRecord(77, ispatdouble.ToString());
                    AddRecord(78, patternLineCount.ToString());

                    // Only a translation by HatchOrigin is applied to the line origins; for
                    // example, origin (1,2) with HatchOrigin (10,0) is written as base point
                    // (11,2).
                    Matrix mat = new Matrix();
                    mat.TranslateMatrix(myhatch.HatchOrigin);

                    foreach (grPatternLine patline in myhatch.HatchPattern.PatternLines)
                    {
                        Matrix mat2 = new Matrix();
                        mat2.RotateZMatrix(patline.Angle);
                        gPoint gp2 = new gPoint(patline.Offset);

                        hatchAngle = patline.Angle * 180 / 3.1415926535898;
                        // Each line's own angle is written in degrees under 53, separately from
                        // the hatch angle already written under 52.
                        AddRecord(53, hatchAngle);

                        gPoint gp = mat.Transform(patline.Origin);

                        // Base point 43/44 is the translated origin, while offset 45/46 is the
                        // line's Offset copied without the translation.
                        AddRecord(43, gp.x);
                        AddRecord(44, gp.y);
                        AddRecord(45, gp2.x);
                        AddRecord(46, gp2.y);

                        // Code 79 gives the dash count and is followed by that many 49 dash
                        // lengths. A null or empty dash list writes 79 as 0 with no 49 records.
                        if (patline.Dashes != null && patline.Dashes.Count != 0)
                        {
                            AddRecord(79, patline.Dashes.Count.ToString());
                            foreach (double strelement in patline.Dashes)
                            {
                                AddRecord(49, strelement);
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
                // The spacing for user-defined fills follows the active view: scalefactor is
                // ViewSize × 8 / 768, so a ViewSize of 96 gives 1.0 and 192 gives 2.0.
                double scalefactor = 1.0;
                scalefactor = 8.0 * MainDoc.ActiveLayOut.Render.ViewSize / 768.0;
                // Each fill mode is rebuilt as one or two lines through (0,0). The 53 angle is
                // fixed per mode, while the 45/46 offset is a spacing vector at that fixed angle,
                // rotated by HatchAngle.
                switch (myhatch.FillMode)
                {
                    case VdConstFill.VdFillModeHatchBDiagonal:
                        {
                            AddRecord(41, scalefactor);

                            Matrix mat = new Matrix();
                            mat.RotateZMatrix(myhatch.HatchAngle);
                            // With HatchAngle 0 and scalefactor 1, the offset is (-1,1). It is
                            // perpendicular to the 45° line direction (1,1), so the lines lie
                            // scalefactor × √2 apart.
                            gPoint gp = new gPoint(-scalefactor, scalefactor, 0);
                            gp = mat.Transform(gp);
                            // Double flag 77 is 0 and the definition count 78 is 1, so exactly one
                            // 53–79 group follows.
                            AddRecord(77, "0");
                            AddRecord(78, "1");
                            AddRecord(53, 45);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, gp.x);
                            AddRecord(46, gp.y);
                            AddRecord(79, "0");
                        }
                        break;
                    // A cross is two lines, at 0° and 90°, with the double flag set to 1. At
                    // HatchAngle 0 their offsets are (0, scalefactor) and (-scalefactor, 0).
                    case VdConstFill.VdFillModeHatchCross:
                        {
                            AddRecord(41, scalefactor);
                            {
                                Matrix mat = new Matrix();
                                mat.RotateZMatrix(myhatch.HatchAngle);
                                gPoint gp = new gPoint(0, scalefactor, 0);
                                gp = mat.Transform(gp);
                                AddRecord(77, "1");
                                AddRecord(78, "2");
                                AddRecord(53, 0);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                AddRecord(79, "0");
                                gp = new gPoint(-scalefactor, 0, 0);
                                gp = mat.Transform(gp);
                                AddRecord(53, 90);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                AddRecord(79, "0");
                            }
                        }
                        break;
                    // Same layout as the cross, with lines at 45° and 135° and offsets (-s, s) and
                    // (-s, -s) before rotation, where s is scalefactor.
                    case VdConstFill.VdFillModeHatchDiagCross:
                        {
                            AddRecord(41, scalefactor);
                            {
                                Matrix mat = new Matrix();
                                mat.RotateZMatrix(myhatch.HatchAngle);
                                gPoint gp = new gPoint(-scalefactor, scalefactor, 0);
                                gp = mat.Transform(gp);
                                AddRecord(77, "1");
                                AddRecord(78, "2");
                                AddRecord(53, 45);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                gp = new gPoint(-scalefactor, -scalefactor, 0);
                                gp = mat.Transform(gp);
                                // The second offset is computed before this 79, but the record
                                // order is unchanged: the first line's group still ends with its
                                // 79 before the second line's 53.
                                AddRecord(79, "0");
                                AddRecord(53, 135);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                AddRecord(79, "0");
                            }
                        }
                        break;
                    // A single 135° line whose unrotated offset is (-s, -s), perpendicular to the
                    // direction (-1,1).
                    case VdConstFill.VdFillModeHatchFDiagonal:
                        {
                            AddRecord(41, scalefactor);
                            {
                                Matrix mat = new Matrix();
                                mat.RotateZMatrix(myhatch.HatchAngle);
                                gPoint gp = new gPoint(-scalefactor, -scalefactor, 0);
                                gp = mat.Transform(gp);
                                AddRecord(77, "0");
                                AddRecord(78, "1");
                                AddRecord(53, 135);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                AddRecord(79, "0");
                            }
                        }
                        break;
                    // A single horizontal line; at HatchAngle 0 the offset (0, scalefactor) stacks
                    // copies straight up.
                    case VdConstFill.VdFillModeHatchHorizontal:
                        {
                            AddRecord(41, scalefactor);
                            {
                                Matrix mat = new Matrix();
                                mat.RotateZMatrix(myhatch.HatchAngle);
                                gPoint gp = new gPoint(0, scalefactor, 0);
                                gp = mat.Transform(gp);
                                AddRecord(77, "0");
                                AddRecord(78, "1");
                                AddRecord(53, 0);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                AddRecord(79, "0");
                            }
                        }
                        break;
                    // A single vertical line at 90°; at HatchAngle 0 the offset (-scalefactor, 0)
                    // places copies to the left.
                    case VdConstFill.VdFillModeHatchVertical:
                        {
                            AddRecord(41, scalefactor);
                            {
                                Matrix mat = new Matrix();
                                mat.RotateZMatrix(myhatch.HatchAngle);
                                gPoint gp = new gPoint(-scalefactor, 0, 0);
                                gp = mat.Transform(gp);
                                AddRecord(77, "0");
                                AddRecord(78, "1");
                                AddRecord(53, 90);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, gp.x);
                                AddRecord(46, gp.y);
                                AddRecord(79, "0");
                            }
                        }
                        break;
                    // Unlike the preset modes, the scale and the offset's y value both come from
                    // HatchScale rather than the view-based scalefactor. The 53 angle follows
                    // HatchAngle in degrees.
                    case VdConstFill.VdFillModeSingleHatch:
                        {
                            AddRecord(41, myhatch.HatchScale);
                            {
                                Matrix mat = new Matrix();
                                mat.RotateZMatrix(myhatch.HatchAngle);
                                gPoint gp = new gPoint(-scalefactor * 2, scalefactor * 2, 0);
                                gp = mat.Transform(gp);
                                AddRecord(77, "0");
                                AddRecord(78, "1");
                                hatchAngle = myhatch.HatchAngle * 180 / 3.1415926535898;
                                AddRecord(53, hatchAngle);
                                AddRecord(43, 0);
                                AddRecord(44, 0);
                                AddRecord(45, 0.0);
                                AddRecord(46, myhatch.HatchScale);
                                AddRecord(79, "0");
                            }
                        }
                        break;
                    // Two lines, the second 90° past the first; for example, a HatchAngle of π/6
                    // writes 30 and then 120. The offsets are unit vectors (0,1) and (-1,0)
                    // rotated by HatchAngle, so the distance between lines comes from the
                    // HatchScale under 41.
                    case VdConstFill.VdFillModeDoubleHatch:
                        {
                            AddRecord(41, myhatch.HatchScale);
                            Matrix mat = new Matrix();
                            mat.RotateZMatrix(myhatch.HatchAngle);
                            gPoint gp = new gPoint(0, 1, 0);
                            gp = mat.Transform(gp);
                            AddRecord(77, "1");
                            AddRecord(78, "2");
                            hatchAngle = myhatch.HatchAngle * 180 / 3.1415926535898;
                            AddRecord(53, hatchAngle);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, gp.x);
                            AddRecord(46, gp.y);
                            AddRecord(79, "0");
                            gp = new gPoint(-1, 0, 0);
                            gp = mat.Transform(gp);
                            hatchAngle = myhatch.HatchAngle * 180 / 3.1415926535898 + 90.0;
                            AddRecord(53, hatchAngle);
                            AddRecord(43, 0);
                            AddRecord(44, 0);
                            AddRecord(45, gp.x);
                            AddRecord(46, gp.y);
                            AddRecord(79, "0");
                            break;
                        }
                    // Copies the pattern lines as the custom branch does, except that 43/44 are
                    // the raw line origins with no HatchOrigin translation, and 77 is fixed at 0.
                    case VdConstFill.VdFillModePattern:
                        {
                            int patternLineCount = myhatch.HatchPattern.PatternLines.Count;
                            AddRecord(41, myhatch.HatchScale);
                            AddRecord(77, "0");
                            AddRecord(78, patternLineCount.ToString());
                            foreach (grPatternLine patline in myhatch.HatchPattern.PatternLines)
                            {
                                Matrix mat2 = new Matrix();
                                mat2.RotateZMatrix(patline.Angle);
                                gPoint gp2 = new gPoint(patline.Offset);

                                hatchAngle = patline.Angle * 180 / 3.1415926535898;
                                AddRecord(53, hatchAngle);
                                AddRecord(43, patline.Origin.x);
                                AddRecord(44, patline.Origin.y);
                                AddRecord(45, gp2.x);
                                AddRecord(46, gp2.y);

                                if (patline.Dashes != null && patline.Dashes.Count != 0)
                                {
                                    AddRecord(79, patline.Dashes.Count.ToString());
                                    foreach (double strelement in patline.Dashes)
                                    {
                                        AddRecord(49, strelement);
                                    }
                                }
                                else
                                {
                                    AddRecord(79, "0");
                                }
                            }
                        }
                        break;
                    // No fill writes scale "1.0" and a definition count of 0, so no 53–79 groups
                    // follow.
                    case VdConstFill.VdFillModeNone:
                        {
                            AddRecord(41, "1.0");
                            AddRecord(77, "0");
                            AddRecord(78, "0");
                        }
                        break;
                }
            }
        }
        // Every branch, solid or patterned, ends here: seed-point count 98 is 1, followed by the
        // one seed point (0,0) under 10/20.
        AddRecord(98, "1");
        AddRecord(10, 0);
        AddRecord(20, 0);
    }

    /// <summary>
    /// Opens an ACAD DSTYLE extended-data group with application name 1001, the DSTYLE string under
    /// 1000 and an opening 1002 brace. The caller must later write the matching 1002 closing brace.
    /// </summary>
    private void adddimovewriteheader()
    {
        AddRecord(1001, "ACAD");
        AddRecord(1000, "DSTYLE");
        AddRecord(1002, "{");
    }

    /// <summary>
    /// Writes a leader override only where a value differs from the fixed default it is compared
    /// with: ScaleOverall against 1.0 as DIMSCALE (40), ArrowSize against 0.2 as DIMASZ (41), and
    /// TextOffset against 0.09 as DIMGAP (147). The doubles are compared for exact equality, so an
    /// ArrowSize of 0.2000001 counts as an override.
    /// </summary>
    private void AddOvewriteLeaderValues(vdLeader mylead)
    {
        // Records whether the header has been written. The opening brace is then emitted once,
        // before the first override, and the closing brace only if something was opened, so a
        // leader with all defaults gets no DSTYLE data at all.
        bool isaddedheader = false;

        if (mylead.ScaleOverall != 1.0)
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            // Each override is a pair: 1070 holding the dimension-variable code, then the value
            // under 1040 for reals or 1070 for integers.
            AddRecord(1070, "40");
            AddRecord(1040, mylead.ScaleOverall);
        }

        if (mylead.ArrowSize != 0.2)
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "41");
            AddRecord(1040, mylead.ArrowSize);
        }

        if (mylead.TextOffset != 0.09)
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "147");
            AddRecord(1040, mylead.TextOffset);
        }

        // A nonzero TextIsAbove writes nothing. Only 0 is written, as DIMTAD (77) set to 0.
        if (mylead.TextIsAbove == 0)
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "77");
            AddRecord(1070, "0");
        }

        if (isaddedheader)
            AddRecord(1002, "}");
    }

    /// <summary>
    /// Writes one override pair for each property that the dimension reports as overwritten through
    /// HasOverwritevalue or HasOverwritevalueEx; properties without the flag are left to the
    /// dimension style. The order of the checks below fixes the order of the pairs inside the
    /// braces.
    /// </summary>
    private void addDimOvewriteValues(vdDimension mydim)
    {
        bool isaddedheader = false;

        // The first check needs no guard because nothing can have opened the header yet.
        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ScaleFactor))
        {
            adddimovewriteheader();
            isaddedheader = true;

            AddRecord(1070, "40");
            AddRecord(1040, mydim.ScaleFactor);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ArrowSize))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "41");
            AddRecord(1040, mydim.ArrowSize);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextHeight))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "140");
            AddRecord(1040, mydim.TextHeight);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextDist))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "147");
            // DIMGAP is written as the magnitude of the distance; for example, a TextDist of -0.09
            // goes out as 0.09.
            AddRecord(1040, System.Math.Abs(mydim.TextDist));
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextHorJust))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            // A dimension keeps no horizontal justification value of its own; its text is
            // drawn centred, which is DIMJUST 0.
            AddRecord(1070, "280");
            AddRecord(1070, "0");
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextVerJust))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "77");
            // For an int-based enum, GetHashCode returns the underlying integer, so the enum's
            // numeric value is written as DIMTAD.
            AddRecord(1070, mydim.TextVerJust.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextHorRotation))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "73");
            // The same enum-to-integer conversion writes the horizontal-rotation setting as DIMTIH
            // (73).
            AddRecord(1070, mydim.TextHorRotation.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.LineForced))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "172");
            // The bool becomes 1 or 0 for DIMTOFL (172).
            AddRecord(1070, mydim.LineForced ? 1 : 0);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.TextColor))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "178");
            // Colors are converted with fixColor and written as integer DIMCLRT (178) values; the
            // same applies to the other color overrides below.
            AddRecord(1070, fixColor(mydim.TextColor));
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLineColor))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "177");
            AddRecord(1070, fixColor(mydim.ExtLineColor));
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLineDist2))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "44");
            AddRecord(1040, mydim.ExtLineDist1);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLineDist1))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "42");
            AddRecord(1040, mydim.ExtLineDist2);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ExtLineVisible))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            // The single ExtLineVisible flag sets both suppression flags, DIMSE1 (75) and DIMSE2
            // (76), with the sense inverted: visible writes 0 and hidden writes 1.
            AddRecord(1070, "75");
            if (mydim.ExtLineVisible)
                AddRecord(1070, 0.0);
            else
                AddRecord(1070, 1.0);

            AddRecord(1070, "76");
            if (mydim.ExtLineVisible)
                AddRecord(1070, 0.0);
            else
                AddRecord(1070, 1.0);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DecimalPrecision))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            // One precision value is written to both DIMDEC (271) and DIMTDEC (272).
            AddRecord(1070, "271");
            AddRecord(1070, mydim.DecimalPrecision.ToString());
            AddRecord(1070, "272");
            AddRecord(1070, mydim.DecimalPrecision.ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.LinearScaleFactor))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "144");
            // DIMLFAC (144) is a real and so goes out under 1040.
            AddRecord(1040, mydim.LinearScaleFactor);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.LineIsInvisible))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "281");
            AddRecord(1070, mydim.LineIsInvisible.GetHashCode().ToString());
            AddRecord(1070, "282");
            AddRecord(1070, mydim.LineIsInvisible.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.FractionalType))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "276");
            AddRecord(1070, mydim.FractionalType.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimLunit))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "277");
            // The linear unit enum is written as its integer value under DIMLUNIT (277).
            AddRecord(1070, mydim.DimLunit.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimAunit))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "275");
            AddRecord(1070, mydim.DimAunit.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimAdec))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "179");
            AddRecord(1070, mydim.DimAdec.ToString());
            AddRecord(1070, "272");
            AddRecord(1070, mydim.DimAdec.ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimTol))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "71");
            // The tolerance setting is written as an integer under DIMTOL (71), and its plus and
            // minus limits follow as reals under 47 and 48.
            AddRecord(1070, mydim.DimTol.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimTp))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "47");
            AddRecord(1040, mydim.DimTp);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimTm))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "48");
            AddRecord(1040, mydim.DimTm);
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimZin))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            // DimZin is written twice: as DIMZIN (78) and as DIMTZIN (284).
            AddRecord(1070, "78");
            AddRecord(1070, mydim.DimZin.GetHashCode().ToString());
            AddRecord(1070, "284");
            AddRecord(1070, mydim.DimZin.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimaZin))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "79");
            AddRecord(1070, mydim.DimaZin.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.PostString))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            // DIMPOST (3) is the only string override, so its value goes out under 1000 instead of
            // a numeric code.
            AddRecord(1070, "3");
            AddRecord(1000, mydim.PostString);
        }

        if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineFixedLength))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "290");
            AddRecord(1070, mydim.EnableExtLineFixedLength.GetHashCode().ToString());
        }

        if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.EnableExtLineFixedLength))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "49");
            AddRecord(1040, mydim.ExtLineFixedLength);
        }

        if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.BackGroundText))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "69");
            // DIMTFILL (69) takes one of three values: 0 with no mask, 1 when the mask color is
            // the background, and 2 for an explicit color, which is written separately under 70.
            if (!mydim.TextBackGroundMask)
                AddRecord(1070, "0");
            else if (mydim.TextBackGroundMaskColor.IsBackGround)
                AddRecord(1070, "1");
            else
                AddRecord(1070, "2");
        }

        if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.BackGroundTextColor))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "70");
            AddRecord(1070, fixColor(mydim.TextBackGroundMaskColor));
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.DimLineColor))
        {
            if (!isaddedheader)
            {
                adddimovewriteheader();
                isaddedheader = true;
            }

            AddRecord(1070, "176");
            // The dimension-line color override writes the dimension's PenColor as DIMCLRD (176).
            AddRecord(1070, fixColor(mydim.PenColor));
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ArrowBlock))
        {
            // If the override flag is set but no block is assigned, nothing is written, not even
            // the header.
            if (mydim.ArrowBlock != null)
            {
                if (!isaddedheader)
                {
                    adddimovewriteheader();
                    isaddedheader = true;
                }

                AddRecord(1070, "342");
                // Arrow blocks are written by handle. When the lookup by block name returns an
                // empty result, the handle of the VDDIM_NONE block is used instead.
                var bk = BlockHandles.FindHandleFromBlockTable(mydim.ArrowBlock.Name);
                if (bk == "")
                    bk = BlockHandles.FindHandleFromBlockTable("VDDIM_NONE");

                AddRecord(1005, bk);
            }
        }

        if (mydim.HasOverwritevalue(vdDimension.DimOverWrite.ArrowBlock2))
        {
            if (mydim.ArrowBlock2 != null)
            {
                if (!isaddedheader)
                {
                    adddimovewriteheader();
                    isaddedheader = true;
                }

                // DIMBLK1 (343) is filled from the first arrow block, falling back to VDDIM_NONE
                // when that block is null or not found; DIMBLK2 (344) comes from ArrowBlock2 with
                // the same fallback.
                AddRecord(1070, "343");
                string bk = "";
                if (mydim.ArrowBlock != null)
                    bk = BlockHandles.FindHandleFromBlockTable(mydim.ArrowBlock.Name);

                if (bk == "")
                    bk = BlockHandles.FindHandleFromBlockTable("VDDIM_NONE");

                AddRecord(1005, bk);

                AddRecord(1070, "344");
                bk = BlockHandles.FindHandleFromBlockTable(mydim.ArrowBlock2.Name);

                if (bk == "")
                    bk = BlockHandles.FindHandleFromBlockTable("VDDIM_NONE");

                AddRecord(1005, bk);
            }
        }

        // Linetype overrides are written only for target versions 2007 and later, and lineweights
        // only for 2000 and later. Each written override opens the header if no earlier override
        // has opened it.
        if (version >= 2007)
        {
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.DimLineLineType))
            {
                if (!isaddedheader)
                {
                    adddimovewriteheader();
                    isaddedheader = true;
                }

                AddRecord(1070, "345");
                // Linetypes are referenced by the string value of their handle under 1005.
                AddRecord(1005, mydim.DimLineLineType.Handle.ToStringValue());
            }

            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLineType1))
            {
                if (!isaddedheader)
                {
                    adddimovewriteheader();
                    isaddedheader = true;
                }

                AddRecord(1070, "346");
                AddRecord(1005, mydim.ExtLineLineType1.Handle.ToStringValue());
            }

            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLineType2))
            {
                if (!isaddedheader)
                {
                    adddimovewriteheader();
                    isaddedheader = true;
                }

                AddRecord(1070, "347");
                AddRecord(1005, mydim.ExtLineLineType2.Handle.ToStringValue());
            }
        }

        if (version >= 2000)
        {
            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.DimLineLineWeight))
            {
                // A lineweight that is not among VdConstLineWeight's defined values is written as
                // the LW_BYBLOCK code. A weight equal to LW_BYBLOCK writes nothing and so does not
                // open the header.
                int lw = mydim.DimLineLineWeight.GetHashCode();
                if (!System.Enum.IsDefined(typeof(VdConstLineWeight), lw))
                    lw = VdConstLineWeight.LW_BYBLOCK.GetHashCode();

                if (mydim.DimLineLineWeight != VdConstLineWeight.LW_BYBLOCK)
                {
                    if (!isaddedheader)
                    {
                        adddimovewriteheader();
                        isaddedheader = true;
                    }

                    AddRecord(1070, "371");
                    AddRecord(1070, lw.ToString());
                }
            }

            if (mydim.HasOverwritevalueEx(vdDimension.DimOverWriteEx.ExtLineLineWeight))
            {
                // Same rule as for the dimension line, written as DIMLWE (372) for the extension
                // lines.
                int lw = mydim.ExtLineLineWeight.GetHashCode();
                if (!System.Enum.IsDefined(typeof(VdConstLineWeight), lw))
                    lw = VdConstLineWeight.LW_BYBLOCK.GetHashCode();

                if (mydim.ExtLineLineWeight != VdConstLineWeight.LW_BYBLOCK)
                {
                    if (!isaddedheader)
                    {
                        adddimovewriteheader();
                        isaddedheader = true;
                    }

                    AddRecord(1070, "372");
                    AddRecord(1070, lw.ToString());
                }
            }
        }

        // Closes the DSTYLE group only if some override opened it, so every written group has
        // balanced braces.
        if (isaddedheader)
            AddRecord(1002, "}");
    }

    /// <summary>
    /// Adds up model-space entities, the non-deleted entities of each non-xref block, two per
    /// non-deleted block, the non-deleted entities of each layout, the non-deleted layers and
    /// layouts, and a fixed 5. For example, 10 model entities, one block holding 3, one layout
    /// holding 2, 2 layers and 1 layout give 10+3+2+2+2+5+1 = 25.
    /// </summary>
    private long calcall()
    {
        long total = 0;

        // Add model space entities count
        total += MainDoc.Model.Entities.Count;

        // Add entities from all blocks
        foreach (vdBlock blk in MainDoc.Blocks)
        {
            // Xref blocks add no entity count here, but if not deleted they are still counted
            // twice in the block header and end term below.
            if (!blk.IsXref)
                total += blk.Entities.GetNotDeletedItems().Length;
        }

        // Add block header and block end entities
        total += MainDoc.Blocks.GetNotDeletedItems().Length * 2;

        // Add entities from all layouts
        foreach (vdLayout lout in MainDoc.LayOuts)
            total += lout.Entities.GetNotDeletedItems().Length;

        // Add layers count
        total += MainDoc.Layers.GetNotDeletedItems().Length;

        // Add additional overhead
        total += 5;

        // Add layouts count
        total += MainDoc.LayOuts.GetNotDeletedItems().Length;

        // The model-space term uses Count, with no deleted filter, while every other term counts
        // only non-deleted items.
        return total;
    }
}
