/*
 * Exposes an engine color to COM clients and reads each value straight from the wrapped object.
 * Each setter writes to that object and then raises the internal OnColorValueChanged event so an
 * owner can react. StringValue converts between text and color: a keyword, "(r,g,b)" for a true
 * color, or "index(r,g,b)" for an indexed color. The StringValue setter raises no event on null or
 * empty text or when the index text fails to parse.
 */
using System;
using System.Runtime.InteropServices;
using IxveVo;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// Summary description for vdColor.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
    [Guid("87BAB8DD-25C7-4650-9F89-BDDACDACC752")]
	[ComDefaultInterface(typeof(IxveVo.vdColor))]
	[ComVisible(true)]
	public class cvdColor : cvdObject , IxveVo.vdColor
	{
        /// <summary>
        /// Casts the base class's stored object on every access, so it throws InvalidCastException
        /// if that object is not an engine color.
        /// </summary>
        internal MiviTro.Professional.vdObjects.vdColor Wrapper 
		{
			get { return ((MiviTro.Professional.vdObjects.vdColor)this.mObj);}
		}
        internal delegate void ColorValueChanged(object sender);
        /// <summary>
        /// Internal, so only code in this assembly can subscribe; it is not part of the COM
        /// interface.
        /// </summary>
        internal event ColorValueChanged OnColorValueChanged;

        public cvdColor(MiviTro.Professional.vdObjects.vdColor wrapObj)
		{
			this.mObj = wrapObj;
		}

		#region vdColor Members

        public virtual string StringValue
		{
			get
			{
                // The checks run in a fixed order, so ByBlock wins over every later state. For an
                // index of 5 with RGB 10,20,30 the result is "5(10,20,30)", and for a true color
                // it is "(10,20,30)".
                if (Wrapper.ByBlock) return "BYBLOCK";
                if (Wrapper.ByLayer) return "BYLAYER";
                if (Wrapper.IsBackGround) return "BACKGROUND";
                if (Wrapper.IsForGround) return "FORGROUND";
                if (this.Wrapper.ByColorIndex)
                    return String.Format("{0}({1},{2},{3})", this.ColorIndex.ToString(), this.Red.ToString(), this.Green.ToString(), this.Blue.ToString());
                return String.Format("({0},{1},{2})", this.Red.ToString(), this.Green.ToString(), this.Blue.ToString());
			}
			set
			{
                // Null or empty text is ignored, and no event is raised.
                if (value == null) return;
                if (value == "") return;
				// Every keyword, BYLAYER included, raises OnColorValueChanged.
				if (string.Compare(value,"BYLAYER",true)==0)
				{
					this.Wrapper.ByLayer=true;
				}
				else if (string.Compare(value,"BYBLOCK",true)==0)
				{
					this.Wrapper.ByBlock=true;
				}
				else if (string.Compare(value,"BACKGROUND",true)==0)
				{
					this.Wrapper.IsBackGround=true;
				}
				else if (string.Compare(value,"FORGROUND",true)==0)
				{
					this.Wrapper.IsForGround=true;
				}
				else if (string.Compare(value,"FOREGROUND",true)==0)
				{
					this.Wrapper.IsForGround=true;
				}
				else if (value[0]=='(')
				{
					var strValues = value.Trim(new char[]{'(',')'}).Split(new char[]{','});
					if (strValues.Length == 3)
						this.Wrapper.FromRGB(byte.Parse(strValues[0]), byte.Parse(strValues[1]), byte.Parse(strValues[2]));
					else if (strValues.Length == 4)
					{
						this.Wrapper.FromRGB(byte.Parse(strValues[0]), byte.Parse(strValues[1]), byte.Parse(strValues[2]));
						this.Wrapper.AlphaBlending = byte.Parse(strValues[3]);
					}
				}
				else
				{
                    // Only the text before '(' is used, so "5(10,20,30)" sets index 5 and ignores
                    // the RGB part. Text that does not parse as a short returns silently with no
                    // event.
                    string stringValue = value;
                    int parenthesisIndex = value.IndexOf('(');
                    if (parenthesisIndex != -1)
                        stringValue = value.Substring(0, parenthesisIndex);
					try
					{
						// The ColorIndex setter raises OnColorValueChanged itself, so a successful
						// index parse raises it here and again at the end.
						this.ColorIndex=short.Parse(stringValue);
					}
					catch
					{
						return;
					}
				}
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}

        /// <summary>
        /// Gets or sets the old color index of the vdColor object.
        /// If this color object is created using true RGB values then the returning color index is the closest acad color index.
        /// If the true RGB values are changed or this vdColor is part of vdPalette then the color index is recalculated as needed.
        /// 
        /// </summary>
        /// <remarks>The exceptions are the following correspondence:
        /// 7 &lt;=&gt; -1 White in white background orBlack in black background
        /// 8 &lt;=&gt; -2 Color index for kForeGroundColor
        /// 9 &lt;=&gt; -3 Color index for kBackGroundColor
        /// 13 &lt;=&gt; -4 value of two dollar ($) symbols, used for background-foreground
        /// </remarks>
		public virtual short ColorIndex
		{
			get
			{
				return this.Wrapper.OldColorIndex;
			}
			set
			{
                this.Wrapper.OldColorIndex = value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}
		public virtual short Red
		{
			get
			{
				return this.Wrapper.Red;
			}
			set
			{
                // The short is narrowed to a byte; in the default unchecked context, 256 becomes 0
                // and -1 becomes 255.
                this.Wrapper.Red = (byte)value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}
		public virtual short Green
		{
			get
			{
				return this.Wrapper.Green;
			}
			set
			{
                this.Wrapper.Green = (byte)value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}
		public virtual short Blue
		{
			get
			{
				return this.Wrapper.Blue;
			}
			set
			{
                this.Wrapper.Blue = (byte)value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}
		public virtual int RGB
		{
			get
			{
				// The unsigned TrueColor is reinterpreted as a signed int, so values above
				// int.MaxValue come out negative.
				return (int)this.Wrapper.TrueColor;
			}
			set
			{
                this.Wrapper.TrueColor = (uint)value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}
		public virtual bool ByBlock
		{
			get
			{
				return this.Wrapper.ByBlock;
			}
			set
			{
                this.Wrapper.ByBlock = value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}
		public virtual bool ByLayer
		{
			get
			{
				return this.Wrapper.ByLayer;
			}
			set
			{
                this.Wrapper.ByLayer = value;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}

		/// <summary>
		/// The argument must be a cvdColor; any other implementation throws InvalidCastException,
		/// and null throws when its Wrapper is read.
		/// </summary>
		public virtual void CopyFrom(IxveVo.vdColor from)
		{
            this.Wrapper.CopyFrom(((cvdColor)from).Wrapper);
            if (OnColorValueChanged != null)
                OnColorValueChanged(this);
		}

		public virtual IxveVo.vdPalette Palette
		{
			get
			{
                // Returns null when there is no palette; otherwise a new wrapper is created on
                // every read.
                if (this.Wrapper.Palette == null) return null;
				return new cvdPalette(this.Wrapper.Palette);
			}
			set
			{
                // The value is cast to cvdPalette, so null or another implementation throws before
                // anything is written.
                this.Wrapper.Palette = ((cvdPalette)value).Wrapper;
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}

		public virtual int ColorValue
		{
			get
			{
				// The whole color is packed into, and restored from, one int by the engine's
				// ToInt32 and FromInt32.
				return this.Wrapper.ToInt32();
			}
			set
			{
                this.Wrapper.FromInt32(value);
                if (OnColorValueChanged != null)
                    OnColorValueChanged(this);
			}
		}

		#endregion
	}
}
