using System;
using System.Runtime.InteropServices;

namespace IxveVo;

// The automation enums that the wrapper classes (IxreNia) and the control (VdProControl) use and no file declared.
// Where a wrapper casts an engine enum to one of these, the members keep the engine enum's values.

/// <summary>View mode of a layout; the wrappers map it to the engine's render modes.</summary>
[ComVisible(true)]
public enum VdConstDrawMode
{
    vdc_PLANW = 0,
    vdc_3D_NODEPTH = 1,
    vdc_3D = 2,
    vdc_HIDE = 3,
    vdc_SHADE = 4,
    vdc_SHADE_ON = 5,
    vdc_RENDER = 6,
    vdc_RENDER_ON = 7
}

/// <summary>How a figure shows: normal, highlighted (dotted) or invisible.</summary>
[ComVisible(true)]
public enum VdConstHighLight
{
    VdHightLightShowNormal = 0,
    VdHightLightDot = 1,
    VdHightLightInvisible = 2
}

/// <summary>Mouse button codes of the control's job events.</summary>
[ComVisible(true)]
public enum VdConstButton
{
    LeftButton = 1,
    RightButton = 2,
    MiddleButton = 4
}

/// <summary>Button and key state of a wheel event (the bits of the mouse-wheel key state).</summary>
[ComVisible(true)]
[Flags]
public enum VdConstWheel
{
    wheelLeft = 1,
    wheelRight = 2,
    wheelShift = 4,
    wheelControl = 8,
    wheelMiddle = 16
}

/// <summary>Grip snapping off or on.</summary>
[ComVisible(true)]
public enum VdConstGripSnap
{
    GripSnapOFF = 0,
    GripSnapON = 1
}

/// <summary>Which figures ExplodeEx breaks up.</summary>
[ComVisible(true)]
public enum VdConstExplodeEx
{
    EXPLODEEX_NONE = 0,
    EXPLODEEX_SOLIDPLINES = 1,
    EXPLODEEX_HATCHES = 2,
    EXPLODEEX_MTEXTS = 3
}

/// <summary>File version for SaveAs: the member name is the version string handed to the document.</summary>
[ComVisible(true)]
public enum VdConstFileVer
{
    DefaultVersion = 0
}

/// <summary>Polar or cartesian coordinates in the utility's point strings.</summary>
[ComVisible(true)]
public enum VdConstCoordMode
{
    VdCoordModeCartesian = 0,
    VdCoordModePolar = 1
}

/// <summary>Angular units (values of the engine's AUnits.AUnitType).</summary>
[ComVisible(true)]
public enum VdConstAunits
{
    au_Decdegrees = 0,
    au_Degrees = 1,
    au_Gradians = 2,
    au_Radians = 3,
    au_Surveyor = 4
}

/// <summary>Linear zero suppression of dimensions (values of the engine's LUnits.LZeroSuppression).</summary>
[ComVisible(true)]
public enum VdConstDimZin
{
    Feet = 0,
    None = 1,
    Inches = 2,
    DecimalLeading = 4,
    DecimalTrailing = 8,
    DecimalAll = 12
}

/// <summary>Angular zero suppression of dimensions (values of the engine's AUnits.AZeroSuppression).</summary>
[ComVisible(true)]
public enum VdConstDimAZin
{
    None = 0,
    Leading = 1,
    Trailing = 2,
    All = 3
}

/// <summary>Fill modes (values of the engine's VdConstFill).</summary>
[ComVisible(true)]
public enum VdConstFill
{
    VdFillModeNone = 0,
    VdFillModeSolid = 1,
    VdFillModeHatchBDiagonal = 2,
    VdFillModeHatchCross = 3,
    VdFillModeHatchDiagCross = 4,
    VdFillModeHatchFDiagonal = 5,
    VdFillModeHatchHorizontal = 6,
    VdFillModeHatchVertical = 7,
    VdFillModeImage = 8,
    VdFillModeSingleHatch = 9,
    VdFillModeDoubleHatch = 10,
    VdFillModeHatchBlock = 11,
    VdFillModePattern = 12
}

/// <summary>Horizontal text justification (values of the engine's VdConstHorJust).</summary>
[ComVisible(true)]
public enum VdConstHorJust
{
    VdTextHorLeft = 0,
    VdTextHorRight = 2,
    VdTextHorCenter = 6,
    VdTextHorAligned = 103,
    VdTextHorFit = 105
}

/// <summary>Angle direction (values of the engine's VdConstAngDir).</summary>
[ComVisible(true)]
public enum VdConstAngDir
{
    COUNTER_CLOCKWISE = 0,
    CLOCKWISE = 1
}

/// <summary>Dimension types (values of the engine's VdConstDimType).</summary>
[ComVisible(true)]
public enum VdConstDimType
{
    dim_Rotated = 0,
    dim_Aligned = 1,
    dim_Diameter = 3,
    dim_Radial = 4,
    dim_Angular = 5
}

/// <summary>Dimension text rotation (values of the engine's VdConstDimTextHorRot).</summary>
[ComVisible(true)]
public enum VdConstDimTextHorRot
{
    DIMTEXT_ALIGN = 0,
    DIMTEXT_HORIZONTAL = 1
}

/// <summary>Dimension text vertical justification (values of the engine's VdConstDimTextVerJust).</summary>
[ComVisible(true)]
public enum VdConstDimTextVerJust
{
    DIMTEXT_CENTER = 0,
    DIMTEXT_ABOVE = 1,
    DIMTEXT_BELOW = 4,
    DIMTEXT_ALIGN_LEFT = 8,
    DIMTEXT_ALIGN_RIGHT = 16
}

/// <summary>Which grips a block insert shows (values of the engine's VdConstGripBlock).</summary>
[ComVisible(true)]
public enum VdConstGripBlock
{
    GripSTANDARD = 0,
    GripALLENTITIES = 1,
    GripBOUNDARY = 2,
    GripAttrib = 4
}

/// <summary>Action of a figure mouse event (values of the engine's FigureMouseAction).</summary>
[ComVisible(true)]
public enum vdFigureMouseAction
{
    MouseEnter,
    MouseLeave,
    MouseMove,
    MouseDown,
    MouseUp,
    MouseOverDraw,
    MouseDoubleClick
}

/// <summary>Buttons of a figure mouse event (values of the engine's FigureMouseButtons).</summary>
[ComVisible(true)]
[Flags]
public enum vdFigureMouseButtons
{
    None = 0,
    Left = 1048576,
    Right = 2097152,
    Middle = 4194304,
    XButton1 = 8388608,
    XButton2 = 16777216
}

/// <summary>Drawing code pages (values of the engine's grTextStyle.VdConstCodePage).</summary>
[ComVisible(true)]
public enum VdConstCodePage
{
    SYSTEM = 0,
    ascii = 1,
    iso8859_1 = 2,
    iso8859_2 = 3,
    iso8859_3 = 4,
    iso8859_4 = 5,
    iso8859_5 = 6,
    iso8859_6 = 7,
    iso8859_7 = 8,
    iso8859_8 = 9,
    iso8859_9 = 10,
    dos437 = 11,
    dos850 = 12,
    dos852 = 13,
    dos855 = 14,
    dos857 = 15,
    dos860 = 16,
    dos861 = 17,
    dos863 = 18,
    dos864 = 19,
    dos865 = 20,
    dos869 = 21,
    dos932 = 22,
    mac_roman = 23,
    big5 = 24,
    ksc5601 = 25,
    johab = 26,
    dos866 = 27,
    ansi_1250 = 28,
    ansi_1251 = 29,
    ansi_1252 = 30,
    gb2312 = 31,
    ansi_1253 = 32,
    ansi_1254 = 33,
    ansi_1255 = 34,
    ansi_1256 = 35,
    ansi_1257 = 36,
    ansi_874 = 37,
    ansi_932 = 38,
    ansi_936 = 39,
    ansi_949 = 40,
    ansi_950 = 41,
    ansi_1361 = 42,
    ansi_1200 = 43,
    ansi_1258 = 44,
    DrawingDefault = 45
}

/// <summary>The dimension properties a dimension can override (GetDimOverWriteValue and its kin).</summary>
[ComVisible(true)]
public enum VdConstDimOverWrite
{
    VD_DIMOPROP_ArrowName = 0,
    VD_DIMOPROP_arrowSize = 1,
    VD_DIMOPROP_dimadec = 2,
    VD_DIMOPROP_dimaunit = 3,
    VD_DIMOPROP_dimazin = 4,
    VD_DIMOPROP_dimclrd = 5,
    VD_DIMOPROP_dimdec = 6,
    VD_DIMOPROP_dimlfac = 7,
    VD_DIMOPROP_dimlunit = 8,
    VD_DIMOPROP_dimpost = 9,
    VD_DIMOPROP_dimtm = 10,
    VD_DIMOPROP_dimtol = 11,
    VD_DIMOPROP_dimtp = 12,
    VD_DIMOPROP_dimzin = 13,
    VD_DIMOPROP_extlineColor = 14,
    VD_DIMOPROP_extlinedist1 = 15,
    VD_DIMOPROP_extlinedist2 = 16,
    VD_DIMOPROP_extlineIsvisible = 17,
    VD_DIMOPROP_lineIsInvisible = 18,
    VD_DIMOPROP_scale = 19,
    VD_DIMOPROP_textColor = 20,
    VD_DIMOPROP_textDist = 21,
    VD_DIMOPROP_textHeight = 22,
    VD_DIMOPROP_textHorJust = 23,
    VD_DIMOPROP_textIsHorizontal = 24,
    VD_DIMOPROP_textVerJust = 25
}
