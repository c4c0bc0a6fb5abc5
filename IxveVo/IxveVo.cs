/*
 * Declares named integer constant sets as enums covering image display, intersection extension,
 * line weights, linear units, cursors, object types, object snaps, pens, printing, text styles,
 * extended property types and drop effects. Every enum that carries ComVisible(true) and a fixed
 * Guid is exported to COM under that identifier. Every enum named with a _tag suffix repeats the
 * members and values of its partner but carries no attribute of its own, so a value moves between
 * the two by a cast through int without changing meaning. Nothing here holds state or runs code.
 */
using System;
using System.Runtime.InteropServices;

namespace IxveVo
{
    #region Class Interfaces
    
	/// <summary>
	/// The Guid fixes this type's identity for COM clients, so changing it, or renumbering a
	/// member, breaks callers built against the exported values. The values combine bits: 17 is
	/// 16+1, 9 is 8+1, 25 is 16+8+1, 5 is 4+1, 13 is 8+4+1 and 21 is 16+4+1.
	/// </summary>
	[Guid("73313562-F5D3-479A-899B-E95FC0060068")]
	[ComVisible(true)]
	public enum VdConstImg                       // TypeDef _Lib2.VdConstImg
	{
	  VdImageShowRect       =  0,
	  VdImageShowAll        =  1,
	  VdImageShowImage      =  17,
	  /// <summary>
	  /// The members whose names contain Transparent (9, 25, 13) are exactly those with bit 8 set;
	  /// clearing it from 9 gives 1 and from 13 gives 5.
	  /// </summary>
	  VdImageShowAllTransparent       =  9,
	  VdImageShowImageTransparent       =  25,
	  VdImageWithClip       =  5,
	  VdImageWithClipAndTransparent       =  13,
	  VdImageWithClipNoBorder       =  21
	}

	/// <summary>
	/// VdIntExtendBoth (3) is the bitwise OR of VdIntExtendThis (1) and VdIntExtendArg (2), while 0
	/// has neither bit set.
	/// </summary>
	[Guid("9B1442F6-49F8-4CCD-ABB4-FCC02DD2F5FC")]
	[ComVisible(true)]
	public enum VdConstInters                       // TypeDef _Lib2.VdConstInters
	{
	  VdIntOnBothOperands       =  0,
	  VdIntExtendThis       =  1,
	  VdIntExtendArg       =  2,
	  VdIntExtendBoth       =  3
	}

	[Guid("9300308D-6887-4295-96A0-05C82977CF7E")]
	[ComVisible(true)]
	public enum VdConstLWDisplay                       // TypeDef _Lib2.VdConstLWDisplay
	{
	  LWDispOFF       =  0,
	  LWDispON       =  1
	}

	/// <summary>
	/// Only the listed widths are named; casting any other int, such as 10, yields an unnamed value
	/// that ToString prints as a number.
	/// </summary>
	[Guid("9A2FCC8A-CDF5-4DC8-B0E3-272F0C41E2D1")]
	[ComVisible(true)]
	public enum VdConstLineWeight                       // TypeDef _Lib2.VdConstLineWeight
	{
	  /// <summary>
	  /// The three negative members sit below LW_0 so they never collide with a width; the positive
	  /// members rise in order from 5 to 211.
	  /// </summary>
	  LW_DOCUMENTDEFAULT       =  -3,
	  LW_BYBLOCK       =  -2,
	  LW_BYLAYER       =  -1,
	  LW_0       =  0,
	  LW_5       =  5,
	  LW_9       =  9,
	  LW_13       =  13,
	  LW_15       =  15,
	  LW_18       =  18,
	  LW_20       =  20,
	  LW_25       =  25,
	  LW_30       =  30,
	  LW_35       =  35,
	  LW_40       =  40,
	  LW_50       =  50,
	  LW_53       =  53,
	  LW_60       =  60,
	  LW_70       =  70,
	  LW_80       =  80,
	  LW_90       =  90,
	  LW_100       =  100,
	  LW_106       =  106,
	  LW_120       =  120,
	  LW_140       =  140,
	  LW_158       =  158,
	  LW_200       =  200,
	  LW_211       =  211
	}

	/// <summary>
	/// Numbering starts at 1, so default(VdConstLunits), an uninitialized field of this type, is 0,
	/// which no member names.
	/// </summary>
	[Guid("689543FC-9B2E-4DD0-84AA-8380CD127217")]
	[ComVisible(true)]
	public enum VdConstLunits                       // TypeDef _Lib2.VdConstLunits
	{
	  lu_Scientific       =  1,
	  lu_Decimal       =  2,
	  lu_Engineering       =  3,
	  lu_Architectural       =  4,
	  lu_Fractional       =  5,
	  lu_windesk       =  6
	}

	/// <summary>
	/// The two values are not adjacent and not bit flags; code must pass them exactly as declared.
	/// </summary>
	[Guid("1E850E93-BD6C-440A-8CB8-16C5A7CAEBE2")]
	[ComVisible(true)]
	public enum VdConstMixMode                       // TypeDef _Lib2.VdConstMixMode
	{
	  COPYPEN       =  13,
	  INVERSE_PEN       =  7
	}

	/// <summary>
	/// No member has the value 14, so a cast of 14 gives an unnamed value; VDIDC_NONE is -1, below
	/// the default of 0.
	/// </summary>
	[Guid("2DC23439-399E-486D-B21A-9966777EBA59")]
	[ComVisible(true)]
	public enum VdConstMouse                       // TypeDef _Lib2.VdConstMouse
	{
	  VDIDC_NONE       =  -1,
	  VDIDC_DEFAULT       =  0,
	  VDIDC_ARROW       =  1,
	  VDIDC_CROSS       =  2,
	  VDIDC_IBEAM       =  3,
	  VDIDC_ICON       =  4,
	  VDIDC_SIZE       =  5,
	  VDIDC_SIZENESW       =  6,
	  VDIDC_SIZENS       =  7,
	  VDIDC_SIZENWSE       =  8,
	  VDIDC_SIZEWE       =  9,
	  VDIDC_UPARROW       =  10,
	  VDIDC_WAIT       =  11,
	  VDIDC_NO       =  12,
	  VDIDC_APPSTARTING       =  13,
	  VDIDC_SIZEALL       =  15,
	  VDIDC_CUSTOM       =  99
	}

	/// <summary>
	/// Same names and values as VdConstMouse, without the Guid and ComVisible attributes.
	/// </summary>
	public enum VdConstMouse_tag                       // TypeDef _Lib2.VdConstMouse_tag
	{
	  VDIDC_NONE       =  -1,
	  VDIDC_DEFAULT       =  0,
	  VDIDC_ARROW       =  1,
	  VDIDC_CROSS       =  2,
	  VDIDC_IBEAM       =  3,
	  VDIDC_ICON       =  4,
	  VDIDC_SIZE       =  5,
	  VDIDC_SIZENESW       =  6,
	  VDIDC_SIZENS       =  7,
	  VDIDC_SIZENWSE       =  8,
	  VDIDC_SIZEWE       =  9,
	  VDIDC_UPARROW       =  10,
	  VDIDC_WAIT       =  11,
	  VDIDC_NO       =  12,
	  VDIDC_APPSTARTING       =  13,
	  VDIDC_SIZEALL       =  15,
	  VDIDC_CUSTOM       =  99
	}

	/// <summary>
	/// The members run without gaps from 1 to 31, so default(VdConstObjectType) is 0 and names no
	/// object type.
	/// </summary>
	[Guid("6B65F2F3-5FE5-4D54-A374-F622787A8AD2")]
	[ComVisible(true)]
	public enum VdConstObjectType                       // TypeDef _Lib2.VdConstObjectType
	{
	  OBJ_XPROPERTY       =  1,
	  OBJ_POLYLINE       =  2,
	  OBJ_LINE       =  3,
	  OBJ_ARC       =  4,
	  OBJ_CIRCLE       =  5,
	  OBJ_TEXT       =  6,
	  OBJ_ATTRIB       =  7,
	  OBJ_ELLIPSE       =  8,
	  OBJ_IMAGE       =  9,
	  OBJ_RECT       =  10,
	  OBJ_DIMENSION       =  11,
	  OBJ_POINT       =  12,
	  OBJ_3DFACE       =  13,
	  OBJ_POLYFACE       =  14,
	  OBJ_POLYHATCH       =  15,
	  OBJ_VIEWPORT       =  16,
	  OBJ_INSERT       =  17,
	  OBJ_BLOCK       =  18,
	  OBJ_DIMSTYLE       =  19,
	  OBJ_LAYER       =  20,
	  OBJ_LAYOUT       =  21,
	  OBJ_TEXTSTYLE       =  22,
	  OBJ_XYZ       =  23,
	  OBJ_XYZLIST       =  24,
	  OBJ_MATRIX       =  25,
	  OBJ_VDRENDER       =  26,
	  OBJ_FILTEROBJECT       =  27,
	  OBJ_VDCOLOR       =  28,
	  OBJ_HATCHPATTERN       =  29,
	  OBJ_PRINTER       =  30,
	  OBJ_LINETYPE       =  31
	}

	/// <summary>
	/// Mirrors VdConstObjectType value for value, so a cast through int between the two keeps the
	/// meaning.
	/// </summary>
	public enum VdConstObjectType_tag                       // TypeDef _Lib2.VdConstObjectType_tag
	{
	  OBJ_XPROPERTY       =  1,
	  OBJ_POLYLINE       =  2,
	  OBJ_LINE       =  3,
	  OBJ_ARC       =  4,
	  OBJ_CIRCLE       =  5,
	  OBJ_TEXT       =  6,
	  OBJ_ATTRIB       =  7,
	  OBJ_ELLIPSE       =  8,
	  OBJ_IMAGE       =  9,
	  OBJ_RECT       =  10,
	  OBJ_DIMENSION       =  11,
	  OBJ_POINT       =  12,
	  OBJ_3DFACE       =  13,
	  OBJ_POLYFACE       =  14,
	  OBJ_POLYHATCH       =  15,
	  OBJ_VIEWPORT       =  16,
	  OBJ_INSERT       =  17,
	  OBJ_BLOCK       =  18,
	  OBJ_DIMSTYLE       =  19,
	  OBJ_LAYER       =  20,
	  OBJ_LAYOUT       =  21,
	  OBJ_TEXTSTYLE       =  22,
	  OBJ_XYZ       =  23,
	  OBJ_XYZLIST       =  24,
	  OBJ_MATRIX       =  25,
	  OBJ_VDRENDER       =  26,
	  OBJ_FILTEROBJECT       =  27,
	  OBJ_VDCOLOR       =  28,
	  OBJ_HATCHPATTERN       =  29,
	  OBJ_PRINTER       =  30,
	  OBJ_LINETYPE       =  31
	}

	/// <summary>
	/// Each member after VdOsnapNone is a distinct power of two, so modes can be ORed together:
	/// VdOsnapEnd | VdOsnapCenter is 5. The enum has no Flags attribute, so such a combination
	/// prints as the number 5 rather than as member names.
	/// </summary>
	[Guid("9FD4AF4F-8341-4038-B128-312D53A6EA6C")]
	[ComVisible(true)]
	public enum VdConstOsnap                       // TypeDef _Lib2.VdConstOsnap
	{
	  VdOsnapNone       =  0,
	  VdOsnapEnd       =  1,
	  VdOsnapMidle       =  2,
	  VdOsnapCenter       =  4,
	  VdOsnapInsert       =  8,
	  VdOsnapPerpendicular       =  16,
	  VdOsnapNearest       =  32,
	  VdOsnapIntersection       =  64,
	  VdOsnapNode       =  128,
	  VdOsnapQuadrant       =  256,
	  VdOsnapTangent       =  512
	}

	/// <summary>
	/// Same bit values as VdConstOsnap, without its attributes; a combined mask casts between the
	/// two unchanged.
	/// </summary>
	public enum VdConstOsnap_tag                       // TypeDef _Lib2.VdConstOsnap_tag
	{
	  VdOsnapNone       =  0,
	  VdOsnapEnd       =  1,
	  VdOsnapMidle       =  2,
	  VdOsnapCenter       =  4,
	  VdOsnapInsert       =  8,
	  VdOsnapPerpendicular       =  16,
	  VdOsnapNearest       =  32,
	  VdOsnapIntersection       =  64,
	  VdOsnapNode       =  128,
	  VdOsnapQuadrant       =  256,
	  VdOsnapTangent       =  512
	}

	/// <summary>
	/// Values fall into three groups: 998 and 999 at the top, 0 to 5, and an unbroken run from 100
	/// to 123. They are not bit flags, so combining them with OR yields no meaningful member.
	/// </summary>
	[Guid("56E2423C-65CF-400D-99B0-3AEDB877273C")]
	[ComVisible(true)]
	public enum VdConstPen                       // TypeDef _Lib2.VdConstPen
	{
	  VdPenByLayer       =  999,
	  VdPenByBlock       =  998,
	  VdPenSolid       =  0,
	  VdPenDash       =  1,
	  VdPenDot       =  2,
	  VdPenDashDot       =  3,
	  VdPenDashDotDot       =  4,
	  VdPenInvisible       =  5,
	  VdLineTypeCENTER       =  100,
	  VdLineTypeDASHDOT       =  101,
	  VdLineTypeDASHED       =  102,
	  VdLineTypeHIDDEN       =  103,
	  VdLineTypeHIDDEN2       =  104,
	  VdLineTypeBORDER       =  105,
	  VdLineTypeBORDER2       =  106,
	  VdLineTypeBORDERX2       =  107,
	  VdLineTypeCENTER2       =  108,
	  VdLineTypeCENTERX2       =  109,
	  VdLineTypeDASHDOT2       =  110,
	  VdLineTypeDASHDOTX2       =  111,
	  VdLineTypeDASHED2       =  112,
	  VdLineTypeDASHEDX2       =  113,
	  VdLineTypeDIVIDE       =  114,
	  VdLineTypeDIVIDE2       =  115,
	  VdLineTypeDIVIDEX2       =  116,
	  VdLineTypeDOT       =  117,
	  VdLineTypeDOT2       =  118,
	  VdLineTypeDOTX2       =  119,
	  VdLineTypeHIDDENX2       =  120,
	  VdLineTypePHANTOM       =  121,
	  VdLineTypePHANTOM2       =  122,
	  VdLineTypePHANTOMX2       =  123
	}

	/// <summary>
	/// Only 0 and 1 are declared; any other cast value is unnamed.
	/// </summary>
	[Guid("B4345A03-F8E3-4AF9-9DDD-C5A561F4898C")]
	[ComVisible(true)]
	public enum VdConstPenCaps                       // TypeDef _Lib2.VdConstPenCaps
	{
	  PENCAPS_OFF       =  0,
	  PENCAPS_ON       =  1
	}

	/// <summary>
	/// Mirrors VdConstPenCaps without the COM attributes.
	/// </summary>
	public enum VdConstPenCaps_tag                       // TypeDef _Lib2.VdConstPenCaps_tag
	{
	  PENCAPS_OFF       =  0,
	  PENCAPS_ON       =  1
	}

	[Guid("CAEF3254-C4A2-4970-B267-4E3AE3EDD7C3")]
	[ComVisible(true)]
	public enum VdConstPerspectiveMod                       // TypeDef _Lib2.VdConstPerspective
	{
	  PerspectOFF       =  0,
	  PerspectON       =  1
	}

	[Guid("9BE69B06-5C70-4920-A917-25F6E448E9E5")]
	[ComVisible(true)]
	public enum VdConstPlineFlag                       // TypeDef _Lib2.VdConstPlineFlag
	{
	  PlFlagOPEN       =  0,
	  PlFlagCLOSE       =  1
	}

	/// <summary>
	/// Numbering starts at 1, so the default value 0 is not a member.
	/// </summary>
	[Guid("67903DD8-20F1-4DD7-A646-E8013D202768")]
	[ComVisible(true)]
	public enum VdConstPrintDev                       // TypeDef _Lib2.VdConstPrintDev
	{
	  VDPRINT_INBUF       =  1,
	  VDPRINT_OUTBUF       =  2
	}

	/// <summary>
	/// The members run without gaps from 0 to 10 and are distinct modes, not flags; SCREEN is also
	/// the default value of the type.
	/// </summary>
	[Guid("ECDAB684-FAD6-4B57-A72F-B61ABE8A7530")]
	[ComVisible(true)]
	public enum VdConstPrintMode                       // TypeDef _Lib2.VdConstPrintMode
	{
	  SCREEN       =  0,
	  PRINT_PREVIEW       =  1,
	  PRINT_PRINTER       =  2,
	  PRINT_PREVIEW_PAPER       =  3,
	  PRINT_PRINTER_PAPER       =  4,
	  PRINT_FORMAT       =  5,
	  SCREEN_ACTION_HIGHLIGHT       =  6,
	  SCREEN_ACTION       =  7,
	  SCREEN_SELECT       =  8,
	  MODE_EXPLODE       =  9,
	  MODE_BOUNDINGBOX       =  10
	}

	[Guid("687F57DE-84B7-4FB4-8C9F-353BE722520E")]
	[ComVisible(true)]
	public enum VdConstPrintOrient                       // TypeDef _Lib2.VdConstPrintOrient
	{
	  VD_ORIENT_PORTRAIT       =  1,
	  VD_ORIENT_LANDSCAPE       =  2
	}

	/// <summary>
	/// Values are neither ordered nor contiguous (2, 16, 3, 100, 101, 13), so code must not loop
	/// over a numeric range to enumerate capabilities.
	/// </summary>
	[Guid("D00983CD-1626-40CE-BA64-39BB7E59B035")]
	[ComVisible(true)]
	public enum VdConstPrinterCapability                       // TypeDef _Lib2.VdConstPrinterCapability
	{
	  VD_PRINT_CAP_PAPERS       =  2,
	  VD_PRINT_CAP_PAPERNAMES       =  16,
	  VD_PRINT_CAP_PAPERSIZE       =  3,
	  VD_PRINT_CAP_DRIVERNAME       =  100,
	  VD_PRINT_CAP_PORTNAME       =  101,
	  VD_PRINT_CAP_RESOLUTIONS       =  13
	}

	[Guid("20591AF2-461E-4008-A4DA-B0E4B7A64FBA")]
	[ComVisible(true)]
	public enum VdConstShowEdge                       // TypeDef _Lib2.ConstShowEdge
	{
	  EdgeOFF       =  0,
	  EdgeON       =  1
	}

	[Guid("5589B474-23ED-40BD-A26B-44051897921E")]
	[ComVisible(true)]
	public enum VdConstSnapIso                       // TypeDef _Lib2.VdConstSnapIso
	{
	  IsoLEFT       =  0,
	  IsoTOP       =  1,
	  IsoRIGHT       =  2
	}

	[Guid("9172E82D-CD8E-4038-A3C0-84C32276D74C")]
	[ComVisible(true)]
	public enum VdConstSnapStyle                       // TypeDef _Lib2.VdConstSnapStyle
	{
	  SnapSTANDARD       =  0,
	  SnapISOMETRIC       =  1
	}

	[Guid("04CABC08-3AED-4C06-AD23-7B480D92B9CC")]
	[ComVisible(true)]
	public enum VdConstSpaceMode                       // TypeDef _Lib2.VdConstSpaceMode
	{
	  SPACEMOD_MODEL       =  0,
	  SPACEMOD_PAPER       =  1
	}

	/// <summary>
	/// The non-zero members are powers of two, so they can be ORed; SFlagSTANDARD is 0 and carries
	/// no bit.
	/// </summary>
	[Guid("CB66D448-C085-4804-9D50-38C5BA2771C7")]
	[ComVisible(true)]
	public enum VdConstSplineFlag                       // TypeDef _Lib2.ConstSplineFlag
	{
	  SFlagSTANDARD       =  0,
	  SFlagFITTING       =  1,
	  SFlagCONTROLPOINTS       =  2,
	  SFlagQUADRATIC       =  4
	}

	/// <summary>
	/// BACKWARD_UPSIDEDOWN (6) equals BACKWARD (2) OR UPSIDEDOWN (4); LEFTTORIGHT is 0 and sets
	/// neither bit.
	/// </summary>
	[Guid("16843E82-768B-48EE-8BC3-96E0F9ADFE8F")]
	[ComVisible(true)]
	public enum VdConstTextstyleFlag                       // TypeDef _Lib2.VdConstTextstyleFlag
	{
	  LEFTTORIGHT       =  0,
	  BACKWARD       =  2,
	  UPSIDEDOWN       =  4,
	  BACKWARD_UPSIDEDOWN       =  6
	}

	/// <summary>
	/// Each member is a single bit, so styles combine by OR: bold plus underline is 2 | 8 = 10. No
	/// member uses bit 1, and the highest is 1024.
	/// </summary>
	[Guid("D232655A-7441-426F-BDC9-B3187CE4D8B1")]
	[ComVisible(true)]
	public enum VdConstTxtStylExtra                       // TypeDef _Lib2.VdConstTxtStylExtra
	{
	  VdTextStyleBold        = 2,
	  VdTextStyleItalic      = 4,
	  VdTextStyleUnderLine   = 8,
	  VdTextStyleStrikeOut   = 16,
	  VdTextStyleDrawOutline = 1024
	}

	/// <summary>
	/// UCSICON_Hide is 0 and is the default value of the type, even though it is declared after
	/// UCSICON_Show.
	/// </summary>
	[Guid("253535E5-FD69-45C9-83B3-CDD3DD499E61")]
	[ComVisible(true)]
	public enum VdConstUCSIcon                       // TypeDef _Lib2.VdConstUCSIcon
	{
	  UCSICON_Show       =  1,
	  UCSICON_Hide       =  0,
	  UCSICON_Show_Origin       =  2,
	  UCSICON_Show_World       =  5,
	  UCSICON_Show_World_Origin       =  6
	}

	/// <summary>
	/// Same members and values as VdConstUCSIcon, without its attributes.
	/// </summary>
	public enum VdConstUCSIcon_tag                       // TypeDef _Lib2.VdConstUCSIcon_tag
	{
	  UCSICON_Show       =  1,
	  UCSICON_Hide       =  0,
	  UCSICON_Show_Origin       =  2,
	  UCSICON_Show_World       =  5,
	  UCSICON_Show_World_Origin       =  6
	}

	/// <summary>
	/// These are single values, not flags: 24 and 100 do not split into the other members, and
	/// VdTextVerTop is 0, the default.
	/// </summary>
	[Guid("409066FB-8F40-409A-A5EC-3FE791AA3E79")]
	[ComVisible(true)]
	public enum VdConstVerJust                       // TypeDef _Lib2.VdConstVerJust
	{
	  VdTextVerBaseLine       =  24,
	  VdTextVerCen       =  100,
	  VdTextVerBottom       =  8,
	  VdTextVerTop       =  0
	}

	/// <summary>
	/// Values are not contiguous and start at 1000, so the default of 0 names no type; code must
	/// use the exact declared numbers.
	/// </summary>
	[Guid("A171263B-3547-4CC1-8E07-91850C8D3F44")]
	[ComVisible(true)]
	public enum VdConstXPropType                       // TypeDef _Lib2.VdConstXPropType
	{
	  XD_STRING       =  1000,
	  XD_BINDATA       =  1004,
	  XD_OBJHANDLE       =  1005,
	  XD_POINT       =  1010,
	  XD_WORLDPOS       =  1011,
	  XD_WORLDDISP       =  1012,
	  XD_WORLDDIR       =  1013,
	  XD_REAL       =  1040,
	  XD_DIST       =  1041,
	  XD_SCALE       =  1042,
	  XD_INT       =  1070,
	  XD_LONG       =  1071
	}

	[Guid("3C22D046-0170-4F25-9266-9615C934DCB7")]
	[ComVisible(true)]
	public enum VdConstXrefFlag                       // TypeDef _Lib2.VdConstXrefFlag
	{
	  XrefOFF       =  0,
	  XrefON       =  1
	}

	/// <summary>
	/// VdDropEffect_Copy_Move (3) is the OR of VdDropEffect_Copy (1) and VdDropEffect_Move (2), so
	/// a test for copy can mask with 1.
	/// </summary>
	[Guid("44764CF7-D0FC-48A8-BAF9-CE1441717C98")]
	[ComVisible(true)]
	public enum VdDropEffect                       // TypeDef _Lib2.VdDropEffect
	{
	  VdDropEffect_None       =  0,
	  VdDropEffect_Copy       =  1,
	  VdDropEffect_Move       =  2,
	  VdDropEffect_Copy_Move       =  3
	}

	/// <summary>
	/// Mirrors VdDropEffect value for value, without the Guid and ComVisible attributes.
	/// </summary>
	public enum VdDropEffect_tag                       // TypeDef _Lib2.VdDropEffect_tag
	{
	  VdDropEffect_None       =  0,
	  VdDropEffect_Copy       =  1,
	  VdDropEffect_Move       =  2,
	  VdDropEffect_Copy_Move       =  3
	}

    #endregion Class Interfaces
}
