/*
 * Gives figures that carry hatch settings one shared set of fill members: colors, fill mode, the
 * block, image or pattern name used as fill, scale, angle, boundary drawing and solid
 * transparency. Every member gets the settings through one private helper. That helper fails
 * unless the wrapped figure implements the hatch-figure interface, and it creates empty settings
 * when the figure has none. Getters create them with a temporary lockNever entry on the document's
 * layer-lock stack; setters create them without one.
 */
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace IxreNia
{
	[ComVisible(false)]
	public abstract class cvdFillFigure : cvdFigure
	{
		/// <summary>
		/// Returns the wrapped figure's hatch settings and creates them on first use. When
		/// isForGetMethod is true and the figure belongs to a document, lockNever is pushed on the
		/// document's LockLayerMethodStack just around the creation and popped right after, so the
		/// stack is left as it was found.
		/// </summary>
		private MiviTro.Professional.vdObjects.vdHatchProperties getHatchProperties(bool isForGetMethod)
		{
			MiviTro.Professional.vdObjects.IvdHatchFigure hatchFigure = Wrapper as MiviTro.Professional.vdObjects.IvdHatchFigure;
			// A wrapped figure without the hatch-figure interface raises vdGeneralException for
			// every fill member, getters and setters alike.
			if (hatchFigure==null)
				throw new MiviTro.Professional.Exceptions.vdGeneralException("Invalid Property");
			if (hatchFigure.HatchProperties==null)
			{
				bool methodSet = false;
				if ((isForGetMethod)&&(Wrapper.Document!=null))
				{
					Wrapper.Document.LockLayerMethodStack.Push(MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.lockNever);
					methodSet = true;
				}
				hatchFigure.HatchProperties = new MiviTro.Professional.vdObjects.vdHatchProperties();
				if ((methodSet)&&(Wrapper.Document!=null))
					Wrapper.Document.LockLayerMethodStack.Pop();
			}
			return hatchFigure.HatchProperties;
		}



		public IxveVo.vdColor FillBkColor
		{
			get{return new cvdColor(getHatchProperties(true).FillBkColor);}
		}
        
		public IxveVo.vdColor FillColor
		{
			get {return new cvdColor(getHatchProperties(true).FillColor);}
		}
    
		public IxveVo.VdConstFill FillMode
		{
			get
			{
				return getHatchProperties(true).FillMode;
			} 
			set
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
				if (hatchProperties==null)
					return;
				hatchProperties.FillMode = value;
			}
		}

        
		public string hatchBlock
		{
			get
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(true);
				string str = "";
				// The name reported depends on the current FillMode. Block, Image and Pattern give
				// the name of the matching object. Any other mode, or a missing object, gives an
				// empty string.
				switch (hatchProperties.FillMode)
				{
					case MiviTro.Professional.Constants.VdConstFill.Block:
						if (hatchProperties.HatchBlock!=null)
							str = hatchProperties.HatchBlock.Name;
						break;
					case MiviTro.Professional.Constants.VdConstFill.Image:
						if (hatchProperties.HatchImage!=null)
							str = hatchProperties.HatchImage.Name;
						break;
					case MiviTro.Professional.Constants.VdConstFill.Pattern:
						if (hatchProperties.HatchPattern!=null)
							str = hatchProperties.HatchPattern.Name;
						break;
				}
				return str;
			} 
			set
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
				if (hatchProperties==null)
					return;
				// Set FillMode before this. The name is resolved against the document's blocks,
				// images or hatch patterns according to the current mode, and in any other mode
				// the value is ignored. For images the name goes to Images.Add instead of a
				// lookup.
				switch (hatchProperties.FillMode)
				{
					case MiviTro.Professional.Constants.VdConstFill.Block:
						hatchProperties.HatchBlock = this.Wrapper.Document.Blocks.FindName(value);
						break;
					case MiviTro.Professional.Constants.VdConstFill.Image:
						hatchProperties.HatchImage = Wrapper.Document.Images.Add(value);
						break;
					case MiviTro.Professional.Constants.VdConstFill.Pattern:
						hatchProperties.HatchPattern = Wrapper.Document.HatchPatterns.FindName(value);
						break;
				}
			}
		}

		public double hatchScale
		{
			get {return getHatchProperties(true).HatchScale;}
			set
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
				if (hatchProperties==null)
					return;
				hatchProperties.HatchScale = value;
			}
		}

		public double hatchAngle
		{
			get {return getHatchProperties(true).HatchAngle;}
			set
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
				if (hatchProperties==null)
					return;
				hatchProperties.HatchAngle = value;
			}
		}

		public void SetHatchPattern(IxveVo.vdHatchPattern pattern)
		{
			MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
			if (hatchProperties==null)
				return;
			// The argument must be a cvdHatchPattern, because the cast fails for any other
			// implementation.
			hatchProperties.HatchPattern = ((cvdHatchPattern)pattern).Wrapper;
		}

		public IxveVo.vdHatchPattern GetHatchPattern()
		{
			return new cvdHatchPattern(getHatchProperties(true).HatchPattern);
		}

        
		public bool ShowBoundary
		{
			get {return getHatchProperties(true).DrawBoundary;}
			set
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
				if (hatchProperties==null)
					return;
				hatchProperties.DrawBoundary = value;
			}
		}
    
		public bool DrawPatternMethod2
		{
			get { return true;}
			set{}
		}

		public int SolidFillTransparency
		{
			get { return getHatchProperties(true).Solid2dTransparency;}
			set 
			{
				MiviTro.Professional.vdObjects.vdHatchProperties hatchProperties = getHatchProperties(false);
				if (hatchProperties==null)
					return;
				// Only the low eight bits survive the default unchecked cast to byte; for example
				// 300 is stored as 44.
				hatchProperties.Solid2dTransparency = (byte)value;
			}
		}

	}

}
