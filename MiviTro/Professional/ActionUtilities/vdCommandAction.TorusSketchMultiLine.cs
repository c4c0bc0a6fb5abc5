using System;
using System.Collections.Generic;
using System.Linq;
using MiviTro.Geometry;
using MiviTro.Professional.CommandActions;
using MiviTro.Professional.vdCollections;
using MiviTro.Actions;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;

namespace MiviTro.Professional.ActionUtilities
{
    /// <summary>
    /// This class contains commands of MiviTro .NET They can be used as any method 
    /// of any class but they comunicate with the command line.
    /// </summary>
    public sealed partial class vdCommandAction : MiviTro.Serialize.BaseObject, IvdCommandAction
    {
		/// <summary>
		///The data type of input value should be :<br/>
		///Polyface :  Select Polyface <br/>
		///gPoint :Specify Origin <br/>
		///Vector ,gPoint :To specify slice normal define it as Vector or gPoint in  direction parameter , or just specify it in command line <br/>
		///bool :Do you want to cover opening side of slice Y/N <br/>
		/// </summary>
		/// <remarks>
		/// <code>
		/// vdCommandAction mCmd = new vdCommandAction();
		/// mCmd.Document = m_Doc;
		/// mCmd.CmdSlice(null , null , null , null );
		/// mCmd = null;
		/// </code>
		/// </remarks>
		/// <param name="polyface">Polyface entity, Polyface object or null</param>
		/// <param name="origin">Origin of cut  will be generated or It can be 3dPoint or null </param>
		/// <param name="direction">Specify normal of cut plane direction as Vector or gPoint or null</param>
		/// <param name="CoverFaces">Specify wether to cover the opening side It can be bool or null</param>
		/// <returns>returns the success of command</returns>
		public bool CmdSlice(object polyface, object origin, object direction, object CoverFaces)
		{
			// A true return from RaiseActionStart cancels the command before any prompt; every
			// later exit raises either ActionEnd or ActionError, never both.
			if (Document != null && Document.RaiseActionStart("CmdSlice")) return false;
			bool addToLayout = false;
			vdPolyface pFace = null;
			gPoint org = null;
			Vector dir = null;
			bool cover = false;
			// Each parameter follows the same rule: IsObjectUser decides whether to prompt at the
			// command line, otherwise the passed value must have the expected type or the command
			// fails through E_Quit.
			if (IsObjectUser(polyface))
			{
				gPoint pickPoint = null;
				vdFigure fig = null;
				this.Prompt("Select vdPolyface object:");
				StatusCode sts = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fig, out pickPoint);
				this.Prompt(null);
				if (sts != StatusCode.Success) goto E_Quit;
				pFace = fig as vdPolyface;
				if (pFace == null)
				{
					vdGroundSurface gndSrfc = fig as vdGroundSurface;
					if (gndSrfc == null) goto E_Quit;
					// A ground surface is not sliced in place; it is converted to a new mesh,
					// which is only added to the layout after slicing.
					pFace = gndSrfc.ToMesh(0);
					addToLayout = true;
				}
			}
			else
			{
				pFace = polyface as vdPolyface;
				if (pFace == null) goto E_Quit;
			}

			if (IsObjectUser(origin))
			{
				this.Prompt("Origin Point:");
				StatusCode sts = Document.ActionUtility.getUserPoint(out org);
				this.Prompt(null);
				if (sts != StatusCode.Success) goto E_Quit;
			}
			else
			{
				org = origin as gPoint;
				if (org == null) goto E_Quit;
			}

			if (IsObjectUser(direction))
			{
				ActionSectionClip sc = new ActionSectionClip(org, Document.ActiveLayOut, null);
				Document.ActionAdd(sc);
				this.Prompt("Specify Visible Side:");
				StatusCode sts = Document.ActionWaitToFinish(sc, true);
				this.Prompt(null);
				if (sts != StatusCode.Success) goto E_Quit;
				gPoint side = sc.Value as gPoint;
				if (side == null) goto E_Quit;
				// When the side was typed rather than picked, the parsed value is treated as a
				// direction and negated; a picked point instead gives a normal at the picked angle
				// minus a quarter turn (Globals.HALF_PI).
				if (sc.IsParsed) dir = new Vector(side * -1.0);
				else dir = new Vector(org.GetAngle(side) - Globals.HALF_PI);
			}
			else
			{
				// A gPoint is accepted as a direction too; any other type leaves dir null and ends
				// in E_Quit.
				if (direction is Vector) dir = new Vector(direction as Vector);
				else if (direction is gPoint) dir = new Vector(direction as gPoint);
				if (dir == null) goto E_Quit;
			}
			// Normalizing here means a direction of any length gives the same plane, e.g. (0,0,5)
			// and (0,0,1) both slice along z.
			dir.Normalize();

			if (IsObjectUser(CoverFaces))
			{
				this.Prompt("Cover Faces [Yes/No] <Y>:");
				Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");
				string answer = Document.ActionUtility.getUserString();
				this.Prompt(null);
				// An empty or null answer cancels; any accepted value other than Yes or No leaves
				// cover at false.
				if (answer == null || answer == "") goto E_Quit;
				if (answer == "Yes") cover = true;
				else if (answer == "No") cover = false;
			}
			else
			{
				if (!(CoverFaces is bool)) goto E_Quit;
				cover = (bool)CoverFaces;
			}

			// Invalidate before the change repaints the old extent, and Invalidate after Update
			// repaints the new one, so no stale image remains.
			pFace.Invalidate();
			bool result = pFace.Slice(org, dir, cover, true);
			// Added after Slice so the mesh enters the layout already sliced.
			if (addToLayout) Document.ActionLayout.Entities.AddItem(pFace);
			pFace.Update();
			pFace.Invalidate();
			if (Document != null) Document.RaiseActionEnd("CmdSlice");
			// The slice result is returned as is, so a failed slice reports false while still
			// raising ActionEnd rather than ActionError.
			return result;
			E_Quit:;
			if (Document != null) Document.RaiseActionError("CmdSlice");
			return false;
		}

		/// <param name="doc">vdDocument object should be passed to the procedure</param>
		public static void TorusEx(vdDocument doc)
		{
			new vdCommandAction(doc).CmdTorus(null, null, null, null, null);
		}

		
		/// <summary>
		///The data type of input value should be :<br/>
		///gPoint :  Specify Center of Torus <br/>
		///double :Specify Main Radius <br/>
		///double: Specify Torus Radius <br/>
		///int :  Specify Horizontal Resolution <br/>
		///int: Specify Vertical Resolution <br/>
		/// </summary>
		/// <remarks>
		/// <code>
		/// vdCommandAction mCmd = new vdCommandAction();
		/// mCmd.Document = m_Doc;
		/// mCmd.CmdTorus(null, null, null, null, null);
		/// mCmd = null;
		/// </code>
		/// </remarks>
		/// <param name="center">Center object</param>
		/// <param name="MainRad">MainRad object</param>
		/// <param name="TorusRad">TorusRad object</param>
		/// <param name="NumOfSegments">NumOfSegments object</param>
		/// <param name="SecondaryResolution">SecondaryResolution object</param>
		/// <returns>returns the success of command</returns>
		public bool CmdTorus(object center,object MainRad,object TorusRad,object NumOfSegments,object SecondaryResolution)
		{
			if (Document!=null && Document.RaiseActionStart("CmdTorus")) return false;
			gPoint c = null;
			double mainrad = 0.0;
			double torusrad = 0.0;
			int NOx, NOy;
			gPoint currmouse = null;

			if(IsObjectUser(center))
			{	
				#region Input Center
				this.Prompt("CenterPoint:");
				object pt = Document.ActionUtility.getUserPoint();
				this.Prompt(null);
				// getUserPoint here returns an object, so a typed keyword or a cancel both fail
				// the type check.
				if(pt==null || !(pt is gPoint)) goto E_Quit;
				c = (gPoint)pt;
				#endregion	
			}
			else
			{
				c = center as gPoint;
				if(c == null) goto E_Quit;
			}
			if(IsObjectUser(MainRad))
			{
				#region Input Main Radius
				ActionCircle rad = new ActionCircle(c ,this.Document.ActiveLayOut);
				this.Document.ActionAdd(rad); 
				this.Prompt("Radius:");
				StatusCode stsrad = this.Document.ActionWaitToFinish(rad,true);
				this.Prompt(null);
				if(stsrad != StatusCode.Success ) goto E_Quit;
				mainrad = (double)rad.Value;
				// The mouse location of the radius pick seeds the torus-radius preview; it stays
				// null when MainRad was passed in.
				currmouse = this.Document.World2UserMatrix.Transform(rad.OsnapOrthoMouseLocation);
				#endregion			
			}
			else
			{
				if(!(MainRad is double)) goto E_Quit;
				mainrad = (double)MainRad;
			}			

			// Resolutions are read before the torus radius because the preview action needs NOx
			// and NOy to draw the mesh.
			NOx = 0;
			if(IsObjectUser(NumOfSegments))
			{
				#region Input NumOfSegments
				this.Prompt("Resolution of Main Circle:");
				Document.ActionUtility.SetAcceptedStringValues(new string[]{},0);
				StatusCode stsNumOfSegment = Document.ActionUtility.getUserInt(out NOx);
				this.Prompt(null);
				if(stsNumOfSegment != StatusCode.Success) goto E_Quit;
				#endregion			
			}
			else
			{
				// A direct cast throws when the value is not an int, unlike the other parameters,
				// which fall to E_Quit.
				NOx = (int)NumOfSegments;
			}
			NOy = 0;
			if(IsObjectUser(SecondaryResolution))
			{
				#region Input SecondaryResolution
				this.Prompt("Torus Resolution:");
				Document.ActionUtility.SetAcceptedStringValues(new string[]{},0);
				StatusCode stsNumOfSegment2 = Document.ActionUtility.getUserInt(out NOy);
				this.Prompt(null);
				if(stsNumOfSegment2 != StatusCode.Success) goto E_Quit;
				#endregion			
			}
			else
			{
				NOy = (int)SecondaryResolution;
			}



			if(IsObjectUser(TorusRad))
			{
				#region Input Torus Radius
				ActionTorus rad = new ActionTorus(currmouse ,c , mainrad,  this.Document.ActiveLayOut , NOx ,NOy);
				this.Document.ActionAdd(rad); 
				this.Prompt("Radius:");
				StatusCode stsrad = this.Document.ActionWaitToFinish(rad,true);
				this.Prompt(null);
				// A null Value is checked before the unboxing cast, which would otherwise throw.
				if(stsrad != StatusCode.Success || rad.Value==null) goto E_Quit;
				torusrad = (double)rad.Value;
				#endregion			
			}
			else
			{
				if(!(TorusRad is double)) goto E_Quit;
				torusrad = (double)TorusRad;
			}			


            // Undo recording is paused while the mesh is built and moved, so only the final
            // AddItem enters history.
            Document.UndoHistory.PushEnable(false);
			MiviTro.Professional.vdFigures.vdPolyface pface = new vdPolyface();
            pface.SetUnRegisterDocument(Document);
			pface.setDocumentDefaults();
			// The torus is built in user coordinates around c and then moved to world coordinates,
			// since c was entered in the user system.
			pface.CreateTorus(c,mainrad,torusrad,NOx,NOy);
			pface.ClearVerticies();
			pface.Transformby(Document.User2WorldMatrix);
			// PopEnable must pair with the PushEnable above; an exception between them would leave
			// undo recording off.
			Document.UndoHistory.PopEnable();
			Document.ActionLayout.Entities.AddItem(pface);
			pface.Invalidate();
			if(Document!=null) Document.RaiseActionEnd("CmdTorus");
			return true;
			
			E_Quit:;
			if(Document!=null) Document.RaiseActionError("CmdTorus");
			return false;	
	}

        /// <param name="doc">vdDocument object should be passed to the procedure</param>
        public static void SketchEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdSketch(null, System.Drawing.Color.Red);

        }

		
		/// <summary>
		///The data type of input value should be :<br/>
		///double :  Specify Sketch Record Increment <br/>
		/// </summary>
		/// <remarks>
		/// <code>
		/// vdCommandAction mCmd = new vdCommandAction();
		/// mCmd.Document = m_Doc;
		/// mCmd.CmdSketch(null , Color.Red );
		/// mCmd = null;
		/// </code>
		/// </remarks>
		/// <param name="Distance">Distance object</param>
		/// <param name="RubberLineColor">RubberLineColor object</param>
		/// <returns>returns the success of command</returns>
		public bool CmdSketch(object Distance,System.Drawing.Color RubberLineColor)
		{
			if (Document!=null && Document.RaiseActionStart("CmdSketch")) return false;
			gPoint p = null;
			double dist;
            if (IsObjectUser(Distance))
            {
                #region Input distance
                // The stored SketchDistance becomes both the shown default and the value accepted
                // on an empty input.
                double newdist = Document.SketchDistance;
                this.Prompt(MiviTro.Serialize.GlobalizedDictionary.Dictionary["Sketch Record Increment("] + newdist.ToString() + "):");
                this.Document.ActionUtility.SetAcceptedStringValues(new string[]{}, newdist);
                object uDist = this.Document.ActionUtility.getUserDist(p);
                this.Prompt(null);
                if (!(uDist is double)) goto E_Quit;
                dist = (double)uDist;
                #endregion			
                // The chosen increment is kept on the document so the next sketch offers it as
                // default.
                Document.SketchDistance = dist;
            }
            else
                if (!(Distance is double)) goto E_Quit;
                else
                {
                    dist = (double)Distance;
                    Document.SketchDistance = dist;
                }
            #region Run Sketch Action
            MiviTro.Professional.CommandActions.ActionSketch ac = new ActionSketch(dist, Document.ActiveLayOut, RubberLineColor);
            Document.ActionAdd(ac);
            // A sketch that does not finish with Success adds nothing, yet the command still
            // raises ActionEnd and returns true.
            if (Document.ActionWaitToFinish(ac, true) == StatusCode.Success)
            {
                // All polylines of one sketch go in one undo group, so a single undo removes the
                // whole sketch.
                Document.UndoHistory.StoreUndoGroup(true);
                foreach (Vertexes v in ac.mDrawPolylines)
                {
                    vdPolyline pl = new vdPolyline();
                    pl.SetUnRegisterDocument(Document);
                    pl.InitializeProperties();
                    pl.setDocumentDefaults();
                    pl.VertexList.AddRange(v);
                    Document.ActionLayout.Entities.AddItem(pl);
                    Document.ActionDrawFigure(pl);
                }
                Document.UndoHistory.StoreUndoGroup(false);
            }
            #endregion
            if (Document != null) Document.RaiseActionEnd("CmdSketch");
			return true;
			E_Quit:;
			if(Document!=null) Document.RaiseActionError("CmdSketch");
			return false;	
		}

        /// <param name="doc">vdDocument object should be passed to the procedure</param>
        public static void CmdSelectClipImageObjectEx(vdDocument doc)
        {
           new vdCommandAction(doc).CmdSelectClipImageObject(null, null);
        }
		
		/// <summary>
		///The data type of input value should be :<br/>
		///vdImage :  Specify Image <br/>
		///vdCurve :  Specify Object for Clip <br/>
		/// </summary>
		/// <remarks>
		/// <code>
		/// vdCommandAction mCmd = new vdCommandAction();
		/// mCmd.Document = m_Doc;
		/// mCmd.CmdSelectClipImageObject(null , null );
		/// mCmd = null;
		/// </code>
		/// </remarks>
		/// <param name="Image">Image object</param>
		/// <param name="clipObjectCurve">clipObjectCurve object</param>
		/// <returns>returns the success of command</returns>
		public bool CmdSelectClipImageObject(object Image, object clipObjectCurve)
		{
			if (Document != null && Document.RaiseActionStart("CmdSelectClipImageObject")) return false;
			vdImage img = null;
			vdCurve clipCurve = null;
			if (IsObjectUser(Image))
			{
				gPoint pickPoint = null;
				vdFigure fig = null;
				this.Prompt("Select Image:");
				StatusCode sts = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fig, out pickPoint);
				this.Prompt(null);
				if (sts != StatusCode.Success) goto E_Quit;
				img = fig as vdImage;
			}
			else
			{
				img = Image as vdImage;
			}
			// A picked entity that is not an image and a passed non-image both end here.
			if (img == null) goto E_Quit;
			img.Invalidate();

			if (IsObjectUser(clipObjectCurve))
			{
				this.Prompt("Do you want to select a Curve or Draw a polyline (choose C or D):");
				Document.ActionUtility.SetAcceptedStringValues(new string[] { "Curve;C;c;", "Draw Polyline;D;d;P;p" }, "");
				string choice = Document.ActionUtility.getUserString();
				this.Prompt(null);
				// A null choice passes this test, matches neither branch and then fails on the
				// clipCurve null check.
				if (choice == "") goto E_Quit;
				if (choice == "Draw Polyline") clipCurve = getUserPolyline(false);
				if (choice == "Curve")
				{
					gPoint pickPoint = null;
					vdFigure fig = null;
					this.Prompt("Select Curve:");
					StatusCode sts = Document.ActionUtility.getUserEntityIgnoreLockLayers(out fig, out pickPoint);
					this.Prompt(null);
					if (sts != StatusCode.Success) goto E_Quit;
					clipCurve = fig as vdCurve;
				}
				// An image is itself a curve type here, so it is refused as a clip boundary.
				if (clipCurve is vdImage) clipCurve = null;
			}
			else
			{
				clipCurve = clipObjectCurve as vdCurve;
			}
			if (clipCurve == null) goto E_Quit;

			// The boundary is sampled in world space, then carried through the inverse of
			// pixel-to-ECS times ECS so ClipBoundary holds image pixel coordinates.
			gPoints boundary = clipCurve.GetSamplePoints(0, 0.0);
			(img.PixelToECSMatrix() * img.ECSMatrix).GetInvertion().Transform(boundary);
			img.Invalidate();
			img.ClipBoundary = boundary;
			img.Update();
			img.Invalidate();
			if (Document != null) Document.RaiseActionEnd("CmdSelectClipImageObject");
			return true;
			E_Quit:;
			if (Document != null) Document.RaiseActionError("CmdSelectClipImageObject");
			return false;
		}




		/// <param name="doc">doc object should be passed to the procedure</param>
		public static void CmdCutPolyfaceEx(vdDocument doc)
		{
			// Six arguments pick the full overload; the bool true for KeepFacesVisibility means no
			// prompt is shown for it.
			new vdCommandAction(doc).CmdCutPolyface (null ,null ,null, true,null, true);
		}

		
		/// <param name="polyface">Polyface object</param>
		/// <param name="curve">Specify Curve Object</param>
		/// <param name="sideToKeep">Specify gPoint</param>
		/// <param name="CoverFaces">Cover Faces object</param>
		/// <returns>returns the success of command</returns>
	public bool CmdCutPolyface (object polyface ,object curve,object sideToKeep,object CoverFaces)
	{
	    // KeepFacesVisibility defaults to true, so this overload never asks about edge visibility.
	    return this.CmdCutPolyface (polyface , curve, sideToKeep, CoverFaces,true, true);
	}
		
		/// <summary>
        /// Cuts polyface with specified curve and options
        /// </summary>
		/// <param name="polyface">Specify Polyface</param>
        /// <param name="curve">Specify Curve</param>
        /// <param name="sideToKeep">default null for interactive mode</param>
        /// <param name="CoverFaces">default null for interactive mode</param>
        /// <param name="KeepFacesVisibility">default null for interactive mode</param>
        /// <param name="CoverFacesEdgesVisibility">false or true</param>
		/// <returns>returns the success of command</returns>
		public bool CmdCutPolyface(object polyface, object curve, object sideToKeep, object CoverFaces, object KeepFacesVisibility, bool CoverFacesEdgesVisibility)
		{
			if (Document != null && Document.RaiseActionStart("CmdCutPolyface")) return false;
			vdCurve cutCurve = null;
			bool cover = false;
			bool keepEdgesVisibility = true;
			// The polyfaces to cut come from the selection made here, read back below as the
			// previous selection set.
			CmdSelect(polyface);

			if (IsObjectUser(curve))
			{
				vdFigure fig;
				gPoint pickPoint;
				this.Prompt("Select Curve:");
				// Unlike other picks, this one does not ignore locked layers but uses EnableAll.
				StatusCode sts = Document.ActionUtility.getUserEntity(out fig, out pickPoint, vdDocument.LockLayerMethodEnum.EnableAll);
				this.Prompt(null);
				if (sts != StatusCode.Success || !(fig is vdCurve)) goto E_Quit;
				cutCurve = (vdCurve)fig;
			}
			else
			{
				cutCurve = curve as vdCurve;
				if (cutCurve == null) goto E_Quit;
			}

			gPoint side = null;
			if (IsObjectUser(sideToKeep))
			{
				this.Prompt("Select Side to Keep:");
				StatusCode sts = Document.ActionUtility.getUserPoint(out side);
				this.Prompt(null);
				if (sts != StatusCode.Success) goto E_Quit;
			}
			else
			{
				side = sideToKeep as gPoint;
				if (side == null) goto E_Quit;
			}

			if (IsObjectUser(CoverFaces))
			{
				this.Prompt("Cover Faces [Yes/No] <Y>:");
				Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");
				string answer = Document.ActionUtility.getUserString();
				this.Prompt(null);
				if (answer == null || answer == "") goto E_Quit;
				if (answer == "Yes") cover = true;
				else if (answer == "No") cover = false;
			}
			else
			{
				if (!(CoverFaces is bool)) goto E_Quit;
				cover = (bool)CoverFaces;
			}

			if (IsObjectUser(KeepFacesVisibility))
			{
				this.Prompt("Keep Edges Visibility [Yes/No] <Y>:");
				Document.ActionUtility.SetAcceptedStringValues(new string[] { "Yes;Y;y", "No;N;n" }, "Yes");
				string answer = Document.ActionUtility.getUserString();
				this.Prompt(null);
				if (answer == null || answer == "") goto E_Quit;
				if (answer == "Yes") keepEdgesVisibility = true;
				else if (answer == "No") keepEdgesVisibility = false;
			}
			else
			{
				if (!(KeepFacesVisibility is bool)) goto E_Quit;
				keepEdgesVisibility = (bool)KeepFacesVisibility;
			}

			// The side point is projected onto the curve plane: it is put in the curve ECS, z is
			// zeroed, and it is carried back, so a point picked above the plane still marks a side
			// within it.
			gPoint cutOrigin = Document.User2WorldMatrix.Transform(side);
			Matrix ecs = cutCurve.ECSMatrix;
			gPoint ecsPoint = vdLayout.WorldToRealECSPoint(cutOrigin, ecs.GetInvertion());
			ecsPoint.z = 0.0;
			cutOrigin = ecs.Transform(ecsPoint);
			if (Document != null) Document.UndoHistory.StoreUndoGroup(true);
			foreach (object o in Document.Selections.Add("VDRAW_PREVIOUS_SELSET"))
			{
				// Non-polyface entities in the selection are skipped silently.
				vdPolyface pf = (vdFigure)o as vdPolyface;
				if (pf == null) continue;
				pf.Invalidate();
				// Combining cut edges is the inverse of keeping edge visibility.
				pf.CombineCuttedEdgesVisibility = !keepEdgesVisibility;
				pf.Cut(cutCurve, cutOrigin, cover, CoverFacesEdgesVisibility, keepEdgesVisibility);
				// Per-vertex data is cleared after the cut unless indexed gradient colours depend
				// on it.
				if (pf.GradientColors.Count == 0 || !pf.GradientColors.IsIndexed) pf.ClearVerticies();
				pf.Update();
				pf.Invalidate();
			}
			if (Document != null) Document.UndoHistory.StoreUndoGroup(false);
			if (Document != null) Document.RaiseActionEnd("CmdCutPolyface");
			return true;
			E_Quit:;
			if (Document != null) Document.RaiseActionError("CmdCutPolyface");
			return false;
		}


        /// <param name="doc">vdDocument object should be passed to the procedure</param>
        public static void CmdMultiLineEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdMultiLine (null);
        }

		
		/// <summary>
		///The data type of input value should be :<br/>
		///gPoints : gPoint array or string "Prompt"<br/>
		/// </summary>
		/// <remarks>
		/// <code>
		/// vdCommandAction mCmd = new vdCommandAction();
		/// mCmd.Document = m_Doc;
		/// mCmd.CmdMultiLine (null);
		/// mCmd = null;
		/// </code>
		/// </remarks>
		/// <param name="ParamList">Points in 2d space.</param>
		/// <returns>returns the success of command</returns>
		public bool CmdMultiLine (object ParamList)
		{
			if(Document != null && Document.RaiseActionStart("CmdMultiLine")) return false;
			

			Vertexes Verts = new Vertexes ();
			if(IsObjectUser(ParamList))
			{
				MiviTro.Professional.vdFigures.vdMultiline cml = new MiviTro.Professional.vdFigures.vdMultiline(Document);
				// Scale starts at 1 whatever the document default, and is shown in the settings
				// line below.
				cml.ScaleFactor = 1;

				// The outer loop repeats for option keywords and ends only on a first point or on
				// cancel.
				while(true)
				{
				this.Document.Prompt ("\r\n"+
					MiviTro.Serialize.GlobalizedDictionary.Dictionary["Current Settings :"] + 
					MiviTro.Serialize.GlobalizedDictionary.Dictionary["Justification:"] + cml.Justification.ToString()+", " +
					MiviTro.Serialize.GlobalizedDictionary.Dictionary["Scale:"] + cml.ScaleFactor.ToString() + ", " + 
					MiviTro.Serialize.GlobalizedDictionary.Dictionary["Style:"]+cml.MultilineStyle.Name);
				
					this.Document.Prompt (null);
					this.Prompt("Specify Start Point or [Justification,Scale,STyle]:");
					this.Document.ActionUtility.SetAcceptedStringValues (new string [] {"Justification;J;j","Scale;S;s","STyle;ST;st"},null);
					object uPoint = Document.ActionUtility.getUserPoint();
					this.Prompt(null);
					// A cancelled first prompt goes to E_Quit; no multiline has been added to the
					// layout at that point.
					if(uPoint==null) goto E_Quit;

					gPoint pt = uPoint as gPoint;
					if(pt == null)
					{
						if(uPoint is string && string.Compare((string)uPoint , "Justification") == 0)
						{
						
							this.Prompt("Justification (Top , Middle , Bottom):");
							this.Document.ActionUtility.SetAcceptedStringValues (new string [] {"Top;T;t","Middle;M;m","Bottom;B;b"},null);
							object justificationReply = Document.ActionUtility.getUserString();
							this.Prompt(null);
							if(justificationReply is string && string.Compare((string)justificationReply , "Top") == 0)
								cml.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.Top;
							else if(justificationReply is string && string.Compare((string)justificationReply , "Middle") == 0)
								cml.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.Middle;
							else if(justificationReply is string && string.Compare((string)justificationReply , "Bottom") == 0)
								cml.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.Bottom;

						}
						else if(uPoint is string && string.Compare((string)uPoint , "Scale") == 0)
						{
							this.Prompt("Scale:");
							double Scale = cml.ScaleFactor;
							StatusCode stsrad = this.Document.ActionUtility.getUserDouble(out Scale);
							this.Prompt(null);
							if(stsrad == StatusCode.Success) cml.ScaleFactor = Scale;
						}
						else if(uPoint is string)
						{
							if(string.Compare((string)uPoint , "STyle") == 0)
							{
								this.Prompt("Specify Multiline Style:");
								object mlineStyle = Document.ActionUtility.getUserString();
								this.Prompt(null);
								if(mlineStyle is string)
								{
									vdMultilineStyle  mlnStyle = Document.MultilineStyles.FindName((string)mlineStyle);
									if(mlnStyle!=null) cml.MultilineStyle = mlnStyle;
								}
							}
						}
					}
					else
					{
						gPoint p = pt;
						Verts.Add(p);
						// The multiline joins the layout at the first point so the preview action
						// can draw it while further points are picked.
						Document.ActionLayout.Entities.AddItem(cml);
						Document.UndoHistory.PushEnable(false);
						// Verts stays in user coordinates; each edit assigns a world-space copy so
						// the user points are never transformed twice.
						cml.VertexList = Verts.GetTransformCopy(Document.User2WorldMatrix);
						while (true )
						{
							this.Prompt("Specify Next Point or [Close,Undo]:");

							this.Document.ActionUtility.SetAcceptedStringValues (new string [] {"Close;C;c","Undo;U;u"},null);
							uPoint = this.Document.ActionUtility.getUserActionEntity(new MiviTro.Professional.CommandActions.ActionMultiline(Verts.Last().AsgPoint(), Document.ActiveLayOut , Verts,cml));
							this.Prompt(null);
							// A null input ends point entry and keeps the points so far, unlike a
							// null at the first point.
							if(uPoint==null) break;

							if(uPoint is gPoint)
							{
								p = uPoint as gPoint;
								Verts.Add(p);

								
								cml.VertexList = Verts.GetTransformCopy(Document.User2WorldMatrix);
								cml.Update();

								Document.ActionLayout.Entities.AddBoxToExtents( cml.BoundingBox);
							}
							else if(uPoint is string && string.Compare((string)uPoint , "Close") == 0)
							{
								cml.Flags = MiviTro.Professional.Constants.VdConstMultilineFlags.IsClosed;
								break;
							}
							else if(uPoint is string && string.Compare((string)uPoint , "Undo") == 0)
							{
								// Undo never removes the first point, so the multiline always
								// keeps at least one vertex.
								if(Verts.Count > 1)
								{
									Verts.RemoveAt(Verts.Count-1);
									cml.VertexList = Verts.GetTransformCopy(Document.User2WorldMatrix);
									cml.Update();
								}
							}

						}
						// Undo recording was paused for the whole point loop; this restores it
						// before the final update.
						Document.UndoHistory.PopEnable();
						break;
					}
				}
				cml.Update();
				Document.ActionLayout.Entities.AddBoxToExtents( cml.BoundingBox);
				Document.ActionDrawFigure(cml);
				if(Document != null) Document.RaiseActionEnd("CmdMultiLine");
				return true;
			}
			else
			{
				// A non-gPoints value skips this block and falls through to E_Quit.
				gPoints p = ParamList as gPoints;
				if(p != null)
				{
					Verts.AddRange(p);
					MiviTro.Professional.vdFigures.vdMultiline pl = new vdMultiline();
					Document.UndoHistory.PushEnable(false);
					pl.SetUnRegisterDocument(Document);
					pl.InitializeProperties();
					pl.setDocumentDefaults();
					// The list is assigned directly, then transformed in place to world
					// coordinates.
					pl.VertexList = Verts;
					pl.Transformby(Document.User2WorldMatrix);
					Document.UndoHistory.PopEnable();
					Document.ActionLayout.Entities.AddItem(pl);
					Document.ActionDrawFigure(pl);

					if(Document != null) Document.RaiseActionEnd("CmdMultiLine");
					return true;
				}
			}
			E_Quit:;
			if(Document != null) Document.RaiseActionError("CmdMultiLine");
			return false;
		}

		 /// <param name="doc">vdDocument object should be passed to the procedure</param>
		public static void CmdAddSectionClipEx(vdDocument doc)
		{
			new vdCommandAction(doc).CmdAddSectionClip (null,null,null);
		}

		/// <summary>
		///The data type of input value should be :<br/>
		///string :  Specify Section Clip Name<br/>
		///gPoint :  Specify Origin Point<br/>
		///Vector :  Specify Direction<br/>
		/// </summary>
		/// <remarks>
		/// <code>
		/// vdCommandAction mCmd = new vdCommandAction();
		/// mCmd.Document = m_Doc;
		/// mCmd.CmdAddSectionClip(null , null , null );
		/// mCmd = null;
		/// </code>
		/// </remarks>
		/// <param name="Name">Name object</param>
		/// <param name="Origin">Origin object</param>
		/// <param name="Direction">Direction object</param>
		/// <returns>returns the success of command</returns>
		public bool CmdAddSectionClip(object Name,object Origin,object Direction)
		{
			// Origin and direction default to new objects but are always replaced before use or
			// the command quits.
			string SecName = "";
			gPoint p1 =new gPoint() ;
			Vector dir= new Vector() ;
			if(Document != null && Document.RaiseActionStart("CmdAddSectionClip")) return false;
			if(IsObjectUser(Name))
			{
				this.Prompt("Section Clip Name:");
				SecName = Document.ActionUtility.getUserString();
				this.Prompt(null);
				if(SecName==null || SecName=="") goto E_Quit;
			}
			else
			{
				if(!(Name is string))goto E_Quit;
				SecName = (string)Name;			
			}

			if(IsObjectUser(Origin))
			{
				this.Prompt("Origin Point:");
				StatusCode sts =Document.ActionUtility.getUserPoint(out p1);
				this.Prompt(null);
				if(sts!=StatusCode.Success || p1 == null) goto E_Quit;
			}
			else
			{
				p1 = Origin as gPoint;
				if(p1 == null) goto E_Quit;
			}
			
			if(IsObjectUser(Direction))
			{
				MiviTro.Professional.CommandActions.ActionSectionClip rm =new ActionSectionClip(p1, Document.ActiveLayOut,null);
				Document.ActionAdd(rm);
				this.Prompt("Specify Visible Side:");
				StatusCode ssts =Document.ActionWaitToFinish(rm,true);
				this.Prompt(null);
				if(ssts!=StatusCode.Success) goto E_Quit;
				gPoint p2 = rm.Value as gPoint;
				if(p2 == null) goto E_Quit;
				// The visible-side pick gives a direction a quarter turn counterclockwise of the
				// origin-to-pick angle, opposite to the offset used in CmdSlice.
				dir = new Vector(p1.GetAngle(p2) + Globals.HALF_PI);

			}
			else
			{
				dir = Direction as Vector;
				if(dir == null) goto E_Quit;
			}

			// Direction and origin are entered in user coordinates and stored in world
			// coordinates; the vector is transformed in place, which also changes a Vector passed
			// in by the caller.
			this.Document.User2WorldMatrix.TransformVector(dir, true);
			p1 =this.Document.User2WorldMatrix.Transform(p1);


			vdSectionClips lst =this.Document.ActiveLayOut.Sections;
			// The active viewport's sections take precedence over the layout's when a viewport is
			// active.
			if(this.Document.ActiveLayOut.ActiveViewPort != null) lst =this.Document.ActiveLayOut.ActiveViewPort.Sections;
			vdSectionClip sec = lst.FindName(SecName);
			// An existing clip with the same name is moved and re-enabled rather than duplicated.
			if(sec == null)
			{
				sec = new vdSectionClip(Document, SecName, p1 , dir, true);
				lst.AddItem( sec );
			}
			else
			{
				sec.OriginPoint = p1;
				sec.Direction = dir;
				sec.Enable = true;
			}
			this.Document.ActiveRender.Invalidate(false);
			if(Document != null) Document.RaiseActionEnd("CmdAddSectionClip");
			return true;
			E_Quit:;
			if(Document != null) Document.RaiseActionError("CmdAddSectionClip");
			return false;
		}
	
        /// <param name="doc">vdDocument object should be passed to the procedure</param>
        public static void CloudEx(vdDocument doc)
        {
            new vdCommandAction(doc).CmdCloud(null, null);
        }
    }
}
