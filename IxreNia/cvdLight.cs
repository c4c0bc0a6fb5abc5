using System;
using System.Runtime.InteropServices;

namespace IxreNia
{
    /// <summary>
    ///Automation Interface of the Light entity.
    /// </summary>
    [ComVisible(true)]
    [GuidAttribute("CAE0FA00-8F10-4aee-A7B4-F61883B0E062")]
    [ClassInterfaceAttribute(ClassInterfaceType.None)]
    [ComDefaultInterfaceAttribute(typeof(IxveVo.vdLight))]
    public class cvdLight : cvdObject, IxveVo.vdLight
    {
        /// <summary>
        /// Lights derive from cvdObject, not cvdFigure, so the figure members do not apply to them.
        /// </summary>
        internal MiviTro.Professional.vdFigures.vdLight Wrapper { get { return mObj as MiviTro.Professional.vdFigures.vdLight; } }

        #region vdLight Members

        /// <summary>
        /// The light wrapper stores the native light itself.
        /// </summary>
        internal cvdLight(MiviTro.Professional.vdFigures.vdLight wrapObj)
            : base()
        {
            mObj = wrapObj;
        }

        /// <summary>
        /// Returns or sets the light's name.
        /// </summary>
        public string Name
        {
            get
            {
                return Wrapper.Name;
            }
            set
            {
                Wrapper.Name = value;
            }
        }
        /// <summary>
        /// Whether the light should be enabled.
        /// </summary>
        public bool EnableLight
        {
            get
            {
                return Wrapper.Enable;
            }
            set
            {
                Wrapper.Enable = value;
            }
        }
        /// <summary>
        /// Returns or sets a value,which specifies the position of the light in world coordinates.
        /// </summary>
        public object Position
        {
            get
            {
                // Position follows the four-part homogeneous form: w = 0 holds a direction and w =
                // 1 a location.
                MiviTro.Geometry.DoubleArray Position = new MiviTro.Geometry.DoubleArray(4);
                if (Wrapper.TypeOfLight == MiviTro.Professional.vdFigures.LightType.Directional)
                {
                    // A directional light reports its direction with w = 0, e.g. (0,0,-1,0).
                    Position[0] = Wrapper.Direction.x;
                    Position[1] = Wrapper.Direction.y;
                    Position[2] = Wrapper.Direction.z;
                    Position[3] = 0;
                }
                else
                {
                    // Positional and spot lights report their location with w = 1.
                    Position[0] = Wrapper.Position.x;
                    Position[1] = Wrapper.Position.y;
                    Position[2] = Wrapper.Position.z;
                    Position[3] = 1;
                }
                return Variants.DoublesArray2Variant(Position);
            }
            set
            {
                // The input must have at least four values, because the fourth one is read.
                MiviTro.Geometry.DoubleArray Position= Variants.Variant2Doubles(value);
                // Only an exact w of 0 makes a directional light; any other w is taken as a
                // location.
                if (Position[3] == 0)
                {
                    Wrapper.TypeOfLight = MiviTro.Professional.vdFigures.LightType.Directional;
                    MiviTro.Geometry.Vector direction = new MiviTro.Geometry.Vector(Position[0], Position[1], Position[2]);
                    // The direction is normalized, so only its orientation is kept.
                    direction.Normalize();
                    Wrapper.Direction = direction;
                }
                else
                {
                    // A spot angle of exactly 180 means a positional light with no cone; any other
                    // angle means a spot light.
                    if (Wrapper.SpotAngle == 180)
                        Wrapper.TypeOfLight = MiviTro.Professional.vdFigures.LightType.Positional;
                    else
                        Wrapper.TypeOfLight = MiviTro.Professional.vdFigures.LightType.Spot;
                    // Any w other than 0 counts as a location, and the coordinates are used
                    // without being divided by w.
                    Wrapper.Position = new MiviTro.Geometry.gPoint(Position[0], Position[1], Position[2]);
                }
            }
        }
        /// <summary>
        /// Returns or sets a value,which indicates the direction in which the spotlight cone is pointing in world coordinates.
        /// </summary>
        public object Spotdirection
        {
            get
            {
                return Variants.GPoint2Variant(Wrapper.Direction);
            }
            set
            {
                // Direction is shared with Position: for a directional light, setting this also
                // changes the value Position reports.
                Wrapper.Direction = new MiviTro.Geometry.Vector(Variants.Variant2GPoint(value));
            }
        }
        /// <summary>
        /// Returns or sets a value,which indicates the angle from the centre of the spotlight cone to its outer edge. 
        /// </summary>
        public double Spotcutoff
        {
            get
            {
                return Wrapper.SpotAngle;
            }
            set
            {
                Wrapper.SpotAngle = value;
            }
        }
        /// <summary>
        /// Returns or sets a value,which indicates the RGBA ambient intensity of the light source.
        /// </summary>
        public object Ambient
        {
            get
            {
                MiviTro.Geometry.DoubleArray ambient = new MiviTro.Geometry.DoubleArray(4);
                // The single byte intensity is spread over R, G and B, e.g. 255 gives 1.0 and 128
                // gives about 0.502; alpha is always 1.
                ambient[0] = ambient[1] = ambient[2] = ((double)Wrapper.IntensityValue) / 255.00;
                ambient[3] = 1;
                return Variants.DoublesArray2Variant(ambient);
            }
            set
            {
                MiviTro.Geometry.DoubleArray ambient = Variants.Variant2Doubles(value);
                // RGB is averaged and alpha is ignored, e.g. (0.2, 0.4, 0.6) becomes 0.4 and is
                // stored as 102.
                double amb = (ambient[0] + ambient[1] + ambient[2]) / 3.00;
                // The byte cast truncates, so values outside 0 to 1 are not clamped.
                Wrapper.IntensityValue =(byte)(amb * 255.00);
            }
        }
        /// <summary>
        /// Returns or sets a value,which indicates the RGBA diffuse intensity of the light source.
        /// </summary>
        public object Diffuse
        {
            get
            {
                MiviTro.Geometry.DoubleArray diffuse = new MiviTro.Geometry.DoubleArray(4);
                System.Drawing.Color clr=Wrapper.color;
                // Each channel is scaled from 0 to 255 down to 0 to 1, and alpha is always
                // reported as 1.
                diffuse[0] = clr.R / 255.00;
                diffuse[1] = clr.G / 255.00;
                diffuse[2] = clr.B / 255.00;
                diffuse[3] = 1;
                return Variants.DoublesArray2Variant(diffuse);
            }
            set
            {
                MiviTro.Geometry.DoubleArray diffuse = Variants.Variant2Doubles(value);
                // Negative values become positive because of Math.Abs, and any alpha passed in is
                // ignored; a result above 255 makes Color.FromArgb throw.
                System.Drawing.Color clr = System.Drawing.Color.FromArgb((int)(Math.Abs(diffuse[0] * 255.00)), (int)(Math.Abs(diffuse[1] * 255.00)), (int)(Math.Abs(diffuse[2] * 255.00)));
                Wrapper.color = clr;
            }
        }
        /// <summary>
        /// Returns the same value as <see cref="Diffuse"/>; setting it has no effect.
        /// </summary>
        public object Specular
        {
            get
            {
                // Specular has no separate storage and mirrors the diffuse color.
                return Diffuse;
            }
            set
            {
            }
        }
        /// <summary>
        /// Always returns 0; setting it has no effect.
        /// </summary>
        public double Spotexponent
        {
            get
            {
                return 0;
            }
            set
            {
            }
        }
        #endregion
    }
}
