/*
 * Converts lengths between numbers and display text in six unit styles: scientific, decimal,
 * engineering, architectural, fractional and a culture-digit decimal style. Three pieces of state
 * drive it: unit type, precision and zero-suppression flags. FormatLength reads all three to build
 * text, and LengthFromString reads the unit type to parse text back. FormatDecimalPrecision
 * briefly overwrites the state so it can reuse FormatLength. The same three values are copied by
 * Clone and carried by the named-field Serialize/DeSerialize pair and the comma-separated
 * ToString/FromString pair. Engineering and architectural styles treat the number as inches,
 * twelve to a foot.
 */
using System;
using System.ComponentModel;
using MiviTro.Serialize;
using System.Security.Permissions;
using System.Security;
using System.Runtime.InteropServices;
using System.Drawing.Design;
namespace MiviTro.Geometry
{
    /// <summary>
    /// Represents system units.
    /// </summary>
    [TypeConverter(typeof(MiviTro.Serialize.vdBaseObjectExpandableObjectConverter))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None), Guid("A3780DFA-09F5-4317-9E63-71EA73BAA448")]
    [ComDefaultInterface(typeof(ILUnits))]
    public class LUnits : BaseObject, IVDSerialise, ICloneable, ILUnits, IFromString
    {
        public const string classname = "LUnits";
        /// <summary>
        /// Represents the types of system units.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [Editor(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor)), ComVisible(true)]
        public enum LUnitType
        {
            /// <summary>
            ///  Scientific.
            /// </summary>
            lu_Scientific = 1,
            /// <summary>
            /// Decimal.
            /// </summary>
            lu_Decimal,
            /// <summary>
            /// Engineering.
            /// </summary>
            lu_Engineering,
            /// <summary>
            /// Architectural.
            /// </summary>
            lu_Architectural,
            /// <summary>
            /// Fractional.
            /// </summary>
            lu_Fractional,
            /// <summary>
            /// Windesk.
            /// </summary>
            lu_windesk,
        };
        /// <summary>
        /// Represents the zeros suppression when units are fractional or engineering.
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [Editor(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(UITypeEditor)), ComVisible(true)]

        public enum LZeroSuppression
        {
            /// <summary>
            /// Suppress no leading and no trailing zeros.
            /// </summary>
            Feet = 0,
            /// <summary>
            /// Suppress no zeros.
            /// </summary>
            None = 1,
            /// <summary>
            /// Suppress zero inches.
            /// </summary>
            Inches = 2,
            /// <summary>
            /// Suppress zero '0' only when it is first digit.
            /// </summary>
            DecimalLeading = 4,
            /// <summary>
            /// Suppress zero '0' only when it is last digit.
            /// </summary>
            DecimalTrailing = 8,
            /// <summary>
            /// Suppress leading and trailing zeros.
            /// </summary>
            DecimalAll = DecimalLeading | DecimalTrailing
        };

        /// <summary>
        /// Stored as given, sign included. The Precision getter reports the absolute value, while
        /// FormatLength, Clone and Serialize use the raw value. For decimal and scientific output
        /// it is the count of digits after the point. For architectural and fractional output, 2
        /// raised to it is the denominator, so the default 4 means sixteenths. Engineering uses it
        /// both ways (see FormatLength).
        /// </summary>
        short precision = 4;
        /// <summary>
        /// Gets or sets the decimal precision.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("Precision"), GlobalizedDescription("Represents the decimal precision.")]
        [ScriptSerialize()]
        public short Precision { get { return Math.Abs(precision); } set { precision = value; } }

        /// <summary>
        /// Selects the branch in both FormatLength and LengthFromString. LUnitType starts at 1, so
        /// the enum's zero value is not a named member. In FormatLength it falls to the default
        /// branch, and in LengthFromString it leaves the result at 0.
        /// </summary>
        LUnitType type = LUnitType.lu_Decimal;
        /// <summary>
        /// Gets or sets the linear units type.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("UType"), GlobalizedDescription("Represents the linear units type.")]
        [ScriptSerialize()]
        public LUnitType UType
        {
            get { return type; }
            set
            {
                type = value;
            }
        }

        /// <summary>
        /// Read as bit flags even though the enum carries no Flags attribute. FormatLength tests
        /// each bit with &amp; and &gt; 0, so Feet (zero) never changes output. Inches affects only
        /// architectural and fractional output, and the two Decimal bits affect the remaining
        /// types.
        /// </summary>
        LZeroSuppression Zeros = LZeroSuppression.None;
        /// <summary>
        /// Gets or sets the zeros suppression type.
        /// </summary>
        [GlobalizedCategory("Misc"), GlobalizedDisplayName("ZerosSuppression"), GlobalizedDescription("Represents the zeros suppression type.")]
        [ScriptSerialize()]
        public LZeroSuppression ZerosSuppression { get { return Zeros; } set { Zeros = value; } }
        /// <summary>
        /// Constructor.
        /// </summary>
        public LUnits() { }
        #region ICloneable Members

        /// <summary>
        /// Clone this instance.
        /// </summary>
        /// <returns></returns>
        public object Clone()
        {
            // Copies the raw fields, so a negative stored precision stays negative in the copy
            // even though the Precision property hides the sign.
            return new LUnits() { precision = precision, type = type, Zeros = Zeros };
        }

        #endregion
        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="_type"><see cref="LUnitType"/></param>
        /// <param name="_precision">The undecimal precision.</param>
        /// <param name="zeros"><see cref="LZeroSuppression"/></param>
        public LUnits(LUnitType _type, short _precision, LZeroSuppression zeros)
        {
            // Values are stored without checks; a negative precision is kept as is and only the
            // getter hides its sign.
            type = _type;
            precision = _precision;
            this.Zeros = zeros;
        }
        /// <summary>
        /// Formats the length in decimal format.
        /// </summary>
        /// <param name="length">The length to format.</param>
        /// <param name="_precision">The precision.</param>
        /// <returns>String with the formatted length.</returns>
        public string FormatDecimalPrecision(double length, short _precision)
        {
            // Keeps this instance's zero suppression, so only the type and precision are
            // overridden for the call.
            return FormatDecimalPrecision(length, _precision, this.Zeros);
        }
        /// <summary>
        /// Formats the length in decimal format.
        /// </summary>
        /// <param name="length">The length to format.</param>
        /// <param name="_precision">The precision</param>
        /// <param name="zeros">How zeros will be shown.</param>
        /// <returns></returns>
        public string FormatDecimalPrecision(double length, short _precision, LZeroSuppression zeros)
        {
            // Saves the three fields because FormatLength reads only instance state. The instance
            // is changed while the call runs and is put back once FormatLength returns.
            LUnitType type = this.type;
            short precision = this.precision;
            LZeroSuppression zsup = this.Zeros;

            this.type = LUnitType.lu_Decimal;
            this.precision = _precision;
            this.Zeros = zeros;
            // Magnitudes of a million or more switch to scientific output with suppression turned
            // off, so large values print as mantissa and exponent instead of a long digit string.
            if (Math.Abs(length) >= 1e+6)
            {
                this.type = LUnitType.lu_Scientific;
                this.Zeros = LZeroSuppression.None;
            }
            string str = FormatLength(length);
            // All three saved values must be written back, or later calls on this instance would
            // keep the temporary decimal settings.
            this.type = type;
            this.precision = precision;
            this.Zeros = zsup;
            return str;
        }
        /// <summary>
        /// Formats the length according to its units type.
        /// <para><see cref="UType"/></para>
        /// <para><see cref="Zeros"/></para>
        /// <para><see cref="Precision"/></para>
        /// </summary>
        /// <param name="length">The length to format.</param>
        /// <returns>String with the formatted length.</returns>
        public string FormatLength(double length)
        {
            string str = "";
            // Half of this step is the zero tolerance passed to Globals.AreEqual. At precision 4,
            // decimal, scientific and architectural use a step of 0.0001, while fractional and
            // engineering use 1/16 = 0.0625. So with the fractional type, -0.03 becomes 0 and
            // prints without a minus sign.
            double equaldouble = 1.0 / Math.Pow(10.0, (double)precision);
            if (type == LUnitType.lu_Fractional || type == LUnitType.lu_Engineering)
                equaldouble = 1.0 / Math.Pow(2.0, (double)precision);
            if (Globals.AreEqual(length, 0, equaldouble * 0.5))
                length = 0;
            // Formatting works on the magnitude and the minus sign is restored at the end, so the
            // carry and reduction logic below only handles non-negative values.
            bool isnegative = length < 0.0;
            length = Math.Abs(length);
            string formatstr;
            switch (type)
            {
                case LUnitType.lu_Scientific:
                    // When the value matches its truncated integer within one step, the mantissa
                    // gets no decimals: 3000000 uses format e0 rather than e4.
                    short sciprecision = this.precision;
                    if (Globals.AreEqual(length, (int)length, equaldouble))
                        sciprecision = 0;
                    formatstr = string.Format("e{0}", sciprecision);
                    str = length.ToString(formatstr, MiviTro.Serialize.Activator.GetNumberFormat());
                    if ((this.Zeros & LZeroSuppression.DecimalLeading) > 0)
                        str = str.TrimStart(new char[] { '0' });
                    // Only the mantissa before 'e' is trimmed, so exponent digits survive. With
                    // DecimalTrailing, 1.2300e+006 becomes 1.23e+006, and a mantissa of 2.0000
                    // loses its point as well.
                    if ((this.Zeros & LZeroSuppression.DecimalTrailing) > 0 && (str.IndexOf(".", StringComparison.Ordinal) >= 0))
                    {
                        int epos = str.IndexOf('e');
                        if (epos < 0)
                            epos = str.Length;
                        str = str.Substring(0, epos).TrimEnd(new char[] { '0' }).TrimEnd(new char[] { '.' }) + str.Substring(epos);
                    }
                    break;
                case LUnitType.lu_Decimal:
                    // Above 15 digits the fixed pattern gives way to round-trip formatting.
                    // Otherwise precision 4 builds the pattern 0.0000, so 2.5 prints as 2.5000 and
                    // 0.5 as 0.5000.
                    if (precision > 15)
                        formatstr = "R";
                    else
                        formatstr = string.Format("0.{0}", new string('0', this.precision));
                    str = length.ToString(formatstr, MiviTro.Serialize.Activator.GetNumberFormat());
                    // With DecimalLeading, 0.5000 becomes .5000. With DecimalTrailing, 2.5000
                    // becomes 2.5 and 2.0000 becomes 2., whose point is removed after the switch.
                    // The '.' test keeps integer text such as 100 from round-trip format from
                    // losing its zeros.
                    if ((this.Zeros & LZeroSuppression.DecimalLeading) > 0)
                        str = str.TrimStart(new char[] { '0' });
                    if ((this.Zeros & LZeroSuppression.DecimalTrailing) > 0 && (str.IndexOf(".", StringComparison.Ordinal) >= 0))
                        str = str.TrimEnd(new char[] { '0' });
                    break;
                case LUnitType.lu_Engineering:
                    formatstr = string.Format("0.{0}", new string('0', this.precision));
                    // The length is in inches. The small nudge lets a value a hair below a whole
                    // foot count as that foot: 35.9999999 gives 3 feet and a remainder of about
                    // -1e-7, which the next check turns into 0.
                    int wholeFeet = (int)(length / 12 + 0.000001);
                    double reminder = length - wholeFeet * 12;
                    if (Globals.AreEqual(reminder, 0, Globals.DefaultLinearEquality))
                        reminder = 0;
                    // The whole-feet test uses the power-of-two step, while the inch text below
                    // uses precision decimal places. At precision 4, when Globals.AreEqual accepts
                    // a remainder under 1/16 inch as zero (for example 24.05), the output is 2'
                    // alone.
                    if (Globals.AreEqual(reminder, 0, equaldouble))
                    {
                        str = wholeFeet.ToString() + "'";
                    }
                    else
                    {
                        string feetText = wholeFeet.ToString() + "'";
                        if (wholeFeet == 0)
                            feetText = "";
                        string inchText = reminder.ToString(formatstr, MiviTro.Serialize.Activator.GetNumberFormat());
                        if ((this.Zeros & LZeroSuppression.DecimalLeading) > 0)
                            inchText = inchText.TrimStart(new char[] { '0' });
                        if ((this.Zeros & LZeroSuppression.DecimalTrailing) > 0 && (inchText.IndexOf(".", StringComparison.Ordinal) >= 0))
                            inchText = inchText.TrimEnd(new char[] { '0' });
                        inchText = inchText + "\"";

                        // 30 inches at precision 4 gives 2'-6.0000". With no whole feet the feet
                        // part and dash are dropped, so 6 inches gives 6.0000".
                        str = (feetText != "" ? feetText + "-" : "") + inchText;
                    }
                    break;
                case LUnitType.lu_Architectural:
                    {
                        // denom is 2^precision (16 at precision 4) and r is the whole inches left
                        // after the feet. e is the fractional inch times denom, plus 0.5/denom,
                        // then truncated to an integer numerator.
                        int denom = (int)Math.Pow(2.0, (double)precision);
                        wholeFeet = (int)(length / 12 + 0.000001);
                        int r = (int)(length - wholeFeet * 12);
                        // Carries twelve whole inches into one more foot so the inch part stays
                        // below 12.
                        if (r == 12)
                        {
                            r = 0;
                            ++wholeFeet;
                        }
                        int e = (int)((length - r - wholeFeet * 12) * denom + 0.5 / denom);

                        // A numerator that reaches denom carries into the inches, and then into
                        // the feet if that makes 12 inches, so neither 16/16 nor 12" is printed.
                        if (e == denom)
                        {
                            e = 0;
                            ++r;
                            if (r == 12)
                            {
                                r = 0;
                                ++wholeFeet;
                            }
                        }
                        // Halves numerator and denominator while both are even: 8/16 becomes 1/2
                        // and 12/16 becomes 3/4. A zero numerator is left alone and prints as
                        // nothing.
                        while (e >= 2 && e % 2 == 0 && denom >= 2 && denom % 2 == 0)
                        {
                            e /= 2;
                            denom /= 2;
                        }
                        // Example: 30.5 inches at precision 4 gives 2 feet, r 6 and e 8 reduced to
                        // 1/2, so the output is 2'-6 1/2". With the Inches flag a zero inch count
                        // is dropped, so 24.5 gives 2'-1/2 with no closing quote. Without the flag
                        // it gives 2'-0 1/2".
                        string numstr = wholeFeet.ToString() + "'";
                        string rstr = r.ToString() + " ";
                        string estr = e.ToString() + "/" + denom.ToString();
                        if (e == 0)
                            estr = "";
                        if (wholeFeet == 0)
                            numstr = "";
                        if (((Zeros & LZeroSuppression.Inches) > 0) && (r == 0))
                            rstr = "";
                        str = numstr;
                        string rr = rstr + estr;
                        if ((numstr != "") && (rr != ""))
                            str += "-";
                        str += rr;
                        if (str == "")
                            str = "0";
                        if (rstr != "")
                            str += "\"";
                    }
                    break;
                case LUnitType.lu_Fractional:
                    {
                        // Works like the architectural branch without feet, using the same
                        // truncation, carry and halving. 2.75 at precision 4 gives numf 2 and rf
                        // 12, reduced to 3/4, so the output is 2 3/4". The Inches flag hides a
                        // zero whole part, so 0.75 gives 3/4" instead of 0 3/4".
                        int denom = (int)Math.Pow(2.0, (double)precision);
                        int numf = (int)(length);
                        int rf = (int)((length - numf) * denom + 0.5 / denom);

                        if (rf == denom)
                        {
                            ++numf;
                            rf = 0;
                        }
                        while (rf >= 2 && rf % 2 == 0 && denom >= 2 && denom % 2 == 0)
                        {
                            rf /= 2;
                            denom /= 2;
                        }
                        string numfstr = numf.ToString() + " ";
                        string rfstr = rf.ToString() + "/" + denom.ToString();
                        if (rf == 0)
                            rfstr = "";
                        if ((Zeros & LZeroSuppression.Inches) > 0 && (numf == 0))
                            numfstr = "";
                        str = numfstr + rfstr;
                        if (str == "")
                            str = "0";
                        str += "\"";
                    }
                    break;
                case LUnitType.lu_windesk:
                    // The count of decimal places comes from the current culture's
                    // NumberDecimalDigits, while the text itself is formatted with the number
                    // format returned by Activator.GetNumberFormat.
                    formatstr = string.Format("0.{0}", new string('0', System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalDigits));
                    str = length.ToString(formatstr, MiviTro.Serialize.Activator.GetNumberFormat());
                    if ((this.Zeros & LZeroSuppression.DecimalLeading) > 0)
                        str = str.TrimStart(new char[] { '0' });
                    if ((this.Zeros & LZeroSuppression.DecimalTrailing) > 0 && (str.IndexOf(".", StringComparison.Ordinal) >= 0))
                        str = str.TrimEnd(new char[] { '0' });
                    break;
                default:
                    // Reached for LUnitType values outside the named members, such as 0, and
                    // formats them the same way as lu_windesk.
                    formatstr = string.Format("0.{0}", new string('0', System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalDigits));
                    str = length.ToString(formatstr, MiviTro.Serialize.Activator.GetNumberFormat());
                    if ((this.Zeros & LZeroSuppression.DecimalLeading) > 0)
                        str = str.TrimStart(new char[] { '0' });
                    if ((this.Zeros & LZeroSuppression.DecimalTrailing) > 0 && (str.IndexOf(".", StringComparison.Ordinal) >= 0))
                        str = str.TrimEnd(new char[] { '0' });
                    break;
            }
            // An empty result, such as a zero length at precision 0 trimmed by DecimalLeading,
            // becomes 0 before the sign is added. The point left behind by trailing-zero
            // suppression is then removed, so 2. ends as 2 and -2. as -2.
            if (str == "")
                str = "0";
            str = (isnegative ? "-" : "") + str;
            str = str.TrimEnd(new char[]{'.'});
            return str;
        }
        /// <summary>
        /// Copies characters from the trimmed input up to the first one that is not numeric, a
        /// point, e or a sign. It then parses that leading run as a float, using the number format
        /// from Activator.GetNumberFormat. Empty input reaches double.Parse as an empty string,
        /// which throws a FormatException.
        /// </summary>
        internal static double ParseScieDouble(string strin)
        {
            string str = strin.Trim();
            char[] val = new char[str.Length];
            int i = 0;
            foreach (char ch in str)
            {
                if (!Char.IsNumber(ch) && ch != '.' && ch != 'e' && ch != '-' && ch != '+')
                    break;
                val[i] = ch;
                i++;

            }
            return double.Parse(new string(val), System.Globalization.NumberStyles.Float, MiviTro.Serialize.Activator.GetNumberFormat());
        }
        /// <summary>
        /// Uses the same leading scan, but only numeric characters and points pass, so a sign,
        /// exponent, quote, slash, space or foot mark ends the number. LengthFromString relies on
        /// this to read 6 from 6 1/2" or 3 from 3/4, and it removes any leading minus itself
        /// beforehand.
        /// </summary>
        internal static double ParseDouble(string strin)
        {
            string str = strin.Trim();
            char[] val = new char[str.Length];
            int i = 0;
            foreach (char ch in str)
            {
                if (!Char.IsNumber(ch) && ch != '.')
                    break;
                val[i] = ch;
                i++;

            }
            return double.Parse(new string(val), System.Globalization.NumberStyles.Float, MiviTro.Serialize.Activator.GetNumberFormat());
        }
        /// <summary>
        /// Gets the length from string.
        /// </summary>
        /// <param name="str">The string to convert to unformatted length.</param>
        /// <returns>Unformatted length.</returns>
        public double LengthFromString(string str)
        {
            double length = 0;
            bool isnegative = false;
            // A leading minus is stripped and applied once at the end, because ParseDouble stops
            // at '-' and the engineering and architectural formats use '-' as the feet separator.
            string tmpstr = str;
            tmpstr = tmpstr.Trim();
            if (tmpstr.StartsWith("-"))
            {
                isnegative = true;
                tmpstr = tmpstr.Substring(1);
            }
            switch (type)
            {
                case LUnitType.lu_Scientific:
                    length = ParseScieDouble(tmpstr);
                    break;
                case LUnitType.lu_Decimal:
                case LUnitType.lu_windesk:
                    length = ParseDouble(tmpstr);
                    break;
                case LUnitType.lu_Engineering:
                    {
                        // For engineering text such as 2'-6.5", the digits before the foot mark
                        // are feet times 12 (24). Text up to the first dash after it is skipped,
                        // and the rest is read as inches up to the quote (6.5), for a total of
                        // 30.5. Text without a foot mark is read as inches only.
                        int feetpos = -1;
                        feetpos = tmpstr.IndexOf('\'');
                        if (feetpos >= 0)
                        {
                            length = ParseDouble(tmpstr.Substring(0, feetpos));
                            length *= 12.0;
                            tmpstr = tmpstr.Substring(feetpos + 1);
                        }
                        feetpos = tmpstr.IndexOf('-');
                        if (feetpos >= 0)
                            tmpstr = tmpstr.Substring(feetpos + 1);
                        length += ParseDouble(tmpstr);
                        break;
                    }
                case LUnitType.lu_Architectural:
                    {
                        // Architectural text such as 2'-6 1/2" is split in three stages. Text
                        // before the first dash is feet (24), a space then separates whole inches
                        // (6), and a slash separates the fraction (1/2), for a total of 30.5. Only
                        // the first two dash-separated pieces are used.
                        string[] strvls = tmpstr.Split(new char[]{'-'});
                        if (strvls.Length > 1)
                        {
                            length = ParseDouble(strvls[0].Trim());
                            length *= 12.0;
                            tmpstr = strvls[1];
                        }
                        strvls = tmpstr.Split(new char[] { ' ' });
                        if (strvls.Length > 1)
                        {
                            string tmpval = strvls[0].Trim();
                            double dbl = ParseDouble(tmpval);
                            // A piece ending with a foot mark counts as feet, so 3' on its own
                            // parses as 36.
                            if (tmpval.EndsWith("'"))
                                dbl *= 12.0;
                            length += dbl;
                            tmpstr = strvls[1];
                        }
                        tmpstr = tmpstr.Trim();
                        strvls = tmpstr.Split(new char[]{'/'});
                        if (strvls.Length > 1)
                        {
                            double numb = ParseDouble(strvls[0]);
                            double deno = ParseDouble(strvls[1]);
                            double dbl = numb / deno;
                            if (tmpstr.EndsWith("'"))
                                dbl *= 12;
                            // A zero denominator adds nothing, so an infinite quotient never
                            // reaches the length.
                            if (deno != 0)
                                length += dbl;
                        }
                        else
                        {
                            double dbl = 0;
                            // A bare inch mark counts as 0 rather than being passed to
                            // ParseDouble.
                            if (tmpstr == "\"")
                                dbl = 0;
                            else
                                dbl = ParseDouble(tmpstr);
                            if (tmpstr.EndsWith("'"))
                                dbl *= 12;
                            length += dbl;
                        }
                        break;
                    }
                case LUnitType.lu_Fractional:
                    {
                        // For 2 3/4", the whole string first parses to 2 because ParseDouble stops
                        // at the space, and the part after the space adds 3/4, for 2.75. For 3/4"
                        // with no space, the first parse reads the numerator 3, so length is reset
                        // to 0 before the fraction is added. 2.5 with no slash stays 2.5.
                        tmpstr = tmpstr.Trim();
                        int pos = -1;
                        length = ParseDouble(tmpstr);
                        pos = tmpstr.IndexOf(' ');
                        if (pos >= 0)
                            tmpstr = tmpstr.Substring(pos+1);
                        string[] strvls = tmpstr.Split(new char[]{'/'});
                        if (strvls.Length > 1)
                        {
                            if (pos < 0)
                                length = 0;
                            double dlb1 = ParseDouble(strvls[0]);
                            double dlb2 = ParseDouble(strvls[1]);
                            if (dlb2 != 0)
                                length += dlb1 / dlb2;
                        }
                        break;
                    }
            }
            // Type values no case handles, such as 0, leave the length at 0. The sign removed at
            // the start is applied last.
            if (isnegative)
                length *= -1;
            return length;
        }

        /// <summary>
        /// Returns the string representation of the linear units.
        /// </summary>
        /// <returns>The string representation of the linear units</returns>
        public override string ToString()
        {
            // Writes the type name, absolute precision and suppression name separated by commas,
            // for example lu_Decimal,4,None, which is the form FromString reads back.
            return UType.ToString()+","+Precision.ToString()+","+this.ZerosSuppression.ToString();
        }

        #region IVDSerialise Members

        /// <summary>
        /// Serialize this instance using specified serializer.
        /// </summary>
        /// <param name="serializer">The serializer class to use.</param>
        public void Serialize(Serializer serializer)
        {
            // Writes the raw fields under the names precision, type and Zeros. DeSerialize matches
            // these exact strings, so a name changed on one side would no longer be read on the
            // other.
            serializer.Serialize(precision, "precision");
            serializer.Serialize(type, "type");
            serializer.Serialize(Zeros, "Zeros");
        }
        /// <summary>
        /// DeSerialize this instance using specified serializer.
        /// </summary>
        /// <param name="deserializer">The deserializer class to use.</param>
        /// <param name="fieldname">The name to deserialize</param>
        /// <param name="value">The value to deserialize.</param>
        public bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // precision is unboxed with a direct cast, so its value must arrive boxed as a short.
            // An unknown field name returns false and leaves the instance unchanged.
            if (fieldname == "precision")
                precision = (short)value;
            else if (fieldname == "type")
                type = (LUnitType)value;
            else if (fieldname == "Zeros")
                Zeros = (LZeroSuppression)value;
            else
                return false;
            return true;
        }

        #endregion
        #region IFromString Members

        /// <summary>
        /// Sets the content of the element from string.
        /// </summary>
        /// <param name="str">The string representation of the content.</param>
        public void FromString(string str)
        {
            // A null string is ignored. Otherwise fields are filled in order, so lu_Fractional,3
            // changes type and precision but keeps the current suppression. Enum names match
            // case-insensitively, and Enum.Parse and short.Parse throw on text they cannot read.
            if (str==null)
                return ;
            string [] strvls = str.Split(new char[]{','});
            if (strvls.Length > 0)
                UType = (LUnitType)System.Enum.Parse(typeof(LUnitType), strvls[0], true);
            if (strvls.Length > 1)
                Precision = short.Parse(strvls[1]);
            if (strvls.Length > 2)
            {
                ZerosSuppression = (LZeroSuppression)System.Enum.Parse(typeof(LZeroSuppression), strvls[2], true);
            }
        }

        #endregion
        #region IFromString Members

        /// <summary>
        /// Gets the string representation of the attribute dependent from the specified serializer {format of the string depends from the serializer}.
        /// </summary>
        /// <param name="serializer">The serializer.</param>
        /// <returns>String representation.</returns>
        public string ToString(Serializer serializer)
        {
            return ToString();
        }

        #endregion
        /// <summary>
        /// Shared instance holding the same settings as the field defaults used by the
        /// parameterless constructor: decimal type, precision 4 and no suppression.
        /// </summary>
        static public LUnits DefaultTypeConverter = new LUnits(LUnitType.lu_Decimal, 4, LZeroSuppression.None);

    }
}
