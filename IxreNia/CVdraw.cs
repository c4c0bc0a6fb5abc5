/*
 * Exposes drawing-library objects to COM callers through three wrapper classes: a block with its
 * entity list, a dimension style and a layer. Each wrapper keeps the library object in the
 * inherited mObj field and reads it back through a typed Wrapper property. The block walks its
 * entities with the collection's shared ListPosition cursor. Its navigation, Count, indexer and
 * enumerator all skip deleted figures when cvdDocument.mIgnoreDeleted is set. Entity creation is
 * handed to a cvdEntities built over the same collection. Setters on the style and the layer
 * convert COM enum values into library values, and renames are checked against the document's
 * other names before they are applied.
 */
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using MiviTro.Render;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.Memory;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using Microsoft.VisualBasic;
using Microsoft.Win32;

using Utilities = IxreNia.STDOLE.Utilities;
using OpenVDF;

namespace IxreNia
{
    /// <summary>
    /// COM-visible wrapper for a library block. It can also be enumerated, yielding wrapped
    /// figures.
    /// </summary>
    [ComVisible(true)]
	[Guid("7C8AB0FF-2946-47ed-8955-967959668E5E")]
	[ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IxveVo.vdBlock))]
    
	public class cvdBlock : cvdPrimary, IxveVo.vdBlock, IEnumerable
	{
        /// <summary>
        /// Casts the stored mObj on each access, so it depends on the constructor having stored a
        /// block.
        /// </summary>
        internal MiviTro.Professional.vdPrimaries.vdBlock Wrapper
        {
            get { return (MiviTro.Professional.vdPrimaries.vdBlock)this.mObj; }
        }
        /// <summary>
        /// mObj must be set before the next line, because Wrapper reads it. mEntities is built once
        /// over this block's own entity collection, so every Add method below adds to this block.
        /// </summary>
        internal cvdBlock(MiviTro.Professional.vdPrimaries.vdBlock wrapObj)
        {
            this.mObj = wrapObj;
            this.mEntities = new cvdEntities(Wrapper.Entities);
        }

        private cvdEntities mEntities;

        /// <summary>
        /// Reads a static document-level flag, so one setting controls every block wrapper at the
        /// same time.
        /// </summary>
        private bool IgnoreDeleted
        {
            get
            {
                return cvdDocument.mIgnoreDeleted;
            }
        }
		
		#region IxveVo.vdBlock Members

        /// <summary>
        /// Moves the collection's shared cursor to the first item. When deleted figures are
        /// skipped, it keeps stepping forward with Next until it reaches a live figure or the end.
        /// The cursor is left on the figure returned, so a later Next continues from there. If
        /// nothing live is found, the result is null.
        /// </summary>
        public IxveVo.vdFigure Start
        {
            get
            {
                object en = Wrapper.Entities.ListPosition.Start();

                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdFigure ent = en as MiviTro.Professional.vdPrimaries.vdFigure;
                    while (ent != null && ent.Deleted)
                    {
                        ent = Wrapper.Entities.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdFigure;
                    }
                    en = ent;
                }

                if (en == null) return null;

                return cvdFigure.Create(en as MiviTro.Professional.vdPrimaries.vdFigure);
            }
        }
        /// <summary>
        /// Mirror of Start. It moves the cursor to the last item and steps backward past deleted
        /// figures, leaving the cursor on the figure returned.
        /// </summary>
        public IxveVo.vdFigure Last
        {
            get
            {
                object en = Wrapper.Entities.ListPosition.Last();

                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdFigure ent = en as MiviTro.Professional.vdPrimaries.vdFigure;
                    while (ent != null && ent.Deleted)
                    {
                        ent = Wrapper.Entities.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdFigure;
                    }
                    en = ent;
                }

                if (en == null) return null;

                return cvdFigure.Create(en as MiviTro.Professional.vdPrimaries.vdFigure);
            }
        }
        /// <summary>
        /// Steps the shared cursor forward from wherever Start, Last, SetPosition or an earlier
        /// call left it. For example, with A, B (deleted) and C and the flag on, Start returns A.
        /// Next then reads B, sees it is deleted, moves on and returns C.
        /// </summary>
        public IxveVo.vdFigure Next
        {
            get 
            {
                object en = Wrapper.Entities.ListPosition.Next();

                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdFigure ent = en as MiviTro.Professional.vdPrimaries.vdFigure;
                    while (ent != null && ent.Deleted)
                    {
                        ent = Wrapper.Entities.ListPosition.Next() as MiviTro.Professional.vdPrimaries.vdFigure;
                    }
                    en = ent;
                }

                if (en == null) return null;

                return cvdFigure.Create(en as MiviTro.Professional.vdPrimaries.vdFigure);
            }
        }
        /// <summary>
        /// Steps the shared cursor backward, skipping deleted figures in the same way Next skips
        /// them forward. It returns null once it passes the first item.
        /// </summary>
        public IxveVo.vdFigure Previous
        {
            get 
            {
                object en = Wrapper.Entities.ListPosition.Previous();

                if (IgnoreDeleted)
                {
                    MiviTro.Professional.vdPrimaries.vdFigure ent = en as MiviTro.Professional.vdPrimaries.vdFigure;
                    while (ent != null && ent.Deleted)
                    {
                        ent = Wrapper.Entities.ListPosition.Previous() as MiviTro.Professional.vdPrimaries.vdFigure;
                    }
                    en = ent;
                }

                if (en == null) return null;

                return cvdFigure.Create(en as MiviTro.Professional.vdPrimaries.vdFigure);
            }
        }

        /// <summary>
        /// Places the shared cursor on the library object inside the given wrapper, so that the
        /// next Next or Previous call moves on from that figure.
        /// </summary>
        public bool SetPosition(IxveVo.vdFigure entity)
		{
			return Wrapper.Entities.ListPosition.SetPosition(entity.WrapperObject);
		}

		/// <summary>
		/// With the flag on, Index counts only live figures. For example, with A, B (deleted) and
		/// C, index 1 returns C, not B. With the flag off, Index is the raw position in the
		/// collection.
		/// </summary>
		public IxveVo.vdFigure this[int Index]
		{
			get 
			{
                if (IgnoreDeleted)
                {
                    int ind = 0;
                    foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in Wrapper.Entities)
                    {
                        if (!ent.Deleted)
                        {
                            if (ind == Index) return cvdFigure.Create(ent);
                            ind += 1;
                        }
                    }
                }

                return cvdFigure.Create(Wrapper.Entities[Index]);
			}
		}

        /// <summary>
        /// Merges every entity's bounding box into one Box, deleted entities included, and returns
        /// it as a variant for COM.
        /// </summary>
        public object GetBoundingBox()
        {
            Box _box = new Box();
            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in Wrapper.Entities)
            {
                _box.AddBox(ent.BoundingBox);
            }

            return Variants.Box2variant(_box);
        }

		/// <summary>
		/// If the new name matches the current one ignoring case, the setter returns without
		/// assigning, so renaming "Door" to "DOOR" keeps "Door". Any other name already present in
		/// the document's Blocks throws instead of creating a duplicate.
		/// </summary>
		public string Name
		{
			get
			{
				return Wrapper.Name;
			}
			set
			{
				if (string.Compare(value, Wrapper.Name, true) == 0) //the name is is just upper case difference
					return;

				if (Wrapper.Document.Blocks.FindName(value) != null) throw (new Exception("Name already exists."));

				Wrapper.Name = value;
			}
		}

		/// <summary>
		/// Converts between the COM variant form and the library's point type in both directions.
		/// </summary>
		public object origin
		{
			get
			{
				return Variants.GPoint2Variant(Wrapper.Origin);
			}
			set
			{
				Wrapper.Origin = Variants.Variant2GPoint(value);
			}
		}

		/// <summary>
		/// Must apply the same deleted filter as the indexer and GetEnumerator. GetEnumerator sizes
		/// its result array from this value.
		/// </summary>
		public int Count
		{
			get 
			{
                if (this.IgnoreDeleted)
                {
                    int cnt = 0;
                    foreach (object ent in Wrapper.Entities)
                    {
                        if (!((MiviTro.Professional.vdPrimaries.vdFigure)ent).Deleted) cnt += 1;
                    }

                    return cnt;
                }

                return Wrapper.Entities.Count;
			}
		}

        #region Add Entities
        /// <summary>
        /// Every Add method in this region passes straight through to mEntities, which wraps this
        /// block's entity collection.
        /// </summary>
        public IxveVo.vdPolyline AddPolyLine(object VertexArray)
        {
            return mEntities.AddPolyLine(VertexArray);
        }
        public IxveVo.vdLine AddLine(object StartPoint, object EndPoint)
        {
            return mEntities.AddLine(StartPoint, EndPoint);
        }
        public IxveVo.vdArc AddArc(object CenterPoint, double Radius, double StartAngle, double EndAngle)
        {
            return mEntities.AddArc(CenterPoint, Radius, StartAngle, EndAngle);
        }
        public IxveVo.vdInsert InsertBlock(object InsertionPoint, string Name, double Xscale, double Yscale, double Rotation)
        {
            return mEntities.InsertBlock(InsertionPoint, Name, Xscale, Yscale, Rotation);
        }
        public IxveVo.vdText AddText(string TextString, object InsertionPoint, double Height)
        {
            return mEntities.AddText(TextString, InsertionPoint, Height);
        }
        public IxveVo.vdCircle AddCircle(object CenterPoint, double Radius)
        {
            return mEntities.AddCircle(CenterPoint, Radius);
        }
        public IxveVo.vdAttrib AddAttrib(bool InVisibleMode, string TagString, string PromptString, string ValueString, object InsPoint, double Height)
        {
            return mEntities.AddAttrib(InVisibleMode, TagString, PromptString, ValueString, InsPoint, Height);
        }
        public bool AddItem(IxveVo.vdFigure Object)
        {
            return mEntities.AddItem(Object);
        }
        public bool RemoveItem(IxveVo.vdFigure Object)
        {
            return mEntities.RemoveItem(Object);
        }
        public IxveVo.vdEllipse AddEllipse(object CenterPoint, double MajorLength, double MinorLength)
        {
            return mEntities.AddEllipse(CenterPoint, MajorLength, MinorLength);
        }
        public IxveVo.vdRect AddRect(object InsertionPoint, double Width, double Height)
        {
            return mEntities.AddRect(InsertionPoint, Width, Height);
        }
        public IxveVo.vdImage AddImage(string FileName, object InsertionPoint, double Scale)
        {
            return mEntities.AddImage(FileName, InsertionPoint, Scale);
        }
        public IxveVo.vdDimension AddDimAligned(object ExtLine1Point, object ExtLine2Point, object LinePosition)
        {
            return mEntities.AddDimAligned(ExtLine1Point, ExtLine2Point, LinePosition);
        }
        public IxveVo.vdDimension AddDimRotated(object ExtLine1Point, object ExtLine2Point, object LinePosition, double RotationAngle)
        {
            return mEntities.AddDimRotated(ExtLine1Point, ExtLine2Point, LinePosition, RotationAngle);
        }
        /// <summary>
        /// Only the value 1 sends the figure to the back. Any other value, including 0 and -1,
        /// passes false.
        /// </summary>
        public void ChangeOrder(IxveVo.vdFigure Object, short ToBack)
        {
            Wrapper.Entities.ChangeOrder(Object.WrapperObject as MiviTro.Professional.vdPrimaries.vdFigure, ToBack == 1 ? true : false);
        }
        public IxveVo.vdPoint AddPoint(object point)
        {
            return mEntities.AddPoint(point);
        }
        

        /// <summary>
        /// Setting this path is what the library uses to make the block refer to an external
        /// drawing.
        /// </summary>
        public string XrefPath
        {
            get
            {
                return Wrapper.ExternalReferencePath;
            }
            set
            {
                Wrapper.ExternalReferencePath = value;
            }
        }
        /// <summary>
        /// The getter reports XrefON whenever the library says the block is an external reference.
        /// The setter ignores the value it is given and always clears the reference path.
        /// </summary>
        public IxveVo.VdConstXrefFlag XrefFlag
        {
            get
            {
                if (Wrapper.IsXref) return IxveVo.VdConstXrefFlag.XrefON;
                return IxveVo.VdConstXrefFlag.XrefOFF;
            }
            set
            {
                Wrapper.ExternalReferencePath = "";
            }
        }
        /// <summary>
        /// Returns null unless the block is an external reference with its document loaded.
        /// Otherwise it builds a new layer-collection wrapper on each read.
        /// </summary>
        public IxveVo.vdLayers XrefLayers
        {
            get
            {
                if (!Wrapper.IsXref || Wrapper.ExternalReference == null) return null;

                return new cvdLayers(Wrapper.ExternalReference.Layers);
            }
        }
        /// <summary>
        /// Hands the reload to the library.
        /// </summary>
        public void XrefReLoad()

        {
            Wrapper.XrefReLoad();
            MiviTro.Professional.vdObjects.vdDocument doc = Wrapper.ExternalReference;
        }

        public IxveVo.vd3DFace Add3DFace(object VertexList)
        {
            return mEntities.Add3DFace(VertexList);
        }
        public IxveVo.vdPolyface AddPolyFace(object VertexList, object FaceList)
        {
            return mEntities.AddPolyFace(VertexList, FaceList);
        }
        public IxveVo.vdDimension AddDimDiameter(object DefPoint1, object DefPoint2)
        {
            return mEntities.AddDimDiameter(DefPoint1, DefPoint2);
        }
        public IxveVo.vdDimension AddDimRadial(object CenterPoint, object DefPoint2)
        {
            return mEntities.AddDimRadial(CenterPoint, DefPoint2);
        }
        public IxveVo.vdPolyhatch AddPolyHatch()
        {
            return mEntities.AddPolyHatch();
        }
        public IxveVo.vdViewport AddViewPort(object CenterPoint, double Width, double Height)
        {
            return mEntities.AddViewPort(CenterPoint, Width, Height);
        }
        public IxveVo.vdDimension AddDimAngular(object AngleVertex, object FirstEndPoint, object SecondEndPoint, object LinePosition)
        {
            return mEntities.AddDimAngular(AngleVertex, FirstEndPoint, SecondEndPoint, LinePosition);
        }
        #endregion

        /// <summary>
        /// Renders the block's entities into a bitmap of the requested size. The selection is not
        /// registered with the document. EnableAll is pushed onto the lock-layer stack so that
        /// AddRange takes entities on every layer, and it is popped right after so the document's
        /// earlier lock mode comes back. The Push and the Pop must stay paired. A null bitmap gives
        /// null. Otherwise the bitmap is returned as an IPictureDisp for COM.
        /// </summary>
        public object RenderToBitmap(int ImageWidth, int ImageHeight)
        {
            vdSelection sel = new vdSelection();
            sel.SetUnRegisterDocument(Wrapper.Entities.Document);

            Wrapper.Entities.Document.LockLayerMethodStack.Push(MiviTro.Professional.vdObjects.vdDocument.LockLayerMethodEnum.EnableAll);
            sel.AddRange(this.Wrapper.Entities, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.Nochecking);
            Wrapper.Entities.Document.LockLayerMethodStack.Pop();

            System.Drawing.Bitmap bmp = sel.ToImage(Wrapper.Document.ActiveRender.BkColor, null, new System.Drawing.Size(ImageWidth, ImageHeight), null);
            if (bmp == null) return null;

            return Utilities.BitmapToIPictureDisp(bmp);
        }

        /// <summary>
        /// Same condition as XrefLayers. A new document wrapper is created on each read.
        /// </summary>
        public IxveVo.vdDocument XrefDocument
        {
            get
            {
                if (!Wrapper.IsXref || Wrapper.ExternalReference == null) return null;

                return new cvdDocument(Wrapper.ExternalReference);
            }
        }

        /// <summary>
        /// The destination index is looked up again after removal, because removing the source
        /// shifts later items down by one. For example, moving D before B in [A,B,C,D] removes D to
        /// give [A,B,C]. B is then at index 1, and inserting there gives [A,D,B,C].
        /// </summary>
        public bool MoveBefore(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj)
        {
            IxveVo.vdFigure source = sourceObj;
            int i = GetItemIndex(sourceObj);
            if (GetItemIndex(destObj) < 0)
                return false;
            Wrapper.Entities.RemoveAt(i);
            int newIndex = GetItemIndex(destObj);
            Wrapper.Entities.InsertAt(newIndex, source.WrapperObject);
            return true;
        }

        /// <summary>
        /// Compares references against each wrapper's underlying object. It counts every entity,
        /// deleted ones included, so the result is a raw collection position even when the indexer
        /// is filtering. It returns -1 when the item is not found.
        /// </summary>
        private int GetItemIndex(IxveVo.vdFigure item)
        {
            IxveVo.vdFigure findObj = item;
            int i = 0;
            foreach (object fig in Wrapper.Entities)
            {
                if (fig == findObj.WrapperObject)
                    return i;
                i += 1;
            }
            return -1;

        }
        /// <summary>
        /// Works like MoveBefore but inserts one slot after the destination. For example, moving A
        /// after C in [A,B,C,D] gives [B,C,D] after removal. C is then at index 1, and inserting at
        /// index 2 gives [B,C,A,D].
        /// </summary>
        public bool MoveAfter(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj)
        {
            IxveVo.vdFigure source = sourceObj;
            int i = GetItemIndex(sourceObj);
            Wrapper.Entities.RemoveAt(i);
            int newIndex = GetItemIndex(destObj);
            Wrapper.Entities.InsertAt(newIndex + 1, source.WrapperObject);
            return true;

        }

        /// <summary>
        /// Does nothing unless the block is an external reference with its document loaded.
        /// Otherwise it opens the library's layer dialog on that external document, hosted by this
        /// document's active action control.
        /// </summary>
        public void XrefLayerControl()
        {
            if (XrefFlag == IxveVo.VdConstXrefFlag.XrefOFF || Wrapper.ExternalReference == null) return;

            MiviTro.Professional.Dialogs.VdrawDialogs dlgs = new MiviTro.Professional.Dialogs.VdrawDialogs(Wrapper.ExternalReference, Wrapper.Document.ActiveActionControl);
            dlgs.LayerControl();
        }


        #endregion

        #region IEnumerable Members
            
        /// <summary>
        /// Builds a snapshot array sized by Count, using the same filter, so every slot is filled.
        /// The enumerator runs over that snapshot, so changes made to the block during enumeration
        /// are not seen. The figure wrappers are created when this method is called.
        /// </summary>
        public IEnumerator GetEnumerator()
		{
            int i = 0;
            Array res = Array.CreateInstance(typeof(Object), Count);

            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in Wrapper.Entities)
            {
                if (!this.IgnoreDeleted || !ent.Deleted)
                {
                    object v = cvdFigure.Create(ent);
                    res.SetValue(v, i);
                    i += 1;
                }
            }

            return res.GetEnumerator();
		}
		#endregion

        /// <summary>
        /// Turns the block into a standalone library document, writes that document to a memory
        /// stream and returns the bytes as Base64 text. If either step yields null, the result is
        /// null.
        /// </summary>
        public string SaveToMemoryString(int flag)
        {
            vdDocument doc = Wrapper.ToDocument();
            if (doc == null) return null;

            MemoryStream m = doc.ToStream(true);
            if (m == null) return null;

            string str = Convert.ToBase64String(m.ToArray());

            m.Close();

            return str;
        }

    }
	#region cvdDimstyle class

	/// <summary>
	/// COM-visible wrapper for a dimension style. The arrow block and the text style are referenced
	/// by name and resolved through the document's Blocks and TextStyles.
	/// </summary>
	[ComVisible(true)]
	[Guid("EE1A5D14-1942-4ab7-A917-AAF6038B869E")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdDimstyle))]
	public class cvdDimstyle : cvdPrimary, IxveVo.vdDimstyle
	{
		internal MiviTro.Professional.vdPrimaries.vdDimstyle Wrapper
		{
			get { return (MiviTro.Professional.vdPrimaries.vdDimstyle)this.mObj; }
		}
		internal cvdDimstyle(MiviTro.Professional.vdPrimaries.vdDimstyle wrapObj)
		{
			this.mObj = wrapObj;
		}

		#region IxveVo.vdDimstyle Members

		/// <summary>
		/// Follows the same rules as a block rename. A change of case only is ignored, and a name
		/// already in the document's DimStyles throws.
		/// </summary>
		public string StyleName
		{
			get
			{
				return Wrapper.Name;
			}
			set
			{
				if (string.Compare(value, Wrapper.Name, true) == 0) //the name is is just upper case difference
					return;

				if (Wrapper.Document.DimStyles.FindName(value) != null) throw (new Exception("Name already exists."));

				Wrapper.Name = value;
			}
		}

		public string ArrowName
		{
			get
			{
                // This copies the name into a new string; an empty string when there is no arrow
                // block.
				return Wrapper.ArrowBlock == null ? string.Empty : new string(Wrapper.ArrowBlock.Name.ToCharArray());
			}
			// Looks the name up in the document's Blocks. An unknown name stores a null arrow
			// block, which the getter then reports as an empty string.
			set
			{
                Wrapper.ArrowBlock = Wrapper.Document.Blocks.FindName(value);
			}
		}

		public double ArrowSize
		{
            get
            {
                return Wrapper.ArrowSize;
            }
            set
            {
                Wrapper.ArrowSize = value;
            }
		}

		public string TextStyle
		{
            get
            {
                return Wrapper.TextStyle == null ? string.Empty : new string(Wrapper.TextStyle.Name.ToCharArray());
            }
            set
            {
                // An unknown style name stores a null text style, which the getter reads as an
                // empty string.
                Wrapper.TextStyle = Wrapper.Document.TextStyles.FindName(value);
            }
		}

		public double TextHeight
		{
		   get 
		   {
               return Wrapper.TextHeight;
		    }
		    set
		    {
                Wrapper.TextHeight=value;
		   }
		}

		public double TextDist
		{
			get
			{
                return Wrapper.TextDist;
			}
			set
			{
                Wrapper.TextDist = value;
			}
		}

		public short TextHorJust
		{
			get
			{
                return 0;
			}
			set 
			{ 
			}
		}

		/// <summary>
		/// The enum is converted by its numeric value in both directions, so each COM member maps
		/// to the library member with the same underlying number.
		/// </summary>
		public IxveVo.VdConstDimTextVerJust TextVerJust
		{
			get
			{
                return (IxveVo.VdConstDimTextVerJust)Wrapper.TextVerJust;
			}
			set
			{
                Wrapper.TextVerJust = (MiviTro.Professional.Constants.VdConstDimTextVerJust)value;
			}
		}

		public IxveVo.VdConstDimTextHorRot TextHorRotation
		{
			get
			{
                return (IxveVo.VdConstDimTextHorRot)Wrapper.TextHorRotation;
			}
			set
			{
                Wrapper.TextHorRotation=(MiviTro.Professional.Constants.VdConstDimTextHorRot)value;
			}
		}

		/// <summary>
		/// Has a getter only. Each read wraps the style's text color in a new cvdColor.
		/// </summary>
		public IxveVo.vdColor TextColor
		{
			get
			{
                return new cvdColor(Wrapper.TextColor);
			}
		}

		public IxveVo.vdColor ExtLineColor
		{
			get
			{
                return new cvdColor(Wrapper.ExtLineColor);
			}
		}

		public double ExtLineDist1
		{
			get
			{
                return Wrapper.ExtLineDist1;
			}
			set
			{
                Wrapper.ExtLineDist1=value;
			}
		}
		public double ExtLineDist2
		{
			get
			{
                return Wrapper.ExtLineDist2;
			}
			set
			{
                Wrapper.ExtLineDist2=value;
			}
		}

		public bool ExtLineVisible
		{
			get
			{
                return Wrapper.ExtLineVisible;
			}
			set
			{
                Wrapper.ExtLineVisible=value;
			}
		}

		public double ScaleFactor
		{
			get
			{
                return Wrapper.ScaleFactor;
			}
			set
			{
                Wrapper.ScaleFactor=value;
			}
		}

		public short DecimalPrecision
		{
			get
			{
                return Wrapper.DecimalPrecision;
			}
			set
			{
                Wrapper.DecimalPrecision=value;
			}
		}

		public double LinearScaleFactor
		{
			get
			{
                return Wrapper.LinearScaleFactor;
			}
			set
			{
                Wrapper.LinearScaleFactor=value;
			}
		}

		public bool LineIsInvisible
		{
			get
			{
                return Wrapper.LineIsInvisible;
			}
			set
			{
                Wrapper.LineIsInvisible=value;
			}
		}

        /// <summary>
        /// The enum is converted by its numeric value in both directions, to and from the library's
        /// angular unit type.
        /// </summary>
        public IxveVo.VdConstAunits DimAunit
		{
			get
			{
                return (IxveVo.VdConstAunits)Wrapper.DimAunit;
			}
			set
			{
                Wrapper.DimAunit = (MiviTro.Geometry.AUnits.AUnitType)value;
			}
		}

		public short DimAdec
		{
			get
			{
                return Wrapper.DimAdec;
			}
			set
			{
                Wrapper.DimAdec=value;
			}
		}

		/// <summary>
		/// The enum is converted by its numeric value in both directions, to and from the library's
		/// linear unit type.
		/// </summary>
		public IxveVo.VdConstLunits DimLunit
		{
			get
			{
                return (IxveVo.VdConstLunits)Wrapper.DimLunit;
			}
			set
			{
                Wrapper.DimLunit = (MiviTro.Geometry.LUnits.LUnitType)value;
			}
		}

		public bool DimTol
		{
			get
			{
                return Wrapper.DimTol;
			}
			set
			{
                Wrapper.DimTol=value;
			}
		}

		public double DimTp
		{
			get
			{
                return Wrapper.DimTp;
			}
			set
			{
                Wrapper.DimTp=value;
			}
		}

		/// <summary>
		/// The enum is converted by its numeric value to and from the library's linear
		/// zero-suppression type.
		/// </summary>
		public IxveVo.VdConstDimZin DimZin
		{
			get
			{
                return (IxveVo.VdConstDimZin)Wrapper.DimZin;
			}
			set
			{
                Wrapper.DimZin = (MiviTro.Geometry.LUnits.LZeroSuppression)value;
			}
		}

		public IxveVo.VdConstDimAZin DimaZin
		{
			get
			{
                return (IxveVo.VdConstDimAZin)Wrapper.DimaZin;
			}
			set
			{
                Wrapper.DimaZin = (MiviTro.Geometry.AUnits.AZeroSuppression)value;
			}
		}

		public double DimTm
		{
			get
			{
                return Wrapper.DimTm;
			}
			set
			{
                Wrapper.DimTm=value;
			}
		}

		public string PostString
		{
			get
			{
                return Wrapper.PostString;
			}
			set
			{
                Wrapper.PostString=value;
			}
		}

		public IxveVo.vdColor DimLineColor
		{
			get
			{
                return new cvdColor(Wrapper.DimLineColor);
			}
		}


		#endregion

	}
	#endregion

	#region cvdLayer class

	/// <summary>
	/// COM-visible wrapper for a document layer. It exposes the layer's name, pen, frozen and lock
	/// states, and line weight.
	/// </summary>
	[ComVisible(true)]
	[Guid("9A533B91-88AD-4002-95A6-EFC8E5B3B3F5")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdLayer))]
	public class cvdLayer : cvdPrimary, IxveVo.vdLayer
	{
		internal MiviTro.Professional.vdPrimaries.vdLayer Wrapper
		{
			get { return (MiviTro.Professional.vdPrimaries.vdLayer)this.mObj; }
		}
		internal cvdLayer(MiviTro.Professional.vdPrimaries.vdLayer wrapObj)
		{
			this.mObj = wrapObj;
		}

		#region IxveVo.vdLayer Members

		/// <summary>
		/// Follows the same rename rules as blocks and dimension styles, checked against the
		/// document's Layers.
		/// </summary>
		public string LayerName
		{
			get
			{
				return Wrapper.Name;
			}
			set
			{
				if (string.Compare(value, Wrapper.Name, true) == 0) //the name is is just upper case difference
					return;
				
				if (Wrapper.Document.Layers.FindName(value) != null) throw (new Exception("Name already exists."));

				Wrapper.Name = value;
			}
		}

		public IxveVo.vdColor PenColor
		{
			get
			{
                return new cvdColor(Wrapper.PenColor);
			}

		}

		/// <summary>
		/// The getter turns the layer's line type into a number looked up in the document's
		/// LineTypes. A negative number is shifted up by 1000 before the cast, so -1 becomes 999
		/// and -2 becomes 998. The setter maps VdPenByLayer to -1 and VdPenByBlock to -2, passes
		/// any other value through as its number, and looks the result up in LineTypes.
		/// </summary>
		public IxveVo.VdConstPen PenStyle
		{
            get
            {
                int ln_type = OpenVDF.StreamReader.ConvertToVDF(Wrapper.LineType, Wrapper.Document.LineTypes);

                if (ln_type < 0)
                    ln_type = 1000 + ln_type;

                return (IxveVo.VdConstPen)ln_type;
            }
			set
			{
                int lno = 0;
                if (value == IxveVo.VdConstPen.VdPenByLayer)
                    lno = -1;
                else if (value == IxveVo.VdConstPen.VdPenByBlock)
                    lno = -2;
                else
                    lno = (int)value;

				Wrapper.LineType = OpenVDF.StreamReader.ConvertFromVDF(lno, Wrapper.Document.LineTypes);
			}
		}

		public bool Frozen
		{
			get
			{
                return Wrapper.Frozen;
			}
			set
			{
                Wrapper.Frozen = value;
			}
		}

		public bool Lock
		{
			get
			{
                return Wrapper.Lock;
            }
			set
			{
                Wrapper.Lock = value;
			}
		}

		/// <summary>
		/// The enum is converted by its numeric value in both directions between the COM and
		/// library line-weight types.
		/// </summary>
		public IxveVo.VdConstLineWeight LineWeight
		{
			get
			{
                return (IxveVo.VdConstLineWeight)Wrapper.LineWeight;
			}
			set
			{
                Wrapper.LineWeight = (MiviTro.Professional.Constants.VdConstLineWeight)value;
			}
		}

		#endregion
	}
	#endregion
}
