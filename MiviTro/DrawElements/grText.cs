using MiviTro.Geometry;
using MiviTro.Render;

namespace MiviTro.DrawElements
{
	/// <summary>
	/// Represent a Text element.
	/// </summary>
	public sealed class grText : grElement
	{
		/// <summary>
		/// Represents the height of the text element.
		/// </summary>
		public double _height;

		/// <summary>
		/// Represent the insertion gPoint of the text element.
		/// </summary>
		public gPoint _inspoint = new gPoint();

		/// <summary>
		/// Represent the rotation of the text element.
		/// </summary>
		public double _rotation;

		/// <summary>
		/// Represents the text string of the text element.
		/// </summary>
		public string _textstring;

		private MiviTro.Render.grTextStyle _style;

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText"/> class.
		/// </summary>
		public grText()
		{
			_textstring = "";
			_height = 1.0;
			_rotation = 0.0;
		}

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText"/> class
		/// </summary>
		/// <param name="textstring">A string that represent the text of the element.</param>
		public grText(string textstring)
		{
			_textstring = textstring;
			_height = 1.0;
			_rotation = 0.0;
		}

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText"/> class.
		/// </summary>
		/// <param name="style">A grTextStyle instance represent the style of the text element.</param>
		/// <param name="textstring">A string that represent the text of the element.</param>
		public grText(MiviTro.Render.grTextStyle style, string textstring)
		{
			this._style= style;
			_textstring = textstring;
			_height = 1.0;
			_rotation = 0.0;
		}

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText"/> class.
		/// </summary>
		/// <param name="style">A grTextStyle instance represent the style of the text element.</param>
		/// <param name="textstring">A string that represent the text of the element.</param>
		/// <param name="height">A double that represents the text height of the element.</param>
		public grText(MiviTro.Render.grTextStyle style, string textstring, double height)
		{
			this._style= style;
			_textstring = textstring;
			_height = height;
			_rotation = 0.0;
		}

		/// <summary>
		/// Gets or sets the grTextStyle instance that it is used to generate the glyph of the text element.
		/// </summary>
		private MiviTro.Render.grTextStyle TextStyle
		{
			get
			{
				if(_style==null)
				{
					_style = new grTextStyle();
				}
				return _style;
			}
			set
			{
				this._style = value;
			}
		}

		/// <summary>
		/// Draws the text element into vdRender
		/// </summary>
		/// <param name="render">The vdRender where the element is drawn.</param>
		public override vdRender.DrawStatus Draw(vdRender render)
		{
			Matrix m = new Matrix();
			// The glyphs are scaled so that the style's ascent matches _height. Example: ascent
			// 0.8 and height 2 give a scale of 2.5.
			double dScale = _height * (1.0 / TextStyle.Ascent);
			// The order is scale, then rotate, then translate to the insertion point, so the text
			// turns about its own origin.
			m.ScaleMatrix(dScale, dScale, 1.0);
			m.RotateZMatrix(_rotation);
			m.TranslateMatrix(_inspoint.x, _inspoint.y, _inspoint.z);
			render.PushMatrix(m);
            // The render's matrix stack stays balanced because every PushMatrix here is matched by
            // a PopMatrix.
            render.DrawString(this, TextStyle, null,_textstring, null);
            render.PopMatrix();
			return render.StatusDraw;
		}

	}

	/// <summary>
	/// Represents a Vectorial Text element.
	/// </summary>
	public sealed class grText2d : grElement
	{

		/// <summary>
		/// Represents the height of the vectorial Text element.
		/// </summary>
		public double _height;

		/// <summary>
		/// Represent the insertion point of the vectorial text element.
		/// </summary>
		public gPoint _inspoint = new gPoint();

		/// <summary>
		/// Represent the rotation of the vectorial text element.
		/// </summary>
		public double _rotation;

		/// <summary>
		/// A shear angle applied after scaling, which slants the glyphs.
		/// </summary>
		public double _italicAngle;
		/// <summary>
		/// Represent the grFont instance that it is used to generate the glyph of the text element.
		/// </summary>
		public grFont _font;

		/// <summary>
		/// Represents the text string of the text element.
		/// </summary>
		public string _textstring;

        /// <summary>
        /// Gets the mbFillSolid. mbFillSolid is true for Vectorial texts with inner fill and text lines otherwise it is false.
        /// </summary>
        public bool mbFillSolid = true;

        /// <summary>
        /// Initializes a passthrough instance of <see cref="grText2d"/> class.
        /// </summary>
        public grText2d()
		{
			_textstring = "";
			_height = 1.0;
			_rotation = 0.0;
            _italicAngle = 0.0;

        }

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText2d"/> class
		/// </summary>
		/// <param name="textstring">A string that represent the text of the element.</param>
		public grText2d(string textstring)
		{
			_textstring = textstring;
            _height = 1.0;
            _rotation = 0.0;
            _italicAngle = 0.0; 
        }

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText2d"/> class.
		/// </summary>
		/// <param name="font">A grFont instance represent the style of the vectorial text element.</param>
		/// <param name="textstring">A string that represent the text of the element.</param>
		public grText2d(grFont font, string textstring)
		{
            this._font = font;
			_textstring = textstring;
            _height = 1.0;
            _rotation = 0.0;
            _italicAngle = 0.0; 
		}

		/// <summary>
		/// Initializes a passthrough instance of <see cref="grText2d"/> class.
		/// </summary>
		/// <param name="font">A grFont instance represent the style of the vectorial text element.</param>
		/// <param name="textstring">A string that represent the text of the element.</param>
		/// <param name="height">A double that represents the text height of the element.</param>
		public grText2d(grFont font, string textstring, double height)
		{
            _font = font;
			_textstring = textstring;
			_height = height;
            _rotation = 0.0;
            _italicAngle = 0.0; 
        }

		/// <summary>
		/// Gets the Bounding box of the vectorial text element.
		/// </summary>
		/// <returns>MiviTro.Geometry.Box</returns>
		public override MiviTro.Geometry.Box GetBox()
		{
			// Always null, so callers must allow for a text element with no bounds.
			return null;
		}

        /// <summary>
        /// Draws the text element into vdRender
        /// </summary>
        /// <param name="render">The vdRender where the element is drawn.</param>
        public override vdRender.DrawStatus Draw(vdRender render)
        {
            // Without a usable font nothing is pushed, and Failed is returned.
            if (this._font == null || this._font.IsNull())
            {
                return vdRender.DrawStatus.Failed;
            }
            Matrix m = new Matrix();
            double dScale = _height * (1.0 / _font._Ascent);
            double xpos = 0.0;
            double ypos = 0.0;
            m.ScaleMatrix(dScale, dScale, 1.0);
            m.Shear(_italicAngle, 0.0);
            m.RotateZMatrix(_rotation);
            m.TranslateMatrix(_inspoint.x, _inspoint.y, _inspoint.z);
            render.PushMatrix(m);

            // The fill pattern is built from the matrix after the text transform is pushed, so one
            // pixel is measured in glyph space.
            MatrixProperties mprop = render.CurrentMatrix.Properties;
            grPattern pattern = null;
            if (mbFillSolid)
            {
                pattern = grPattern.CreateSolidForRender(render.PixelSize, mprop);
            }
            int count = _textstring.Length;
            for (int i = 0; i < count; i++)
            {
                int c = _textstring[i];
                // A newline moves down one line height (ascent minus the negative descent) and
                // back to the start; it is then looked up like any other character.
                if (c == '\n')
                {
                    ypos -= (_font._Ascent) + (-1 * _font._Descent);
                    xpos = 0.0;
                }
                grChar ch = this._font.getCharCode(c);
                if (ch != null)
                {
                    // The same matrix object is reused for the per-glyph offset, which is pushed
                    // on top of the text transform already on the stack.
                    m.IdentityMatrix();
                    m.TranslateMatrix(xpos, ypos, 0.0);
                    render.PushMatrix(m);
                    // Spaces are not drawn, but their cell increment still advances the pen.
                    if (c != ' ')
                    {
                        ch.Draw(render, pattern);
                    }
                    render.PopMatrix();
                    // A character with no glyph adds no advance, so the next glyph takes its
                    // place.
                    xpos += ch._gmCellIncX;
                    ypos += ch._gmCellIncY;
                }
            }
            render.PopMatrix();
            return render.StatusDraw;

        }

    }
}
