/*
 * Exposes a drawing's entity collection to COM clients by wrapping the library's vdEntities held
 * in mObj and returning cvdFigure-based wrappers. Reads follow a global IgnoreDeleted switch. When
 * it is set, counting, indexing, enumeration and the Start/Last/Next/Previous cursor all skip
 * figures whose Deleted flag is true. The Add* factories build a library figure, bind it to this
 * collection's document, apply document defaults, set the caller's values from COM variants and
 * append it. The reordering methods work on raw list positions found by reference comparison, so
 * they ignore the deleted filter.
 */
using System;
using System.Runtime.InteropServices;
using System.Collections;

using MiviTro.Professional.Constants;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;

namespace IxreNia
{
	/// <summary>
	/// The fixed GUID and ClassInterfaceType.None make COM clients bind only through the
	/// IxveVo.vdEntities interface, so registered clients depend on this GUID staying the same.
	/// </summary>
	[ComVisible(true)]
	[GuidAttribute("052568DB-8C1D-427e-9374-297E23BA9345")]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(IxveVo.vdEntities))]
	public class cvdEntities : cvdObject, IxveVo.vdEntities, IEnumerable
	{
		/// <summary>
		/// This is a typed view of mObj. The constructor below only ever stores a vdEntities there,
		/// so the cast holds.
		/// </summary>
		internal MiviTro.Professional.vdCollections.vdEntities Wrapper 
		{
			get { return (MiviTro.Professional.vdCollections.vdEntities) this.mObj;}
		}

		internal cvdEntities(MiviTro.Professional.vdCollections.vdEntities wrapObj)
		{
			mObj=wrapObj;
		}

		/// <summary>
		/// The value is read from a static field on cvdDocument, so a single setting applies to
		/// every collection wrapper at once.
		/// </summary>
		private bool IgnoreDeleted
		{
			get
			{
         return cvdDocument.mIgnoreDeleted;
			}
		}

		/// <summary>
		/// Moves the shared ListPosition cursor to the first item. With IgnoreDeleted set, it keeps
		/// stepping forward past deleted figures, so the cursor ends on the figure returned. It
		/// returns null for an empty list or for one whose figures are all deleted.
		/// </summary>
		public IxveVo.vdFigure Start
		{
			get 
			{
				object obj = this.Wrapper.ListPosition.Start();
				if (IgnoreDeleted)
				{
					vdFigure entity = obj as vdFigure;
					while (entity != null && entity.Deleted == true)
						entity = this.Wrapper.ListPosition.Next() as vdFigure;
					obj = entity;
				}
				if (obj == null)
					return null;
				return cvdFigure.Create(obj as vdFigure);
			}
		}

		/// <summary>
		/// Mirror of Start working from the end: it steps backward with Previous past deleted
		/// figures and leaves the cursor on the figure returned.
		/// </summary>
		public IxveVo.vdFigure Last
		{
			get 
			{
				object obj = this.Wrapper.ListPosition.Last();
				if (IgnoreDeleted)
				{
					vdFigure entity = obj as vdFigure;
					while (entity!=null && entity.Deleted==true)
						entity = this.Wrapper.ListPosition.Previous() as vdFigure;
					obj = entity;
				}
				if (obj == null)
					return null;
				return cvdFigure.Create(obj as vdFigure);
			}
		}

		/// <summary>
		/// Advances from wherever Start, Last, Previous, SetPosition or an earlier Next left the
		/// cursor. The cursor lives on the wrapped collection, so interleaved callers share it. A
		/// null result marks the end.
		/// </summary>
		public IxveVo.vdFigure Next
		{
			get 
			{
				object obj = this.Wrapper.ListPosition.Next();
				if (IgnoreDeleted)
				{
					vdFigure entity = obj as vdFigure;
					while (entity != null && entity.Deleted == true)
						entity = this.Wrapper.ListPosition.Next() as vdFigure;
					obj = entity;
				}
				if (obj == null)
					return null;
				return cvdFigure.Create(obj as vdFigure);
			}
		}

		/// <summary>
		/// Steps the shared cursor backward, skipping deleted figures under IgnoreDeleted. A null
		/// result means there is nothing earlier.
		/// </summary>
		public IxveVo.vdFigure Previous
		{
			get 
			{
				object obj = this.Wrapper.ListPosition.Previous();
				if (IgnoreDeleted)
				{
					vdFigure entity = obj as vdFigure;
					while (entity != null && entity.Deleted == true)
						entity = this.Wrapper.ListPosition.Previous() as vdFigure;
					obj = entity;
				}
				if (obj == null)
					return null;
				return cvdFigure.Create(obj as vdFigure);
			}
		}

		/// <summary>
		/// Places the cursor on the given figure's wrapped object so that a following Next or
		/// Previous continues from there. A null entity throws when WrapperObject is read.
		/// </summary>
		public bool SetPosition(IxveVo.vdFigure entity)
		{
			return this.Wrapper.ListPosition.SetPosition(entity.WrapperObject);
		}


		#region vdEntities Members

		/// <summary>
		/// With IgnoreDeleted set, Index counts only live figures: for [A, B(deleted), C], index 1
		/// returns C. If the scan runs out before reaching Index, control falls through to the raw
		/// Wrapper[Index] lookup, which counts deleted items.
		/// </summary>
		public IxveVo.vdFigure this[int Index]
		{
			get 
			{
				if (this.IgnoreDeleted)
				{
					int iter = 0;
					foreach (vdFigure uc in this.Wrapper)
					{
						if (!uc.Deleted)
						{
							if (iter == Index)
							{
								return cvdFigure.Create(uc);
							}
							iter++;
						}
					}
				}
				return cvdFigure.Create(this.Wrapper[Index]);
			}
		}

		/// <summary>
		/// With IgnoreDeleted set, each call scans the whole list. A loop that reads Count and the
		/// indexer together therefore costs quadratic time.
		/// </summary>
		public int Count
		{
			get 
			{
				if (IgnoreDeleted)
				{
					int count = 0;
					foreach (vdFigure vent in this.Wrapper)
					{
						if (!vent.Deleted)
							count++;
					}
					return count;
				}
				return this.Wrapper.Count;
			}
		}

		/// <summary>
		/// Builds the figure from Name through cvdFigure.Create and appends it through AddItem. The
		/// wrapper returned is the same object that was added.
		/// </summary>
		public IxveVo.vdFigure Add(string Name)
		{
			cvdFigure fig = cvdFigure.Create(Name);
			this.AddItem(fig);
			return fig;
		}

		/// <summary>
		/// Name is parsed as a handle and looked up across the whole document. The FindItem check
		/// then turns away figures that exist in the document but are not in this collection,
		/// returning null for them.
		/// </summary>
		public IxveVo.vdFigure FindName(string Name)
		{
			vdHandle h = new vdHandle(Name);
			vdObject foundObj = this.Wrapper.Document.FindFromHandle(h, typeof(MiviTro.Professional.vdPrimaries.vdFigure));
			if (foundObj == null)
				return null;
			if (this.Wrapper.FindItem(foundObj as vdFigure) == false)
				return null;
			return cvdFigure.Create(foundObj as vdFigure);
		}

		/// <summary>
		/// Only a null Object is turned away with false. The library AddItem's outcome isn't
		/// inspected, so true comes back whenever Object is non-null and the call doesn't throw.
		/// </summary>
		public bool AddItem(IxveVo.vdFigure Object)
		{
			if (Object == null)
				return false;
			this.Wrapper.AddItem(Object.WrapperObject);
			return true;
		}

		public bool RemoveItem(IxveVo.vdFigure Object)
		{
			return this.Wrapper.RemoveItem(Object.WrapperObject);
		}

		/// <summary>
		/// Only ToBack == 1 maps to true. A COM caller passing -1 for True therefore gets false.
		/// </summary>
		public void ChangeOrder(IxveVo.vdFigure Object, short ToBack)
		{
			this.Wrapper.ChangeOrder(Object.WrapperObject as vdFigure, ToBack == 1);	
		}

		/// <summary>
		/// Only flags every figure as Deleted and removes nothing. With IgnoreDeleted off, Count is
		/// unchanged afterwards; with it on, Count becomes 0.
		/// </summary>
		public void EraseAll()
		{
			foreach (vdFigure uc in this.Wrapper)
			{
				uc.Deleted = true;
			}
		}


		/// <summary>
		/// Shows the order every Add* factory follows: bind to this collection's document, load
		/// document defaults, then set the caller's values so they override those defaults, and
		/// only then append. Variants converts the COM vertex array.
		/// </summary>
		public IxveVo.vdPolyline AddPolyLine(object VertexArray)
		{
			vdPolyline polyline = new vdPolyline();
			polyline.SetUnRegisterDocument(this.Wrapper.Document);
			polyline.setDocumentDefaults();
			polyline.VertexList = Variants.Variant2Vertexes(VertexArray);
			this.Wrapper.AddItem(polyline);
			return new cvdPolyline(polyline);
		}

		public IxveVo.vdLine AddLine(object StartPoint, object EndPoint)
		{
			vdLine line = new vdLine();
			line.SetUnRegisterDocument(this.Wrapper.Document);
			line.setDocumentDefaults();
			line.StartPoint=Variants.Variant2GPoint(StartPoint);
			line.EndPoint=Variants.Variant2GPoint(EndPoint);
			this.Wrapper.AddItem(line);
			return new cvdLine(line);
		}

		/// <summary>
		/// The angles and radius are stored exactly as passed; no conversion or range check happens
		/// here.
		/// </summary>
		public IxveVo.vdArc AddArc(object CenterPoint, double Radius, double StartAngle, double EndAngle)
		{
			vdArc arc = new vdArc();
			arc.SetUnRegisterDocument(this.Wrapper.Document);
			arc.setDocumentDefaults();
			arc.Center=Variants.Variant2GPoint(CenterPoint);
			arc.Radius=Radius;
			arc.StartAngle=StartAngle;
			arc.EndAngle=EndAngle;
			this.Wrapper.AddItem(arc);
			return new cvdArc(arc);
		}

		public IxveVo.vdText AddText(string TextString, object InsertionPoint, double Height)
		{
			vdText text = new vdText();
			text.SetUnRegisterDocument(this.Wrapper.Document);
			text.setDocumentDefaults();
			// Copying through ToCharArray throws NullReferenceException on a null TextString,
			// before anything is added to the collection.
			text.TextString = new string (TextString.ToCharArray());
			text.InsertionPoint = Variants.Variant2GPoint(InsertionPoint);
			text.Height=Height;
			this.Wrapper.AddItem(text);
			return new cvdText(text);
		}

		public IxveVo.vdCircle AddCircle(object CenterPoint, double Radius)
		{
			vdCircle circle = new vdCircle();
			circle.SetUnRegisterDocument(this.Wrapper.Document);
			circle.setDocumentDefaults();
			circle.Center= Variants.Variant2GPoint(CenterPoint);
			circle.Radius=Radius;
			this.Wrapper.AddItem(circle);
			return new cvdCircle(circle);
		}

		/// <summary>
		/// Builds an insert without adding it to the collection; InsertBlock does that. If the
		/// document accepts Name as an openable file format, the block is loaded from that file.
		/// Any other Name is looked up among the existing blocks. An unresolved block yields null.
		/// </summary>
		internal IxveVo.vdInsert CreateInsertObject(object InsertionPoint, string Name, double Xscale, double Yscale, double Rotation)
		{
			bool isFromFile = false;
			string fileName = (string)Name.Clone();
			bool template = false;
			if (this.Wrapper.Document.IsvalidOpenFormat(Name))
			{
				isFromFile = true;
				// A leading '=' marks the file as a template. Leading '=' and space characters are
				// trimmed from the file name, so "= x" becomes "x".
				if (Name.StartsWith("="))
				{
					template = true;
					fileName = fileName.TrimStart(new char[]{'=',' '});
				}
			}
			vdBlock insertBlock = null;
			if (isFromFile)
			{
				insertBlock = this.Wrapper.Document.Blocks.AddFromFile(fileName, template);
			}
			else
			{
				insertBlock = this.Wrapper.Document.Blocks.FindName(fileName);
			}


			if (insertBlock == null)
				return null;

			MiviTro.Professional.vdFigures.vdInsert insert = new vdInsert();
			insert.SetUnRegisterDocument(this.Wrapper.Document);
			insert.setDocumentDefaults();
			insert.Block = insertBlock;
			insert.InsertionPoint = Variants.Variant2GPoint(InsertionPoint);
			insert.Xscale = Xscale;
			insert.Yscale = Yscale;
			insert.Rotation = Rotation;
			insert.CreateDefaultAttributes();
			return new cvdInsert(insert);	
		}

		/// <summary>
		/// When CreateInsertObject returns null, casting null succeeds, AddItem returns false, and
		/// null goes back to the caller.
		/// </summary>
		public IxveVo.vdInsert InsertBlock(object InsertionPoint, string Name, double Xscale, double Yscale, double Rotation)
		{
			cvdInsert insert = (cvdInsert)CreateInsertObject(InsertionPoint,Name,Xscale,Yscale,Rotation);
			AddItem(insert);
			return insert;
		}

		/// <summary>
		/// Builds a vdAttribDef but exposes it as vdAttrib. All three strings must be non-null, or
		/// ToCharArray throws before anything is added.
		/// </summary>
		public IxveVo.vdAttrib AddAttrib(bool InVisibleMode, string TagString, string PromptString, string ValueString, object InsPoint, double Height)
		{
			vdAttribDef attib = new vdAttribDef();
			attib.SetUnRegisterDocument(this.Wrapper.Document);
			attib.setDocumentDefaults();
			attib.InVisibleMode=InVisibleMode;
			attib.TagString = new string(TagString.ToCharArray());
			attib.PromptString = new string(PromptString.ToCharArray());
			attib.ValueString = new string(ValueString.ToCharArray());
			attib.InsertionPoint = Variants.Variant2GPoint(InsPoint);
			attib.Height=Height;
			this.Wrapper.AddItem(attib);
			return new cvdAttrib(attib);
		}

		/// <summary>
		/// Negative lengths are made positive, so a MajorLength of -3 is stored as 3. The two
		/// lengths are not compared or swapped.
		/// </summary>
		public IxveVo.vdEllipse AddEllipse(object CenterPoint, double MajorLength, double MinorLength)
		{
			vdEllipse ellipse = new vdEllipse();
			ellipse.SetUnRegisterDocument(this.Wrapper.Document);
			ellipse.setDocumentDefaults();
			ellipse.Center=Variants.Variant2GPoint(CenterPoint);
			ellipse.MajorLength=Math.Abs(MajorLength);
			ellipse.MinorLength=Math.Abs(MinorLength);
			this.Wrapper.AddItem(ellipse);
			return new cvdEllipse(ellipse);
		}

		public IxveVo.vdRect AddRect(object InsertionPoint, double Width, double Height)
		{
			vdRect rect = new vdRect();
			rect.SetUnRegisterDocument(this.Wrapper.Document);
			rect.setDocumentDefaults();
			rect.InsertionPoint=Variants.Variant2GPoint(InsertionPoint);
			rect.Width=Width;
			rect.Height=Height;
			this.Wrapper.AddItem(rect);
			return new cvdRect(rect);
		}

		/// <summary>
		/// The image definition is registered in the document's Images first. If that step yields
		/// null, no entity is created and null is returned.
		/// </summary>
		public IxveVo.vdImage AddImage(string FileName, object InsertionPoint, double Scale)
		{
			vdImageDef idefin=this.Wrapper.Document.Images.Add(FileName);
			if(idefin==null)
				return null;

			vdImage image=new vdImage();
			image.SetUnRegisterDocument(this.Wrapper.Document);
			image.setDocumentDefaults();
			image.ImageDefinition=idefin;
			image.InsertionPoint = Variants.Variant2GPoint(InsertionPoint);
			image.ImageScale=Scale;
			this.Wrapper.AddItem(image);
			return new cvdImage(image);
		}

		public IxveVo.vdDimension AddDimAligned(object ExtLine1Point, object ExtLine2Point, object LinePosition)
		{
			vdDimension dim = new vdDimension();
			dim.SetUnRegisterDocument(this.Wrapper.Document);
			dim.setDocumentDefaults();
			dim.dimType = VdConstDimType.dim_Aligned;
			dim.DefPoint1 = Variants.Variant2GPoint(ExtLine1Point);
			dim.DefPoint2 = Variants.Variant2GPoint(ExtLine2Point);
			dim.LinePosition = Variants.Variant2GPoint(LinePosition);
			this.Wrapper.AddItem(dim);
			return new cvdDimension(dim);

		}

		/// <summary>
		/// Same as AddDimAligned, plus a Rotation angle that is stored unchanged.
		/// </summary>
		public IxveVo.vdDimension AddDimRotated(object ExtLine1Point, object ExtLine2Point, object LinePosition, double RotationAngle)
		{
			vdDimension dim = new vdDimension();
			dim.SetUnRegisterDocument(this.Wrapper.Document);
			dim.setDocumentDefaults();
			dim.dimType = VdConstDimType.dim_Rotated;
			dim.DefPoint1 = Variants.Variant2GPoint(ExtLine1Point);
			dim.DefPoint2 = Variants.Variant2GPoint(ExtLine2Point);
			dim.LinePosition = Variants.Variant2GPoint(LinePosition);
			dim.Rotation = RotationAngle;
			this.Wrapper.AddItem(dim);
			return new cvdDimension(dim);
		}
		public IxveVo.vdPoint AddPoint(object point)
		{
			vdPoint pnt = new vdPoint();
			pnt.SetUnRegisterDocument(this.Wrapper.Document);
			pnt.setDocumentDefaults();
			pnt.InsertionPoint = Variants.Variant2GPoint(point);
			this.Wrapper.AddItem(pnt);
			return new cvdPoint(pnt);
		}
		/// <summary>
		/// The vertex count is checked after conversion but before AddItem. A list of 3 or 5 points
		/// therefore throws vdGeneralException and leaves the collection untouched.
		/// </summary>
		public IxveVo.vd3DFace Add3DFace(object VertexList)
		{
			vd3DFace face3D = new vd3DFace();
			face3D.SetUnRegisterDocument(this.Wrapper.Document);
			face3D.setDocumentDefaults();
			face3D.VertexList = Variants.Variant2GPoints(VertexList);
            if (face3D.VertexList.Count != 4)
                throw new vdGeneralException("Wrong input value");
			this.Wrapper.AddItem(face3D);
			return new cvd3DFace(face3D);
		}

		/// <summary>
		/// VertexList and FaceList are assigned through the cvdPolyface wrapper's properties, so
		/// that wrapper's variant conversion applies. The same wrapper instance is returned.
		/// </summary>
		public IxveVo.vdPolyface AddPolyFace(object VertexList, object FaceList)
		{
			vdPolyface polyFace3D = new vdPolyface();
			polyFace3D.SetUnRegisterDocument(this.Wrapper.Document);
			polyFace3D.setDocumentDefaults();

			cvdPolyface polyface3D = new cvdPolyface(polyFace3D);
			polyface3D.VertexList = VertexList;
			polyface3D.FaceList = FaceList;
			this.Wrapper.AddItem(polyFace3D);
			return polyface3D;
		}

	    /// <summary>
	    /// The second point goes to LinePosition. The library dimension's DefPoint2 keeps its
	    /// default value.
	    /// </summary>
	    public IxveVo.vdDimension AddDimDiameter(object DefPoint1, object DefPoint2)
		{
			vdDimension dim = new vdDimension();
			dim.SetUnRegisterDocument(this.Wrapper.Document);
			dim.setDocumentDefaults();
			dim.dimType = VdConstDimType.dim_Diameter;
			dim.DefPoint1 = Variants.Variant2GPoint(DefPoint1);
			dim.LinePosition = Variants.Variant2GPoint(DefPoint2);
			this.Wrapper.AddItem(dim);
			return new cvdDimension(dim);
		}

        /// <summary>
        /// The parameters map crosswise: DefPoint2 goes to DefPoint1, and CenterPoint goes to
        /// LinePosition.
        /// </summary>
        public IxveVo.vdDimension AddDimRadial(object CenterPoint, object DefPoint2)
		{
			vdDimension dim = new vdDimension();
			dim.SetUnRegisterDocument(this.Wrapper.Document);
			dim.setDocumentDefaults();
			dim.dimType = VdConstDimType.dim_Radial;
			dim.DefPoint1 = Variants.Variant2GPoint(DefPoint2);
			dim.LinePosition = Variants.Variant2GPoint(CenterPoint);
			this.Wrapper.AddItem(dim);
			return new cvdDimension(dim);
		}

		/// <summary>
		/// Adds a hatch that carries only document defaults and no caller data.
		/// </summary>
		public IxveVo.vdPolyhatch AddPolyHatch()
		{
			vdPolyhatch hatch = new vdPolyhatch();
			hatch.SetUnRegisterDocument(this.Wrapper.Document);
			hatch.setDocumentDefaults();
			this.Wrapper.AddItem(hatch);
			return new cvdPolyhatch(hatch);
		}

		public IxveVo.vdViewport AddViewPort(object CenterPoint, double Width, double Height)
		{
			vdViewport viewport = new vdViewport();
			viewport.SetUnRegisterDocument(this.Wrapper.Document);
			viewport.setDocumentDefaults();
			viewport.Center=Variants.Variant2GPoint(CenterPoint);
			viewport.Width=Width;
			viewport.Height=Height;
			this.Wrapper.AddItem(viewport);
			return new cvdViewport(viewport);
		}


		/// <summary>
		/// The angle vertex goes in DefPoint1 and the two end points in DefPoint3 and DefPoint4.
		/// DefPoint2 is not set here.
		/// </summary>
		public IxveVo.vdDimension AddDimAngular(object AngleVertex, object FirstEndPoint, object SecondEndPoint, object LinePosition)
		{
			vdDimension dim = new vdDimension();
			dim.SetUnRegisterDocument(this.Wrapper.Document);
			dim.setDocumentDefaults();
			dim.dimType = VdConstDimType.dim_Angular;
			dim.DefPoint1 = Variants.Variant2GPoint(AngleVertex);
			dim.DefPoint3 = Variants.Variant2GPoint(FirstEndPoint);
			dim.DefPoint4 = Variants.Variant2GPoint(SecondEndPoint);
			dim.LinePosition = Variants.Variant2GPoint(LinePosition);
			this.Wrapper.AddItem(dim);
			return new cvdDimension(dim);
		}


		/// <summary>
		/// The source is removed before the destination index is looked up, so that index already
		/// reflects the shortened list. If the destination is missing, nothing moves and false is
		/// returned; a missing source's -1 index goes straight to RemoveAt. Otherwise returns true.
		/// </summary>
		public bool MoveBefore(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj)
		{
			IxveVo.vdFigure cfig = sourceObj;
			int ind0 = this.GetItemIndex(sourceObj);
			if (this.GetItemIndex(destObj) < 0)
				return false;
			this.Wrapper.RemoveAt(ind0);
			int ind1 = this.GetItemIndex(destObj);
			// Inserting at the destination's post-removal index pushes the destination on by one,
			// so the source lands just before it. For [A,B,C,D], MoveBefore(D,B) removes D, finds
			// B at 1, and gives [A,D,B,C].
			this.Wrapper.InsertAt(ind1, cfig.WrapperObject);
			return true;
		}

		/// <summary>
		/// Matches each wrapped figure by reference and returns a raw position that counts deleted
		/// figures, unlike the IgnoreDeleted indexer. Returns -1 when the item is absent.
		/// </summary>
		private int GetItemIndex(IxveVo.vdFigure item)
		{
			IxveVo.vdFigure cfig = item;
			int iter = 0;
			foreach (vdFigure fig in this.Wrapper)
			{
				if (fig == cfig.WrapperObject)
				{
					return iter;
				}
				iter++;
			}
			return -1;
		}

		/// <summary>
		/// Uses the same remove-then-reindex order as MoveBefore but inserts one past the
		/// destination. For [A,B,C,D], MoveAfter(A,C) removes A, finds C at 1 and inserts at 2,
		/// giving [B,C,A,D]. The destination is not checked beforehand, and true is returned
		/// whenever no exception occurs.
		/// </summary>
		public bool MoveAfter(IxveVo.vdFigure sourceObj, IxveVo.vdFigure destObj)
		{
			IxveVo.vdFigure cfig = sourceObj;
			int ind0 = this.GetItemIndex(sourceObj);
			this.Wrapper.RemoveAt(ind0);
			int ind1 = this.GetItemIndex(destObj);
			this.Wrapper.InsertAt(ind1+1, cfig.WrapperObject);
			return true;
		}

		/// <summary>
		/// Returns a snapshot. The array is sized by Count, which under IgnoreDeleted equals the
		/// number of figures the loop keeps, and is filled with fresh wrappers. Changes made to the
		/// collection during a foreach therefore don't affect the enumeration.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			int iter = 0;
			Array certifyArray = Array.CreateInstance(typeof(Object), Count);
			foreach (vdFigure fig in this.Wrapper)
			{
				if (IgnoreDeleted && fig.Deleted)
					continue;
				object obj = cvdFigure.Create(fig);
				certifyArray.SetValue(obj, iter);
				iter++;
			}
			return certifyArray.GetEnumerator();
		}

		#endregion
	}
}
