/*
 * Holds a surface description for a ray-tracer scene export: color, transparency, finish
 * coefficients and an optional image texture, and writes them as pigment, finish or texture text.
 * Every constructor passes its values through GetTypeAndSetMembers, which stores them and infers a
 * MaterialType from them. SetTypeAndMembers works the other way, overwriting the values with a
 * preset for a chosen type. Write uses a uv-mapped image texture when a filename is set, and a
 * plain pigment and finish otherwise. Numbers are formatted with "G" and the component's Culture.
 */
using System;
using System.Drawing;
using System.IO;

namespace vdRay
{
	internal class Material
	{
		/// <summary>
		/// Display names looked up by the numeric MaterialType value in TypeName, so their order
		/// has to follow the enum's values for the right name to come back.
		/// </summary>
		private static string[] m_types = { "Matte", "Lambert", "Plastic", "Metal", "Glass", "Water", "Diamond", "Mirror" };

		private MaterialType m_type = MaterialType.Matte;
		private double[] m_color = new double[3];
		/// <summary>
		/// Written out as 1 - transparency, so 1 is the opaque setting and writes 0. Constructors
		/// without a transparency argument set it to 1.
		/// </summary>
		private double m_transparency = 0;
		private double m_transmit = 0.0;
		private double m_ambient = 0;
		private double m_diffuse = 0;
		private double m_specular = 0;
		private double m_roughness = 0;
		private double m_reflection = 0;
		/// <summary>
		/// Written as the finish's ior value and compared against 1, 1.33 and 1.5 to choose Water,
		/// Glass or Diamond.
		/// </summary>
		private double m_refraction = 0;
		/// <summary>
		/// Set only by the full constructor or this setter. Write decides by whether ImageFilename
		/// is empty, not by this flag.
		/// </summary>
		private bool m_isTextured = false;
		private double m_Metallic = 0;		
		private bool m_isImageRepeated = true;
		private string m_imageFilename = "";
		public MaterialType Type
		{
			get
			{
				return m_type;
			}
		}
		public string TypeName
		{
			get { return m_types[(int)m_type]; }
		}
		public double Red
		{
			get { return m_color[0]; }
			set { m_color[0] = value; }
		}
		public double Green
		{
			get { return m_color[1]; }
			set { m_color[1] = value; }
		}
		public double Blue
		{
			get { return m_color[2]; }
			set { m_color[2] = value; }
		}
		public double Transparency
		{
			get { return m_transparency; }
			set { m_transparency = value; }
		}
		public double Transmit
		{
			get { return m_transmit; }
			set { m_transmit = value; }
		}
		public double Ambient
		{
			get { return m_ambient; }
			set { m_ambient = value; }
		}
		public double Diffuse
		{
			get { return m_diffuse; }
			set { m_diffuse = value; }
		}
		public double Specular
		{
			get { return m_specular; }
			set { m_specular = value; }
		}
		public double Roughness
		{
			get { return m_roughness; }
			set { m_roughness = value; }
		}
		public double Reflection
		{
			get { return m_reflection; }
			set { m_reflection = value; }
		}
		public bool IsTextured
		{
			get {return m_isTextured;}
			set {m_isTextured = value;}
		}
		public double Metallic
		{
			get {return m_Metallic;}
			set {m_Metallic = value; }
		}
		public bool IsImageRepeated
		{
			get { return m_isImageRepeated; }
			set 
			{				
				m_isImageRepeated = value;
			}
		}

		public string ImageFilename
		{
			get {return m_imageFilename;}
			set {m_imageFilename = value;}
		}

		/// <summary>
		/// These defaults classify as Matte: transparency 1 means not see-through, reflection is 0,
		/// ambient is 1 and specular is 0.
		/// </summary>
		public Material()
		{
			this.m_type = GetTypeAndSetMembers(Color.White, 1, 1, 1, 0, 0, 0, 0, 0, 1);
			this.m_imageFilename = "";
		}
		public Material(Color color)
		{
			this.m_type = GetTypeAndSetMembers(color, 1, 1, 1, 0, 0, 0, 0, 0, 1);
			this.m_imageFilename = "";
		}
		/// <summary>
		/// Example: ambient 0.2 and diffuse 1 match none of the other tests, so the type comes back
		/// as Lambert.
		/// </summary>
		public Material(Color color, double ambient, double diffuse)
		{
			this.m_type = GetTypeAndSetMembers(color, 1, 1, ambient, diffuse, 0, 0, 0, 0, 1);
			this.m_imageFilename = "";
		}
		public Material(Color color, double ambient, double diffuse,
			double specular, double roughness)
		{
			this.m_type = GetTypeAndSetMembers(color, 1, 1, ambient, diffuse, specular, roughness, 0, 0, 1);
			this.m_imageFilename = "";
		}
		public Material(Color color, double ambient, double diffuse,
			double specular, double roughness, double Metallic, double reflection)
		{
			this.m_type = GetTypeAndSetMembers(color, 1, 1, ambient, diffuse, specular, roughness, Metallic, reflection, 1);
			this.m_imageFilename = "";
		}
		public Material(Color color, double ambient, double diffuse,
			double specular, double roughness, double Metallic, double reflection, double refraction)
		{
			this.m_type = GetTypeAndSetMembers(color, 1, 1, ambient, diffuse, specular, roughness, Metallic, reflection, refraction);
			this.m_imageFilename = "";
		}
		/// <summary>
		/// A null filename is stored as empty so that Write's comparison against "" works.
		/// IsTextured is true only for a non-empty name.
		/// </summary>
		public Material(Color color, double transparency, double transmit, double ambient, double diffuse,
			double specular, double roughness, double Metallic, double reflection, double refraction, bool isImageRepeated, string imageFilename)
		{
			this.m_type = GetTypeAndSetMembers(color, transparency, transmit, ambient, diffuse, specular, roughness, Metallic, reflection, refraction);			
			this.m_isTextured = (imageFilename != null && imageFilename != "");
			this.m_isImageRepeated = isImageRepeated;
			this.m_imageFilename = imageFilename;
			if (this.m_imageFilename == null)
				this.m_imageFilename = "";
		}
		/// <summary>
		/// Writes the stored RGB values and 1 - transparency as the color vector. With transparency
		/// 0.1 the fourth value is 0.9.
		/// </summary>
		public string GetPigment()
		{
			return "pigment { color rgbft <" + m_color[0].ToString("G", vdRayComponent.Culture) + ", " +
				m_color[1].ToString("G", vdRayComponent.Culture) + ", " +
				m_color[2].ToString("G", vdRayComponent.Culture) + ", " + 
                (1 - m_transparency).ToString("G", vdRayComponent.Culture) +
				"> }\n";
		}

		/// <summary>
		/// Metallic appears twice, once as a finish keyword and once inside the reflection block,
		/// and refraction becomes the ior value.
		/// </summary>
		public string GetFinish()
		{
			return "finish { ambient " + this.m_ambient.ToString("G", vdRayComponent.Culture) +
				" diffuse " + this.m_diffuse.ToString("G", vdRayComponent.Culture) +
				" specular " + this.m_specular.ToString("G", vdRayComponent.Culture) +
				" roughness " + this.m_roughness.ToString("G", vdRayComponent.Culture) +
				" metallic " + this.m_Metallic.ToString("G", vdRayComponent.Culture) +
				" reflection { " + this.m_reflection.ToString("G", vdRayComponent.Culture) +
				" metallic " + this.m_Metallic.ToString("G", vdRayComponent.Culture) + " }" +
				" ior " + this.m_refraction.ToString("G", vdRayComponent.Culture) + " }\n";
		}

        /// <summary>
        /// Returns false and writes nothing for a null writer. A non-empty ImageFilename produces a
        /// uv-mapped tiff image_map texture with the finish nested inside it. Otherwise a separate
        /// pigment line and finish line are written, each indented four spaces.
        /// </summary>
        public bool Write(StreamWriter file)
        {
            if (file != null)
            {
                if (m_imageFilename != "")
                {
                    file.Write("    texture\n");
                    file.Write("    {\n");
                    file.Write("      uv_mapping pigment\n");
                    file.Write("      {\n");
                    file.Write("        image_map\n");
                    file.Write("        {\n");
                    file.Write("          tiff \"" + m_imageFilename + "\"\n");
                    // Without repetition the image is mapped once instead of tiling.
                    if (!IsImageRepeated)
                        file.Write("          once\n");
                    file.Write("          map_type 0\n");
                    file.Write("          interpolate 4\n");
                    // The image's filter amount reuses 1 - transparency, matching what GetPigment
                    // would write.
                    file.Write("          filter all " + (1 - m_transparency).ToString("G", vdRayComponent.Culture) + "\n");
                    file.Write("        }\n");
                    file.Write("      }\n");
                    file.Write("\n");
                    file.Write("      " + this.GetFinish());
                    file.Write("    }\n");
                }
                else
                {
                    file.Write("    " + GetPigment());
                    file.Write("    " + GetFinish());
                }
                return true;
            }
            return false;
        }
		
		/// <summary>
		/// Stores all values, then derives the type in priority order: transparent and refractive
		/// first, then reflective, then ambient exactly 1, then shiny, falling back to Lambert. The
		/// type is returned, not stored; callers assign it to m_type.
		/// </summary>
		public MaterialType GetTypeAndSetMembers(Color color, double transparency, double transmit, double ambient, double diffuse,
			double specular, double roughness, double Metallic, double reflection, double refraction)
		{
			this.m_color[0] = vdRayComponent.Double(color.R);
			this.m_color[1] = vdRayComponent.Double(color.G);
			this.m_color[2] = vdRayComponent.Double(color.B);
			this.m_transparency = transparency;
			this.m_transmit = transmit;
			this.m_ambient = ambient;
			this.m_diffuse = diffuse;
			this.m_specular = specular;
			this.m_roughness = roughness;
			this.m_reflection = reflection;
			this.m_refraction = refraction;
			this.m_Metallic = Metallic;

			// Transparency below 1 counts as see-through, because 1 is the opaque value.
			bool isMatte = (this.m_ambient == 1), isTransparent = (this.m_transparency < 1.0);
			bool isShiny = (this.m_specular > 0.0), isMirror = (this.m_reflection > 0.0);
			bool isRefractive = (this.m_refraction > 1.0);
			// The ranges meet at 1.33 and 1.5. Because isGlass is tested before isDiamond, a
			// refraction of exactly 1.5 returns Glass and 2.4 returns Diamond.
			bool isWater = (this.m_refraction > 1.0 && this.m_refraction <= 1.33);
			bool isGlass = (this.m_refraction > 1.33 && this.m_refraction <= 1.50);
			bool isDiamond = (this.m_refraction >= 1.5);
			// Example: transparency 0.1 with refraction 1.33 returns Water. The same refraction
			// with transparency 1 skips this branch and is judged by reflection, ambient and
			// specular instead.
			if (isTransparent && isRefractive)
			{
				if (isWater) return MaterialType.Water;
				if (isGlass) return MaterialType.Glass;
				if (isDiamond) return MaterialType.Diamond;
			}
			else
			{
				if (isMirror)
				{					
					// Any reflection above 0 wins over ambient and specular. Nonzero Metallic
					// makes it Metal, otherwise Mirror.
					if (Metallic != 0.0) return MaterialType.Metal;
					return MaterialType.Mirror;
				}
				if (isMatte)
				{
					if (isShiny) return MaterialType.Plastic;
					else return MaterialType.Matte;
				}
				// Ambient other than 1 with specular above 0 is still Plastic. For example,
				// ambient 0.2 with specular 0.75 returns Plastic, while specular 0 falls through
				// to Lambert.
				if (isShiny) return MaterialType.Plastic;
			}
			return MaterialType.Lambert;
		}
		/// <summary>
		/// Overwrites color and finish values with a preset and stores the given type directly,
		/// without deriving it again. Transmit and the texture and image settings stay as they
		/// were. Values of 8 or more change nothing.
		/// </summary>
		public void SetTypeAndMembers(MaterialType type)
		{
			if ((int)type < 8)
			{
				this.m_type = type;
				switch (type)
				{
					case MaterialType.Matte:
						this.m_color[0] = vdRayComponent.Double(Color.White.R);
						this.m_color[1] = vdRayComponent.Double(Color.White.G);
						this.m_color[2] = vdRayComponent.Double(Color.White.B);
						// The opaque presets keep transparency 1. Glass, Water and Diamond use
						// 0.10 instead.
						this.m_transparency = 1.0;
						this.m_ambient = 1;
						this.m_diffuse = 0;
						this.m_specular = 0;
						this.m_roughness = 0;
						this.m_reflection = 0;
						this.m_refraction = 1;
						this.m_Metallic = 0;
						break;
					case MaterialType.Lambert:
						this.m_color[0] = vdRayComponent.Double(Color.White.R);
						this.m_color[1] = vdRayComponent.Double(Color.White.G);
						this.m_color[2] = vdRayComponent.Double(Color.White.B);
						this.m_transparency = 1.0;
						this.m_ambient = 0.2;
						this.m_diffuse = 1;
						this.m_specular = 0;
						this.m_roughness = 0;
						this.m_reflection = 0;
						this.m_refraction = 1;
						this.m_Metallic = 0;
						break;
					case MaterialType.Plastic:
						this.m_color[0] = vdRayComponent.Double(Color.White.R);
						this.m_color[1] = vdRayComponent.Double(Color.White.G);
						this.m_color[2] = vdRayComponent.Double(Color.White.B);
						this.m_transparency = 1.0;
						this.m_ambient = 0.2;
						this.m_diffuse = 1;
						this.m_specular = 0.75;
						this.m_roughness = 0.001;
						this.m_reflection = 0;
						this.m_refraction = 1;
						this.m_Metallic = 0;
						break;
					case MaterialType.Metal:
						this.m_color[0] = vdRayComponent.Double(Color.White.R);
						this.m_color[1] = vdRayComponent.Double(Color.White.G);
						this.m_color[2] = vdRayComponent.Double(Color.White.B);
						this.m_transparency = 1.0;
						this.m_ambient = 0.1;
						this.m_diffuse = 0.1;
						this.m_specular = 0.1;
						this.m_roughness = 0.001;
						this.m_reflection = 0.75;
						this.m_refraction = 1;
						this.m_Metallic = 0;
						break;
					case MaterialType.Glass:
						this.m_color[0] = vdRayComponent.Double(Color.White.R);
						this.m_color[1] = vdRayComponent.Double(Color.White.G);
						this.m_color[2] = vdRayComponent.Double(Color.White.B);
						this.m_transparency = 0.10;
						this.m_ambient = 0.1;
						this.m_diffuse = 0.1;
						this.m_specular = 0.1;
						this.m_roughness = 0.001;
						this.m_reflection = 0.75;
						this.m_refraction = 1.5;
						this.m_Metallic = 1;
						break;
					case MaterialType.Water:
						// Water is the only preset with a blue tint; Mirror uses black, and every
						// other preset uses white.
						this.m_color[0] = vdRayComponent.Double(Color.Blue.R);
						this.m_color[1] = vdRayComponent.Double(Color.Blue.G);
						this.m_color[2] = vdRayComponent.Double(Color.Blue.B);
						this.m_transparency = 0.10;
						this.m_ambient = 0.1;
						this.m_diffuse = 0.1;
						this.m_specular = 0.1;
						this.m_roughness = 0.001;
						this.m_reflection = 0.75;
						this.m_refraction = 1.33;
						this.m_Metallic = 1;
						break;
					case MaterialType.Diamond:
						this.m_color[0] = vdRayComponent.Double(Color.White.R);
						this.m_color[1] = vdRayComponent.Double(Color.White.G);
						this.m_color[2] = vdRayComponent.Double(Color.White.B);
						this.m_transparency = 0.10;
						this.m_ambient = 0.1;
						this.m_diffuse = 0.1;
						this.m_specular = 0.1;
						this.m_roughness = 0.001;
						this.m_reflection = 0.75;
						this.m_refraction = 2.4;
						this.m_Metallic = 1;
						break;
					case MaterialType.Mirror:
						this.m_color[0] = vdRayComponent.Double(Color.Black.R);
						this.m_color[1] = vdRayComponent.Double(Color.Black.G);
						this.m_color[2] = vdRayComponent.Double(Color.Black.B);
						this.m_transparency = 1.0;
						this.m_ambient = 0.1;
						this.m_diffuse = 0.1;
						this.m_specular = 0.1;
						this.m_roughness = 0.001;
						this.m_reflection = 0.75;
						this.m_refraction = 1;
						this.m_Metallic = 1;
						break;
				}
			}
		}
	}
}
