namespace MiviTro.Professional.vdFigures
{
	using System;
	using MiviTro.Actions;
	using MiviTro.Professional.vdObjects;
	using MiviTro.Professional.vdPrimaries;
	using MiviTro.Geometry;
	using MiviTro.Professional.vdCollections;
	using MiviTro.Serialize;
	using MiviTro.Render;
	using MiviTro.Professional.Constants;
	using MiviTro.Generics;
	using System.Runtime.InteropServices;


	/// <summary>
	/// Represents a text entity that is aligned to MiviTro.Professional.vdFigures.vdCurve.
	/// </summary>
	internal class vdCurveAlignedText : vdText, IvdReferenceObj, ISupportResolveReferenceObjects
	{
	    public const string classname = "vdCurveAlignedText";
		private vdCurve mReferenceObj = null;
		private int connections = 0;
		private vdArray<vdText> mtexts = null;
		/// <summary>
		/// Default constructor.
		/// </summary>
		/// <param name="doc"></param>
		public vdCurveAlignedText(vdDocument doc) : base(doc)
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="doc"></param>
		/// <param name="textstring"></param>
		/// <param name="insertionpoint"></param>
		/// <param name="height"></param>
		public vdCurveAlignedText(vdDocument doc,string textstring, gPoint insertionpoint, double height) : base(doc,textstring,insertionpoint,height)
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="doc"></param>
		/// <param name="textstring">The string value.</param>
		/// <param name="insertionpoint">The insertion point.</param>
		/// <param name="height">The height value.</param>
		/// <param name="horJustify">The horizontal justify.</param>
		/// <param name="verJustify">The vertical justify.</param>
		/// <param name="style">The vdTextStyle instance.</param>
		public vdCurveAlignedText(vdDocument doc,string textstring, gPoint insertionpoint, double height, VdConstHorJust horJustify, VdConstVerJust verJustify, vdTextstyle style) : base(doc,textstring,insertionpoint,height,horJustify,verJustify,style)
		{
		}

		/// <summary>
		/// Defautl constructor
		/// </summary>
		public vdCurveAlignedText() : base()
		{
		}
		/// <summary>
		/// Gets or sets the reference curve.
		/// </summary>
		public vdFigure ReferenceObj
		{
			get
			{
				return mReferenceObj;
			}
			set
			{
				if (mReferenceObj == value)
				{
					return;
				}
				// Returning here leaves both the reference and the event subscription unchanged
				// when a listener cancels the change.
				if (!RaiseOnBeforeModify("ReferenceObj", value))
				{
					return;
				}
				AddHistory("ReferenceObj", value);	
				Disconnect();
				AddHistory("ReferenceObj", value);	
				// Any figure that is not a vdCurve is stored as null.
				mReferenceObj = value as vdCurve;

				Connect();
				RaiseOnAfterModify("ReferenceObj");
			}
		}
		/// <summary>
		/// Not used!!!
		/// </summary>
		[System.ComponentModel.Browsable(false)]
		public object param1
		{
			get{return null;}
			set{}
		}

		/// <summary>
		/// The connections counter keeps at most one handler attached to the curve's modify event.
		/// Disconnect is a no-op when no handler is attached.
		/// </summary>
		private void Disconnect()
		{
			if(connections>0 && mReferenceObj!=null)
			{
				mReferenceObj.OnAfterModifyObjectEx-=new MiviTro.Professional.vdObjects.vdDocument.AfterModifyObjectEventHandler(mReferenceObj_OnAfterModifyObjectEx);
				connections --;
			}
		}
		/// <summary>
		/// Called again on SetDocument and on every reference change; the counter keeps this from
		/// subscribing twice.
		/// </summary>
		private void Connect()
		{
			if(connections==0 && mReferenceObj!=null)
			{
				mReferenceObj.OnAfterModifyObjectEx+=new vdDocument.AfterModifyObjectEventHandler(mReferenceObj_OnAfterModifyObjectEx);
				connections ++;
			}
		}

		private void mReferenceObj_OnAfterModifyObjectEx(object sender,string propertyname)
		{
			// Update clears the cached word layout, so the next draw lays the words out again
			// along the changed curve.
			Invalidate();
			Update();
			Invalidate();
			// A deleted curve is dropped as the reference, and the text then draws as plain text.
			if(propertyname == "Deleted")
			{
				vdFigure fig = sender as vdFigure;
				if (fig == null)
				{
					return;
				}
				if(fig.Deleted)
					ReferenceObj = null;
			}
		}

		/// <summary>      
		/// Check if referenceobj is contained into the given selsection.      
		/// If not null and Disconnect flag equals true, then the reference to the object is abandoned      
		/// </summary> 
		/// <param name="selset">Selection to be checked</param>   
		/// <param name="Disconnect"> flag to show abandoning the reference to the object</param>      
		public bool ShouldBeTransformed(vdSelection selset,bool Disconnect)
		{
			// Without a curve the text moves on its own. When the curve is in the same selection,
			// the curve's change re-lays out the text, so transforming the text too would move it
			// twice.
			if (mReferenceObj==null) //if null the parent must be transformed 
				return true;

			if(selset.FindItem(mReferenceObj)) //the parent is included and its transformation is handled by parent, so no need to be transformed
				return false;

			// Dropping the reference here makes the text keep its transformed position instead of
			// following the curve.
			if (Disconnect) 
				this.ReferenceObj = null;

			return true;
		}


		/// <summary>
		/// Gets the limit box.
		/// </summary>
		public override Box BoundingBox
		{
			get
			{
				// The bounds depend on the laid-out words, so they are found by drawing into a
				// bounding-box render rather than from the base text box.
				if (mBoundBox.IsEmpty && !mBoundBox.IsCalculated)
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty)
						{
							MiviTro.Render.BoundingBoxRender boxRender = new MiviTro.Render.BoundingBoxRender(this);
							boxRender.StartDraw(true);
							if (boxRender.Started)
							{
								this.Draw(boxRender);
								boxRender.EndDraw();
							}
							this.mBoundBox.CopyFrom(boxRender.BoundigBox);
							this.mBoundBox.AlignToView = (this.AlignToView || AlignToViewSize != 0);							
						}
						return mBoundBox;
					}
				}
				return mBoundBox;
			}
		}

		internal override bool SetDocument(vdDocument document, bool isDocumentUnregister)
		{
			if (!base.SetDocument(document, isDocumentUnregister))
				return false;

			Connect();
			
			return true;
		}
		
		/// <summary>
		/// Falls back to the nearer curve end when no closest point is returned.
		/// </summary>
		private static gPoint nearest(vdCurve curve, gPoint lpt)
		{
			gPoint res = curve.getClosestPointTo(lpt);
			if (res == null)
			{
				gPoint p1 = curve.getStartPoint();
				gPoint p2 = curve.getEndPoint();
				if (lpt.Distance3D(p1) < lpt.Distance3D(p2)) res = p1;
				else res = p2;
			}
			return res;
		}

		/// <summary>
		/// Execute an update.
		/// </summary>
		public override void Update()
		{
			base.Update ();
			mtexts = null;
		}

		/// <summary>
		/// Copy properties from another instance.
		/// </summary>
		/// <param name="_from"></param>
		/// <param name="thisdocument"></param>		
		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			if (this == _from)
				return;
			base.MatchProperties (_from, thisdocument);
			vdCurveAlignedText cat = _from as vdCurveAlignedText;
			if (cat == null)
				return;
			ReferenceObj = cat.ReferenceObj;
		}

		/// <summary>
		/// Execute a dispose.
		/// </summary>
		public override void Dispose()
		{
			base.Dispose();
			// The handler is detached only when the text has no Owner.
			if (Owner != null)
				return;
			Disconnect();
		}
		/// <summary>
		/// Splits the text into word texts placed along the reference curve.
		/// </summary>
		private vdArray<vdText> getSubTexts()
		{
			// Returns null without a curve, and Draw then falls back to plain text. The result is
			// cached in mtexts until Update clears it.
			if (mReferenceObj == null) 
			{
				return null;
			}
			if (mtexts != null) 
			{
				return mtexts;
			}

			double length = mReferenceObj.Length();

			// The scale f turns the style's glyph ascent into this text's Height, so word widths
			// measured on the text box are multiplied by f and the width factor.
			double f = this.Height / this.Style.GrTextStyle.Ascent; //fit the text to the needed height
			double widthfactor = this.Style.WidthFactor;

			mtexts = new vdArray<vdText>();

			string s = this.GetDisplayString();

			gPoint curpoint = nearest(mReferenceObj,this.InsertionPoint);
			double curparam = mReferenceObj.getParamAtPoint(curpoint);

			int j = -1;

			// Each pass places one word. j is the index of the last character already placed, so
			// -1 means nothing is placed yet. Every word keeps its trailing space. For "ab cd" the
			// first pass takes Substring(0,3) = "ab " and the second takes Substring(3,2) = "cd".
			// The loop ends once j reaches s.Length - 1.
			do 
			{
				int i = s.IndexOf(' ',j+1);
				// With no space left, the word runs to the end of the string.
				if (i == -1) i = s.Length - 1;
				string ss = s.Substring(j+1,i-j);

				vdText b = new vdText(this.Document);
				b.MatchProperties(this,this.Document);
				b.Draw3DFlag = Draw3DFlagEnum.ExcludeFromList;
				b.TextString = ss;
				b.WidthFactor = widthfactor;
				b.HorJustify = VdConstHorJust.VdTextHorLeft;
				b.VerJustify = VdConstVerJust.VdTextVerBottom;
				b.Update();

				double txwi = b.TextBox.Width * f * widthfactor;

				// A circle of radius equal to the word width, centred on the current point, meets
				// the curve where the word should end along it.
				vdCircle circle = new vdCircle(this.Document,curpoint,txwi);
				gPoints intersected_points = new gPoints();
				mReferenceObj.IntersectWith(circle,VdConstInters.VdIntOnBothOperands,intersected_points);

				// If the circle never meets the curve, all remaining words are merged into one
				// piece that ends at the curve's end point.
				if (intersected_points.Count == 0) 
				{
					intersected_points.Add(mReferenceObj.getEndPoint());
					i = s.Length - 1;
					ss = s.Substring(j+1,i-j);
					b.TextString = ss;
					b.Update();
				}

				vdArray<double> params_found = new vdArray<double>();
				// Collection stops at the first intersection beyond the current parameter. The
				// sorted last value is therefore the nearest forward hit, or the largest backward
				// one if no forward hit exists.
				foreach(gPoint p in intersected_points) 
				{
					double param = mReferenceObj.getParamAtPoint(p);
					params_found.AddItem(param);
					if (param > curparam)
					{
						break;
					}
				}
				params_found.Sort();

				double outparam = (double)params_found.last();
				// If only backward hits exist, the remaining text becomes one piece that runs to
				// the curve's length.
				if (outparam < curparam) 
				{
					outparam = length;
					i = s.Length - 1;
					ss = s.Substring(j+1,i-j);
					b.TextString = ss;
					b.Update();
				}

				// The width is measured again because the word may have been widened into the rest
				// of the string above.
				txwi = b.TextBox.Width * f * widthfactor;
				gPoints curvepoints = mReferenceObj.GetSamplePoints(0, 0.0).Clone() as gPoints;
				mReferenceObj.ECSMatrix.Transform(curvepoints);
				// Curve samples are brought into world coordinates before trimming to the span the
				// word covers. The current point is then put first so that the span starts exactly
				// where the word begins.
				curvepoints.Trim(curparam,outparam);

				curvepoints.InsertAt(0,curpoint.Clone() as gPoint);

				curvepoints.RemoveEqualPoints();

				// The chord from the start to the end of the span gives the word's approximate
				// direction. t1 is a frame whose x axis lies along that chord and whose y axis is
				// a quarter turn from it.
				double estimatedRotation = curvepoints[0].GetAngle(curvepoints.Last());
				Matrix t1 = new Matrix();
				t1.SetFrom(curvepoints[0],new Vector(estimatedRotation),new Vector(estimatedRotation+Globals.HALF_PI));
				t1.Transform(curvepoints);

				//transforming the polyline to estimated zero rotation, to find the max y value
				gPoint bottompoint = curvepoints[0];
				// In the chord frame, the sample with the largest y is where the word's baseline
				// must sit to clear the curve.
				for (int pi = 0;pi < curvepoints.Count;pi ++) 
				{
					if (pi == 0 || curvepoints[pi].y>bottompoint.y)
					{
						bottompoint = curvepoints[pi];
					}
				}

				b.Rotation = 0.0;

				double x_offset = 0.0;

				// After the first word, a previous word that turns back relative to this frame
				// gets an x offset of sin(angle) × Height, so the two words do not overlap.
				if (mtexts.Count>0) 
				{
					Vector prev2next = new Vector(mtexts.last().Rotation);
					t1.TransformVector(prev2next,true);
					
					double transformedrot =  Globals.FixAngle(prev2next.Angle2DDirection()*-1);
					if (transformedrot<Globals.PI) 
					{
						x_offset = Math.Sin(transformedrot) * this.Height;
					}
				}

				b.InsertionPoint = new gPoint(x_offset,bottompoint.y);

				// The next start point lies one word width along the local x axis. It is mapped
				// back to world coordinates and then snapped onto the curve below.
				curpoint = b.InsertionPoint.Polar(0.0,txwi);

				Matrix t2 = t1.GetInvertion();

				b.Transformby(t2);

				mtexts.AddItem(b);

				curpoint = t2.Transform(curpoint);

				j = i;

				// The next word starts at the curve point closest to where this word ended.
				curpoint = nearest(mReferenceObj,curpoint);
				curparam = mReferenceObj.getParamAtPoint(curpoint);

			} while (j < s.Length-1);

			return mtexts;
		}

		/// <summary>
		/// Internal drawing.
		/// </summary>
		/// <param name="render"></param>
		public override MiviTro.Render.vdRender.DrawStatus Draw(vdRender render)
		{
			lock (this)
			{
				vdArray<vdText> texts = getSubTexts();
				if (texts == null || texts.Count == 0) 
				{
					return base.Draw(render);
				}

				if(this.ListStart(render))
					return render.StatusDraw;

				MiviTro.Render.vdRender.DrawStatus prestatus =this.PrepareBeforeDraw(render);
				if (prestatus == vdRender.DrawStatus.Successed)
				{
					foreach(vdText t in texts) 
					{
						prestatus = t.Draw(render);
						if (prestatus == vdRender.DrawStatus.Break) break;
					}
				}
				this.AfterDraw(render);
				if(this.ListEnd(render))
					prestatus= render.StatusDraw;

				return prestatus;
			}
		}

		void ISupportResolveReferenceObjects.ResolveReferences(vdFigure sourcefigure, ResolveReferenceObjects referenceObjects)
		{
			// Points the copy at the curve that the copied source's referenced curve maps to.
			IvdReferenceObj refobj = sourcefigure as IvdReferenceObj;
			this.ReferenceObj = referenceObjects.AddReference(refobj.ReferenceObj);
		}

		void ISupportResolveReferenceObjects.OnAddToSameSelection(vdSelection selset)
		{
		}
		
		/// <summary>
		/// Serialize this instance.
		/// </summary>
		/// <param name="serializer"></param>
		public override void Serialize(MiviTro.Serialize.Serializer serializer)
		{
			base.Serialize(serializer);
			serializer.Serialize(mReferenceObj,"ReferenceObj");
		}
		/// <summary>
		/// Deserialize a field.
		/// </summary>
		/// <param name="deserializer"></param>
		/// <param name="fieldname"></param>
		/// <param name="value"></param>
		/// <returns></returns>
		public override bool DeSerialize(MiviTro.Serialize.DeSerializer deserializer, string fieldname, object value)
		{
			if (base.DeSerialize(deserializer, fieldname, value))
				return true;

			if (fieldname == "ReferenceObj")
				this.ReferenceObj = (vdFigure)value;
			else
				return false;

			return true;
		}

		/// <summary>
		/// Usage method. Defines a CurveAlignedText. Shows how to use ISupportResolveReferenceObjects interface.
		/// </summary>
		/// <param name="doc"></param>
		public static void test(vdDocument doc)
		{
			doc.Prompt("Select a curve");
			vdFigure fig;
			gPoint pt;
			doc.ActionUtility.getUserEntity(out fig, out pt);
			doc.Prompt(null);

			if ((fig is vdCurve) == false) return;

			doc.Prompt("Type a text");
			string myText = doc.ActionUtility.getUserString();
			doc.Prompt(null);
			if (myText == null) myText = @"MiviTro Test of vdCurveAlignedText";

			doc.ActiveTextStyle.Height = 0.2;
			vdCurveAlignedText ct = new vdCurveAlignedText(doc);
			// A zero Height here is presumably taken from the active text style height set above.
			ct.Height = 0.0;
			ct.InsertionPoint = pt;
			ct.TextString = myText;
			ct.ReferenceObj = fig;
			doc.Model.Entities.AddItem(ct);
			doc.CommandAction.RegenAll();
		}
	}

	/// <summary>
	/// Represents a 3DFace entity.
	/// </summary>
	[ComVisible(true)]
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterface(typeof(Ivd3DFace))]
	[GuidAttribute("68C4DDA8-9CE8-49E7-B629-40C0A85AE4FE")]
	public class vd3DFace : vdFigure, Ivd3DFace
	{
	    public const string classname = "vd3DFace";
		#region Constructors
		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="doc">vdDocument reference.</param>
		public vd3DFace(vdDocument doc) : this()
		{
			SetUnRegisterDocument(doc);
			setDocumentDefaults();
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="doc">vdDocument reference.</param>
		/// <param name="p1">First point.</param>
		/// <param name="p2">Second point.</param>
		/// <param name="p3">Third point.</param>
		/// <param name="p4">Fourh point.</param>
		public vd3DFace(vdDocument doc, gPoint p1, gPoint p2, gPoint p3, gPoint p4) : this(doc)
		{
			//initializing the face edges
			VertexList = new gPoints(new gPoint[] {p1,p2,p3,p4});
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="doc">vdDocument reference.</param>
		/// <param name="p1">First point.</param>
		/// <param name="p2">Second point.</param>
		/// <param name="p3">Third point.</param>
		/// <param name="p4">Fourh point.</param>
		/// <param name="edgeVisibility">Edges visability, can be: 1,2,4,8</param>
		public vd3DFace(vdDocument doc, gPoint p1, gPoint p2, gPoint p3, gPoint p4,int edgeVisibility):
			this(doc,p1,p2,p3,p4)
		{
			//initializing the face edges
			EdgeVisibility = edgeVisibility;
		}
		/// <summary>
		/// Default constructor.
		/// </summary>
		public vd3DFace() : base()
		{
		}

		#endregion

		#region Properties
		/// <summary>
		/// Gets the bounding box.
		/// </summary>
		public override Box BoundingBox
		{
			get
			{
				if (mBoundBox.IsEmpty)
				{
					lock (this)
					{
						if (mBoundBox.IsEmpty)
						{
							// The box covers the four vertices, widened by half the larger of the
							// pen width and linetype height.
							this.mBoundBox.AddPoints(VertexList);
							this.mBoundBox.AddWidth(System.Math.Max(this.PenWidth,this.CurrentLinetypeHeight())/2.0);
						}
						return mBoundBox;
					}
				}
				return mBoundBox;
			}
		}

		/// <summary>
		/// Get/Set the vertex list of the vd3DFace object.
		/// </summary>
		[MiviTro.Serialize.GlobalizedCategory("Geometry")]
		[MiviTro.Serialize.GlobalizedDisplayName("VertexList")]
		[MiviTro.Serialize.GlobalizedDescription("Get/Set the vertex list of the vd3DFace object.")]
		[MiviTro.Serialize.ScriptSerialize]
		[System.ComponentModel.Editor(typeof(MiviTro.Professional.PropertyList.gPointsTypeEditor),typeof(System.Drawing.Design.UITypeEditor))]
		public MiviTro.Geometry.gPoints VertexList
		{
			get
			{
				// The vertex list is created on demand as four points at the origin, so indexing 0
				// to 3 is valid even before any vertices are set.
				if (mpts != null)
					return mpts;
				mpts = new gPoints();
				mpts.Add(new MiviTro.Geometry.gPoint());
				mpts.Add(new MiviTro.Geometry.gPoint());
				mpts.Add(new MiviTro.Geometry.gPoint());
				mpts.Add(new MiviTro.Geometry.gPoint());
				return mpts;
			}
			set
			{
				if (!RaiseOnBeforeModify("VertexList", value))
				{
					return;
				}
				AddHistory("VertexList", value);
				// The value is cloned, so later edits to the caller's list do not change the face.
				mpts = (gPoints) value.Clone();
				RaiseOnAfterModify("VertexList");
			}
		}

		

		/// <summary>
		/// Get/Set the visibilty of 4 sides of 3dface object(1,2,4,8).
		/// </summary>
		[MiviTro.Serialize.GlobalizedCategory("Misc")]
		[MiviTro.Serialize.GlobalizedDisplayName("EdgeVisibility")]
		[MiviTro.Serialize.GlobalizedDescription("Get/Set the visibilty of 4 sides of 3dface object(1,2,4,8).")]
		[MiviTro.Serialize.ScriptSerialize(0)]
		public int EdgeVisibility
		{
			get
			{
				return mEdgeVisibility;
			}
			set
			{
				// Setting the same value raises no modify events and adds no undo entry.
				if (this.EdgeVisibility.Equals(value))
					return;
				if (!RaiseOnBeforeModify("EdgeVisibility", value))
				{
					return;
				}
				AddHistory("EdgeVisibility", value);
				mEdgeVisibility = value;
				RaiseOnAfterModify("EdgeVisibility");
			}
		}
		#endregion

		#region Methods
		/// <summary>
		/// Reverse the vertex list normal.
		/// </summary>
		public void Reverse()
		{
			gPoints pts = this.VertexList.Clone() as gPoints;
			pts.Reverse();
			VertexList = pts;
		}

		/// <summary>
		/// Find overlaped vertexes.
		/// </summary>
		/// <returns>The number found.</returns>
		public int OverlapVertex() 
		{
			return MiviTro.Geometry.Vector.OverlapVertex(VertexList[0],VertexList[1],VertexList[2],VertexList[3]);
		}

		/// <summary>
		/// Get the OSNAP points.
		/// </summary>
		/// <param name="object2viewcs">The matrix to Transform the 3d to 2d.</param>
		/// <param name="mode">osnap mode</param>
		/// <param name="pickPoi">The pick point on the view coordinate system.</param>
		/// <param name="LastPoi">Last point</param>
		/// <param name="SegCount">The number of segments.</param>
		/// <param name="osnaps">The result osnap </param>
		/// <returns>True if found</returns>
		public override bool getOsnapPoints(Matrix object2viewcs, OsnapMode mode, gPoint pickPoi, gPoint LastPoi, int SegCount, OsnapPoints osnaps) 
		{
			if (mode == OsnapMode.NONE) 
			{
				return false;
			}
			int count1 = osnaps.Count;
			// SegCount selects edge i, from vertex i to vertex (i+1) mod 4. A value of -1 means
			// all four edges, and anything else gives no snaps.
			if (SegCount > 3)
			{
				return false;
			}
			// Create lines that Osnap works with .
			linesegments LineSeg = new linesegments();
			gPoint pt1 = null;
			gPoint pt2 = null;
			switch (SegCount)
			{
				case 0:
					pt1 = new gPoint(mpts[0]);
					pt2 = new gPoint(mpts[1]);
					LineSeg.AddItem(new linesegment(pt1, pt2));
					break;
				case 1:
					pt1 = new gPoint(mpts[1]);
					pt2 = new gPoint(mpts[2]);
					LineSeg.AddItem(new linesegment(pt1, pt2));
					break;
				case 2:
					pt1 = new gPoint(mpts[2]);
					pt2 = new gPoint(mpts[3]);
					LineSeg.AddItem(new linesegment(pt1, pt2));
					break;
				case 3:
					pt1 = new gPoint(mpts[3]);
					pt2 = new gPoint(mpts[0]);
					LineSeg.AddItem(new linesegment(pt1, pt2));
					break;
				case -1:
					LineSeg.AddItem(new linesegment(mpts[0], mpts[1]));
					LineSeg.AddItem(new linesegment(mpts[1], mpts[2]));
					LineSeg.AddItem(new linesegment(mpts[2], mpts[3]));
					LineSeg.AddItem(new linesegment(mpts[3], mpts[0]));
					break;
				default:
					return false;
			}
			// Osnap for all lines.
			foreach (MiviTro.Geometry.linesegment Seg1 in LineSeg)
			{
				pt1 = Seg1.mp1;
				pt2 = Seg1.mp2;
				//this is dummy vdLine 
				if (this.Document != null)
					this.Document.UndoHistory.PushEnable(false);

				vdLine aLine = new vdLine();
				aLine.StartPoint = ECSMatrix.Transform(pt1);
				aLine.EndPoint = ECSMatrix.Transform(pt2);

				// The line is already in world coordinates, so the inverse ECS is combined with
				// the object-to-view matrix to keep the view mapping correct.
				MiviTro.Geometry.Matrix invEcs = new MiviTro.Geometry.Matrix(this.ECSMatrix.GetInvertion());
				invEcs.Multiply(object2viewcs);
				if (this.Document != null)
					this.Document.UndoHistory.PopEnable();

				aLine.getOsnapPoints(invEcs, mode, pickPoi, LastPoi, -1, osnaps);
			}
			// Returns true only if this call added at least one osnap point.
			if (osnaps.Count == count1) 
			{
				return false;
			}
			return true;
		}

		/// <summary>
		/// Intersects the exploded edges of this face with another entity.
		/// </summary>
		/// <param name="pEntity">mother object to intersect.</param>
		/// <param name="intersectOption">intersection type.</param>
		/// <param name="intPoints">intersection points.</param>
		public override bool IntersectWith(vdFigure pEntity, VdConstInters intersectOption, gPoints intPoints) 
		{
			if (pEntity == null)
				return false;
			bool result = false;
			// Intersections are computed against the closed outline, so a hit inside the face area
			// is not reported.
			MiviTro.Professional.vdCollections.vdEntities expEnts = this.Explode();
			if (expEnts == null)
				return false;
			foreach (vdFigure pFig in expEnts) 
			{
				// result is placed last so every exploded piece is tested even after a hit.
				result = pFig.IntersectWith(pEntity, intersectOption, intPoints) || result;
			}
			return result;
		}

		/// <summary>
		/// Copy properties from another instance.
		/// </summary>
		/// <param name="_from"></param>
		/// <param name="thisdocument"></param>
		public override void MatchProperties(vdPrimary _from, vdDocument thisdocument)
		{
			if (object.ReferenceEquals(this,_from)) return;
			base.MatchProperties (_from, thisdocument);
			vd3DFace pl = _from as vd3DFace;
			if (pl == null) return;

			this.VertexList = pl.VertexList;
			this.EdgeVisibility = pl.EdgeVisibility;
		}

		/// <summary>
		/// Explode entity on base entities.
		/// </summary>
		/// <returns>Entities that are members of the exploded entity.</returns>
		public override MiviTro.Professional.vdCollections.vdEntities Explode()
		{
			MiviTro.Professional.vdCollections.vdEntities fEnts = new MiviTro.Professional.vdCollections.vdEntities();
			fEnts.SetUnRegisterDocument(this.Document);
			//Push matchxProperties so to exclute the MatchxReactors come into play
			if (this.Document != null)
			{
				this.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.None);
				this.Document.UndoHistory.PushEnable(false);
			}
			vdPolyline pFig = new vdPolyline();
			pFig.MatchProperties(this, null);

			//setting verticles
			MiviTro.Geometry.Vertexes verts = new MiviTro.Geometry.Vertexes();
			verts.Add(new MiviTro.Geometry.Vertex(mpts[0]));
			verts.Add(new MiviTro.Geometry.Vertex(mpts[1]));
			verts.Add(new MiviTro.Geometry.Vertex(mpts[2]));
			verts.Add(new MiviTro.Geometry.Vertex(mpts[3]));
			pFig.VertexList = verts;
			//closed
			pFig.Flag = MiviTro.Professional.Constants.VdConstPlineFlag.PlFlagCLOSE;
			//tranforming ex points
			pFig.Transformby(this.ECSMatrix);

			if (this.Document != null)
			{
				this.Document.PopMatchXproperties();
				this.Document.UndoHistory.PopEnable();
			}

			fEnts.AddItem(pFig);

			return fEnts;
		}

		/// Moves the grip points of the entity. 
		/// <param name="Indexes">array of indexes to be moved</param>
		///<param name="dx">x moving</param>
		///<param name="dy">y moving</param>
		///<param name="dz">z moving</param> 
		public override void MoveGripPointsAt(MiviTro.Geometry.Int32Array Indexes, double dx, double dy, double dz) 
		{
			if (Indexes == null || Indexes.Count == 0 || (dx == 0 && dy == 0 && dz == 0))
				return;
			if (this.RaiseOnMoveGripPointsAt(Indexes,dx, dy, dz))
			{
				return;
			}
			// A cached grip list whose count no longer matches the vertex count is discarded, so
			// it is rebuilt below.
			if (mGipPoints!=null && mGipPoints.Count != this.GetValidGripPointsItems())
				mGipPoints = null;
			gPoints pts = this.GetGripPoints();
			// Moving every grip is a plain translation of the whole face. Otherwise only the
			// listed vertices move, and indexes past the list are skipped.
			if (Indexes.Count == pts.Count)
			{
				Matrix aMat=new Matrix();
				aMat.TranslateMatrix(dx,dy,dz);
				this.Transformby(aMat);
			}
			else
			{
				gPoints newPts = this.VertexList.Clone() as gPoints;
				foreach (int ind in Indexes) 
				{
					if (ind >= newPts.Count)
						continue;
					newPts[ind].x += dx;
					newPts[ind].y += dy;
					newPts[ind].z += dz;
				}
				VertexList = newPts;
			}
			this.Update();
		}

		/// <summary>
		/// Gets the grip points for the entity, used for streching purposses.
		/// </summary>
		/// <returns>The grip points.</returns>		
		public override gPoints GetGripPoints()
		{
			if (mGipPoints!=null)
				return mGipPoints;
			mGipPoints = new gPoints();
			if(RaiseOnGetGripPoints(mGipPoints))
			{
				return mGipPoints;
			}
			mGipPoints.AddRange(this.VertexList);
			return mGipPoints; 
		}

		internal override int GetValidGripPointsItems()
		{
			return this.VertexList.Count;
		}

		/// <summary>
		/// Reset all members to be used within object constructor.
		/// </summary>
		public override void InitializeProperties()
		{
			// The list is refilled with four origin points to keep the four-vertex indexing valid.
			VertexList.RemoveAll();
			VertexList.Add(new MiviTro.Geometry.gPoint());
			VertexList.Add(new MiviTro.Geometry.gPoint());
			VertexList.Add(new MiviTro.Geometry.gPoint());
			VertexList.Add(new MiviTro.Geometry.gPoint());
			mEdgeVisibility = 0;
			base.InitializeProperties();
		}

		/// <summary>
		/// Textual information 
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			return MiviTro.Serialize.GlobalizedDictionary.Dictionary[this.GetType().Name];
		}

		/// <summary>
		/// Transforms the vd3DFace entity.
		/// </summary>
		/// <param name="mat"></param>
		public override void Transformby(Matrix mat)
		{
			if (mat.IsUnitMatrix())
				return;
			// The pen colour is transformed using the normal of the vertices before they are
			// moved.
			PenColor.Transformby(mat,vdRender.GetOrientedNormal(VertexList[0],VertexList[1],VertexList[2],VertexList[3]));
			gPoints vp = this.VertexList.Clone() as gPoints;
			mat.Transform(vp);
			VertexList = vp;
			base.Transformby (mat);
		}

		/// <summary>
		/// Execute an update.
		/// </summary>
		public override void Update()
		{
			base.Update ();
		}

		/// <summary>
		/// Internal drawing.
		/// </summary>
		/// <param name="render"></param>
		public override MiviTro.Render.vdRender.DrawStatus Draw(vdRender render)
		{
			lock (this)
			{
				if(this.ListStart(render))
					return render.StatusDraw;
				vdRender.DrawStatus res=base.Draw (render);
				if (res==vdRender.DrawStatus.Successed)
				{
					// Each set bit in EdgeVisibility hides one edge: bit 1 hides the edge from
					// vertex 0 to 1, bit 2 the edge from 1 to 2, bit 4 the edge from 2 to 3, and
					// bit 8 the edge from 3 to 0. For example, the value 5 hides the first and
					// third edges.
					render.DrawFace4(this, VertexList[0], VertexList[1],VertexList[2],VertexList[3],(mEdgeVisibility & 1)==0,(mEdgeVisibility & 2)==0,(mEdgeVisibility & 4)==0,(mEdgeVisibility & 8)==0);
					res=render.StatusDraw;
				}
				this.AfterDraw(render);
				if(this.ListEnd(render))
					res=render.StatusDraw;
				return res;
			}
		}

		/// <summary>
		/// Gets the area of current 3DFace.
		/// </summary>
		public double Area()
		{
			Vector normal =new Vector();

			// A face whose normal cannot be found, such as a degenerate one, has zero area.
			if (!Vector.NormalVector(mpts[0],mpts[1],mpts[2],mpts[3],ref normal ))
				return 0;

			return Math.Abs(this.VertexList.Area3D(normal));
		}

		/// <summary>
		/// Serialize the current instance.
		/// </summary>
		/// <param name="serializer">Serializer object to write data.</param>
		public override void Serialize(Serializer serializer)
		{		
			base.Serialize (serializer);
			serializer.Serialize(this.mpts, "VertexList");
			// Zero means all edges are visible. It is not written, and reading falls back to the
			// zero set in InitializeProperties.
			if (mEdgeVisibility != 0)
				serializer.Serialize(mEdgeVisibility, "Visibility");
		}

		/// <summary>
		/// Deserialize the given data.
		/// </summary>
		/// <param name="deserializer">DeSerializer object to read data from.</param>
		/// <param name="fieldname">name definied on serializer object.</param>
		/// <param name="value">valued havind been read from serializer related to fieldname.</param>
		/// <returns>true if the fieldname is apropriate for the current container.</returns>
		public override bool DeSerialize(DeSerializer deserializer,string fieldname, object value)
		{		
			if (base.DeSerialize (deserializer, fieldname, value)) return true;

			// Fields are assigned directly, without modify events or undo, during loading.
			if (fieldname == "VertexList")
				this.mpts = (MiviTro.Geometry.gPoints)value;
			else if (fieldname == "Visibility")
				this.mEdgeVisibility = (int) value;
			else 
				return false;
			return true;
		}

		/// <summary>
		/// generates a Hash code using the members returned (mentioned) by 
		/// GetCompareTo and MatchProperties functions
		/// </summary>
		/// <returns>generated Integer Hash value</returns>
		public override int GetCompareHash()
		{
			// The hash combines the type and the vertices, so EdgeVisibility does not affect it.
			return (((17 * 23) + this.GetType().GetHashCode()) * 23) + this.VertexList.GetCompareHashCode();
		}

		#endregion

		#region Private members
		private gPoints mpts = null;
		private int mEdgeVisibility = 0;
		#endregion
	}
}
