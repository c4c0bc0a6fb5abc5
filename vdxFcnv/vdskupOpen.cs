/*
 * Reads a SketchUp model file through the native SKUPAPI wrapper and rebuilds it in a vdDocument.
 * Open runs the stages in a fixed order: units and scale, then layers, materials, component
 * definitions as blocks, top-level entities, scenes as layouts, and finally the camera view.
 * Groups and definitions are loaded by pushing a block on mBlockStack, so that every loader adds
 * its figures to whichever container is on top. Material colors are cached per native pointer in
 * materialDict, and the static SUPoint3D.scale holds the unit factor for the whole load. Native
 * strings, meshes and UV helpers are created and released around each query.
 */
using System;
using MiviTro.Generics;
using MiviTro.Geometry;
using System.IO;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Render.OpenGL;
using MiviTro.WinMessages;
using System.Text;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;

namespace vdxFcnv
{
	/// <summary>
	/// This attribute removes the runtime stack-walk permission check from the native calls this
	/// class makes.
	/// </summary>
	[System.Security.SuppressUnmanagedCodeSecurity]
	class vdskupOpen
	{
		/// <summary>
		/// Returns 0 on success. Otherwise it returns 6 for a non-Windows platform, a file that
		/// will not open or a view that cannot be read, 100 if the API is unavailable, 7 if the
		/// top-level entities cannot be fetched, and 1 to 5 for the first load stage that fails
		/// (layers, materials, definitions, entities, scenes). Later stages are not run once one
		/// fails.
		/// </summary>
		public int Open(string filename, vdDocument doc)
		{
			// This check runs before Initialize, so nothing native is touched and no cleanup is
			// needed on this path.
			if (Kernel32.IsWindowsPlatform == false)
				return 6;

			IntPtr model = IntPtr.Zero;
			int result = 0;
			// Initialize fails only when the native API is not valid. In that case Open returns
			// before the model, progress meter or scale are touched.
			if (!Initialize(doc))
			{
				return 100;
			}			
			// The file name goes to the native API as zero-terminated UTF-8 bytes, so non-ASCII paths reach it
			// unchanged.
			if (SKUPAPI.API_Load.SUModelCreateFromFile(ref model, System.Text.Encoding.UTF8.GetBytes(filename + "\0")) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				result = 6;
			}
			else
			{
				// If SUModelGetUnits fails, no case below runs, and neither the document units nor
				// SUPoint3D.scale are changed by this call.
				SKUPAPI.SUModelUnits units = SKUPAPI.SUModelUnits.SUModelUnits_Meters;
				if (SKUPAPI.API_Load.SUModelGetUnits(model, ref units) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					switch (units)
					{
						case SKUPAPI.SUModelUnits.SUModelUnits_Inches:
							doc.lunits.UType = LUnits.LUnitType.lu_Architectural;
							doc.InsUnits = vdDocument.InsUnitsEnum.Inches;
							// SUPoint3D.scale is a static shared by every SUPoint3D built during
							// this load, and it is reset to 1.0 at the end of Open. The inch model
							// keeps factor 1.0.
							SKUPAPI.SUPoint3D.scale = 1.0;
							break;
						case SKUPAPI.SUModelUnits.SUModelUnits_Feet:
							doc.lunits.UType = LUnits.LUnitType.lu_Architectural;
							doc.InsUnits = vdDocument.InsUnitsEnum.Feet;
							// The factor is the InsUnitScale entry for inches divided by the entry
							// for the model's unit. An enum's GetHashCode returns its underlying
							// integer value, so that value is the array index.
							SKUPAPI.SUPoint3D.scale = SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Inches.GetHashCode()] / SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Feet.GetHashCode()];
							break;
						case SKUPAPI.SUModelUnits.SUModelUnits_Millimeters:
							doc.lunits.UType = LUnits.LUnitType.lu_Decimal;
							doc.InsUnits = vdDocument.InsUnitsEnum.Millimeters;
							SKUPAPI.SUPoint3D.scale = SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Inches.GetHashCode()] / SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Millimeters.GetHashCode()];
							break;
						case SKUPAPI.SUModelUnits.SUModelUnits_Centimeters:
							doc.lunits.UType = LUnits.LUnitType.lu_Decimal;
							doc.InsUnits = vdDocument.InsUnitsEnum.Centimeters;
							SKUPAPI.SUPoint3D.scale = SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Inches.GetHashCode()] / SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Centimeters.GetHashCode()];
							break;
						case SKUPAPI.SUModelUnits.SUModelUnits_Meters:
							doc.lunits.UType = LUnits.LUnitType.lu_Decimal;
							doc.InsUnits = vdDocument.InsUnitsEnum.Meters;
							SKUPAPI.SUPoint3D.scale = SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Inches.GetHashCode()] / SKUPAPI.InsUnitScale[vdDocument.InsUnitsEnum.Meters.GetHashCode()];
							break;
						// Any other unit value leaves the document units and the scale as they
						// were.
						default:
							break;
					}
				}
				IntPtr entities = IntPtr.Zero;
				// The top-level entities are fetched before the progress meter starts. A failure
				// here skips every load stage and returns 7.
				if (SKUPAPI.API_Load.SUModelGetEntities(model, ref entities) != SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					result = 7;
				}
				else
				{
					// The meter total comes from CalcProgressMeter, which counts layers,
					// materials, definitions and entities. Each loader then calls Progress once
					// per item.
					doc.MeterProgress.start("Opening skp file", CalcProgressMeter(model));
					// The order matters because later stages look things up by name. Entities find
					// their layers through doc.Layers.FindName, and instances find their blocks
					// through doc.Blocks.FindName, so layers and definitions must exist before
					// entities are loaded.
					if (!LoadLayers(doc, model))
					{
						result = 1;
					}
					else if (!LoadMaterials(doc, model))
					{
						result = 2;
					}
					else if (!LoadComponentDefinitions(doc, model))
					{
						result = 3;
					}
					else if (!LoadEntities(doc, entities))
					{
						result = 4;
					}
					else if (!LoadScenes(doc, model))
					{
						result = 5;
					}
					else
					{
						// GetView passes on a null view from SUCameraToView when the FOV or
						// frustum height query fails. SetView then returns false, and Open reports
						// 6.
						if (!SetView(doc, GetView(doc, model)))
							result = 6;
						if (result == 0)
						{
							int major = 0;
							int minor = 0;
							int build = 0;
							// The document Version is set only when every stage succeeded, in the
							// form "SKP.major.minor.build".
							if (SKUPAPI.API_Load.SUModelGetVersion(model, ref major, ref minor, ref build) == SKUPAPI.SUResult.SU_ERROR_NONE)
							{
								doc.Version = String.Format("SKP.{0}.{1}.{2}", major.ToString(), minor.ToString(), build.ToString());
							}
						}
					}
				}
				
			}
			// These cleanup steps run whether loading succeeded or not. The scale is reset so that
			// a later Open or other SUPoint3D use does not inherit this model's factor.
			doc.MeterProgress.stop();
			if(model != IntPtr.Zero)
				SKUPAPI.API_Load.SUModelRelease(ref model);
			UnInitialize(doc);
			SKUPAPI.SUPoint3D.scale = 1.0;
			return result;
		}
		/// <summary>
		/// This holds the blocks currently being filled, innermost on top. An empty stack means
		/// figures go straight into the model space.
		/// </summary>
		System.Collections.Generic.Stack<vdBlock> mBlockStack = new System.Collections.Generic.Stack<vdBlock>();
		/// <summary>
		/// A non-null block is pushed and null pops. Each push must be matched by one
		/// SetActiveBlock(null), or later figures land in the wrong block.
		/// </summary>
		private void SetActiveBlock(vdBlock blk)
		{
			if (blk == null)
				mBlockStack.Pop();
			else
				mBlockStack.Push(blk);
		}
		/// <summary>
		/// This returns the Entities of the block on top of the stack, or doc.Model.Entities when
		/// no block is active.
		/// </summary>
		private vdEntities ActiveEntities(vdDocument doc)
		{
			if (mBlockStack.Count > 0)
			{
				return mBlockStack.Peek().Entities;
			}
			return doc.Model.Entities;
		}
		/// <summary>
		/// This is true only when the top block is not one made for a group, which LoadGroups names
		/// with the "skp_group_" prefix. Group blocks count as model content here.
		/// </summary>
		private bool IsInBlock()
		{
			if (mBlockStack.Count > 0 && !mBlockStack.Peek().Name.StartsWith("skp_group_"))
				return true;
			else
				return false;
		}
		/// <summary>
		/// This cache is keyed by native material pointer. The same vdColor instance is handed back
		/// for every lookup of a material, so a change to it, such as GetFaceColor setting
		/// MaterialMatrix, is seen by every figure holding it.
		/// </summary>
		private System.Collections.Generic.Dictionary<IntPtr, vdColor> materialDict = new System.Collections.Generic.Dictionary<IntPtr, vdColor>();
		/// <summary>
		/// The cache is cleared first so that pointers from an earlier model are never reused.
		/// SUInitialize runs only when the API reports itself valid.
		/// </summary>
		private bool Initialize(vdDocument doc)
		{
			materialDict.Clear();
			if (!SKUPAPI.API_Load.IsValid()) return false;
			SKUPAPI.API_Load.SUInitialize();
			return true;
		}
		/// <summary>
		/// This pairs with Initialize. It terminates the native API and drops the cached colors,
		/// whose keys point into the released model.
		/// </summary>
		private void UnInitialize(vdDocument doc)
		{
			SKUPAPI.API_Load.SUTerminate();
			materialDict.Clear();
		}
		/// <summary>
		/// This sums the instances, faces, curves, standalone edges, images and groups of one
		/// entity collection, then adds the contents of each group by recursion. Counts whose query
		/// fails add nothing.
		/// </summary>
		private int CalcEntitiesCount(IntPtr entities)
		{
			int count = 0;
			IntPtr txt = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumInstances(entities, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += txt.ToInt32();
			}
			if (SKUPAPI.API_Load.SUEntitiesGetNumFaces(entities, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += txt.ToInt32();
			}
			if (SKUPAPI.API_Load.SUEntitiesGetNumCurves(entities, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += txt.ToInt32();
			}
			// The flag true requests standalone edges, the same flag LoadEdges uses, so the
			// counted edges match those loaded.
			if (SKUPAPI.API_Load.SUEntitiesGetNumEdges(entities, true, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += txt.ToInt32();
			}
			if (SKUPAPI.API_Load.SUEntitiesGetNumImages(entities, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += txt.ToInt32();
			}
			if (SKUPAPI.API_Load.SUEntitiesGetNumGroups(entities, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += txt.ToInt32();
				// The array is sized from the group count. The fetch call then rewrites txt with
				// the number actually returned, and that number bounds the loop.
				IntPtr[] groups = new IntPtr[txt.ToInt32()];
				if (SKUPAPI.API_Load.SUEntitiesGetGroups(entities, txt, groups, ref txt) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					for (int i = 0; i < txt.ToInt32(); i++)
					{
						IntPtr group = groups[i];
						IntPtr groupentities = IntPtr.Zero;
						if (SKUPAPI.API_Load.SUGroupGetEntities(group, ref groupentities) == SKUPAPI.SUResult.SU_ERROR_NONE)
						{
							count += CalcEntitiesCount(groupentities);
						}
					}
				}
			}
			return count;
		}
		/// <summary>
		/// For example, a model with 2 layers, 3 materials and no definitions, whose top level has
		/// 10 faces and 1 group holding 4 edges, gives 2 + 3 + (10 + 1 + 4) = 20.
		/// </summary>
		private int CalcProgressMeter(IntPtr model)
		{
			int count = 0;
			IntPtr num = IntPtr.Zero;
			IntPtr entities = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUModelGetNumLayers(model, ref num) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += num.ToInt32();
			}
			if (SKUPAPI.API_Load.SUModelGetNumMaterials(model, ref num) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += num.ToInt32();
			}
			// Definitions are expanded only when there is at least one, which avoids a zero-length
			// fetch.
			if (SKUPAPI.API_Load.SUModelGetNumComponentDefinitions(model, ref num) == SKUPAPI.SUResult.SU_ERROR_NONE && num.ToInt32() > 0)
			{
				count += num.ToInt32();
				IntPtr[] comp_defs = new IntPtr[num.ToInt32()];
				if (SKUPAPI.API_Load.SUModelGetComponentDefinitions(model, num, comp_defs, ref num) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					foreach (IntPtr comp_def in comp_defs)
					{
						if (SKUPAPI.API_Load.SUComponentDefinitionGetEntities(comp_def, ref entities) == SKUPAPI.SUResult.SU_ERROR_NONE)
						{
							count += CalcEntitiesCount(entities);
						}

					}
				}
			}

			if (SKUPAPI.API_Load.SUModelGetEntities(model, ref entities) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				count += CalcEntitiesCount(entities);
			}
			return count;
		}
		/// <summary>
		/// This falls back to a new default vdView when the model has no readable camera. It
		/// returns null only when SUCameraToView does.
		/// </summary>
		private vdView GetView(vdDocument doc, IntPtr model)
		{
			vdView view = new vdView();
			IntPtr camera = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUModelGetCamera(model, ref camera) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				view = SUCameraToView(camera);
			}
			return view;
		}
		/// <summary>
		/// This builds the view from the camera's eye, target and up vectors. It returns null when
		/// the perspective FOV or orthographic height cannot be read; other query failures leave a
		/// default view with only the render mode set.
		/// </summary>
		private vdView SUCameraToView(IntPtr camera)
		{
			vdView view = new vdView();
			SKUPAPI.SUPoint3D eye = new SKUPAPI.SUPoint3D();
			SKUPAPI.SUPoint3D target = new SKUPAPI.SUPoint3D();
			SKUPAPI.SUVector up = new SKUPAPI.SUVector();
			if (SKUPAPI.API_Load.SUCameraGetOrientation(camera, ref eye, ref target, ref up) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				bool bIsPerspective = false;
				if (SKUPAPI.API_Load.SUCameraGetPerspective(camera, ref bIsPerspective) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					gPoint eye_pt = new gPoint(eye.x, eye.y, eye.z);
					gPoint target_pt = new gPoint(target.x, target.y, target.z);
					Vector up_vec = new Vector(up.x, up.y, up.z);
					up_vec.Normalize();
					// Z points from the target back toward the eye. X = up × Z is normalized, and
					// up is then rebuilt as Z × X, so the three axes are mutually perpendicular
					// even when the camera's up vector was tilted.
					Vector Z = new Vector(eye_pt, target_pt) * -1.0;
					Vector X = Vector.CrossProduct(up_vec, Z);
					X.Normalize();
					up_vec = Vector.CrossProduct(Z, X);
					up_vec.Normalize();
					Matrix WorldToView = new Matrix();
					WorldToView.SetFrom(eye_pt, X, up_vec);
					view.ViewWorldToViewMatrix = WorldToView;
					if (bIsPerspective)
					{
						double dbl_fov = 0.0;
						// A failed FOV query makes the whole view null, and Open then reports 6.
						if (SKUPAPI.API_Load.SUCameraGetPerspectiveFrustumFOV(camera, ref dbl_fov) != SKUPAPI.SUResult.SU_ERROR_NONE)
							return null;
						view.ViewLensAngle = dbl_fov;
						view.ViewPerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
					}
					else
					{
						double height = 0.0;
						if (SKUPAPI.API_Load.SUCameraGetOrthographicFrustumHeight(camera, ref height) != SKUPAPI.SUResult.SU_ERROR_NONE)
							return null;
						// The orthographic height is multiplied by the unit factor, so for a feet
						// model the view size follows the same scale as the geometry.
						view.ViewSize = height * SKUPAPI.SUPoint3D.scale;
						view.ViewPerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectOFF;
					}
				}
			}
			// This render mode is set on every returned view, including the fallback with no
			// camera data.
			view.ViewRenderMode = vdRender.Mode.Render;
			return view;
		}
		/// <summary>
		/// This copies the view's matrix, center, perspective mode, lens angle or size, and render
		/// mode onto the document. It returns false only for a null view.
		/// </summary>
		private bool SetView(vdDocument doc, vdView view)
		{
			if(view == null)
				return false;
			doc.World2ViewMatrix = view.ViewWorldToViewMatrix;
			doc.ViewCenter = view.ViewCenter;
			if (view.ViewPerspectiveMod == vdRender.VdConstPerspectiveMod.PerspectON)
			{
				doc.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectON;
				doc.LensAngle = view.ViewLensAngle;
			}
			else
			{
				doc.PerspectiveMod = vdRender.VdConstPerspectiveMod.PerspectOFF;
				doc.ViewSize = view.ViewSize;
			}
			doc.RenderMode = view.ViewRenderMode;
			return true;
		}
		/// <summary>
		/// Each scene becomes a layout holding one maximized viewport set from that scene's camera.
		/// Results of the scene, camera and name queries are not checked here.
		/// </summary>
		private bool LoadScenes(vdDocument doc, IntPtr model)
		{
			IntPtr num = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUModelGetNumScenes(model, ref num) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			IntPtr[] Scenes = new IntPtr[num.ToInt32()];
			SKUPAPI.API_Load.SUModelGetScenes(model, num, Scenes, ref num);
			int i = 1;
			foreach (IntPtr item in Scenes)
			{
				IntPtr camera = IntPtr.Zero;
				SKUPAPI.API_Load.SUSceneGetCamera(item, ref camera);
				IntPtr file_path_ptr = IntPtr.Zero;
				SKUPAPI.API_Load.SUSceneGetName(item, ref file_path_ptr);
				string scene_name = SKUPAPI.API_Load.GetSUString(file_path_ptr);
				// The counter rises for every scene, named or not, so an unnamed third scene
				// becomes "Scene 3".
				if (scene_name == "")
					scene_name = "Scene " + i.ToString();
				vdView view = SUCameraToView(camera);
				vdLayout layOut = new vdLayout(doc, scene_name);
				vdViewport viewport = new vdViewport(doc);
				layOut.Entities.AddItem(viewport);
				// The viewport height is the model's view size in pixels, and its width follows
				// the render's aspect ratio. For example, ViewSize 100 and PixelSize 0.5 give
				// height 200; aspect 1.5 gives width 300; the center is then (150, 100), which
				// puts the lower-left corner at the origin.
				viewport.Height = doc.Model.ViewSize / doc.Model.PixelSize;
				viewport.Width = doc.ActiveRender.AspectRatio * viewport.Height;
				viewport.Center = new gPoint(viewport.Width / 2, viewport.Height / 2);
				viewport.SetFromView(view);
				viewport.ViewMaximized = true;
				layOut.ActiveViewPort = viewport;
				doc.LayOuts.AddItem(layOut);
				i++;
			}
			return true;
		}
		/// <summary>
		/// Instances, groups, faces, images, curves and standalone edges are loaded in that order
		/// into ActiveEntities. The method returns false only for a zero pointer, and failures
		/// inside the loaders do not change its result.
		/// </summary>
		private bool LoadEntities(vdDocument doc, IntPtr entities)
		{
			if (entities == IntPtr.Zero)
				return false;
			LoadComponentInstances(doc, entities);
			LoadGroups(doc, entities);
			IntPtr num_faces = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumFaces(entities, ref num_faces) == SKUPAPI.SUResult.SU_ERROR_NONE)
				if (num_faces.ToInt32() > 0)
					LoadFaces(doc, entities, num_faces);

			IntPtr num_images = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumImages(entities, ref num_images) == SKUPAPI.SUResult.SU_ERROR_NONE)
				if (num_images.ToInt32() > 0)
					LoadImages(doc, entities, num_images);

			IntPtr num_curves = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumCurves(entities, ref num_curves) == SKUPAPI.SUResult.SU_ERROR_NONE)
				if (num_curves.ToInt32() > 0)
					LoadCurves(doc, entities, num_curves);

			IntPtr num_edges = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumEdges(entities, true, ref num_edges) == SKUPAPI.SUResult.SU_ERROR_NONE)
				if (num_edges.ToInt32() > 0)
					LoadEdges(doc, entities, num_edges);
			
			return true;
		}
		/// <summary>
		/// Each named layer is added with its material color. A layer named "0" maps to the
		/// document's standard layer instead of a new one.
		/// </summary>
		private bool LoadLayers(vdDocument doc, IntPtr model)
		{
			IntPtr num_layers = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUModelGetNumLayers(model, ref num_layers) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			if (num_layers.ToInt32() > 0)
			{
				IntPtr[] layers = new IntPtr[num_layers.ToInt32()];
				if (SKUPAPI.API_Load.SUModelGetLayers(model, num_layers, layers, ref num_layers) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
				foreach (IntPtr layer in layers)
				{
					string layerName = GetLayerName(layer);
					// Layers whose name could not be read come back as "" and are skipped.
					if (layerName == "")
						continue;
					vdColor layerColor = GetLayerColor(layer);
					vdLayer lay = doc.Layers.Standard;
					// GetLayerName already turned "Layer0" into "0", so the compare is with "0".
					if (String.Compare(layerName, "0", true) != 0)
					{
						lay = new vdLayer(doc, layerName, layerColor);
					}
					// The standard layer is also passed to AddItem when the model has a layer "0".
					doc.Layers.AddItem(lay);
					// Hidden layers become frozen, and visible ones are explicitly unfrozen.
					lay.Frozen = !isLayerVisible(layer);
					doc.MeterProgress.Progress();
				}
			}
			return true;
		}
		/// <summary>
		/// The name is read through a native string that is created here and always released. A
		/// read failure gives "". "Layer0" in any letter case becomes "0", so it matches the
		/// document's standard layer.
		/// </summary>
		private String GetLayerName(IntPtr layer)
		{
			string layerName = "";
			IntPtr layerNameSU = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUStringCreate(ref layerNameSU) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				if (SKUPAPI.API_Load.SULayerGetName(layer, ref layerNameSU) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					layerName = SKUPAPI.API_Load.GetSUString(layerNameSU);
				}
				SKUPAPI.API_Load.SUStringRelease(ref layerNameSU);
			}
			if (String.Compare(layerName, "Layer0", true) == 0)
				layerName = "0";
			return layerName;
		}
		/// <summary>
		/// This uses the layer material's RGB and copies its alpha byte into AlphaBlending. It
		/// falls back to a default vdColor when the material or color query fails.
		/// </summary>
		private vdColor GetLayerColor(IntPtr layer)
		{
			vdColor layerColor = new vdColor();
			IntPtr material = IntPtr.Zero;
			if (SKUPAPI.API_Load.SULayerGetMaterial(layer, ref material) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				SKUPAPI.SUColor color = new SKUPAPI.SUColor();
				if (SKUPAPI.API_Load.SUMaterialGetColor(material, ref color) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					layerColor.SystemColor = System.Drawing.Color.FromArgb(color.red, color.green, color.blue);
					layerColor.AlphaBlending = color.alpha;
				}
			}
			return layerColor;
		}
		/// <summary>
		/// This returns null only when the element's layer cannot be fetched. A layer whose name
		/// cannot be read gives "", which the callers do not treat specially.
		/// </summary>
		private String GetDrawingEntityLayer(IntPtr drawing_entity)
		{
			IntPtr layer = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUDrawingElementGetLayer(drawing_entity, ref layer) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				return null;
			}
			return GetLayerName(layer);
		}
		/// <summary>
		/// The native result is ignored, and the value starts at true, so a failed query counts as
		/// visible.
		/// </summary>
		private bool isLayerVisible(IntPtr layer)
		{
			bool bIsVisible = true;
			SKUPAPI.API_Load.SULayerGetVisibility(layer, ref bIsVisible);
			return bIsVisible;
		}
		/// <summary>
		/// Every material is converted once here so that materialDict and doc.Images are filled
		/// before any entity asks for a color.
		/// </summary>
		private bool LoadMaterials(vdDocument doc, IntPtr model)
		{
			IntPtr num_materials = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUModelGetNumMaterials(model, ref num_materials) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;

			IntPtr[] materials = new IntPtr[num_materials.ToInt32()];
			if (SKUPAPI.API_Load.SUModelGetMaterials(model, num_materials, materials, ref num_materials) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			for (int i = 0; i < materials.Length; i++)
			{
				MaterialToVdColor(doc, materials[i]);
				doc.MeterProgress.Progress();
			}
			return true;
		}
		/// <summary>
		/// This copies a texture's pixels into a bitmap and returns them as PNG bytes. It returns
		/// null when the dimensions or data size cannot be read, or when the pixel depth is not 24
		/// or 32 bits.
		/// </summary>
		private ByteArray TextureToMemStream(IntPtr texture)
		{
			SKUPAPI.SUResult result = new SKUPAPI.SUResult();
			ByteArray baImage = null;
			IntPtr image_width = IntPtr.Zero;
			IntPtr image_height = IntPtr.Zero;
			double s_scale = 0.0;
			double t_scale = 0.0;
			result = SKUPAPI.API_Load.SUTextureGetDimensions(texture, ref image_width, ref image_height, ref t_scale, ref s_scale);
			if (result != SKUPAPI.SUResult.SU_ERROR_NONE) return null;

			IntPtr image_data = IntPtr.Zero;
			IntPtr bits_per_pixel = IntPtr.Zero;
			result = SKUPAPI.API_Load.SUTextureGetImageDataSize(texture, ref image_data, ref bits_per_pixel);
			if (result != SKUPAPI.SUResult.SU_ERROR_NONE) return null;

			// Only 24 and 32 bits per pixel map onto the two bitmap formats used below.
			if (bits_per_pixel.ToInt32() != 24 && bits_per_pixel.ToInt32() != 32)
				return null;

			System.Drawing.Imaging.PixelFormat format = (bits_per_pixel.ToInt32() == 32) ? System.Drawing.Imaging.PixelFormat.Format32bppArgb : System.Drawing.Imaging.PixelFormat.Format24bppRgb;
			System.Drawing.Bitmap image = new System.Drawing.Bitmap(image_width.ToInt32(), image_height.ToInt32(), format);
			System.Drawing.Imaging.BitmapData data = image.LockBits(new System.Drawing.Rectangle(0, 0, image.Width, image.Height),
				System.Drawing.Imaging.ImageLockMode.ReadWrite, format);
			// The native copy is given the locked bitmap's full buffer size, stride × height.
			// Stride includes any row padding.
			int size = data.Stride * data.Height;
			MemoryStream ms = null;
			try
			{
				result = SKUPAPI.API_Load.SUTextureGetImageData(texture, new IntPtr(size), data.Scan0);
			}
			catch
			{

			}
			image.UnlockBits(data);
			
			if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				ms = new MemoryStream();
				image.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
			}
			image.Dispose();
			if (ms != null)
			{
				baImage = new ByteArray(ms.GetBuffer());
				ms.Dispose();
			}
			return baImage;
		}
		/// <summary>
		/// This returns the texture's s and t scales as x and y with z 1.0. It returns null when
		/// the element has no readable material or texture.
		/// </summary>
		private Vector GetDrawingElementTextureScales(IntPtr drawingElement)
		{
			IntPtr material = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUDrawingElementGetMaterial(drawingElement, ref material) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return null;
			IntPtr image_width = IntPtr.Zero;
			IntPtr image_height = IntPtr.Zero;
			IntPtr texture = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUMaterialGetTexture(material, ref texture) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return null;
			double s_scale = 1.0;
			double t_scale = 1.0;
			if (SKUPAPI.API_Load.SUTextureGetDimensions(texture, ref image_width, ref image_height, ref s_scale, ref t_scale) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return null;
			return new Vector(s_scale, t_scale, 1.0);
		}
		/// <summary>
		/// This returns the cached color for a known pointer. Otherwise it builds one from the
		/// material's color and opacity and, for textured types, attaches an image definition named
		/// after the material. Any failed query returns the color filled so far, starting from
		/// opaque light gray (0xe2, 0xe2, 0xe2).
		/// </summary>
		private vdColor MaterialToVdColor(vdDocument doc, IntPtr material)
		{
			if (materialDict.ContainsKey(material))
				return materialDict[material];
			vdColor mColor = new vdColor(System.Drawing.Color.FromArgb(255, 0xe2, 0xe2, 0xe2));
			// The color is cached before its fields are filled, so an early return still leaves an
			// entry that later calls reuse.
			materialDict.Add(material, mColor);
			IntPtr name = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUStringCreate(ref name) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				return mColor;
			}
			if (SKUPAPI.API_Load.SUMaterialGetName(material, ref name) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				SKUPAPI.API_Load.SUStringRelease(ref name);
				return mColor;
			}
			string material_name = SKUPAPI.API_Load.GetSUString(name);
			SKUPAPI.API_Load.SUStringRelease(ref name);
			SKUPAPI.SUMaterialType type = SKUPAPI.SUMaterialType.SUMaterialType_Colored;
			if (SKUPAPI.API_Load.SUMaterialGetType(material, ref type) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				return mColor;
			}

			SKUPAPI.SUColor color = new SKUPAPI.SUColor();
			if (SKUPAPI.API_Load.SUMaterialGetColor(material, ref color) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				mColor.SystemColor = System.Drawing.Color.FromArgb(color.red, color.green, color.blue);
				double alpha = 0.0;
				SKUPAPI.API_Load.SUMaterialGetOpacity(material, ref alpha);
				// Opacity 0.0–1.0 maps to 0–255. For example, 0.5 gives 127.5, which
				// Convert.ToByte rounds to the even value 128. If the opacity query fails, alpha
				// stays 0.0 and the color becomes fully transparent.
				mColor.AlphaBlending = Convert.ToByte(255.0 * alpha);
			}
			if (type != SKUPAPI.SUMaterialType.SUMaterialType_Colored)
			{
				// An image definition already in the document with the material's name is reused,
				// so each texture is encoded and added only once.
				vdImageDef img = doc.Images.FindName(material_name);
				if (img == null)
				{
					IntPtr texture = IntPtr.Zero;
					if (SKUPAPI.API_Load.SUMaterialGetTexture(material, ref texture) != SKUPAPI.SUResult.SU_ERROR_NONE)
					{
						return mColor;
					}
					ByteArray baTexture = TextureToMemStream(texture);
					if (baTexture == null)
					{
						return mColor;
					}
					img = new vdImageDef(doc, material_name);
					img.InternalSetBytes(baTexture);
					doc.Images.Add(img);
				}
				mColor.MaterialImage = img;
			}
			return mColor;
		}
		/// <summary>
		/// This is true whenever GroupActiveColor is set. The field starts as a ByBlock color and
		/// is swapped per group by LoadGroups.
		/// </summary>
		bool IsInGroup()
		{
			return GroupActiveColor!=null;
		}
		private vdColor GroupActiveColor = new vdColor(vdColor.ColorType.ByBlock);
		/// <summary>
		/// Each group becomes a block with a unique "skp_group_" name filled by a recursive
		/// LoadEntities. An insert of that block, with the group's color, layer, visibility and
		/// transform, is then added to the container that was active before.
		/// </summary>
		private bool LoadGroups(vdDocument doc, IntPtr entities)
		{
			IntPtr num_groups = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumGroups(entities, ref num_groups) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return false;
			if (num_groups.ToInt32() > 0)
			{
				IntPtr[] Groups = new IntPtr[num_groups.ToInt32()];
				if (SKUPAPI.API_Load.SUEntitiesGetGroups(entities, num_groups, Groups, ref num_groups) != SKUPAPI.SUResult.SU_ERROR_NONE)
					return false;
				for (int i = 0; i < num_groups.ToInt32(); i++)
				{
					doc.MeterProgress.Progress();
					IntPtr group = Groups[i];
					IntPtr groupentities = IntPtr.Zero;
					if (SKUPAPI.API_Load.SUGroupGetEntities(group, ref groupentities) == SKUPAPI.SUResult.SU_ERROR_NONE)
					{
						IntPtr drawing_entity = SKUPAPI.API_Load.SUGroupToDrawingElement(group);
						vdColor oldGroupActiveColor = null;
						// A clone of the outer color is saved so that it can be restored after the
						// nested load, which may itself replace GroupActiveColor.
						if (GroupActiveColor != null)
							oldGroupActiveColor = GroupActiveColor.Clone() as vdColor;
						GroupActiveColor = GetDrawingElementColor(doc, drawing_entity);
						bool bIsHidden = false;
						SKUPAPI.API_Load.SUDrawingElementGetHidden(group, ref bIsHidden);
						double[] transform_data = new double[16];
						if (SKUPAPI.API_Load.SUGroupGetTransform(group, transform_data) == SKUPAPI.SUResult.SU_ERROR_NONE)
						{
							Matrix tr = new Matrix();
							tr = OpenGLImports.OpenGL2VdrawMatrix(transform_data);
							// The translation part is rebuilt through the SUPoint3D constructor,
							// the same constructor used for mesh vertices, before being written
							// back.
							SKUPAPI.SUPoint3D offset = new SKUPAPI.SUPoint3D(tr.Offset.x, tr.Offset.y, tr.Offset.z);
							tr.Offset = new gPoint(offset.x, offset.y, offset.z);
							String layer_name = GetDrawingEntityLayer(drawing_entity);

							//Create Block from group entities
							vdBlock blck = doc.Blocks.Add(doc.Blocks.getUniqueTableName("skp_group_"));
							// While the block is on the stack, every figure the recursive load
							// creates goes into it.
							SetActiveBlock(blck);
							LoadEntities(doc, groupentities);							
							// The pop must come before the insert is added, so that ActiveEntities
							// returns the parent container and not the group's own block.
							SetActiveBlock(null);
							vdInsert oInsert = new vdInsert(doc);
							oInsert.setDocumentDefaults();
							oInsert.Block = blck;
							if (bIsHidden)
								oInsert.visibility = vdFigure.VisibilityEnum.Invisible;
							if (layer_name != null)
								oInsert.Layer = doc.Layers.FindName(layer_name);
							oInsert.PenColor = GroupActiveColor;
							Vector tex_scales = GetDrawingElementTextureScales(drawing_entity);
							// The material matrix is scaled only when the color carries one and
							// the group's material has a texture.
							if (oInsert.PenColor.MaterialMatrix != null && tex_scales != null)
								oInsert.PenColor.MaterialMatrix.ScaleMatrix(tex_scales.x, tex_scales.y, 1.0);

							oInsert.Transformby(tr);
							if (bIsHidden)
								oInsert.visibility = vdFigure.VisibilityEnum.Invisible;
							ActiveEntities(doc).AddItem(oInsert);
							GroupActiveColor = oldGroupActiveColor;
						}
					}
				}
			}
			return true;
		}
		/// <summary>
		/// Each definition becomes a block named after it. A definition that fails to load is
		/// skipped without failing the stage; false comes only from the count or fetch calls.
		/// </summary>
		private bool LoadComponentDefinitions(vdDocument doc, IntPtr model)
		{
			IntPtr num_comp = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUModelGetNumComponentDefinitions(model, ref num_comp) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			if (num_comp.ToInt32() > 0)
			{
				IntPtr[] comp_defs = new IntPtr[num_comp.ToInt32()];
				if (SKUPAPI.API_Load.SUModelGetComponentDefinitions(model, num_comp, comp_defs, ref num_comp) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
				foreach (IntPtr comp_def in comp_defs)
				{	
					LoadComponentDefinition(doc, comp_def);			
				}
			}
			return true;
		}
		/// <summary>
		/// This returns false, without creating a block, for an empty name or unreadable entities.
		/// Otherwise it returns what LoadEntities reports for the block's contents.
		/// </summary>
		private bool LoadComponentDefinition(vdDocument doc, IntPtr comp_def)
		{
			string comp_def_name = GetComponentDefinitionName(comp_def);
			if (comp_def_name == "")
				return false;
			IntPtr comp_entities = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUComponentDefinitionGetEntities(comp_def, ref comp_entities) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;

			//Create Block from component definition
			vdBlock blck = doc.Blocks.Add(comp_def_name);
			SetActiveBlock(blck);
			bool bRes = LoadEntities(doc, comp_entities);
			SetActiveBlock(null);
			return bRes;
		}
		/// <summary>
		/// The name is read as UTF-16: first its length, then a buffer of that many chars. The
		/// native string is released on every path after it was created, and "" is returned on any
		/// failure.
		/// </summary>
		private string GetComponentDefinitionName(IntPtr comp_def)
		{
			string comp_def_name = "";
			IntPtr name = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUStringCreate(ref name) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				return comp_def_name;
			}
			if (SKUPAPI.API_Load.SUComponentDefinitionGetName(comp_def, ref name) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				IntPtr length = IntPtr.Zero;
				if (SKUPAPI.API_Load.SUStringGetUTF16Length(name, ref length) == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					char[] comp_def_name_buffer = new char[length.ToInt32()];
					if (SKUPAPI.API_Load.SUStringGetUTF16(name, length, comp_def_name_buffer, ref length) == SKUPAPI.SUResult.SU_ERROR_NONE)
					{
						comp_def_name = new string(comp_def_name_buffer);
					}
				}
			}
			SKUPAPI.API_Load.SUStringRelease(ref name);
			return comp_def_name;
		}
		/// <summary>
		/// This loads each instance of the collection and advances the meter once per instance,
		/// whether or not that instance loaded.
		/// </summary>
		private bool LoadComponentInstances(vdDocument doc, IntPtr entities)
		{
			IntPtr num_instances = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEntitiesGetNumInstances(entities, ref num_instances) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			if (num_instances.ToInt32() > 0)
			{
				IntPtr[] instances = new IntPtr[num_instances.ToInt32()];
				if (SKUPAPI.API_Load.SUEntitiesGetInstances(entities, num_instances, instances, ref num_instances) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
				for (int i = 0; i < num_instances.ToInt32(); i++)
				{
					LoadComponentInstance(doc, instances[i]);
					doc.MeterProgress.Progress();
				}
			}
			return true;
		}
		/// <summary>
		/// This adds one insert of the block named after the instance's definition, with the
		/// instance's transform, material color, texture scale, hidden state and layer. It returns
		/// false when the definition, transform, drawing element or hidden state cannot be read.
		/// </summary>
		private bool LoadComponentInstance(vdDocument doc, IntPtr instance)
		{
			SKUPAPI.SUResult result = new SKUPAPI.SUResult();
			IntPtr component_definition = IntPtr.Zero;
			result = SKUPAPI.API_Load.SUComponentInstanceGetDefinition(instance, ref component_definition);
			if (result != SKUPAPI.SUResult.SU_ERROR_NONE) return false;

			string block_name = GetComponentDefinitionName(component_definition);
			// Blocks are matched purely by definition name, so a block only exists here if
			// LoadComponentDefinitions already created it.
			vdBlock block = doc.Blocks.FindName(block_name);

			double[] transform_data = new double[16];
			result = SKUPAPI.API_Load.SUComponentInstanceGetTransform(instance, transform_data);
			if (result != SKUPAPI.SUResult.SU_ERROR_NONE) return false;

			IntPtr drawing_element = SKUPAPI.API_Load.SUComponentInstanceToDrawingElement(instance);
			if (drawing_element == IntPtr.Zero) return false;

			bool hidden = false;
			result = SKUPAPI.API_Load.SUDrawingElementGetHidden(drawing_element, ref hidden);
			if (result != SKUPAPI.SUResult.SU_ERROR_NONE) return false;

			IntPtr layer = IntPtr.Zero;
			SKUPAPI.API_Load.SUDrawingElementGetLayer(drawing_element, ref layer);
			vdLayer vdlayer = null;
			vdColor clr;
			if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				string layer_name = GetLayerName(layer);
				vdlayer = doc.Layers.FindName(layer_name);
			}
			clr = GetDrawingElementColor(doc, drawing_element);			

			// When no block by that name exists, no insert is created and the method still returns
			// true.
			if (block != null)
			{
				vdInsert oInsert = new vdInsert(doc);
				oInsert.Block = block;
				Matrix tr = new Matrix();
				tr = OpenGLImports.OpenGL2VdrawMatrix(transform_data);
				SKUPAPI.SUPoint3D offset = new SKUPAPI.SUPoint3D(tr.Offset.x, tr.Offset.y, tr.Offset.z);
				tr.Offset = new gPoint(offset.x, offset.y, offset.z);

				oInsert.PenColor = clr;
				Vector tex_scales = GetDrawingElementTextureScales(drawing_element);
				if (oInsert.PenColor.MaterialMatrix != null && tex_scales!=null)
					oInsert.PenColor.MaterialMatrix.ScaleMatrix(tex_scales.x, tex_scales.y, 1.0);
				oInsert.Transformby(tr);
				if (hidden)
					oInsert.visibility = vdFigure.VisibilityEnum.Invisible;
				if (vdlayer != null)
					oInsert.Layer = vdlayer;
				oInsert.Update();
				ActiveEntities(doc).AddItem(oInsert);
			}
			return true;
		}
		/// <summary>
		/// An element without a readable material gets a ByBlock color inside a block or group, so
		/// it takes the insert's color; otherwise it gets opaque light gray.
		/// </summary>
		private vdColor GetDrawingElementColor(vdDocument doc, IntPtr drawingElement)
		{
			IntPtr material = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUDrawingElementGetMaterial(drawingElement, ref material) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				if (IsInBlock() || IsInGroup())
					return new vdColor(vdColor.ColorType.ByBlock);
				return new vdColor(System.Drawing.Color.FromArgb(255, 0xe2, 0xe2, 0xe2));
			}
			return MaterialToVdColor(doc, material);
		}
		/// <summary>
		/// This is the 2×2 determinant a·d − b·c of [[a, b], [c, d]]. For example, det2(1, 2, 3, 4)
		/// = 4 − 6 = −2.
		/// </summary>
		private double det2(double a, double b, double c, double d)
		{
			return a * d - b * c;
		}
		/// <summary>
		/// The front material is used when present (iFace 1), otherwise the back (iFace 2). For a
		/// textured material, this builds a MaterialMatrix from the face's UV mapping, recovering
		/// either an affine or a projective map from sample points.
		/// </summary>
		private vdColor GetFaceColor(vdDocument doc, IntPtr face, vdFigure vdFace)
		{
			int iFace = 0;
			IntPtr pmaterial = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUFaceGetFrontMaterial(face, ref pmaterial) == SKUPAPI.SUResult.SU_ERROR_NONE && pmaterial != IntPtr.Zero)
				iFace = 1;

			if (iFace == 0)
			{
				// A failed back-material query takes the same ByBlock-or-gray fallback as
				// GetDrawingElementColor.
				if (SKUPAPI.API_Load.SUFaceGetBackMaterial(face, ref pmaterial) != SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					if (IsInBlock() || IsInGroup())
						return new vdColor(vdColor.ColorType.ByBlock);
					return new vdColor(System.Drawing.Color.FromArgb(255, 0xe2, 0xe2, 0xe2));
				}
				else if (pmaterial != IntPtr.Zero)
					iFace = 2;
			}
			vdColor mColor = MaterialToVdColor(doc, pmaterial);
			if (mColor.MaterialImage != null)
			{
				double eps = Globals.Default3DMatrixEquality;
				Vector normal = SKUPAPI.API_Load.getFaceNormal(face);

				IntPtr uv_helper_ptr = IntPtr.Zero;
				// The helper is requested for both front and back with no texture writer. Its UVs
				// are then read per side through iFace.
				SKUPAPI.API_Load.SUFaceGetUVHelper(face, true, true, IntPtr.Zero, ref uv_helper_ptr);

				Matrix mMat = new Matrix();
				// mMat maps the plane z = 0 onto the face's plane for this normal. The unit-square
				// corners and (0, 0, 1) are taken through it before their UVs are sampled.
				mMat.ApplyECS2WCS(normal);
				gPoint pt000 = new gPoint(0.0, 0.0, 0.0);
				gPoint pt100 = new gPoint(1.0, 0.0, 0.0);
				gPoint pt110 = new gPoint(1.0, 1.0, 0.0);
				gPoint pt010 = new gPoint(0.0, 1.0, 0.0);
				gPoint pt001 = new gPoint(0.0, 0.0, 1.0);
				gPoint SetForFrontFace000 = mMat.Transform(pt000);
				gPoint SetForFrontFace100 = mMat.Transform(pt100);
				gPoint SetForFrontFace110 = mMat.Transform(pt110);
				gPoint SetForFrontFace010 = mMat.Transform(pt010);
				gPoint SetForFrontFace001 = mMat.Transform(pt001);
				SetForFrontFace000 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, SetForFrontFace000);
				SetForFrontFace100 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, SetForFrontFace100);
				SetForFrontFace110 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, SetForFrontFace110);
				SetForFrontFace010 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, SetForFrontFace010);
				SetForFrontFace001 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, SetForFrontFace001);

				// Sampling is treated as certain when the UV of the transformed origin does not
				// have z ≈ 1 and the (0, 0, 1) sample differs from the origin sample. In that case
				// the untransformed points are sampled instead, and mMat is folded back in at the
				// end.
				bool bIsCertain = !Globals.AreEqual(SetForFrontFace000.z, 1.0, eps);
				bIsCertain = bIsCertain && !SetForFrontFace001.AreEqual(SetForFrontFace000, eps);

				if (bIsCertain)
				{
					SetForFrontFace000 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, pt000);
					SetForFrontFace100 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, pt100);
					SetForFrontFace110 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, pt110);
					SetForFrontFace010 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, pt010);
					SetForFrontFace001 = SKUPAPI.API_Load.SUUVHelperGetFrontBackUV(iFace, uv_helper_ptr, pt001);
				}

				// Each UV is divided by its z when z is not near zero. This turns homogeneous UV
				// coordinates into plain ones before the corners are compared.
				if (!Globals.AreEqual(SetForFrontFace000.z, 0.0, eps))
					SetForFrontFace000 /= SetForFrontFace000.z;
				if (!Globals.AreEqual(SetForFrontFace100.z, 0.0, eps))
					SetForFrontFace100 /= SetForFrontFace100.z;
				if (!Globals.AreEqual(SetForFrontFace110.z, 0.0, eps))
					SetForFrontFace110 /= SetForFrontFace110.z;
				if (!Globals.AreEqual(SetForFrontFace010.z, 0.0, eps))
					SetForFrontFace010 /= SetForFrontFace010.z;
				if (!Globals.AreEqual(SetForFrontFace001.z, 0.0, eps))
					SetForFrontFace001 /= SetForFrontFace001.z;

				// wi and hi are zero exactly when the four corner UVs form a parallelogram. That
				// means the mapping is affine and needs no perspective terms.
				double wi = SetForFrontFace000.x - SetForFrontFace100.x + SetForFrontFace110.x - SetForFrontFace010.x;
				double hi = SetForFrontFace000.y - SetForFrontFace100.y + SetForFrontFace110.y - SetForFrontFace010.y;
				Matrix mInvMat = new Matrix();
				// For an affine map, the columns are the corner differences. For example, UVs
				// (0,0), (2,0), (2,3), (0,3) give wi = hi = 0, A00 = 2, A01 = 0, A10 = 0, A11 = 3
				// and offsets A03 = A13 = 0.
				if (System.Math.Abs(wi) < eps && System.Math.Abs(hi) < eps)
				{
					mInvMat.A00 = SetForFrontFace100.x - SetForFrontFace000.x;
					mInvMat.A01 = SetForFrontFace110.x - SetForFrontFace100.x;
					mInvMat.A03 = SetForFrontFace000.x;
					mInvMat.A10 = SetForFrontFace100.y - SetForFrontFace000.y;
					mInvMat.A11 = SetForFrontFace110.y - SetForFrontFace100.y;
					mInvMat.A13 = SetForFrontFace000.y;
					mInvMat.A30 = 0.0;
					mInvMat.A31 = 0.0;
					mInvMat.A33 = 1.0;
					mInvMat.A02 = SetForFrontFace001.x - SetForFrontFace000.x;
					mInvMat.A12 = SetForFrontFace001.y - SetForFrontFace000.y;
					mInvMat.A22 = SetForFrontFace001.z - SetForFrontFace000.z;
					mInvMat.A20 = SetForFrontFace100.z - SetForFrontFace000.z;
					mInvMat.A21 = SetForFrontFace110.z - SetForFrontFace100.z;
					mInvMat.A23 = SetForFrontFace000.z;
				}
				else
				{
					// This is the unit-square-to-quadrilateral projective mapping. The perspective
					// terms A30 and A31 are solved with Cramer's rule from the corner differences,
					// and the linear terms then include them. When the determinant is near zero,
					// none of these entries are set.
					double dx1 = SetForFrontFace100.x - SetForFrontFace110.x;
					double dx2 = SetForFrontFace010.x - SetForFrontFace110.x;
					double dy1 = SetForFrontFace100.y - SetForFrontFace110.y;
					double dy2 = SetForFrontFace010.y - SetForFrontFace110.y;
					double del = det2(dx1, dx2, dy1, dy2);
					if (!Globals.AreEqual(del, 0.0, 1e-12))
					{
						mInvMat.A30 = det2(wi, dx2, hi, dy2) / del;
						mInvMat.A31 = det2(dx1, wi, dy1, hi) / del;
						mInvMat.A33 = 1.0;
						mInvMat.A00 = SetForFrontFace100.x - SetForFrontFace000.x + mInvMat.A30 * SetForFrontFace100.x;
						mInvMat.A01 = SetForFrontFace010.x - SetForFrontFace000.x + mInvMat.A31 * SetForFrontFace010.x;
						mInvMat.A03 = SetForFrontFace000.x;
						mInvMat.A10 = SetForFrontFace100.y - SetForFrontFace000.y + mInvMat.A30 * SetForFrontFace100.y;
						mInvMat.A11 = SetForFrontFace010.y - SetForFrontFace000.y + mInvMat.A31 * SetForFrontFace010.y;
						mInvMat.A13 = SetForFrontFace000.y;
						mInvMat.A02 = SetForFrontFace001.x - SetForFrontFace000.x;
						mInvMat.A12 = SetForFrontFace001.y - SetForFrontFace000.y;
						mInvMat.A22 = SetForFrontFace001.z - SetForFrontFace000.z;
						mInvMat.A20 = SetForFrontFace100.z - SetForFrontFace000.z + mInvMat.A30 * SetForFrontFace100.z;
						mInvMat.A21 = SetForFrontFace010.z - SetForFrontFace000.z + mInvMat.A31 * SetForFrontFace010.z;
						mInvMat.A23 = SetForFrontFace000.z;
					}
				}
				// Texture coordinates are divided by the unit factor so that they match the scaled
				// geometry. For example, a scale of 2 gives 0.5 on every axis.
				Matrix scaleMat = new Matrix();
				scaleMat.ScaleMatrix(1.0 / SKUPAPI.SUPoint3D.scale, 1.0 / SKUPAPI.SUPoint3D.scale, 1.0 / SKUPAPI.SUPoint3D.scale);

				if(!bIsCertain)
					mColor.MaterialMatrix = scaleMat * mInvMat;
				else
					mColor.MaterialMatrix = scaleMat * (mMat * mInvMat);
				// The UV helper is released only inside the textured branch, which is the only
				// place it is created.
				SKUPAPI.API_Load.SUUVHelperRelease(ref uv_helper_ptr);
			}
			return mColor;
		}
		/// <summary>
		/// Each curve becomes one polyline through its edges' endpoints, with a ByEntity color,
		/// added to the active container. Curves whose edges cannot be read produce nothing.
		/// </summary>
		private bool LoadCurves(vdDocument doc, IntPtr entities, IntPtr num_curves)
		{
			IntPtr[] curves = new IntPtr[num_curves.ToInt32()];
			if (SKUPAPI.API_Load.SUEntitiesGetCurves(entities, num_curves, curves, ref num_curves) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return false;
			foreach (IntPtr curve in curves)
			{
				doc.MeterProgress.Progress();
				IntPtr num_curve_edges = IntPtr.Zero;
				if (SKUPAPI.API_Load.SUCurveGetNumEdges(curve, ref num_curve_edges) == SKUPAPI.SUResult.SU_ERROR_NONE)
					if (num_curve_edges.ToInt32() > 0)
					{
						IntPtr[] curve_edges = new IntPtr[num_curve_edges.ToInt32()];
						if (SKUPAPI.API_Load.SUCurveGetEdges(curve, num_curve_edges, curve_edges, ref num_curve_edges) == SKUPAPI.SUResult.SU_ERROR_NONE)
						{
							Vertexes v = new Vertexes();
							foreach (IntPtr curve_edge in curve_edges)
							{
								vdLine l = GetEdge(curve_edge);
								if (l != null)
								{
									v.Add(l.StartPoint);
									v.Add(l.EndPoint);
								}
							}
							// Consecutive edges share endpoints, so before this call edges A–B and
							// B–C contribute A, B, B, C to the list.
							v.RemoveEqualPoints();
							vdPolyline polyline = new vdPolyline(doc, v);
							polyline.PenColor = new vdColor(vdColor.ColorType.ByEntity);
							ActiveEntities(doc).AddItem(polyline);
						}
					}
			}
			return true;
		}
		/// <summary>
		/// Each standalone edge becomes a line on its element's layer, or on layer "0" when the
		/// layer query fails. Edges whose layer is not in the document are skipped.
		/// </summary>
		private bool LoadEdges(vdDocument doc, IntPtr entities, IntPtr num_edges)
		{
			IntPtr[] edges = new IntPtr[num_edges.ToInt32()];
			if (SKUPAPI.API_Load.SUEntitiesGetEdges(entities, true, num_edges, edges, ref num_edges) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return false;
			foreach (IntPtr edge in edges)
			{
				doc.MeterProgress.Progress();
				IntPtr edgeDEE = SKUPAPI.API_Load.SUEdgeToDrawingElement(edge);
				string layer_name = GetDrawingEntityLayer(edgeDEE);
				if (layer_name == null)
					layer_name = "0";
				vdLayer layer = doc.Layers.FindName(layer_name);
				if (layer == null)
					continue;

				vdLine oLine = GetEdge(edge);
				if (oLine != null)
				{
					if (!IsEdgeVisible(edge))
					{
						oLine.visibility = vdFigure.VisibilityEnum.Invisible;
					}
					// The line is built outside the document, so it is attached to the document
					// before its defaults, layer and color are set.
					oLine.SetUnRegisterDocument(doc);
					oLine.setDocumentDefaults();
					oLine.Layer = layer;
					oLine.PenColor = new vdColor(vdColor.ColorType.ByEntity);
					ActiveEntities(doc).AddItem(oLine);
				}
			}
			return true;
		}
		/// <summary>
		/// This returns a line between the two vertex positions, or null if either vertex or its
		/// position cannot be read. The positions are copied as read, without going through the
		/// SUPoint3D constructor.
		/// </summary>
		private vdLine GetEdge(IntPtr edge)
		{
			IntPtr start_vertex = IntPtr.Zero;
			IntPtr end_vertex = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUEdgeGetStartVertex(edge, ref start_vertex) != SKUPAPI.SUResult.SU_ERROR_NONE) return null;
			if (SKUPAPI.API_Load.SUEdgeGetEndVertex(edge, ref end_vertex) != SKUPAPI.SUResult.SU_ERROR_NONE) return null;

			SKUPAPI.SUPoint3D pointStart = new SKUPAPI.SUPoint3D();
			SKUPAPI.SUPoint3D pointEnd = new SKUPAPI.SUPoint3D();
			if (SKUPAPI.API_Load.SUVertexGetPosition(start_vertex, ref pointStart) != SKUPAPI.SUResult.SU_ERROR_NONE) return null;
			if (SKUPAPI.API_Load.SUVertexGetPosition(end_vertex, ref pointEnd) != SKUPAPI.SUResult.SU_ERROR_NONE) return null;
			return new vdLine(new gPoint(pointStart.x, pointStart.y, pointStart.z), new gPoint(pointEnd.x, pointEnd.y, pointEnd.z));
		}
		/// <summary>
		/// A missing drawing element or a failed hidden-state query counts as not visible.
		/// </summary>
		private bool IsEdgeVisible(IntPtr edge)
		{
			IntPtr drawing_ent = SKUPAPI.API_Load.SUEdgeToDrawingElement(edge);
			if (drawing_ent == IntPtr.Zero)
				return false;
			bool is_hidden = false;
			if (SKUPAPI.API_Load.SUDrawingElementGetHidden(drawing_ent, ref is_hidden) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			return !is_hidden;
		}
		/// <summary>
		/// Each face loaded by LoadFace is added to the active container, and the meter advances
		/// once per face.
		/// </summary>
		private bool LoadFaces(vdDocument doc, IntPtr entities, IntPtr num_faces)
		{
			IntPtr[] faces = new IntPtr[num_faces.ToInt32()];
			if (SKUPAPI.API_Load.SUEntitiesGetFaces(entities, num_faces, faces, ref num_faces) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return false;
			for (int i = 0; i < num_faces.ToInt32(); i++)
			{
				vdFigure vdFace = LoadFace(doc, faces[i]);
				ActiveEntities(doc).AddItem(vdFace);
				doc.MeterProgress.Progress();
			}
			return true;
		}
		/// <summary>
		/// This returns null, and builds nothing, when the face's layer is missing from the
		/// document or its triangulation yields no figure. Otherwise it returns a polyface with the
		/// face's color, layer and visibility.
		/// </summary>
		private vdFigure LoadFace(vdDocument doc, IntPtr face)
		{
			vdFigure vdFace = null;
			IntPtr drawing_ent = SKUPAPI.API_Load.SUFaceToDrawingElement(face);
			string layer_name = GetDrawingEntityLayer(drawing_ent);
			if (layer_name == null)
				layer_name = "0";

			vdLayer layer = doc.Layers.FindName(layer_name);
			if (layer == null)
				return vdFace;
			vdFace = GetTriangles(doc, face);
			if (vdFace == null)
				return vdFace;
			// is_hidden holds IsFaceVisible's result, so the face is made invisible when that
			// result is false.
			bool is_hidden = IsFaceVisible(face);
			vdColor fColor = GetFaceColor(doc, face, vdFace);
			vdFace.PenColor = fColor;
			if (!is_hidden)
				vdFace.visibility = vdFigure.VisibilityEnum.Invisible;
			vdFace.Layer = layer;
			return vdFace;
		}
		/// <summary>
		/// This collects, for each of the face's loops, the lines of its visible edges, one
		/// vdEntities per loop. isFaceIndexVisible matches triangle sides against these lines.
		/// </summary>
		private vdArray<vdEntities> getFaceVertexes(IntPtr face)
		{
			IntPtr face_loop_outer = IntPtr.Zero;
			SKUPAPI.API_Load.SUFaceGetOuterLoop(face, ref face_loop_outer);
			IntPtr face_loop_inner = IntPtr.Zero;
			SKUPAPI.API_Load.SUFaceGetNumInnerLoops(face, ref face_loop_inner);
			// The array has one extra slot. The outer loop is stored there, after the inner loops,
			// so all loops are walked alike.
			IntPtr[] face_loop_inners = new IntPtr[face_loop_inner.ToInt32() + 1];
			SKUPAPI.API_Load.SUFaceGetInnerLoops(face, face_loop_inner, face_loop_inners, ref face_loop_inner);
			face_loop_inners[face_loop_inner.ToInt32()] = face_loop_outer;
			vdArray<vdEntities> edgelists = new vdArray<vdEntities>(face_loop_inners.Length);
			int index = 0;
			foreach (IntPtr loop in face_loop_inners)
			{
				// Each loop is read into a fixed buffer of 10000 slots. The inner loop walks the
				// whole array, and slots past the returned count stay IntPtr.Zero.
				IntPtr loop_edges_kount = new IntPtr(10000);
				IntPtr[] loop_edges = new IntPtr[loop_edges_kount.ToInt32()];
				SKUPAPI.API_Load.SULoopGetEdges(loop, loop_edges_kount, loop_edges, ref loop_edges_kount);
				edgelists.AddItem(new vdEntities());
				foreach (IntPtr loopedge in loop_edges)
				{
					if (IsEdgeVisible(loopedge))
					{
						vdLine curedge = GetEdge(loopedge);
						edgelists[index].AddItem(curedge);
					}
				}
				index++;
			}
			return edgelists;
		}
		/// <summary>
		/// This is true when any collected boundary line joins p1 and p2 in either direction.
		/// </summary>
		private bool isFaceIndexVisible(vdArray<vdEntities> edgelists, gPoint p1, gPoint p2)
		{
			foreach (var item in edgelists)
			{
				foreach (vdLine edge in item as vdEntities)
				{
					if ((edge.StartPoint.Equals(p1) && edge.EndPoint.AreEqual(p2)) ||
						(edge.StartPoint.Equals(p2) && edge.EndPoint.AreEqual(p1)))
						return true;
				}
			}
			return false;
		}
		/// <summary>
		/// The face is triangulated with a native mesh helper into a polyface. It returns null when
		/// the helper cannot be created or any vertex or index query fails.
		/// </summary>
		private vdFigure GetTriangles(vdDocument doc, IntPtr face)
		{
			SKUPAPI.SUResult result = new SKUPAPI.SUResult();
			IntPtr mesh = IntPtr.Zero;
			IntPtr num_vertices = IntPtr.Zero;
			vdFigure vdFace = null;
			if (vdFace == null)
			{
				result = SKUPAPI.API_Load.SUMeshHelperCreate(ref mesh, face);
				if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
				{
					result = SKUPAPI.API_Load.SUMeshHelperGetNumVertices(mesh, ref num_vertices);
					if (num_vertices.ToInt32() != 0)
						if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
						{
							// Vertices arrive as a flat array of x, y, z triples. For example, 4
							// vertices take 12 doubles.
							double[] fvertices = new double[num_vertices.ToInt32() * 3];
							result = SKUPAPI.API_Load.SUMeshHelperGetVertices(mesh, num_vertices, fvertices, ref num_vertices);
							if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
							{
								IntPtr num_tri = IntPtr.Zero;
								result = SKUPAPI.API_Load.SUMeshHelperGetNumTriangles(mesh, ref num_tri);
								if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
								{
									IntPtr tri_ind_count = new IntPtr(3 * num_tri.ToInt32());
									IntPtr indicesRead = IntPtr.Zero;
									IntPtr[] points_ind = new IntPtr[(tri_ind_count).ToInt32()];
									result = SKUPAPI.API_Load.SUMeshHelperGetVertexIndices(mesh, tri_ind_count, points_ind, ref indicesRead);
									if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
									{
										vdArray<vdEntities> edgelists = getFaceVertexes(face);
										gPoints points = new gPoints();
										Int32Array faceList = new Int32Array();
										// Each triple is passed through the SUPoint3D constructor
										// before becoming a gPoint, in the same order as the
										// native indices.
										for (int i = 0; i < fvertices.Length / 3; i++)
										{
											SKUPAPI.SUPoint3D point = new SKUPAPI.SUPoint3D(fvertices[i * 3], fvertices[i * 3 + 1], fvertices[i * 3 + 2]);
											points.Add(new gPoint(point.x, point.y, point.z));
										}
										Vector normal = new Vector();
										for (int i = 0; i < tri_ind_count.ToInt32(); i += 3)
										{
											int index1 = points_ind[i].ToInt32();
											int index2 = points_ind[i + 1].ToInt32();
											int index3 = points_ind[i + 2].ToInt32();
											// Triangles that repeat an index are skipped, and so
											// are those NormalVector rejects, so no degenerate
											// face is written.
											if (index1 != index2 && index1 != index3 && index2 != index3)
											{
												gPoint p1 = points[index1], p2 = points[index2], p3 = points[index3];
												if (Vector.NormalVector(p1, p2, p3, ref normal))
												{
													// Each triangle is written as five entries: its
													// three 1-based indices, the first index again, then
													// −1. An index is negative when the side starting at
													// it is not a boundary edge. For example, indices 0,
													// 1, 2 with only side 2–0 interior give 1, 2, −3, 1,
													// −1.
													if (isFaceIndexVisible(edgelists, points[index1], points[index2]))
														faceList.Add((int)(points_ind[i].ToInt32() + 1));
													else
														faceList.Add((int)(-1 * (points_ind[i].ToInt32() + 1)));
													if (isFaceIndexVisible(edgelists, points[index2], points[index3]))
														faceList.Add((int)(points_ind[i + 1].ToInt32() + 1));
													else
														faceList.Add((int)(-1 * (points_ind[i + 1].ToInt32() + 1)));
													if (isFaceIndexVisible(edgelists, points[index3], points[index1]))
														faceList.Add((int)(points_ind[i + 2].ToInt32() + 1));
													else
														faceList.Add((int)(-1 * (points_ind[i + 2].ToInt32() + 1)));
													if (isFaceIndexVisible(edgelists, points[index1], points[index2]))
														faceList.Add((int)(points_ind[i].ToInt32() + 1));
													else
														faceList.Add((int)(-1 * (points_ind[i].ToInt32() + 1)));
													faceList.Add(-1);
												}
											}
										}
										if (vdFace == null)
										{
											vdFace = new vdPolyface(doc);
											((vdPolyface)vdFace).VertexList = points;
											((vdPolyface)vdFace).FaceList = faceList;
											((vdPolyface)vdFace).SelectingMode = PolyFaceSelectingMode.WholeFace;
										}
									}
								}
							}
						}
				}
			}
			// The mesh helper is released on every path where it was created.
			if (mesh != IntPtr.Zero)
				result = SKUPAPI.API_Load.SUMeshHelperRelease(ref mesh);
			return vdFace;
		}
		/// <summary>
		/// A missing drawing element or a failed hidden-state query counts as not visible.
		/// </summary>
		private bool IsFaceVisible(IntPtr face)
		{
			IntPtr drawing_ent = SKUPAPI.API_Load.SUFaceToDrawingElement(face);
			if (drawing_ent == IntPtr.Zero)
				return false;
			bool is_hidden = false;
			if (SKUPAPI.API_Load.SUDrawingElementGetHidden(drawing_ent, ref is_hidden) != SKUPAPI.SUResult.SU_ERROR_NONE) return false;
			return !is_hidden;
		}
		/// <summary>
		/// Each referenced image is loaded by LoadImage. The meter advances even when an image
		/// fails.
		/// </summary>
		private bool LoadImages(vdDocument doc, IntPtr entities, IntPtr num_images)
		{
			IntPtr[] images = new IntPtr[num_images.ToInt32()];
			if (SKUPAPI.API_Load.SUEntitiesGetImages(entities, num_images, images, ref num_images) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return false;
			for (int i = 0; i < images.Length; i++)
			{
				LoadImage(doc, images[i]);
				doc.MeterProgress.Progress();
			}
			return true;
		}
		/// <summary>
		/// Each image becomes an image definition referring to its file, plus an image figure
		/// placed by the image's transform and width. It returns false only when the dimensions
		/// cannot be read.
		/// </summary>
		private bool LoadImage(vdDocument doc, IntPtr image)
		{
			string file_path = GetImageFileName(image);
			string name = GetImageName(image);
			// An image without a name is named after its file name without the extension.
			if (name == "")
				name = Path.GetFileNameWithoutExtension(file_path);

			double width = 0.0, height = 0.0;
			if (SKUPAPI.API_Load.SUImageGetDimensions(image, ref width, ref height) != SKUPAPI.SUResult.SU_ERROR_NONE)
				return false;
			vdImageDef def = new vdImageDef(doc);
			def.FileName = file_path;
			// If a definition with that name already exists, a unique name is generated instead,
			// so every image gets its own definition.
			if (doc.Images.FindName(name) == null)
				def.Name = name;
			else
				def.Name = doc.Images.getUniqueTableName(name);
			doc.Images.AddItem(def);

			// The image is created at the origin and then moved by the model transform, whose
			// offset is rebuilt through SUPoint3D as for inserts.
			vdImage img = new vdImage(doc, def, new gPoint(0.0, 0.0, 0.0), 1.0, 0.0);
			double[] transform_data = new double[16];
			SKUPAPI.API_Load.SUImageGetTransform(image, transform_data);
			Matrix tr = new Matrix();
			tr = OpenGLImports.OpenGL2VdrawMatrix(transform_data);
			SKUPAPI.SUPoint3D offset = new SKUPAPI.SUPoint3D(tr.Offset.x, tr.Offset.y, tr.Offset.z);
			tr.Offset = new gPoint(offset.x, offset.y, offset.z);
			img.Transformby(tr);
			img.Width = width;

			IntPtr drawing_element = SKUPAPI.API_Load.SUImageToDrawingElement(image);
			bool bIsHidden = false;
			SKUPAPI.SUResult result = SKUPAPI.API_Load.SUDrawingElementGetHidden(drawing_element, ref bIsHidden);
			if (bIsHidden)
				img.visibility = vdFigure.VisibilityEnum.Invisible;

			string layer_name = GetDrawingEntityLayer(drawing_element);
			// The layer is assigned only when the hidden-state query succeeded, since that is the
			// result tested here.
			if (result == SKUPAPI.SUResult.SU_ERROR_NONE)
				img.Layer = doc.Layers.FindName(layer_name);

			ActiveEntities(doc).AddItem(img);
			return true;
		}
		/// <summary>
		/// This reads the image's file name through a native string that is created and then
		/// released. It gives "" on any failure.
		/// </summary>
		private string GetImageFileName(IntPtr image)
		{
			string file_path = "";
			IntPtr file_path_ptr = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUStringCreate(ref file_path_ptr) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				return file_path;
			}
			if (SKUPAPI.API_Load.SUImageGetFileName(image, ref file_path_ptr) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				file_path = SKUPAPI.API_Load.GetSUString(file_path_ptr);

			}
			SKUPAPI.API_Load.SUStringRelease(ref file_path_ptr);
			return file_path;
		}
		/// <summary>
		/// This reads the image's name the same way as GetImageFileName, giving "" when the string
		/// cannot be created or read.
		/// </summary>
		private string GetImageName(IntPtr image)
		{
			string name = "";
			IntPtr name_ptr = IntPtr.Zero;
			if (SKUPAPI.API_Load.SUStringCreate(ref name_ptr) != SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				return name;
			}
			if (SKUPAPI.API_Load.SUImageGetName(image, ref name_ptr) == SKUPAPI.SUResult.SU_ERROR_NONE)
			{
				name = SKUPAPI.API_Load.GetSUString(name_ptr);
			}
			SKUPAPI.API_Load.SUStringRelease(ref name_ptr);
			return name;
		}
	}
}
