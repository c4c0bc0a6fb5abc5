using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using System.Drawing;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// Provides a mechanism for managing a <see cref="vdColor"/>.
    /// </summary>
    [ComVisible(true), Guid("6286AC92-BD25-4E12-83A2-E909051FC71D")]
    public interface IvdColor : IvdBaseObject, MiviTro.Serialize.IBaseObject
    {
        #region Methods

        /// <summary>
        /// Returns an equivalent object of <c>System.Drawing.Color</c> for this object.
        /// </summary>
        /// <returns></returns>
        System.Drawing.Color AsSystemColor();

        /// <summary>
        /// Gets the scale of the <see cref="MiviTro.Professional.vdPrimaries.vdImageDef"/> for this color.
        /// </summary>
        /// <returns>The scale.</returns>
        double GetMaterialScale();

        /// <summary>
        /// Copies the contents of the specified <see cref="MiviTro.Professional.vdObjects.vdColor"/> to this 
        /// one.
        /// </summary>
        /// <param name="obj">The <see cref="MiviTro.Professional.vdObjects.vdColor"/>
        /// object to copy.</param>
        void CopyFrom(vdColor obj);

        /// <summary>
        /// Checks whether the given <see cref="MiviTro.Professional.vdObjects.vdColor"/> object
        /// is exactly same with this one.
        /// </summary>
        /// <param name="p">The color to check this one against.</param>
        /// <returns>True if both objects have the same properties; otherwise false.</returns>
        bool Equals(vdColor p);

        /// <summary>
        /// Uses the specified integer parameter as initializer of this color.
        /// </summary>
        /// <param name="rgbm">The integer value to assign.</param>
        void FromInt32(Int32 rgbm);

        /// <summary>
        /// Initializes this color using RGB values.
        /// </summary>
        /// <param name="red">Value for the red channel.</param>
        /// <param name="green">Value for the green channel.</param>
        /// <param name="blue">Value for the blue channel.</param>
        void FromRGB(Byte red, Byte green, Byte blue);

        /// <summary>
        /// Initializes this color using the given string.
        /// </summary>
        /// <param name="color">
        /// <para>Can be one the values </para>
        /// <para>A number 1..255 to indicate its <see cref="MiviTro.Professional.vdObjects.vdColor.ColorIndex"/>.</para>
        /// <para>A string representing an RGB color in the form rgbred-green-blue.</para>
        /// <para>Integer meaning the <see cref="MiviTro.Professional.vdObjects.vdColor.TrueColor"/>.</para>
        /// <para></para>
        /// <para>Example color strings: </para>
        /// <para>rgb255-255-0  represents a green color.</para>
        /// <para>1 indicates the first index color.</para>
        /// </param>
        void FromString(string color);

        /// <summary>
        /// Initializes this color using the specified <c>System.Drawing.Color</c>.
        /// </summary>
        /// <param name="syscol">The <c>System.Drawing.Color</c> object.</param>
        void FromSystemColor(System.Drawing.Color syscol);

        /// <summary>
        /// Checks whether the image material is set properly.
        /// </summary>
        /// <returns>True if the material is set properly; otherwise false.</returns>
        bool IsMaterialValid();

        /// <summary>
        /// Links this color with the specified <see cref="MiviTro.Professional.vdPrimaries.vdImageDef"/> object.
        /// </summary>
        /// <param name="scale">The scale.</param>
        void SetMaterialScale(double scale);

        /// <summary>
        /// Converts this color into an integer format.
        /// </summary>
        /// <returns>Returns the integer version of this color.</returns>
        Int32 ToInt32();

        #endregion

        #region Properties

        /// <summary>
        /// Gets or sets an alpha blending value for the 24bit color mode. The valid range is [0..255] or equivalently [0..100%].
        /// </summary>
        byte AlphaBlending { get; set; }

        /// <summary>
        /// Gets or sets the Blue channel in the case of RGB (24 bit) color representation [0..255]
        /// </summary>
        byte Blue { get; set; }

        /// <summary>
        /// Gets or sets a flag setting the color of the graphical element to be the color of the parent block. 
        /// </summary>
        bool ByBlock { get; set; }

        /// <summary>
        /// Gets or sets a flag determining whether on not to use the <c>IndexColor</c>. 
        /// </summary>
        bool ByColorIndex { get; set; }

        /// <summary>
        /// Gets or sets a flag that sets the color of the graphical element to be the color of the parent layer.
        /// </summary>
        bool ByLayer { get; set; }

        /// <summary>
        /// Gets or sets the method to use this instance for coloring in. See <see cref="vdObjects.vdColor.ColorType"/>.
        /// </summary>
        vdColor.ColorType ColorFlag { get; set; }

        /// <summary>
        /// Gets or sets a value defining the color of an object. A value of ByLayer indicates that the colour
        /// is defined by the Layer it is on.
        /// </summary>
        short ColorIndex { get; set; }

        /// <summary>
        /// Gets or sets the old <c>vdColor Index</c>. Internal use only. 
        /// </summary>
        short OldColorIndex { get; set; }

        /// <summary>
        /// Gets or sets a flag setting  whether this color is the background color.
        /// </summary>
        bool IsBackGround { get; set; }

        /// <summary>
        /// Gets or sets a flag setting whether this color is the foreground color. (Default)
        /// </summary>
        bool IsForGround { get; set; }

        /// <summary>
        /// Gets or sets the Green channel in the case of RGB (24 bit) color representation [0..255].
        /// </summary>
        byte Green { get; set; }

        /// <summary>
        /// Gets or sets the <see cref="MiviTro.Professional.vdPrimaries.vdImageDef"/> object for this color.
        /// </summary>
        MiviTro.Professional.vdPrimaries.vdImageDef MaterialImage { get; set; }

        /// <summary>
        /// Gets or sets the image material <see cref="MiviTro.Geometry.Matrix"/> 
        /// </summary>
        Matrix MaterialMatrix { get; set; }

        /// <summary>
        /// Gets or sets the color palette object for this object.
        /// </summary>
        vdPalette Palette { get; set; }

        /// <summary>
        /// Gets or sets the red channel in the case of RGB (24 bit) color representation [0..255]
        /// </summary>
        byte Red { get; set; }

        /// <summary>
        /// Gets or sets the color value in the form of a <c>System.Drawing.Color</c>.
        /// </summary>
        Color SystemColor { get; set; }

        /// <summary>
        /// Gets or sets whole_32 bit color . <c>A, R. G and B</c> portions can be copied independently.
        /// </summary>
        uint TrueColor { get; set; }

        /// <summary>
        /// Gets or sets the face transmit value [0..1].
        /// </summary>
        double Transmit { get; set; }

        /// <summary>
        /// Represents the reflection of the scene objects (diffusion). Reflected light is the resulting diffuse color.
        /// </summary>
        double Ambient { get; set; }
        /// <summary>
        /// Represents the diffused light of the scene. Diffused light is the result of both the diffuse and the incident color.
        /// </summary>
        double Diffuse { get; set; }
        /// <summary>
        /// Represents the reflectivity of an object to direct light, or a spot. Highlights vary in size, with the different surface materials.
        /// </summary>
        double Specular { get; set; }
        /// <summary>
        /// Represents the fineness of the material. Low roughness produces a very shiny effect in the specular point. High roughness yields a
        /// dull diffuse specular light. Moderate value needed to produce a more realistic metallic effect.
        /// </summary>
        double Roughness { get; set; }
        /// <summary>
        /// Represents the amount of reflected light. It bounces on another surface and in turn it is reflected onto your face material (demands processing time).
        /// </summary>
        double Reflection { get; set; }
        /// <summary>
        /// Represents the amount of refracted light, which is produced by the transmitted light (demands processing time).
        /// </summary>
        double Refraction { get; set; }
        /// <summary>
        /// Represents the metallicity of an object to direct light, or a spot.
        /// </summary>
        double Metallic { get; set; }

        #endregion

    }
}
