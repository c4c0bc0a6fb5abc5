/*
 * Holds the settings of a radiosity block and writes them as text into a scene stream. Each
 * setting is a property backed by an m_ field whose starting value comes from the matching c_
 * constant, and some setters clamp their input. PredefinedQuality maps the current values to and
 * from named presets: setting it overwrites a fixed group of fields with a preset's numbers, and
 * reading it compares the fields with each preset in turn, falling back to Default or Custom.
 * WriteRadiosity emits the block only when UseRadiosity is set, and ToString reports the preset
 * name.
 */
namespace vdRay
{
    using System;
    using System.IO;
    using System.ComponentModel;
    using System.Windows.Forms;

    public class Radiosity
    {
        /// <summary>
        /// Each c_ constant is used in four places: the field initializer, the property's
        /// DefaultValue attribute, the Default branch of SetPredefinedQuality and the Default test
        /// in GetPredefinedQuality. Changing a constant therefore changes all four together.
        /// </summary>
        private const double c_adc_bailout = 0.0039;
        private const vdRay.Radiosity.OnOff c_always_sample = vdRay.Radiosity.OnOff.on;
        private const double c_brightness = 1;
        private const int c_count = 35;
        private const double c_error_bound = 1.8;
        private const double c_gray_threshold = 0;
        private const double c_low_error_factor = 0.5;
        private const double c_max_sample = -1;
        private const double c_minimum_reuse = 0.015;
        private const int c_nearest_count = 5;
        private const vdRay.Radiosity.OnOff c_normal = vdRay.Radiosity.OnOff.off;
        private const double c_pretrace_start = 0.08;
        private const double c_pretrace_end = 0.04;
        private const int c_recursion_limit = 3;

        // If the below flag is False, then when 'Write' method is called, the 'radiosity' block will not be entered.
        private const bool c_useRadiosity = false;

        // If the below flag is True, then when 'Write' method is called, the '#ambient_light 0' will not be written out.
        private const bool c_useAmbientLight = true;

        private double m_adc_bailout = c_adc_bailout;
        /// <summary>
        /// Has no initializer, so it starts at the enum's first member, on. That already equals
        /// c_always_sample, so a new instance still passes the Default test.
        /// </summary>
        private vdRay.Radiosity.OnOff m_always_sample;
        private double m_brightness = c_brightness;
        private int m_count = c_count;
        private double m_error_bound = c_error_bound;
        /// <summary>
        /// Starts at 0, which equals c_gray_threshold.
        /// </summary>
        private double m_gray_threshold;
        private double m_low_error_factor = c_low_error_factor;
        private double m_max_sample = c_max_sample;
        private double m_minimum_reuse = c_minimum_reuse;
        private int m_nearest_count = c_nearest_count;
        private vdRay.Radiosity.OnOff m_normal = c_normal;
        private double m_pretrace_start = c_pretrace_start;
        private double m_pretrace_end = c_pretrace_end;
        private int m_recursion_limit = c_recursion_limit;
        /// <summary>
        /// Starts false, in line with c_useRadiosity. SetPredefinedQuality never changes it, not
        /// even for Default.
        /// </summary>
        private bool useRadiosity;
        private bool useAmbientLight = c_useAmbientLight;

        /// <summary>
        /// WriteRadiosity writes these member names exactly as declared, in lowercase.
        /// </summary>
        public enum OnOff
        {
            on,
            off
        }

        public enum RadiosityPredefined
        {
            Debug,
		    Fast,
		    Normal,
		    TwoBounce,
		    Final,
            OutdoorLQ,
            OutdoorHQ,
            OutdoorLight,
		    IndoorLQ,
		    IndoorHQ,
            Custom,
            Default,
        }

        /// <summary>
        /// Nothing stores this value. Each read recomputes it from the current fields, and each
        /// write overwrites them.
        /// </summary>
        [Description("")]
        [DefaultValueAttribute(vdRay.Radiosity.RadiosityPredefined.Default)]
        public vdRay.Radiosity.RadiosityPredefined PredefinedQuality
        {
            get 
            {
                return this.GetPredefinedQuality();
            }
            set
            {
                this.SetPredefinedQuality(value);
            }
        }

        /// <summary>
        /// The DefaultValue attributes tell designers and serializers which value counts as
        /// unchanged. They do not set the field.
        /// </summary>
        [Description("")]
        [DefaultValueAttribute(c_adc_bailout)]
        public double adc_bailout
        {
            get
            {
                return this.m_adc_bailout;
            }
            set
            {
                this.m_adc_bailout = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_always_sample)]
        public vdRay.Radiosity.OnOff always_sample
        {
            get
            {
                return this.m_always_sample;
            }
            set
            {
                this.m_always_sample = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_brightness)]
        public double brightness
        {
            get
            {
                return this.m_brightness;
            }
            set
            {
                this.m_brightness = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_count)]
        public int count
        {
            get
            {
                return this.m_count;
            }
            set
            {
                // Only an upper bound applies. For example, 5000 is stored as 1600, while 0 or a
                // negative number is stored as given.
                this.m_count = Math.Min(1600, value);
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_error_bound)]
        public double error_bound
        {
            get
            {
                return this.m_error_bound;
            }
            set
            {
                this.m_error_bound = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_gray_threshold)]
        public double gray_threshold
        {
            get
            {
                return this.m_gray_threshold;
            }
            set
            {
                this.m_gray_threshold = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_low_error_factor)]
        public double low_error_factor
        {
            get
            {
                return this.m_low_error_factor;
            }
            set
            {
                // Kept within 0.001 to 1. For example, 0 becomes 0.001 and 1.5 becomes 1.
                this.m_low_error_factor = Math.Max(0.001, Math.Min(1, value));
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_max_sample)]
        public double max_sample
        {
            get
            {
                return this.m_max_sample;
            }
            set
            {
                this.m_max_sample = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_minimum_reuse)]
        public double minimum_reuse
        {
            get
            {
                return this.m_minimum_reuse;
            }
            set
            {
                this.m_minimum_reuse = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_nearest_count)]
        public int nearest_count
        {
            get
            {
                return this.m_nearest_count;
            }
            set
            {
                // Only an upper bound applies. For example, 25 is stored as 20, while smaller or
                // negative values pass through.
                this.m_nearest_count = Math.Min(20, value);
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_normal)]
        public vdRay.Radiosity.OnOff normal
        {
            get
            {
                return this.m_normal;
            }
            set
            {
                this.m_normal = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_pretrace_start)]
        public double pretrace_start
        {
            get
            {
                return this.m_pretrace_start;
            }
            set
            {
                this.m_pretrace_start = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_pretrace_end)]
        public double pretrace_end
        {
            get
            {
                return this.m_pretrace_end;
            }
            set
            {
                this.m_pretrace_end = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_recursion_limit)]
        public int recursion_limit
        {
            get
            {
                return this.m_recursion_limit;
            }
            set
            {
                // Kept within 1 to 20. For example, 0 becomes 1 and 50 becomes 20.
                this.m_recursion_limit = Math.Max(1, Math.Min(20, value));
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_useRadiosity)]
        public bool UseRadiosity
        {
            get
            {
                return this.useRadiosity;
            }
            set
            {
                this.useRadiosity = value;
            }
        }

        [Description("")]
        [DefaultValueAttribute(c_useAmbientLight)]
        public bool UseAmbientLight
        {
            get
            {
                return this.useAmbientLight;
            }
            set
            {
                this.useAmbientLight = value;
            }
        }

        /// <summary>
        /// Tests the presets in a fixed order and returns the first match. Every comparison uses
        /// exact double equality, so a value that is merely close, such as 0.30000001 for
        /// error_bound, matches no preset. The preset tests look at eleven fields and ignore
        /// always_sample, max_sample, normal and UseAmbientLight.
        /// </summary>
        private vdRay.Radiosity.RadiosityPredefined GetPredefinedQuality()
        {
            // These numbers must stay identical to the Debug branch of SetPredefinedQuality, or a
            // preset that was just set would read back as something else. The same holds for every
            // preset test below.
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.02 && this.count == 10 && this.nearest_count == 1 && this.error_bound == 0.3 && this.recursion_limit == 1 && this.low_error_factor == 0.8 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.015 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.Debug;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.02 && this.count == 80 && this.nearest_count == 5 && this.error_bound == 0.4 && this.recursion_limit == 1 && this.low_error_factor == 0.9 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.025 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.Fast;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.01 && this.count == 200 && this.nearest_count == 7 && this.error_bound == 0.3 && this.recursion_limit == 1 && this.low_error_factor == 0.75 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.017 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.Normal;
            }
            // Differs from Normal only in recursion_limit, 2 instead of 1. The Normal test above
            // therefore cannot capture a TwoBounce setup.
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.01 && this.count == 200 && this.nearest_count == 7 && this.error_bound == 0.3 && this.recursion_limit == 2 && this.low_error_factor == 0.75 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.017 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.TwoBounce;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.004 && this.count == 800 && this.nearest_count == 9 && this.error_bound == 0.2 && this.recursion_limit == 1 && this.low_error_factor == 0.7 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.01 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.Final;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.01 && this.count == 80 && this.nearest_count == 4 && this.error_bound == 0.6 && this.recursion_limit == 1 && this.low_error_factor == 0.8 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.015 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.OutdoorLQ;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.004 && this.count == 500 && this.nearest_count == 7 && this.error_bound == 0.1 && this.recursion_limit == 1 && this.low_error_factor == 0.5 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.015 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.OutdoorHQ;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.01 && this.count == 50 && this.nearest_count == 4 && this.error_bound == 0.8 && this.recursion_limit == 1 && this.low_error_factor == 0.9 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.015 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.OutdoorLight;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.01 && this.count == 80 && this.nearest_count == 5 && this.error_bound == 0.7 && this.recursion_limit == 2 && this.low_error_factor == 0.8 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.015 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.IndoorLQ;
            }
            if (this.pretrace_start == 0.08 && this.pretrace_end == 0.004 && this.count == 400 && this.nearest_count == 8 && this.error_bound == 0.15 && this.recursion_limit == 3 && this.low_error_factor == 0.5 && this.gray_threshold == c_gray_threshold && this.minimum_reuse == 0.015 && this.brightness == 1.0 && this.adc_bailout == 0.005)
            {
                return vdRay.Radiosity.RadiosityPredefined.IndoorHQ;
            }

            // Unlike the preset tests, this checks all fifteen remaining fields, including
            // UseAmbientLight. For a new instance, pretrace_end is 0.04, which no preset uses
            // (they use 0.02, 0.01 or 0.004), so every preset test fails and this test succeeds.
            if (m_adc_bailout == c_adc_bailout &&
            m_always_sample == c_always_sample &&
            m_brightness == c_brightness &&
            m_count == c_count &&
            m_error_bound == c_error_bound &&
            m_gray_threshold == c_gray_threshold &&
            m_low_error_factor == c_low_error_factor &&
            m_max_sample == c_max_sample &&
            m_minimum_reuse == c_minimum_reuse &&
            m_nearest_count == c_nearest_count &&
            m_normal == c_normal &&
            m_pretrace_start == c_pretrace_start &&
            m_pretrace_end == c_pretrace_end &&
            m_recursion_limit == c_recursion_limit &&
            useAmbientLight == c_useAmbientLight)
            {
                return vdRay.Radiosity.RadiosityPredefined.Default;
            }

            // Any other combination, such as Default values with count changed to 36, is reported
            // as Custom.
            return vdRay.Radiosity.RadiosityPredefined.Custom;
        }

        /// <summary>
        /// The preset branches write the backing fields directly, so the property clamps do not
        /// run, although every preset value is already within range. These branches leave
        /// always_sample, max_sample, normal, UseAmbientLight and UseRadiosity untouched. The
        /// getter's preset tests ignore those same fields, so setting, for example, Fast and then
        /// reading gives Fast, since count 80 with minimum_reuse 0.025 first matches the Fast test.
        /// </summary>
        internal void SetPredefinedQuality(vdRay.Radiosity.RadiosityPredefined quality)
        {
            switch (quality)
            {
                case vdRay.Radiosity.RadiosityPredefined.TwoBounce:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.01;
                        this.m_count = 200;
                        this.m_nearest_count = 7;
                        this.m_error_bound = 0.3;
                        this.m_recursion_limit = 2;
                        this.m_low_error_factor = 0.75;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.017;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }
                case vdRay.Radiosity.RadiosityPredefined.Debug:
                    {
                        // Goes through the property, which stores the value without clamping, so
                        // the result is the same as assigning the field.
                        this.pretrace_start = 0.08;
                        this.m_pretrace_end = 0.02;
                        this.m_count = 10;
                        this.m_nearest_count = 1;
                        this.m_error_bound = 0.3;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.8;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.015;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }   
                case vdRay.Radiosity.RadiosityPredefined.Fast:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.02;
                        this.m_count = 80;
                        this.m_nearest_count = 5;
                        this.m_error_bound = 0.4;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.9;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.025;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }   
                case vdRay.Radiosity.RadiosityPredefined.Final:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.004;
                        this.m_count = 800;
                        this.m_nearest_count = 9;
                        this.m_error_bound = 0.2;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.7;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.01;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }
                case vdRay.Radiosity.RadiosityPredefined.IndoorHQ:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.004;
                        this.m_count = 400;
                        this.m_nearest_count = 8;
                        this.m_error_bound = 0.15;
                        this.m_recursion_limit = 3;
                        this.m_low_error_factor = 0.5;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.015;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }   
                case vdRay.Radiosity.RadiosityPredefined.IndoorLQ:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.01;
                        this.m_count = 80;
                        this.m_nearest_count = 5;
                        this.m_error_bound = 0.7;
                        this.m_recursion_limit = 2;
                        this.m_low_error_factor = 0.8;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.015;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }   
                case vdRay.Radiosity.RadiosityPredefined.Normal:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.01;
                        this.m_count = 200;
                        this.m_nearest_count = 7;
                        this.m_error_bound = 0.3;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.75;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.017;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }
                case vdRay.Radiosity.RadiosityPredefined.OutdoorHQ:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.004;
                        this.m_count = 500;
                        this.m_nearest_count = 7;
                        this.m_error_bound = 0.1;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.5;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.015;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }
                case vdRay.Radiosity.RadiosityPredefined.OutdoorLight:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.01;
                        this.m_count = 50;
                        this.m_nearest_count = 4;
                        this.m_error_bound = 0.8;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.9;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.015;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }   
                case vdRay.Radiosity.RadiosityPredefined.OutdoorLQ:
                    {
                        this.m_pretrace_start = 0.08;
                        this.m_pretrace_end = 0.01;
                        this.m_count = 80;
                        this.m_nearest_count = 4;
                        this.m_error_bound = 0.6;
                        this.m_recursion_limit = 1;
                        this.m_low_error_factor = 0.8;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_minimum_reuse = 0.015;
                        this.m_brightness = 1;
                        this.m_adc_bailout = 0.005;
                        break;
                    }
                // Unlike the preset branches, this also restores always_sample, max_sample, normal
                // and UseAmbientLight. It does not change UseRadiosity.
                case vdRay.Radiosity.RadiosityPredefined.Default:
                    {
                        this.m_adc_bailout = c_adc_bailout;
                        this.m_always_sample = c_always_sample;
                        this.m_brightness = c_brightness;
                        this.m_count = c_count;
                        this.m_error_bound = c_error_bound;
                        this.m_gray_threshold = c_gray_threshold;
                        this.m_low_error_factor = c_low_error_factor;
                        this.m_max_sample = c_max_sample;
                        this.m_minimum_reuse = c_minimum_reuse;
                        this.m_nearest_count = c_nearest_count;
                        this.m_normal = c_normal;
                        this.m_pretrace_start = c_pretrace_start;
                        this.m_pretrace_end = c_pretrace_end;
                        this.m_recursion_limit = c_recursion_limit;
                        useAmbientLight = c_useAmbientLight;
                        break;

                    }   
                // Leaves every field unchanged. Reading PredefinedQuality afterwards reports
                // whatever preset the current values happen to match, not necessarily Custom.
                case vdRay.Radiosity.RadiosityPredefined.Custom:
                    {
                        break;
                    }
                default:
                    break;
            }
        }

        /// <summary>
        /// Returns false and writes nothing when the stream is null or UseRadiosity is false.
        /// Otherwise it writes the block and returns true. The caller owns the stream and must have
        /// positioned it at the right point in the scene text.
        /// </summary>
        internal bool WriteRadiosity(StreamWriter stream)
        {
            if (stream == null)
            {
                return false;
            }

            if (!this.useRadiosity)
            {
                return false;
            }

            // Lines end in an explicit "\n" rather than WriteLine, so the output does not depend
            // on the platform's newline.
            stream.Write("    radiosity\n");
            stream.Write("    {\n");

            // Numbers are formatted with "G" under the culture from vdRayComponent, so the decimal
            // separator comes from that culture and not from the machine's settings.
            stream.Write("      adc_bailout " + this.m_adc_bailout.ToString("G", vdRayComponent.Culture) + "\n");
            // Enum values are written as their member names, for example "always_sample on".
            stream.Write("      always_sample " + this.m_always_sample.ToString() + "\n");
            stream.Write("      brightness " + this.m_brightness.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      count " + this.m_count.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      error_bound " + this.m_error_bound.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      gray_threshold " + this.m_gray_threshold.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      low_error_factor " + this.m_low_error_factor.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      max_sample " + this.m_max_sample.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      minimum_reuse " + this.m_minimum_reuse.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      nearest_count " + this.m_nearest_count.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      normal " + this.m_normal.ToString() + "\n");
            stream.Write("      pretrace_start " + this.m_pretrace_start.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      pretrace_end " + this.m_pretrace_end.ToString("G", vdRayComponent.Culture) + "\n");
            stream.Write("      recursion_limit " + this.m_recursion_limit.ToString("G", vdRayComponent.Culture) + "\n");

            stream.Write("    }\n");

            // Written after the closing brace, outside the radiosity block. It is written only
            // when UseAmbientLight is false, and only when the block itself was written.
            if (!useAmbientLight)
            {
                stream.Write("  #ambient_light 0\n");
            }

            return true;
        }

        /// <summary>
        /// Shows the preset name, such as "Default" or "Custom", computed afresh by the
        /// PredefinedQuality getter on each call.
        /// </summary>
        public override string ToString()
        {
            return PredefinedQuality.ToString();
        }
    }
}
