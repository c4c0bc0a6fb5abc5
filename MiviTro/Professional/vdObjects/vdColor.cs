using System;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Professional.Exceptions;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
using System.Xml.Schema;
using MiviTro.Professional.UndoRedo;

namespace MiviTro.Professional.vdObjects
{
	/// <summary>
	/// This object is always used to store and retrieve color information for vdProjects, vdCell, vdPolyline, vdTexts etc.
	/// It has multiple color types (see the ColorFlag) and depending on the type you need to set the correct properties.
	/// It's value is initialy forground, that uses the top most vdDocument's vdPalette black & white color.
	/// </summary>
	/// <remarks>
	/// <code>
	/// // this example shows how to get a color trough the vdColor object.
	/// // so, we would like to get the color that a foreign vdPolyline is using, without 
	/// // attaching it on a vdDocument, is not the matter here.
	/// vdPolyline foreignPoly=this.Model.GetSelection(0).MainObject as vdPolyline;
	/// </code>
	/// <code>
	/// // lets see what type of color the foreign vdPolyline was using
	/// ColorType colorType=foreignPoly.Color.ColorFlag;
	/// </code>
	/// <code>
	/// Coloring coloring=new Coloring();
	/// // is ByLayer, lets sound off
	/// if (colorType==ColorType::ByLayer)
	/// 	coloring.Message("We are using ByLayer color");
	/// // Is True color, so lets pass the True color value
	/// else if (colorType==ColorType::ByColor)
	///		coloring.Message("We are true color: "+foreignPoly.Color.TrueColor.ToString()); 
	/// // We are using a ColorIndex value
	/// else if (colorType==ColorType::ByColorIndex)
	///		coloring.Message("We are using a ColorIndex color: "+foreignPoly.Color.ColorIndex.ToString()); 
	/// // ByBlock
	/// else if (colorType==ColorType::ByBlock)
	///		coloring.Message("We are using ByBlock color");
	/// // Background
	/// else if (colorType==ColorType::Background)
	///		coloring.Message("We are using the Background color from the vdPalette");
	/// // Forground
	/// else if (colorType==ColorType::Foreground)
	///		coloring.Message("We are using the Forground color from the vdPalette");
	/// // we know for sure that the color object is none of the above values, but
	/// // we are taking it like to show this property.
	/// if (colorType!=ColorType::ByLayer
	/// 	&&colorType!=ColorType::ByColor
	/// 	&&colorType!=ColorType::ByColorIndex
	/// 	&&colorType!=ColorType::ByBlock
	/// 	&&colorType!=ColorType::Background
	/// 	&&colorType!=ColorType::Foreground)
	/// 	// Hew, lets see what we are using
	/// 	coloring.Message("We use none of the above. We are using a SystemColor: "+foreignPoly.Color.SystemColor.ToString());
	/// 
	/// </code>
	/// <para>A vdColor object can override a vdDrawableEntity object's color.</para>
	/// </remarks> 
	[TypeConverter(typeof(vdColorExpandableConverter))]
    [Editor(typeof(vdColorEditor), typeof(UITypeEditor))]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdColor))]
    [Guid("93C46593-732B-4CD1-9642-1A1A7B3B98A4")]
    public sealed class vdColor : vdBaseObject, IVDSerialise, ICloneable, IvdColor
	{
        public const string classname = "vdColor";
		#region Nested types
		/// <summary>
		/// The color type that the vdColor object uses to identify the color.
		/// </summary>
		/// <remarks>
		/// <para>ByLayer, the layer's color assigned to the enity(or Palette's foreground if is not an Entity object or it's Layer is null).</para>
		/// <para>ByBlock, the block's color assigned to the enity(or Palette's foreground if is not an Entity object or it's Owner is a vdDocument).</para>
		/// <para>ByColor, a color that is directly defined in the color value, there are no postprocess operation on the color.</para>
		/// <para>ByColorIndex, if is a entity it's color is by default the layers color. Acts exactly as if you have assigned it the ByLayer value, like the AutoCad.</para>
		/// <para>Background, the Palette's background color</para>
		/// <para>Foreground,the Palette's Forground color</para>
		/// </remarks>
		[TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum ColorType
		{
			/// <summary>
			/// Specifies that the object's color is its parents Layers color, (or the parents Document Palette's Forground if it is no layer).
			/// </summary>
			ByLayer = 192,
			/// <summary>
			/// Specifies that the object's color is its parents vdInsert block's color, (or the vdDocument Palette's Forground color if it is not a vdInsert object).
			/// </summary>
			ByBlock = 193,
			/// <summary>
			/// Specifies the object color by using a RGB direct value.
			/// </summary>
			ByColor = 194,
			/// <summary>
			/// This type ofcolors is used to specify the vdDocument palette index a object color will follow. If an object is assigned to a layer, and belongs to a parent, 
			/// the ColorIndexValue overrides completely the object's layer color.
			/// </summary>
			ByColorIndex = 195,
			/// <summary>
			/// This type of color is used in the vdDocument palette to specify the background color.
			/// </summary>
			Background = 196,
			/// <summary>
			/// This type of color is used to use the Forground(Black or White) color defined in the palette of the vdDocument.
			/// </summary>
			Foreground = 197,
			/// <summary>
			/// Not a color specified
			/// </summary>
			None = 198,
			/// <summary>
			/// The object takes the color of the entity (block reference) that holds it; same as ByBlock.
			/// </summary>
			ByEntity = ByBlock
		}
		/// <summary>
		/// Material color types
		/// </summary>
		[TypeConverter(typeof(EnumTypeConverter))]
        [Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum MaterialType
		{
			/// <summary>
			/// defined by user
			/// </summary>
			Custom = 0,
			/// <summary>
			/// default
			/// </summary>
			Default = 1,
			/// <summary>
			/// Amb=1,Dif=0,Spec=0,Rflection=0,Roughness=0.01,Metallic=0,Refraction=1
			/// </summary>
			Matte = 2,
			/// <summary>
			/// Amb=0.2,Dif=1.0,Spec=0.75,Rflection=0,Roughness=0.05,Metallic=0,Refraction=1
			/// </summary>
			Plastic = 3,
			/// <summary>
			/// Amb=0.1,Dif=0.1,Spec=0.1,Rflection=0.75,Roughness=0.01,Metallic=1,Refraction=1
			/// </summary>
			Metal = 4,
			/// <summary>
			/// Amb=0.1,Dif=0.1,Spec=0.1,Rflection=0.75,Roughness=0.01,Metallic=0.75,Refraction=1.5
			/// </summary>
			Glass = 5,
			/// <summary>
			/// Amb=0.1,Dif=0.1,Spec=0.1,Rflection=0.75,Roughness=0.01,Metallic=0.5,Refraction=1.33
			/// </summary>
			Water = 6,
			/// <summary>
			/// Amb=0.1,Dif=0.1,Spec=0.1,Rflection=0.75,Roughness=0.01,Metallic=1,Refraction=2.4
			/// </summary>
			Diamond = 7,
			/// <summary>
			/// Amb=0.1,Dif=0.1,Spec=0.1,Rflection=1,Roughness=0.01,Metallic=0,Refraction=1
			/// </summary>
			Mirror = 8
		}
		#endregion
		/// <summary>
		/// A simple Empty color.
		/// </summary>
		static vdColor Empty=new vdColor();
		/// <summary>
		/// Palette index used while the type is ByColorIndex; ToInt32 packs it as mIndex+1.
		/// </summary>
		private short mIndex;
		private vdPalette mPalette;//for the vdPalette's forground and background colors
		private MiviTro.Geometry.Matrix mMaterialMatrix;
		private MiviTro.Professional.vdPrimaries.vdImageDef mMaterialImage;
        #region IDisposable
        /// <summary>
        /// Releases resources for the current vdColor object instance and forces immediate resource cleanup by 
        /// calling the Dispose method of each referenced object that is a member of the vdColor object.
        /// </summary>
        public override void Dispose()
        {
            // An owned color keeps its palette, matrix and image references; only a free-standing
            // one drops them.
            base.Dispose();
            if (Owner != null) return;
            mPalette = null;
            mMaterialMatrix = null;
            mMaterialImage = null;
        }
        #endregion
        vdGdiPenStyleMaterialExtra mExtra = vdGdiPenStyleMaterialExtra.CreateDefault();
		/// <summary>
		/// A new vdColor starts as Foreground, which is also what the static Empty instance holds.
		/// </summary>
		private ColorType mType=ColorType.Foreground;
        #region constructors
        /// <summary>
        /// Default Constructor, creates a vdColor object, with the value ColorType.Forground.
        /// </summary>
        public vdColor()
			: base()
		{
		}
		/// <summary>
		/// Constructor, creates a vdColor object, from a System.Drawing.Color value.
		/// </summary>
		/// <param name="color">System.Drawing.Color value</param>
		public vdColor(System.Drawing.Color color)
            : this()
		{
			FromSystemColor(color);
		}
		/// <summary>
		/// Constructor, creates a vdColor object, from a System.Drawing.Color value.
		/// </summary>
		/// <param name="color">System.Drawing.Color value</param>
		/// <param name="alphaBlend">Alpha blend 0-255</param>
		public vdColor(System.Drawing.Color color,byte alphaBlend)
            : this(color)
		{
            // FromSystemColor ignores Color.A, so the alpha has to be applied separately here.
            AlphaBlending = alphaBlend;
		}
		/// <summary>
		/// Constructor, creates a vdColor object, with the specified color type.
		/// </summary>
		/// <param name="colortype">vdColor.ColorType value</param>
		public vdColor(ColorType colortype)
            : this()
		{
			mType=colortype;
		}
        #endregion
        /// <summary>
        /// True only when the index points at an existing palette entry; the material properties
        /// then read from that entry instead of this object.
        /// </summary>
        bool IsByPaletteIndex
		{
			get
			{
                return (ColorFlag == ColorType.ByColorIndex && Palette != null && ColorIndex >= 0 && ColorIndex < Palette.Count);
			}
		}
		/// <summary>
		/// A color owned by a vdPalette is itself a palette entry. Such a color may only be ByColor
		/// or Foreground, which is why several setters throw for it.
		/// </summary>
		bool IsPaletteColor
		{
			get
			{
                return Owner != null && Owner is vdPalette;
			}
		}
        #region Properties
        /// <summary>
        /// Gets if the vdColor object is a TrueColor, or has an index to a color.
        /// </summary>
        [Browsable(false)]
		public bool IsColorIndexOrTrueColor
		{
			get
			{
				return (ColorFlag==ColorType.ByColorIndex || ColorFlag==ColorType.ByColor);
			}
		}
		/// <summary>
		/// Gets/Sets that the vdColor object will use the background color from the palette.
		/// </summary>
		public bool IsBackGround
		{
			get
			{
				return (ColorFlag==ColorType.Background);
			}
			set
			{
				// Turning the flag off changes the type only if it is currently Background, and
				// the type then falls back to ByColor using the RGB already held in mExtra.
				if (IsBackGround.Equals(value))
					return;
				// A vetoed change returns quietly. As in every setter here, history is added
				// before the field changes.
				if (!RaiseOnBeforeModify("IsBackGround",value))
					return;
                if (value && IsPaletteColor)
                    throw new InvalidPropertyValueException("vdColor:IsBackGround");
				AddHistory("IsBackGround",value);
				if (value)
				{
					mType=ColorType.Background;
				}
				else if (mType==ColorType.Background)
					mType=ColorType.ByColor;
				RaiseOnAfterModify("IsBackGround");
			}
		}
		/// <summary>
		/// Gets/Sets that the vdColor object will use the forground, (white or black) color from the palette.
		/// </summary>
		[Browsable(false)]
        public bool IsForGround
		{
			get
			{
				// A ByColorIndex color at index 6 also counts as foreground, because index 6 is
				// the palette's foreground entry.
				return (ColorFlag==ColorType.Foreground || (ColorFlag==ColorType.ByColorIndex&&ColorIndex==6));
			}
			set
			{
				if (IsForGround.Equals(value))
					return;

				// There is no palette-entry check here, because Foreground is one of the two types
				// a palette entry may take.
				if (!RaiseOnBeforeModify("IsForGround",value))
					return;
				AddHistory("IsForGround",value);
				if (value)
				{
					mType=ColorType.Foreground;
				}
				else if (mType==ColorType.Foreground)
					mType=ColorType.ByColor;
				RaiseOnAfterModify("IsForGround");
			}
		}
		/// <summary>
		/// Gets/Sets that the vdColor object will take the color of it's parent vdInsert object.
		/// </summary>
		[Browsable(false)]
        public bool ByBlock
		{
			get
			{
				return (ColorFlag==ColorType.ByBlock);
			}
			set
			{
				if (ByBlock.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ByBlock",value))
					return;
                if (value && IsPaletteColor)
                    throw new InvalidPropertyValueException("vdColor:ByBlock");
				AddHistory("ByBlock",value);
				if (value)
				{
					mType=ColorType.ByBlock;
					
				}
				else if (mType==ColorType.ByBlock)
					mType=ColorType.ByColor;
				RaiseOnAfterModify("ByBlock");
			}
		}
		/// <summary>
		/// Gets/Sets that the vdColor object will take the color of it's parent Layer vdCollection object. If the vdEntity is parented under some other kind of object, the Palette's forground color will be taken.
		/// If the vdColor object belongs to a vdPalette object, will give black or white, same as forground does.
		/// </summary>
		[Browsable(false)]
        public bool ByLayer
		{
			get
			{
				return (ColorFlag==ColorType.ByLayer);
			}
			set
			{
				if (ByLayer.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ByLayer",value))
					return;
                if (value && IsPaletteColor)
                    throw new InvalidPropertyValueException("vdColor:ByLayer");
				AddHistory("ByLayer",value);
				if (value)
				{
					mType=ColorType.ByLayer;
					
				}
				else if (mType==ColorType.ByLayer)
					mType=ColorType.ByColor;
				RaiseOnAfterModify("ByLayer");
			}
		}
		/// <summary>
		/// Gets/Sets that the vdColor object will use a vdPalette index ColorIndex value.
		/// </summary>
		[Browsable(false)]
        public bool ByColorIndex
		{
			get
			{
				return (ColorFlag==ColorType.ByColorIndex);
			}
			set
			{
				if (ByColorIndex.Equals(value))
					return;

				if (!RaiseOnBeforeModify("ByColorIndex",value))
					return;
                if (value && IsPaletteColor)
                    throw new InvalidPropertyValueException("vdColor:ByColorIndex");
				AddHistory("ByColorIndex",value);
				if (value)
				{
					mType=ColorType.ByColorIndex;
					
				}
				else if (mType==ColorType.ByColorIndex)
					mType=ColorType.ByColor;
				RaiseOnAfterModify("ByColorIndex");
			}
		}
		/// <summary>
		/// Gets/Sets the ColorIndex of the color
		/// (Autocad style 1-255)
		/// </summary>
		[ScriptSerialize(0)]
		[Browsable(false)]
        public short ColorIndex
		{
			get
			{
				// Foreground maps to entry 6. Any other type reports the palette entry nearest to
				// its resolved RGB, or 0 when there is no palette.
				if (mType==ColorType.ByColorIndex) return mIndex;
				if (mType==ColorType.Foreground) return 6;// note if palette is default this (still) it's Ok,(forgorund index is 6).
				return GetNearestPaletteIndex();
			}
			set
			{

				if (!RaiseOnBeforeModify("ColorIndex",value)) return;
                if (IsPaletteColor)
                    throw new InvalidPropertyValueException("vdColor:ColorIndex");
				// Goes through the ColorFlag setter, so the type change gets its own history and
				// events. The index itself is not range-checked; out-of-range values resolve to
				// white in AsSystemColor.
				ColorFlag=ColorType.ByColorIndex;
				AddHistory("ColorIndex",value);
				mIndex=value;
				RaiseOnAfterModify("ColorIndex");
			}
		}
		/// <summary>
		/// Gets/Sets the vdColor object to get it's value from a system color.
		/// </summary>
		[GlobalizedCategory("color")]
		[GlobalizedDisplayName("SystemColor")]
		[GlobalizedDescription("Get/Set the vdColor object to get it's value from a system color.")]
		[ScriptSerialize()]
		public System.Drawing.Color SystemColor
		{
			get
			{
				return AsSystemColor();
			}
			set
			{
				if (!RaiseOnBeforeModify("SystemColor",value)) return;
				AddHistory("SystemColor",value);
				FromSystemColor(value);
				RaiseOnAfterModify("SystemColor");
			}
		}
		/// <summary>
		/// Gets/Sets the true color of the vdColor object.
		/// </summary>
		[Browsable(false)]
		public uint TrueColor
		{
			get
			{
				// ByBlock and ByLayer resolve to the palette's Forground, while Foreground
				// resolves to palette entry 6; the two can differ.
				if (ByBlock || ByLayer) 
				{
					if (Palette != null)
						return RGBFromSystem(Palette.Forground);
					return RGBFromSystem(System.Drawing.Color.White);
				}
				if (ColorFlag==ColorType.ByColor)
					return (uint)mExtra.Torgb();
				if (ColorFlag==ColorType.Foreground && Palette!=null)
					return RGBFromSystem(Palette[(short)6].AsSystemColor() );
				if (ColorFlag==ColorType.Background && Palette!=null)
					return RGBFromSystem(Palette.Background);
				if (ColorFlag==ColorType.ByColorIndex & Palette!=null && ColorIndex<Palette.Count)
					return RGBFromSystem( Palette[ColorIndex].AsSystemColor());
				return RGBFromSystem(System.Drawing.Color.White);
			}
			set
			{
				// Setting the same RGB on a ByColor color records no history and raises no events.
				if (ColorFlag==ColorType.ByColor && (int)value==mExtra.Torgb())
					return;
				if (!RaiseOnBeforeModify("TrueColor",value)) return;

				// Forces ByColor, so writing a true color drops any ByLayer, ByBlock or index
				// setting.
				ColorFlag=ColorType.ByColor;
				AddHistory("TrueColor",value);
				mExtra.Fromrgb((int)value);
				RaiseOnAfterModify("TrueColor");
			}
		}
		/// <summary>
		/// Defines the color type or the internal color value that this object will use to get it's color value.
		/// </summary>
		[Browsable(false)]
		[ScriptSerialize(ColorType.Foreground)]
		public ColorType ColorFlag
		{
			get
			{
				return mType;
			}
			set
			{//system color
				if (ColorFlag.Equals(value)) return;
				if (!RaiseOnBeforeModify("ColorFlag",value)) return;
                // A palette entry may only be ByColor or Foreground.
                if (IsPaletteColor && value!=ColorType.ByColor && value!=ColorType.Foreground )
                    throw new InvalidPropertyValueException("vdColor:ColorFlag");
				AddHistory("ColorFlag",value);
				mType=value;
				RaiseOnAfterModify("ColorFlag");
			}
		}
		/// <summary>
		/// Gets/Sets that the vdColor object will use the Palette property as it's palette
		/// </summary>
		[Browsable(false)]
        [XmlIgnore]
        public vdPalette Palette
		{
			get
			{
				// The lookup order is the owning palette, then the top-level document's palette,
				// then the palette set on this object. The setter therefore only has an effect
				// while there is neither an owner palette nor a document.
				if (IsPaletteColor)
					return Owner as vdPalette;
				if (Document!=null)
					return Document.TopMostDocumet.Palette;
				return mPalette;
			}
			set
			{
                if (Palette == value) return;
				if (!RaiseOnBeforeModify("Palette",value)) return;
                if (IsPaletteColor)
                    throw new InvalidPropertyValueException("vdColor:Palette");
				AddHistory("Palette",value);
				mPalette=value;
				RaiseOnAfterModify("Palette");
			}
		}
		/// <summary>
		/// Gets/Sets the Red color of the true color
		/// </summary>
		[Browsable(false)]
		public byte Red
		{
			get
			{
				// TrueColor keeps red in the low byte (see RGBFromSystem).
				return (byte)TrueColor;
			}
			set
			{
				if (!RaiseOnBeforeModify("Red",value))
					return;
				AddHistory("Red",value);
				// The other two channels come from the currently resolved color, and the result
				// goes through TrueColor. Setting one channel on a ByLayer color therefore turns
				// it into ByColor.
				TrueColor=RGBFromSystem(vdGdiPenStyle.FromArgb(value,Green,Blue));
				RaiseOnAfterModify("Red");
			}
		}
		/// <summary>
		/// Gets/Sets the Green color of the true color
		/// </summary>
		[Browsable(false)]
		public byte Green
		{
			get
			{
				// The value is cast to short before shifting, and only the low byte is kept. For
				// example, 0xFF8C2E becomes 0x8C2E (negative as a short), shifts to 0xFF8C, and
				// the byte 0x8C is the green channel.
				return (byte)(((short)TrueColor)>> 8);
			}
			set
			{
				if (!RaiseOnBeforeModify("Green",value))
					return;
				AddHistory("Green",value);
				TrueColor=RGBFromSystem(vdGdiPenStyle.FromArgb(Red,value,Blue));
				RaiseOnAfterModify("Green");
			}
		}
		/// <summary>
		/// Gets/Sets the Blue color of the true color
		/// </summary>
		[Browsable(false)]
		public byte Blue
		{
			get
			{
				return (byte)(TrueColor >> 16);
			}
			set
			{
				if (!RaiseOnBeforeModify("Blue",value))
					return;
				AddHistory("Blue",value);
				TrueColor=RGBFromSystem(vdGdiPenStyle.FromArgb(Red,Green,value));
				RaiseOnAfterModify("Blue");
			}
		}
		/// <summary>
		/// Gets/Sets a vdImageDef object(image) to be apllyed as material for this vdColor object.
		/// </summary>
		[GlobalizedCategory("Texture")]
		[GlobalizedDisplayName("MaterialImage")]
		[GlobalizedDescription("Get/Set a vdImageDef object(image) to be applied as material for this vdColor object.")]
		[TypeConverter(typeof(MiviTro.Professional.vdPrimaries.ImageDefTypeConverterNoExpand))]
        [ScriptSerialize()]
        public vdImageDef MaterialImage
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].MaterialImage;
				return mMaterialImage;
			}
			set
			{
                if (mMaterialImage == value) return;
				if (!RaiseOnBeforeModify("MaterialImage",value)) return;
				AddHistory("MaterialImage",value);
				mMaterialImage=value;
				RaiseOnAfterModify("MaterialImage");
			}
		}
		/// <summary>
		/// Gets/Sets the AlphaBlending value for the vdColor object.
		/// </summary>
		[GlobalizedCategory("color")]
		[GlobalizedDisplayName("AlphaBlending")]
		[GlobalizedDescription("Get/Set the AlphaBlending value for the vdColor object.")]
		public byte AlphaBlending
		{
			get
			{
				if (IsByPaletteIndex) 
					return System.Math.Min(mExtra.Transparency,Palette[ColorIndex].AlphaBlending);
				return mExtra.Transparency;
			}
			set
			{
				if (!RaiseOnBeforeModify("AlphaBlending",value))
					return;
				AddHistory("AlphaBlending",value);
				mExtra.Transparency=value;
				RaiseOnAfterModify("AlphaBlending");
			}
		}
		/// <summary>
		/// Gets/Sets a Matrix used for transformations for the material(image) of the vdColor object.
		/// </summary>
		[GlobalizedCategory("Texture")]
		[GlobalizedDisplayName("MaterialMatrix")]
		[GlobalizedDescription("Get/Set a Matrix used for transformations for the material(image) of the vdColor object.")]
		[ScriptSerialize()]
        public MiviTro.Geometry.Matrix MaterialMatrix
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].MaterialMatrix;
				// Builds a scale-only matrix on first read and stores it without history. For
				// example, an image 200 wide and 100 high gives ratio 0.5 and scales (1, 2, 1).
				if (mMaterialMatrix==null && MaterialImage!=null) 
				{
					mMaterialMatrix=new MiviTro.Geometry.Matrix();
					double ratio=((double)MaterialImage.Height)/((double)MaterialImage.Width);
					double a=1.0;//scale
					double b=1.0*ratio;
					mMaterialMatrix.IdentityMatrix();
					mMaterialMatrix.ScaleMatrix(1.0/a,1.0/b,1.0);
				}
				return mMaterialMatrix;
			}
			set
			{
				if (!RaiseOnBeforeModify("MaterialMatrix",value)) return;
				AddHistory("MaterialMatrix",value);
				// The held instance is reused and the value is copied into it; the passed matrix
				// object is never stored.
				if (value!=null)
				{
                    if (mMaterialMatrix == null) 
                    { 
                        mMaterialMatrix = new MiviTro.Geometry.Matrix(); 
                    }
					mMaterialMatrix.CopyFrom(value);
				}
				else
					mMaterialMatrix=null;
				RaiseOnAfterModify("MaterialMatrix");
			}
		}
		#endregion
		#region Material
		internal void Transformby(Matrix mat)
		{
			Transformby(mat,new Vector(0,0,1));
		}
		internal void Transformby(Matrix mat,Vector normal)
		{
			// Material transforms apply only to a color that owns an image and is not following a
			// palette index.
			if (normal == (Vector)null) return;
			if (mat.IsUnitMatrix()) return;
			if (IsByPaletteIndex) 
				return;
			if (MaterialImage==null) 
				return;
			// Maps the unit axes of the old ECS through mat to find the normal of the transformed
			// plane, which then defines the new ECS.
			Matrix fromEcs=new Matrix();
			fromEcs.ApplyECS2WCS(normal);
			gPoint a1=mat.Transform(fromEcs.Transform(new gPoint(0,0,0)));
			gPoint b1=mat.Transform(fromEcs.Transform(new gPoint(1,0,0)));
			gPoint c1=mat.Transform (fromEcs.Transform(new gPoint(0,1,0)));
			
			Vector normal2; 
			normal2=new Vector();
			Vector.CalculateNormal3P(a1,b1,c1,out normal2);
			Matrix toEcs=new Matrix();
			toEcs.ApplyECS2WCS(normal2);
			Transformby(mat,fromEcs,toEcs);
		}
		internal void Transformby(Matrix mat,Matrix FromECS,Matrix ToECS)
		{
			if (mat.IsUnitMatrix()) return;
			if (IsByPaletteIndex) 
				return;
			if (MaterialImage==null) 
				return;
			// The inverse of the move is premultiplied so that the texture stays fixed to the
			// moved geometry.
			Matrix matrix=ToECS*mat.GetInvertion()*FromECS.GetInvertion();
			MaterialMatrix = matrix * MaterialMatrix;
		}
		/// <summary>
		/// Each assignment goes through its property setter, so one preset records one history step
		/// per property. Custom matches no case and leaves everything unchanged.
		/// </summary>
		void SetMaterialType(MaterialType type)
		{
			switch (type)
			{
				case vdColor.MaterialType.Matte:
					AlphaBlending=255;
					Ambient=1.0;
					Diffuse=0.0;
					Specular=0.00;
					Roughness=0.01;
					Reflection=0.00;
					Refraction=1;
					Metallic=0.0;
					break;
				case vdColor.MaterialType.Default:
					AlphaBlending=255;
					Ambient=0.2;
					Diffuse=0.6;
					Specular=0.75;
					Roughness=0.05;
					Reflection=0.0;
					Refraction=1;
					Metallic=0.0;
					break;
				case vdColor.MaterialType.Plastic:
					AlphaBlending=255;
					Ambient=0.2;
					Diffuse=1.0;
					Specular=0.75;
					Roughness=0.05;
					Reflection=0.0;
					Refraction=1;
					Metallic=0.0;
					break;
				case vdColor.MaterialType.Metal:
					AlphaBlending=255;
					Ambient=0.1;
					Diffuse=0.1;
					Specular=0.1;
					Roughness=0.01;
					Reflection=0.75;
					Refraction=1;
					Metallic=1;
					break;
				case vdColor.MaterialType.Glass:
					AlphaBlending=25;
					Ambient=0.1;
					Diffuse=0.1;
					Specular=0.1;
					Roughness=0.01;
					Reflection=0.75;
					Refraction=1.5;
					Metallic=0.75;
					break;
				case vdColor.MaterialType.Water:
					AlphaBlending=25;
					Ambient=0.1;
					Diffuse=0.1;
					Specular=0.1;
					Roughness=0.01;
					Reflection=0.75;
					Refraction=1.33;
					Metallic=0.5;
					break;
				case vdColor.MaterialType.Diamond:
					AlphaBlending=25;
					Ambient=0.1;
					Diffuse=0.1;
					Specular=0.1;
					Roughness=0.01;
					Reflection=0.75;
					Refraction=2.4;
					Metallic=1.0;
					break;
				case vdColor.MaterialType.Mirror:
					AlphaBlending=255;
					Ambient=0.1;
					Diffuse=0.1;
					Specular=0.1;
					Roughness=0.01;
					Reflection=1.0;
					Refraction=1.0;
					Metallic=0.0;
					break;
			}
		}
		vdColor.MaterialType GetMaterialType( )
		{
			bool BAmbient = Ambient==1;
			bool BAlpha =  AlphaBlending<255;
			bool BSpecular =  Specular > 0.0;
			bool BReflect = Reflection > 0.0;
			bool BRefractred =  Refraction > 1;
			bool BWater =  Refraction > 1 && Refraction<=1.33;
			bool BGlass = Refraction > 1.33 && Refraction<=1.5;
			bool BDiamond =  Refraction >= 1.5;
			// The groups are tested in this order and the first match wins. For example, the Glass
			// preset (alpha 25, refraction 1.5) is caught by the glass range before the diamond
			// test, the Metal preset falls into the reflection group and returns Metal because
			// Metallic is 1, and the Mirror preset lands in the same group with Metallic 0.
			if (BAlpha && BRefractred)
			{
				if  (BWater) return vdColor.MaterialType.Water;
				if  (BGlass) return vdColor.MaterialType.Glass;
				if  (BDiamond) return vdColor.MaterialType.Diamond;
			}
			else if  (BReflect)
			{
				if (Metallic>0.0) return vdColor.MaterialType.Metal;
				return vdColor.MaterialType.Mirror;
			}
			else if(BAmbient)
			{
				if (BSpecular) return vdColor.MaterialType.Plastic;
				return vdColor.MaterialType.Matte;
			}
			else if (BSpecular)
				return vdColor.MaterialType.Plastic;
			if (Ambient==0.2 && Diffuse==0.6 && Specular==0.75 && Roughness==0.05 && Metallic==0.0
				&& Reflection==0.0 && Refraction==1.0 && Transmit==1.0 && AlphaBlending==255) return vdColor.MaterialType.Default;
			return vdColor.MaterialType.Custom;
		}
		/// <summary>
		/// Gets/Sets predefined material types.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("PredefinedType")]
		[GlobalizedDescription("Get/Set predefined material types.")]
		public vdColor.MaterialType PredefinedType
		{
			get
			{
				return GetMaterialType();
			}
			set
			{
				SetMaterialType(value);
			}
		}
		/// <summary>
		/// Gets/Sets the amount of non-filtered light that is transmitted through a surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Transmit")]
		[GlobalizedDescription("Get/Set the amount of non-filtered light that is transmitted through a surface.")]
		[ScriptSerialize(1.0)]
		public double Transmit//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Transmit;
				return mExtra.Transmit;
			}
			set
			{
				if (!RaiseOnBeforeModify("Transmit",value))
					return;
				AddHistory("Transmit",value);
				mExtra.Transmit=value;
				RaiseOnAfterModify("Transmit");
			}
		}
		/// <summary>
		/// Gets/Sets the light that is scattered around the scene that does not come directly from a light source on a surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Ambient")]
		[GlobalizedDescription("Get/Set the light that is scattered around the scene that does not come directly from a light source on a surface.")]
		[ScriptSerialize(0.2)]
		public double Ambient//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Ambient;
				return mExtra.Ambient;
			}
			set
			{
				if (!RaiseOnBeforeModify("Ambient",value))
					return;
				AddHistory("Ambient",value);
				mExtra.Ambient=value;
				RaiseOnAfterModify("Ambient");
			}		
		}
		/// <summary>
		/// Gets/Sets the amount of the light that is seen comes directly from a light source on a surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Diffuse")]
		[GlobalizedDescription("Get/Set the amount of the light that is seen comes directly from a light source on a surface.")]
		[ScriptSerialize(0.6)]
		public double Diffuse//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Diffuse;
				return mExtra.Diffuse;
			}
			set
			{
				if (!RaiseOnBeforeModify("Diffuse",value))
					return;
				AddHistory("Diffuse",value);
				mExtra.Diffuse=value;
				RaiseOnAfterModify("Diffuse");
			}
		}
		/// <summary>
		/// Specifies the saturation to the light source's color around the brightest area (center) of the highlight.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Specular")]
		[GlobalizedDescription("Specifies the saturation to the light source's color around the brightest area (center) of the highlight.")]
		[ScriptSerialize(0.75)]
		public double Specular//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Specular;
				return mExtra.Specular;
			}
			set
			{
				if (!RaiseOnBeforeModify("Specular",value))
					return;
				AddHistory("Specular",value);
				mExtra.Specular=value;
				RaiseOnAfterModify("Specular");
			}
		}
		/// <summary>
		/// Specifies the amount of a spot light highlighting on a surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Roughness")]
		[GlobalizedDescription("Specifies the amount of a spot light highlighting on a surface.")]
		[ScriptSerialize(0.05)]
		public double Roughness//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Roughness;
				return mExtra.Roughness;
			}
			set
			{
				if (!RaiseOnBeforeModify("Roughness",value))
					return;
				AddHistory("Roughness",value);
				mExtra.Roughness=value;
				RaiseOnAfterModify("Roughness");
			}
		}
		/// <summary>
		/// Specifies the amount of mirrored finish for a surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Reflection")]
		[GlobalizedDescription("Specifies the amount of mirrored finish for a surface.")]
		[ScriptSerialize(0.0)]
		public double Reflection//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Reflection;
				return mExtra.Reflection;
			}
			set
			{
				if (!RaiseOnBeforeModify("Reflection",value))
					return;
				AddHistory("Reflection",value);
				mExtra.Reflection=value;
				RaiseOnAfterModify("Reflection");
			}
		}
		/// <summary>
		/// Specifies the blending of the ray of light passing throw a transparency surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Refraction")]
		[GlobalizedDescription("Specifies the blending of the ray of light passing throw a transparency surface.")]
		[ScriptSerialize(1.0)]
		public double Refraction//1-1.5
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Refraction;
				return mExtra.Refraction;
			}
			set
			{
				if (!RaiseOnBeforeModify("Refraction",value))
					return;
				AddHistory("Refraction",value);
				mExtra.Refraction=value;
				RaiseOnAfterModify("Refraction");
			}
		}
		/// <summary>
		/// Specifies the amount of metallic finish for a surface.
		/// </summary>
		[GlobalizedCategory("Material")]
		[GlobalizedDisplayName("Metallic")]
		[GlobalizedDescription("Specifies the amount of metallic finish for a surface.")]
		[ScriptSerialize(0.0)]
		public double Metallic//0-1
		{
			get
			{
				if (IsByPaletteIndex) 
					return Palette[ColorIndex].Metallic;
				return mExtra.Metallic;
			}
			set
			{
				if (!RaiseOnBeforeModify("Metallic",value))
					return;
				AddHistory("Metallic",value);
				mExtra.Metallic=value;
				RaiseOnAfterModify("Metallic");
			}
		}
		#endregion

		#region caster from a string
		/// <summary>
		/// Fills in the vdColor object from a string value.
		/// </summary>
		/// <param name="color">
		/// "ByLayer","ByBlock","Background","Forground" or "(R,G,B)" or an index value in the vdDocument's color palette.
		/// </param>
		public void FromString(string color)
		{
			// A null string leaves the color unchanged. The keywords compare case-insensitively,
			// and both "forground" and "foreground" are accepted because ToString writes the first
			// one for the serializer.
			if (color==null) return;
			if (string.Compare(color,"bylayer",StringComparison.InvariantCultureIgnoreCase)==0)
			{
				ByLayer=true;
				return;
			}
			if (string.Compare(color,"byblock",StringComparison.InvariantCultureIgnoreCase)==0)
			{
				ByBlock=true;
				return;
			}
			if (string.Compare(color,"background",StringComparison.InvariantCultureIgnoreCase)==0)
			{
				IsBackGround=true;				
				return;
			}
			if (string.Compare(color,"forground",StringComparison.InvariantCultureIgnoreCase)==0)
			{
				IsForGround=true;				
				return;
			}
			if (string.Compare(color,"foreground",StringComparison.InvariantCultureIgnoreCase)==0)
			{
				IsForGround=true;				
				return;
			}
			if (color.IndexOf(',')!=-1)
			{
				// Only the parentheses are trimmed. byte.Parse accepts surrounding spaces but
				// throws for values outside 0-255, so "(10, 20, 300)" fails.
				color=color.Trim(new char[]{'(',')'});
				string[] strvalues=color.Split(new char[]{','});
				if (strvalues.Length==3)
				{
					FromRGB(byte.Parse(strvalues[0]),byte.Parse(strvalues[1]),byte.Parse(strvalues[2]));
				}
				else throw new System.Exception("Cannot convert from \n"+color+"\n to vdColor object");
				return;
			}		
			// Anything else must parse as a short palette index; a parse failure is rethrown as
			// InvalidPropertyValueException.
			try
			{
				this.ColorIndex=short.Parse(color);
			}
			catch
			{
				throw new InvalidPropertyValueException("Conversion string to vdColor");
			}
			return;
		}
		#endregion

		public void CopyToPenStyle(MiviTro.Render.vdGdiPenStyle pen)
		{
			bool isPaletteColor=this.IsPaletteColor;
			vdPalette palette=this.Palette;
			// Palette entries never take this path, so an entry always writes its own values to
			// the pen.
			if (!isPaletteColor && palette!=null && (this.mType==ColorType.ByColorIndex || this.mType==ColorType.Foreground))
			{
				// An index color, or Foreground (entry 6), hands over the palette entry's pen
				// settings. Only a non-opaque alpha of its own replaces the entry's alpha.
				short val=this.mType==ColorType.Foreground ? (short)6: this.mIndex;
				if (val>=0 && val<palette.Count)
				{
					palette[val].CopyToPenStyle (pen);
					pen.IndexId=val;
					if (AlphaBlending!=255)
						pen.AlphaBlending=AlphaBlending;
					return;
				}
			}
			// -1 marks a direct color on the pen and -2 marks the background color.
			pen.IndexId=-1;
			pen.Extra=mExtra;
			pen.color=AsSystemColor();
			if (this.mType==ColorType.Background) pen.IndexId=-2;
			if (mMaterialImage!=null)
				pen.MaterialBind=mMaterialImage.Image;
			else 
				pen.MaterialBind=null;
			pen.MaterialMatrix=mMaterialMatrix;
		}
		public bool IsTableObjectDependOn( vdPrimary table)
		{
			if (table is MiviTro.Professional.vdPrimaries.vdImageDef)
			{
				if (MaterialImage==table)
					return true;
			}
			return false;
		}
		internal override bool SetDocument(vdDocument document,bool isDocumentUnregister)
		{
			if (!base.SetDocument (document,isDocumentUnregister)) return false;
			// An image from another document is replaced by a copy inserted into this document's
			// images. The replacement goes through the MaterialImage setter.
			if (MaterialImage!=null && MaterialImage.Document!=Document)
				MaterialImage=Document.Images.InsertCopyOf(MaterialImage);
			return true;
		}
		public override void GetTableDependecies(vdTableDependeciesArgs args)
		{
			base.GetTableDependecies (args);
			if (args.IsObjectFound) return;
			args.AddItem(MaterialImage);
			if (MaterialImage!=null)
				MaterialImage.GetTableDependecies(args);
		}
		/// <summary>
		/// Set's the material image scale.
		/// </summary>
		/// <param name="scale"></param>
		public void SetMaterialScale(double scale)
		{
			// Scale is applied along X, and Y is corrected by the image aspect ratio. For example,
			// scale 2 on a 200x100 image gives ratio 0.5 and matrix scales (0.5, 1, 1), and
			// GetMaterialScale then returns 1/0.5 = 2.
			if (MaterialImage==null) return;
			double ratio=((double)MaterialImage.Height)/((double)MaterialImage.Width);
			double a=scale;//scale
			double b=scale*ratio;
			// The matrix returned by the getter is modified in place without history. While the
			// color follows a palette index, it is the palette entry's matrix that changes.
			MaterialMatrix.IdentityMatrix();
			MaterialMatrix.ScaleMatrix(1.0/a,1.0/b,1.0);
		}
		/// <summary>
		/// Get the material Image Scale.
		/// </summary>
		public double GetMaterialScale()
		{
			if (MaterialImage==null) return 1.0;
			return 1.0/MaterialMatrix.Properties.Scales.x;
		}
		#region ICloneable Members
		/// <summary>
		/// Creates a new vdColor object that is a copy of the current instance.
		/// </summary>
		/// <returns></returns>
		public object Clone()
		{
			vdColor newVal=new vdColor();
            newVal.CopyFrom(this);
			return newVal;
		}

		#endregion

		#region object overrides

		/// <summary>
		/// Returns the hash code of this vdColor object.
		/// </summary>
		/// <returns>Returns this vdColor's hash value.</returns>
		public override int GetHashCode() {
			return base.GetHashCode ();
		}
		private string ToString(Serializer serializer)
		{
			// With a serializer the names are fixed ("Forground" included) so FromString can read
			// them back; without one they come from the globalized dictionary. Because IsForGround
			// also matches index 6, a ByColorIndex color at index 6 is written as Forground.
			if (ByBlock) return serializer==null?MiviTro.Serialize.GlobalizedDictionary.Dictionary["ByBlock"]:"ByBlock";
			if (ByLayer) return serializer==null?MiviTro.Serialize.GlobalizedDictionary.Dictionary["ByLayer"]:"ByLayer";
			if (IsBackGround) return serializer==null?MiviTro.Serialize.GlobalizedDictionary.Dictionary["Background"]:"Background";
			if (IsForGround) return serializer==null?MiviTro.Serialize.GlobalizedDictionary.Dictionary["Foreground"]:"Forground";
			if (ByColorIndex) return ColorIndex.ToString();
			return string.Format("({0},{1},{2})",Red.ToString(),Green.ToString(),Blue.ToString());
		}
		/// <summary>
		/// Returns a string representation of the vdColor object instance.
		/// </summary>
		/// <returns>
		/// String representation of the vdColor object.
		/// <para>(R,G,B) for true colors, the index for palette colors, ByLayer, ByBlock, Background, Foreground. </para>
		/// </returns>
		public override string ToString()
		{
			return ToString(null);
		}
		/// <summary>
		/// Returns a value indicating whether this vdColor object is equal to a specified vdColor object.
		/// </summary>
		/// <remarks>
		/// Two vdColor's are equal if they have the same color in the same Layer.
		/// </remarks>
		/// <param name="val">A vdColor object.</param>
		/// <returns>
		/// true if the values of the two vdColor's objects are equal; otherwise, false.
		/// </returns>
		public override bool Equals(object obj)
		{
			if (obj == null) return false;
			if (obj is string)
			{
				// The literal "Empty" compares against the default Foreground instance; any other
				// string compares against this color's display text.
				if (obj.Equals("Empty"))
					return Equals (Empty);
				return this.ToString().Equals (obj);
			}
			vdColor val=obj as vdColor;
			return Equals(val);
		}
		/// <summary>
		/// Returns a value indicating whether this vdColor object is equal to a specified vdColor object.
		/// </summary>
		/// <remarks>
		/// Two vdColor's are equal if they have the same color in the same Layer.
		/// </remarks>
		/// <param name="val">A vdColor object.</param>
		/// <returns>
		/// true if the values of the two vdColor's objects are equal; otherwise, false.
		/// </returns>
		public bool Equals(vdColor p)
		{
			if (p == null) return false;
			// Two colors are equal only if their text forms, material matrix, material image and
			// material extra all match.
			return ToString().Equals(p.ToString()) && mMaterialMatrix==p.mMaterialMatrix && MaterialImage==p.MaterialImage && mExtra.Equals (p.mExtra);
		}
        /// <summary>
        /// Returns a value indicating whether this vdColor object has the same RBGA color as the System.Drawing.Color.
        /// </summary>
        /// /// <param name="p">A System.Drawing.Color object that the vdColor's RGBA values to be compared.</param>
        /// <returns>
        /// true if the values of the two objects color are equal; otherwise, false.
        /// </returns>
        public bool Equals(System.Drawing.Color p)
        {
            // AlphaBlending is compared with Color.A, so an otherwise equal color with a different
            // alpha does not match.
            return (Red == p.R && Green == p.G && Blue == p.B && AlphaBlending == p.A);
        }
		/// <summary>
		/// Returns a value indicating whether this two vdColor objects are the same.
		/// </summary>
		/// <remarks>
		/// Two vdColor's are equal if they have the same color in the same Layer.
		/// </remarks>
		/// <param name="val">A vdColor object.</param>
		/// <returns>
		/// true if the values of the two vdColor's objects are equal; otherwise, false.
		/// </returns>
		public static bool operator ==(vdColor a, vdColor b)
		{
			if (System.Object.ReferenceEquals(a,b))
				return true;
			if (((object)a == null) || ((object)b == null))
				return false;
			return a.Equals(b);
		}
		/// <summary>
		/// Returns a value whether this two vdColor objects are different
		/// </summary>
		/// <remarks>
		/// Two vdColor's are Inequal if they have differen color in the same Layer.
		/// </remarks>
		/// <param name="obj1">A vdColor object</param>
		/// <param name="obj2">Another vdColor object</param>
		/// <returns>
		/// true if the two vdColor's objects are Ineqaul; false if the two vdColor's objects are equal.
		/// </returns>
		public static bool operator !=(vdColor obj1,vdColor obj2)
		{
			return !(obj1==obj2);
		}
		#endregion
		#region low level cast functions
		internal short GetNearestPaletteIndex()
		{
            if (Palette == null) return 0;
			short index;
			double distance=0.0;
			// Starts from entry 6 at the distance to the palette's Forground. An entry replaces
			// the current best only when it is strictly closer, so on ties the lower index or 6
			// wins.
			index=6;
			double newDistance;
			short nearestIndex;
            System.Drawing.Color col = AsSystemColor();
			distance =vdRender.ColorDistance(Palette.Forground,col);
			newDistance=0.0;
			nearestIndex=index;
			for (index=0;index<Palette.Count;index++)
			{
				newDistance=vdRender.ColorDistance(Palette[index].AsSystemColor(),col);
				if (newDistance<distance)
				{
					nearestIndex=index;
					distance=newDistance;
				}
			}			
			return nearestIndex;
		}
		#endregion
        #region From To
        public void CopyFrom(vdColor obj)
        {
            if (obj == null) return;
            // The document is adopted first so the Palette getter below can resolve through it.
            if (Document == null)
                SetUnRegisterDocument(obj.Document);
            if (Palette == null)
                Palette=obj.Palette;
            MaterialImage=obj.MaterialImage;
            MaterialMatrix=obj.MaterialMatrix;
            mType = obj.mType;
            mIndex=obj.mIndex;
            mExtra=obj.mExtra;
            // A palette entry may only be ByColor or Foreground, so it takes the source's resolved
            // RGB as a ByColor value. The type is written directly to skip the ColorFlag setter
            // check.
            if (IsPaletteColor)
            {//if this is a vdColor from a vdPalette
                mExtra.Fromrgb((int)obj.TrueColor);
                mType=ColorType.ByColor;
            }
            
        }
		/// <summary>
		/// Copy an int Gdi+ compatible value
		/// </summary>
		public static Color FromRGB(int rgb)
		{
			return vdGdiPenStyle.FromArgb ((byte)rgb,(byte)(((short)rgb) >> 8),(byte)(rgb>> 16));
		}
		/// <summary>
		/// Convert a System.Drawing.Color to an uint
		/// </summary>
		public static uint RGBFromSystem(Color color)
		{//baseBlue + green[2] + red[2] = BGR => (FF8C2E)
            // Red goes in the low byte. For example, R=0x2E, G=0x8C, B=0xFF gives 0xFF8C2E.
            return color.R | ((uint)color.G << 8) | ((uint)color.B << 16);
		}
		/// <summary>
		/// Returns a value indicating if the material is valid
		/// </summary>
		public bool IsMaterialValid()
		{
			return MaterialImage!=null && MaterialImage.Image!=null && MaterialImage.Image.IsValid();
		}
		/// <summary>
		/// Gets the actual color from the color object at this time (may change after 
		/// the colorIndex value changes because this is from palette color object)
		/// If the color is System.Drawind.Color.White, and TrueColor!=RGB(255,255,255) means that the Color
		/// is taken by the palette.
		/// </summary>
		/// <returns></returns>
		public System.Drawing.Color AsSystemColor(  )
		{
			vdPalette palette=Palette;
			// A ByColor value returns its own RGB even for a palette entry. Every other type needs
			// a palette and falls back to white without one.
			if (ColorFlag== ColorType.ByColor) 
				return mExtra.Color;
			if (IsPaletteColor || palette==null)
				return System.Drawing.Color.White;
            if (ByBlock || ByLayer)
				return palette.Forground;
			if (ColorFlag==ColorType.Background)
				return palette.Background;
			if (ColorFlag==ColorType.Foreground)
				return palette[(short)6].AsSystemColor();
			// Both bounds are checked; an index outside the palette resolves to white.
			if (ColorFlag==ColorType.ByColorIndex && this.mIndex<palette.Count && mIndex>-1)
				return 	palette[mIndex].AsSystemColor	();
			return Color.White;
		}
		/// <summary>
		/// Assigns the values of RGB, in the color object.
		/// </summary>
		/// <param name="red"></param>
		/// <param name="green"></param>
		/// <param name="blue"></param>
		public void FromRGB(byte red,byte green,byte blue)
		{
			this.TrueColor=(uint)vdGdiPenStyleMaterialExtra.RGBToInt(red,green,blue);
		}
		/// <summary>
		/// Casts a system color into vdColor object
		/// </summary>
		/// <param name="syscol"></param>
		/// <returns></returns>
		public void FromSystemColor(System.Drawing.Color syscol)
		{
            this.FromRGB(syscol.R, syscol.G, syscol.B);
		}
		/// <summary>
		/// Have a digital value that represents a color
		/// </summary>
		/// <returns></returns>
		public int ToInt32()
		{
			uint ret=0;
			ret &= ~(uint)0xff000000;
			// The top byte tags the type; the low 24 bits carry the value.
			ret|= ((((uint)mType)<<24)) & 0xFF000000;
			// Background keeps its raw type byte 0xC4 with a low part of 0, and Foreground becomes
			// 0xC5000007.
			if (ColorFlag== ColorType.Background) ret = (ret & (uint)0xff000000)|0;
			else if (ColorFlag== ColorType.Foreground) ret = (ret & (uint)0xff000000)|7;
			else if (ColorFlag== ColorType.ByBlock) 
			{
				ret&= ~(uint)0xffffff;
				ret |= (uint)0xc3000000;
				// ByBlock, ByLayer and index colors all share tag 0xC3 and differ by the low word:
				// 0x100 for ByBlock, 0 for ByLayer and mIndex+1 for an index. For example, index 4
				// packs as 0xC3000005.
				ret = (ret & (uint)0xff000000)|0x100;
			}
			else if (ColorFlag== ColorType.ByLayer) 
			{
				ret&= ~(uint)0xffffff;
				ret |= (uint)0xc3000000;
				ret = (ret & (uint)0xff000000)|0x0000;
			}
			else if (ColorFlag== ColorType.ByColorIndex)
			{
				ret&= ~(uint)0xffffff;
				ret |= (uint)0xc3000000;
				ret = (ret & (uint)0xff000000)|(((uint)(mIndex+1))&0xFFFF);
			}else
			{
				ret&= ~(uint)0xffffff;
				// Tag 0xC2 carries red in bits 16-23, which is the reverse of RGBFromSystem. For
				// example, RGB (10,20,30) packs as 0xC20A141E.
				ret |= (uint)0xc2000000;
				ret&=~(uint)0x00FF0000;
				ret |=(((uint)Red)<<16)&0xFF0000;
				ret&=~(uint)0x0000FF00;
				ret |=(((uint)Green)<<8)&0x0000FF00;
				ret&=~(uint)0x000000FF;
				ret |=((uint)Blue)&0x000000FF;
			}
			return (int)ret;
		}
		/// <summary>
		/// Assigns specific values in the integer
		/// </summary>
		/// <param name="rgbm"></param>
		public void FromInt32(int rgbm)
		{
			// Fields are written directly, with no history or events.
			int id=(rgbm>>24)&0xFF;
			if (id==0xc3)
			{
				mType=ColorType.ByColorIndex;	
				// Reverses the +1 from ToInt32: a low word of 0 means ByLayer, 256 means ByBlock,
				// and anything else is decremented into a palette index.
				mIndex=(short)(rgbm & 0xFFFF);
				if (mIndex==0)
				{
					mType=ColorType.ByLayer;
				}
				else if (mIndex==256)
				{
					mType=ColorType.ByBlock;
				}
				else mIndex--;
				return;
			}
			// The bare tags 0xC0 and 0xC1 are accepted for ByLayer and ByBlock too. Any tag not
			// handled here results in Foreground.
			if (id==0xc0)
			{
				mType=ColorType.ByLayer;
				return;
			}
			else if (id==0xc1)
			{
				mType=ColorType.ByBlock;
				return;
			}
			else if (id==0xc2)
			{
				mType=ColorType.ByColor;
				mExtra.Red=(byte)((rgbm >>16)&0xFF);
				mExtra.Green=(byte)((rgbm >>8)&0xFF);
				mExtra.Blue=(byte)(rgbm &0xFF);
				return;
			}
			else if (id==0xc4)
			{
				mType=ColorType.Background;
				return;
			}
			else if (id==0xc5)
			{
				mType=ColorType.Foreground;
				return;
			}
			mType=ColorType.Foreground;
		}
		#endregion
        #region Compatibility with old color index
        /// <summary>
        /// Gets/Sets the Color index using the autocad style 1-255 (32000),0=BY_LAYER, and 256=BY_BLOCK, 7=forground, -1=background
        /// (inverted to layer color)
        /// </summary>
        [Browsable(false)]
        public short OldColorIndex
        {
            get
            {
                if (this.ByLayer)
                    return 0;
                if (this.ByBlock)
                    return 256;
                if (this.IsForGround)
                    return 7;
                if (this.IsBackGround)
                    return 0;
                short index = this.ColorIndex;
                return (short)(index + 1);
            }
            set
            {
                // Negative values are treated as positive and clamped to 256. short.MinValue has
                // no positive short, so Math.Abs throws OverflowException for it.
                short val= Math.Abs(value);
                if (val>256) val=256;
                if (val == 0)
                {
                    this.ByLayer = true;
                    return;
                }
                else if (val == 256)
                {
                    this.ByBlock = true;
                    return;
                }
                // Shifts the 1-based value to the 0-based palette index. For example, 7 becomes
                // index 6, which reads back as foreground.
                this.ColorIndex = (short)(val - 1);
            }
        }
        #endregion
        #region IUpdate
        /// <summary>
        /// Updates the current object.
        /// </summary>
        public void Update()
        {
            if (Owner!=null && Owner is IUpdate)
                ((IUpdate)Owner).Update();
        }
        /// <summary>
        /// Invalidates the current object.
        /// </summary>
        public void Invalidate()
        {
            if (Owner != null && Owner is IInvalidate)
                ((IInvalidate)Owner).Invalidate();
        }
        #endregion
        #region IVDSerialize
        /// <summary>
        /// Serializes the contents of this object using the specified MiviTro.Serialize.Serializer object.
        /// </summary>
        /// <param name="serializer">A MiviTro.Serialize.Serializer that performs the actual serialization.</param>
        public override void Serialize (Serializer serializer)
		{
			// Values equal to their defaults (alpha 255, Transmit 1, Ambient 0.2, Diffuse 0.6,
			// Specular 0.75, Roughness 0.05, Reflection 0, Refraction 1, Metallic 0) are left out;
			// DeSerialize leaves a missing field at its default.
			if (AlphaBlending!=255)
                serializer.Serialize(AlphaBlending, "AlphaBlending");
            serializer.Serialize(mMaterialMatrix, "MaterialMatrix");
            serializer.Serialize(mMaterialImage, "MaterialImage");
            // Read back through FromString, so the "Value" text must keep the invariant names
            // produced with a serializer.
            serializer.Serialize(ToString(serializer), "Value");
			//new colors
			if (Transmit!=1.0) 
				serializer.Serialize(Transmit,"Transmit");
			if (Ambient!=0.2) 
				serializer.Serialize(Ambient,"Ambient");
			if (Diffuse!=0.6) 
				serializer.Serialize(Diffuse,"Diffuse");
			if (Specular!=0.75) 
				serializer.Serialize(Specular,"Specular");
			if (Roughness!=0.05) 
				serializer.Serialize(Roughness,"Roughness");
			if (Reflection!=0.0) 
				serializer.Serialize(Reflection,"Reflection");
			if (Refraction!=1.0) 
				serializer.Serialize(Refraction,"Refraction");
			if (Metallic!=0.0) 
				serializer.Serialize(Metallic,"Metallic");
		}
        /// <summary>
        /// Deserializes the contents of this object using the specified MiviTro.Serialize.DeSerializer object.
        /// </summary>
		public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer,fieldname,value)) return true;
			if (fieldname=="AlphaBlending")
				AlphaBlending=(byte)value;
			else if (fieldname=="MaterialMatrix")
				this.mMaterialMatrix=(MiviTro.Geometry.Matrix)value;
			else if (fieldname=="MaterialImage")
				this.mMaterialImage=(MiviTro.Professional.vdPrimaries.vdImageDef)value;
			else if (fieldname=="Value")
				FromString((string)value);
			else if (fieldname=="Transmit")
			{
                // A byte is taken as a fraction of 255; for example, 51 becomes 0.2. A value of
                // any other type is ignored. Refraction accepts only a double.
                if (value is byte)
                    Transmit = ((byte)value) / 255.0;
                else if (value is double)
                    Transmit = ((double)value);
			}else if (fieldname=="Ambient")
			{
                if (value is byte)
                    Ambient = ((byte)value) / 255.0;
                else if (value is double)
                    Ambient = ((double)value);
			}else if (fieldname=="Diffuse")
			{
                if (value is byte)
                    Diffuse = ((byte)value) / 255.0;
                else if (value is double)
                    Diffuse = ((double)value);
			}else if (fieldname=="Specular")
			{
                if (value is byte)
                    Specular = ((byte)value) / 255.0;
                else if (value is double)
                    Specular = ((double)value);
			}else if (fieldname=="Roughness")
			{
                if (value is byte)
                    Roughness = ((byte)value) / 255.0;
                else if (value is double)
                    Roughness = ((double)value);
			}else if (fieldname=="Reflection")
			{
                if (value is byte)
                    Reflection = ((byte)value) / 255.0;
                else if (value is double)
                    Reflection = ((double)value);
			}
			else if (fieldname=="Refraction")
				Refraction = ((double)value) ;
			else if (fieldname=="Metallic")
			{
                if (value is byte)
                    Metallic = ((byte)value) / 255.0;
                else if (value is double)
                    Metallic = ((double)value);
			}else
				return false;
			return true;
		}
		#endregion
    }
}
