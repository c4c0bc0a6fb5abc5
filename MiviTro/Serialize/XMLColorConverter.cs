/*
 * Converts colours to and from settings text by overriding ColorConverter. Writing gives "" for an
 * empty colour, the name for a named colour, and otherwise "A,R,G,B" in invariant culture. Reading
 * accepts "" and three or four integers, and passes any other text to the base converter.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;

namespace MiviTro.Serialize
{
    /// <summary>
    /// Converts a colour to and from the text kept in XML settings: a known colour by its name,
    /// any other colour as "A,R,G,B".
    /// </summary>
    public class XMLColorConverter : ColorConverter
    {
        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType)
        {
            if (destinationType == typeof(string) && value is Color)
            {
                Color c = (Color)value;
                // An empty colour writes as "", which ConvertFrom reads back as Color.Empty.
                if (c.IsEmpty)
                    return "";
                if (c.IsNamedColor)
                    return c.Name;
                return string.Format(CultureInfo.InvariantCulture, "{0},{1},{2},{3}", c.A, c.R, c.G, c.B);
            }
            return base.ConvertTo(context, culture, value, destinationType);
        }

        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value)
        {
            string s = value as string;
            if (s != null)
            {
                s = s.Trim();
                if (s.Length == 0)
                    return Color.Empty;
                string[] parts = s.Split(',');
                int[] v = new int[parts.Length];
                // Three numbers are R,G,B with full alpha; four are A,R,G,B, so "128,255,0,0"
                // gives half-transparent red.
                bool numbers = parts.Length == 3 || parts.Length == 4;
                for (int i = 0; numbers && i < parts.Length; i++)
                    numbers = int.TryParse(parts[i].Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out v[i]);
                if (numbers)
                    return parts.Length == 4 ? Color.FromArgb(v[0], v[1], v[2], v[3]) : Color.FromArgb(v[0], v[1], v[2]);
            }
            // Colour names, and lists that are not three or four integers, go to the base
            // converter.
            return base.ConvertFrom(context, culture, value);
        }
    }
}
