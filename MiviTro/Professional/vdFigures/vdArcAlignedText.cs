/*
 * Lays a text string out along a circular arc by building one single-character vdText per letter,
 * placed and rotated around a local origin that the ECS matrix moves to Center and orients by
 * ExtrusionVector. The arc geometry (Center, Radius, StartAngle, EndAngle, ExtrusionVector) is
 * either set directly or copied from a referenced vdArc. Connect subscribes to that arc's modify
 * events so later edits to the arc are mirrored here. The generated letters are cached in
 * mEntities: Update empties the cache, and the Entities accessor rebuilds it through
 * CalculateTexts on the next read by Draw, Explode or the bounding-box calculation. Text
 * appearance falls back from the object's own fields to its vdTextstyle, with override bits
 * deciding this per attribute. Property setters share one sequence of veto, history and
 * notification, while DeSerialize writes fields directly and bypasses it.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.Actions;
using MiviTro.Professional.Constants;
using MiviTro.Professional.PropertyList;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Render;
using MiviTro.Serialize;
using System.Drawing.Design;
using System.Runtime.InteropServices;
using MiviTro.Professional.Serialize;

namespace MiviTro.Professional.vdFigures
{
    /// <summary>
    /// Class that represents an aligned with an arc text object .
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    [Guid("5DFAD798-C713-48FB-98D5-7F09F45C9FEA")]
    [ComVisibleAttribute(true), ComDefaultInterfaceAttribute(typeof(IvdArcAlignedText))]
    public class vdArcAlignedText : vdFigure , IvdArcAlignedText, IAlignToView, IvdReferenceObj, ISupportResolveReferenceObjects
    {
        public const string classname = "vdArcAlignedText";
        #region Old_Properties
        /// <summary>
        /// Bit set naming which of Bold, Oblique and TextLine are read from mExtra instead of the
        /// style. The setters of those three properties add their bit. It is only replaced as a
        /// whole by InitializeProperties, MatchProperties and DeSerialize.
        /// </summary>
        private vdText.ExtraOverideFlags mExtraOveride=vdText.ExtraOverideFlags.None;
        /// <summary>
        /// Created lazily by the ExtrusionVector getter, so it can be null until first read;
        /// InitializeProperties sets it back to null and DeSerialize may replace it.
        /// </summary>
        private Vector mExtrusionVector;
        /// <summary>
        /// Zero means unset: the WidthFactor getter then uses the style's factor, and finally 1.
        /// </summary>
        private double mWidthFactor = 0.0;
        /// <summary>
        /// Supplies the font used to measure every letter in CalculateTexts and GetHalfCharLength.
        /// Draw refuses to draw while it is null or its GrTextStyle reports clear.
        /// </summary>
        [IgnoreFromObjectWalker]
        private vdTextstyle mStyle;
        /// <summary>
        ///  Default font or extrusion value for the dimensions of the text. Negative values in the extrusion value are respected.
        /// </summary>
        private double mHeight;
        /// <summary>
        /// Copied onto each generated letter and multiplied by the z scale in Transformby.
        /// </summary>
        private double mThickness = 0.0;
        /// <summary>
        /// May contain %%u, %%U, %%o and %%O codes. Layout and drawing work on GetDisplayString,
        /// which removes them, while Serialize stores this raw string.
        /// </summary>
        private string mTextString;
        /// <summary>
        /// Per-object Bold, oblique angle and TextLine values. They apply only where mExtraOveride
        /// has the matching bit, or when no style is set.
        /// </summary>
        private grTextStyleExtra mExtra=new grTextStyleExtra ();
        #endregion
        private bool mAlignToView;
        private int mAlignToViewSize;
        /// <summary>
        /// Radial shift of the letters from the arc. It is added to Radius for Side Above and
        /// subtracted for Below, so a positive value moves letters outward above the arc and inward
        /// below it.
        /// </summary>
        private double mArcOffset;
        /// <summary>
        /// Arc length in drawing units trimmed from the EndAngle end of the arc. Dividing it by
        /// Radius turns it into radians; for example, 1 on a radius of 10 trims 0.1 rad.
        /// </summary>
        private double mLeftOffset;
        /// <summary>
        /// Arc length trimmed from the StartAngle end, converted to radians the same way as
        /// mLeftOffset.
        /// </summary>
        private double mRightOffset;
        private gPoint mCenter;
        private double mRadius;
        /// <summary>
        /// The angles are stored as given; the StartAngle and EndAngle getters pass them through
        /// Globals.FixAngle before use.
        /// </summary>
        private double mEndAngle;
        private double mStartAngle;
        /// <summary>
        /// Backs IsClockWise; it is only read by getChar to choose the letter order.
        /// </summary>
        private bool mIsReversed;
        private SideEnum mSide;
        private OrientationEnum mOrientation;
        /// <summary>
        /// Arc that supplies the geometry. DeSerialize assigns it raw, and it is subscribed only
        /// when Connect runs from SetDocument or the ReferenceObj setter.
        /// </summary>
        private vdFigure mReferenceObj;
        /// <summary>
        /// Counts the event subscriptions to mReferenceObj. Connect subscribes only at 0 and
        /// Disconnect unsubscribes only above 0, so the count stays at 0 or 1 and handlers are
        /// never attached twice.
        /// </summary>
        private int connections;

        /// <summary>
        /// Specifies the orientation that the arc will be drawn.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Orientation")]
        [GlobalizedDescription("Specifies the orientation that the arc will be drawn.")]
        public OrientationEnum Orientation
        {
            get
            {
                return mOrientation;
            }
            set
            {
                // Most setters in this class follow this sequence: return when nothing changes,
                // let RaiseOnBeforeModify veto, record history with the new value, assign, then
                // raise the after-modify notice. Without the early return, a no-op assignment
                // would still add a history entry and raise events.
                if (Orientation.Equals(value)) return;

                if (!RaiseOnBeforeModify("Orientation", value))
                {
                    return;
                }
                AddHistory("Orientation", value);
                mOrientation = value;
                RaiseOnAfterModify("Orientation");
            }
        }
        /// <summary>
        /// Specifies the side that the arc will be drawn , above or below the arc.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Side")]
        [GlobalizedDescription("Specifies the side that the arc will be drawn , above or below the arc.")]
        public SideEnum Side
        {
            get
            {
                return mSide;
            }

            set
            {
                if (Side.Equals(value)) return;

                if (!RaiseOnBeforeModify("Side", value))
                {
                    return;
                }
                AddHistory("Side", value);
                mSide = value;
                RaiseOnAfterModify("Side");
            }
        }
        /// <summary>
        /// Get/Set the reference for the vdFigures::vdArcAlignedText object.
        /// </summary>
        public vdFigure ReferenceObj
        {
            get
            {
                // Reports null rather than the stored field when the reference is not a vdArc or
                // has been deleted. Callers such as Transformby, MoveGripPointsAt and Serialize
                // therefore treat such a link as no reference.
                if (mReferenceObj == null) return null;
                if (!(mReferenceObj is vdArc)) return null;
                if (mReferenceObj.Deleted) return null;
                return mReferenceObj;
            }
            set
            {
                // Unlike the other setters, this one raises no before or after modify events.
                // Disconnect unhooks and clears the previous arc before the new one is stored.
                // Connect then copies the new arc's geometry and subscribes, so assigning null
                // simply detaches the text.
                if (value == this.mReferenceObj) return;
                AddHistory("ReferenceObj", value);
                this.Disconnect();
                this.mReferenceObj = value;
                this.Connect();
            }
        }
        /// <summary>
        /// Get/Set if the text alignment to view.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlignToView")]
        [GlobalizedDescription("Defines if the plane of the object is relative to the current view")]
        public bool AlignToView
        {
            // Read by PushAlignMatrix when drawing, and by BoundingBox to mark the cached box as
            // view aligned.
            get { return mAlignToView; }
            set
            {
                if (mAlignToView == value) return;

                if (!RaiseOnBeforeModify("AlignToView", value))
                {
                    return;
                }
                AddHistory("AlignToView", value);
                mAlignToView = value;
                RaiseOnAfterModify("AlignToView");
            }
        }
        /// <summary>
        /// Get/Set the height of the object in output Device millimeters.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Misc")]
        [GlobalizedDisplayName("AlignToViewSize")]
        [GlobalizedDescription("Get/Set the height of the object in output Device millimeters")]
        [ScriptSerialize(0)]
        public int AlignToViewSize
        {
            // Passed to render.PushAlignToView. A nonzero value also marks the bounding box as
            // view aligned, even when AlignToView is false.
            get { return mAlignToViewSize; }
            set
            {
                if (mAlignToViewSize == value) return;

                if (!RaiseOnBeforeModify("AlignToViewSize", value))
                {
                    return;
                }
                AddHistory("AlignToViewSize", value);
                mAlignToViewSize = value;
                RaiseOnAfterModify("AlignToViewSize");

            }
        }

        /// <summary>
        /// Class that represents an aligned with an arc text object .
        /// </summary>
        public vdArcAlignedText() : base()
        {
            // Gives the letter collection this figure as owner. InternalSetOwner later clears or
            // restores it as the figure itself is detached or attached.
            mEntities.InternalSetOwner(this);
        }
        /// <summary>
        /// Generates an instance fo the class
        /// </summary>
        /// <param name="doc"> Document where the object will be assigned </param> 
        public vdArcAlignedText(vdDocument doc) : this() 
        {
            // The document is attached before setDocumentDefaults runs, so document-dependent
            // defaults have a document to come from.
            this.SetUnRegisterDocument(doc);
            setDocumentDefaults();
        }


        /// <summary>
        /// Generates an instance fo the class 
        /// </summary>
        /// <param name="doc"> Document that the object will be assigned </param>
        /// <param name="textstring"> The text string</param> 
        /// <param name="height"> Height of the text</param>
        /// <param name="center">Center of the text</param>
        /// <param name="radius">Radius of the text</param>
        public vdArcAlignedText(vdDocument doc,string textstring, double height, gPoint center,double radius) : this(doc) 
        {
            // Values go through their setters, so each assignment passes the modify events and
            // history. Both angles stay at 0 here.
            this.TextString = textstring;
            this.Center = center;
            this.Radius = radius;
            this.Height = height;
        }


        /// <summary>
        /// Generates an instance fo the class 
        /// </summary>
        /// <param name="doc"> Document that the object will be assigned </param>
        /// <param name="textstring"> The text string</param> 
        /// <param name="height"> Height of the text</param>
        /// <param name="center">Center of the text</param>
        /// <param name="radius">Radius of the text</param>
        /// <param name="startangle">Start angle of the text</param>
        /// <param name="endangle">End angle of the text</param>
        public vdArcAlignedText(vdDocument doc, string textstring, double height, gPoint center, double radius, double startangle, double endangle) : this(doc)
        {
            // Same as the previous constructor, but it also sets the arc span. Right, Center and
            // FitToArc measure from StartAngle, and Left starts its walk at EndAngle.
            this.TextString = textstring;
            this.Center = center;
            this.Radius = radius;
            this.Height = height;
            this.StartAngle = startangle;
            this.EndAngle = endangle;
        }


        /// <summary>
        /// Get/Set the 3D vector extrusion direction for the object.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("ExtrusionVector")]
        [GlobalizedDescription("Get/Set the 3D vector extrusion direction for the object.")]
        [MiviTro.Serialize.ScriptSerialize()]
        public Vector ExtrusionVector
        {
            get
            {
                // Created on first read, so the getter never returns null and the setter's Equals
                // comparison always has an instance to compare against.
                if (mExtrusionVector == null) mExtrusionVector = new Vector();
                return mExtrusionVector;
            }
            set
            {
                if (ExtrusionVector.Equals(value)) return;

                if (!RaiseOnBeforeModify("ExtrusionVector", value))
                {
                    return;
                }
                AddHistory("ExtrusionVector", value);
                ExtrusionVector.CopyFrom(value);
                RaiseOnAfterModify("ExtrusionVector");
            }
        }
        /// <summary>
        /// Width factor of the text.It is used to stretch the vdText object by changing it's width.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("WidthFactor")]
        [GlobalizedDescription("Get/Set a value used to stretch the vdText object by changing it's width.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        public double WidthFactor
        {
            get
            {
                // The factor is resolved in this order: the object's own factor; then the style's
                // factor when the own one is zero; then 1 when the result is still zero or
                // negative. For example, own 0 with a style factor of 0.8 gives 0.8, and own -2
                // gives 1.
                double scale = this.mWidthFactor;
                if (Globals.AreEqual(scale, 0.0, Globals.DefaultLinearEquality))
                {
                    if (this.Style != null)
                        scale = this.Style.WidthFactor;
                }
                if (Globals.AreEqual(scale, 0.0, Globals.DefaultLinearEquality) || (scale < 0)) scale = 1;
                return scale;
            }
            set
            {
                // The comparison is against the raw field, so assigning the factor currently
                // inherited from the style still stores it explicitly. Infinite and NaN values are
                // dropped silently, before any modify event is raised.
                if (Globals.AreEqualScale(this.mWidthFactor, value)) return;
                if (double.IsInfinity(value) || double.IsNaN(value)) return;
                if (!RaiseOnBeforeModify("WidthFactor", value))
                {
                    return;
                }
                AddHistory("WidthFactor", value);
                this.mWidthFactor = value;
                RaiseOnAfterModify("WidthFactor");
            }
        }
        /// <summary>
        /// Default font or extrusion value for the dimensions of the text. Negative values in the extrusion value are respected.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Height")]
        [GlobalizedDescription("Get/Set the height of the text in drawing units.")]
        [MiviTro.Serialize.ScriptSerialize()]
        public double Height
        {
            get 
            {
                // The same fallback as WidthFactor: own height, then the style height when the own
                // one is zero, then 1. For example, own 0 with a style height of 2.5 gives 2.5,
                // and both at 0 give 1.
                double size = mHeight;
                if (Globals.AreEqual( size,0.0,Globals.DefaultLinearEquality))
                {
                    if (this.Style != null)
                        size = this.Style.Height;
                }
                
                if (Globals.AreEqual(size, 0.0, Globals.DefaultLinearEquality) || (size < 0)) size = 1;
                return size; 
            }
            set 
            {
                // The comparison is against the raw field, not the resolved height. A negative
                // value is stored, but the getter reports 1 for it.
                if (Globals.AreEqualLength(this.mHeight, value)) return;

                if (!RaiseOnBeforeModify("Height", value))
                {
                    return;
                }
                AddHistory("Height", value);
                this.mHeight = value;
                RaiseOnAfterModify("Height");
            }
        }
        /// <summary>
        /// Get/Set the vdTextstyle object of the vdText.
        /// </summary>
        [System.ComponentModel.TypeConverter(typeof(TextstyleTypeConverterNoExpand))]
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Style")]
        [GlobalizedDescription("Get/Set the vdTextstyle object of the vdText.")]
        [MiviTro.Serialize.ScriptSerialize()]
        public vdTextstyle Style
        {
            get { return mStyle; }
            set
            {
                if (Style == value) return;
                if (!RaiseOnBeforeModify("Style", value))
                {
                    return;
                }
                // A style marked deleted is revived when this live figure takes it, so the figure
                // does not end up drawing with a deleted style through this setter.
                if (!Deleted && value != null && value.Deleted) value.Deleted = false;
                AddHistory("Style", value);
                mStyle = value;
                // Update empties the cached letters, because their measured widths and spacing
                // depend on the style's font.
                this.Update();
                RaiseOnAfterModify("Style");
            }
        }

        /// <summary>
        /// Get/Set the object's thickness in Drawing Units.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverter))]
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Thickness")]
        [GlobalizedDescription("Get/Set the object's thickness in Drawing Units.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        public double Thickness
        {
            get { return mThickness; }
            set
            {
                if (Globals.AreEqualLength(this.Thickness, value)) return;

                if (!RaiseOnBeforeModify("Thickness", value))
                {
                    return;
                }
                AddHistory("Thickness", value);
                this.mThickness = value;
                RaiseOnAfterModify("Thickness");
            }
        }



        /// <summary>
        /// Get/Set the string that the vdText object will draw.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextString")]
        [GlobalizedDescription("Get/Set the string that the vdText object will draw.")]
        [MiviTro.Serialize.ScriptSerialize(CharacterAnalyzer = true)]
        public string TextString
        {
            get
            {
                // A null string is replaced by an empty one and stored, so readers and the
                // setter's Equals call always get a string.
                if (mTextString == null)
                {
                    mTextString = "";
                }
                return mTextString;
            }
            set
            {
                if (TextString.Equals(value)) return;

                if (!RaiseOnBeforeModify("TextString", value))
                {
                    return;
                }
                AddHistory("TextString", value);
                mTextString = vdfReader.ConvertString(value);
                RaiseOnAfterModify("TextString");
            }
        }

        #region Text extendend properties 
        /// <summary>
        /// Get/Set a boolean value indicating if the text is bold.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("Bold")]
        [GlobalizedDescription("Get/Set a boolean value indicating if the text is bold.")]
        [MiviTro.Serialize.ScriptSerialize(false)]
        public bool Bold
        {
            get 
            {
                // Reads the own value when there is no style or the Bold bit is set. Otherwise it
                // follows the style, so a later change to the style's Bold also changes this text.
                if (Style == null || (mExtraOveride & vdText.ExtraOverideFlags.Bold) == vdText.ExtraOverideFlags.Bold)
                    return mExtra.Bold;
                else
                    return Style.Extra.Bold;
            }
            set 
            {
                if (Bold.Equals(value)) return;

                if (!RaiseOnBeforeModify("Bold", value))
                {
                    return;
                }
                AddHistory("Bold", value);
                // Setting the bit pins the value: from now on, style changes no longer affect
                // Bold. For example, with a bold style, assigning false stores false and sets the
                // bit.
                mExtraOveride |= vdText.ExtraOverideFlags.Bold;
                mExtra.Bold = value;
                RaiseOnAfterModify("Bold");
            }
        }
      
 

        /// <summary>
        /// Oblique angle for the text in degrees.
        /// </summary>
        [TypeConverter(typeof(DoubleLinearConverterDecimalDefault))]
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("ObliqueAngle")]
        [GlobalizedDescription("Oblique angle for the text in degrees.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        public double ObliqueAngle
        {
            get
            {
                // Same fallback as Bold, except that the style side is read from
                // Style.ObliqueAngle rather than from Style.Extra.
                if (Style == null || (mExtraOveride & vdText.ExtraOverideFlags.Oblique) == vdText.ExtraOverideFlags.Oblique)
                    return mExtra.ObliquingAngle;
                else
                    return Style.ObliqueAngle;
            }
            set
            {
                if (ObliqueAngle.Equals(value)) return;

                if (!RaiseOnBeforeModify("ObliqueAngle", value))
                {
                    return;
                }
                AddHistory("ObliqueAngle", value);
                mExtraOveride |= vdText.ExtraOverideFlags.Oblique;
                mExtra.ObliquingAngle = value;
                RaiseOnAfterModify("ObliqueAngle");
            }
        }
        /// <summary>
        /// Specifies if any lines will be drawn with the text using TextLineFlags flag.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("TextLine")]
        [GlobalizedDescription("Specifies if any lines will be drawn with the text using TextLineFlags flag.")]
        [MiviTro.Serialize.ScriptSerialize(grTextStyleExtra.TextLineFlags.None)]
        public grTextStyleExtra.TextLineFlags TextLine
        {
            get
            {
                // Same fallback as Bold, using the TextLine bit and the style's Extra.TextLine.
                if (Style == null || (mExtraOveride & vdText.ExtraOverideFlags.TextLine) == vdText.ExtraOverideFlags.TextLine)
                    return mExtra.TextLine;
                else
                    return Style.Extra.TextLine;
            }
            set
            {
                if (TextLine.Equals(value)) return;

                if (!RaiseOnBeforeModify("TextLine", value))
                {
                    return;
                }
                AddHistory("TextLine", value);
                mExtraOveride |= vdText.ExtraOverideFlags.TextLine;
                mExtra.TextLine = value;
                RaiseOnAfterModify("TextLine");
            }
        }
        #endregion

        /// <summary>
        /// Offset distance for the text from the text's arc.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("ArcOffset")]
        [GlobalizedDescription("Offset distance for the text from the text's arc.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        public double ArcOffset
        {
            get { return mArcOffset; }
            set
            {
                // Compared exactly rather than within a tolerance as Radius and Height are, so
                // even tiny differences count as changes and add history.
                if (ArcOffset.Equals(value)) return;

                if (!RaiseOnBeforeModify("ArcOffset", value))
                {
                    return;
                }
                AddHistory("ArcOffset", value);
                mArcOffset = value;
                RaiseOnAfterModify("ArcOffset");
            }
        }
        /// <summary>
        /// Offset distance for the beginning of the text.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("LeftOffset")]
        [GlobalizedDescription("Offset distance for the beginning of the text.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        public double LeftOffset
        {
            get { return mLeftOffset; }
            set
            {
                if (LeftOffset.Equals(value)) return;

                if (!RaiseOnBeforeModify("LeftOffset", value))
                {
                    return;
                }
                AddHistory("LeftOffset", value);
                mLeftOffset = value;
                RaiseOnAfterModify("LeftOffset");
            }
        }
        /// <summary>
        /// Offset distance for the end of the text.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("RightOffset")]
        [GlobalizedDescription("Offset distance for the end of the text.")]
        [MiviTro.Serialize.ScriptSerialize(0.0)]
        public double RightOffset
        {
            get { return mRightOffset; }
            set
            {
                if (RightOffset.Equals(value)) return;

                if (!RaiseOnBeforeModify("RightOffset", value))
                {
                    return;
                }
                AddHistory("RightOffset", value);
                mRightOffset = value;
                RaiseOnAfterModify("RightOffset");
            }
        }
        /// <summary>
        /// Get/Set the Center of the ArcText object in World Coordinate System.
        /// </summary>
        [System.ComponentModel.Editor(typeof(vdPickPointDialog), typeof(UITypeEditor))]
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Center")]
        [GlobalizedDescription("Get/Set the Center of the ArcText object in World Coordinate System.")]
        [ScriptSerialize()]
        public gPoint Center
        {
            // Created on first read, so Center never returns null. The setter writes into that
            // instance through CopyFrom instead of replacing the field.
            get
            {
                if (mCenter == null)
                    mCenter = new gPoint();
                return mCenter;
            }
            set
            {
                if (Center.AreEqual(value)) return;

                if (!RaiseOnBeforeModify("Center", value))
                {
                    return;
                }
                AddHistory("Center", value);
                Center.CopyFrom(value);
                RaiseOnAfterModify("Center");
            }
        }
        /// <summary>
        /// Get/Set the radius of the ArcText object.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getDistUITypeEditor), typeof(UITypeEditor))]
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("Radius")]
        [GlobalizedDescription("Get/Set the radius of the ArcText object.")]
        [TypeConverter(typeof(DoubleLinearConverter))]
        [ScriptSerialize()]
        public double Radius
        {
            get
            {
                return mRadius;
            }
            set
            {
                if (Globals.AreEqualLength(this.Radius, value)) return;

                if (!RaiseOnBeforeModify("Radius", value))
                {
                    return;
                }
                AddHistory("Radius", value);
                mRadius = value;
                RaiseOnAfterModify("Radius");
            }
        }
        /// <summary>
        /// Get/Set the end angle of the ArcText object.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getAngleUITypeEditor), typeof(UITypeEditor))]
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("EndAngle")]
        [GlobalizedDescription("Get/Set the end angle of the ArcText object.")]
        [TypeConverter(typeof(DoubleAngularConverter))]
        [ScriptSerialize()]
        public double EndAngle
        {
            get
            {
                // Returns the stored angle passed through Globals.FixAngle. The setter compares
                // the incoming value against this adjusted angle, using the angular tolerance.
                return Globals.FixAngle(mEndAngle);
            }
            set
            {
                if (Globals.AreEqual(this.EndAngle, value, Globals.DefaultAngularEquality)) return;

                if (!RaiseOnBeforeModify("EndAngle", value))
                {
                    return;
                }
                AddHistory("EndAngle", value);
                mEndAngle = value;
                RaiseOnAfterModify("EndAngle");
            }
        }
        /// <summary>
        /// Get/Set the start angle of the ArcText object.
        /// </summary>
        [System.ComponentModel.Editor(typeof(getAngleUITypeEditor), typeof(UITypeEditor))]
        [MiviTro.Serialize.GlobalizedCategory("Geometry")]
        [GlobalizedDisplayName("StartAngle")]
        [GlobalizedDescription("Get/Set the start angle of the ArcText object.")]
        [TypeConverter(typeof(DoubleAngularConverter))]
        [ScriptSerialize()]
        public double StartAngle
        {
            get
            {
                return Globals.FixAngle(mStartAngle);
            }
            set
            {
                if (Globals.AreEqual(this.StartAngle, value, Globals.DefaultAngularEquality)) return;

                if (!RaiseOnBeforeModify("StartAngle", value))
                {
                    return;
                }
                AddHistory("StartAngle", value);
                mStartAngle = value;
                RaiseOnAfterModify("StartAngle");
            }
        }
        /// <summary>
        /// Specifies if the arc text is reversed or not.
        /// </summary>
        [MiviTro.Serialize.GlobalizedCategory("Text")]
        [GlobalizedDisplayName("IsClockWise")]
        [GlobalizedDescription("Specifies if the arc text is reversed or not.")]
        public bool IsClockWise
        {
            get
            {
                return mIsReversed;
            }
            set
            {
                if (IsClockWise.Equals(value)) return;

                if (!RaiseOnBeforeModify("IsClockWise", value))
                {
                    return;
                }
                AddHistory("IsClockWise", value);
                mIsReversed = value;
                RaiseOnAfterModify("IsClockWise");
            }
        }





        #region Properties

        [IgnoreFromObjectWalker]
        private vdCollections.vdEntities mEntities = new vdCollections.vdEntities();
        #endregion

        #region Overrided Methods

        /// <summary>
        /// Invalidate the region that the object occupies.
        /// </summary>
        public override void Invalidate()
        {
            base.Invalidate();
            // BoundingBox sets this flag when AlignToView or a nonzero AlignToViewSize applies.
            // Only view-aligned text therefore triggers the extra document-wide invalidation.
            if (Document != null && BoundingBox.AlignToView)
                Document.Invalidate(Rectangle.Empty);
        }

        /// <summary>
        /// Search for any dependecies that the object owns , vdLayers , vdTextstyle or any references to other objects.
        /// When this objected is found then the <paramref name="args"/>.IsObjectFound must be set to true
        /// </summary>
        /// <param name="args">Holds the search for dependencies information.It contains the vdTable that must be added any dependecies found.</param>
        public override void GetTableDependecies(vdTableDependeciesArgs args)
        {
            base.GetTableDependecies(args);
            // Stops once the searched object has already been found, or when this figure is
            // deleted. Otherwise it registers the style and lets the style add its own
            // dependencies.
            if (args.IsObjectFound) return;
            if (Deleted) return;
            args.AddItem(Style);
            if (Style != null) Style.GetTableDependecies(args);
        }

        /// <summary>
        /// Initializes the properties of the object.
        /// </summary>
        public override void InitializeProperties()
        {
            // Resets the fields directly, without events or history. The exceptions are
            // Orientation and Side, which go through their setters and so do nothing when already
            // at Left and Above. The base class is initialized last.
            this.mExtraOveride = vdText.ExtraOverideFlags.None;
            this.mExtrusionVector = null;
            this.mWidthFactor = 0.0;
            this.mStyle = null;
            this.mHeight = 0.0;
            this.mThickness = 0.0;
            this.mTextString = "";
            this.mExtra = new grTextStyleExtra();
            this.mAlignToView = false;
            this.mAlignToViewSize = 0;
            this.mArcOffset = 0;
            this.mLeftOffset = 0;
            this.mRightOffset = 0;
            this.mCenter = new gPoint();
            this.mRadius = 0;
            this.mEndAngle = 0;
            this.mStartAngle = 0;
            this.mIsReversed = false;
            this.Orientation = OrientationEnum.Left;
            this.Side = SideEnum.Above;
            //initial values here
            ExtrusionVector.CopyFrom(new Vector());
            mThickness = 0;
            mAlignToView = false;
            mAlignToViewSize = 0;
            base.InitializeProperties();
        }

        /// <summary>
        /// Sets the owner to this object.
        /// </summary>
        public override void InternalSetOwner(vdBaseObject owner)
        {
            base.InternalSetOwner(owner);
            // The letter collection is owned by this figure only while the figure itself has an
            // owner. Removing the owner also drops the arc subscription, so the arc's events stop
            // calling into a detached figure.
            vdBaseObject ret = owner == null ? null : this;
            this.mEntities.InternalSetOwner(ret);
            if (owner == null)
                Disconnect();
        }

        /// <summary>
        /// Sets the document defaults to the object.Internal Use.
        /// </summary>
        internal override bool InternalsetDocumentDefaults()
        {
            // Stops when the base rejects the defaults. The style falls back to the document's
            // Standard style when there is no active one, and thickness is assigned through its
            // setter.
            if (!base.InternalsetDocumentDefaults()) return false;
            this.mStyle = Document.ActiveTextStyle;
            if (mStyle == null) mStyle = Document.TextStyles.Standard;

            this.Thickness = Document.ActiveThickness;
            return true;
        }
        /// <summary>
        /// Gets in vdCollections::vdEntities the geometrical primitives that this object consists of.
        /// </summary>
        public override vdCollections.vdEntities Explode()
        {
            // Without a document no letters can be built, so null is returned. Update first clears
            // the cached letters so the clones reflect the current properties, and the Entities
            // read then rebuilds them.
            if (Document == null) return null;
            this.Update();
            // The push and pop pair brackets the cloning, so the document's match setting is saved
            // before the clone and restored after it.
            if (Document != null)
                Document.PushMatchXproperties(Document.MatchXproperties);
            // Letters are built around the local origin, so each clone is moved into world
            // coordinates by ECSMatrix. The cached letters themselves stay in local coordinates.
            vdCollections.vdEntities _result = Entities.Clone();
            foreach (vdFigure figure in _result)
                figure.Transformby(ECSMatrix);
            if (Document != null)
                Document.PopMatchXproperties();
            return _result;
        }
        /// <summary>
        /// Gets the location of the grip points of the object.
        /// </summary>
        public override gPoints GetGripPoints()
        {
            // The grip list is cached until something sets mGipPoints to null. A
            // RaiseOnGetGripPoints handler that returns true supplies the points itself, and this
            // method then returns them without adding the default grips.
            if (mGipPoints != null) return mGipPoints;
            mGipPoints = new gPoints();
            if (this.RaiseOnGetGripPoints(mGipPoints)) return this.mGipPoints;
            gPoint Origin = new gPoint();
            // The offsets are arc lengths turned into radians by dividing by Radius. Example:
            // Radius 10, RightOffset 2, LeftOffset 1, StartAngle 0 and EndAngle 1.5 give end grips
            // at 0.2 and 1.4 rad, and a middle grip at 0.8 rad. All three grips lie at radius 10
            // plus ArcOffset.
            double rOffset = mRightOffset / Radius;
            double lOffset = mLeftOffset / Radius;
            double sAngle = StartAngle + rOffset ;
            double eAngle = EndAngle - lOffset;
            mGipPoints.Add(gPoint.Polar(Origin, sAngle, Radius +ArcOffset));
            mGipPoints.Add(gPoint.Polar(Origin, eAngle, Radius + ArcOffset));
            // Globals.FixAngle is applied to the span and to the sum, so the middle grip is taken
            // between the two ends even when the raw difference of the angles would not give it.
            mGipPoints.Add(gPoint.Polar(Origin, Globals.FixAngle(sAngle + Globals.FixAngle(eAngle - sAngle) / 2.0), Radius + ArcOffset));
            // Index 3 is the local origin, which ECSMatrix maps onto Center. MoveGripPointsAt
            // relies on the order start, end, middle, center.
            mGipPoints.Add(new gPoint(Origin));
            this.ECSMatrix.Transform(mGipPoints);
            return this.mGipPoints;
        }

        /// <summary>
        /// Updates the mGripPoints vdCollections::gPoints , the grip points with the indexes <paramref name="Indexes"/> with the delta values.
        /// </summary>
        /// <param name="Indexes">Indexes of the grip points to modified</param>
        /// <param name="dx">Delta change of the x value of the point.</param>
        /// <param name="dy">Delta change of the y value of the point</param>
        /// <param name="dz">Delta change of the z value of the point</param>
        ///                                        
        public override void MoveGripPointsAt(Int32Array Indexes, double dx, double dy, double dz)
        {
            // Nothing is done without indexes or without movement. A handler returning true from
            // RaiseOnMoveGripPointsAt takes over the whole move.
            if (Indexes == null || Indexes.Count == 0) return;
            if (dx == 0 && dy == 0 && dz == 0) return;
            if (RaiseOnMoveGripPointsAt(Indexes,dx,dy,dz)) return;
            // A cached list with other than four points is discarded, so the indexes below match
            // the start, end, middle and center grips.
            if (this.mGipPoints != null && this.mGipPoints.Count != GetValidGripPointsItems())
                this.mGipPoints = null;
            gPoints _gpoints = GetGripPoints();
            // Moving every grip at once is treated as a plain translation of the whole object.
            if (Indexes.Count == _gpoints.Count)
            {
                Matrix _m = new Matrix();
                _m.TranslateMatrix(dx, dy, dz);
                this.Transformby(_m);

            }
            else if (_gpoints.Count >= 3)
            {
                // These copies keep the grip positions from before the move. The local Center here
                // is the middle grip, while this.Center is the property.
                gPoint StartPoint = new gPoint(_gpoints[0]);
                gPoint EndPoint = new gPoint(_gpoints[1]);
                gPoint Center = new gPoint(_gpoints[2]);
                foreach (var i in Indexes)
                {
                    gPoint delta = new gPoint(dx, dy, dz);
                    switch (i)
                    {
                        case 0://start point

                            gPoint newpos = StartPoint + delta;
                            // RightOffset changes by the straight distance moved, not by arc
                            // length. The sign of isLeft for the arc center, relative to the old
                            // and new grip positions, chooses whether the offset grows or shrinks.
                            // For example, dragging 0.5 units one way adds 0.5, and dragging the
                            // other way subtracts 0.5.
                            double rOffsetDist = StartPoint.Distance2D(newpos);
                            if (Globals.isLeft(this.Center, StartPoint, newpos) > 0.0)
                                this.RightOffset += rOffsetDist;
                            else
                                this.RightOffset -= rOffsetDist;

                            break;
                        case 1://end point
                            gPoint newpos2 = EndPoint + delta;
                            double lOffsetDist = EndPoint.Distance2D(newpos2);
                            // Same rule as the start grip, with the signs swapped, because
                            // LeftOffset trims from the opposite end of the arc.
                            if (Globals.isLeft(this.Center, EndPoint, newpos2) > 0.0)
                                this.LeftOffset -= lOffsetDist;
                            else
                                this.LeftOffset += lOffsetDist;
                            break;
                        case 2://center ....
                            gPoint newpos3 = Center + delta;
                            double arcDist = Center.Distance2D(newpos3);
                            // Dragging the middle grip farther from Center raises ArcOffset by the
                            // distance moved; otherwise it lowers it by that distance.
                            if (newpos3.Distance3D(this.Center) > Center.Distance3D(this.Center))
                                this.ArcOffset += arcDist;
                            else
                                this.ArcOffset -= arcDist;
                            break;
                        case 3:
                            // The center moves only when no arc is referenced, since a referenced
                            // arc supplies Center.
                            if (this.ReferenceObj == null) this.Center += delta;
                            break;
                    }
                }
            }
           // Update empties the cached letters so they are laid out again from the new offsets.
           Update();
        }

        internal override int GetValidGripPointsItems()
        {
            // Matches the four grips built by GetGripPoints: start, end, middle and center.
            return 4;
        }

        #region vdPrimary Interface

        /// <summary>
        /// Replicates it's property values to the caller object.
        /// </summary>
        /// <param name="_from">A reference object that the caller object will copy properties from</param>
        public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
        {
            // Copying from itself is skipped, and only the base properties are copied when the
            // source is another figure type.
            if (this == _from) return;
            base.MatchProperties(_from, thisdocument);
            vdArcAlignedText _vFrom = _from as vdArcAlignedText;
            if (_vFrom == null) return;
            // A style from another document is inserted as a copy into this document's style table
            // rather than shared. Within the same document the source style is reused, and a null
            // source style leaves the current style in place.
            if (this.Document != null && this.Document != _vFrom.Document)//Check and replicate the property style
                this.Style = this.Document.TextStyles.InsertCopyOf(_vFrom.Style);
            else
            {
                if (_vFrom.Style != null)
                    this.Style = _vFrom.Style;
            }

            this.Thickness = _vFrom.Thickness;
            this.ExtrusionVector = _vFrom.ExtrusionVector;

            this.Radius = _vFrom.Radius;
            this.Center = _vFrom.Center;
            this.StartAngle = _vFrom.StartAngle;
            this.EndAngle = _vFrom.EndAngle;
            this.ArcOffset = _vFrom.ArcOffset;
            this.LeftOffset = _vFrom.LeftOffset;
            this.RightOffset = _vFrom.RightOffset;
            // The source's raw height field is copied, so a zero height keeps following this
            // object's style. WidthFactor, by contrast, is copied as the source's resolved value.
            this.Height = _vFrom.mHeight;
            TextString = _vFrom.TextString;
            WidthFactor = _vFrom.WidthFactor;
            //---extra properties
            this.mExtra.CopyFrom(_vFrom.mExtra);
            this.mExtraOveride = _vFrom.mExtraOveride;
            this.AlignToView = _vFrom.AlignToView;
            this.AlignToViewSize = _vFrom.AlignToViewSize;
            this.IsClockWise = _vFrom.IsClockWise;
            this.Orientation = _vFrom.Orientation;
            this.Side = _vFrom.Side;
            // Only for this PrimaryFlag value is the arc link copied. It goes through the
            // ReferenceObj setter, which also copies that arc's geometry and subscribes to it.
            if (PrimaryFlag == 4)
            {
                this.ReferenceObj = _vFrom.ReferenceObj;
            }
        }


        /// <summary>
        /// Use this method to release any object resources from memory
        /// </summary>
        public override void Dispose()
        {
            base.Dispose();
            // The arc subscription is dropped only when no owner remains after the base disposal.
            if (this.Owner != null) return;
            this.Disconnect();
        }
        /// <summary>
        /// Transforms the object by a specific matrix.
        /// </summary>
        /// <param name="mat">The transformation matrix</param>                           
        public override void Transformby(Matrix mat)
        {
            // An identity matrix changes nothing, so the method returns before touching any
            // property.
            if (mat.IsUnitMatrix()) return;

            Vector vScales = mat.Properties.Scales;

            // Rotation and XY scale are read from ECSMatrix combined with mat, so they are
            // measured in the object's own plane rather than in world axes.
            MatrixProperties matRotations = (this.ECSMatrix * mat).Properties;

            if (this.ReferenceObj == null)//move arc only if we dont  have a reference an arc
            {
                this.Center = mat.Transform(Center);
                // The radius scales by the combined XY scale; for example, a uniform scale of 2
                // turns Radius 5 into 10.
                this.Radius *= (matRotations.GetScaleXY());
                // A mirror reverses the sweep, so the angles are reflected and swapped. For
                // example, 0.5 to 1.0 becomes 2π − 1.0 to 2π − 0.5, which is about 5.28 to 5.78.
                if (mat.Properties.isMirrorAngles())
                {
                    double a = this.StartAngle;
                    this.StartAngle = (Globals.VD_TWOPI - this.EndAngle);
                    this.EndAngle = (Globals.VD_TWOPI - a);
                }
                this.StartAngle += matRotations.Zangle;
                this.EndAngle += matRotations.Zangle;
                // The extrusion is transformed on a clone as a direction, then assigned back
                // through the setter.
                Vector _vextr = this.ExtrusionVector.Clone() as Vector;
                mat.TransformVector(_vextr);
                this.ExtrusionVector = _vextr;
            }

            // Text size follows the scales whether or not an arc is referenced. Height scales by
            // |sy|, and WidthFactor by |sx/sy| so the letters keep their stretch. For example, sx
            // 2 with sy 1 leaves Height unchanged and doubles WidthFactor; a uniform scale of 3
            // triples Height and leaves WidthFactor unchanged.
            if (!Globals.AreEqual( vScales.y, 1.0, Globals.DefaultScaleEquality))
                this.Height *= System.Math.Abs(vScales.y);
            if (!Globals.AreEqual(vScales.y, 1.0, Globals.DefaultScaleEquality) || !Globals.AreEqual(vScales.x, 1.0, Globals.DefaultScaleEquality))
                this.WidthFactor *= System.Math.Abs(vScales.x / vScales.y);
            // Thickness takes the signed z scale, so a negative z scale flips its direction.
            this.Thickness *= vScales.z;
            base.Transformby(mat);
        }

        /// <summary>
        /// Get a string that represents the text that is displayed in the object.
        /// </summary>
        public string GetDisplayString()
        {
            // Only these four codes are removed, in either case; for example, "%%uAB%%U" becomes
            // "AB". Letter counts, widths and drawing all use this result rather than TextString.
            return TextString.Replace("%%u", "").Replace("%%U", "").Replace("%%o", "").Replace("%%O", "");
        }

        #endregion

        /// <summary>
        /// Get the boundings rectangle for the object. The function implements lazy calculation of the boundary
        /// </summary>
        public override Box BoundingBox
        {
            get
            {
                // Returns the cached box when it is filled or already marked as calculated. The
                // lock and the second emptiness check keep two threads from computing it at the
                // same time.
                if (!this.mBoundBox.IsEmpty || mBoundBox.IsCalculated) return this.mBoundBox;
                lock (this)
                {
                    if (this.mBoundBox.IsEmpty)
                    {
                        // The box is found by drawing the object into a render that collects
                        // extents, so it covers the generated letters rather than only the arc.
                        BoundingBoxRender bRender = new BoundingBoxRender(this);
                        bRender.StartDraw(true);
                        if (bRender.Started)
                        {
                            this.Draw(bRender);
                            bRender.EndDraw();
                        }
                        this.mBoundBox.CopyFrom(bRender.BoundigBox);
                        // Marks the box as view aligned; Invalidate checks this flag.
                        this.mBoundBox.AlignToView = this.AlignToView || AlignToViewSize != 0;
                    }
                    return this.mBoundBox;
                }
            }
        }
    
        public override Matrix ECSMatrix
        {
	        get 
	        { 
                // The matrix is cached. It is built from the extrusion direction and then
                // translated to Center, so the letters' local origin lands on Center in world
                // space.
                if (mEcsMatrix != null)
		            return mEcsMatrix;
                mEcsMatrix = new Matrix();
                mEcsMatrix.ApplyECS2WCS(ExtrusionVector);
                mEcsMatrix.TranslateMatrix(Center.x, Center.y, Center.z);
                return mEcsMatrix;
	        }
        }
         /// <summary>
         /// Maps the loop index to a string index. Left and Center walk clockwise, so they take the
         /// string from its end unless IsClockWise flips it; Right does the opposite. Indexes
         /// the display string, so %%u and %%o codes are not returned as letters.
         /// </summary>
         private char getChar(int i)
        {
             string s = GetDisplayString();
             if (!IsClockWise)
             {
                 if(this.Orientation == OrientationEnum.Center || this.Orientation == OrientationEnum.Left)
                    return s[s.Length- 1 - i];
                 else
                     return s[i];
             }
             else
             {
                 if (this.Orientation == OrientationEnum.Center || this.Orientation == OrientationEnum.Left)
                     return s[i];
                 else
                     return s[s.Length - 1 - i];
             }
        }
         private double GetHalfCharLength(int i)
         {
             // Returns half the drawn width of the letter at loop index i, or 0 when i is outside
             // the display string. This lets callers ask about index i − 1 for the first letter.
             // The width uses the same Height / Ascent and WidthFactor scaling as TextHorzSpace,
             // and a space is trimmed to an empty string before it is measured.
             if(i<0)
                 return 0;
             if(i>GetDisplayString().Length-1)
                 return 0;
             string str = getChar(i).ToString().Trim();
             double charwidth = Style.GrTextStyle.GetBaseTextBox(str, new grTextStyleExtra()).Width * (Height / Style.GrTextStyle.Ascent) *this.WidthFactor;
             return charwidth/2.0;
         }
         /// <summary>
         /// Gets the vdCollections::vdEntities.Internal Use.
         /// </summary>
         private vdCollections.vdEntities Entities
         {
             get
             {
                 // The letters are rebuilt on demand; CalculateTexts returns at once while the
                 // collection still holds letters.
                 CalculateTexts();
                 return mEntities;
             }

         }
         public override void Update()
         {
             // The base Update runs first. Emptying the collection is what makes the next Entities
             // read lay the letters out again.
             base.Update();
             mEntities.RemoveAll();
         }

         private void CalculateTexts()
         {
             // Cached letters are reused until Update empties the collection. An empty display
             // string adds no letters, so the check here finds nothing cached each time.
             if (this.mEntities.Count > 0)
                 return;

             // Gives the collection this object's document before any letters are created for it.
             this.mEntities.SetUnRegisterDocument(Document);

             // Letters are placed around this local origin; ECSMatrix later moves them to Center.
             gPoint Origin = new gPoint();
             string txtString = GetDisplayString();
             int TextCount = txtString.Length;
             // Width of the whole string with spaces removed, scaled from font units to drawing
             // units by Height / Ascent and by WidthFactor. For example, a base width of 10 with
             // Ascent 5, Height 2 and WidthFactor 1 gives 10 * (2 / 5) * 1 = 4. This measures
             // the display string, so %%u and %%o codes do not count towards the width.
             double TextHorzSpace = Style.GrTextStyle.GetBaseTextBox(txtString.Replace(" ", ""), new grTextStyleExtra()).Width * (Height / Style.GrTextStyle.Ascent) * WidthFactor;
         
             double rOffsetAngle=0;
             double lOffsetAngle=0;
             double startAngle=0;
             double endAngle = 0;
             double totalAngle = 0;

             double totalAngleOffset=0;

             double charOffsetAngle = 0;
             double charOffsetLeft = 0;

             double lDeltaAngle;
             double lTotalAngle;
             // This switch chooses the starting angle. Left starts at EndAngle minus the left trim
             // and walks downward. Right starts at StartAngle plus the right trim and walks
             // upward. Center starts half the text width past the middle angle and walks downward.
             // Any other value, such as FitToArc, spaces the letters evenly.
             switch (Orientation)
             {
                 case OrientationEnum.Left:
                     rOffsetAngle = mRightOffset / Radius;
                     lOffsetAngle = mLeftOffset / Radius;
                     // Example: EndAngle 2.0 with LeftOffset 1 on Radius 10 starts the walk at 1.9
                     // rad.
                     startAngle = EndAngle-lOffsetAngle;
                     break;
                 case OrientationEnum.Right:
                     rOffsetAngle = mRightOffset / Radius;
                     lOffsetAngle = mLeftOffset / Radius;
                     startAngle = StartAngle+rOffsetAngle;
                     break;
                 case OrientationEnum.Center:
                     {
                         charOffsetAngle = GetHalfCharLength(0);
                         charOffsetLeft = GetHalfCharLength(txtString.Length-1);
                         rOffsetAngle = mRightOffset / Radius;
                         lOffsetAngle = mLeftOffset / Radius;
                         startAngle = StartAngle + rOffsetAngle;
                         endAngle = EndAngle - lOffsetAngle;
                         // Middle angle of the trimmed arc. Example: ends at 0.2 and 1.4 give 0.8;
                         // with TextHorzSpace 4 on Radius 10, the walk then starts at 0.8 + 0.2 =
                         // 1.0 and moves downward through the letters.
                         totalAngle = Globals.FixAngle(startAngle + Globals.FixAngle(endAngle - startAngle)/2);
                         // When the middle angle comes out exactly 0, the span is taken as a full
                         // turn and 2π is used as the middle.
                         if (totalAngle == 0)
                         {
                             endAngle = startAngle + Globals.VD_TWOPI;
                             totalAngle = Globals.VD_TWOPI;
                         }
                         startAngle = totalAngle + TextHorzSpace / 2.0 / Radius;
                     } break;
                 default:
                     {
                         charOffsetAngle = GetHalfCharLength(0);
                         charOffsetLeft = GetHalfCharLength(txtString.Length-1);
                         // Each end is pulled in by half of its end letter, so the first and last
                         // letter centres, not their outer edges, sit on the trimmed ends of the
                         // arc.
                         rOffsetAngle = (mRightOffset + charOffsetAngle) / Radius;
                         lOffsetAngle = (mLeftOffset + charOffsetLeft) / Radius;
                         startAngle = StartAngle+rOffsetAngle;
                         endAngle = EndAngle-lOffsetAngle;
                         totalAngle = Globals.FixAngle(endAngle - startAngle);
                         // A span of exactly 0 after trimming is treated as a full circle starting
                         // at startAngle.
                         if (totalAngle == 0)
                         {
                             endAngle = startAngle + Globals.VD_TWOPI;
                             totalAngle = Globals.VD_TWOPI;
                         }
                         // The step between letter centres is the span divided by the number of
                         // gaps between letters. Example: a span of π/2 with 3 letters gives π/4,
                         // so the centres fall at start, start + π/4 and start + π/2.
                         if (TextCount == 1)
                             totalAngleOffset = totalAngle / 2.0;
                         else
                             totalAngleOffset = totalAngle / (txtString.Length-1);
                     }
                     break;
             }

             // From here on, totalAngle holds the running angle of the current letter rather than
             // a span.
             totalAngle = startAngle;
            
             for(int i=0;i<txtString.Length;i++)
             {
                 // Each letter first takes this figure's common properties. Then pen colour and
                 // line weight are set to ByBlock so they follow this figure, and the text
                 // attributes are copied as already resolved values rather than left to the style
                 // fallback.
                 vdText itext = new vdText(this.Document);
                 itext.MatchProperties(this, Document);
                 itext.PenColor = new vdColor(vdColor.ColorType.ByBlock);
                 itext.LineWeight = VdConstLineWeight.LW_BYBLOCK;
                 itext.Thickness = Thickness;
                 itext.WidthFactor = WidthFactor;
                 itext.Height = Height;
                 itext.Style = this.Style;
                 itext.Bold = Bold;
                 itext.ObliqueAngle = ObliqueAngle;
                 itext.TextLine = TextLine;
                 // getChar chooses which character of the display string goes in this slot, from
                 // Orientation and IsClockWise.
                 itext.TextString = new string(getChar(i),1);

                 
                 //HOW MUCH ANGLE EACH CHAR WILL SLICE BETWEEN PREVIOUD AND NEXT letter

                 switch (Orientation)
                 {
                     // The walk moves from the previous letter centre to this one by the
                     // half-widths of both letters, turned into radians by dividing by Radius. The
                     // first letter moves only by its own half, because index −1 yields 0.
                     // Example: on Radius 10, widths 2 and 4 put the centres at start − 0.1 and
                     // start − 0.4.
                     case OrientationEnum.Left:
                         lDeltaAngle = GetHalfCharLength(i)/ Radius;
                         lTotalAngle = GetHalfCharLength(i - 1) / Radius;
                         totalAngle-= lDeltaAngle;
                         totalAngle-= lTotalAngle;
                         break;
                     // Same half-width walk as Left, but adding, so the letters advance toward
                     // larger angles from StartAngle.
                     case OrientationEnum.Right:
                         lDeltaAngle = GetHalfCharLength(i) / Radius;
                         lTotalAngle = GetHalfCharLength(i - 1) / Radius;
                         totalAngle += lDeltaAngle;
                         totalAngle += lTotalAngle;
                         break;
                     case OrientationEnum.Center:
                         lDeltaAngle = GetHalfCharLength(i) / Radius;
                         lTotalAngle = GetHalfCharLength(i - 1) / Radius;
                         totalAngle -= lDeltaAngle;
                         totalAngle -= lTotalAngle;
                         break;
                     default:
                         // FitToArc places every letter at a fixed step from the start,
                         // independent of its width.
                         totalAngle = startAngle + i * totalAngleOffset;
                         break;
                 }

                 // Centre justification makes the insertion point the middle of the letter, which
                 // matches the half-width walk and the centre spacing above.
                 itext.HorJustify = VdConstHorJust.VdTextHorCenter;
                 switch (Side)
                 {
                     case SideEnum.Above:
                         // Above puts the baseline ArcOffset outside the arc and turns the letter
                         // so its baseline is tangent to the circle, with its top pointing away
                         // from the centre.
                         itext.InsertionPoint = gPoint.Polar(Origin, totalAngle, Radius + mArcOffset);
                         itext.Rotation = totalAngle - Globals.HALF_PI;
                         itext.VerJustify = VdConstVerJust.VdTextVerBaseLine;
                         break;
                     default:
                         // Below puts the baseline ArcOffset inside the arc and turns the letter
                         // half a turn further, so its top points toward the centre.
                         itext.InsertionPoint = gPoint.Polar(Origin, totalAngle, Radius - mArcOffset);
                         itext.Rotation = totalAngle + Globals.HALF_PI;
                         itext.VerJustify = VdConstVerJust.VdTextVerBaseLine;
                         break;
                 }

                 // The letter is stored in local coordinates; Draw and Explode apply ECSMatrix to
                 // it.
                 mEntities.AddItem(itext);
             }
         }

        /// <summary>
        /// Function that Helps Draw to handle aligned to view objects
        /// Can be used before Begin or After End Of Draw
        /// </summary>
        /// <param name="render">A render buffer object that depends on the decive that the drawing will be presented (screen,printer,plotter,metafile etc).</param>
        /// <returns>True When AlignToView is true and Matrix is pushed to stack</returns>
        /// <remarks><C>PopAlignToView</C> must be called to handle push and pop logic</remarks>
         internal override bool PushAlignMatrix(vdRender render)
        {
            // The flags come from AlignToView and from the render's StrechText setting. The
            // returned bool tells Draw whether it must later call PopAlignToView.
            vdRender.MatrixPushFlag flags = vdRender.MatrixPushFlag.None;
            if (AlignToView) flags |= vdRender.MatrixPushFlag.AlignToView;
            if (!render.GlobalProperties.StrechText) flags |= vdRender.MatrixPushFlag.SupportNoStrechText;
            return render.PushAlignToView(flags, Center, ExtrusionVector, AlignToViewSize, Height, 0.0);
        }

        public override vdRender.DrawStatus Draw(vdRender render)
        {
            lock (this)
            {
                // Drawing fails without output when there is no visible text or no usable style,
                // since the letter widths cannot be measured.
                if (this.GetDisplayString().Length == 0) return vdRender.DrawStatus.Failed;
                if (this.Style == null || this.Style.GrTextStyle.IsClear()) return vdRender.DrawStatus.Failed;
                vdRender.DrawStatus _status = vdRender.DrawStatus.Successed;
                bool pushed = false;
                bool alignPushed = false;
                // Outside list creation, the align matrix is pushed before ListStart and popped at
                // the very end. During list creation it is pushed and popped inside the body,
                // around the letters only.
                if (!render.IsCreatingList)
                {
                    alignPushed = true;
                    //Align 
                    pushed = this.PushAlignMatrix(render);
                }
                if (!this.ListStart(render))
                {
                    _status = base.Draw(render);
                    if (_status == vdRender.DrawStatus.Successed)
                    {
                        if (!alignPushed)
                        {
                            //Align 
                            pushed = this.PushAlignMatrix(render);
                        }
                        // The letters are in local coordinates, so ECSMatrix is pushed around
                        // them. A Break status from any letter stops the remaining letters.
                        render.PushMatrix(this.ECSMatrix);
                        foreach (vdFigure figure in Entities)
                        {
                            if (figure.Draw(render) == vdRender.DrawStatus.Break) break;
                        }
                        render.PopMatrix();
                        if (!alignPushed && pushed)
                            render.PopAlignToView();
                        _status = render.StatusDraw;
                    }
                    AfterDraw(render);
                    if (ListEnd(render)) _status = render.StatusDraw;
                }
                // This pop pairs with the push made before ListStart, and happens only if that
                // push succeeded.
                if (alignPushed && pushed)
                    render.PopAlignToView();

                return _status;
            }
        }
       
        #endregion


        internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
        {
            // After the base moves the figure, a style from another document is copied into the
            // new one, and Connect hooks the referenced arc. A reference stored raw by DeSerialize
            // is subscribed here, and the connections count stops repeated calls from subscribing
            // twice.
            if (!base.SetDocument(document, isDocumentUnregister)) return false;
            if (this.mStyle != null && this.mStyle.Document != this.Document) this.mStyle = Document.TextStyles.InsertCopyOf(this.mStyle);
            Connect();
            return true;
        }

        /// <summary>
        /// Get string that represents the object class.
        /// </summary>
        public override string ToString()
        {
            // Returns the localized name looked up by the runtime type name.
            return GlobalizedDictionary.Dictionary[this.GetType().Name];
        }
        /// <summary>
        /// Sets the properties of the object from a arc figure
        /// </summary>
        /// <param name="arc">The arc that the properties are taken from.</param>
        public void SetPropertiesFromArc(vdArc arc)
        {
            // A null arc changes nothing. The five values go through the setters, so each raises
            // modify events and history, while the text's own offsets are kept.
            if (arc == null) return;
            Center = arc.Center;
            Radius = arc.Radius;
            StartAngle = arc.StartAngle;
            EndAngle = arc.EndAngle;
            ExtrusionVector = arc.ExtrusionVector;
        }
        public override void Serialize(Serializer serializer)
        {
            // Optional fields are written only when they differ from their defaults: WidthFactor
            // and Thickness when not zero, the extrusion when Is001 is false, the extra block only
            // when some override bit is set, and the align values when set. Height and WidthFactor
            // are written as resolved values, so a size taken from the style is stored explicitly.
            base.Serialize(serializer);
            serializer.Serialize(this.mTextString, "TextString");
            serializer.Serialize(this.mStyle, "Style");
            serializer.Serialize(this.Height, "Height");
            if (this.WidthFactor != 0.0)
                serializer.Serialize(this.WidthFactor, "WidthFactor");
            if (this.Thickness!= 0)
                serializer.Serialize(this.mThickness, "Thickness");
            if (!this.ExtrusionVector.Is001())
                serializer.Serialize(this.ExtrusionVector, "ExtrusionVector");
            if (this.mExtraOveride != vdText.ExtraOverideFlags.None)
            {
                serializer.Serialize(this.mExtraOveride, "ExtraOveride");
                serializer.Serialize(this.mExtra, "Extra");
            }
            if (this.mAlignToView)
                serializer.Serialize(this.mAlignToView, "AlignToView");
            if (this.mAlignToViewSize != 0)
                serializer.Serialize(this.mAlignToViewSize, "AlignToViewSize");

            serializer.Serialize(Center, "Center");
            serializer.Serialize(Radius, "Radius");
            serializer.Serialize(StartAngle, "StartAngle");
            serializer.Serialize(EndAngle, "EndAngle");
            serializer.Serialize(mLeftOffset, "LeftOffset");
            serializer.Serialize(mRightOffset, "RightOffset");
            serializer.Serialize((bool)this.mIsReversed, "IsClockWise");
            serializer.Serialize(this.mOrientation, "Orientation");
            serializer.Serialize(this.mSide, "Side");


            // Written through the getter, so a deleted or non-arc reference is saved as null.
            serializer.Serialize(ReferenceObj, "ReferenceObj");
            serializer.Serialize(mArcOffset, "ArcOffset");
        }

        public override bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            // The base gets the first chance at each field. Fields are then stored directly,
            // bypassing setters, history and Connect. An unknown name returns false so the caller
            // can treat it as unhandled, and a value of the wrong type makes the cast throw.
            if (base.DeSerialize(deserializer, fieldname, value)) return true;
            if (fieldname == "Thickness")
                mThickness = (double)value;
            else if (fieldname == "ExtrusionVector")
                this.mExtrusionVector = (Vector)value;
            else if (fieldname == "Height")
                this.mHeight= (double)value;
            else if (fieldname == "TextString")
                this.mTextString = (string)value;
            else if(fieldname == "Style")
                this.mStyle= (vdTextstyle)value;
            else if(fieldname=="WidthFactor")
                this.mWidthFactor=(double)value;
            else if (fieldname == "ExtraOveride")
                this.mExtraOveride = (vdText.ExtraOverideFlags)value;
            else if (fieldname == "Extra")
                this.mExtra = (grTextStyleExtra)value;

            else if (fieldname == "AlignToView")
                this.mAlignToView = (Boolean)value;
            else if (fieldname == "AlignToViewSize")
                this.mAlignToViewSize = (Int32)value;

            else if (fieldname == "Center")
                mCenter = (gPoint)value;
            else if (fieldname == "Radius")
                mRadius = ((double)value);
            else if (fieldname == "StartAngle")
                mStartAngle = ((double)value);
            else if (fieldname == "EndAngle")
                mEndAngle = ((double)value);
            else if (fieldname == "LeftOffset")
                mLeftOffset = ((double)value);
            else if (fieldname == "RightOffset")
                mRightOffset = ((double)value);
            else if (fieldname == "IsClockWise")
                mIsReversed = ((bool)value);
            else if (fieldname == "Orientation")
                mOrientation = ((vdArcAlignedText.OrientationEnum)value);
            else if (fieldname == "Side")
                mSide = ((vdArcAlignedText.SideEnum)value);
            else if (fieldname == "ReferenceObj")
                mReferenceObj = (vdFigure)value;
            else if (fieldname == "ArcOffset")
                this.mArcOffset = (double)value;
            else
                return false;
            return true;
        }

        //disabling this properties
        [System.ComponentModel.Browsable(false)]
        public object param1
        {
            // Always reads null and ignores any assignment; it is hidden from property browsers.
            get { return null; }
            set { }
        }

        private void Disconnect()
        {
            // Runs only while subscribed. It removes both handlers and clears the stored
            // reference, so afterwards the figure has no arc.
            if (connections > 0 && mReferenceObj!=null)
            {
                mReferenceObj.OnBeforeModifyObjectEx -= new vdDocument.BeforeModifyObjectEventHandler(mReferenceObj_OnBeforeModifyObjectEx);
                mReferenceObj.OnAfterModifyObjectEx -= new vdDocument.AfterModifyObjectEventHandler(mReferenceObj_OnAfterModifyObjectEx);
                connections--;
                mReferenceObj = null;
            }
        }

        private void Connect()
        {
            // Subscribes only when not already subscribed and the reference is a vdArc. The arc's
            // geometry is copied first, so the text matches the arc from the moment it connects.
            vdArc theArc = mReferenceObj as vdArc;
            if (connections == 0 && theArc!=null)
            {
                this.SetPropertiesFromArc(theArc); 
                mReferenceObj.OnBeforeModifyObjectEx += new vdDocument.BeforeModifyObjectEventHandler(mReferenceObj_OnBeforeModifyObjectEx);
                mReferenceObj.OnAfterModifyObjectEx +=new vdDocument.AfterModifyObjectEventHandler(mReferenceObj_OnAfterModifyObjectEx);
                connections++;
            }
        }

        void mReferenceObj_OnBeforeModifyObjectEx(object sender, string propertyname, object newvalue, ref bool cancel)
        {
            vdArc theArc = sender as vdArc;
            if (theArc == null) return;

            // Before a tracked arc property or Deleted changes, the area the text currently covers
            // is invalidated so its old position gets redrawn.
            if (propertyname == "Radius" || propertyname=="Center" || propertyname == "ExtrusionVector" || propertyname == "StartAngle" || propertyname == "EndAngle" || propertyname == "Deleted")
            {
                this.Invalidate();
            }
        }

        void mReferenceObj_OnAfterModifyObjectEx(object sender, string  propertyname)
        {
            vdArc theArc = sender as vdArc;
            if (theArc == null) return;
            bool dobreak = false;
            // Only the five geometry properties are copied back from the arc. For those, the
            // cached letters are cleared and the new area invalidated; any other property change
            // is ignored.
            if (propertyname == "Radius")
            {
                this.Radius = theArc.Radius;
                dobreak = true;
            }
            else if (propertyname == "Center")
            {
                this.Center = theArc.Center;
                dobreak = true;
            }
            else if (propertyname == "ExtrusionVector")
            {
                this.ExtrusionVector = theArc.ExtrusionVector;
                dobreak = true;
            }
            else if (propertyname == "StartAngle")
            {
                this.StartAngle = theArc.StartAngle;
                dobreak = true;
            }
            else if (propertyname == "EndAngle")
            {
                this.EndAngle = theArc.EndAngle;
                dobreak = true;
            }

            if (dobreak)
            {
                this.Update();
                this.Invalidate();
            }
        }
        /// <summary>
        /// Checks if the arctext should be transformed.
        /// </summary>
        /// <param name="selset">The selection set to check</param>
        /// <param name="Disconnect">Specify is disconect from the associated object</param>
        /// <returns>True when the ReferenceObj is not in the selection set else false</returns>
        public bool ShouldBeTransformed(vdCollections.vdSelection selset, bool Disconnect)
        {
            // With no reference, the text transforms on its own. When the arc is in the selection,
            // false is returned so the text is left out of the transform. Otherwise the text is
            // transformed, after the link is dropped if Disconnect asks for it.
            if (this.ReferenceObj == null) return true;
            if (selset.FindItem(this.ReferenceObj)) return false;
            if (Disconnect) this.ReferenceObj = null;
            return true;
        }

        void ISupportResolveReferenceObjects.ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
        {
            // Takes the source figure's reference, maps it through referenceObjects.AddReference,
            // and assigns the result through the setter, which subscribes to that arc and copies
            // its geometry.
            IvdReferenceObj ate = sourcefigure as IvdReferenceObj;
            this.ReferenceObj = referenceObjects.AddReference(ate.ReferenceObj);
        }

        void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
        {
            
        }

        /// <summary>
        /// Get the hash code for this object. The returned hash code is used to compare object
        /// while implementing EqualityComparer class.
        /// </summary>
        public override int GetCompareHash()
        {
            // Accumulates by multiplying by 23 from a start of 17, over type, text, style, height,
            // center, radius and both angles, using Globals helpers for the numbers and angles.
            // Offsets, orientation, side and the extra text attributes are left out, so figures
            // that differ only in those get the same hash.
            int hash = 17;
            hash = hash * 23 + GetType().GetHashCode();
            hash = hash * 23 + TextString.GetHashCode();
            if (Style != null)
                hash = hash * 23 + Style.GetCompareHashCode();
            hash = hash * 23 + Globals.GetCompareHash(Height, -1);
            hash = hash * 23 + Globals.GetCompareHash(Center);
            hash = hash * 23 + Globals.GetCompareHash(Radius, -1);
            hash = hash * 23 + Globals.GetCompareHashAngle(StartAngle, -1);
            hash = hash * 23 + Globals.GetCompareHashAngle(EndAngle, -1);

            return hash;

        }

        /// <summary>
        /// Orientation of the text along the arc.
        /// </summary>
        [TypeConverter(typeof(EnumTypeConverter))]
        [System.ComponentModel.Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum OrientationEnum : int
        {
            /// <summary>
            /// Letters are walked from EndAngle, minus the left trim, toward smaller angles.
            /// </summary>
            Left = 0,
            /// <summary>
            /// Letters are walked from StartAngle, plus the right trim, toward larger angles.
            /// </summary>
            Right = 1,
            /// <summary>
            /// The text is centred on the middle angle of the trimmed arc.
            /// </summary>
            Center = 2,
            /// <summary>
            /// Handled by the default branch of CalculateTexts, which spreads the letter centres
            /// evenly between the trimmed ends.
            /// </summary>
            FitToArc = 3,
        }

        /// <summary>
        /// Side of the arc where the text is placed.
        /// </summary>
        [TypeConverter(typeof(EnumTypeConverter))]
        [System.ComponentModel.Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
        [ComVisible(true)]
        public enum SideEnum : int
        {
            /// <summary>
            /// Letters sit outside the arc at Radius + ArcOffset, with their tops pointing away
            /// from the centre.
            /// </summary>
            Above = 0,
            /// <summary>
            /// Letters sit inside the arc at Radius − ArcOffset, turned so their tops point toward
            /// the centre.
            /// </summary>
            Below = 1,
        }
    }
}
