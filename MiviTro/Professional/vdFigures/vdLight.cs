using System;
using System.Drawing;
using System.ComponentModel;
using System.Collections.Generic;
using System.Windows.Forms;

using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using System.Runtime.InteropServices;


namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// <para>This <see cref="MiviTro.Professional.vdObjects.vdPrimary">vdPrimary</see> 
    /// object represents a light.MiviTro .NET supports by default Ambient/Directional/Spot &amp; Positional lights.</para>
    /// <para>A light source may be of the following types:</para>
    /// <para><b>Directional</b>&#160;Light rays only come from a given direction,such as sunlight the light rays travel
    /// in this direction no matter what object they strike.A vector shows the direction the rays as emanating.</para>
    /// <para><b>Point</b>&#160;Light rays emanate in all directions .A bulb or a candle is a point light.</para>
    /// <para><b>Spot</b>&#160;Accepts three dimensional vectors and a float angle,the angle specifies how
    /// broad the spotlight is. Spotlights like a flashlight or headlights shines light along
    /// a direction, rather than shining in all directions. Anything that is behind the light or 
    /// outside its cone isn't illuminated by it.Direction vector points out the direction that 
    /// the spotlight points and specifies it's central axis.
    /// The angle float specifies how broad the spotlight is,i.e, it's angular inclination.
    /// The vdLight object is a linear object and can only be used with the <see cref="MiviTro.Professional.vdObjects.vdDocument">vdDocument</see>
    /// </para>
    /// </summary>
    /// <remarks>
    /// <para><b>Exceptions</b></para>
    /// <para>This class inherits form <see cref="MiviTro.Professional.vdPrimaries.vdFigure">vdFigure</see> so the exceptions from it applies too.</para>
    /// <exception cref="System.ApplicationException">ApplicationException</exception>
    /// <exception cref="System.Runtime.InteropServices.COMException">COMException</exception>
    /// </remarks>
    [Guid("7CFB5639-731A-465F-949A-9C550F14E47B")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdLight))]
    [ComVisible(true)]
    public sealed class vdLight : vdFigure, IRenderingLight, IvdLight
    {
        public const string classname = "vdLight";
        /// <summary>
        /// Gets the current intensity of the light
        /// </summary>
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [ComVisible(true)]
        [Editor(typeof(FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum LightIntensity
        {
            /// <summary>
            ///  Low light pass (0-63)
            /// </summary>
            Low = 0,
            /// <summary>
            ///  Low-Medium light pass (64-127)
            /// </summary>
            LowMedium = 1,
            /// <summary>
            ///  Medium light pass (128-191)
            /// </summary>
            Medium = 2,
            /// <summary>
            ///  Medium-High light pass (192-255))
            /// </summary>
            MediumHight = 3,
            /// <summary>
            ///  Use it for high light pass.
            /// </summary>
            High = 4
        }

        /// <summary>
        /// This flag is set once through SetAsGlobalLight, and nothing shown clears it.
        /// InitializeProperties reads it to pick the global default direction and color.
        /// </summary>
        bool mGlobal;
        internal void SetAsGlobalLight()
        {
            mGlobal = true;
        }

        /// <summary>
        /// Gets a boolean value indicating if this is a global light. Global lights are all the Directional lights in the document and Ambient Light.
        /// </summary>
        [Browsable(false)]
        public bool GlobalLight
        {
            get { return mGlobal; }
        }

        /// <summary>
        /// The raw intensity from 0 to 255. The Intensity enum is worked out from this byte and is
        /// not stored on its own.
        /// </summary>
        byte m_Intensity;
        double m_spot_falloff = 0;

        /// <summary>
        /// Class constructore , a document is required.
        /// </summary>
        /// <param name="doc">vdLight class requires a vdDocument for construction</param>
        public vdLight(vdDocument doc)
            : this()
        {
            SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }

        private string mName = "";

        private bool mEnable = true;
        private LightType m_Type = LightType.Positional;
        private gPoint m_position = new gPoint();
        private System.Drawing.Color m_color = Color.FromArgb(76, 76, 76);
        private Vector m_direction = new Vector(0, 0, -1);
        private double m_spotAngle = 45;

        public vdLight()
            : base()
        {
           InitializeProperties();
        }

        #region vdName

        /// <summary>
        /// <para>Get/Set the name of the light.</para>
        /// </summary>
        [ScriptSerialize]
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("Name")]
        [GlobalizedDescription("Get/Set the name of the light.")]
        public string Name
        {
            get { return mName; }
            set
            {
                // The comparison ignores case, so renaming "Lamp" to "LAMP" makes no change and
                // records no history entry.
                if (string.Compare(Name, value, true) == 0)
                    return;
                if (!RaiseOnBeforeModify("Name", value))
                    return;

                AddHistory("Name", value);
                // A null name is stored as an empty string, so the Name getter never returns null.
                if (value == null)
                    mName = "";
                else
                    mName = new string(value.ToCharArray());
                RaiseOnAfterModify("Name");
            }
        }

        #endregion

        #region Enable

        /// <summary>
        /// <para>Get/Set a boolean value indicating if the light is enabled.</para>
        /// </summary>
        [ScriptSerialize]
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("Enable")]
        [GlobalizedDescription("Get/Set a boolean value indicating if the light is enabled.")]
        public bool Enable
        {
            get { return mEnable; }
            set
            {
                if (Enable.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("Enable", value))
                    return;

                AddHistory("Enable", value);
                mEnable = value;
                RaiseOnAfterModify("Enable");
            }
        }

        #endregion

        #region curLightType

        /// <summary>
        /// <para>Get/Set the type of the light.</para>
        /// </summary>
        [ScriptSerialize]
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("TypeOfLight")]
        [GlobalizedDescription("Get/Set the type of the light.")]
        public LightType TypeOfLight
        {
            get { return m_Type; }
            set
            {
                if (TypeOfLight.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("TypeOfLight", value))
                    return;

                AddHistory("TypeOfLight", value);
                m_Type = value;

                // When the type switches to Spot, a stored angle above 90 (for example the default
                // 180) is reset to 45. This keeps a usable cone, but the change is not recorded in
                // history on its own.
                if (m_Type == LightType.Spot)
                {
                    if (m_spotAngle > 90)
                        m_spotAngle = 45;
                }
                RaiseOnAfterModify("TypeOfLight");
            }
        }

        #endregion

        #region Direction

        /// <summary>
        /// <para>Get/Set the direction/orientation of a spot light.</para>
        /// </summary>
        [Browsable(false)]
        public Vector SpotDirection
        {
            get { return Direction; }
            set { Direction = value; }
        }

        /// <summary>
        /// <para>Get/Set the direction/orientation of a Directional/Spot light.</para>
        /// </summary>
        [ScriptSerialize]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Direction")]
        [GlobalizedDescription("Direction vector only for directional light.")]
        public Vector Direction
        {
            get { return m_direction; }
            set
            {
                // With an equal direction the setter returns before any event or history entry.
                // Otherwise a copy is stored, so the caller's vector is not shared.
                if (Direction.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("Direction", value))
                    return;

                AddHistory("Direction", value);
                // The cast lets a null vector be compared as a point. A null value becomes a zero
                // vector instead of null.
                if ((gPoint)value == (gPoint)null)
                    m_direction = new Vector();
                else
                    m_direction = new Vector(value);
                RaiseOnAfterModify("Direction");
            }
        }

        #endregion

        #region Location

        /// <summary>
        /// <para>Get/Set the location of a positional or a spot light</para>
        /// </summary>
        [ScriptSerialize]
        [Editor(typeof(MiviTro.Professional.PropertyList.vdPickPointDialog), typeof(System.Drawing.Design.UITypeEditor))]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Position")]
        [GlobalizedDescription("Position of the light.")]
        public gPoint Position
        {
            get
            {
                // A global light always reports the origin as its position, whatever m_position
                // holds. Grips and Transformby read this value as well.
                if (GlobalLight)
                    return new gPoint(0, 0, 0);
                return m_position;
            }
            set
            {
                // AreEqual is called on the current position, which the getter never returns as
                // null, so a null value can be passed here safely and is stored as the origin.
                if (Position.AreEqual(value))
                    return;

                if (!RaiseOnBeforeModify("Position", value))
                    return;

                AddHistory("Position", value);
                if (value == (gPoint)null)
                    m_position = new gPoint();
                else
                    m_position = new gPoint(value);
                RaiseOnAfterModify("Position");
            }
        }

        #endregion

        #region Intensity

        

        /// <summary>
        /// <para>Get/Set the light's intensity 0-255. 0 is out (no light) 255 full brightness</para>
        /// </summary>
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("IntensityValue")]
        [GlobalizedDescription("Light's intensity.")]
        [Browsable(false)]
        public byte IntensityValue
        {
            get { return m_Intensity; }
            set
            {
                if (IntensityValue.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("IntensityValue", value))
                    return;

                AddHistory("IntensityValue", value);
                m_Intensity = value;
                RaiseOnAfterModify("IntensityValue");
            }
        }

        /// <summary>
        /// <para>Get/Set the light's intensity 0-255. 0 is out (no light) 255 full brightness</para>
        /// </summary>
        [ScriptSerialize]
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("Intensity")]
        [GlobalizedDescription("Light's intensity.")]
        public LightIntensity Intensity
        {
            get
            {
                // The thresholds sit in the middle of each band, not on the band edges given in
                // the enum comments. For example, 40 reads as LowMedium and 200 reads as
                // MediumHight.
                if (m_Intensity <= 32)
                    return LightIntensity.Low;
                if (m_Intensity <= 96)
                    return LightIntensity.LowMedium;
                if (m_Intensity <= 160)
                    return LightIntensity.Medium;
                if (m_Intensity <= 224)
                    return LightIntensity.MediumHight;
                return LightIntensity.High;
            }
            set
            {
                // Each level writes a fixed byte value: 0, 64, 128, 192 or 255. A value that is
                // not defined in the enum matches no case and leaves the intensity unchanged.
                switch (value)
                {
                    // Low writes 0, which means the light is fully off.
                    case LightIntensity.Low: IntensityValue = 0; return;
                    case LightIntensity.LowMedium: IntensityValue = 64; return;
                    case LightIntensity.Medium: IntensityValue = 128; return;
                    case LightIntensity.MediumHight: IntensityValue = 192; return;
                    case LightIntensity.High: IntensityValue = 255; return;
                }
            }
        }

        #endregion

        #region Angle Fall_off

        /// <summary>
        /// <para>Get/Set the angle specifies how broad the spotlight is in degrees.
        /// Maximum angle is 90 degrees of arc.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [ScriptSerialize]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("SpotAngle")]
        [GlobalizedDescription("Spot's angle in degrees not used for directional.")]
        public double SpotAngle
        {
            get
            {
                // Positional and directional lights always report 180 whatever is stored. Spot
                // angles are clamped to the range 0 to 90 only when read.
                if (TypeOfLight == LightType.Positional)
                    return 180;
                if (TypeOfLight == LightType.Directional)
                    return 180;
                if (m_spotAngle > 90)
                    return 90;
                if (m_spotAngle < 0)
                    return 0;
                return m_spotAngle;

            }
            set
            {
                if (SpotAngle.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("SpotAngle", value))
                    return;
                AddHistory("SpotAngle", value);

                // The value is normalized through radians and FixAngle. Any result above 90 is
                // stored as 180, so values above 90 read back as 90 while the light is a spot and
                // become 45 once the type is switched to Spot again.
                m_spotAngle = Globals.RadiansToDegrees(Globals.FixAngle(Globals.DegreesToRadians(value)));
                if (m_spotAngle > 90)
                    m_spotAngle = 180;
                RaiseOnAfterModify("SpotAngle");
            }
        }

        /// <summary>
        /// <para>Get/Set the angle that defines a ring on the outer side of a spot light where 
        /// the light will fade to darkness.Its used to simulate shadows on the edge of the spotlight.</para>
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [ScriptSerialize]
        [GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("SpotFallOff")]
        [GlobalizedDescription("Get/Set the angle that defines a ring on the outer side of a spot light where the light will fade to darkness.")]
        public double SpotFallOff
        {
            get { return m_spot_falloff; }
            set
            {
                if (SpotFallOff.Equals(value))
                    return;

                if (!RaiseOnBeforeModify("SpotFallOff", value))
                    return;
                AddHistory("SpotFallOff", value);
                // No range check is made here, so any value is stored as it is.
                m_spot_falloff = value;
                RaiseOnAfterModify("SpotFallOff");
            }
        }

        #endregion

        #region Color

        /// <summary>
        /// <para>Get/Set the color of the Light.</para>
        /// </summary>
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("color")]
        [GlobalizedDescription("Get/Set the color of the Light.")]
        [ScriptSerialize]
        public Color color
        {
            get { return m_color; }
            set
            {
                // There is no equality check, so setting the same color still raises the modify
                // events and adds a history entry.
                if (!RaiseOnBeforeModify("color", value))
                    return;

                AddHistory("color", value);
                m_color = value;
                RaiseOnAfterModify("color");
            }
        }

        #endregion

        /// <summary>
        /// <para>Gets the bounding box of the light.</para>
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // When the box is empty it is marked as infinite, so a light is never limited in
                // extent by a finite box.
                if (!mBoundBox.IsEmpty)
                    return mBoundBox;

                lock (this)
                {
                    // The box is checked again inside the lock because another thread may have
                    // filled it between the first check and taking the lock.
                    if (mBoundBox.IsEmpty)
                        mBoundBox.IsInfinity = true;
                    return mBoundBox;
                }
            }
        }


        bool mVisible2d = false;
        bool mApplyShadow = false;

        /// <summary>
        /// <para>Get/set a boolean value indicating if the vdLight object will be drawn when
        /// in 2D mode.</para>
        /// </summary>
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("VisibleIn2d")]
        [GlobalizedDescription("Get/Set a boolean value indicating if the vdLight object will be drawn when in 2D mode.")]
        public bool VisibleIn2d
        {
            get { return mVisible2d; }
            set
            {
                if (VisibleIn2d.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("VisibleIn2d", value))
                    return;
                AddHistory("VisibleIn2d", value);
                mVisible2d = value;
                RaiseOnAfterModify("VisibleIn2d");
            }
        }

        /// <summary>
        /// <para>Get/set a boolean value indicating if the vdLight object will apply shadows in 3d drawing scene.</para>
        /// </summary>
        [GlobalizedCategory("Light Properties")]
        [GlobalizedDisplayName("ApplyShadow")]
        [GlobalizedDescription("Get/Set a boolean value indicating if the vdLight object will apply shadows in 3d drawing scene.")]
        [ScriptSerialize]
        public bool ApplyShadow
        {
            get { return mApplyShadow; }
            set
            {
                if (ApplyShadow.Equals(value))
                    return;
                if (!RaiseOnBeforeModify("ApplyShadow", value))
                    return;
                AddHistory("ApplyShadow", value);
                mApplyShadow = value;
                RaiseOnAfterModify("ApplyShadow");
            }
        }

        #region Interlnal Objects Interface IvdObject

        [Browsable(false)]
        public override MiviTro.Professional.vdPrimaries.vdLayer Layer
        {
            get
            {
                // A light that belongs to a document always reports the document's standard layer,
                // whatever layer was assigned to it.
                if (Document != null)
                    return Document.Layers.Standard;
                return base.Layer;
            }
        }

        /// <summary>
        /// Gets a handle that is uniquely assigned to the object in the current session. The handle is assigned to an object when the object is appended
        /// to the database and it is unique for each object.
        /// </summary>
        [Browsable(false)]
        public vdHandle Handle
        {
            get { return base.Handle; }
        }


        /// <summary>
        /// If you want to add a comment or some other information to this object you can set like:
        /// vdObject.Label="This is mine";
        /// </summary>
        [Browsable(false)]
        public string Label
        {
            get { return base.Label; }
            set { base.Label = value; }
        }


        [Browsable(false)]
        public override Draw3DFlagEnum Draw3DFlag
        {
            // The getter always returns ExcludeFromList. Values that are set are passed to the
            // base but are never read back here.
            get { return MiviTro.Render.Draw3DFlagEnum.ExcludeFromList; }
            set { base.Draw3DFlag = value; }
        }

        /// <summary>
        /// An object that represents all the extended properties
        /// </summary>
        [Browsable(false)]
        public vdXProperties XProperties
        {
            get { return base.XProperties; }
        }

        /// <summary>
        /// Gets or sets the pen color of the light, which is the light's color.
        /// </summary>
        [Browsable(false)]
        public vdColor PenColor
        {
            // A new vdColor is created on every read, so changing the returned object does not
            // change the light's color.
            get { return new vdColor(color); }
            set { color = value.SystemColor; }
        }

        #endregion

        #region Styles

        /// <summary>
        /// Gets or sets the highlight of the object. True means the object will be highlighted.
        /// </summary>
        [Browsable(false)]
        public bool HighLight
        {
            get { return base.HighLight; }
            set { base.HighLight = value; }
        }

        /// <summary>
        /// Gets or sets the linetype ,this is a string value which is copied in the LineType Properties of the Document,
        /// and it is unique for each vdPrimitive object.
        /// </summary>
        [Browsable(false)]
        public vdLineType LineType
        {
            get { return base.LineType; }
            set { base.LineType = value; }
        }


        /// <summary>
        /// Gets or sets the line type scale property of the object. This property scales the gaps(dots and dashes)
        /// of the linetype that is applied in the object.
        /// </summary>
        [Browsable(false)]
        public double LineTypeScale
        {
            get { return base.LineTypeScale; }
            set { base.LineTypeScale = value; }
        }


        /// <summary>
        /// Gets or sets the line width for the vdFigure
        /// </summary>
        [Browsable(false)]
        public VdConstLineWeight LineWeight
        {
            get { return base.LineWeight; }
            set { base.LineWeight = value; }
        }


        /// <summary>
        /// Gets or sets the penwidth property of the object. This property defines the width of the object 
        /// in WORLD UNITS.The default is 0 in which case the line is drawn using a pixel width.
        /// </summary>
        [Browsable(false)]
        public double PenWidth
        {
            get { return base.PenWidth; }
            set { base.PenWidth = value; }
        }

        [Browsable(false)]
        public string ToolTip
        {
            get { return base.ToolTip; }
            set { base.ToolTip = value; }
        }

        [Browsable(false)]
        public string URL
        {
            get { return base.URL; }
            set { base.URL = value; }
        }

        [Browsable(false)]
        public vdFigure.VisibilityEnum visibility
        {
            get { return base.visibility; }
            set { base.visibility = value; }
        }


        [Browsable(false)]
        public override byte FadeEffect
        {
            get { return base.FadeEffect; }
            set { base.FadeEffect = value; }
        }

        [Browsable(false)]
        public override MiviTro.Professional.vdPrimaries.vdFigure.TransparencyMethodEnum TransparencyMethod
        {
            get { return base.TransparencyMethod; }
            set { base.TransparencyMethod = value; }
        }

        #endregion

        #region MatchProperties

        /// <summary>
        /// <para>Copies all the <b>vdLight</b> properties form the <b>_from</b> parameter to this vdLight object.
        /// <br />
        /// <b>This method is used internaly to Copy values at UNDO/REDO history</b>
        /// </para>
        /// </summary>
        /// <param name="_from"></param>
        /// <param name="thisdocument"></param>
        public override void MatchProperties(vdObjects.vdPrimary _from, vdObjects.vdDocument thisdocument)
        {
            // Copying from itself is skipped. If the source is not a vdLight, only the base
            // properties are copied.
            if (this == _from)
                return;
            base.MatchProperties(_from, thisdocument);
            vdLight curVar = _from as vdLight;
            if(curVar==null)
                return;
            VisibleIn2d = curVar.VisibleIn2d;
            ApplyShadow = curVar.ApplyShadow;
            Enable = curVar.Enable;
            // The type is set before the angle so that the clamping in the SpotAngle getter uses
            // the copied type. IntensityValue copies the exact byte instead of the coarse enum
            // level.
            TypeOfLight = curVar.TypeOfLight;
            Position = curVar.Position;
            Direction = curVar.Direction;
            color = curVar.color;
            IntensityValue = curVar.IntensityValue;
            SpotAngle = curVar.SpotAngle;
            SpotFallOff = curVar.SpotFallOff;

        }

        #endregion

        #region Grips
        public override gPoints GetGripPoints()
        {
            // The grip list is cached. Whatever clears mGipPoints is the only way the grip follows
            // a later change of position.
            if (mGipPoints != null)
                return mGipPoints;


            mGipPoints = new gPoints();
            if (RaiseOnGetGripPoints(mGipPoints))
                return mGipPoints;

            // The light has a single grip at a copy of its position, which is the origin for
            // global lights.
            mGipPoints.Add(new gPoint(Position));
            return mGipPoints;
        }

        internal override int GetValidGripPointsItems()
        {
            return 1;
        }

        #endregion

        #region Initialized

        public override void InitializeProperties()
        {
            mName = "";
            mEnable = true;
            m_Type = LightType.Positional;
            m_position = new gPoint();
            m_color = Color.FromArgb(76, 76, 76);
            m_direction = new Vector(0, 0, -1);
            // Global lights get a tilted default direction and a light grey color instead of the
            // default downward vector.
            if (mGlobal)
            {
                m_direction = new Vector(-0.2, -0.2, -1);
                m_color = Color.FromArgb(211, 211, 211);
            }
            // The constructor's field initializer sets 45, but this resets the angle to 180. It
            // becomes 45 only when the type is later switched to Spot.
            m_spotAngle = 180;

            m_spot_falloff = 0;

            // This acts on the temporary object returned by PenColor, so the light's color is not
            // changed by this line.
            PenColor.FromRGB(255, 255, 0);
            mVisible2d = false;
            mApplyShadow = false;
            // These go through the property setters, so they can raise modify events and add
            // history entries during initialization. The assignment of White replaces the colors
            // chosen above, including the global grey.
            Intensity = LightIntensity.LowMedium;
            color = Color.White;
            base.InitializeProperties();
        }

        #endregion

        /// <summary>
        /// <para>Sets the parameters of the Directional light and ignores unsupported properties.(position...)</para>
        /// </summary>
        /// <param name="direction">A 3d vector specifies the direction of the directional rays</param>
        /// <param name="intensity">The intensity of the light</param>
        /// <param name="_color">The color of the light</param>
        public void SetDirectionalLight(Vector direction, LightIntensity intensity, Color _color)
        {
            // The type is set first so that the spot-angle reset in the TypeOfLight setter takes
            // place before any later values are applied.
            TypeOfLight = LightType.Directional;
            Direction = direction;
            Intensity = intensity;
            color = _color;
        }
        /// <summary>
        /// <para>Sets the parameters of the Positional light and ignores unsupported properties.(Direction...)</para>
        /// </summary>
        /// <param name="position">A 3d point specifies the position of the object.</param>
        /// <param name="intensity">The intensity of the light</param>
        /// <param name="_color">The color of the light</param>
        public void SetPositionlLight(gPoint position, LightIntensity intensity, Color _color)
        {
            TypeOfLight = LightType.Positional;
            Position = position;
            Intensity = intensity;
            color = _color;
        }

        /// <summary>
        /// <para>Sets the parameters of the spotlight and ignores unsupported properties.(angle...)</para>
        /// </summary>
        /// <param name="position">Position of the origin of the spot.</param>
        /// <param name="direction">A 3d vector specifies the direction of the spotlight rays</param>
        /// <param name="spotAngle">The angle inclination of the spot for the central axis</param>
        /// <param name="intensity">The intensity of the light</param>
        /// <param name="_color">The color of the light</param>
        public void SetSpotLight(gPoint position, Vector direction, double spotAngle, LightIntensity intensity, Color _color)
        {
            TypeOfLight = LightType.Spot;
            Position = position;
            Direction = direction;
            // SpotAngle is set after the type is Spot, so the getter's clamp to the range 0 to 90
            // applies when the value is read back.
            SpotAngle = spotAngle;
            SpotFallOff = 0;
            Intensity = intensity;
            color = _color;
        }

        /// <summary>
        /// <para>Transform this vdLight object with the given Matrix.</para>
        /// </summary>
        /// <param name="mat">The transformation matrix.Example transformation matrices see the <see cref="MiviTro.Geometry.Matrix">Matrix Class</see>.
        /// </param>
        /// <remarks>
        /// <para>This method is invoked from the <see cref="MiviTro.Professional.vdPrimaries.vdFigure.Rotate">vdFigure.Rotate 
        /// </see>,<see cref="MiviTro.Professional.vdPrimaries.vdFigure.ScaleEntity">vdFigure.Scale</see> and <see cref="MiviTro.Professional.vdPrimaries.vdFigure.Translate">vdFigure.Translate 
        /// </see> methods which in turn are invoked from the this <see cref="MiviTro.Professional.vdPrimaries.vdFigure">vdFigure</see> 
        /// object.So this low level method should not be called directly.In case you want to develop a jig you will need it.</para>		
        /// </remarks>  
        public override void Transformby(Matrix mat)
        {
            // The identity matrix is skipped so that it adds no history entries and raises no
            // events.
            if (mat.IsUnitMatrix())
                return;

            // The direction is transformed in a copy and assigned through the setter, so the
            // change is recorded in history.
            Vector dir = new Vector(Direction);
            mat.TransformVector(dir);
            Direction = dir;

            Position = mat.Transform(Position);
            base.Transformby(mat);

        }

        /// <summary>
        /// <para>Moves the selected grip points of the shape.Do not move all the grip points.</para>
        /// <code>
        /// gPoints segs = mState.curEntity.GetGripPoints();
        /// Int32Array ar = new Int32Array();
        /// for (int i = 0; i &lt; segs.Count - 1; i++)
        ///     ar.Add(i);
        /// mState.curEntity.MoveGripPointsAt(ar, e.X, e.Y, 0.0);///
        /// </code>
        /// </summary>
        /// <param name="Indexes">
        /// <para>An Int32Array of pointers to the grip points, 
        /// indicating which element to each elements where in GetGripPoints collection..?</para></param>
        /// <param name="dx">An double value specifying the distance along the <b>X-Axis</b> by which to move the grip points.</param>
        /// <param name="dy">An double value specifying the distance along the <b>Y-Axis</b> by which to move the grip points.</param>
        /// <param name="dz">An double value specifying the distance along the <b>Z-Axis</b> by which to move the grip points.</param>
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // An empty index list or a zero move does nothing. Any non-empty list moves the single
            // grip, which means the whole light is translated.
            if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
                return;
            // A handler that returns true takes over the move, and the default translation is
            // skipped.
            if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz))
                return;
            Geometry.Matrix ma = new MiviTro.Geometry.Matrix();
            ma.TranslateMatrix(dx, dy, dz);
            Transformby(ma);
            Update();
        }
        private bool CanDrawIn2d
        {
            get { return mVisible2d; }
        }


        /// <summary>
        /// Draws this vdLight object directly to a Table or a Rendering. You should use this method for directly access to objects
        /// without notification to the owners for changes ,or no <b>Undo/Redo</b> records required.Do not call this method unless you now what you are doing,
        /// because you have dirty code to the document.
        /// </summary>        
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                if (Deleted)
                    return MiviTro.Render.vdRender.DrawStatus.Failed;

                // Without light support, the light is drawn only as a wireframe 2D symbol. This
                // requires a non-global light with VisibleIn2d turned on.
                if (!render.SupportLights)
                    if (!(render.IsWire2d && !GlobalLight && VisibleIn2d))
                        return MiviTro.Render.vdRender.DrawStatus.Failed;
                    

                vdRender.DrawStatus err = base.Draw(render);

                if (err == vdRender.DrawStatus.Successed)
                {
                    // A disabled light is drawn at half alpha (127 instead of 255) so that it
                    // stays visible but looks dimmed.
                    render.PushPenstyle(color, true, (byte)((Enable) ? 255 : 127));
                    render.DrawLight(this, this);
                    render.PopPenstyle();
                }

                // AfterDraw runs even when the base draw failed.
                AfterDraw(render);

                return err;

            }
        }


        /// <summary>
        /// <para>Returns a text representation of this vdLight object containing type and name</para>
        /// </summary>
        public override string ToString()
        {
            return MiviTro.Serialize.GlobalizedDictionary.Dictionary[GetType().Name] + " " + Name;
        }

        #region Serialization
        /// <summary>
        /// Serialize throw the serializer object the vdLight object.
        /// </summary>
        /// <param name="serializer">The serializer object for serialization</param>
        /// <remarks>
        /// This method should be used internaly. Use vdFigure.Save for serialization.
        /// </remarks>
        public override void Serialize(Serializer serializer)
        {
            //we should always call the base serializer
            base.Serialize(serializer);
            serializer.Serialize(Name, "Name");
            serializer.Serialize(Enable, "Enable");
            serializer.Serialize(TypeOfLight, "TypeOfLight");
            serializer.Serialize(Position, "Position");
            serializer.Serialize(Direction, "Direction");
            // SpotAngle is written through its getter, so the value saved is the clamped or
            // reported one (180 for positional lights) and not the raw field.
            serializer.Serialize(SpotAngle, "SpotAngle");
            serializer.Serialize(SpotFallOff, "SpotFallOff");
            serializer.Serialize(color.ToArgb(), "color");
            // Both the enum and the byte are written. On load, IntensityValue follows Intensity
            // and overrides it with the exact byte.
            serializer.Serialize(Intensity, "Intensity");
            serializer.Serialize(IntensityValue, "IntensityValue");
            serializer.Serialize(VisibleIn2d, "VisibleIn2d");
            serializer.Serialize(ApplyShadow, "ApplyShadow");
        }

        /// <summary>
        /// Deserialization function for the vdLight. This function should mainly be used from the internal mechanism of the framework.
        /// </summary>
        /// <param name="deserializer">The DeSerializer access class used to access the stream for object deserialization.</param>
        /// <param name="fieldname">The name of the field in the serialization stream for deserialization.</param>
        /// <param name="value">The deserialized value</param>
        /// <returns></returns>
        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (base.DeSerialize(deserializer, fieldname, value))
                return true;
            else if (fieldname == "Name")
                Name = (string)value;
            else if (fieldname == "Enable")
                Enable = (bool)value;
            else if (fieldname == "TypeOfLight")
                TypeOfLight = (LightType)(value);
            else if (fieldname == "Position")
                Position = (gPoint)(value);
            else if (fieldname == "Direction")
                Direction = (Vector)(value);
            else if (fieldname == "SpotDirection" && TypeOfLight == LightType.Spot)//for backwards compatible
                Direction = (Vector)(value);
            else if (fieldname == "SpotAngle")
                SpotAngle = (double)value;
            else if (fieldname == "SpotFallOff")
                SpotFallOff = (double)value;
            else if (fieldname == "color")
                color = Color.FromArgb((int)value);
            else if (fieldname == "Intensity")
                Intensity = (LightIntensity)value;
            else if (fieldname == "IntensityValue")
                IntensityValue = (byte)value;
            else if (fieldname == "VisibleIn2d")
                VisibleIn2d = (bool)value;
            else if (fieldname == "ApplyShadow")
                ApplyShadow = (bool)value;
            else
                return false;
            return true;
        }

        #endregion

        public override int GetCompareHash()
        {
            unchecked
            {
                // The usual 17/23 hash combination, wrapped in unchecked so that overflow wraps
                // around instead of throwing. Color, name and enable state are not included.
                int hash = 17;
                hash = hash * 23 + GetType().GetHashCode();
                hash = hash * 23 + Globals.GetCompareHash(Position);
                hash = hash * 23 + Globals.GetCompareHash((gPoint)Direction);
                hash = hash * 23 + SpotAngle.GetHashCode();
                hash = hash * 23 + TypeOfLight.GetHashCode();
                hash = hash * 23 + Intensity.GetHashCode();
                return hash;
            }
        }
    }
}
