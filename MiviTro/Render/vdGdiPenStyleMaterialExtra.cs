/*
 * Holds a material's color and lighting values alongside a pen style and turns them to and from a
 * comma-separated string. The color channels, Transparency and Metallic sit in fields that are set
 * directly. Transmit, Ambient, Diffuse, Specular, Roughness, Reflection and Metallic are exposed
 * as doubles in 0..1 but stored as bytes in 0..255. Refraction is kept as a full double. Equals
 * and GetHashCode cover every stored field plus the optional printing values, so two instances
 * compare equal only when their serialized bytes and printing values match.
 */
using System;
using System.Drawing.Drawing2D;
using System.Drawing;
using System.Drawing.Imaging;
using MiviTro.Serialize;
using MiviTro.Geometry;


namespace MiviTro.Render
{
    /// <summary>
    /// This structure holds extra material properties attached to a <seealso cref="vdGdiPenStyle"/>
    /// </summary>
    public struct vdGdiPenStyleMaterialExtra : IFromString
    {
        /// <summary>
        /// Name string for the type; the members shown here do not read it.
        /// </summary>
        public const string classname = "vdGdiPenStyleMaterialExtra";
        /// <summary>
        /// Transparency is a raw byte, unlike the other defaults, which are 0..1 fractions scaled
        /// to bytes by their setters.
        /// </summary>
        public const byte Default_Transparency = 255;
        public const double Default_Transmit = 1.0;
        public const double Default_Ambient = 0.2;
        public const double Default_Diffuse = 0.6;
        public const double Default_Specular = 0.75;
        public const double Default_Roughness = 0.05;
        public const double Default_Reflection = 0.0;
        public const double Default_Refraction = 1.0;
        public const double Default_Metallic = 0.0;
        private byte _red;
        private byte _green;
        private byte _blue;
        private byte _Transparency;
        private byte _Transmit;
        private byte _Ambient;
        private byte _Diffuse;
        private byte _Specular;
        private byte _Roughness;
        private byte _Reflection;
        private double _Refraction;
        private byte _Metallic;
        /// <summary>
        /// Optional printing values; null is allowed and is handled separately by Equals and
        /// GetHashCode.
        /// </summary>
        internal IvdPrintStyleValues mPrintingExtra;

        /// <summary>
        /// Creates a new default style
        /// </summary>
        /// <returns>A new default style </returns> 
        public static vdGdiPenStyleMaterialExtra CreateDefault()
        {
            // A plain new struct has every field zero, including Transmit and Refraction. Only
            // CreateDefault applies the Default_ constants.
            vdGdiPenStyleMaterialExtra extra = new vdGdiPenStyleMaterialExtra();
            extra.SetToDefault();
            return extra;
        }
        private void SetToDefault()
        {
            _red = 0;
            _green = 0;
            _blue = 0;
            _Transparency = Default_Transparency;
            // These go through the property setters so each fraction is scaled and truncated to a
            // byte. For example, Roughness 0.05 becomes 12.75, which is stored as 12 and read back
            // as 12/255 rounded to 0.05.
            Transmit = Default_Transmit;
            Ambient = Default_Ambient;
            Diffuse = Default_Diffuse;
            Specular = Default_Specular;
            Roughness = Default_Roughness;
            Reflection = Default_Reflection;
            Refraction = Default_Refraction;
            Metallic = Default_Metallic;            
        }
        public override bool Equals(object obj)//Implement System.Object.Equals
        {
            // The is check makes a boxed instance of this struct the only argument that reaches
            // the typed comparison.
            if (obj == null || !(obj is vdGdiPenStyleMaterialExtra)) return false;

            return Equals((vdGdiPenStyleMaterialExtra)obj);
        }
        public override int GetHashCode()//Implement System.Object.GetHashCode
        {
            // Each byte field doubles the running value before it is added, so the same bytes in a
            // different order usually give a different hash. Refraction and the printing values
            // are mixed in with a factor of 31.
            int hash = 0;
            hash = hash * 2 + this._red;
            hash = hash * 2 + this._green;
            hash = hash * 2 + this._blue;

            hash = hash * 2 + this._Transparency;
            hash = hash * 2 + this._Transmit;
            hash = hash * 2 + this._Ambient;
            hash = hash * 2 + this._Diffuse;
            hash = hash * 2 + this._Specular;
            hash = hash * 2 + this._Roughness;
            hash = hash * 2 + this._Reflection;
            hash = hash * 2 + this._Metallic;
            hash = hash * 31 + this._Refraction.GetHashCode();

            // A null mPrintingExtra adds nothing, which keeps the hash equal for instances that
            // Equals treats as equal.
            if (mPrintingExtra != null)
                hash = hash * 31 + mPrintingExtra.GetHashCode();

            return hash;
        }
        public bool Equals(vdGdiPenStyleMaterialExtra o)//Implement strongly typed version that does not check for null
        {
            bool equals = _red == o._red && _green == o._green && _blue == o._blue 
                        && _Transparency == o._Transparency && _Transmit == o._Transmit 
                        && _Ambient == o._Ambient && _Diffuse == o._Diffuse 
                        && _Specular == o._Specular && _Roughness == o._Roughness
                        && _Reflection == o._Reflection && _Refraction == o._Refraction
                        && _Metallic == o._Metallic;
            // Stops on the first field mismatch before the printing values are looked at.
            if (!equals) return equals;
            // When this side has printing values, their own Equals decides. When this side has
            // none, the instances are equal only if the other side has none too.
            if (mPrintingExtra != null)
                return mPrintingExtra.Equals(o.mPrintingExtra);
            return ((object)mPrintingExtra == (object)o.mPrintingExtra);
        }

        #region Material Properties
        /// <summary>
        /// Material's Red channel color[0..255]
        /// </summary>
        public byte Red
        {
            get
            {
                return this._red;
            }
            set
            {
                this._red = value;
            }
        }

        /// <summary>
        /// Material's Green channel color[0..255]
        /// </summary>
        public byte Green
        {
            get
            {
                return this._green;
            }
            set
            {
                this._green = value;
            }
        }

        /// <summary>
        /// Material's Blue channel color[0..255]
        /// </summary>
        public byte Blue
        {
            get
            {
                return this._blue;
            }
            set
            {
                this._blue = value;
            }
        }

        /// <summary>
        /// Converts the Red,Green,blue channel to a RGB as an
        /// integer value
        /// </summary>
        /// <returns></returns>
        public int Torgb()
        {
            // Packs the three channels via RGBToInt; Transparency is not included.
            return RGBToInt(_red, _green, _blue);
        }

        public static int RGBToInt(byte red, byte green, byte blue)
        {
            // Red fills bits 0-7, green bits 8-15 and blue bits 16-23. For example, red 0x12,
            // green 0x34 and blue 0x56 give 0x563412.
            int temp;
            temp = red;
            temp = temp | (green << 8);
            temp = temp | (blue << 16);
            return temp;
        }

        /// <summary>
        /// Gets the individual color channels from a
        /// RGB color as an integer 
        /// </summary>
        /// <param name="rgbm"></param>
        public void Fromrgb(int rgbm)
        {
            // Reverses RGBToInt by masking each byte back out; any bits above 23 are ignored.
            _red = (byte)(rgbm & 0x000000FF);
            _green = (byte)((rgbm >> 8) & 0x000000FF);
            _blue = (byte)((rgbm >> 16) & 0x000000FF);
        }

        /// <summary>
        /// Gets and sets the RGB color channels 
        /// </summary>
        public Color Color
        {
            get
            {
                // Alpha is always 255 here; Transparency does not affect the returned Color.
                return vdGdiPenStyle.FromArgb((byte)byte.MaxValue, _red, _green, _blue);
            }
            set
            {
                // Only R, G and B are copied, so the incoming color's alpha is dropped.
                _red = value.R;
                _green = value.G;
                _blue = value.B;
            }
        }

        /// <summary>
        /// Material's Transparency channel color[0..255]
        /// </summary>
        public byte Transparency
        {
            get
            {
                return this._Transparency;
            }
            set
            {
                this._Transparency = value;
            }
        }

        private double RangeValue(double value, double min, double max)
        {
            // Clamps value into [min, max]. For example, 1.3 becomes 1.0 and -0.2 becomes 0.
            return Math.Min(Math.Max(value, min), max);
        }

        /// <summary>
        /// Material's Transmit channel color[0..1.0]
        /// </summary>
        public double Transmit
        {
            get
            {
                // Scales the stored byte back to 0..1 and rounds to two decimals, which hides the
                // truncation done by the setter. For example, 191 / 255 ≈ 0.749, which reads back
                // as 0.75.
                return Math.Round(_Transmit / 255.0, 2);
            }
            set
            {
                // After clamping, the fraction is multiplied by 255 and truncated by the byte
                // cast, not rounded. For example, 0.75 becomes 191.25, which is stored as 191.
                this._Transmit = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }
        /// <summary>
        /// Material's Ambient channel color[0..1.0]
        /// </summary>
        public double Ambient
        {
            get
            {
                return Math.Round(_Ambient / 255.0, 2);
            }
            set
            {
                this._Ambient = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }

        /// <summary>
        /// Material's Diffuse channel color[0..1.0]
        /// </summary>
        public double Diffuse
        {
            get
            {
                return Math.Round(_Diffuse / 255.0, 2);
            }
            set
            {
                this._Diffuse = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }

        /// <summary>
        /// Material's Specular channel color[0..1.0]
        /// </summary>
        public double Specular
        {
            get
            {
                return Math.Round(_Specular / 255.0, 2);
            }
            set
            {
                this._Specular = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }

        /// <summary>
        /// Material's Roughness channel color[0..1.0]
        /// </summary>
        public double Roughness
        {
            get
            {
                return Math.Round(_Roughness / 255.0, 2);
            }
            set
            {
                this._Roughness = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }

        /// <summary>
        /// Material's Reflection channel color[0..1.0]
        /// </summary>
        public double Reflection
        {
            get
            {
                return Math.Round(_Reflection / 255.0, 2);
            }
            set
            {
                this._Reflection = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }

        /// <summary>
        /// Material's Refraction value
        /// </summary>
        public double Refraction
        {
            get
            {
                // Stored as given, with no clamping or scaling.
                return this._Refraction;
            }
            set
            {
                this._Refraction = value;
            }
        }

        /// <summary>
        /// Material's Metallic channel color[0..1.0]
        /// </summary>
        public double Metallic
        {
            get
            {
                return Math.Round(_Metallic / 255.0, 2);
            }
            set
            {
                this._Metallic = (byte)(RangeValue(value, 0, 1.0) * 255);
            }
        }
        #endregion

        #region IFromString Members
        public string ToString(string format)
        {
            // Writes twelve comma-separated fields in the order that FromString reads them. The
            // scaled properties appear as their raw 0..255 bytes, not as fractions, and only
            // Refraction uses the format argument.
            return
                _red.ToString() + "," + 
                _green.ToString() + "," + 
                _blue.ToString() + "," + 
                _Transparency.ToString() + "," +
                _Transmit.ToString() + "," +
                _Ambient.ToString() + "," +
                _Diffuse.ToString() + "," +
                _Specular.ToString() + "," +
                _Roughness.ToString() + "," +
                _Reflection.ToString() + "," +
                Serializer.DoubleToString(_Refraction, format) + "," +
                _Metallic.ToString()                
                ;
        }
        public void FromString(string str)
        {
            // A null string leaves every field unchanged.
            if (str == null) return;
            // Fields are matched by position. A shorter string only sets its leading fields and
            // leaves the rest as they were. An empty string still yields one empty element, which
            // byte.Parse rejects with an exception.
            string[] strs = str.Split(new char[] { ',' });
            if (strs.Length >= 1) //Red
                _red = byte.Parse(strs[0]);
            if (strs.Length >= 2) //Green
                _green = byte.Parse(strs[1]);
            if (strs.Length >= 3) //Blue
                _blue = byte.Parse(strs[2]);
            if (strs.Length >= 4) //Transparency
                _Transparency = byte.Parse(strs[3]);
            if (strs.Length >= 5) //Transmit
                _Transmit = byte.Parse(strs[4]);
            if (strs.Length >= 6) //Ambient
                _Ambient = byte.Parse(strs[5]);
            if (strs.Length >= 7) //Diffuse
                _Diffuse = byte.Parse(strs[6]);
            if (strs.Length >= 8) //Specular
                _Specular = byte.Parse(strs[7]);
            if (strs.Length >= 9) //Roughness
                _Roughness = byte.Parse(strs[8]);
            if (strs.Length >= 10) //Reflection
                _Reflection = byte.Parse(strs[9]);
            if (strs.Length >= 11) //Refraction
                _Refraction = double.Parse(strs[10], MiviTro.Serialize.Activator.GetNumberFormat());
            if (strs.Length >= 12) //Metallic
                _Metallic = byte.Parse(strs[11]);

        }
        public string ToString(Serializer serializer)
        {
            // Uses the serializer's double precision format, which affects only the Refraction
            // field.
            return ToString(serializer.DoublePrecisionFormat);
        }
        #endregion
    }
}
