/*
 * Turns the raw TextString, with its brace groups and backslash codes, into rows of vdText and
 * vdLine figures laid out in the text's own space and drawn under ECSMatrix. CalculateEntities
 * drives the build: ParseMtext and ProcessEscapeCommand keep a stack of Command objects, MakeText
 * turns each run into figures on mLine, and Addline closes rows into mLines with per-row indent
 * and tab entries. FtiaxeGrammes wraps rows to BoxWidth, then FixHeights,
 * ClearVoidTextsandFixXprops, FixSeires, FixTextBox and FixAlligment measure, clean, stack and
 * justify them. A non-null mTextBox marks a finished build, and Update clears it so the next
 * TextBox, BoundingBox or Draw read rebuilds.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdFigures
{
        /// <summary>
        /// Exposed to COM through IvdMText only. ClassInterfaceType.None stops the runtime from
        /// generating a class interface, so COM clients see just the members of the default
        /// interface. The fixed Guid gives the class a stable COM identity.
        /// </summary>
        [ComVisible(true)]
        [ClassInterface(ClassInterfaceType.None)]
        [ComDefaultInterface(typeof(IvdMText))]
        [Guid("56CB5CFD-2CCB-4302-B969-1D3D6A4E25DD")]
        public sealed class vdMText : vdFigure, IvdMText, IAlignToView, IvdTextCommon
        {
            public const string classname = "vdMText";
            /// <summary>
            /// One formatting code on the stack that MakeText applies. CommandName picks the
            /// meaning and the field that is read: Valueshort for "color" and "aligment";
            /// Valuedouble for "width", "oblique", "charspace", "truecolor" and an absolute
            /// "height"; ValuedoubleX for a relative "height"; and the Font fields for "font".
            /// Codes with no value, such as "enter", "paragraph", "underline", "overline" and
            /// "strikethrough", use only the name. Each stack is copied before a command is added,
            /// so a nested group never changes its parent's list.
            /// </summary>
            private class Command
            {
                public double Valuedouble;

                public short Valueshort;
                public string CommandName = "";
                /// <summary>
                /// -1 is the "not relative" marker. The "height" case in MakeText multiplies by
                /// ValuedoubleX only when it differs from -1, and otherwise sets Valuedouble as an
                /// absolute height. ProcessEscapeCommand writes this field only for a value ending
                /// in 'x'.
                /// </summary>
                public double ValuedoubleX = -1;
                /// <summary>
                /// Only "font" commands read this field, and ProcessEscapeCommand sets it from the
                /// code's text when it creates one, so this start value is replaced before use.
                /// </summary>
                public string FontName = "Arial";
                public bool Fontbold;
                public bool Fontitalic;
                public bool Fontc;
                public double Fontp;
            }

            /// <summary>
            /// Starts with the document's active text style, thickness, justification and line
            /// spacing.
            /// </summary>
            public vdMText(vdDocument doc)
                : this()
            {
                // The document is attached first because the defaults that follow are taken from
                // it: the active text style, thickness, justification and line spacing.
                this.SetUnRegisterDocument(doc);
                this.setDocumentDefaults();
            }

            /// <summary>
            /// The values go through the public setters, so each one raises the modify events and
            /// adds a history entry. The TextString setter also passes the string through the
            /// reader's conversion before storing it.
            /// </summary>
            public vdMText(vdDocument doc, string textstring, gPoint insertionpoint, double height)
                : this(doc)
            {
                this.TextString = textstring;
                this.InsertionPoint = insertionpoint;
                this.Height = height;
            }

            /// <summary>
            /// Raw stored height, which is the value that is saved and copied by MatchProperties. A
            /// value of 0 means "use the style height" and is resolved by the Height getter.
            /// InitializeProperties sets it to 0, while a plain new instance starts at 2.5.
            /// </summary>
            private double mHeight = 2.5;

            /// <summary>
            /// Chooses how FixSeires and GetLineStartPoint space rows: by each row's measured
            /// height (TextHeightDepended) or by the entity Height for every row (Exact).
            /// </summary>
            private LineSpaceFlag mLineSpaceStyle;


            private gPoint mInsertionPoint;

            private double mRotation;

            /// <summary>
            /// Can be null, for example before deserialization fills it. The TextString getter
            /// turns null into an empty string, while CalculateEntities returns without building
            /// anything when it is null.
            /// </summary>
            private string mTextString;

            [IgnoreFromObjectWalker]
            private vdTextstyle mStyle;

            private VdConstVerJust mVerJustify;
            private VdConstHorJust mHorJustify;
            /// <summary>
            /// Multiplier used by FixSeires and GetLineStartPoint. With factor 1 and a row as tall
            /// as Height, the gap between rows is 2/3 of the row height.
            /// </summary>
            private double mLineSpacingFactor = 1;

            /// <summary>
            /// Wrapping width in the text's own units. 0 means rows are never cut. For
            /// right-justified text with no width set, FixAlligment writes the widest row into this
            /// field, so later layouts wrap to that width.
            /// </summary>
            private double mBoxWidth;

            /// <summary>
            /// Width that the text box actually spans: BoxWidth when it is set, otherwise the
            /// widest row, as found by FixTextBox and refreshed by FixAlligment.
            /// </summary>
            private double mtmpBoxWidth;

            private Vector mExtrusionVector;
            private double mThickness;

            /// <summary>
            /// The BACKWARD and UPSIDEDOWN bits mirror the text inside ECSMatrix. Transformby
            /// toggles them when a mirroring matrix is applied and the document mirrors text.
            /// </summary>
            private VdConstTextstyleFlag mFlag;
            /// <summary>
            /// Layout box in the text's own coordinates. Null means "not built yet": Update sets it
            /// to null, and CalculateEntities returns at once while it holds a box, even an empty
            /// one.
            /// </summary>
            private Box mTextBox;
            /// <summary>
            /// Current paragraph indent from the last "l" item of a \p code. Addline copies it into
            /// Lineparagraphs for each row it closes, and CalculateEntities resets it to 0 before
            /// each parse.
            /// </summary>
            private double paragraph;
            /// <summary>
            /// Current first-line indent from an "i" or "xi" item of a \p code. Addline copies it
            /// into StartLines, and CalculateEntities resets it to 0 before each parse.
            /// </summary>
            private double startline;
            private bool mAlignToView;

            /// <summary>
            /// Size for view-aligned drawing, passed to PushAlignToView. Any value above 0 also
            /// makes the bounding box view-dependent and limits the grips to the insertion point.
            /// </summary>
            private int mAlignToViewSize;

            /// <summary>
            /// Local background mask. While it is null, every mask getter reads the style's mask
            /// instead. The first mask setter creates it, and from then on the style's mask is not
            /// consulted at all.
            /// </summary>
            private BkMask mBackGroundMask;
            /// <summary>
            /// When set, FixWidths may cut a row inside a word, one character at a time, instead of
            /// only at spaces.
            /// </summary>
            internal bool mBreakCharacters;

            /// <summary>
            /// Finished rows, each a list of figures whose positions are in the text's own space.
            /// After FixSeires the rows run downward from y 0, and after FixAlligment they are
            /// shifted for justification. Figures without an owner here are disposed by ClearLines.
            /// </summary>
            [IgnoreFromObjectWalker] internal vdArray<vdArray<vdFigure>> mLines = new vdArray<vdArray<vdFigure>>();
            /// <summary>
            /// Row that MakeText is filling. Addline moves it into mLines and starts a new one, and
            /// CalculateEntities adds the final row itself when it has figures.
            /// </summary>
            [IgnoreFromObjectWalker] private vdArray<vdFigure> mLine = new vdArray<vdFigure>();
            /// <summary>
            /// One height per row of mLines, rebuilt by FixHeights and read by
            /// ClearVoidTextsandFixXprops, FixSeires and GetLineStartPoint. It must be rebuilt
            /// after any change to the rows, because these readers index it by row.
            /// </summary>
            [IgnoreFromObjectWalker] private vdArray<double> LineHeights = new vdArray<double>();
            /// <summary>
            /// Paragraph indent per row, read by Calcwidth through the row index it is given.
            /// Addline and FixWidths keep it in step with StartLines and tabs.
            /// </summary>
            [IgnoreFromObjectWalker] private vdArray<double> Lineparagraphs = new vdArray<double>();
            /// <summary>
            /// First-line indent per row. When FixWidths splits a row, it inserts a copy of that
            /// row's entry here, in Lineparagraphs and in tabs, so the new row has entries at the
            /// same index.
            /// </summary>
            [IgnoreFromObjectWalker] private vdArray<double> StartLines = new vdArray<double>();
            /// <summary>
            /// Unit of the indents in Lineparagraphs and StartLines: 0 counts them in space widths,
            /// 1 in drawing units. ProcessParagraphCommand sets 1, and CalculateEntities resets it
            /// to 0 before each parse.
            /// </summary>
            private int mParagraphType;
            /// <summary>
            /// Set when a paragraph break was parsed. CalculateEntities then gives the last row the
            /// current paragraph indent as well.
            /// </summary>
            private bool mIsLastParagraph;

            /// <summary>
            /// Tab stop list that Addline and CalculateEntities append to tabs once per row.
            /// CalcTab reads the row's list and falls back to stops every 4 text heights when the
            /// list is empty.
            /// </summary>
            [IgnoreFromObjectWalker] private vdArray<double> tab = new vdArray<double>();
            [IgnoreFromObjectWalker] private vdArray<vdArray<double>> tabs = new vdArray<vdArray<double>>();

            /// <summary>
            /// Marks a text owned by a leader. Explode reads it to find that leader and clear its
            /// link to this text.
            /// </summary>
            internal bool misLeaderMtext = false;
            internal byte mbreakUpdateWhileMoving = 0;
            /// <summary>
            /// Set once a \S stack code has been parsed. It makes FixWidths look for "sfactor" runs
            /// before it cuts a row, so stack parts stay together.
            /// </summary>
            private bool HasSFactor;


            /// <summary>
            /// Used by the deserializer. The document and defaults are set later.
            /// </summary>
            public vdMText()
            {
            }

            /// <summary>
            /// Read-only view of misLeaderMtext.
            /// </summary>
            public bool isLeaderMtext
            {
                get
                {
                    return this.misLeaderMtext;
                }
            }

            /// <summary>
            /// Returns null unless the border is on and has a colour. The polyline is closed and
            /// placed in world space.
            /// </summary>
            public vdPolyline GetBackgroundBorderPolyline()
            {
                // A border is built only when the border flag, possibly inherited from the style,
                // is on and a border colour can be found.
                if (BackgroundMaskBorder && this.BackGroundMaskBorderColor != null)
                {
                    // A copy, so growing it by the offset leaves the cached TextBox unchanged.
                    // Reading TextBox may run the full layout first.
                    var bxBorder = new Box(TextBox);
                    bxBorder.AddWidth(this.BackGroundMaskOffset);
                    // The box corners become the polyline vertices. They stay in the text's own
                    // space until the ECS transform below.
                    var gps = bxBorder.TogPoints();
                    if (gps != null && gps.Count > 0)
                    {
                        var polyBorder = new vdPolyline(Document);
                        // Takes the common figure properties from this text first, so the
                        // border-specific values set next override them.
                        polyBorder.MatchProperties(this, Document);
                        polyBorder.Flag = VdConstPlineFlag.PlFlagCLOSE;
                        polyBorder.PenColor.CopyFrom(BackGroundMaskBorderColor);
                        polyBorder.VertexList.AddRange(gps);
                        polyBorder.LineWeight = this.BackGroundMaskBorderPenWidth;
                        // Moves the outline from the text's own space into world coordinates,
                        // where Draw places the text through the same matrix.
                        polyBorder.Transformby(this.ECSMatrix);
                        return polyBorder;
                    }
                }
                return null;
            }

            [GlobalizedCategory("BackGround")]
            [GlobalizedDisplayName("BackgroundMaskBorder")]
            [GlobalizedDescription("Get/Set a boolean value that represents if the BackgroundMaskBorder color will be used.")]
            [ScriptSerialize(false)]
            public bool BackgroundMaskBorder
            {
                get
                {
                    // A local mask, once created, overrides the style's mask entirely. These
                    // getters fall back to the style only while no local mask exists.
                    if (this.mBackGroundMask != null)
                        return this.mBackGroundMask.IsBorderValid;
                    else
                        return this.Style != null && this.Style.mBackGroundMask != null
                            && this.Style.mBackGroundMask.IsBorderValid;

                }
                set
                {
                    // The first set always creates a local mask, even when the value matches the
                    // one inherited from the style.
                    if (this.mBackGroundMask != null && this.mBackGroundMask.IsBorderValid == value)
                        return;
                    // A listener can cancel the change here. AddHistory records the new value
                    // before the field changes, and RaiseOnAfterModify reports it afterwards; the
                    // other setters in this class follow the same order.
                    if (!this.RaiseOnBeforeModify("BackgroundMaskBorder", value))
                        return;
                    this.AddHistory("BackgroundMaskBorder", value);
                    if (this.mBackGroundMask == null)
                        this.mBackGroundMask = new BkMask();
                    this.mBackGroundMask.IsBorderValid = value;
                    this.RaiseOnAfterModify("BackgroundMaskBorder");
                }
            }
            [GlobalizedCategory("BackGround")]
            [GlobalizedDisplayName("BackGroundMaskBorderPenWidth")]
            [GlobalizedDescription("Get/Set the object's backgroundMaskBorder pen width in drawing units.")]
            [ScriptSerialize(VdConstLineWeight.LW_0)]
            public VdConstLineWeight BackGroundMaskBorderPenWidth
            {
                get
                {
                    if (this.mBackGroundMask != null)
                        return this.mBackGroundMask.BorderPenWidth;                        
                    else if (this.Style != null && this.Style.mBackGroundMask != null)
                        return this.Style.mBackGroundMask.BorderPenWidth;                        
                    return VdConstLineWeight.LW_0;
                }
                set
                {

                    // Compares with the resolved value, which may come from the style. Assigning
                    // the inherited pen width therefore creates no local mask, unlike the
                    // BackgroundMaskBorder setter.
                    if (this.BackGroundMaskBorderPenWidth== value)
                        return;
                    if (!this.RaiseOnBeforeModify("BackGroundMaskBorderPenWidth", value))
                        return;

                    this.AddHistory("BackGroundMaskBorderPenWidth", value);
                    if (this.mBackGroundMask == null)
                        this.mBackGroundMask = new BkMask();
                    this.mBackGroundMask.BorderPenWidth = value;
                    this.RaiseOnAfterModify("BackGroundMaskBorderPenWidth");
                    
                }
            }
            [GlobalizedCategory("BackGround")]
            [GlobalizedDisplayName("BackGroundMaskBorderColor")]
            [GlobalizedDescription("Get/Set the vdColor that the border of the mtext will be drawn.")]
            [ScriptSerialize("Empty")]
            public vdColor BackGroundMaskBorderColor
            {
                get
                {
                    if (this.mBackGroundMask != null)
                        return this.mBackGroundMask.GetBorderColor(this);
                    else if (this.Style != null && this.Style.mBackGroundMask != null)
                        return this.Style.mBackGroundMask.GetBorderColor(this);
                    // Null when neither this text nor its style has a mask. Draw and
                    // GetBackgroundBorderPolyline test for null before they use the colour.
                    return null;
                }
                set
                {
                    // There is no equality check, so every assignment, even of the same colour,
                    // creates the local mask and adds a history entry. From then on the style's
                    // mask is no longer read.
                    if (!this.RaiseOnBeforeModify("BackGroundMaskBorderColor", value))
                        return;

                    this.AddHistory("BackGroundMaskBorderColor", value);
                    if (this.mBackGroundMask == null)
                        this.mBackGroundMask = new BkMask();
                    this.mBackGroundMask.SetBorderColor(value);
                    this.RaiseOnAfterModify("BackGroundMaskBorderColor");
                }
            }
            [GlobalizedCategory("BackGround")]
            [GlobalizedDisplayName("BackGroundMask")]
            [GlobalizedDescription("Get/Set a boolean value that represents if the backgroundmask color will be used.")]
            [ScriptSerialize(false)]
            public bool BackGroundMask
            {
                get
                {
                    if (this.mBackGroundMask != null)
                        return this.mBackGroundMask.IsValid;
                    else
                        return this.Style != null && this.Style.mBackGroundMask != null
                            && this.Style.mBackGroundMask.IsValid;
                        
                }
                set
                {
                    if (this.mBackGroundMask != null && this.mBackGroundMask.IsValid == value)
                        return;
                    if (!this.RaiseOnBeforeModify("BackGroundMask", value))
                        return;
                    this.AddHistory("BackGroundMask", value);
                    if (this.mBackGroundMask == null)
                        this.mBackGroundMask = new BkMask();
                    this.mBackGroundMask.IsValid = value;
                    this.RaiseOnAfterModify("BackGroundMask");
                }
            }

            [GlobalizedCategory("BackGround")]
            [GlobalizedDisplayName("BackGroundMaskOffset")]
            [GlobalizedDescription("Get/Set the object's backgroundMask offset.")]
            [ScriptSerialize(0.0)]
            [System.ComponentModel.EditorAttribute(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
            [System.ComponentModel.TypeConverterAttribute(typeof(DoubleLinearConverter))]
            public double BackGroundMaskOffset
            {
                get
                {
                    if (this.mBackGroundMask != null)
                        return this.mBackGroundMask.Offset;
                    else if (this.Style != null && this.Style.mBackGroundMask != null)
                        return this.Style.mBackGroundMask.Offset;
                    return 0.0;
                }
                set
                {
                     // Compared with the resolved offset within the length tolerance, so assigning
                     // the style's own offset leaves the mask untouched. Transformby scales this
                     // value only when a local mask exists.
                     if (MiviTro.Geometry.Globals.AreEqualLength(this.BackGroundMaskOffset, value))
                        return;
                    if (!this.RaiseOnBeforeModify("BackGroundMaskOffset", value))
                        return;
                    
                    this.AddHistory("BackGroundMaskOffset", value);
                    if (this.mBackGroundMask == null)
                        this.mBackGroundMask = new BkMask();
                    this.mBackGroundMask.Offset = value;
                    this.RaiseOnAfterModify("BackGroundMaskOffset");
                }
            }

            [GlobalizedCategory("BackGround")]
            [GlobalizedDisplayName("BackGroundMaskColor")]
            [GlobalizedDescription("Get/Set the vdColor that will fill the box of the mtext.")]
            [ScriptSerialize("Empty")]
            public vdColor BackGroundMaskColor
            {
                get
                {
                    if (this.mBackGroundMask != null)
                        return this.mBackGroundMask.GetColor(this);
                    else if (this.Style != null && this.Style.mBackGroundMask != null)
                        return this.Style.mBackGroundMask.GetColor(this);
                    return null;
                }
                set
                {
                    // Like the border colour, any assignment creates the local mask, so later mask
                    // reads ignore the style even if the colour matches.
                    if (!this.RaiseOnBeforeModify("BackGroundMaskColor", value))
                        return;
                    this.AddHistory("BackGroundMaskColor", value);
                    if (this.mBackGroundMask == null)
                        this.mBackGroundMask = new BkMask();
                    this.mBackGroundMask.SetColor(value);
                    this.RaiseOnAfterModify("BackGroundMaskColor");
                }
            }

            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("LineSpaceStyle")]
            [GlobalizedDescription("Get/Set the line spacing style of the vdMtext object.")]
            public LineSpaceFlag LineSpaceStyle
            {
                get
                {
                    return this.mLineSpaceStyle;
                }
                set
                {
                    // Unlike the Style setter, this setter does not call Update itself.
                    if (this.LineSpaceStyle.Equals(value))
                        return;
                    if (!this.RaiseOnBeforeModify("LineSpaceStyle", value))
                        return;
                    LineSpaceFlag old_value = this.LineSpaceStyle;
                    this.AddHistory("LineSpaceStyle", value);
                    this.mLineSpaceStyle = value;
                    this.RaiseOnAfterModify("LineSpaceStyle");
                }
            }

            [GlobalizedCategory("Geometry")]
            [GlobalizedDisplayName("Thickness")]
            [GlobalizedDescription("Get/Set the object's thickness in Drawing Units.")]
            [ScriptSerialize(0.0)]
            [System.ComponentModel.EditorAttribute(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
            [System.ComponentModel.TypeConverterAttribute(typeof(DoubleLinearConverter))]
            public double Thickness               
            {
                get
                {
                    return this.mThickness;
                }
                set
                {
                    // AreEqualLength compares within the library's length tolerance, so a change
                    // smaller than that tolerance is ignored and records no history.
                    if (MiviTro.Geometry.Globals.AreEqualLength(this.Thickness, value))
                        return;
                    if (!this.RaiseOnBeforeModify("Thickness", value))
                        return;
                    this.AddHistory("Thickness", value);
                    this.mThickness = value;
                    this.RaiseOnAfterModify("Thickness");
                }
            }
            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("LineSpacingFactor")]
            [GlobalizedDescription("Get/Set a value adjusting the space be3tween the lines of the Mtext.")]
            [System.ComponentModel.TypeConverterAttribute(typeof(DoubleLinearConverterDecimalDefault))]
            public double LineSpacingFactor
            {
                get
                {
                    return this.mLineSpacingFactor;
                }
                set
                {
                    // Compared with the scale tolerance rather than the length one, since this is
                    // a unitless factor.
                    if (MiviTro.Geometry.Globals.AreEqualScale(this.LineSpacingFactor, value))
                        return;
                    if (!this.RaiseOnBeforeModify("LineSpacingFactor", value))
                        return;
                    this.AddHistory("LineSpacingFactor", value);
                    this.mLineSpacingFactor = value;
                    this.RaiseOnAfterModify("LineSpacingFactor");
                }
            }
            [GlobalizedCategory("Geometry")]
            [GlobalizedDisplayName("ExtrusionVector")]
            [GlobalizedDescription("Get/Set the extrusion vector of the Mtext object.")]
            [ScriptSerialize]
            public Vector ExtrusionVector
            {
                get
                {
                    // Created on first read, so the getter never returns null and callers may
                    // write into the returned vector.
                    if (this.mExtrusionVector == (gPoint)null)
                        this.mExtrusionVector = new Vector();
                    return this.mExtrusionVector;
                }
                set
                {
                    if (this.ExtrusionVector.Equals(value))
                        return;

                    if (!this.RaiseOnBeforeModify("ExtrusionVector", value))
                        return;
                    this.AddHistory("ExtrusionVector", value);
                    // The values are copied into the stored vector, so the caller's object is not
                    // kept by this text.
                    this.ExtrusionVector.CopyFrom(value);
                    this.RaiseOnAfterModify("ExtrusionVector");
                }
            }
            [GlobalizedCategory("Geometry")]
            [GlobalizedDisplayName("BoxWidth")]
            [GlobalizedDescription("The width of the Mtext object in drawing units.Lines are broken if they exceed this value.")]
            [ScriptSerialize(0.0)]
            [System.ComponentModel.EditorAttribute(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
            [System.ComponentModel.TypeConverterAttribute(typeof(DoubleLinearConverter))]
            public double BoxWidth
            {
                get
                {
                    return this.mBoxWidth;
                }
                set
                {
                    if (MiviTro.Geometry.Globals.AreEqualLength(this.BoxWidth, value))
                        return;
                    if (!this.RaiseOnBeforeModify("BoxWidth", value))
                        return;
                    this.AddHistory("BoxWidth", value);
                    this.mBoxWidth = value;
                    this.RaiseOnAfterModify("BoxWidth");
                }
            }

            [GlobalizedCategory("Geometry")]
            [GlobalizedDisplayName("InsertionPoint")]
            [GlobalizedDescription("Get/Set the insertion point of the vdMtext object in World Coordinate System(WCS).")]
            [ScriptSerialize]
            [EditorAttribute(typeof(vdPickPointDialog), typeof(UITypeEditor))]
            public gPoint InsertionPoint
            {
                get
                {
                    // Created on first read, so the getter never returns null. DeSerialize may
                    // later replace the field with the stored point.
                    if (this.mInsertionPoint == null)
                        this.mInsertionPoint = new gPoint();
                    return this.mInsertionPoint;
                }
                set
                {
                    if (this.InsertionPoint.AreEqual(value))
                        return;
                    if (!this.RaiseOnBeforeModify("InsertionPoint", value))
                        return;
                    this.AddHistory("InsertionPoint", value);
                    // Copied into the existing point, so the caller's object is not kept by this
                    // text.
                    this.InsertionPoint.CopyFrom(value);
                    this.RaiseOnAfterModify("InsertionPoint");
                }
            }
            [BrowsableAttribute(false)]
            public double StringScale
            {
                get
                {
                    // Scale from font units to drawing units. Example: Height 2.5 and Ascent 1.25
                    // gives 2.
                    return this.Height / this.Style.GrTextStyle.Ascent;
                }
            }
            [GlobalizedCategory("Geometry")]
            [GlobalizedDisplayName("Height")]
            [GlobalizedDescription("The height of the texts of the Mtext object.")]
            [ScriptSerialize]
            [EditorAttribute(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
            [System.ComponentModel.TypeConverterAttribute(typeof(DoubleLinearConverter))]
            public double Height
            {
                // A stored 0 falls back to the style height, and a 0 or negative result falls back
                // to 2.5. The raw mHeight is what is saved.
                get
                {
                    double height = this.mHeight;

                    if (MiviTro.Geometry.Globals.AreEqual(height, 0.0, MiviTro.Geometry.Globals.DefaultTextSizeEquality) && this.Style != null)
                        height = this.Style.Height;

                    if (MiviTro.Geometry.Globals.AreEqual(height, 0.0, MiviTro.Geometry.Globals.DefaultTextSizeEquality) || height < 0)
                        height = 2.5;
                    return height;
                }
                set
                {
                    // Compares against the raw field, so setting 0 over a stored 0 is a no-op even
                    // when the style height is used.
                    if (MiviTro.Geometry.Globals.AreEqualLength(this.mHeight, value))
                        return;
                    if (!this.RaiseOnBeforeModify("Height", value))
                        return;
                    this.AddHistory("Height", value);
                    this.mHeight = value;
                    this.RaiseOnAfterModify("Height");
                }
            }
            [GlobalizedCategory("Geometry")]
            [GlobalizedDisplayName("Rotation")]
            [GlobalizedDescription("The rotation of the Mtext object. All texts consisting the object will be rotated using this value.")]
            [EditorAttribute(typeof(getAngleUITypeEditor), typeof(UITypeEditor))]
            [System.ComponentModel.TypeConverterAttribute(typeof(DoubleAngularConverter))]
            [ScriptSerialize(0.0)]
            public double Rotation
            {
                get
                {
                    return this.mRotation;
                }
                set
                {
                    if (MiviTro.Geometry.Globals.AreEqualAngle(this.Rotation, value))
                        return;
                    if (!this.RaiseOnBeforeModify("Rotation", value))
                        return;
                    this.AddHistory("Rotation", value);
                    this.mRotation = value;
                    this.RaiseOnAfterModify("Rotation");
                }
            }

            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("TextString")]
            [GlobalizedDescription("The string that describes the Mtext object.")]
            [ScriptSerialize(CharacterAnalyzer = true)]
            public string TextString
            {
                get
                {
                    if (this.mTextString == null)
                        this.mTextString = "";
                    return this.mTextString;
                }
                set
                {
                    if (this.TextString.Equals(value))
                        return;
                    if (!this.RaiseOnBeforeModify("TextString", value))
                        return;
                    this.AddHistory("TextString", value);
                    // The string passes through the reader's conversion before it is stored.
                    // Resetting the counter lets a changed text be rebuilt even after slow
                    // layouts.
                    this.mTextString = MiviTro.Professional.Serialize.vdfReader.ConvertString(value);
                    this.mbreakUpdateWhileMoving = 0;
                    this.RaiseOnAfterModify("TextString");
                }
            }
            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("Style")]
            [GlobalizedDescription("This is the default vdTextstyle that the texts will inherit.")]
            [TypeConverterAttribute(typeof(TextstyleTypeConverterNoExpand))]
            [ScriptSerialize]
            public vdTextstyle Style
            {
                get
                {
                    return this.mStyle;
                }
                set
                {
                    // A reference comparison: a different style object with the same settings
                    // still counts as a change.
                    if (this.Style == value)
                        return;
                    if (!this.RaiseOnBeforeModify("Style", value))
                        return;

                    // Assigning a deleted style to a live text restores that style.
                    if (!this.Deleted && value != null && value.Deleted)
                        value.Deleted = false;

                    this.AddHistory("Style", value);
                    this.mStyle = value;
                    // The layout is rebuilt because every run takes its font metrics from the
                    // style.
                    this.Update();
                    this.RaiseOnAfterModify("Style");
                }
            }

            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("VerJustify")]
            [GlobalizedDescription("Get/Set the vertical justification of the object.")]
            [ScriptSerialize(VdConstVerJust.VdTextVerBaseLine)]
            public VdConstVerJust VerJustify
            {
                get
                {
                    return this.mVerJustify;
                }
                set
                {
                    if (this.VerJustify.Equals(value))
                        return;
                    if (!this.RaiseOnBeforeModify("VerJustify", value))
                        return;

                    VdConstVerJust old_value = this.VerJustify;
                    this.AddHistory("VerJustify", value);
                    this.mVerJustify = value;
                    this.RaiseOnAfterModify("VerJustify");
                }
            }
            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("HorJustify")]
            [GlobalizedDescription("Get/Set the Horizontal justification of the object.")]
            [ScriptSerialize(VdConstHorJust.VdTextHorLeft)]
            public VdConstHorJust HorJustify
            {
                get
                {
                    return this.mHorJustify;
                }
                set
                {
                    if (this.HorJustify.Equals(value))
                        return;
                    if (!this.RaiseOnBeforeModify("HorJustify", value))
                        return;

                    VdConstHorJust old_value = this.HorJustify;
                    this.AddHistory("HorJustify", value);
                    this.mHorJustify = value;
                    this.RaiseOnAfterModify("HorJustify");
                }
            }
            /// <summary>
            /// Reading the box can start a full layout through CalculateEntities. It can still
            /// return null when there is no document.
            /// </summary>
            [BrowsableAttribute(false)]
            public Box TextBox
            {
                get
                {
                    if (this.mTextBox == null)
                        this.CalculateEntities(true);
                    return this.mTextBox;
                }
            }

            /// <summary>
            /// Built once under a lock and kept until Update clears it. It is the union of the
            /// figures, plus the text box and its offset when a mask is on, grown by thickness and
            /// moved to world space. An empty text box leaves it empty.
            /// </summary>
            public override Box BoundingBox
            {
                get
                {
                    // The box is checked once without the lock and again inside it. Concurrent
                    // readers thus build it only once, and later reads skip the lock.
                    if (this.mBoundBox.IsEmpty)
                    {
                        lock (this)
                        {
                            // A missing text box, or one whose corners coincide, returns the
                            // still-empty box without filling it, so the next read tries again.
                            if (this.TextBox == null || this.TextBox.Min.Equals(this.TextBox.Max))
                                return this.mBoundBox;
                            if (this.mBoundBox.IsEmpty)
                            {
                                if (this.TextBox.IsEmpty)
                                    return this.mBoundBox;
                                // With the mask on, the text box itself is added, so the bounds
                                // cover the mask area even where no glyph reaches.
                                if (BackGroundMask)
                                    this.mBoundBox.AddBox(this.TextBox);
                                foreach (vdArray<vdFigure> ls in this.mLines)
                                    foreach (vdFigure fig in ls)
                                        this.mBoundBox.AddBox(fig.BoundingBox);
                                if (BackGroundMask)
                                    this.mBoundBox.AddWidth(BackGroundMaskOffset);
                                // Thickness widens the box before the ECS transform moves it into
                                // world space.
                                this.mBoundBox.ExpandBy(this.Thickness);
                                this.mBoundBox.TransformBy(this.ECSMatrix);
                                // Marks the box as view-dependent when the text is aligned to the
                                // view. Invalidate reads this flag.
                                this.mBoundBox.AlignToView = this.AlignToView || this.AlignToViewSize > 0;
                            }
                            return this.mBoundBox;
                        }
                    }
                    else
                        return this.mBoundBox;
                }
            }

            [GlobalizedCategory("Misc")]
            [GlobalizedDisplayName("AlignToView")]
            [GlobalizedDescription("Defines if the plane of the object is relative to the current view")]
            public bool AlignToView
            {
                get
                {
                    return this.mAlignToView;
                }
                set
                {
                    if (this.mAlignToView == value)
                        return;
                    if (!this.RaiseOnBeforeModify("AlignToView", value))
                        return;
                    this.AddHistory("AlignToView", value);
                    this.mAlignToView = value;
                    this.RaiseOnAfterModify("AlignToView");
                }
            }

            [GlobalizedCategory("Misc")]
            [GlobalizedDisplayName("AlignToViewSize")]
            [GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
            [ScriptSerialize(0)]
            public int AlignToViewSize
            {
                get
                {
                    return this.mAlignToViewSize;
                }
                set
                {
                    if (this.mAlignToViewSize == value)
                        return;
                    if (!this.RaiseOnBeforeModify("AlignToViewSize", value))
                        return;
                    this.AddHistory("AlignToViewSize", value);
                    this.mAlignToViewSize = value;
                    this.RaiseOnAfterModify("AlignToViewSize");
                }
            }

            [BrowsableAttribute(false)]
            [GlobalizedCategory("Text")]
            [GlobalizedDisplayName("Flag")]
            [GlobalizedDescription("Get/Set a flag indicating how the letters of the text will be drawn.")]
            [ScriptSerialize(VdConstTextstyleFlag.LEFTTORIGHT)]
            public VdConstTextstyleFlag Flag
            {
                get
                {
                    return this.mFlag;
                }
                set
                {
                    if (this.mFlag.Equals(value))
                        return;
                    if (!this.RaiseOnBeforeModify("Flag", value))
                        return;
                    VdConstTextstyleFlag old_value = this.Flag;
                    this.AddHistory("Flag", value);
                    this.mFlag = value;
                    this.RaiseOnAfterModify("Flag");
                }
            }

            [GlobalizedCategory("Misc")]
            [GlobalizedDisplayName("BreakCharacters")]
            [GlobalizedDescription("Get/Set a value representing if the Mtext will cut new lines (when BoxWidth is not 0.0) for every character and not only spaces.")]
            public bool BreakCharacters
            {
                get
                {
                    return this.mBreakCharacters;
                }
                set
                {
                    if (this.mBreakCharacters == value)
                        return;
                    if (!this.RaiseOnBeforeModify("BreakCharacters", value))
                        return;
                    this.AddHistory("BreakCharacters", value);
                    this.mBreakCharacters = value;
                    this.RaiseOnAfterModify("BreakCharacters");
                }
            }

            public override void InternalSetOwner(vdBaseObject owner)
            {
                base.InternalSetOwner(owner);
            }

            /// <summary>
            /// View-aligned text depends on the view, so the whole document view is invalidated.
            /// </summary>
            public override void Invalidate()
            {
                // Invalidates this entity's own area first.
                base.Invalidate();

                if (this.Document != null && this.BoundingBox.AlignToView)
                {
                    this.Document.Invalidate(Rectangle.Empty);
                }
            }

            public override void GetTableDependecies(vdTableDependeciesArgs args)
            {
                // The base class checks the object itself first. When the searched object was
                // already found there, nothing more is added.
                base.GetTableDependecies(args);
                if (args.IsObjectFound)
                    return;

                // A deleted text reports no dependencies at all.
                if (this.Deleted)
                    return;
                // The style is reported, and then its own dependencies are collected through it.
                args.AddItem(this.Style);

                if (this.Style != null)
                    this.Style.GetTableDependecies(args);
            }


            /// <summary>
            /// Colour index 0 means ByBlock and 256 means ByLayer. Other values are shifted down by
            /// one before they are stored.
            /// </summary>
            private void fixcolor(short color, vdColor textcolor)
            {
                // Example: index 1 is stored as 0 and index 7 as 6.
                if (color == 0)
                {
                    textcolor.ByBlock = true;
                    return;
                }

                if (color == 256)
                {
                    textcolor.ByLayer = true;
                    return;
                }
                textcolor.ColorIndex = (short)(color - 1);
            }

            /// <summary>
            /// Index just before the brace that closes the first group opened after position j.
            /// With no such brace, the result is the text length minus 1.
            /// </summary>
            private int FindAggyles(string Text, int j)
            {
                // Nesting is counted from index 0, not from j, so braces before j also count.
                // Example: for "{ab}" and j 0, the level returns to 0 at index 3, so 2 is
                // returned.
                int agglevel = 0;
                bool foundAgglevel = false;
                int i = 0;
                for (i = 0; i < Text.Length; i++)
                {
                    if (Text[i] == '{')
                    {
                        agglevel++;
                        foundAgglevel = true;
                    }
                    if (Text[i] == '}') agglevel--;
                    if ((foundAgglevel == true) && (agglevel == 0) && (i > j)) break;
                }
                // The same i − 1 is returned after a break and after a full scan. A full scan ends
                // with i equal to the text length.
                return i - 1;
            }

            /// <summary>
            /// Counts braces that are not escaped with a backslash. A brace at index 0 is never
            /// counted, and FixAggyles then only adds braces that are missing at the ends.
            /// </summary>
            private bool FindCountAggyles(string Allstr)
            {
                // Example: in "\{a}" the '{' follows a backslash and is not counted, while the '}'
                // is, so the counts differ and FixAggyles is applied.
                int startaggcount = 0;
                int endaggcount = 0;
                for (int i = 0; i < Allstr.Length; i++)
                {
                    if (Allstr[i] == '{')
                        if (i > 0)
                            if (Allstr[i - 1] != '\\')
                                startaggcount++;
                    if (Allstr[i] == '}')
                        if (i > 0)
                            if (Allstr[i - 1] != '\\')
                                endaggcount++;
                }
                if (startaggcount != endaggcount)
                    return false;
                return true;
            }

            private string FixAggyles(string Allstr)
            {
                // Example: "a}" becomes "{a}" and "{a" becomes "{a}". A string that already starts
                // and ends with braces is returned unchanged, even when its inner counts differ.
                if (!Allstr.StartsWith("{"))
                    Allstr = "{" + Allstr;
                if (!Allstr.EndsWith("}"))
                    Allstr = Allstr + "}";
                return Allstr;
            }

            /// <summary>
            /// Removes a "^I" marker left at the start of a text, deletes texts that end up empty,
            /// and lowers "aligment" texts in tall lines. Value 1 raises a text by half the height
            /// difference (centred) and value 2 by all of it (top). It uses LineHeights, so it must
            /// run after FixHeights and before FixSeires.
            /// </summary>
            private void ClearVoidTextsandFixXprops()
            {
                // Row index into LineHeights, advanced once per row of mLines.
                int i = 0;
                foreach (vdArray<vdFigure> lines in this.mLines)
                {
                    for (int j = 0; j < lines.Count; j++)
                    {
                        vdFigure fig = lines[j];
                        vdText text = fig as vdText;
                        if (text != null)
                        {
                            if (text.TextString.StartsWith("^I"))
                                text.TextString = text.TextString.Substring(2, text.TextString.Length - 2);

                            if (text.TextString == "")
                            {
                                // The list shrinks, so j steps back and the figure that moved into
                                // slot j is checked next.
                                lines.RemoveItem(fig);
                                j--;
                            }
                            else if (text.XProperties.Count != 0)
                            {
                                foreach (vdXProperty xPropertie in text.XProperties)
                                {
                                    if (xPropertie == null)
                                        continue;
                                    if (xPropertie.Name != "aligment") continue;

                                    // MakeText's "aligment" case stores the value as a short,
                                    // which this cast expects.
                                    short tmpval = (short)xPropertie.PropValue;
                                    // Example: a row 5 tall and a text 2.5 tall give 2.5, so value
                                    // 1 raises the text by 1.25 and value 2 by 2.5.
                                    double tmp = this.LineHeights[i] - text.Height;
                                    if (tmp > 0.0)
                                    {
                                        switch (tmpval)
                                        {
                                            case 1:
                                                text.InsertionPoint.y += tmp / 2.0;
                                                break;
                                            case 2:
                                                text.InsertionPoint.y += tmp;
                                                break;
                                        }
                                    }
                                }
                            }
                        }
                    }
                    i++;
                }
            }

            /// <summary>
            /// Finds the height of each line in mLines. For a normal text this is the top of its
            /// glyph box scaled to drawing units, never less than its Height. For a stack part at y
            /// != 0 it is its offset plus its Height, so a raised upper part makes the line taller.
            /// </summary>
            private void FixHeights()
            {
                // Rebuilt from scratch, one entry per row. A row that holds no texts gets 0.
                this.LineHeights.RemoveAll();
                double maxlineheight = 0.0;
                double templinehight = 0.0;
                string tmpstr = "";
                foreach (vdArray<vdFigure> lines in this.mLines)
                {
                    foreach (vdFigure fig in lines)
                    {
                        vdText text = fig as vdText;
                        if (text != null)
                        {
                            if (text.InsertionPoint.y == 0.0)
                            {
                                tmpstr = text.TextString.Replace("^I", "");
                                // Example: glyph box top 1.2, Ascent 1 and Height 2.5 give 3.0,
                                // which is kept because it exceeds the height of 2.5.
                                templinehight = text.Style.GrTextStyle.GetBaseTextBox(tmpstr, text.CreateExtra()).Top * (text.Height / text.Style.GrTextStyle.Ascent);

                                if (templinehight < text.Height)
                                    templinehight = text.Height;
                            }
                            else
                                templinehight = text.InsertionPoint.y + text.Height;
                            maxlineheight = Math.Max(maxlineheight, templinehight);
                        }
                    }
                    this.LineHeights.AddItem(maxlineheight);
                    maxlineheight = 0.0;
                    templinehight = 0.0;
                }
            }

            /// <summary>
            /// Right edge of the last text among the first theshtext figures. It is that text's
            /// InsertionPoint.x plus its width without trailing blanks or tab markers. It depends
            /// on x positions that Calcwidth set earlier, and returns 0 when no text is found.
            /// </summary>
            private double Calclinewidth(vdArray<vdFigure> grammh, int theshtext)
            {
                // A limit below 1 means no figure is counted.
                if (theshtext < 1) return 0.0;

                // A limit past the end is clamped to the figure count, so the search starts at the
                // last figure.
                if (theshtext > grammh.Count - 1)
                    theshtext = grammh.Count;

                // Example: with three figures, a limit of 3 starts at index 2 and a limit of 2
                // starts at index 1. A vdLine found there is skipped, and the search goes one
                // figure further left.
                vdText thistext = null;
                int tmp = 1;
                double Sumwidth = 0.0;
                string textstring = "";
                while (thistext == null)
                {
                    if (theshtext - tmp < 0)
                        break;
                    thistext = grammh[theshtext - tmp] as vdText;
                    if (thistext != null)
                    {
                        // Trailing spaces are dropped before measuring, so a row's width ends at
                        // its last visible glyph.
                        textstring = thistext.TextString.TrimEnd(' ');
                        textstring = textstring.Replace("^I", "");
                        // Glyph box width in font units, scaled by Height / Ascent and by the
                        // width factor. Example: width 2, Ascent 1, Height 2.5 and factor 1 give
                        // 5.
                        double upostiriksi = thistext.Style.GrTextStyle.GetBaseTextBox(textstring, thistext.CreateExtra()).Width * (thistext.Height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                        Sumwidth = thistext.InsertionPoint.x + upostiriksi;
                    }
                    tmp++;
                }
                return Sumwidth;
            }

            /// <summary>
            /// Gap the font leaves after a glyph, in font units: the advance plus the style's left
            /// offset minus the 'bottom' value that getShapeInfo returns. It uses the first glyph
            /// for one-character strings and the last glyph otherwise. An empty string gives 0.
            /// </summary>
            private double GetSpaceToNextChar(vdText onetext, bool isonecharstring)
            {
                char[] chararray = onetext.Style.GrTextStyle.StringToCharArray(onetext.TextString, false);
                if (chararray.Length == 0)
                    return 0;
                char tmpsymbol;
                if (isonecharstring)
                    tmpsymbol = chararray[0];
                else
                    tmpsymbol = chararray[chararray.Length - 1];
                double advanceWidth = 0.0;
                double lsb = 0.0;
                double width = 0.0;
                double top = 0.0;
                double bottom = 0.0;
                double rsb = 0.0;
                grTextStyleExtra extra = onetext.CreateExtra();
                onetext.Style.GrTextStyle.getShapeInfo(tmpsymbol, extra, out advanceWidth, out lsb, out width, out top, out bottom, out rsb);
                // Example: an advance of 0.6, an offset of 0 and a bottom of 0.5 give 0.1 font
                // units, which the caller scales to drawing units.
                return advanceWidth + onetext.Style.GrTextStyle.TopLeftOffsetX - bottom;
            }

            /// <summary>
            /// Places the figures of one line from left to right and returns the right edge of the
            /// figure at position theshtext (1-based). Texts with y == 0 are normal runs. Texts
            /// with y != 0 are stacked-fraction parts, placed in pairs. A vdLine is the slash of a
            /// diagonal fraction and is placed against the text two figures before it. The first
            /// text gets the paragraph indent: with mParagraphType 0 it is given in spaces, with
            /// type 1 in drawing units.
            /// </summary>
            private double Calcwidth(vdArray<vdFigure> grammh, int theshtext, int grammhcount)
            {
                double Sumwidth = 0.0;
                double upostiriksi = 0.0;
                double tmpspace = 0.0;
                double height = 0.0;
                bool endsWithSpace;
                string textstring = "";
                // The 1-based position of the current figure, compared with theshtext and with
                // grammh.Count.
                int i = 1;
                int movetabs = 0;
                // Set after a stacked pair is placed, so the pair's second text, already
                // positioned together with the first, is not handled again.
                bool skipnext = false;
                foreach (vdFigure fig in grammh)
                {
                    vdText thistext = fig as vdText;
                    if (skipnext)
                    {
                        skipnext = false;
                        i++;
                        continue;
                    }

                    if (thistext != null)
                    {
                        textstring = thistext.TextString;
                        height = thistext.Height;
                        if (thistext.InsertionPoint.y == 0.0)
                        {
                            if (i > theshtext)
                                break;
                            // One space is measured in drawing units as the font's space width
                            // times (Height / Ascent) times the width factor, then shortened by
                            // 5%. Example: SpaceWidth 0.5, Ascent 1, Height 2.5, width factor 1
                            // gives 0.5 × 2.5 × 0.95 = 1.1875.
                            tmpspace = thistext.Style.GrTextStyle.SpaceWidth * (height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor * 0.95;
                            if (i == 1)
                            {
                                // Example: type 0 with a paragraph indent of 2, a first-line
                                // indent of 1 and a space of 1.1875 starts the row at 3.5625.
                                if (mParagraphType == 0)
                                    Sumwidth += (Lineparagraphs[grammhcount] + StartLines[grammhcount]) * tmpspace;
                                if (mParagraphType == 1)
                                    Sumwidth += Lineparagraphs[grammhcount] + StartLines[grammhcount];
                            }

                            // A text starting with "^I" begins at the next tab stop, or at the
                            // indent when one is set. The marker itself is stripped before
                            // measuring.
                            if (thistext.TextString.StartsWith("^I"))
                            {
                                movetabs++;
                                // With no paragraph indent the text moves to the next tab stop.
                                // Otherwise it jumps to the indent, measured in spaces. Example:
                                // an indent of 4 and a space of 1.1875 put the text at 4.75.
                                if (Sumwidth >= Lineparagraphs[grammhcount] && Lineparagraphs[grammhcount] == 0)
                                    Sumwidth = this.CalcTab(Sumwidth, grammhcount);
                                else
                                    Sumwidth = Lineparagraphs[grammhcount] * tmpspace;
                                textstring = textstring.TrimStart('^');
                                textstring = textstring.TrimStart('I');
                            }
                            // The position is set before this text's width is added, so each text
                            // starts where the previous one ended.
                            thistext.InsertionPoint.x = Sumwidth;
                            endsWithSpace = textstring.EndsWith(" ");
                            if (thistext.TextString != "")
                            {
                                // The last measured text is measured without trailing blanks, so
                                // trailing spaces never count toward the line width.
                                if (i == grammh.Count || i == theshtext)
                                {
                                    textstring = textstring.TrimEnd(' ');
                                    upostiriksi = thistext.Style.GrTextStyle.GetBaseTextBox(textstring, thistext.CreateExtra()).Width * (height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                                    Sumwidth += upostiriksi;
                                }
                                else
                                {
                                    // For a text that ends in a space, the measurement includes
                                    // the first character of the next text and then subtracts that
                                    // character's width. The result keeps the real gap the font
                                    // puts between the space and the next glyph.
                                    if (endsWithSpace)
                                    {
                                        vdText nextTxt = null;
                                        double txtw = 0;
                                        string nextChar = "";
                                        if (i < grammh.Count)
                                        {
                                            nextTxt = grammh[i] as vdText;
                                            if (nextTxt != null)
                                            {
                                                if (nextTxt.TextString.Length > 0)
                                                {
                                                    nextChar = nextTxt.TextString[0].ToString();
                                                    txtw = (thistext.Style.GrTextStyle.GetBaseTextBox(nextChar, thistext.CreateExtra())).Width * (height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                                                }
                                            }
                                        }
                                        upostiriksi = (thistext.Style.GrTextStyle.GetBaseTextBox(textstring + nextChar, thistext.CreateExtra())).Width * (height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor - txtw;
                                    }
                                    else
                                    {

                                        // Without a trailing space, the font's gap after the last
                                        // glyph is added, so the next text starts one character
                                        // gap later.
                                        Box bx = thistext.Style.GrTextStyle.GetBaseTextBox(textstring, thistext.CreateExtra());
                                        tmpspace = GetSpaceToNextChar(thistext, false);
                                        upostiriksi = (bx.Width + tmpspace) * (height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                                    }
                                    Sumwidth += upostiriksi;
                                }
                                // A single character carrying "charspace" (from the \T code) has
                                // its advance replaced. Blanks scale by the factor. For factors
                                // below 1 the result is the glyph width plus (factor − 0.8) times
                                // the gap. For factors above 1 the glyph width and the gap are
                                // both scaled. A factor of exactly 1 leaves the normal advance.
                                if (thistext.TextString.Length == 1)
                                {
                                    if (thistext.XProperties.FindName("charspace") != null)
                                    {
                                        double spaceFactor = (double)thistext.XProperties.FindName("charspace").PropValue;
                                        double wc = 0.0;
                                        double tWidth = 0.0;
                                        grTextStyleExtra extra = null;
                                        extra = thistext.CreateExtra();
                                        if (thistext.TextString.Trim().Length == 0)
                                            wc = thistext.Style.GrTextStyle.SpaceWidth * (thistext.Height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                                        else
                                        {
                                            wc = thistext.Style.GrTextStyle.GetBaseTextBox(thistext.TextString, extra).Width * (thistext.Height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                                        }
                                        double space = this.GetSpaceToNextChar(thistext, true) * (thistext.Height / thistext.Style.GrTextStyle.Ascent) * thistext.WidthFactor;
                                        if (thistext.TextString.Trim().Length == 0)
                                            tWidth += wc * spaceFactor;
                                        else if (spaceFactor == 1)
                                            tWidth += 0.0;
                                        else
                                        {
                                            // Example: glyph width 1 and gap 0.2 give 1.02 for
                                            // factor 0.9 and 2.4 for factor 2.
                                            if (spaceFactor < 1)
                                            {
                                                tWidth += wc + space * (spaceFactor - 0.8);
                                            }
                                            else
                                            {
                                                tWidth += (wc * spaceFactor) + (space * spaceFactor);
                                            }
                                            // For a non-blank character, the normal advance added
                                            // above is taken back, so only the new width remains.
                                            Sumwidth -= upostiriksi;
                                        }
                                        Sumwidth += tWidth;
                                    }
                                }
                            }

                        }
                        else if (thistext.HorJustify == VdConstHorJust.VdTextHorCenter)
                        {
                            // Since i is 1-based, grammh[i − 1] is this upper text and grammh[i]
                            // the text after it, the lower part. Both are centred over the wider
                            // of the two. Example: widths 2 and 3 put both centres at Sumwidth +
                            // 1.5 and advance Sumwidth by 3.
                            double upostiriksil = 0.0;
                            double upostiriksir = 0.0;
                            vdText nextTxt = grammh[i - 1] as vdText;
                            if (nextTxt != null)
                            {
                                upostiriksil = nextTxt.Style.GrTextStyle.GetBaseTextBox(nextTxt.TextString, nextTxt.CreateExtra()).Width * (nextTxt.Height / nextTxt.Style.GrTextStyle.Ascent) * nextTxt.WidthFactor;
                            }
                            vdText thisTxt = grammh[i] as vdText;
                            if (thisTxt != null)
                            {
                                upostiriksir = thisTxt.Style.GrTextStyle.GetBaseTextBox(thisTxt.TextString, thisTxt.CreateExtra()).Width * (thisTxt.Height / thisTxt.Style.GrTextStyle.Ascent) * thisTxt.WidthFactor;
                            }
                            double upostiriks = Math.Max(upostiriksil, upostiriksir);

                            if (nextTxt != null)
                            {
                                thistext.InsertionPoint.x = Sumwidth + (upostiriks / 2);
                            }
                            if (thisTxt != null)
                            {
                                thisTxt.InsertionPoint.x = Sumwidth + (upostiriks / 2);
                            }
                            Sumwidth += upostiriks;
                            skipnext = true;
                        }
                        else if (thistext.HorJustify == VdConstHorJust.VdTextHorRight)
                        {
                            // This is the upper text of a "#" stack. Being right-justified, its
                            // insertion point at Sumwidth plus its own width puts its right edge
                            // there. The row then advances by that width plus 1.2 font gaps.
                            vdText nextTxt = fig as vdText;
                            if (nextTxt != null)
                            {
                                tmpspace = thistext.Style.GrTextStyle.SpaceToNextChar * (height / thistext.Style.GrTextStyle.Ascent) * (thistext.WidthFactor);
                                upostiriksi = nextTxt.Style.GrTextStyle.GetBaseTextBox(nextTxt.TextString, nextTxt.CreateExtra()).Width * (nextTxt.Height / nextTxt.Style.GrTextStyle.Ascent) * nextTxt.WidthFactor;
                                thistext.InsertionPoint.x = Sumwidth + upostiriksi;
                                Sumwidth += upostiriksi + (tmpspace * 1.2);
                            }
                        }
                        else
                        {
                            // Left-justified pair, from a "^" stack: both texts start at Sumwidth,
                            // and the row advances by the wider one.
                            double upostiriksil = 0.0;
                            double upostiriksir = 0.0;
                            vdText nextTxt = grammh[i - 1] as vdText;
                            if (nextTxt != null)
                            {
                                upostiriksil = nextTxt.Style.GrTextStyle.GetBaseTextBox(nextTxt.TextString, nextTxt.CreateExtra()).Width * (nextTxt.Height / nextTxt.Style.GrTextStyle.Ascent) * nextTxt.WidthFactor;
                            }
                            vdText thisTxt = grammh[i] as vdText;
                            if (thisTxt != null)
                            {
                                upostiriksir = thisTxt.Style.GrTextStyle.GetBaseTextBox(thisTxt.TextString, thisTxt.CreateExtra()).Width * (thisTxt.Height / thisTxt.Style.GrTextStyle.Ascent) * thisTxt.WidthFactor;
                            }
                            double upostiriks = Math.Max(upostiriksil, upostiriksir);
                            if (nextTxt != null)
                            {
                                thistext.InsertionPoint.x = Sumwidth;
                            }
                            if (thisTxt != null)
                            {
                                thisTxt.InsertionPoint.x = Sumwidth;
                            }
                            Sumwidth += upostiriks;
                            skipnext = true;
                        }
                        i++;

                    }
                    else
                    {
                        vdLine tmpline = fig as vdLine;
                        if (tmpline != null)
                        {
                            // The vdLine of a "#" stack. Example: a digit width a of 1, height 2.5
                            // and Sumwidth 5 give a slash from (4, 0.25) to (5.5, 4.0).
                            vdText last = null;
                            if (i > 1)
                                last = grammh[i - 2] as vdText;
                            if (last != null)
                            {
                                // The slash line is sized from the width of the digit "5" in the
                                // upper text's font, and rises 1.5 text heights.
                                double a = last.Style.GrTextStyle.GetBaseTextBox("5", last.CreateExtra()).Width * (last.Height / last.Style.GrTextStyle.Ascent) * last.WidthFactor;
                                tmpline.StartPoint.x = Sumwidth - a;
                                tmpline.StartPoint.y = height / 10;
                                tmpline.EndPoint.x = tmpline.StartPoint.x + (a * 1.5);
                                tmpline.EndPoint.y = tmpline.StartPoint.y + (height * 1.5);
                            }
                        }
                    }
                }
                return Sumwidth;
            }

            /// <summary>
            /// Next tab stop to the right of generalwidth. Explicit stops for the line are used
            /// first. Otherwise stops fall every 4 text heights. Example: Height 2.5 gives stops
            /// every 10, so a width of 12 moves to 20. With no explicit stops, a width exactly on a
            /// stop still moves to the next one. After the explicit stops, the default stops are
            /// used and a width on a stop stays there.
            /// </summary>
            private double CalcTab(double generalwidth, int grammh)
            {
                double tabspace = this.Height * 4;
                double tabx = 0.0;
                if (tabs[grammh].Count == 0)
                {
                    // Example with no explicit stops: Height 2.5 and a width of 0 give 10, one
                    // full spacing.
                    while (generalwidth >= tabx)
                        tabx += tabspace;
                    return tabx;
                }

                // The first listed stop beyond the width wins, so the list is read in its stored
                // order.
                foreach (double d in tabs[grammh])
                {
                    if (generalwidth < d)
                        return d;
                }
                tabx = 0.0;
                while (generalwidth > tabx)
                {
                    tabx += tabspace;
                }
                return tabx;
            }

            /// <summary>
            /// Wraps one parsed line so that no row is wider than mBoxWidth, and returns one or
            /// more rows. A BoxWidth of 0, or within 0.01 of 0, means "no wrapping". Text that
            /// overshoots by less than 0.01 is not split either. Figures moved to the next row lose
            /// their owner and are wrapped again by a recursive call with the next row's index.
            /// </summary>
            private vdArray<vdArray<vdFigure>> FixWidths(vdArray<vdFigure> grammh, int grammhcount, bool isCharAWord)
            {
                // Rows produced from this one line, in order. The first is grammh itself,
                // shortened when it is cut.
                vdArray<vdArray<vdFigure>> allgramm = new vdArray<vdArray<vdFigure>>();
                // Passing grammh.Count + 1 as the limit lets Calcwidth position and measure every
                // figure in the line. This also gives each figure its InsertionPoint.x, which the
                // split search below reads back.
                double tmpWidth = this.Calcwidth(grammh, grammh.Count + 1, grammhcount);
                if (this.mBoxWidth == 0)
                {
                    allgramm.AddItem(grammh);
                    return allgramm;
                }
                if (MiviTro.Geometry.Globals.AreEqual(mBoxWidth, 0, .01))
                {
                    allgramm.AddItem(grammh);
                    return allgramm;
                }

                // A row whose width equals the box within 1e-7 is kept whole.
                if (MiviTro.Geometry.Globals.AreEqual(mBoxWidth, tmpWidth, 1e-07))
                {
                    allgramm.AddItem(grammh);
                    return allgramm;
                }
                // Amount by which the row overshoots the box. An overshoot within 0.01 counts as
                // fitting.
                double sub = tmpWidth - this.mBoxWidth;
                // Whether the figure examined in the previous pass, one place to the right, held a
                // space. It decides whether a cut at the first figure may fall after it.
                bool previousLineIsBreakedByWord = false;

                if (tmpWidth > this.mBoxWidth && !MiviTro.Geometry.Globals.AreEqual(sub, 0.0, .01))
                {
                    vdArray<vdFigure> remdGrm = new vdArray<vdFigure>();
                    double tmpsubWidthNext = 0.0;
                    // Searches from the right end of the line toward its start for the first
                    // figure after which the line still fits. At i == 0 it takes the first figure
                    // anyway, so even a single word wider than the box yields a row.
                    for (int i = grammh.Count - 1; i > -1; i--)
                    {
                        string word = "";
                        string subword = "";
                        string subwordNext = "";
                        string realword = "";
                        if (i == grammh.Count - 1)
                        {
                            // The last figure uses the full width already measured above.
                            tmpsubWidthNext = tmpWidth;
                        }
                        else
                        {
                            // Right edge of the line if it ended with figure i, so the test below
                            // asks "does the line fit when cut after i?".
                            tmpsubWidthNext = this.Calclinewidth(grammh, i + 1);
                        }
                        bool haveWords = false;

                        vdText t = null;
                        int p = i;
                        // Looks forward from i for a text that holds a space. Only such text can
                        // be split at a word. A final text counts only if it has a space before
                        // its trailing blanks.
                        for (; p < grammh.Count; p++)
                        {
                            t = grammh[p] as vdText;
                            if (t != null)
                            {
                                if (p == grammh.Count - 1)
                                {
                                    if (t.TextString.TrimEnd().IndexOf(' ') != -1)
                                        haveWords = true;
                                    else
                                        continue;
                                    break;
                                }
                                if (t.TextString.IndexOf(' ') != -1)
                                {
                                    haveWords = true;
                                    break;
                                }
                            }
                        }
                        // Scanning from the right, the first i at which the row fits is where it
                        // is cut. If none fits, i 0 is used.
                        if ((tmpsubWidthNext < this.mBoxWidth) || i == 0)
                        {
                            // Without words, character breaking or char-as-word mode, no cut is
                            // made here and the search moves further left.
                            if ((haveWords || this.mBreakCharacters) || isCharAWord)
                            {
                                // In character mode the cut falls just after i when the line fits
                                // there, and at i itself when it is still too wide. In word mode
                                // the cut is at i when the first figure has no earlier word break,
                                // or when the line is still too wide.
                                if (isCharAWord || this.mBreakCharacters)
                                {
                                    if (tmpsubWidthNext < this.mBoxWidth)
                                        p = i + 1;
                                    else
                                        p = i;
                                }
                                else if (i == 0 && p == 0 && !previousLineIsBreakedByWord)
                                    p = i;
                                else if (tmpsubWidthNext > this.mBoxWidth)
                                    p = i;
                                else
                                    p = i + 1;
                                // Keeps p a valid index when the cut would fall past the last
                                // figure.
                                if (p >= grammh.Count)
                                    p--;
                                t = grammh[p] as vdText;
                                // Stacked fractions are stored as several figures marked
                                // "sfactor". The cut is moved past the whole run, so a fraction is
                                // never split between two rows.
                                if (this.HasSFactor)
                                {
                                    if (t.XProperties.FindName("sfactor") != null)
                                    {
                                        int sfactorCount = 0;
                                        // Counts the figures from p up to and including the first
                                        // one without "sfactor", then moves past them. Example:
                                        // "sfactor" on p and p + 1 only gives a count of 3, so p
                                        // moves 4 places, clamped to the last figure.
                                        for (int j = p; j < grammh.Count - 1; j++)
                                        {
                                            sfactorCount++;
                                            if (grammh[j].XProperties.FindName("sfactor") == null)
                                                break;
                                        }
                                        p += sfactorCount + 1;

                                        if (p > grammh.Count - 1)
                                            p = grammh.Count - 1;

                                        t = grammh[p] as vdText;
                                    }
                                }

                                int removeitems = 0;
                                // Figures after the cut move to the overflow row. Their owner is
                                // cleared so ClearLines treats them as owned by this entity and
                                // disposes them later.
                                for (int s = p + 1; s < grammh.Count; s++)
                                {
                                    grammh[s].InternalSetOwner(null);
                                    remdGrm.AddItem(grammh[s]);
                                    removeitems++;
                                }
                                // Removed from the end, as many as were copied, so grammh now ends
                                // at the cut figure.
                                for (int s = 0; s < removeitems; s++)
                                {
                                    grammh.RemoveAt(grammh.Count - 1);
                                }
                                int realpos = 0;
                                // Cuts the text at the cut point one word (or one character) at a
                                // time from the right. Each pass makes the tail longer until the
                                // row fits or no words are left. subwordNext carries the pieces
                                // already cut off, so the tail keeps its original order. Example:
                                // "aa bb cc" first becomes "aa bb" + " cc", then "aa" + " bb cc".
                                do
                                {
                                    realword = t.TextString;
                                    // Character mode cuts off one character per pass. Word mode
                                    // cuts at the last space, which moves to the tail.
                                    if (mBreakCharacters || isCharAWord)
                                    {
                                        realpos = realword.Length - 1;
                                        if (realpos == 0 && realword.Length == 1)
                                            break;
                                    }
                                    else
                                        realpos = realword.LastIndexOf(' ');

                                    bool istabsinrealword = realword.Contains("^I");
                                    // No place to cut is left inside this text. A lone tab marker
                                    // moves whole to the next row, and text holding a tab keeps
                                    // only the marker here. When p is 0 the text stays on this
                                    // row, so the loop cannot produce an empty first row.
                                    if ((realpos < 0) || (realpos == realword.Length - 1))
                                    {
                                        if (realword == "^I")
                                        {
                                            word = "";
                                            subword = "^I";
                                            t.InternalSetTextString(word);
                                        }
                                        else if (istabsinrealword)
                                        {
                                            word = "^I";
                                            subword = realword.Replace("^I", "");
                                            subword += subwordNext;
                                            t.InternalSetTextString(word);
                                        }
                                        if (p == 0)
                                        {
                                            break;
                                        }
                                        subword = t.TextString + subword;
                                        t.InternalSetTextString("");
                                        break;
                                    }
                                    word = realword.Substring(0, realpos);
                                    subword = realword.Substring(realpos, realword.Length - realpos);
                                    subword += subwordNext;
                                    t.InternalSetTextString(word);

                                    // Width of the row with the shortened text, tested by the loop
                                    // condition.
                                    tmpsubWidthNext = Calclinewidth(grammh, p + 1);
                                    subwordNext = subword;
                                } while (word.Trim().Length != 0 && tmpsubWidthNext > this.mBoxWidth);
                                // Nothing real was split off from the first figure, so there is no
                                // overflow text to carry.
                                if (subword.Trim().Length == 0 && p == 0)
                                    break;

                                // The tail becomes a new text with the cut text's properties. Its
                                // x is set again when Calcwidth lays out the next row.
                                vdText addtext = new vdText();
                                addtext.MatchProperties(t, null);
                                addtext.InternalSetTextString(subword);
                                // When nothing else moved, the overflow row is just the tail.
                                if (remdGrm.Count == 0)
                                {
                                    remdGrm.AddItem(addtext);
                                    break;
                                }
                                // A tail that is only one space is dropped when other figures
                                // already fill the overflow row.
                                if (addtext.TextString != " ")
                                    remdGrm.InsertAt(0, addtext);
                                break;
                            }
                        }
                        // Stored for the next pass, which examines the figure to the left.
                        previousLineIsBreakedByWord = haveWords;
                    }
                    // This row is kept as it now stands, ending at the cut.
                    allgramm.AddItem(grammh);
                    if (remdGrm.Count > 0)
                    {
                        vdText txt = null;
                        int i = 0; 
                        // Drops leading blank texts from the overflow row, so the next row does
                        // not start with a space. A row with only one figure keeps it even if it
                        // is blank.
                        while (txt == null)
                        {
                            if (i == remdGrm.Count)
                                break;
                            txt = remdGrm[i] as vdText;
                            if (remdGrm.Count == 1)
                                break;
                            if (txt != null && txt.TextString.Trim() == "")
                            {
                                remdGrm.RemoveAt(i);
                                txt = null;
                            }
                            else
                                i++;

                            if (txt != null && txt.TextString.Trim() != "")
                                break;
                        }
                        txt.InternalSetTextString(txt.TextString.TrimStart());
                        // The per-line tab, indent and first-line lists get a copy of this line's
                        // entry, so the new row has its own entry. All three inserts must stay
                        // together or the lists stop matching mLines.
                        tabs.InsertAt(grammhcount, tabs[grammhcount]);
                        Lineparagraphs.InsertAt(grammhcount, Lineparagraphs[grammhcount]);
                        StartLines.InsertAt(grammhcount, StartLines[grammhcount]);
                        // Recursion wraps the overflow as the next row. grammhcount + 1 indexes
                        // the entries just inserted for it.
                        allgramm.AddRange(this.FixWidths(remdGrm, grammhcount + 1, isCharAWord));
                    }
                    return allgramm;
                }
                // A row narrower than the box comes back unchanged as a single row.
                allgramm.AddItem(grammh);
                return allgramm;
            }

            /// <summary>
            /// Closes the current line and starts a new one. The line-start indent and paragraph
            /// indent are stored for the closed line. A paragraph indent applies only after the
            /// first line, then the next line's entries are appended. The shared tab list object is
            /// added, not a copy.
            /// </summary>
            private void Addline(bool isparagraph)
            {
                this.mLines.AddItem(this.mLine);
                this.mLine = new vdArray<vdFigure>();
                // The closed row's first-line entry takes the current startline, and the new row
                // starts with the same value.
                this.StartLines[this.StartLines.Count - 1] = this.startline;
                this.StartLines.AddItem(this.startline);
                // Example: starting from [0], two paragraph breaks with indent p give [0, p] and
                // then [0, p, p], so the first row never gets the paragraph indent.
                if (isparagraph && this.Lineparagraphs.Count != 1)
                    this.Lineparagraphs[this.Lineparagraphs.Count - 1] = this.paragraph;
                else
                    this.Lineparagraphs[this.Lineparagraphs.Count - 1] = 0;
                if (isparagraph)
                    this.Lineparagraphs.AddItem(this.paragraph);
                else
                    this.Lineparagraphs.AddItem(0.0);
                this.tabs.AddItem(this.tab);
            }

            /// <summary>
            /// True when the document can find the named font file.
            /// </summary>
            private bool CheckIfIsShx(string font)
            {
                if (this.Document == null)
                    return false;
                string dummy = "";
                // Only whether FindFile succeeds matters. The path it finds is not used.
                return this.Document.FindFile(font, out dummy);
            }

            /// <summary>
            /// Turns one run of text and the active command stack into figures on mLine. The
            /// commands are applied in stack order, so later (more nested) commands override
            /// earlier ones. With Text2 set, the run is a stacked fraction: Text is the upper part
            /// with its separator still attached, and Text2 is the lower part. After a "charspace"
            /// command the run is split into one text per character, and later commands must also
            /// reach those copies through 'chars'.
            /// </summary>
            private void MakeText(vdArray<Command> Commands, string Text, string Text2)
            {
                // Set by "enter" and "paragraph" commands. The row is closed only after this run's
                // figures are added.
                bool forceline = false;
                bool forceparagraph = false;
                vdText t = new vdText();
                // Starts from this entity's common properties. The lines below then override the
                // ones a part needs.
                t.MatchProperties(this, null);
                // Pen, line weight and line type are ByBlock, so the parts take the entity's own
                // settings when drawn under its matrix. Explode replaces ByBlock colours with the
                // entity's pen colour.
                t.PenColor.ByBlock = true;
                t.LineWeight = VdConstLineWeight.LW_BYBLOCK;
                // This line needs a document. CalculateEntities returns before parsing when there
                // is none.
                t.LineType = this.Document.LineTypes.ByBlock;
                t.VerJustify = VdConstVerJust.VdTextVerBaseLine;
                t.HorJustify = VdConstHorJust.VdTextHorLeft;
                t.InternalSetTextString(Text);
                // Uses the resolved height, so a stored 0 already stands for the style height
                // here.
                t.Height = this.Height;
                // Width factor 0 is the starting value. A \W command sets the real factor.
                t.WidthFactor = 0.0;
                t.AlignToView = this.AlignToView;
                t.BackGroundMask = false;
                t.BackgroundMaskBorder = false;
                // Inline font codes may replace this with a per-font document style below.
                t.Style = this.Style;
                int c = 0;
                vdArray<vdFigure> chars = null;
                foreach (Command comm in Commands)
                {
                    string command = comm.CommandName;
                    switch (command)
                    {
                        case "color":
                            this.fixcolor(comm.Valueshort, t.PenColor);
                            if (chars != null)
                                foreach (vdFigure fig in chars)
                                {
                                    this.fixcolor(comm.Valueshort, fig.PenColor);
                                }
                            break;
                        case "font":
                            vdTextstyle ts = null;
                            // A font other than the style's font gets a shared document style
                            // named "VDMTEXTSTYLE_" plus the font name. It is created once by
                            // copying the current style. A font given as "main,big" sets both the
                            // normal and the big font. A name with no extension gets ".shx" when
                            // the document can find that file.
                            if ((this.Document != null) && (string.Compare(comm.FontName, this.Style.FontFile, true) != 0))
                            {
                                string stylename = "VDMTEXTSTYLE_" + comm.FontName;
                                ts = this.Document.MtextStyles.FindName(stylename);
                                if (ts == null)
                                {
                                    // Created from the current style, so the new style keeps its
                                    // other settings and differs only in the font files set below.
                                    ts = this.Document.MtextStyles.Add(stylename);
                                    ts.MatchProperties(Style, Document);
                                    ts.Name = stylename;
                                }

                                string newfont = comm.FontName;
                                if (newfont.IndexOf(',') >= 0)
                                {
                                    string[] nameArray = newfont.Split(',');
                                    if (nameArray.Length == 2)
                                    {
                                        // Example: "main,big" with no extensions gives "main.shx"
                                        // when the document can find "main" or "main.shx", and
                                        // "main" otherwise. The big font is handled the same way.
                                        if (Activator.IsExtensionOf(nameArray[0], ".shx") || Activator.IsExtensionOf(nameArray[0], ".ttf"))
                                            ts.FontFile = nameArray[0];
                                        else
                                            if (CheckIfIsShx(nameArray[0]) || CheckIfIsShx(nameArray[0] + ".shx"))
                                                ts.FontFile = nameArray[0] + ".shx";
                                            else
                                                ts.FontFile = nameArray[0];

                                        if (Activator.IsExtensionOf(nameArray[1], ".shx") || Activator.IsExtensionOf(nameArray[1], ".ttf"))
                                            ts.BigFontFile = nameArray[1];
                                        else
                                            if (CheckIfIsShx(nameArray[1]) || CheckIfIsShx(nameArray[1] + ".shx"))
                                                ts.BigFontFile = nameArray[1] + ".shx";
                                            else
                                                ts.BigFontFile = nameArray[1];
                                    }
                                    else
                                        ts.FontFile = comm.FontName;
                                }
                                else if (newfont.IndexOf('.') >= 0)
                                    ts.FontFile = newfont;
                                else
                                    if (Activator.IsExtensionOf(newfont, ".shx") || Activator.IsExtensionOf(newfont, ".ttf"))
                                    ts.FontFile = newfont;
                                else
                                        if (CheckIfIsShx(newfont) || CheckIfIsShx(newfont + ".shx"))
                                    ts.FontFile = newfont + ".shx";
                                else
                                    ts.FontFile = newfont;
                            }
                            else
                            {
                                ts = this.Style;
                            }
                            t.Style = ts;
                            if (comm.Fontbold)
                                t.Bold = true;
                            else
                                t.Bold = false;
                            // Italic is shown as the default obliquing angle rather than an italic
                            // face.
                            if (comm.Fontitalic)
                                t.ObliqueAngle = grTextStyleExtra.DefaultObliquingAngle;
                            else
                                t.ObliqueAngle = 0.0;

                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.Style = ts;
                                    if (comm.Fontbold)
                                        fig.Bold = true;
                                    else
                                        fig.Bold = false;
                                    if (comm.Fontitalic)
                                        fig.ObliqueAngle = grTextStyleExtra.DefaultObliquingAngle;
                                    else
                                        fig.ObliqueAngle = 0.0;
                                }
                            break;
                        case "width":
                            t.WidthFactor = comm.Valuedouble;
                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.WidthFactor = comm.Valuedouble;
                                }
                            break;
                        case "height":
                            // Relative heights multiply, so nested codes compound. Example: Height
                            // 2.5 with \H2x; inside \H3x; gives 15.
                            if (comm.ValuedoubleX != -1)
                            {
                                t.Height *= comm.ValuedoubleX;
                                if (chars != null)
                                    foreach (vdText fig in chars)
                                    {
                                        fig.Height *= comm.ValuedoubleX;
                                    }
                                break;
                            }
                            // An absolute height replaces any earlier value, including earlier
                            // relative ones.
                            t.Height = comm.Valuedouble;
                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.Height = comm.Valuedouble;
                                }
                            break;
                        case "oblique":
                            t.ObliqueAngle = comm.Valuedouble;
                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.ObliqueAngle = comm.Valuedouble;
                                }
                            break;
                        case "overline":
                            // The flags are OR-ed together, so over-, under- and strike lines
                            // combine.
                            t.TextLine |= grTextStyleExtra.TextLineFlags.OverLine;
                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.TextLine |= grTextStyleExtra.TextLineFlags.OverLine;
                                }
                            break;
                        case "underline":
                            t.TextLine |= grTextStyleExtra.TextLineFlags.UnderLine;
                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.TextLine |= grTextStyleExtra.TextLineFlags.UnderLine;
                                }
                            break;
                        case "strikethrough":
                            t.TextLine |= grTextStyleExtra.TextLineFlags.CenterLine;
                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.TextLine |= grTextStyleExtra.TextLineFlags.CenterLine;
                                }
                            break;
                        case "enter":
                            forceline = true;
                            break;
                        case "paragraph":
                            forceline = true;
                            forceparagraph = true;
                            this.mIsLastParagraph = true;
                            break;
                        case "aligment":
                            // Stack parts do not take vertical alignment.
                            if (Text2 != null)
                                break;
                            vdXProperty xalligment = t.XProperties.FindName("aligment");
                            if (xalligment == null)
                            {
                                xalligment = new vdXProperty();
                                xalligment.Name = "aligment";
                                xalligment.PropValue = comm.Valueshort;
                                if (t.XProperties.Count == 0)
                                    t.XProperties.AddItem(xalligment);
                                else
                                    t.XProperties.InsertAt(0, xalligment);
                            }
                            else
                                xalligment.PropValue = comm.Valueshort;
                            break;
                        case "charspace":
                            // A factor of 1 changes nothing, so no per-character split is made.
                            if (MiviTro.Geometry.Globals.AreEqualLength(comm.Valuedouble, 1) == false)
                            {
                                vdXProperty charspace = new vdXProperty();
                                charspace.Name = "charspace";
                                charspace.PropValue = comm.Valuedouble;
                                vdXProperty tmp = t.XProperties.FindName("charspace");
                                if (tmp != null)
                                    tmp.PropValue = comm.Valuedouble;
                                else
                                    t.XProperties.AddItem(charspace);
                                // Each character becomes its own text so Calcwidth can space them.
                                // The last copy loses "charspace", so no extra gap is added after
                                // the run.
                                chars = new vdArray<vdFigure>();
                                string TextS = t.TextString;
                                char[] characters = TextS.ToCharArray();
                                vdText tmpt = null;
                                int count = 0;
                                // XProperties are copied in full here so every character copy
                                // carries "charspace" and "aligment".
                                Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.All);
                                foreach (char ch in characters)
                                {
                                    tmpt = new vdText();
                                    tmpt.MatchProperties(t, null);
                                    tmpt.InternalSetTextString(ch.ToString());
                                    tmpt.InsertionPoint.y = t.InsertionPoint.y;
                                    chars.AddItem(tmpt);
                                    ++count;
                                    if (count == TextS.Length)
                                    {
                                        tmp = tmpt.XProperties.FindName("charspace");
                                        if (tmp != null)
                                            tmpt.XProperties.RemoveItem(tmp);
                                    }
                                }
                                Document.PopMatchXproperties();
                            }
                            break;
                        case "truecolor":
                            // The packed value holds red in its lowest byte, then green, then
                            // blue. Example: 0x0000FF gives red 255, green 0, blue 0.
                            int yDigit = (int)comm.Valuedouble;
                            t.PenColor.ColorFlag = vdColor.ColorType.ByColor;
                            t.PenColor.Blue = (byte)((yDigit >> 16) & 0xFF);
                            t.PenColor.Green = (byte)((yDigit >> 8) & 0xFF);
                            t.PenColor.Red = (byte)((yDigit >> 0) & 0xFF);

                            if (chars != null)
                                foreach (vdText fig in chars)
                                {
                                    fig.PenColor.ColorFlag = vdColor.ColorType.ByColor;
                                    fig.PenColor.Blue = (byte)((yDigit >> 16) & 0xFF);
                                    fig.PenColor.Green = (byte)((yDigit >> 8) & 0xFF);
                                    fig.PenColor.Red = (byte)((yDigit >> 0) & 0xFF);
                                }

                            break;
                    }
                }
                // Nothing is added when the style has no usable font. A line break command in the
                // same run is lost too, because the return comes before Addline.
                if (t.Style == null || t.Style.GrTextStyle.IsClear())
                    return;


                // The per-character copies replace t. t itself is not added to the row.
                if (chars != null)
                {
                    foreach (vdFigure fig in chars)
                        this.mLine.AddItem(fig);
                }
                else
                    if (Text2 != null)
                    {
                        // The upper part of a stack is raised by 4/3 of the text height. Example:
                        // Height 3 puts it at y = 4.
                        const double sFactor = 1.3333333333333333;
                        bool up = true;
                        vdText txt2 = new vdText();
                        vdLine line = null;
                        txt2.MatchProperties(t, null);
                        // A "/" stack gets a bar under the wider part: an underline on the upper
                        // part or an overline on the lower part. Both parts are centred.
                        if (Text.EndsWith("/"))
                        {
                            // Text still ends with its separator, so equal visible lengths show as
                            // Text one longer than Text2. Example: "12/" and "34" are measured,
                            // and otherwise the longer string gets the bar.
                            if ((Text.Length - 1) == Text2.Length)
                            {
                                string text1 = Text.TrimEnd(' ').Remove(Text.Length - 1);
                                double up1 = t.Style.GrTextStyle.GetBaseTextBox(text1, t.CreateExtra()).Width * (t.Height / t.Style.GrTextStyle.Ascent) * t.WidthFactor;
                                string text2 = Text2.TrimEnd(' ');
                                double up2 = t.Style.GrTextStyle.GetBaseTextBox(text2, t.CreateExtra()).Width * (t.Height / t.Style.GrTextStyle.Ascent) * t.WidthFactor;
                                if (up1 > up2)
                                    t.TextLine |= grTextStyleExtra.TextLineFlags.UnderLine;
                                else
                                    txt2.TextLine |= grTextStyleExtra.TextLineFlags.OverLine;
                            }
                            else if (Text.Length > Text2.Length)
                                t.TextLine |= grTextStyleExtra.TextLineFlags.UnderLine;
                            else
                                txt2.TextLine |= grTextStyleExtra.TextLineFlags.OverLine;

                            t.HorJustify = VdConstHorJust.VdTextHorCenter;
                            txt2.HorJustify = VdConstHorJust.VdTextHorCenter;
                            up = false;
                        }
                        if (Text.EndsWith("^"))
                        {
                            t.HorJustify = VdConstHorJust.VdTextHorLeft;
                            up = false;
                        }
                        // Raises the upper part of "/" and "^" stacks. The "#" case below replaces
                        // this height.
                        if (Text != "")
                        {
                            t.InsertionPoint.y = sFactor * t.Height;
                        }
                        // A "#" stack is diagonal. The upper part is right-aligned one height up,
                        // and a vdLine added between the two parts is later sized in Calcwidth.
                        if (Text.EndsWith("#"))
                        {
                            t.HorJustify = VdConstHorJust.VdTextHorRight;
                            t.InsertionPoint.y = t.Height;
                            line = new vdLine();
                            line.MatchProperties(t, null);
                            up = false;
                        }


                        if (Text != "")
                        {
                            // The separator character is removed from the upper text for all three
                            // stack kinds.
                            if (!up)
                                Text = Text.Substring(0, Text.Length - 1);
                            t.InternalSetTextString(Text);
                            txt2.InternalSetTextString(Text2);
                            // These marks keep FixWidths from cutting through the stack.
                            t.XProperties.AddItem("sfactor", "up");
                            txt2.XProperties.AddItem("sfactor", "down");
                            this.mLine.AddItem(t);
                            if (line != null)
                            {
                                line.InternalSetOwner(null);
                                this.mLine.AddItem(line);
                            }
                            this.mLine.AddItem(txt2);
                        }
                        else
                        {
                            // With an empty upper part, only the lower text is added. It stays at
                            // y 0, so Calcwidth lays it out as a normal run.
                            t.XProperties.AddItem("sfactor", "up");
                            t.InternalSetTextString(Text2);
                            this.mLine.AddItem(t);
                        }
                    }
                    else
                    {
                        const bool tabfix = true;
                        // Splitting at spaces gives each word its own text, which FixWidths needs
                        // in order to break lines between words. Every word except the last keeps
                        // its trailing space.
                        string[] sz = t.TextString.Split(new char[] { ' ' });

                        if (sz.Length > 1 & tabfix)
                        {
                            int i = 0;
                            int count = sz.Length;
                            foreach (string tmp in sz)
                            {
                                // Each word is a clone of t, so all the formatting applied above
                                // carries over to it.
                                vdText txt = t.Clone(null) as vdText;
                                if (i == count - 1)
                                    txt.InternalSetTextString(tmp);
                                else
                                    txt.InternalSetTextString(tmp + " ");
                                i++;
                                this.mLine.AddItem(txt);
                            }
                        }
                        else
                        {
                            this.mLine.AddItem(t);
                        }
                    }
                if (forceline)
                {
                    // forceline with forceparagraph gives Addline(true). A plain line break gives
                    // Addline(false).
                    bool tmp = !forceparagraph;
                    this.Addline(!tmp);
                }
            }

            /// <summary>
            /// True when the text has no formatting codes. Line breaks ('\n', \N, \P, \n) are
            /// allowed only when supportnewline is set. Escapes not listed here do not make the
            /// text complex.
            /// </summary>
            internal static bool ISMTEXTSIMPLE(string textstring, bool supportnewline)
            {
                if (textstring == null)
                    return false;
                string Allstr = new string(textstring.ToCharArray());
                for (int i = 0; i < Allstr.Length; i++)
                {
                    char comm = Allstr[i];
                    switch (comm)
                    {
                        case '\n':
                            if (!supportnewline)
                                return false;
                            break;
                        case '{':
                            return false;
                        case '}':
                            return false;
                        case '^':
                            return false;
                        case '\t':
                            return false;
                        case '\\':
                            // A backslash at the very end is ignored. Example: "a\Pb" is simple
                            // only with supportnewline, and a doubled backslash is never simple.
                            if (Allstr.Length > i + 1)
                            {
                                i++;
                                switch (Allstr[i])
                                {
                                    case 'L':
                                    case 'A':
                                    case 'C':
                                    case 'F':
                                    case 'Q':
                                    case 'S':
                                    case 'T':
                                    case 'W':
                                    case 'H':
                                    case 'O':
                                    case '^':
                                    case 'f':
                                    case 'h':
                                    case 'o':
                                    case 'c':
                                    case 'l':
                                    case 'p':
                                    case 'w':
                                    case '~':
                                        return false;
                                    case 'N':
                                    case 'P':
                                    case 'n':
                                        if (!supportnewline)
                                            return false;
                                        break;
                                    case '\\':
                                        return false;
                                    default:
                                        break;
                                }
                            }
                            break;
                        default:
                            break;


                    }
                }
                return true;
            }



            public bool IsMtextSimple()
            {
                // Uses the raw field, so a null text counts as not simple.
                return vdMText.ISMTEXTSIMPLE(this.mTextString, true);
            }


            /// <summary>
            /// Maps a 1-based line and a visible character position to an index in the raw text,
            /// skipping formatting codes. Each stack character counts as one position, and an
            /// unknown escape counts as two. Returns the text length when the position is not
            /// found.
            /// </summary>
            internal int FindRealPosition(int line, int position)
            {
                string Allstr = new string(this.mTextString.ToCharArray());
                char comm;
                int i;
                int l = 1;
                int pos = 0;
                string stringheight = "";
                for (i = 0; i < Allstr.Length; i++)
                {
                    comm = Allstr[i];


                    if (position != 0 && l == line)
                        if (pos >= position)
                            return i;

                    switch (comm)
                    {
                        // A newline on the target line, with the position not yet passed, returns
                        // the newline's own index. A position past the end of a line therefore
                        // lands on its break.
                        case '\n':
                            if (l == line && pos <= position)
                                return i;
                            l++;
                            pos = 0;
                            break;
                        case '{':
                            break;
                        case '}':
                            break;
                        case '\t':
                            break;
                        // A caret pair such as "^I" is skipped as a whole and counts no position.
                        case '^':
                            i++;
                            break;
                        case '\\':
                            string Parameter = "";
                            if (Allstr.Length > i + 1)
                            {
                                i++;
                                switch (Allstr[i])
                                {
                                    case 'L':
                                    case 'O':
                                    case '^':
                                    case 'l':
                                    case 'o':
                                    case '{':
                                    case '}':
                                    case '~':
                                        break;
                                    case 'N':
                                    case 'P':
                                    case 'n':
                                        // \N, \P and \n end a line like '\n' does. The index
                                        // returned for them is that of the backslash.
                                        if (l == line)
                                            if (pos >= position)
                                                return i - 1;
                                        l++;
                                        pos = 0;
                                        break;
                                    // An escaped backslash is one visible character.
                                    case '\\':
                                        if (position == 0 && l == line)
                                            if (pos >= position)
                                                return i;
                                        pos++;
                                        break;
                                    // Paragraph codes are skipped up to their ';' and count no
                                    // position.
                                    case 'p':
                                        i++;
                                        while ((i < Allstr.Length) && (Allstr[i] != ';'))
                                        {
                                            Parameter += Allstr[i].ToString();
                                            i++;
                                        }
                                        break;
                                    case 'T':
                                        i++;
                                        while ((i < Allstr.Length) && (Allstr[i] != ';'))
                                        {
                                            char r = Allstr[i];
                                            if (r == '.' || char.IsDigit(r))
                                                Parameter += r.ToString();
                                            else
                                                break;
                                            i++;
                                        }
                                        break;
                                    case 'A':
                                        Parameter = "";
                                        i++;
                                        while ((i < Allstr.Length - 1) && (Allstr[i] != ';'))
                                        {
                                            char r = Allstr[i];
                                            if (char.IsDigit(r))
                                                Parameter += r.ToString();
                                            else
                                                break;
                                            i++;
                                        }
                                        break;
                                    case 'H':
                                    case 'h':
                                        i++;
                                        while ((i < Allstr.Length - 1) && (Allstr[i] != ';'))
                                        {
                                            char r = Allstr[i];
                                            if (r == 'X')
                                                r = 'x';
                                            if (r == 'x' || r == '.' || char.IsDigit(r))
                                            {
                                                stringheight += r.ToString();
                                                i++;
                                            }
                                            else
                                                break;
                                        }
                                        if (Allstr[i] != ';')
                                            i--;
                                        break;
                                    case 'W':
                                    case 'w':
                                        {
                                            Parameter = "";
                                            i++;
                                            while (char.IsDigit(Allstr[i]) || Allstr[i] == '.')
                                            {
                                                Parameter += Allstr[i].ToString();
                                                i++;
                                            }
                                            string ex = Allstr.Substring(i);
                                            ex = ex.TrimStart(';');
                                            if (ex.StartsWith("x;"))
                                            {
                                                ex = ex.TrimStart('x', ';');
                                                i++;
                                            }
                                        }
                                        break;
                                    // Font codes are skipped with their name and flags. They count
                                    // no position.
                                    case 'F':
                                    case 'f':
                                        if (Allstr.Length < 3)
                                        {
                                            i++;
                                            break;
                                        }
                                        else if (Allstr[i + 1] == '|')
                                            Parameter = this.Style.FontFile;
                                        else
                                            do
                                            {
                                                i++;
                                                Parameter += Allstr[i].ToString();
                                                if (Allstr[i + 1] == '|' || Allstr[i + 1] == ';')
                                                    break;
                                            } while (i + 1 < Allstr.Length - 1);

                                        if (i + 1 == Allstr.Length - 1)
                                        {
                                            i++;
                                            break;
                                        }

                                        if (Parameter.Length == 0)
                                            break;

                                        while (Allstr[i + 1] != ';')
                                        {
                                            i++;
                                            switch (comm)
                                            {
                                                case 'b':
                                                    i++;
                                                    break;
                                                case 'i':
                                                    i++;
                                                    break;
                                                case 'c':
                                                    i++;
                                                    break;
                                                case 'p':
                                                    string pitch = "";
                                                    i++;
                                                    while (Allstr[i] != '|' && Allstr[i] != ';')
                                                    {
                                                        pitch += Allstr[i].ToString();
                                                        i++;
                                                    }
                                                    i--;
                                                    break;
                                            }
                                        }
                                        i++;
                                        break;
                                    // Colour numbers are skipped. \c also skips the character
                                    // after its digits when digits were found.
                                    case 'c':
                                        i++;
                                        while (char.IsDigit(Allstr[i]))
                                        {
                                            Parameter += Allstr[i].ToString();
                                            i++;
                                        }
                                        if (Parameter.Length != 0)
                                            i++;
                                        break;
                                    case 'C':
                                        i++;
                                        while (char.IsDigit(Allstr[i]))
                                        {
                                            Parameter += Allstr[i].ToString();
                                            i++;
                                        }
                                        if (Allstr[i] != ';')
                                            i--;
                                        break;
                                    case 'Q':
                                        i++;
                                        while (char.IsDigit(Allstr[i]) || Allstr[i] == '.')
                                        {
                                            Parameter += Allstr[i].ToString();
                                            i++;
                                        }
                                        if (Allstr[i] != ';')
                                            i--;
                                        break;
                                    // Stack codes count each character of the upper and lower
                                    // parts, except the separators, as one position.
                                    case 'S':
                                        i++;
                                        int s = i;
                                        while (i < Allstr.Length)
                                        {
                                            if (Allstr[i] == ';')
                                                break;
                                            Parameter += Allstr[i].ToString();
                                            i++;
                                        }
                                        int et1 = 0;
                                        string UpString = "";
                                        string DownString = "";
                                        if (Parameter.Length > 0)
                                        {
                                            for (int y = 0; y < Parameter.Length; y++)
                                            {

                                                if (Parameter[y] == '/' || Parameter[y] == '#' || Parameter[y] == '^')
                                                {
                                                    et1 = y;
                                                    break;
                                                }
                                            }
                                            UpString = Parameter.Substring(0, et1 + 1).Trim();

                                            DownString = "";
                                            if (UpString != "")
                                                DownString = Parameter.Substring(et1 + 1, Parameter.Length - et1 - 1).Trim();
                                            else
                                                DownString = Parameter;
                                            for (int yy = 0; yy < UpString.Length; yy++)
                                            {
                                                if (UpString[yy] != '/' && UpString[yy] != '#' && UpString[yy] != '^')
                                                {
                                                    if (l == line)
                                                        if (pos >= position)
                                                            return s++;
                                                    pos++;
                                                    s++;
                                                }
                                            }
                                            for (int yy = 0; yy < DownString.Length; yy++)
                                            {
                                                if (DownString[yy] != '/' && DownString[yy] != '#' && DownString[yy] != '^')
                                                {
                                                    if (l == line)
                                                        if (pos >= position)
                                                            return s++;
                                                    pos++;
                                                    s++;
                                                }
                                            }
                                        }
                                        break;
                                    default:
                                        {
                                            if (position == 0 && l == line)
                                                if (pos >= position)
                                                    return i;
                                            pos += 2;
                                            break;
                                        }
                                }
                            }
                            break;
                        default:
                            if (position == 0 && l == line)
                                if (pos >= position)
                                    return i;
                            pos++;
                            break;
                    }
                }
                return this.TextString.Length;

            }

            /// <summary>
            /// Reads the text until a closing brace that ends a non-empty run, or until the end of
            /// the text. It returns the number of characters consumed, so the caller can skip them.
            /// Commands is the stack of active formatting. Nested groups and escape codes get
            /// copies of it, so their changes end with the group.
            /// </summary>
            private int ParseMtext(vdArray<Command> Commands, string Text)
            {
                // Plain characters of the current run. They are turned into figures through
                // MakeText when a brace, line break, tab or code ends the run.
                string tmpstr = "";
                int len = Text.Length;
                for (int i = 0; i < len; i++)
                {
                    var ch = Text[i];
                    switch (ch)
                    {
                        // A '}' with nothing gathered is skipped. Only a brace that ends real text
                        // ends this group.
                        case '}':
                            if (tmpstr.Length <= 0)
                                continue;
                            this.MakeText(Commands, tmpstr, null);
                            // The caller adds the returned index to its own, skipping the text
                            // this group consumed.
                            return i;

                        case '{':
                            if (tmpstr.Length > 0)
                            {
                                // Text before the group is emitted with the outer commands, before
                                // the group's own commands apply.
                                this.MakeText(Commands, tmpstr, null);
                            }
                            vdArray<Command> newCmds = new vdArray<Command>();
                            newCmds.AddRange(Commands);
                            // The group's text is copied up to its matching brace. When that brace
                            // is the last character, the rest of the text is used.
                            int end = this.FindAggyles(Text, i);
                            string aggylestr = Text.Length <= end + 1 ? Text.Substring(i + 1) : Text.Substring(i + 1, end - i + 1);
                            // A group that begins with a line break code consumes one character
                            // less, so the outer loop does not skip the character after the group.
                            bool forcedline = ((Text.Length > i + 2) && (Text[i + 1] == '\\') && ((Text[i + 2] == 'P') || (Text[i + 2] == 'N') || (Text[i + 2] == 'n')));
                            i += this.ParseMtext(newCmds, aggylestr);
                            if (forcedline)
                                i--;
                            tmpstr = "";
                            continue;
                        case '\n':
                            // A newline adds "enter" only for this run, so the current commands go
                            // on after the break.
                            vdArray<Command> newCmds2 = new vdArray<Command>();
                            newCmds2.AddRange(Commands);
                            newCmds2.AddItem(new Command() { CommandName = "enter" });
                            this.MakeText(newCmds2, tmpstr, null);
                            tmpstr = "";
                            continue;
                        // "^I" starts a tab run, "^J" ends a paragraph, and any other caret pair
                        // is kept as written. A caret at the very end is kept as text.
                        case '^':
                            i++;
                            if (i >= len)
                            {
                                tmpstr += ch;
                                continue;
                            }
                            char sch = Text[i];
                            switch (sch)
                            {
                                case 'I':
                                    if (tmpstr.Length > 0)
                                    {
                                        this.MakeText(Commands, tmpstr, null);
                                    }
                                    // The marker begins the next run, so the text after a tab
                                    // becomes a vdText starting with "^I", which Calcwidth moves
                                    // to a tab stop.
                                    tmpstr = "^I";
                                    continue;
                                case 'J':
                                    vdArray<Command> newCmds3 = new vdArray<Command>();
                                    newCmds3.AddRange(Commands);
                                    newCmds3.AddItem(new Command() { CommandName = "paragraph" });
                                    // "^J" adds "paragraph", which makes MakeText close the row
                                    // with Addline(true).
                                    this.MakeText(newCmds3, tmpstr, null);
                                    tmpstr = "";
                                    continue;
                                default:
                                    tmpstr += ch;
                                    tmpstr += sch;
                                    continue;
                            }
                        // A real tab is treated the same as "^I".
                        case '\t':
                            if (tmpstr.Length > 0)
                            {
                                this.MakeText(Commands, tmpstr, null);
                            }
                            tmpstr = "^I";
                            continue;
                        case '\\':
                            if (len <= i + 1)
                            {
                                tmpstr += Text[i];
                                continue;
                            }
                            i++;
                            var hch = Text[i];
                            // tmpstr is passed both as the text to emit and by reference as the
                            // result. Codes that start new formatting emit it and reset it to "",
                            // while codes that insert characters append to it.
                            i = this.ProcessEscapeCommand(hch, i, Text, tmpstr, Commands, ref tmpstr);
                            continue;
                        default:
                            tmpstr += ch;
                            break;
                    }
                }
                if (tmpstr.Length > 0)
                {
                    this.MakeText(Commands, tmpstr, null);
                }
                // The whole text was consumed.
                return len;
            }
    
            /// <summary>
            /// Handles the character after a backslash and returns the index of the last character
            /// consumed. Codes that take a value read it up to ';', apply it through a new command
            /// copy, and parse the rest of the text under it. Text gathered so far (nextText) is
            /// emitted first with the old commands. Codes that only insert characters add them to
            /// resultText.
            /// </summary>
            private int ProcessEscapeCommand(char comm, int j, string Text, string nextText, vdArray<Command> Commands, ref string resultText)
    {
            string info=""; 
            int len = Text.Length;
            vdArray<Command> newCmds;
            string substr;
            switch (comm)
            {    
                // All three line-break codes close the row as a paragraph. Each row then gets the
                // paragraph indent, and the last row is marked as a paragraph too.
                case 'N':
                case 'P':
                case 'n':
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    newCmds.AddItem(new Command() { CommandName = "paragraph" });
                    this.MakeText(newCmds, nextText, null);
                    resultText = "";
                    break;
                case 'p':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    // \p values (such as "i", "l" and "xi" items) set the indent state. This state
                    // carries on to all later lines, not just this group.
                    j++;
                    while ((j < len) && (Text[j] != ';'))
                    {
                        info += (Text[j]).ToString();
                        j++;
                    }
                    this.ProcessParagraphCommand(info);
                    resultText="";
                    break;
                // Example: "\T1.5;ab" lays out "ab" with a character spacing factor of 1.5. A code
                // with no digits gives a factor of 0.
                case 'T':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    while ((j < len) && (Text[j] != ';'))
                    {
                        if (!((Text[j] == '.')|| char.IsDigit(Text[j])))
                            break;
                        info += ((Text[j++])).ToString();
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    newCmds.AddItem(new Command() { CommandName = "charspace", Valuedouble = ((info.Length != 0) ? double.Parse(info, Activator.GetNumberFormat()) : 0.0) });
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    // The rest of the text is parsed under the new command, and its length is
                    // added to j so the caller skips it.
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'A':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    // Stops one character before the end, so the last character of the text is
                    // never read as part of the number.
                    while ((j < len - 1) && (Text[j] != ';'))
                    {
                        if (!(char.IsDigit(Text[j])))
                            break;
                        info += ((Text[j++])).ToString();
                    }

                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    // Example: "\A1;" gives aligment 1 and "\A;" gives 0. short.Parse throws on a
                    // value beyond the short range, which CalculateEntities reports as a parse
                    // error.
                    newCmds.AddItem(new Command() { CommandName = "aligment", Valueshort = ((info != "") ? short.Parse(info) : (short)0) });
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                // Example: "\H5;" sets a height of 5 for the text that follows.
                case 'H':
                case 'h':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    while ((j < len - 1) && (Text[j] != ';'))
                    {
                        char tmp = Text[j];
                        if (tmp == 'X')
                            tmp = 'x';
                        if (!(tmp == 'x' || tmp == '.' || char.IsDigit(tmp)))
                            break;
                        info += tmp.ToString();
                        j++;
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    Command height = new Command() { CommandName = "height" };
                    if (info.Length != 0)
                    {
                        // A value ending in 'x' scales the current height, for example "\H2x;"
                        // doubles it. A value without 'x' sets an absolute height.
                        if (info.EndsWith("x"))
                        {
                            info = info.TrimEnd('x');
                            if (info.Length != 0)
                                height.ValuedoubleX = double.Parse(info, Activator.GetNumberFormat());
                        }
                        else
                        {
                            height.Valuedouble = double.Parse(info, Activator.GetNumberFormat());
                        }
                    }
                    newCmds.AddItem(height);
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'W':
                case 'w':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    // Digits and dots only, read up to the first other character. Example:
                    // "\W0.8;" gives a width factor of 0.8.
                    while ((j < len) && (char.IsDigit(Text[j]) || Text[j] == '.'))
                    {
                        info += ((Text[j++])).ToString();
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    newCmds.AddItem(new Command() { CommandName = "width", Valuedouble = ((info.Length != 0) ? double.Parse(info, Activator.GetNumberFormat()) : 0.0) });
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    // A width value may be written as "2x;". The 'x' is skipped so it is not shown
                    // as text.
                    if (substr.StartsWith("x;"))
                    {
                        substr = substr.TrimStart('x', ';');
                        j++;
                    }
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'F':
                case 'f':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    if (len < 3)
                    {
                        resultText = "";
                        j++;
                        break;
                    }
                    else if (Text[j + 1] == '|')
                        info = this.Style.FontFile;
                    else
                    {
                        // Example: "\FArial|b1|i0;" reads the name "Arial", then bold 1 and italic
                        // 0 from the flag loop below.
                        do
                        {
                            j++;
                            info += Text[j].ToString();
                            if (j + 1 >= len)
                                break;
                            if (Text[j + 1] == '|')
                                break;
                        } while (Text[j + 1] != ';');
                    }
                    // A code that ends at the second-to-last character has nothing after it to
                    // format, so it is skipped.
                    if (j + 1 == len - 1)
                    {
                        resultText = "";
                        j++;
                        break;
                    }
                    if (info.Length == 0)
                    {
                        resultText = "";
                        break;
                    }
                    Command newfontCmd = new Command() { FontName = info, CommandName = "font" };
                    // Reads the '|'-separated font flags: b and i take a following 0 or 1, and p
                    // takes a number. The loop stops at ';' or at the next backslash.
                    while ((j + 1 < len) && (Text[j + 1] != ';' && Text[j + 1] != '\\'))
                    {
                        j++;
                        char tmp = Text[j];
                        switch (tmp)
                        {
                            case 'b':
                                j++;
                                newfontCmd.Fontbold = (Text[j] == '1') ? true : false;
                                break;
                            case 'i':
                                j++;
                                newfontCmd.Fontitalic = (Text[j] == '1') ? true : false;
                                break;
                            case 'c':
                                j++;
                                newfontCmd.Fontc = (Text[j] == '1') ? true : false;
                                break;
                            case 'p':
                                string pitch = "";
                                j++;
                                while ((j < len) && (Text[j] != '|') && (Text[j] != ';') && Text[j] != '\\')
                                {
                                    pitch += Text[j++].ToString();
                                }
                                // The pitch must parse as a number. A non-numeric pitch throws,
                                // and CalculateEntities reports that as a parse error.
                                newfontCmd.Fontp = double.Parse(pitch, Activator.GetNumberFormat());
                                j--;
                                break;
                        }

                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    newCmds.AddItem(newfontCmd);
                    // Steps onto the ';', so it is trimmed off with the rest of the code.
                    j++;
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'c':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    while ((j < len) && (char.IsDigit(Text[j])))
                    {
                        info += ((Text[j++])).ToString();
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    // A truecolor number that does not parse falls back to 1. A missing number
                    // ignores the code and the text after it is still read.
                    if (info.Length != 0)
                        try
                        {
                            // Example: "\c255;" gives truecolor 255, drawn as red 255, green 0,
                            // blue 0.
                            newCmds.AddItem(new Command() { CommandName = "truecolor", Valuedouble = int.Parse(info) });
                        }
                        catch
                        {
                            newCmds.AddItem(new Command() { CommandName = "truecolor", Valuedouble = 1.0 });
                        }
                    else
                    {
                        resultText = "";
                        break;
                    }
                    j++;
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'C':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    while ((j < len) && (char.IsDigit(Text[j])))
                    {
                        info += Text[j++].ToString();
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    if (info.Length != 0)
                        newCmds.AddItem(new Command() { CommandName = "color", Valueshort = short.Parse(info) });
                    else
                    {
                        resultText = "";
                        break;
                    }
                    if ((j < len) && (Text[j] == ';'))
                    {
                        j++;
                    }
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'Q':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    // Digits, dots and minus signs are read, so negative values are accepted.
                    // Example: "\Q15;" sets an oblique value of 15.
                    while ((j < len)
                        && (char.IsDigit(Text[j]) || (Text[j] == '.') || (Text[j] == '-')))
                    {
                        info += ((Text[j++])).ToString();
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    newCmds.AddItem(new Command() { CommandName = "oblique", Valuedouble = ((info.Length != 0) ? double.Parse(info, Activator.GetNumberFormat()) : 0.0) });
                    j++;
                    substr = Text.Substring(j);
                    substr = substr.TrimStart(';');
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'K':
                case 'L':
                case 'O':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    newCmds = new vdArray<Command>();
                    newCmds.AddRange(Commands);
                    // Upper-case K, L and O switch on strike-through, underline and overline. The
                    // lower-case forms below switch them off again by removing the command from
                    // the current stack.
                    string line = comm == 'O' ? "overline" : (comm == 'L' ? "underline" : "strikethrough");
                    newCmds.AddItem(new Command() { CommandName = line });
                    j++;
                    // These codes take no value and no ';', so the rest is parsed without
                    // trimming.
                    substr = Text.Substring(j);
                    j += this.ParseMtext(newCmds, substr);
                    resultText = "";
                    break;
                case 'k':
                case 'l':
                case 'o':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    string rline = comm == 'o' ? "overline" : (comm == 'l' ? "underline" : "strikethrough");
                    // Removing from Commands, the caller's own list, turns the line off for the
                    // rest of the enclosing group, not just for a copy.
                    for (int p = Commands.Count - 1; p >= 0; p--)
                        if (Commands[p].CommandName == rline)
                            Commands.RemoveAt(p);
                    resultText = "";
                    break;
                case 'S':
                    if (nextText.Length > 0)
                    {
                        this.MakeText(Commands, nextText, null);
                    }
                    info = "";
                    j++;
                    while ((j < len) && (Text[j] != ';'))
                    {
                        info += Text[j++].ToString();
                    }
                    // The stack text is split at the first '/', '#' or '^'. The upper part keeps
                    // that separator, so MakeText can tell the stack kind. Example: "1/2" gives up
                    // "1/" and down "2". With no separator, et stays 0 and up becomes only the
                    // first character.
                    if (info.Length > 0)
                    {
                        this.HasSFactor = true;
                        int et = 0;
                        for (int p = 0; p < info.Length; p++)
                        {
                            if (info[p] == '/' || info[p] == '#' || info[p] == '^')
                            {
                                et = p;
                                break;
                            }
                        }
                        string up = info.Substring(0, et + 1).Trim();
                        string down = "";
                        if (up != "")
                        {
                            down = info.Substring(et + 1, info.Length - et - 1).Trim();
                        }
                        else
                            down = info;
                        // The stack is emitted at once with the current commands. j stops on the
                        // ';', so the caller's loop resumes after it.
                        this.MakeText(Commands, up, down);
                    }
                    resultText = "";
                    break;
                case 'M':
                    // "\M+" followed by five more characters is one multibyte code. It is shown as
                    // "?".
                    if (((j + 1) < len) && (Text[j + 1] == '+'))
                    {
                        j += 6;
                        resultText += "?";
                    }
                    else
                        resultText += "\\M";
                    break;
                case '~':
                    // "\~" is a non-breaking space, so the space split in MakeText does not break
                    // there.
                    resultText += "\u00A0";
                    break;
                case '\\':
                case '^':
                case '{':
                case '}':
                    resultText += comm;
                    break;
                default:
                    // Unknown codes are kept as written, backslash included.
                    resultText += ("\\" + comm);
                    break;
            }
           // j is the last character consumed. The caller's loop steps past it.
           return j;
      }

            /// <summary>
            /// Parses a paragraph spec such as "i2,l3". An "l" item sets the paragraph indent, and
            /// "i" or "xi" items set the first-line indent. A value that does not parse leaves the
            /// old one. A spec that starts with "i" switches indents to drawing units
            /// (mParagraphType 1).
            /// </summary>
            private void ProcessParagraphCommand(string command)
            {
                // Example: "i2,l3" sets type 1, a first-line indent of 2 and a paragraph indent of
                // 3, while "xi1,l3" sets the same kind of indents but leaves the type unchanged.
                string[] parameters = command.Split(',');
                if (command.StartsWith("i"))
                    this.mParagraphType = 1;
                foreach (string tmp in parameters)
                {
                    if (tmp.StartsWith("l"))
                    {
                        try
                        {
                            this.paragraph = double.Parse(tmp.Substring(1, tmp.Length - 1), Activator.GetNumberFormat());
                        }
                        catch
                        {
                        }
                        continue;
                    }
                    if (tmp.StartsWith("xi"))
                    {
                        try
                        {
                            this.startline = double.Parse(tmp.Substring(2, tmp.Length - 2), Activator.GetNumberFormat());
                        }
                        catch
                        {
                        }
                    }
                    else if (tmp.StartsWith("i"))
                    {
                        try
                        {
                            this.startline = double.Parse(tmp.Substring(1, tmp.Length - 1), Activator.GetNumberFormat());
                        }
                        catch
                        {

                        }
                    }
                }
            }

            /// <summary>
            /// Number of spaces to the next multiple of tabcount. Example: tabcount 4 and position
            /// 6 give 2.
            /// </summary>
            private string GetLineCount(vdEntities line, int tabcount, int textpos)
            {
                string countspace = "";
                // A position already on a multiple gives a full tabcount, not 0. Example: tabcount
                // 4 and position 8 give 4.
                int count = tabcount - (textpos % tabcount);
                for (int i = 0; i < count; i++)
                {
                    countspace += " ";
                }
                return countspace;
            }

            /// <summary>
            /// Shifts lines for HorJustify and for a paragraph alignment code (\pxql, \pxqr, \pxqc)
            /// in the text, then moves the box to match. When BoxWidth is 0 the box is widened to
            /// the widest line. For right justification, mBoxWidth itself is then set to that
            /// width. Vertically, top and baseline need no change, bottom moves everything up by
            /// the box height, and centre moves everything by half the last line's offset.
            /// </summary>
            private void FixAlligment()
            {
                double widthmax = 0.0;
                vdText text = null;
                vdLine line = null;
                ParagraphOrientationEnum aligment = ParagraphOrientationEnum.None;
                // When several codes appear, the later checks win, so centre beats right and right
                // beats left.
                if (this.TextString.IndexOf("\\pxql") != -1)
                    aligment = ParagraphOrientationEnum.Left;
                if (this.TextString.IndexOf("\\pxqr") != -1)
                    aligment = ParagraphOrientationEnum.Right;
                if (this.TextString.IndexOf("\\pxqc") != -1)
                    aligment = ParagraphOrientationEnum.Center;
                // For left, aligned and fit justification, rows start at x 0. Only a right or
                // centre paragraph code moves them inside the box.
                switch (this.HorJustify)
                {
                    case VdConstHorJust.VdTextHorLeft:
                    case VdConstHorJust.VdTextHorAligned:
                    case VdConstHorJust.VdTextHorFit:
                        {
                            double tmpwidth = 0.0;
                            double tmpx = 0.0;
                            if (aligment == ParagraphOrientationEnum.Center)
                            {
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Centres each line in the box. Example: BoxWidth 10 and a
                                    // line 4 wide gives a shift of 3.
                                    tmpx = (this.BoxWidth / 2) - (tmpwidth / 2);
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            else if (aligment == ParagraphOrientationEnum.Right)
                            {
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Example: BoxWidth 10 and a row 4 wide give a shift of 6.
                                    tmpx = (this.BoxWidth) - (tmpwidth);
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            // With no wrapping width, the box is widened to the widest row, and
                            // that width is kept in mtmpBoxWidth.
                            if (this.mBoxWidth == 0)
                            {
                                this.mTextBox.AddPoint(new gPoint(widthmax, 0.0, 0.0));
                                this.mtmpBoxWidth = this.mTextBox.Width;
                            }
                        }
                        break;

                    // For centred text the rows are moved so that the text's x 0 is the centre.
                    // The box is then shifted left by half its width.
                    case VdConstHorJust.VdTextHorCenter:
                        {
                            double tmpwidth = 0.0;
                            double tmpx = 0.0;
                            Matrix tmpmat = null;
                            if (aligment == ParagraphOrientationEnum.Left)
                            {
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Left paragraph code: every row starts at the box's left
                                    // edge, half the box width left of the centre. Example:
                                    // BoxWidth 10 moves all rows by -5.
                                    tmpx = -this.BoxWidth / 2.0;
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            else if (aligment == ParagraphOrientationEnum.Right)
                            {
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Example: BoxWidth 10 and a row 4 wide give 1, so the row
                                    // ends at 5, the box's right edge.
                                    tmpx = (this.BoxWidth / 2.0) - tmpwidth;
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            else
                            {
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Example: a row 4 wide moves by -2, so it is centred on x 0.
                                    tmpx = -tmpwidth / 2.0;
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            double tmp = this.mBoxWidth;
                            if (this.mBoxWidth == 0)
                            {
                                this.mTextBox.AddPoint(new gPoint(widthmax, 0.0, 0.0));
                                this.mtmpBoxWidth = this.mTextBox.Width;
                                tmp = this.mtmpBoxWidth; // tectbox width == boxwidth
                            }
                            tmpmat = new Matrix();
                            // Centres the box on the insertion point. Example: a width of 10 moves
                            // it by -5.
                            tmpmat.TranslateMatrix(-tmp / 2, 0, 0);
                            this.mTextBox.TransformBy(tmpmat);
                        }
                        break;

                    case VdConstHorJust.VdTextHorRight:
                        {
                            double tmpwidth = 0.0;
                            double tmpx = 0.0;
                            Matrix tmpmat = null;
                            foreach (vdArray<vdFigure> Lines in this.mLines)
                            {
                                tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                widthmax = Math.Max(widthmax, tmpwidth);
                            }
                            if (aligment == ParagraphOrientationEnum.Left)
                            {
                                if (this.mBoxWidth == 0)
                                {
                                    this.mTextBox.AddPoint(new gPoint(widthmax, 0.0, 0.0));
                                    this.mtmpBoxWidth = this.mTextBox.Width;
                                }
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    // Every row starts at -mBoxWidth, the left edge of a box that
                                    // ends at the insertion point.
                                    tmpx = -this.mBoxWidth;
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            else if (aligment == ParagraphOrientationEnum.Center)
                            {
                                tmpwidth = 0.0;
                                tmpx = 0.0;
                                tmpmat = null;
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Example: BoxWidth 10 and a row 4 wide give -7, centring the
                                    // row in a box from -10 to 0.
                                    tmpx = -(this.mBoxWidth / 2.0) - (tmpwidth / 2.0);
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                                if (this.mBoxWidth == 0)
                                {
                                    this.mTextBox.AddPoint(new gPoint(widthmax, 0.0, 0.0));
                                    this.mtmpBoxWidth = this.mTextBox.Width;
                                }
                            }
                            else
                            {
                                foreach (vdArray<vdFigure> Lines in this.mLines)
                                {
                                    tmpwidth = this.Calclinewidth(Lines, Lines.Count);
                                    widthmax = Math.Max(widthmax, tmpwidth);
                                    // Example: a row 4 wide moves to start at -4, so it ends at
                                    // the insertion point.
                                    tmpx = -tmpwidth;
                                    foreach (vdFigure fig in Lines)
                                    {
                                        text = fig as vdText;
                                        if (text != null)
                                        {
                                            text.InsertionPoint.x += tmpx;
                                        }
                                        else
                                        {
                                            line = fig as vdLine;
                                            if (line != null)
                                            {
                                                line.StartPoint.x += tmpx;
                                                line.EndPoint.x += tmpx;
                                            }
                                        }
                                    }
                                }
                            }
                            double tmp = mBoxWidth;
                            if (this.mBoxWidth == 0)
                            {
                                this.mTextBox.AddPoint(new gPoint(widthmax, 0.0, 0.0));
                                this.mtmpBoxWidth = this.mTextBox.Width;
                                mBoxWidth = this.mTextBox.Width;
                                tmp = this.mtmpBoxWidth; // tectbox width == boxwidth
                            }
                            tmpmat = new Matrix();
                            // Moves the box left by its width, so that it ends at x 0.
                            tmpmat.TranslateMatrix(-tmp, 0, 0);
                            this.mTextBox.TransformBy(tmpmat);
                        }
                        break;
                }

                // Lines were laid out from y = 0 downward, so the first line's top is already at
                // the insertion point and top justification needs no move.
                switch (this.VerJustify)
                {
                    case VdConstVerJust.VdTextVerTop:
                        return;
                    case VdConstVerJust.VdTextVerBottom:
                        {
                            if (this.mLines.Count < 1)
                                return;

                            // Scans rows from the last one back, skipping empty rows, until one
                            // holds a text.
                            int i = 1;
                            vdText textxx = null;
                            double tmpheight = 0.0;
                            while (textxx == null)
                            {
                                if (this.mLines.Count - i < 0)
                                    return;
                                vdArray<vdFigure> tmpln = this.mLines[this.mLines.Count - i];
                                if (tmpln.Count == 0)
                                {
                                    i++;
                                    continue;
                                }
                                foreach (vdFigure fig in tmpln)
                                {
                                    textxx = fig as vdText;
                                    if (textxx != null)
                                        if (Math.Abs(textxx.InsertionPoint.y) > tmpheight)
                                        {
                                            // The offset used is the box height whenever any text
                                            // on the last line is off the baseline.
                                            tmpheight = -this.mTextBox.Height;
                                        }
                                }
                                i++;
                            }

                            // Example: a box 10 high moves all figures and the box up by 10.
                            double tmp = -tmpheight;
                            foreach (vdArray<vdFigure> Lines in this.mLines)
                            {
                                foreach (vdFigure fig in Lines)
                                {
                                    text = fig as vdText;
                                    if (text != null)
                                    {
                                        text.InsertionPoint.y += tmp;
                                    }
                                    else
                                    {
                                        line = fig as vdLine;
                                        if (line != null)
                                        {
                                            line.StartPoint.y += tmp;
                                            line.EndPoint.y += tmp;
                                        }
                                    }
                                }
                            }
                            Matrix tmpmat = new Matrix();
                            tmpmat.TranslateMatrix(0, tmp, 0);
                            this.mTextBox.TransformBy(tmpmat);
                        }
                        return;
                    case VdConstVerJust.VdTextVerBaseLine:
                        return;
                    case VdConstVerJust.VdTextVerCen:
                        {
                            if (this.mLines.Count < 1)
                                return;
                            int i = 1;
                            vdText textxx = null;
                            while (textxx == null)
                            {
                                vdArray<vdFigure> tmpln = this.mLines[this.mLines.Count - i];
                                if (tmpln.Count == 0)
                                {
                                    i++;
                                    if (this.mLines.Count - i < 0)
                                        return;
                                    continue;
                                }
                                textxx = tmpln[0] as vdText;
                                i++;
                            }
                            // Example: when the last row's first text is at y -8, everything moves
                            // up by 4.
                            double tmp = (-textxx.InsertionPoint.y) / 2.0;
                            foreach (vdArray<vdFigure> Lines in this.mLines)
                                foreach (vdFigure fig in Lines)
                                {
                                    text = fig as vdText;
                                    if (text != null)
                                    {
                                        text.InsertionPoint.y += tmp;
                                    }
                                    else
                                    {
                                        line = fig as vdLine;
                                        if (line != null)
                                        {
                                            line.StartPoint.y += tmp;
                                            line.EndPoint.y += tmp;
                                        }
                                    }
                                }
                            Matrix mat = new Matrix();
                            mat.TranslateMatrix(0, tmp, 0);
                            mTextBox.TransformBy(mat);
                        }
                        break;
                }

            }

            /// <summary>
            /// True when the last character of any non-empty text has a code above 10000. Such text
            /// is then wrapped character by character, because it has no spaces to break at.
            /// </summary>
            private bool CalculateisCharAWord()
            {
                foreach (vdArray<vdFigure> Lines in this.mLines)
                {
                    foreach (vdFigure fig in Lines)
                    {
                        vdText text = fig as vdText;
                        if (text != null)
                            if (text.TextString.Length > 0)
                            {
                                char[] chararray = text.Style.GrTextStyle.StringToCharArray(text.TextString, false);
                                // StringToCharArray may map characters through the font, so the
                                // test is made on the mapped value, not on the raw string.
                                if (chararray[chararray.Length - 1] > 10000)
                                    return true;
                            }
                    }
                }
                return false;
            }

            /// <summary>
            /// Splits every parsed line to BoxWidth and replaces mLines with the result. The whole
            /// pass is timed: a pass over 250 ms raises mbreakUpdateWhileMoving by one (it is never
            /// raised past the point where it already equals 1 before this check).
            /// CalculateEntities(true) stops rebuilding once the counter is above 2.
            /// </summary>
            private void FtiaxeGrammes()
            {
                int time1 = System.Environment.TickCount;
                // Decided once for all lines. If any text ends with a character whose code is
                // above 10000, breaking is done per character instead of at spaces.
                bool isCharAWord = this.CalculateisCharAWord();

                int i = 0;
                vdArray<vdArray<vdFigure>> newLines = new vdArray<vdArray<vdFigure>>();
                foreach (vdArray<vdFigure> Lines in this.mLines)
                {
                    // The index passed is the line's position in the new list. FixWidths inserts
                    // extra per-line entries at that index when it splits a line, so later lines
                    // find their entries after the inserted ones.
                    vdArray<vdArray<vdFigure>> tmpline = FixWidths(Lines, newLines.Count, isCharAWord);
                    // A row that needed no cut is kept as the original list object.
                    if (tmpline.Count > 1)
                        newLines.AddRange(tmpline);
                    else
                        newLines.AddItem(Lines);
                    i++;
                }
                this.mLines = newLines;
                // TickCount is in milliseconds, so this difference is the pass time.
                int time2 = System.Environment.TickCount - time1;
                if (mbreakUpdateWhileMoving != 1)
                    mbreakUpdateWhileMoving += (byte)(time2 > 250 ? (byte)1 : (byte)0); //250 msec 
            }


            internal vdArray<vdArray<vdFigure>> GetLines()
            {
                return this.mLines;

            }

            /// <summary>
            /// Returns the y of the given line's start using the same spacing rules as FixSeires.
            /// Past the measured lines it goes on with Height. In Exact mode every row uses Height.
            /// </summary>
            internal gPoint GetLineStartPoint(int line)
            {
                // Builds the layout if needed, ignoring the slow-layout counter.
                this.CalculateEntities(false);
                double linesHigh = 0.0;
                int i = 0;
                gPoint pt = new gPoint();
                switch (this.LineSpaceStyle)
                {
                    case LineSpaceFlag.TextHeightDepended:
                        for (int j = 0; j < line + 1; j++)
                        {
                            if (j < this.LineHeights.Count)
                            {
                                linesHigh -= this.LineHeights[i];
                                pt.y = linesHigh;
                                // Example: a row 3 high with Height 2.5 and factor 1 gives a gap
                                // of 5 − 3 − 0.167 = 1.833.
                                linesHigh -= (this.LineSpacingFactor * 5.0 / 3.0) * LineHeights[i] - LineHeights[i] + (((Height - LineHeights[i]) * LineSpacingFactor) / 3.0);
                            }
                            else
                            { 
                                linesHigh -= this.Height;
                                pt.y = linesHigh;
                                linesHigh -= (this.LineSpacingFactor * 5.0 / 3.0) * Height - Height;
                            }
                            i++;
                        }
                        break;
                    case LineSpaceFlag.Exact:
                        // Example: factor 1.5 and Height 2 give a gap of 3, so rows are 5 apart.
                        double length=(this.LineSpacingFactor * 5.0 / 3.0) * Height - Height;
                        for (int j = 0; j < line + 1; j++)
                        {
                            linesHigh -= this.Height;
                            pt.y = linesHigh ;
                            linesHigh -= length;
                            i++;
                        }
                        break;
                }
                return pt;
            }

            /// <summary>
            /// Moves each line down to its row. In TextHeightDepended mode each line drops by its
            /// own height plus a gap built from the spacing factor. Example: factor 1, line height
            /// 2.5 and Height 2.5 give a gap of 2.5 × 5/3 − 2.5 = 1.667, so rows are 4.167 apart.
            /// In Exact mode every row uses Height.
            /// </summary>
            private void FixSeires()
            {
                int counter = 0;
                double linesHigh = 0.0;
                vdText text = null;
                vdLine line = null;
                switch (this.LineSpaceStyle)
                {
                    case LineSpaceFlag.TextHeightDepended:
                        foreach (vdArray<vdFigure> Lines in this.mLines)
                        {
                            // The row's offset is added to each figure's own y, so raised stack
                            // parts stay above the row's baseline.
                            linesHigh -= this.LineHeights[counter];
                            foreach (vdFigure fig in Lines)
                            {
                                text = fig as vdText;
                                if (text != null)
                                {
                                    text.InsertionPoint.y += linesHigh;
                                }
                                else
                                {
                                    line = fig as vdLine;
                                    if (line != null)
                                    {
                                        line.StartPoint.y += linesHigh;
                                        line.EndPoint.y += linesHigh;
                                    }
                                }
                            }
                            linesHigh -= (this.LineSpacingFactor * 5.0 / 3.0) * LineHeights[counter]
                            - LineHeights[counter] + (((Height - LineHeights[counter]) * LineSpacingFactor) / 3.0);
                            counter++;
                        }
                        break;
                    case LineSpaceFlag.Exact:
                        // Same gap rule as GetLineStartPoint, so both place rows at the same y.
                        double length = (this.LineSpacingFactor * 5.0 / 3.0) * Height - Height;
                        foreach (vdArray<vdFigure> Lines in this.mLines)
                        {
                            linesHigh -= this.Height;
                            foreach (vdFigure fig in Lines)
                            {
                                text = fig as vdText;
                                if (text != null)
                                {
                                    text.InsertionPoint.y += linesHigh;
                                }
                                else
                                {
                                    line = fig as vdLine;
                                    if (line != null)
                                    {
                                        line.StartPoint.y += linesHigh;
                                        line.EndPoint.y += linesHigh;
                                    }

                                }
                            }
                            linesHigh -= length;
                            counter++;
                        }
                        break;
                }
            }

            /// <summary>
            /// Builds the text box before justification: from the origin across the wrapping width,
            /// or across the widest line when BoxWidth is 0, down to the boxes of the texts on the
            /// last non-empty line.
            /// </summary>
            private Box FixTextBox()
            {
                double xHint = 0.0;
                double yHint = 0.0;
                Box tmptmp = new Box();
                // The origin, the first row's insertion point, is always inside the box.
                tmptmp.AddPoint(new gPoint(0.0, 0.0, 0.0));
                int i = 1;
                if (this.mBoxWidth == 0)
                {
                    double widthmax = 0.0;
                    foreach (vdArray<vdFigure> Lines in this.mLines)
                    {
                        double templw = this.Calclinewidth(Lines, Lines.Count);
                        widthmax = Math.Max(widthmax, templw);
                    }
                    this.mtmpBoxWidth = widthmax;
                }
                else
                {
                    this.mtmpBoxWidth = this.mBoxWidth;
                }

                xHint = this.mtmpBoxWidth;

                vdArray<vdFigure> grammh = null;
                // Finds the last row that has figures. If there is none, only the origin is
                // returned.
                while (grammh == null)
                {
                    if (i > this.mLines.Count)
                        break;
                    grammh = this.mLines[this.mLines.Count - i];
                    if (grammh.Count > 0)
                        break;
                    grammh = null;
                    i++;
                }
                if (grammh == null)
                    return tmptmp;
                foreach (vdFigure fig in grammh)
                {
                    vdText text = fig as vdText;
                    if (text != null)
                    {
                        yHint = text.InsertionPoint.y;
                        // Adds the right edge at this text's y, then the text's own box moved into
                        // the entity's space, so the box reaches the lowest glyphs.
                        tmptmp.AddPoint(new gPoint(xHint, yHint, 0.0));
                        Box tmptmp1 = new Box(text.TextBox);
                        tmptmp1.TransformBy(text.ECSMatrix);
                        tmptmp.AddBox(tmptmp1);
                    }
                }
                return tmptmp;

            }

            /// <summary>
            /// The grips are the insertion point, then an optional rotation grip at 4/5 of the box
            /// width when extra text grips are on, then the four box corners (top-left, top-right,
            /// bottom-right, bottom-left) when BoxWidth is not 0. Aligned-to-view text has only the
            /// insertion grip. The list is cached in mGipPoints.
            /// </summary>
            public override gPoints GetGripPoints()
            {
                // The cached list is reused until it is cleared. MoveGripPointsAt drops the cache
                // when its count no longer matches.
                if (mGipPoints != null) return mGipPoints;
                mGipPoints = new gPoints();
                // A handler that supplies the grips itself replaces the default list.
                if (RaiseOnGetGripPoints(mGipPoints)) return mGipPoints;
                mGipPoints.Add((gPoint)InsertionPoint.Clone());

                if (this.AlignToView || this.AlignToViewSize > 0)
                    return mGipPoints;

                if (TextBox != null && Document != null && ((this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraTextGrips) == vdDocument.ExtraGripsEnum.ExtraTextGrips))
                {
                    // The insertion point in the text's own space, which gives the y of the
                    // rotation grip.
                    gPoint ip = this.ECSMatrix.GetInvertion().Transform(InsertionPoint);
                    // Example: a box from 0 to 10 puts the grip at x 8 for left-justified text and
                    // at x 2 otherwise.
                    if (this.HorJustify == VdConstHorJust.VdTextHorLeft)
                        mGipPoints.Add(this.ECSMatrix.Transform(new gPoint(TextBox.Left + ((TextBox.Width * 4) / 5), ip.y)));
                    else
                        mGipPoints.Add(this.ECSMatrix.Transform(new gPoint(TextBox.Right - ((TextBox.Width * 4) / 5), ip.y)));
                }

                if (MiviTro.Geometry.Globals.AreEqualLength(this.BoxWidth, 0.0))
                    return mGipPoints;
                if (TextBox == null)
                    return mGipPoints;

                // Corners are taken in the text's own space and moved into world space by the ECS
                // matrix.
                mGipPoints.Add(this.ECSMatrix.Transform(new gPoint((TextBox.Left), TextBox.Top)));
                mGipPoints.Add(this.ECSMatrix.Transform(new gPoint((TextBox.Right), TextBox.Top)));
                mGipPoints.Add(this.ECSMatrix.Transform(new gPoint((TextBox.Right), TextBox.Bottom)));
                mGipPoints.Add(this.ECSMatrix.Transform(new gPoint((TextBox.Left), TextBox.Bottom)));
                return mGipPoints;
            }

            /// <summary>
            /// Must count the same grips as GetGripPoints. MoveGripPointsAt compares the two to
            /// drop a stale cache.
            /// </summary>
            internal override int GetValidGripPointsItems()
            {
                // Example: extra text grips on and BoxWidth 5 give 1 + 1 + 4 = 6.
                int count = 1;
                if (TextBox != null && Document != null && ((this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraTextGrips) == vdDocument.ExtraGripsEnum.ExtraTextGrips))
                {
                    count++;
                }
                if (this.AlignToView || this.AlignToViewSize > 0)
                    return count;
                if (MiviTro.Geometry.Globals.AreEqualLength(this.BoxWidth, 0.0))
                    return count;
                else
                    return 4 + count;
            }

            protected override void DrawGrip(int index, Box GripBox, vdRender render)
            {
                bool isSpecialGripExists = (Document != null) && ((this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraTextGrips) == vdDocument.ExtraGripsEnum.ExtraTextGrips);
                // The insertion grip is drawn as a filled box, and only when its centre is on
                // screen.
                if (index == 0)
                {
                    Point p = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                    if (!render.Contains(p)) return;
                    render.PushToViewMatrix();
                    render.DrawSolidBoundBox(this, GripBox);
                    render.PopMatrix();
                    return;
                }

                // With extra text grips, index 1 is the rotation grip, drawn in the document's
                // rotation grip colour.
                if (index == 1 && isSpecialGripExists)
                {
                    if (Document == null) return;
                    Point p = render.View2PixelMatrix.Transform2GDIPoint(GripBox.MidPoint);
                    if (!render.Contains(p)) return;
                    render.PushToViewMatrix();
                    render.PushPenstyle(Document.GlobalRenderProperties.GripRotationColor, true);
                    render.DrawSolidBoundBox(this, GripBox);
                    render.PopPenstyle();
                    render.PopMatrix();
                    return;
                }
                // The corner grips use the base drawing.
                base.DrawGrip(index, GripBox, render);
            }

            /// <summary>
            /// Moving all grips, or the insertion grip, moves the whole text. Only the first index
            /// decides.
            /// </summary>
            internal bool isMoveGripTransformBy(Int32Array Indexes)
            {
                if (Indexes == null || Indexes.Count == 0) return false;
                // Example: indexes {2, 0} give false, because only the first index is checked.
                if (Indexes.Count == GetGripPoints().Count) return true;
                foreach (int gripPointIndex in Indexes)
                    switch (gripPointIndex)
                    {
                        case 0:
                            return true;
                        case 1:
                            return false;
                        case 2:
                            return false;
                        case 3:
                            return false;
                        case 4:
                            return false;
                    }
                return false;
            }

            /// <summary>
            /// Deltas are converted into the text's own coordinates before use. Without the extra
            /// rotation grip, indexes above 0 are shifted by one, so the corner grips always map to
            /// cases 2–5. Corner grips change BoxWidth: centred text changes by twice the delta,
            /// because the box grows on both sides. Some corners also move the insertion point so
            /// the opposite edge stays put.
            /// </summary>
            public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
            {
                // An empty index list or a zero move changes nothing.
                if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0)) return;
                if (RaiseOnMoveGripPointsAt(Indexes, dx, dy, dz)) return;
                if (mGipPoints != null && mGipPoints.Count != this.GetValidGripPointsItems())
                    mGipPoints = null;
                gPoints gps = this.GetGripPoints();
                Matrix matT = new Matrix();
                matT.TranslateMatrix(dx, dy, dz);
                Matrix tmp = this.ECSMatrix.GetInvertion();
                tmp.Transform(gps);
                Vector v = new Vector(dx, dy, dz);
                tmp.TransformVector(v, false);
                dx = v.x;
                dy = v.y;
                dz = v.z;



                // Moving all grips together is a plain move of the whole text.
                if (Indexes.Count == gps.Count)
                    this.Transformby(matT);
                else
                {
                    bool isSpecialGripExists = (this.Document != null) && ((this.Document.ExtraGrips & vdDocument.ExtraGripsEnum.ExtraTextGrips) == vdDocument.ExtraGripsEnum.ExtraTextGrips);
                    foreach (int gripPointIndex in Indexes)
                    {
                        int index = gripPointIndex;
                        if (gripPointIndex > 0 && !isSpecialGripExists)
                            index += 1;
                        switch (index)
                        {
                            case 0: //normal grip point
                                this.Transformby(matT);
                                // Moving the insertion grip together with one other grip is done
                                // by the move alone for these corner justifications. The other
                                // grip's resize is skipped.
                                if (this.HorJustify == VdConstHorJust.VdTextHorLeft && this.VerJustify == VdConstVerJust.VdTextVerTop && Indexes.Count == 2)
                                    return;
                                if (this.HorJustify == VdConstHorJust.VdTextHorLeft && this.VerJustify == VdConstVerJust.VdTextVerBottom && Indexes.Count == 2)
                                    return;
                                if (this.HorJustify == VdConstHorJust.VdTextHorRight && this.VerJustify == VdConstVerJust.VdTextVerTop && Indexes.Count == 2)
                                    return;
                                if (this.HorJustify == VdConstHorJust.VdTextHorRight && this.VerJustify == VdConstVerJust.VdTextVerBottom && Indexes.Count == 2)
                                    return;
                                break;
                            case 1: //rotate grip point
                                if (gripPointIndex < gps.Count)
                                {
                                    Vector v1 = new Vector(dx, dy, dz);
                                    gPoint knownPoint = tmp.Transform(InsertionPoint);//this remain the same, we are rotating around the last point
                                    gPoint srcPoint = new gPoint(gps[gripPointIndex]);//grip point actual translation
                                    srcPoint += v1;
                                    double angle = MiviTro.Geometry.Globals.GetAngle(gps[0], srcPoint);
                                    // GetAngle gives the direction from the insertion grip. When
                                    // the grip lies left of the insertion point, 180° is added so
                                    // the rotation follows the grip.
                                    if (knownPoint.x > gps[gripPointIndex].x)
                                        angle = MiviTro.Geometry.Globals.FixAngle(angle + MiviTro.Geometry.Globals.PI);
                                    this.Rotation += angle;
                                }
                                break;
                            case 2: //WIDTH
                                {
                                    // Left-edge grips: dragging right shrinks the width, and the
                                    // change applies only while the width stays above 0. Example:
                                    // centred text with dx 1 loses 2.
                                    if (this.mBoxWidth - dx > 0)
                                        switch (this.HorJustify)
                                        {
                                            case VdConstHorJust.VdTextHorLeft:
                                                {
                                                    switch (this.VerJustify)
                                                    {
                                                        case VdConstVerJust.VdTextVerTop:
                                                            {
                                                                this.BoxWidth -= dx;
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerCen:
                                                            {
                                                                this.BoxWidth -= dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerBottom:
                                                            {
                                                                this.BoxWidth -= dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorCenter:
                                                {
                                                    {
                                                        this.BoxWidth -= 2.0 * dx;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorRight:
                                                {
                                                    {
                                                        this.BoxWidth -= dx;
                                                    }

                                                }
                                                break;
                                        }
                                }
                                break;
                            case 3: //WIDTH
                                {
                                    // Right-edge grips: dragging right widens the box, and the
                                    // change applies only while the width stays above 0.
                                    if ((this.mBoxWidth + dx) > 0)
                                        switch (this.HorJustify)
                                        {
                                            case VdConstHorJust.VdTextHorLeft:
                                                {
                                                    {
                                                        this.BoxWidth += dx;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorCenter:
                                                {
                                                    {
                                                        this.BoxWidth += 2.0 * dx;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorRight:
                                                {
                                                    switch (this.VerJustify)
                                                    {
                                                        case VdConstVerJust.VdTextVerTop:
                                                            {
                                                                this.BoxWidth += dx;
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerCen:
                                                            {
                                                                this.BoxWidth += dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerBottom:
                                                            {
                                                                this.BoxWidth += dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                    }

                                                }
                                                break;
                                        }
                                }
                                break;
                            case 4: //WIDTH
                                {
                                    if ((this.mBoxWidth + dx) > 0)
                                        switch (this.HorJustify)
                                        {
                                            case VdConstHorJust.VdTextHorLeft:
                                                {
                                                    {
                                                        this.BoxWidth += dx;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorCenter:
                                                {
                                                    {
                                                        this.BoxWidth += 2 * dx;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorRight:
                                                {
                                                    switch (this.VerJustify)
                                                    {
                                                        case VdConstVerJust.VdTextVerTop:
                                                            {
                                                                this.BoxWidth += dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerCen:
                                                            {
                                                                this.BoxWidth += dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerBottom:
                                                            {
                                                                this.BoxWidth += dx;
                                                            }
                                                            break;
                                                    }

                                                }
                                                break;
                                        }
                                }
                                break;
                            case 5: //WIDTH
                                {
                                    if ((this.mBoxWidth - dx) > 0)
                                        switch (this.HorJustify)
                                        {
                                            case VdConstHorJust.VdTextHorLeft:
                                                {
                                                    switch (this.VerJustify)
                                                    {
                                                        case VdConstVerJust.VdTextVerTop:
                                                            {
                                                                this.BoxWidth -= dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerCen:
                                                            {
                                                                this.BoxWidth -= dx;
                                                                this.InsertionPoint += new gPoint(dx, 0, 0);
                                                            }
                                                            break;
                                                        case VdConstVerJust.VdTextVerBottom:
                                                            {
                                                                this.BoxWidth -= dx;
                                                            }
                                                            break;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorCenter:
                                                {
                                                    {
                                                        this.BoxWidth -= 2.0 * dx;
                                                    }

                                                }
                                                break;
                                            case VdConstHorJust.VdTextHorRight:
                                                {
                                                    {
                                                        this.BoxWidth -= dx;
                                                    }

                                                }
                                                break;
                                        }
                                }
                                break;

                        }

                    }
                }
                // Rebuilds the layout with the new values.
                this.Update();

            }

            public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps)
            {
                if (mode == OsnapMode.NONE)
                {
                    return false;
                }

                int count = osnaps.Count;
                // Only insertion-point snapping is offered. Other modes add nothing.
                if (mode == OsnapMode.INS)
                    osnaps.AddItem(new OsnapPoint(this.InsertionPoint, mode, object2viewcs, this.ECSMatrix, OsnapPoint.PointCoordSystem.World, this, osnaps.RenderingObject as IvdRenderViewProperties));
                // True only when a point was added.
                return osnaps.Count != count;
            }
            /// <summary>
            /// Returns simple figures in world coordinates: a solid mask polyline, a border
            /// polyline, and a copy of each line figure with ByBlock colours resolved. Every
            /// document style for inline fonts is copied into the normal text styles. If this text
            /// belongs to a leader, the link is cleared so the leader no longer refers to it.
            /// </summary>
            public override vdEntities Explode()
            {
                vdEntities tmp = new vdEntities();
                tmp.SetUnRegisterDocument(this.Document);
                if (Document != null)
                {
                    // Property matching and undo are off while the parts are built, and both are
                    // restored below.
                    Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                    Document.UndoHistory.PushEnable(false);
                }
                this.CalculateEntities(false);
                if (BackGroundMask && this.BackGroundMaskColor != null)
                {
                    vdPolyline polyline = new vdPolyline(Document);
                    polyline.MatchProperties(this, Document);
                    polyline.PenColor.CopyFrom(this.BackGroundMaskColor);
                    // A copy of the text box, grown by the mask offset, gives the filled outline.
                    Box bxb = new Box(TextBox);
                    bxb.AddWidth(BackGroundMaskOffset);
                    gPoints gps = bxb.TogPoints();
                    if (gps != null && gps.Count > 0)
                    {
                        polyline.VertexList.AddRange(gps);
                        polyline.HatchProperties = new vdHatchProperties(VdConstFill.VdFillModeSolid);
                        polyline.HatchProperties.FillColor.CopyFrom(this.BackGroundMaskColor);
                        polyline.Transformby(this.ECSMatrix);
                        tmp.AddItem(polyline);
                    }
                }

                if (BackgroundMaskBorder)
                    tmp.AddItem(this.GetBackgroundBorderPolyline());

                foreach (vdArray<vdFigure> ls in this.mLines)
                {
                    foreach (vdFigure fig in ls)
                    {
                        // Each figure is cloned, so the returned parts are separate from this
                        // text's cached rows.
                        vdFigure tmpC = fig.Clone(Document) as vdFigure;
                        if (tmpC.PenColor.ByBlock) tmpC.PenColor = this.PenColor;
                        tmpC.Transformby(this.ECSMatrix);
                        tmp.AddItem(tmpC);
                    }
                }
                if (Document != null)
                {
                    foreach (vdTextstyle ts in Document.MtextStyles)
                    {
                        // The per-font styles that MakeText creates live in MtextStyles. Copying
                        // their font files into TextStyles gives the exploded texts styles with
                        // the same names.
                        vdTextstyle ts2 = Document.TextStyles.Add(ts.Name);
                        ts2.FontFile = ts.FontFile;
                        ts2.BigFontFile = ts.BigFontFile;
                    }
                    Document.PopMatchXproperties();
                    Document.UndoHistory.PopEnable();
                    if (this.isLeaderMtext)
                    {
                        // All primaries are scanned for a leader that points at this text.
                        foreach (vdPrimary primary in Document.GetPrimaries(true))
                        {
                            if (primary is vdLeader)
                            {
                                vdLeader leader = primary as vdLeader;
                                if (leader.LeaderMText != null && leader.LeaderMText == this)
                                {
                                    leader.LeaderMText = null;
                                    leader.Update();
                                }
                            }
                        }
                    }
                }


                return tmp;
            }

            /// <summary>
            /// Copies by properties, so each setter records history. Height copies the stored
            /// mHeight, not the resolved value, so a 0 meaning "use the style" survives. The break
            /// counter is copied after Update, so a slow source stays throttled.
            /// </summary>
            public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
            {
                if (this == _from) return;
                base.MatchProperties(_from, thisdocument);
                vdMText fromMText = _from as vdMText;
                // Only the common figure properties are copied from other kinds of object.
                if (fromMText == null)
                    return;
                this.Thickness = fromMText.Thickness;
                this.ExtrusionVector = fromMText.ExtrusionVector;
                this.BoxWidth = fromMText.BoxWidth;
                this.InsertionPoint = fromMText.InsertionPoint;
                this.Height = fromMText.mHeight;
                this.Rotation = fromMText.Rotation;
                this.TextString = fromMText.TextString;
                this.VerJustify = fromMText.VerJustify;
                this.HorJustify = fromMText.HorJustify;

                this.LineSpaceStyle = fromMText.LineSpaceStyle;
                this.LineSpacingFactor = fromMText.LineSpacingFactor;

                this.AlignToView = fromMText.AlignToView;
                this.AlignToViewSize = fromMText.AlignToViewSize;
                this.Flag = fromMText.Flag;
                // Mask values are copied only when the source has its own mask. Otherwise this
                // text keeps reading the style's mask.
                if (fromMText.mBackGroundMask != null)
                {
                    this.BackGroundMask = fromMText.BackGroundMask;
                    this.BackGroundMaskOffset = fromMText.BackGroundMaskOffset;
                    // BackGroundMaskColor is copied through the getter. The getter returns the
                    // local mask's colour object, so the copy lands in this text's own mask.
                    // BackGroundMask has just been set, which created that mask.
                    this.BackGroundMaskColor.CopyFrom(fromMText.BackGroundMaskColor);

                    this.BackgroundMaskBorder = fromMText.BackgroundMaskBorder;
                    this.BackGroundMaskBorderColor.CopyFrom(fromMText.BackGroundMaskBorderColor);
                    this.BackGroundMaskBorderPenWidth = fromMText.BackGroundMaskBorderPenWidth;
                }
                // A style from another document is copied into this document's styles.
                if (this.Document != null && this.Document != fromMText.Document)
                {
                    this.Style = this.Document.TextStyles.InsertCopyOf(fromMText.Style);
                }
                else
                if (fromMText.Style != null)
                    this.Style = fromMText.Style;
                this.mBreakCharacters = fromMText.mBreakCharacters;
                this.Update();
                this.mbreakUpdateWhileMoving = fromMText.mbreakUpdateWhileMoving;
            }

            /// <summary>
            /// A style that still belongs to another document is replaced by a copy made in the new
            /// one.
            /// </summary>
            internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
            {
                if (!base.SetDocument(document, isDocumentUnregister))
                    return false;
                if (this.mStyle != null && this.mStyle.Document != this.Document)
                    this.mStyle = this.Document.TextStyles.InsertCopyOf(this.mStyle);
                return true;
            }

            public override void InitializeProperties()
            {
                this.InsertionPoint.CopyFrom(new gPoint(0, 0, 0));
                // 0 means "use the style height", which the Height getter resolves.
                this.mHeight = 0.0;
                this.mRotation = 0.0;
                this.mTextString = "";
                this.mVerJustify = VdConstVerJust.VdTextVerTop;
                this.mHorJustify = VdConstHorJust.VdTextHorLeft;
                this.ExtrusionVector.CopyFrom(new Vector());
                this.mThickness = 0;
                this.mBoxWidth = 0.0;

                this.mAlignToView = false;
                this.mAlignToViewSize = 0;
                this.mFlag = VdConstTextstyleFlag.LEFTTORIGHT;

                // The base values are set after this class's own.
                base.InitializeProperties();
            }

            internal override bool InternalsetDocumentDefaults()
            {
                if (!base.InternalsetDocumentDefaults())
                    return false;

                this.mStyle = this.Document.ActiveTextStyle;
                // Falls back to the standard style when no text style is active.
                if (mStyle == null) mStyle = this.Document.TextStyles.Standard;
                // Thickness and spacing go through their setters, while the justifications are
                // written to the fields directly.
                this.Thickness = this.Document.ActiveThickness;
                this.mVerJustify = this.Document.ActiveTextVerJustify;
                this.mHorJustify = this.Document.ActiveTextHorJustify;
                this.LineSpaceStyle = this.Document.ActiveMTextLineSpacing;
                this.LineSpacingFactor = this.Document.ActiveMTextLineSpacingFactor;
                return true;
            }
            public override string ToString()
            {
                // Returns the localized name of the type.
                return GlobalizedDictionary.Dictionary[this.GetType().Name];
            }

            /// <summary>
            /// Drops the built lines and the cached box, so the next use lays the text out again.
            /// </summary>
            public override void Update()
            {
                base.Update();
                this.ClearLines();
                this.mTextBox = null;
            }

            /// <summary>
            /// Only figures without an owner belong to this text and are disposed. Figures that
            /// still have an owner are left alone.
            /// </summary>
            private void ClearLines()
            {
                foreach (vdArray<vdFigure> Lines in this.mLines)
                {
                    foreach (vdFigure fig in Lines)
                    {
                        if (fig.Owner == null)
                            fig.Dispose();
                    }
                    // Each row is emptied before the list of rows is.
                    Lines.RemoveAll();
                }
                this.mLines.RemoveAll();

                if (this.mLine == null)
                    this.mLine = new vdArray<vdFigure>();
                else
                {
                    foreach (vdFigure fig in this.mLine)
                    {
                        if (fig.Owner == null)
                            fig.Dispose();
                    }
                }
            }

            /// <summary>
            /// Builds the matrix in this order: mirror for the BACKWARD or UPSIDEDOWN flags,
            /// rotate, apply the extrusion plane, then move to the insertion point. The result is
            /// cached in mEcsMatrix.
            /// </summary>
            public override Matrix ECSMatrix
            {
                get
                {
                    if (mEcsMatrix != null) return mEcsMatrix;
                    mEcsMatrix = new Matrix();
                    // Example: BACKWARD gives a scale of (-1, 1, 1), which mirrors the text about
                    // its own y axis before the rotation.
                    double x = ((this.Flag & VdConstTextstyleFlag.BACKWARD) == VdConstTextstyleFlag.BACKWARD) ? -1.0 : 1.0;
                    double y = ((this.Flag & VdConstTextstyleFlag.UPSIDEDOWN) == VdConstTextstyleFlag.UPSIDEDOWN) ? -1.0 : 1.0;
                    mEcsMatrix.ScaleMatrix(x,y,1.0);
                    mEcsMatrix.RotateZMatrix(this.Rotation);
                    mEcsMatrix.ApplyECS2WCS(this.ExtrusionVector);
                    mEcsMatrix.TranslateMatrix(this.InsertionPoint.x, this.InsertionPoint.y, this.InsertionPoint.z);
                    return mEcsMatrix;
                }
            }

            /// <summary>
            /// Builds the laid-out line figures and the text box from TextString. The cached
            /// mTextBox is the "already built" marker: Update() sets it to null to force a rebuild,
            /// and any non-null box makes this method return at once. With checkBreak set, the
            /// build is also skipped once mbreakUpdateWhileMoving is above 2. That counter rises by
            /// one for each slow layout pass (see FtiaxeGrammes), and setting TextString resets it
            /// to 0.
            /// </summary>
            internal void CalculateEntities(bool checkBreak)
            {
                if (checkBreak && this.mbreakUpdateWhileMoving > 2)
                    return;
                if (mTextBox != null) return;

                if (this.mTextString == null)
                    return;
                // Old figures are disposed before parsing because ParseMtext only appends to mLine
                // and mLines.
                this.ClearLines();
                // Without a document nothing is built and mTextBox stays null. TextBox will then
                // try to build again on every read.
                if (this.Document == null) return;
                // Parsing creates many temporary vdText objects and sets properties on them.
                // Pushing these two states stops that work from copying XProperties or recording
                // undo entries. Every exit path below pops both again, so an early return added
                // between the push and the pop must pop them too.
                Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
                Document.UndoHistory.PushEnable(false);
                try
                {
                // A fresh current row. ClearLines has already disposed the figures of the old one.
                this.mLine = new vdArray<vdFigure>();
                // Works on a copy of the text and turns CRLF into a single '\n', so that each line
                // break is seen once by ParseMtext.
                string Allstr = new string(this.mTextString.ToCharArray());
                Allstr = Allstr.Replace("\r\n", "\n");

                // If opening and closing braces don't match, the whole string is wrapped in braces
                // (only the missing side is added). This gives FindAggyles an outer group it can
                // close.
                if (!this.FindCountAggyles(Allstr))
                    Allstr = this.FixAggyles(Allstr);
                // The per-line lists Lineparagraphs and StartLines start with one entry for the
                // first line. Addline overwrites the last entry and appends the next one, so these
                // lists always stay one ahead of mLines until the final fix-up below.
                this.Lineparagraphs.RemoveAll();
                this.StartLines.RemoveAll();
                this.tabs.RemoveAll();
                // The indent state from \p codes is reset for each build.
                this.paragraph = 0.0;
                this.startline = 0.0;
                this.mParagraphType = 0;
                this.mIsLastParagraph = false;
                this.Lineparagraphs.AddItem(0.0);
                this.StartLines.AddItem(0.0);
                try
                {
                    // Parse errors are reported through the document and do not stop the build.
                    // Whatever lines were produced before the failure are still laid out.
                    this.ParseMtext(new vdArray<Command>(), Allstr);
                }
                catch (Exception e)
                {
                    Document.RaiseGenericError("vdMText.ParseMtext:" + TextString, e.Message);
                }
                // The last line has no closing line break, so it is added here. An empty trailing
                // line is dropped.
                if (this.mLine.Count > 0)
                    this.mLines.AddItem(this.mLine);
                // Only when a paragraph command was seen does the last line get the paragraph
                // indent. Otherwise it keeps the 0 that Addline stored.
                if (this.mIsLastParagraph)
                    this.Lineparagraphs[this.Lineparagraphs.Count - 1] = this.paragraph;
                // The last row gets the current first-line indent.
                this.StartLines[this.StartLines.Count - 1] = this.startline;
                // One tab list is added per line, matching the count of mLines before FixWidths
                // splits lines and duplicates entries.
                this.tabs.AddItem(this.tab);
                // The order below matters. Lines are first split to BoxWidth, then line heights
                // are measured on the split lines. Empty texts are removed and vertical alignment
                // is applied next, and only then do rows get their y offsets, the box, and the
                // justification.
                this.FtiaxeGrammes();
                this.FixHeights();
                this.ClearVoidTextsandFixXprops();
                // Empty text still yields an empty, non-null box. This marks the entity as built,
                // so the parser does not run again on every draw.
                if (this.mLines.Count == 0)
                {
                    mTextBox = new Box();
                    Document.PopMatchXproperties();
                    Document.UndoHistory.PopEnable();
                    return;
                }
                this.FixSeires();
                this.mTextBox = this.FixTextBox();
                this.FixAlligment();
                // Each figure is updated while undo is still off, so that its own cached geometry
                // uses the final positions.
                foreach (vdArray<vdFigure> Lines in this.mLines)
                    foreach (vdFigure fig in Lines)
                        fig.Update();
                }
                catch
                {
                    // Both states are popped before the exception is passed on, so each push still
                    // has its matching pop.
                    Document.PopMatchXproperties();
                    Document.UndoHistory.PopEnable();
                    throw;
                }

                Document.PopMatchXproperties();
                Document.UndoHistory.PopEnable();


                // Thickness is copied after the pops, so these assignments run with undo and
                // XProperty matching restored.
                foreach (vdArray<vdFigure> Lines in this.mLines)
                    foreach (vdFigure fig in Lines)
                    {
                        if (fig is vdText)
                            ((vdText)fig).Thickness = Thickness;
                        if (fig is vdCurve)
                            ((vdCurve)fig).Thickness = Thickness;
                    }
            }

            /// <summary>
            /// Applies mat to the stored values rather than to the figures. Rotation comes from the
            /// combined matrix, with 180° taken off for backward text. Height follows the y scale
            /// only when it differs from 1. BoxWidth and the mask offset follow the x scale, and
            /// thickness follows z.
            /// </summary>
            public override void Transformby(Matrix mat)
            {

                // An identity matrix leaves everything unchanged.
                if (mat.IsUnitMatrix())
                    return;

                   // Properties of the text's full placement after the transform, from which the
                   // rotation and the scales are read.
                   MatrixProperties matProps = (this.ECSMatrix * mat).Properties;

                this.InsertionPoint = mat.Transform(this.InsertionPoint);
                // Only a local mask scales its offset. An inherited style offset is left alone.
                if (this.mBackGroundMask != null)
                    this.BackGroundMaskOffset *= matProps.GetScaleXY();
                double z = matProps.Zangle;
                if ((this.Flag & VdConstTextstyleFlag.BACKWARD) == VdConstTextstyleFlag.BACKWARD)
                {
                    z = z - MiviTro.Geometry.Globals.PI;
                }

                this.Rotation = MiviTro.Geometry.Globals.FixAngle(z);

                // Example: a y scale of 2 doubles the height. A scale within tolerance of 1 skips
                // the assignment, so a stored 0 meaning "use the style" survives.
                if (!MiviTro.Geometry.Globals.AreEqual(matProps.Scales.y, 1.0, MiviTro.Geometry.Globals.DefaultTextSizeEquality))
                    this.Height *=  Math.Abs(matProps.Scales.y);
                // A BoxWidth of 0 stays 0, so unwrapped text stays unwrapped.
                this.BoxWidth *=  Math.Abs(matProps.Scales.x);
                this.Thickness *= matProps.Scales.z;
                // The extrusion is transformed as a direction, not as a point.
                Vector t = this.ExtrusionVector.Clone() as Vector;
                mat.TransformVector(t);
                this.ExtrusionVector = t;

                base.Transformby(mat);

                bool supportmirrortext = true;
                if (this.Document != null)
                {
                    supportmirrortext = this.Document.MirrorText;
                }
                Vector ss = mat.Properties.Scales;
                // For a mirroring matrix, either the backward or upside-down flag is toggled (when
                // the document mirrors text), or the text is kept readable. It is turned 180° with
                // left and right justification swapped, or the insertion point is moved along the
                // text's up direction so the text stays in place.
                if (mat.Properties.isMirrorAngles())
                {
                    if (supportmirrortext == true)
                    {
                        VdConstTextstyleFlag tmp = this.Flag;
                        if (ss.x < 0)
                        {
                            if ((tmp & VdConstTextstyleFlag.BACKWARD) == VdConstTextstyleFlag.BACKWARD)
                                tmp = tmp ^ VdConstTextstyleFlag.BACKWARD;
                            else
                                tmp = tmp | VdConstTextstyleFlag.BACKWARD;


                            this.Flag = tmp;
                        }
                        if (ss.y < 0)
                        {
                            if ((tmp & VdConstTextstyleFlag.UPSIDEDOWN) == VdConstTextstyleFlag.UPSIDEDOWN)
                                tmp = tmp ^ VdConstTextstyleFlag.UPSIDEDOWN;
                            else
                                tmp = tmp | VdConstTextstyleFlag.UPSIDEDOWN;
                            this.Flag = tmp;
                        }
                    }
                    else //dont support mirror text
                    if (this.Flag == VdConstTextstyleFlag.LEFTTORIGHT)
                    {
                        // For plain text whose new angle lies between 90° and 270°, the text is
                        // turned back by 180° and left and right justification swap.
                        if (matProps.Zangle > MiviTro.Geometry.Globals.HALF_PI && matProps.Zangle < MiviTro.Geometry.Globals.VD_270PI)
                        {
                            this.Rotation -= MiviTro.Geometry.Globals.PI;
                            switch (this.HorJustify)
                            {
                                case VdConstHorJust.VdTextHorLeft:
                                    this.HorJustify = VdConstHorJust.VdTextHorRight;
                                    break;

                                case VdConstHorJust.VdTextHorRight:
                                    this.HorJustify = VdConstHorJust.VdTextHorLeft;
                                    break;
                            }
                        }
                        else
                        {
                            // Otherwise the insertion point is moved along the text's up direction
                            // in the extrusion plane, by an amount chosen by VerJustify.
                            Matrix matri = new Matrix();
                            matri.ApplyECS2WCS(ExtrusionVector);
                            gPoint insertionpoint = matri.GetInvertion().Transform(this.InsertionPoint);
                            double shapesscale = Height / Style.GrTextStyle.Ascent;
                            double actualheight = TextBox.Height;
                            actualheight *= (shapesscale);
                            double tmpheight = actualheight - Height;

                            double tmpwidth = TextBox.Width;
                            switch (VerJustify)
                            {
                                case VdConstVerJust.VdTextVerTop:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, Height);
                                    break;
                                case VdConstVerJust.VdTextVerCen:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, -tmpheight);
                                    break;
                                case VdConstVerJust.VdTextVerBaseLine:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, -Height);
                                    break;
                                case VdConstVerJust.VdTextVerBottom:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, -actualheight - tmpheight);
                                    break;
                            }
                            this.InsertionPoint = matri.Transform(insertionpoint);
                        }

                    }
                    else if (this.Flag == VdConstTextstyleFlag.BACKWARD)
                    {
                        if (!(matProps.Zangle > MiviTro.Geometry.Globals.HALF_PI && matProps.Zangle < MiviTro.Geometry.Globals.VD_270PI))
                        {
                            this.Rotation -= MiviTro.Geometry.Globals.PI;
                            switch (this.HorJustify)
                            {
                                case VdConstHorJust.VdTextHorLeft:
                                    this.HorJustify = VdConstHorJust.VdTextHorRight;
                                    break;

                                case VdConstHorJust.VdTextHorRight:
                                    this.HorJustify = VdConstHorJust.VdTextHorLeft;
                                    break;
                            }
                        }
                        else
                        {
                            Matrix matri = new Matrix();
                            matri.ApplyECS2WCS(ExtrusionVector);
                            gPoint insertionpoint = matri.GetInvertion().Transform(this.InsertionPoint);
                            double shapesscale = Height / Style.GrTextStyle.Ascent;
                            double actualheight = TextBox.Height;
                            actualheight *= (shapesscale);
                            double tmpheight = actualheight - Height;

                            double tmpwidth = TextBox.Width;
                            switch (VerJustify)
                            {
                                case VdConstVerJust.VdTextVerTop:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, Height);
                                    break;
                                case VdConstVerJust.VdTextVerCen:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, -tmpheight);
                                    break;
                                case VdConstVerJust.VdTextVerBaseLine:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, -Height);
                                    break;
                                case VdConstVerJust.VdTextVerBottom:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation + MiviTro.Geometry.Globals.HALF_PI, -actualheight - tmpheight);
                                    break;
                            }
                            this.InsertionPoint = matri.Transform(insertionpoint);

                        }
                    }
                    else if (this.Flag == VdConstTextstyleFlag.UPSIDEDOWN)
                    {
                        if (matProps.Zangle > MiviTro.Geometry.Globals.HALF_PI && matProps.Zangle < MiviTro.Geometry.Globals.VD_270PI)
                        {
                            this.Rotation -= MiviTro.Geometry.Globals.PI;
                            switch (this.HorJustify)
                            {
                                case VdConstHorJust.VdTextHorLeft:
                                    this.HorJustify = VdConstHorJust.VdTextHorRight;
                                    break;

                                case VdConstHorJust.VdTextHorRight:
                                    this.HorJustify = VdConstHorJust.VdTextHorLeft;
                                    break;
                            }
                        }
                        else
                        {
                            Matrix matri = new Matrix();
                            matri.ApplyECS2WCS(ExtrusionVector);
                            gPoint insertionpoint = matri.GetInvertion().Transform(this.InsertionPoint);
                            double shapesscale = Height / Style.GrTextStyle.Ascent;
                            double actualheight = TextBox.Height;
                            actualheight *= (shapesscale);
                            double tmpheight = actualheight - Height;

                            double tmpwidth = TextBox.Width;
                            switch (VerJustify)
                            {
                                case VdConstVerJust.VdTextVerTop:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, Height);
                                    break;
                                case VdConstVerJust.VdTextVerCen:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, -tmpheight);
                                    break;
                                case VdConstVerJust.VdTextVerBaseLine:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, -Height);
                                    break;
                                case VdConstVerJust.VdTextVerBottom:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, -actualheight - tmpheight);
                                    break;
                            }
                            this.InsertionPoint = matri.Transform(insertionpoint);
                        }
                    }
                    else if (this.Flag == VdConstTextstyleFlag.BACKWARD_UPSIDEDOWN)
                    {
                        if (!(matProps.Zangle > MiviTro.Geometry.Globals.HALF_PI && matProps.Zangle < MiviTro.Geometry.Globals.VD_270PI))
                        {
                            this.Rotation -= MiviTro.Geometry.Globals.PI;
                            switch (this.HorJustify)
                            {
                                case VdConstHorJust.VdTextHorLeft:
                                    this.HorJustify = VdConstHorJust.VdTextHorRight;
                                    break;

                                case VdConstHorJust.VdTextHorRight:
                                    this.HorJustify = VdConstHorJust.VdTextHorLeft;
                                    break;
                            }
                        }
                        else
                        {
                            Matrix matri = new Matrix();
                            matri.ApplyECS2WCS(ExtrusionVector);
                            gPoint insertionpoint = matri.GetInvertion().Transform(this.InsertionPoint);
                            double shapesscale = Height / Style.GrTextStyle.Ascent;
                            double actualheight = TextBox.Height;
                            actualheight *= (shapesscale);
                            double tmpheight = actualheight - Height;

                            double tmpwidth = TextBox.Width;
                            switch (VerJustify)
                            {
                                case VdConstVerJust.VdTextVerTop:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, Height);
                                    break;
                                case VdConstVerJust.VdTextVerCen:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, -tmpheight);
                                    break;
                                case VdConstVerJust.VdTextVerBaseLine:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, -Height);
                                    break;
                                case VdConstVerJust.VdTextVerBottom:
                                    insertionpoint = gPoint.Polar(insertionpoint, Rotation - MiviTro.Geometry.Globals.HALF_PI, -actualheight - tmpheight);
                                    break;
                            }
                            this.InsertionPoint = matri.Transform(insertionpoint);
                        }
                    }
                }

                this.Update();
            }

            /// <summary>
            /// Aligned text is drawn around the insertion point, sized by AlignToViewSize and the
            /// box height.
            /// </summary>
            internal override bool PushAlignMatrix(vdRender render)
            {
                vdRender.MatrixPushFlag pushFlags = vdRender.MatrixPushFlag.None;
                if (this.AlignToView)
                    pushFlags |= vdRender.MatrixPushFlag.AlignToView;
                // When the render does not stretch text, the push is told to keep the text
                // unstretched.
                if (!render.GlobalProperties.StrechText)
                    pushFlags |= vdRender.MatrixPushFlag.SupportNoStrechText;
                // Returns whether an align matrix was pushed. Callers pop it only in that case.
                return render.PushAlignToView(pushFlags, this.InsertionPoint, ExtrusionVector, this.AlignToViewSize, this.TextBox.Height, this.Rotation);
            }

            /// <summary>
            /// Drawing is locked, because BoundingBox also builds lazily under the same lock. Empty
            /// text draws nothing and still reports success.
            /// </summary>
            public override vdRender.DrawStatus Draw(vdRender render)
            {
                lock (this)
                {
                    vdRender.DrawStatus result = vdRender.DrawStatus.Successed;
                    if (TextString.Length == 0)
                        return vdRender.DrawStatus.Successed;

                    vdRender.DrawStatus vr = vdRender.DrawStatus.Successed;
                    CalculateEntities(true);
                    // A text that could not be built reports Break.
                    if (this.TextBox == null)
                        return vdRender.DrawStatus.Break;

                    bool pb = false, popAlignMatrix = false;
                    // When a display list is being recorded, the align matrix is pushed inside the
                    // list instead, so it replays with the list.
                    if (!render.IsCreatingList)
                    {
                        popAlignMatrix = true;
                        pb = PushAlignMatrix(render);
                    }
                    //ListStart enable the list objects printout.
                    bool backgroundMask = this.BackGroundMask && this.BackGroundMaskColor != null;

                    if (!ListStart(render))
                    {
                        vr = base.Draw(render);//sets the objects pen
                        if (vr == vdRender.DrawStatus.Successed)
                        {
                            if (!popAlignMatrix) pb = PushAlignMatrix(render);
                            // Figures and boxes are drawn in the text's own space under the ECS
                            // matrix.
                            render.PushMatrix(this.ECSMatrix);

                            if (this.BackGroundMask && this.BackGroundMaskColor != null)
                            {
                                vdGdiPenStyle atr = new vdGdiPenStyle(render);
                                this.BackGroundMaskColor.CopyToPenStyle(atr);
                                Box bxm = new Box(TextBox);
                                bxm.AddWidth(BackGroundMaskOffset);
                                render.PushPenstyle(atr);
                                FLAG_ELEMENT_EX flagex = render.ElementFlagEx;
                                if (render.GlobalProperties.OpenglUseFontOutLines.HasFlag(vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag.DisableLighting))
                                    render.ElementFlagEx |= FLAG_ELEMENT_EX.IGNORE_LIGHTING;
                                // Lighting is ignored for the filled mask when the render asks for
                                // it, and the flag is restored right after.
                                render.DrawSolidBoundBox(this, bxm);
                                render.ElementFlagEx = flagex;
                                render.PopPenstyle();
                            }

                            if (this.BackgroundMaskBorder && this.BackGroundMaskBorderColor != null)
                            {
                                vdGdiPenStyle atr = new vdGdiPenStyle(render);
                                this.BackGroundMaskBorderColor.CopyToPenStyle(atr);
                                Box bxm = new Box(TextBox);
                                // The border box is flattened to its lowest z, so the outline is
                                // drawn in one plane.
                                bxm = new Box(bxm.Min, new gPoint(bxm.Max.x, bxm.Max.y, bxm.ZMin));
                                bxm.AddWidth(BackGroundMaskOffset);
                                // The line weight enum value is used as the pen width.
                                atr.SetLwWidth((int)BackGroundMaskBorderPenWidth, null);
                                render.PushPenstyle(atr);
                                FLAG_ELEMENT_EX flagex = render.ElementFlagEx;
                                if (render.GlobalProperties.OpenglUseFontOutLines.HasFlag(vdRenderGlobalProperties.OpenGLUseFontOutLinesFlag.DisableLighting))
                                    render.ElementFlagEx |= FLAG_ELEMENT_EX.IGNORE_LIGHTING;
                                render.DrawBoundBox(this, bxm);
                                render.ElementFlagEx = flagex;
                                render.PopPenstyle();
                            }
                            // During window selection every figure is drawn, without the clip test
                            // below.
                            bool iswindowselection = render is RenderSelect && ((RenderSelect)render).IsWindowSelectingMode;


                            //fixes the mask scaled thicken texts problem in output
                            double tmask = Height / 1000.0;

                            if (backgroundMask)
                            {
                                Matrix maskMatrix = new Matrix();
                                // The figures are shifted by half the extra thickness along -z
                                // while they are drawn.
                                maskMatrix.TranslateMatrix(0.0, 0.0, -tmask * 0.5);
                                render.PushMatrix(maskMatrix);
                            }
                            foreach (vdArray<vdFigure> ls in this.mLines)
                            {
                                foreach (vdFigure fig in ls)
                                {
                                    // Drawing stops as soon as there are messages waiting, so a
                                    // long text does not block the user interface.
                                    if (result == vdRender.DrawStatus.Break || !render.IsMessageQueEmpty())
                                    {
                                        result = vdRender.DrawStatus.Break;
                                        break;
                                    }
                                    // Figures outside the view are skipped.
                                    if (iswindowselection || render.IsBoundaryClip(fig.BoundingBox))
                                    {
                                        if (backgroundMask)
                                        {
                                            // The extra thickness is removed right after the
                                            // figure is drawn, so the stored figures stay
                                            // unchanged.
                                            if (fig is vdCurve) ((vdCurve)fig).mThickness += tmask;
                                            else
                                                if (fig is vdText) ((vdText)fig).mThickness += tmask;
                                        }

                                        result = fig.Draw(render);

                                        if (backgroundMask)
                                        {
                                            if (fig is vdCurve) ((vdCurve)fig).mThickness -= tmask;
                                            else
                                                if (fig is vdText) ((vdText)fig).mThickness -= tmask;
                                        }
                                    }
                                }
                                if (result == vdRender.DrawStatus.Break)
                                    break;
                            }
                            // Matrices are popped in the reverse order of their pushes.
                            if (backgroundMask)
                                render.PopMatrix();
                            render.PopMatrix();

                            if (!popAlignMatrix && pb)
                                render.PopAlignToView();
                        }

                        this.AfterDraw(render);

                        //ListEnd(render) return true if in stream mode
                        //and if the entity had beed written sucessfuly in stream
                        if (ListEnd(render))
                            vr = result = render.StatusDraw;//if we had open stream so return the render status
                                                            //to identify if the entity was drawn sucessfuly or if we need to halt.
                        if (result == vdRender.DrawStatus.Break)
                            vr = result;//if we had open stream so return the render status
                                        //to identify if the entity was drawn sucessfuly or if we need to halt.
                    }
                    if (popAlignMatrix && pb)
                        render.PopAlignToView();
                    return vr;
                }
            }

            public vdArray<string> GetActualStringArray()
            {
                // Builds the layout only when there are no rows yet.
                if (this.mLines == null || this.mLines.Count == 0)
                {
                    this.CalculateEntities(false);
                }
                vdArray<string> items = new vdArray<string>();
                vdText text = null;
                // One string per laid-out row, joining the strings of its texts in order. Stack
                // slash lines add nothing.
                foreach (vdArray<vdFigure> ls in this.mLines)
                {
                    string str = "";
                    foreach (vdFigure fig in ls)
                    {
                        text = fig as vdText;
                        if (text != null)
                            str += text.TextString;
                    }
                    items.AddItem(str);
                }
                return items;
            }

            /// <summary>
            /// The mask fields are written only once a local mask exists, matching the getters that
            /// fall back to the style.
            /// </summary>
            public override void Serialize(Serializer serializer)
            {
                base.Serialize(serializer);
                serializer.Serialize(this.mTextString, "TextString");
                serializer.Serialize(this.mStyle, "Style");
                serializer.Serialize(this.mBoxWidth, "BoxWidth");
                serializer.Serialize(this.mLineSpaceStyle, "LineSpaceStyle");
                serializer.Serialize(this.mHeight, "Height");
                serializer.Serialize(this.mRotation, "Rotation");
                serializer.Serialize(this.mInsertionPoint, "InsertionPoint");
                serializer.Serialize(this.mVerJustify, "VerJustify");
                serializer.Serialize(this.mHorJustify, "HorJustify");
                serializer.Serialize(this.mLineSpaceStyle, "LineSpaceStyle");
                serializer.Serialize(this.mLineSpacingFactor, "LineSpacingFactor");
                // Optional values are written only when they differ from their defaults.
                if (this.mAlignToView)
                    serializer.Serialize(this.mAlignToView, "AlignToView");
                if (this.mAlignToViewSize != 0)
                    serializer.Serialize(this.mAlignToViewSize, "AlignToViewSize");
                if (this.Thickness != 0.0)
                    serializer.Serialize(this.mThickness, "Thickness");
                if (!this.ExtrusionVector.Is001())
                    serializer.Serialize(this.mExtrusionVector, "ExtrusionVector");
                if (mBackGroundMask != null)
                {
                    // The flag is saved as "UseBackGroundMask" and the colour as "BackGroundMask".
                    // DeSerialize reads the same names.
                    serializer.Serialize(this.BackGroundMask, "UseBackGroundMask");
                    serializer.Serialize(this.BackGroundMaskColor, "BackGroundMask");
                    serializer.Serialize(this.BackGroundMaskOffset, "BackGroundMaskOffset");
                }

                if (mBackGroundMask != null)
                {
                    serializer.Serialize(this.BackgroundMaskBorder, "BackgroundMaskBorder");
                    serializer.Serialize(this.BackGroundMaskBorderColor, "BackGroundMaskBorderColor");
                    serializer.Serialize(this.BackGroundMaskBorderPenWidth, "BackGroundMaskBorderPenWidth");
                }
            }

            /// <summary>
            /// The mask values go through the property setters, which create the local mask. The
            /// other fields are set directly, with no history.
            /// </summary>
            public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
            {
                // The base class handles the common fields first.
                if (base.DeSerialize(deserializer, fieldname, value))
                    return true;
                // Plain fields are written directly, with no history and no events.
                if (fieldname == "Thickness")
                    this.mThickness = (double)value;
                else
                    if (fieldname == "ExtrusionVector")
                    this.mExtrusionVector = (Vector)value;
                else
                    if (fieldname == "BoxWidth")
                    this.mBoxWidth = (double)value;
                else
                    if (fieldname == "InsertionPoint")
                    this.mInsertionPoint = (gPoint)value;
                else
                    if (fieldname == "Height")
                    this.mHeight = (double)value;
                else
                    if (fieldname == "Rotation")
                    this.mRotation = (double)value;
                else
                    if (fieldname == "TextString")
                    this.mTextString = (string)value;
                else
                    if (fieldname == "Style")
                    this.mStyle = (vdTextstyle)value;
                else
                    if (fieldname == "VerJustify")
                    this.mVerJustify = (VdConstVerJust)value;
                else
                    if (fieldname == "HorJustify")
                    this.mHorJustify = (VdConstHorJust)value;
                else
                    if (fieldname == "LineSpaceStyle")
                    this.mLineSpaceStyle = (LineSpaceFlag)value;
                else if (fieldname == "LineSpacingFactor")
                    this.mLineSpacingFactor = (double)value;
                else
                    if (fieldname == "AlignToView")
                    this.mAlignToView = (bool)value;
                else
                    if (fieldname == "AlignToViewSize")
                    this.mAlignToViewSize = (int)value;
                else
                    if (fieldname == "UseBackGroundMask")
                    this.BackGroundMask = (bool)value;
                else
                    if (fieldname == "BackGroundMask")
                    this.BackGroundMaskColor = (vdColor)value;
                else
                    if (fieldname == "BackGroundMaskOffset")
                    this.BackGroundMaskOffset = (double)value;
                else
                    if (fieldname == "BackgroundMaskBorder")
                    this.BackgroundMaskBorder = (bool)value;
                else
                    if (fieldname == "BackGroundMaskBorderColor")
                    this.BackGroundMaskBorderColor = (vdColor)value;
                else
                    if (fieldname == "BackGroundMaskBorderPenWidth")
                    this.BackGroundMaskBorderPenWidth = (VdConstLineWeight)value;
                else
                    return false;
                return true;
            }

            /// <summary>
            /// Exports to RTF by wrapping the text in a group with a relative height of half the
            /// text height and the style's font. A non-TrueType style is named "Txt". Any failure
            /// gives an empty string.
            /// </summary>
            public string contentsRTF()
            {
                //we simulate height
                try
                {
                    string fontName = "Txt";
                    if (Style.GrTextStyle.IsStandardTTF)
                        fontName = Style.FontFile;
                    string curstring = TextString;
                    // Example: Height 2.5, font file "font.ttf" and text "abc" give
                    // "{\H1.250x;\ffont.ttf;abc}" before the conversion.
                    double upper = 0.5 * this.Height;
                    curstring = string.Format("{{\\H{0}x;\\f{1};{2}}}", upper.ToString("0.000", Activator.GetNumberFormat()), fontName, curstring);
                    return MiviTro.Professional.Utilities.Reflections.MtextContentsToRtf(curstring);
                }
                catch
                {
                }
                return string.Empty;
            }

            /// <summary>
            /// After import the leading height code is moved into Height. When there is none,
            /// Height becomes 1. Failures are ignored.
            /// </summary>
            public void setContentsRTF(string text)
            {
                try
                {
                    this.TextString = MiviTro.Professional.Utilities.Reflections.RtfToMtextContents(text);
                    // The leading height code becomes Height, so the imported string no longer
                    // holds it.
                    if (!this.RemoveFirstHeight())
                        this.Height = 1;
                }
                catch
                {
                }
            }

            /// <summary>
            /// Reads the value of the first "\H" code, if it is not at index 0 and the text starts
            /// with '{'. It removes the code up to its ';' and stores the number as Height, with
            /// any 'x' dropped. Returns false when no number was found.
            /// </summary>
            internal bool RemoveFirstHeight()
            {
                //we simulate height
                string inputText = this.TextString;
                if (inputText == null) return false;
                int si = inputText.IndexOf("\\H");
                if (si < 1)
                    return false;
                string Allstr = new string(inputText.ToCharArray());
                if (Allstr.Length < 1) return false;

                if (Allstr[0] != '{')
                    return false;
                char comm;
                int count = 0;
                string stringheight = "";
                bool newheight = false;
                int orstart = si;
                // Example: "{\H2.5x;abc}" reads "2.5x", removes 7 characters from index 1 to leave
                // "{abc}", and sets Height to 2.5.
                while ((si < Allstr.Length - 1) && (Allstr[si] != ';'))
                {
                    comm = Allstr[si];
                    if (comm == 'X')
                        comm = 'x';
                    if (comm == 'x' || comm == '.' || char.IsDigit(comm))
                    {
                        stringheight += comm.ToString();
                        si++;
                        count++;
                        newheight = true;
                    }
                    else
                    {
                        count++;
                        si++;
                    }
                }
                count++;
                //check for errors..
                if (stringheight != "" & newheight)
                {
                    if (count < 1) return false;
                    if (count + orstart > inputText.Length) return false;
                    stringheight = stringheight.TrimEnd('x');
                    double tmp = double.Parse(stringheight, Activator.GetNumberFormat());
                    // The field is written directly, without the TextString setter's history,
                    // while Height goes through its setter.
                    this.mTextString = inputText.Remove(orstart, count);
                    this.Height = tmp;
                    return true;
                }
                return false;
            }

            /// <summary>
            /// The hash covers the text, style, box width, height, rotation and insertion point.
            /// Two texts that differ only in justification or spacing hash the same.
            /// </summary>
            public override int GetCompareHash()
            {
                int hashcode = 17;
                // Each part is combined by multiplying by 23 and adding, so the order of the parts
                // matters.
                hashcode = hashcode * 23 + this.GetType().GetHashCode();
                hashcode = hashcode * 23 + this.TextString.GetHashCode();
                if (this.Style != null)
                    hashcode = hashcode * 23 + this.Style.GetCompareHashCode();
                hashcode = hashcode * 23 + MiviTro.Geometry.Globals.GetCompareHash(this.BoxWidth);
                hashcode = hashcode * 23 + MiviTro.Geometry.Globals.GetCompareHash(this.Height);
                hashcode = hashcode * 23 + MiviTro.Geometry.Globals.GetCompareHashAngle(this.Rotation);
                hashcode = hashcode * 23 + MiviTro.Geometry.Globals.GetCompareHash(InsertionPoint);

                return hashcode;
            }

            #region Static Methods
            /// <summary>
            /// Normalises colour codes: \C values become shorts and \c values become ints, each
            /// ending with ';'. With removecolors the codes are removed. A code with no digits is
            /// dropped together with the next character.
            /// </summary>
            internal static string FIxColorDigits(string str, bool removecolors = false)
            {
                // Strings without a colour code are returned unchanged.
                if (str.IndexOf(@"\c") < 0 && str.IndexOf(@"\C") < 0) return str;
                string resultStr = "";
                for (int i = 0; i < str.Length; i++)
                {
                    char ch = str[i];
                    if (ch == '\\' && i + 1 < str.Length)
                    {
                        char ch2 = str[i + 1];
                        if (ch2 == 'c' || ch2 == 'C')
                        {
                            string param = "";
                            // Example: "\C1abc" becomes "\C1;abc", and with removecolors "\C1;abc"
                            // becomes "abc".
                            i = i + 2;
                            while (i < str.Length && char.IsDigit(str[i])) param += str[i++];
                            if (param.Length == 0)
                            {
                                resultStr += str[i];
                                continue;
                            }
                            if (removecolors) continue;
                            double n = 0;
                            double.TryParse(param, out n);
                            if (ch2 == 'C')
                                param = ((short)n).ToString();
                            else
                                param = ((int)n).ToString();
                            resultStr += @"\" + ch2 + param;
                            if (i >= str.Length || str[i] != ';')
                                resultStr += ";";
                            // Steps back, so the loop's increment lands on the character after the
                            // digits.
                            i--;
                            continue;
                        }
                    }
                    resultStr += ch;
                }
                return resultStr;
            }
            #endregion

            /// <summary>
            /// Chooses row spacing: TextHeightDepended uses each row's measured height, while Exact
            /// uses Height for every row.
            /// </summary>
            [System.ComponentModel.TypeConverterAttribute(typeof(EnumTypeConverter))]
            [System.ComponentModel.EditorAttribute(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
            [ComVisible(true)]
            public enum LineSpaceFlag
            {
                TextHeightDepended = 0,
                Exact = 1,
            }
        }
}
