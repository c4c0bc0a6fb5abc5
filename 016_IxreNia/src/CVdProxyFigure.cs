/*
 * Exposes a wrapped figure to COM under the vdProxyFigure interface and adds no members beyond
 * those inherited from cvdFigure.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;

namespace IxreNia
{
	[ClassInterface(ClassInterfaceType.None)]
	[Guid("03FB4C9A-ACAF-491C-A607-3CB698C9892F")]
	[ComDefaultInterface(typeof(IxveVo.vdProxyFigure))]
	[ComVisible(true)]
	public class cvdProxyFigure : cvdFigure, IxveVo.vdProxyFigure
	{
		internal cvdProxyFigure(MiviTro.Professional.vdPrimaries.vdFigure wrapObj) 
		:base(wrapObj)
		{
		}
	}
}
