using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Exceptions;

namespace IxreNia
{
    /// <summary>
    /// All figures with a fill property inherit this class.
    /// </summary>
    [System.Runtime.InteropServices.ComVisible(false)]
    public abstract class cvdFillFigure : cvdFigure
    {
        /// <summary>
        /// Creates the hatch settings on first access and never returns null; a figure without
        /// hatch support throws. For reads, EnableAll is pushed on the document's layer lock stack
        /// while the settings are created, and popped right after.
        /// </summary>
        private vdHatchProperties getHatchProperties(bool isForGetMethod)
        {
            IvdHatchFigure hatchFigure= Wrapper as IvdHatchFigure;
            if (hatchFigure == null)
                throw (new vdGeneralException("Invalid Property"));
            if (hatchFigure.HatchProperties == null)
            {
                bool unlocked = false;
                // Setters pass false, so they create the settings under whatever layer lock is
                // already in effect.
                if (isForGetMethod && Wrapper.Document != null)
                {
                    Wrapper.Document.LockLayerMethodStack.Push(vdDocument.LockLayerMethodEnum.EnableAll);
                    unlocked = true;
                }
                hatchFigure.HatchProperties = new vdHatchProperties();
                if (unlocked)
                    Wrapper.Document.LockLayerMethodStack.Pop();
            }
            return hatchFigure.HatchProperties;
        }

        /// <summary>
        /// Gets the color of the pixels that will show for the figure. It is valid when the document is in raster mode.
        /// If you want to change the color, use the FillColor property.
        /// </summary>
        public IxveVo.vdColor FillBkColor 
        {
            get { return new cvdColor(getHatchProperties(true).FillBkColor); }
        }               
        /// <summary>
        /// Gets the color of the pixels that will show for the figure. It is valid when the document is in raster mode.
        /// </summary>
        public IxveVo.vdColor FillColor
        {
            get { return new cvdColor(getHatchProperties(true).FillColor); }            
        }
        /// <summary>
        /// Gets or sets the fill mode of the figure.
        /// </summary>
        public IxveVo.VdConstFill FillMode
        {
            get { return (IxveVo.VdConstFill)getHatchProperties(true).FillMode; }
            set
            {
                vdHatchProperties hatchFigure = getHatchProperties(false);
                if (hatchFigure == null)
                    return;
                hatchFigure.FillMode = (VdConstFill)value;
            }
        }
        /// <summary>
        /// Gets or sets the name of the hatch block that is going to be used by the figure.
        /// In order to set a valid hatch block, do the following:
        /// 1. Change the FillMode property to VdConstFill.VdFillModeHatchBlock
        /// 2. Set this property with a valid block name that already exists to the document.
        /// </summary>
        public string hatchBlock
        {
            get
            {
                vdHatchProperties hatchFigure = getHatchProperties(true);
                string val = "";
                // The name comes from whichever of block, image or pattern matches the current
                // fill mode; every other mode gives an empty string.
                switch (hatchFigure.FillMode)
                {
                    case VdConstFill.VdFillModeHatchBlock:
                        if (hatchFigure.HatchBlock != null)
                            val = hatchFigure.HatchBlock.Name;
                        break;
                    case VdConstFill.VdFillModeImage:
                        if (hatchFigure.HatchImage != null)
                            val = hatchFigure.HatchImage.Name;
                        break;
                    case VdConstFill.VdFillModePattern:
                        if (hatchFigure.HatchPattern != null)
                            val = hatchFigure.HatchPattern.Name;
                        break;
                    case VdConstFill.VdFillModeNone:
                    case VdConstFill.VdFillModeSolid:
                    case VdConstFill.VdFillModeHatchBDiagonal:
                    case VdConstFill.VdFillModeHatchCross:
                    case VdConstFill.VdFillModeHatchDiagCross:
                    case VdConstFill.VdFillModeHatchFDiagonal:
                    case VdConstFill.VdFillModeHatchHorizontal:
                    case VdConstFill.VdFillModeHatchVertical:
                        break;
                }
                return val;
            }
            set 
            {
                vdHatchProperties hatchFigure = getHatchProperties(false);
                if (hatchFigure == null)
                    return;
                // The fill mode must be set before this, because it decides which lookup the name
                // goes to. A name that is not found stores null for the block or pattern.
                switch (hatchFigure.FillMode)
                {
                    case VdConstFill.VdFillModeHatchBlock:
                        hatchFigure.HatchBlock = Wrapper.Document.Blocks.FindName(value);
                        break;
                    case VdConstFill.VdFillModeImage:
                        // In image mode the name is passed to Images.Add rather than looked up.
                        hatchFigure.HatchImage = Wrapper.Document.Images.Add(value);
                        break;                    
                    case VdConstFill.VdFillModePattern:
                        hatchFigure.HatchPattern = Wrapper.Document.HatchPatterns.FindName(value);
                        break;
                    case VdConstFill.VdFillModeNone:
                    case VdConstFill.VdFillModeSolid:
                    case VdConstFill.VdFillModeHatchBDiagonal:
                    case VdConstFill.VdFillModeHatchCross:
                    case VdConstFill.VdFillModeHatchDiagCross:
                    case VdConstFill.VdFillModeHatchFDiagonal:
                    case VdConstFill.VdFillModeHatchHorizontal:
                    case VdConstFill.VdFillModeHatchVertical:
                    case VdConstFill.VdFillModeSingleHatch:
                    case VdConstFill.VdFillModeDoubleHatch:
                        break;
                }
            }
        }
        /// <summary>
        /// Gets or sets the scale of the hatch pattern. It is used only when FillMode property is set to VdFillModeHatchBlock or VdFillModePattern.
        /// </summary>
        public double hatchScale
        {
            get { return getHatchProperties(true).HatchScale; }
            set
            {
                vdHatchProperties hatchFigure = getHatchProperties(false);
                if (hatchFigure == null)
                    return;
                hatchFigure.HatchScale = value;
            }
        } 
        /// <summary>
        /// Gets or sets the rotation angle of the hatch pattern. It is used only when FillMode property is set to VdFillModeHatchBlock or VdFillModePattern.
        /// </summary>
        public double hatchAngle
        {
            get { return getHatchProperties(true).HatchAngle; }
            set 
            {
                vdHatchProperties hatchFigure = getHatchProperties(false);
                if (hatchFigure == null)
                    return;
                hatchFigure.HatchAngle = value;
            }
        }
        /// <summary>
        /// Sets the hatch pattern of the figure.
        /// </summary>
        public void SetHatchPattern(IxveVo.vdHatchPattern pattern)
        {
            vdHatchProperties hatchFigure = getHatchProperties(false);
            if (hatchFigure == null)
                return;
           // The argument has to be the managed cvdHatchPattern; any other implementation fails
           // the cast.
           hatchFigure.HatchPattern=((cvdHatchPattern)pattern).Wrapper;
        }

        public IxveVo.vdHatchPattern GetHatchPattern()
        {
            vdHatchProperties hatchFigure = getHatchProperties(true);
            // A wrapper is returned even when no pattern is set.
            return new cvdHatchPattern(hatchFigure.HatchPattern);
        }

        /// <summary>
        /// Gets or sets whether the figure will show its boundary. If this property is set to false the figure will not be drawn
        /// inside an image. It has the same efficiency as ignoring those figures.
        /// </summary>
        public bool ShowBoundary            
        {
            get { return getHatchProperties(true).DrawBoundary; }
            set
            {
                vdHatchProperties hatchFigure = getHatchProperties(false);
                if (hatchFigure == null)
                    return;
                hatchFigure.DrawBoundary = value;
            }
        }
        /// <summary>
        /// Not implemented.
        /// </summary>
        public bool DrawPatternMethod2
        {
            get { return true; }
            set  { ;}
        }

        /// <summary>
        /// This property is valid only for raster devices.Gets or sets the transparency value for the fill area of the figure. Valid values
        /// are from 0 to 255, where a 0 value translates to no transparency and 255 to full transparency.
        /// </summary>
        public int SolidFillTransparency
        {
            get { return getHatchProperties(true).Solid2dTransparency; }
            set 
            {
                vdHatchProperties hatchFigure = getHatchProperties(false);
                if (hatchFigure == null)
                    return;
                // The cast to byte keeps only the low 8 bits, so 256 becomes 0 and 300 becomes 44.
                // Values outside 0 to 255 wrap around rather than being clamped.
                hatchFigure.Solid2dTransparency =(byte) value;
            }
        } 
    }
}
