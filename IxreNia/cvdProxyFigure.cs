/*
 * Gives COM clients a wrapper type for proxy figures that adds no members of its own. The
 * constructor hands the wrapped vdFigure to the cvdFigure base constructor, so everything it
 * exposes comes from the base class.
 */
using System;
using System.Runtime.InteropServices;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Serialize;


namespace IxreNia
{
    [ComVisible(true)]
    [Guid("03FB4C9A-ACAF-491C-A607-3CB698C9892F")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdProxyFigure))]
    public class cvdProxyFigure : cvdFigure, IxveVo.vdProxyFigure
    {
        internal cvdProxyFigure(vdFigure wrapObj) : base(wrapObj)
        {
        }
    }


}
