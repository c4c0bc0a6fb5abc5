/*
 * Writes a vdDocument to a native model file through the API_Save interop calls by acting as a
 * renderer: figures draw themselves into this class, and its overrides turn faces, polylines,
 * polyfaces, images and text into native faces, edges, curves and materials. Export creates the
 * model, registers layers, creates component definitions for all blocks before filling any of
 * them, then writes the model entities, sets the camera and saves. ExportEntities points the
 * shared model, entities, geom_input and global_vertex_count fields at one target list before
 * drawing, and fills that list from geom_input afterwards. Every draw override appends vertices to
 * geom_input and must advance global_vertex_count by exactly that many, because face loops and UV
 * records address vertices by this running index. Materials, block definitions and layers are
 * cached in MaterialDict, Blocks and Layers for the whole export.
 */
using System;
using nint = System.IntPtr;
using System.Collections.Generic;
using System.Drawing;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using static vdxFcnv.SKUPAPI;

using MiviTro.Render;
using MiviTro.Serialize;
using System.Text;
using MiviTro.DrawElements;
using System.Reflection;
using RenderFormats;
using MiviTro.Render.OpenGL;
using static RenderFormats.PrimitiveRender3d;
using MiviTro.Generics;
using static MiviTro.Render.TrueTypeAnalyzer;
using System.Linq;

namespace vdxFcnv
{
    /// <summary>
    /// Renderer whose output is native model data rather than pixels; one instance serves the block
    /// passes and the model pass, so its caches outlive each ExportEntities call.
    /// </summary>
    internal class skpRender : MiviTro.Render.vdRender
    {
        /// <summary>
        /// Read by DrawString and the edge-producing DrawPLine; when the DrawStrings or DrawLines
        /// bits are absent, text or edges are skipped. Export passes DrawAll.
        /// </summary>
        private DrawFlags mDrawFlags;
        /// <summary>
        /// Material of the pen that was active when the pen last changed, refreshed by
        /// PenStyleChanged. GetMaterial returns it for pens whose color is by block, so by-block
        /// geometry inherits the enclosing pen's material. Reset to zero by StartDraw and EndDraw.
        /// </summary>
        private nint mSelectedMaterial = System.IntPtr.Zero;
        /// <summary>
        /// Cache of materials keyed by the PENSTYLE built from a pen, so each distinct pen creates
        /// its material and optional texture only once per export.
        /// </summary>
        public System.Collections.Generic.Dictionary<PENSTYLE, nint> MaterialDict = new System.Collections.Generic.Dictionary<PENSTYLE, nint>();
        /// <summary>
        /// Block to component definition handle, filled only by EnsureBlock; a block whose creation
        /// failed is never stored, so a later call tries again.
        /// </summary>
        public System.Collections.Generic.Dictionary<vdBlock, nint> Blocks = new System.Collections.Generic.Dictionary<vdBlock, nint>();
        /// <summary>
        /// Document layer to native layer handle, filled by ExportLayers and read by GetActiveLayer
        /// and the insert branch of ExportEntities.
        /// </summary>
        public System.Collections.Generic.Dictionary<vdLayer, nint> Layers = new System.Collections.Generic.Dictionary<vdLayer, nint>();
        /// <summary>
        /// Fallback layer for figures with no layer or an unregistered one; stays zero if neither
        /// an existing model layer nor the Standard layer could be registered.
        /// </summary>
        private nint DefaultLayer = System.IntPtr.Zero;
        /// <summary>
        /// Set for each top-level figure in ExportEntities; DrawPLine hides the edges it creates
        /// while this is false. Nested figures drawn by that figure share its value.
        /// </summary>
        private bool CurrentObjectVisible = true;
        /// <summary>
        /// Model-space scale from document units to the export unit; 1.0 until Export computes it
        /// from InsUnits before the model pass.
        /// </summary>
        internal double mUnitScale = 1.0;

        /// <summary>
        /// Returns 0 on success and a distinct nonzero code for the stage that failed: 6 off
        /// Windows, 100 when the libraries are not valid (after raising a generic error on doc), 1
        /// when the model cannot be created, 4 when its entity list cannot be read, and 2 when
        /// saving fails.
        /// </summary>
        public static int Export(string filename, vdDocument doc)
        {
            if (!MiviTro.WinMessages.Kernel32.IsWindowsPlatform)
            {
                return 6;
            }
            // Reused handle: it receives each block definition's entity list in the second block
            // loop and then the model's own entity list.
            System.IntPtr entities = System.IntPtr.Zero;
            if (!API_Save.IsValid())
            {
                doc.RaiseGenericError("vdDocument.Save", "Missing Libraries");
                return 100;
            }
            // Paired with SUTerminate at the end of this method, which every path past this point
            // reaches.
            API_Save.SUInitialize();
            int retVal = 0;

            nint model = System.IntPtr.Zero;
            SUResult resModel = API_Save.SUModelCreate(ref model);
            if (resModel != SUResult.SU_ERROR_NONE)
            {
                //report error
                retVal = 1;
            }
            else
            {
                // The render is created before the model handle is assigned, and EnsureBlock reads
                // that model field, so the assignment must precede the first EnsureBlock call.
                skpRender render = CreateRender(doc, PrimitiveRender3d.DrawFlags.DrawAll, doc.Model.Render.Palette.Background);
                render.model = model;

                // Layers are registered before any geometry so faces, edges and instances can look
                // up their layer handles.
                render.ExportLayers(doc, render.model);

                // The total counts both block loops (one tick per block in each) plus two,
                // matching the two foreach loops below.
                doc.MeterProgress.start("Exporting skp", (doc.Blocks.Count * 2) + 2);
                // First pass only creates empty definitions for every non-deleted block, so an
                // insert met while filling any block or the model finds its definition whatever
                // the block order.
                foreach (vdBlock blk in doc.Blocks)
                {
                    doc.MeterProgress.Progress();
                    if (!blk.Deleted)
                    {
                        var def = render.EnsureBlock(blk);
                        var rv = def == System.IntPtr.Zero;
                    }
                }
                // Second pass: EnsureBlock now returns the cached handle, and the definition's
                // entity list is filled with the block's figures. A block whose definition failed
                // is skipped entirely.
                foreach (vdBlock blk in doc.Blocks)
                {
                    doc.MeterProgress.Progress();
                    if (!blk.Deleted)
                    {
                        var def = render.EnsureBlock(blk);
                        if (def == System.IntPtr.Zero)
                        {
                            continue;
                        }
                        var blkRes = API_Save.SUComponentDefinitionGetEntities(def, ref entities);
                        if (blkRes != SUResult.SU_ERROR_NONE) continue;

                        // When the block is inserted exactly once, that insert's render pen style
                        // is pushed while the content is drawn, so by-block properties resolve to
                        // that insert's values; with zero or several references the content keeps
                        // the by-block pen from StartDraw.
                        var numreferences = blk.GetNumReferences(true);
                        vdGdiPenStyle penstyle = null;
                        //--if only one reference add block properties to penstyle
                        if (numreferences == 1)
                        {
                            var vdref = blk.GetReferenceObjects()[0] as vdInsert;
                            if (vdref != null)
                            {
                                penstyle = vdref.GetRenderPenStyle(render);
                            }
                        }
                        // Block content is written at scale 1.0; the unit scale reaches it through
                        // each instance's transform, which ExportEntities multiplies by the model
                        // pass's scale matrix.
                        render.ExportEntities(doc, blk.Entities, render, entities, 1.0d, penstyle);
                    }
                }
                doc.MeterProgress.stop();

                var resGetEntities = API_Save.SUModelGetEntities(model, ref entities);
                if (resGetEntities != SUResult.SU_ERROR_NONE)
                {
                    retVal = 4;
                }
                else
                {
                    // Each entry is chosen by (int)doc.InsUnits and multiplied by
                    // 39.37007874015748, which is 1 / 0.0254. For index 2 this gives 0.3048 ×
                    // 39.37007874015748 = 12, so every model coordinate is multiplied by 12;
                    // indices 0 and 1 both give 1.0. An InsUnits value above 20 throws
                    // IndexOutOfRangeException here.
                    double[] scales = { 0.0254, 0.0254, 0.3048, 1609.344, 0.001, 0.01, 1.0, 1000, 0.0000000254, 0.0000254, 0.9144, 0.0000000001, 0.000000001, 0.000001, 1.0/10.0, 10, 100, 10000000000, 149597870698, 9460730472580000, 30856775814900000 };
                    render.mUnitScale = scales[(int)doc.InsUnits] * 39.37007874015748d;

                    // The same mUnitScale feeds both the model geometry and the camera, so the
                    // saved view frames the scaled geometry.
                    render.ExportEntities(doc, doc.Model.Entities, render, entities, render.mUnitScale);
                    SaveView(doc, model, render.mUnitScale);
                }
            }
            // Runs on every path, including after a failed model creation.
            doc.MeterProgress.Clear();
            if (model != System.IntPtr.Zero)
            {
                if (retVal == 0)
                {
                    // The file version defaults to SU8 and is chosen by a case-insensitive prefix
                    // of doc.Version: "skp.13" gives SU2013, "skp.14" gives SU2014 and "skp.15"
                    // through "skp.21" all give SU2015; any other string keeps SU8. Because the
                    // check ignores case, a value such as "SKP.17.0.1" written back below selects
                    // SU2015 on the next export.
                    var ver = SUModelVersion.SUModelVersion_SU8;
                    if (doc.Version.StartsWith("skp.13", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2013;
                    else if (doc.Version.StartsWith("skp.14", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2014;
                    else if (doc.Version.StartsWith("skp.15", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;
                    else if (doc.Version.StartsWith("skp.16", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;
                    else if (doc.Version.StartsWith("skp.17", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;
                    else if (doc.Version.StartsWith("skp.18", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;
                    else if (doc.Version.StartsWith("skp.19", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;
                    else if (doc.Version.StartsWith("skp.20", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;
                    else if (doc.Version.StartsWith("skp.21", StringComparison.InvariantCultureIgnoreCase))
                        ver = SUModelVersion.SUModelVersion_SU2015;

                    // The native API expects the path as zero-terminated UTF-8 bytes.
                    var resSave = API_Save.SUModelSaveToFileWithVersion(model, System.Text.Encoding.UTF8.GetBytes(filename + "\0"), ver);
                    // A failed save leaves doc.Version unchanged.
                    if (resSave != SUResult.SU_ERROR_NONE)
                    {
                        retVal = 2;
                    }
                    else
                    {
                        // On success the version reported by the library for the saved model
                        // replaces doc.Version, formatted as "SKP.major.minor.level".
                        int major = 0, minors = 0, level = 0;
                        var resVersion = API_Save.SUModelGetVersion(model, ref major, ref minors, ref level);
                        if (resVersion == SUResult.SU_ERROR_NONE)
                        {
                            doc.Version = string.Format("SKP.{0}.{1}.{2}", major.ToString(), minors.ToString(), level.ToString());
                        }
                    }
                }
                // The model is released whether or not saving succeeded, but only when creation
                // produced a handle.
                API_Save.SUModelRelease(ref model);
            }
            API_Save.SUTerminate();
            return retVal;
        }

        /// <summary>
        /// Copies the document's current view into the model camera. Returns false at the first
        /// failing call, which can leave the camera with only some settings applied.
        /// </summary>
        internal static bool SaveView(vdDocument doc, System.IntPtr model, double UnitScale)
        {
            nint camera = System.IntPtr.Zero;
            var getCamera = API_Save.SUModelGetCamera(model, ref camera);
            if (getCamera != SUResult.SU_ERROR_NONE)
            {
                return false;
            }

            // The eye is the view center mapped from view to world space, and the target is the
            // point one unit along the view's negative Z, so the camera looks the same way as the
            // document view.
            var ec = doc.View2WorldMatrix.Transform(doc.ViewCenter);
            var fv = doc.View2WorldMatrix.Transform(doc.ViewCenter + new Vector(0, 0, -1));
            var uv = new MiviTro.Geometry.Vector(0, 1, 0);
            doc.View2WorldMatrix.TransformVector(uv);

            // Both points are multiplied by the same unit scale as the exported geometry so the
            // camera sits in the same space.
            SUPointskp p1 = new SUPointskp(ec.x * UnitScale, ec.y * UnitScale, ec.z * UnitScale);
            SUPointskp p2 = new SUPointskp(fv.x * UnitScale, fv.y * UnitScale, fv.z * UnitScale);
            SUVector up = new SUVector(uv);
            var setOriants = API_Save.SUCameraSetOrientation(camera, ref p1, ref p2, ref up);
            if (setOriants != SUResult.SU_ERROR_NONE)
            {
                return false;
            }

            // Only PerspectON counts as perspective; every other mode writes an orthographic
            // camera.
            bool perspective = doc.PerspectiveMod == VdConstPerspectiveMod.PerspectON;

            var setPerspective = API_Save.SUCameraSetPerspective(camera, perspective);
            if (setPerspective != SUResult.SU_ERROR_NONE)
            {
                return false;
            }

            // A perspective camera takes the lens angle unchanged since it is an angle, while an
            // orthographic one takes the view height scaled to export units.
            if (perspective)
            {
                double lenangle = doc.LensAngle;
                var setFov = API_Save.SUCameraSetPerspectiveFrustumFOV(camera, lenangle);
                if (setFov != SUResult.SU_ERROR_NONE)
                {
                    return false;
                }
            }
            else
            {
                double height = doc.ViewSize * UnitScale;
                var setHeight = API_Save.SUCameraSetOrthographicFrustumHeight(camera, height);
                if (setHeight != SUResult.SU_ERROR_NONE)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// Builds the renderer with the document palette, background and global render properties,
        /// then runs one empty draw cycle cleared to the background before any export begins.
        /// </summary>
        private static skpRender CreateRender(vdDocument doc, DrawFlags drawflags, System.Drawing.Color background)
        {
            skpRender render = new skpRender(drawflags);
            render.CurveResolution = 20000;
            render.Palette = doc.Palette.AsSystemPalette();
            render.Palette.SetBkColorFixForground(background);
            render.GlobalProperties = doc.GlobalRenderProperties;
            render.StartDraw(true);
            if (render.Started)
            {
                render.Clear(background);
                render.EndDraw();
            }
            return render;
        }

        /// <summary>
        /// Draws one entity list into one native entity list. A fresh geometry input is created and
        /// global_vertex_count reset to 0 because vertex indices are local to that input; inserts
        /// become component instances added directly, other figures draw through the overrides into
        /// geom_input, and after EndDraw all accumulated faces are filled into entities and the
        /// input released. Export passes this same object as render.
        /// </summary>
        private void ExportEntities(vdDocument doc, vdEntities figures, skpRender render, nint entities, double unitScale, vdGdiPenStyle penstyle = null)
        {
            nint geomInput = API_Save.CreateGlobalGeometryFace();
            render.global_vertex_count = 0;
            render.geom_input = geomInput;
            render.entities = entities;
            render.StartDraw(true);
            if (render.Started)
            {
                MiviTro.Geometry.Matrix scaleMatrix = new MiviTro.Geometry.Matrix();
                scaleMatrix.ScaleMatrix(unitScale, unitScale, unitScale);
                // The scale matrix sits below everything else on the matrix stack, so every
                // override that uses CurrentMatrix applies the unit scale.
                render.PushMatrix(scaleMatrix);
                if (penstyle != null)
                {
                    render.PushPenstyle(penstyle);
                }
                // The total is figures.Count + 1, but only non-insert figures tick the meter.
                doc.MeterProgress.start("Exporting skp", figures.Count + 1);
                foreach (vdFigure fig in figures)
                {
                    if (fig.Deleted) continue;
                    // Only VisibilityEnum.Visible counts as visible for the edges this figure
                    // produces.
                    CurrentObjectVisible = fig.visibility == vdFigure.VisibilityEnum.Visible;
                    vdInsert ins = fig as vdInsert;
                    if (ins != null)
                    {
                        // A block whose definition cannot be obtained, or whose instance cannot be
                        // created, drops the insert silently.
                        nint def = render.EnsureBlock(ins.Block);
                        if (def == System.IntPtr.Zero) continue;
                        nint instance = System.IntPtr.Zero;
                        if (API_Save.SUComponentDefinitionCreateInstance(def, ref instance) != SUResult.SU_ERROR_NONE) continue;

                        // The instance transform is the insert's ECS matrix followed by the
                        // current matrix, so in the model pass it also carries the unit scale;
                        // GetGLMatrix flattens it into the double array the transform call takes.
                        MiviTro.Geometry.Matrix insMatrix = new MiviTro.Geometry.Matrix(ins.ECSMatrix);
                        insMatrix *= render.CurrentMatrix;
                        SUPointskp offset = new SUPointskp(insMatrix.Offset);
                        insMatrix.Offset = new gPoint(offset.x, offset.y, offset.z);
                        double[] glMatrix = OpenGLImports.GetGLMatrix(insMatrix);
                        API_Save.SUComponentInstanceSetTransform(instance, glMatrix);

                        // PrepareBeforeDraw and AfterDraw bracket the material lookup so
                        // render.PenStyle reflects the insert's own pen; the material is added to
                        // the model for each insert.
                        ins.PrepareBeforeDraw(render);
                        nint material = render.GetMaterial(render.PenStyle);
                        API_Save.SUModelAddMaterials(model, new nint(1), new nint[] { material });
                        ins.AfterDraw(render);

                        nint element = API_Save.SUComponentInstanceToDrawingElement(instance);
                        API_Save.SUDrawingElementSetMaterial(element, material);
                        // The insert's layer is used only when it was registered by ExportLayers;
                        // otherwise DefaultLayer.
                        nint layer = DefaultLayer;
                        if (ins.Layer != null && Layers.ContainsKey(ins.Layer))
                        {
                            layer = Layers[ins.Layer];
                        }
                        API_Save.SUDrawingElementSetLayer(element, layer);
                        // Only VisibilityEnum.Invisible hides the instance; any other visibility
                        // value leaves it shown.
                        API_Save.SUDrawingElementSetHidden(element, ins.visibility == vdFigure.VisibilityEnum.Invisible);
                        API_Save.SUEntitiesAddInstance(entities, instance, System.IntPtr.Zero);
                    }
                    else
                    {
                        // Update runs before Draw so the figure's drawing data reflects its
                        // current properties.
                        fig.Update();
                        fig.Draw(render);
                        doc.MeterProgress.Progress();
                    }
                }
                doc.MeterProgress.stop();
                // Pops mirror the pushes in reverse order: pen style first, then the scale matrix.
                if (penstyle != null)
                {
                    render.PopPenstyle();
                }
                render.PopMatrix();
                render.EndDraw();
            }
            // Runs even when StartDraw did not start, in which case the geometry input is empty.
            API_Save.SUEntitiesFill(entities, geomInput, false);
            API_Save.ReleaseGlobalGeometryFace(ref geomInput);
        }

        /// <summary>
        /// If a fresh model already has exactly one layer, that layer becomes DefaultLayer and is
        /// mapped to the document's Standard layer, so the loop does not create Standard again.
        /// Otherwise Standard is created like any other layer and becomes DefaultLayer once added.
        /// A layer whose creation, naming or addition fails is not registered, and its figures fall
        /// back to DefaultLayer.
        /// </summary>
        private void ExportLayers(vdDocument doc, nint model)
        {
            System.IntPtr count = System.IntPtr.Zero;
            if (API_Save.SUModelGetNumLayers(model, ref count) == SUResult.SU_ERROR_NONE && count.ToInt32() == 1)
            {
                nint[] existing = new nint[1];
                if (API_Save.SUModelGetLayers(model, count, existing, ref count) == SUResult.SU_ERROR_NONE)
                {
                    DefaultLayer = existing[0];
                    Layers.Add(doc.Layers.Standard, existing[0]);
                }
            }
            foreach (vdLayer layer in doc.Layers)
            {
                // Deleted layers and layers already mapped are skipped, so the same layer object
                // is never added twice.
                if (layer.Deleted || Layers.ContainsKey(layer)) continue;
                nint skLayer = System.IntPtr.Zero;
                if (API_Save.SULayerCreate(ref skLayer) != SUResult.SU_ERROR_NONE) continue;
                if (API_Save.SULayerSetName(skLayer, System.Text.Encoding.UTF8.GetBytes(layer.Name + "\0")) != SUResult.SU_ERROR_NONE) continue;
                // Visibility follows Frozen for every layer except Standard, whose visibility is
                // left as created.
                if (!object.ReferenceEquals(layer, doc.Layers.Standard))
                {
                    API_Save.SULayerSetVisibility(skLayer, !layer.Frozen);
                }
                if (API_Save.SUModelAddLayers(model, new nint(1), new nint[] { skLayer }) == SUResult.SU_ERROR_NONE)
                {
                    Layers.Add(layer, skLayer);
                    if (object.ReferenceEquals(layer, doc.Layers.Standard))
                    {
                        DefaultLayer = skLayer;
                    }
                }
            }
        }

        /// <summary>
        /// After the base start, a pen with all by-block properties is pushed as the bottom of this
        /// render's pen stack; EndDraw pops it before the base end. When the base does not start,
        /// nothing is pushed and EndDraw also does nothing.
        /// </summary>
        public override void StartDraw(bool updateproperties)
        {
            base.StartDraw(updateproperties);
            if (!Started) return;
            mSelectedMaterial = System.IntPtr.Zero;
            PushPenstyle(new vdGdiPenStyle() { ByBlockProperties = vdGdiPenStyle.ByblockTypeEnum.All });
        }

        public override void EndDraw()
        {
            if (!Started) return;
            PopPenstyle();
            base.EndDraw();
            mSelectedMaterial = System.IntPtr.Zero;
        }

        /// <summary>
        /// Each pen change recomputes mSelectedMaterial. If the new pen's color is by block,
        /// GetMaterial returns the previous mSelectedMaterial, so the material carries over: a red
        /// insert pen followed by a by-block child pen keeps the red material.
        /// </summary>
        public override void PenStyleChanged(vdGdiPenStyle previousPen)
        {
            base.PenStyleChanged(previousPen);
            mSelectedMaterial = GetMaterial(PenStyle);
        }

        /// <summary>
        /// Pens with a by-block color get mSelectedMaterial, which can be zero; SetFaceMaterial and
        /// SetFaceMaterial2 then assign no material. Other pens are looked up by PENSTYLE key,
        /// creating a texture only when the key has a MaterialImage, then the material, and caching
        /// it.
        /// </summary>
        private nint GetMaterial(vdGdiPenStyle penstyle)
        {
            if ((penstyle.ByBlockProperties & vdGdiPenStyle.ByblockTypeEnum.Color) != 0)
            {
                return mSelectedMaterial;
            }
            PENSTYLE key = PENSTYLE.CrearePen(penstyle);
            nint material = System.IntPtr.Zero;
            if (!MaterialDict.ContainsKey(key))
            {
                nint texture = System.IntPtr.Zero;
                ImageBind image = key.MaterialImage;
                if (image != null)
                {
                    texture = API_Save.CreateTexture(image);
                }
                material = API_Save.CreateMaterial(key, texture);
                MaterialDict.Add(key, material);
            }
            else
            {
                material = MaterialDict[key];
            }
            return material;
        }

        /// <summary>
        /// Returns the cached definition, or creates, names and adds a new one to model. Null
        /// blocks and any failing step return zero without caching, so a later call for the same
        /// block creates another definition.
        /// </summary>
        public nint EnsureBlock(vdBlock block)
        {
            nint empty = System.IntPtr.Zero;
            if (block == null) return empty;
            if (Blocks.ContainsKey(block)) return Blocks[block];
            nint def = System.IntPtr.Zero;
            if (API_Save.SUComponentDefinitionCreate(ref def) != SUResult.SU_ERROR_NONE) return empty;
            if (API_Save.SUComponentDefinitionSetName(def, System.Text.Encoding.UTF8.GetBytes(block.Name + "\0")) != SUResult.SU_ERROR_NONE) return empty;
            if (API_Save.SUModelAddComponentDefinitions(model, new nint(1), ref def) != SUResult.SU_ERROR_NONE) return empty;
            Blocks.Add(block, def);
            return Blocks[block];
        }

        public skpRender(DrawFlags drawFlags)
        {
            mDrawFlags = drawFlags;
        }

        /// <summary>
        /// Reports PRINT_MAX as the display mode to the base renderer for every draw.
        /// </summary>
        public override MiviTro.Render.vdRender.DisplayMode Display
        {
            get
            {
                return DisplayMode.PRINT_MAX;
            }
        }

        /// <summary>
        /// Returns true for every box, whatever the bound.
        /// </summary>
        public override bool IsBoundaryClip(MiviTro.Geometry.Box bound)
        {
            return true;
        }

        /// <summary>
        /// Always false for this renderer.
        /// </summary>
        public override bool IsWire2d
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        /// Uses the innermost figure being drawn, at the top of DrawFigureList. Falls back to
        /// DefaultLayer when the list is empty, the top item is not a vdFigure, its layer is null
        /// or that layer was not registered.
        /// </summary>
        private System.IntPtr GetActiveLayer()
        {
            if (DrawFigureList.Count == 0)
            {
                return DefaultLayer;
            }
            vdFigure fig = DrawFigureList.Peek() as vdFigure;
            if (fig == null)
            {
                return DefaultLayer;
            }
            if (fig.Layer == null)
            {
                return DefaultLayer;
            }
            if (!Layers.ContainsKey(fig.Layer))
            {
                return DefaultLayer;
            }
            return Layers[fig.Layer];
        }

        /// <summary>
        /// Each index argument is a signed, 1-based vertex number: its magnitude picks vertex
        /// vertex_offset + |i| - 1, a negative sign hides the loop edge at that position, and zero
        /// leaves the corner out to form a triangle. For (-1, 2, 0, 4) with offset 10 the loop is
        /// 10, 11, 13 and loop position 0 is hidden. The position counter advances only for nonzero
        /// arguments, so edge positions stay contiguous.
        /// </summary>
        private static void CreateFace(int index1, int index2, int index3, int index4, nint geom_input, int vertex_offset, ref System.IntPtr face_index)
        {
            int index = 0;
            nint loopInput = nint.Zero;
            API_Save.SULoopInputCreate(ref loopInput);

            if (Math.Abs(index1) > 0)
            {
                var id = new nint(vertex_offset + Math.Abs(index1) - 1);
                API_Save.SULoopInputAddVertexIndex(loopInput, id);
                API_Save.SULoopInputEdgeSetHidden(loopInput, new nint(index), index1 < 0);
                index++;
            }
            if (Math.Abs(index2) > 0)
            {
                var id = new nint(vertex_offset + Math.Abs(index2) - 1);
                API_Save.SULoopInputAddVertexIndex(loopInput, id);
                API_Save.SULoopInputEdgeSetHidden(loopInput, new nint(index), index2 < 0);
                index++;
            }
            if (Math.Abs(index3) > 0)
            {
                var id = new nint(vertex_offset + Math.Abs(index3) - 1);
                API_Save.SULoopInputAddVertexIndex(loopInput, id);
                API_Save.SULoopInputEdgeSetHidden(loopInput, new nint(index), index3 < 0);
                index++;
            }
            if (Math.Abs(index4) > 0)
            {
                var id = new nint(vertex_offset + Math.Abs(index4) - 1);
                API_Save.SULoopInputAddVertexIndex(loopInput, id);
                API_Save.SULoopInputEdgeSetHidden(loopInput, new nint(index), index4 < 0);
                index++;
            }
            // face_index is reset before the call and receives the new face index from the
            // geometry input.
            face_index = new nint(0);
            var res = API_Save.SUGeometryInputAddFace(geom_input, ref loopInput, ref face_index);
        }

        /// <summary>
        /// Adds one quad face, or a triangle when one corner is redundant. GetOrientedNormal
        /// returning false means no usable normal, and nothing is added.
        /// </summary>
        public override void DrawFace4(object sender, MiviTro.Geometry.gPoint p1, MiviTro.Geometry.gPoint p2, MiviTro.Geometry.gPoint p3, MiviTro.Geometry.gPoint p4, bool visible1, bool visible2, bool visible3, bool visible4)
        {
            MiviTro.Geometry.Vector normal = new MiviTro.Geometry.Vector();
            int indexToBreak = 0;
            int parallel = 0;

            if (!vdRender.GetOrientedNormal(p1, p2, p3, p4, ref normal, ref indexToBreak, ref parallel)) return;

            gPoint pt1 = p1, pt2 = p2, pt3 = p3, pt4 = p4;

            // When the winding disagrees with the front-face convention, the corners are reversed
            // and the normal flipped. The dropped corner is mirrored by 5 - i, mapping 1↔4 and
            // 2↔3; a value of 0 becomes 5 and is reset to 0, so a full quad stays full.
            if ((vdRenderGlobalProperties.IsFrontFaceClockWise && parallel < 0.0) ||
                (!vdRenderGlobalProperties.IsFrontFaceClockWise && parallel > 0.0)
                )
            {
                normal *= -1.0;
                pt1 = p4;
                pt2 = p3;
                pt3 = p2;
                pt4 = p1;
                indexToBreak = 5 - indexToBreak;

                if (indexToBreak > 4)
                {
                    indexToBreak = 0;
                }
            }

            // Points go through CurrentMatrix so they carry the unit scale and any enclosing
            // transforms.
            pt1 = CurrentMatrix.Transform(pt1);
            pt2 = CurrentMatrix.Transform(pt2);
            pt3 = CurrentMatrix.Transform(pt3);
            pt4 = CurrentMatrix.Transform(pt4);

            // All four vertices are added even when a corner is dropped, which keeps the increment
            // of 4 below in step with geom_input.
            var s1 = API_Save.SUGeometryInputAddVertexRef(geom_input, pt1);
            var s2 = API_Save.SUGeometryInputAddVertexRef(geom_input, pt2);
            var s3 = API_Save.SUGeometryInputAddVertexRef(geom_input, pt3);
            var s4 = API_Save.SUGeometryInputAddVertexRef(geom_input, pt4);
            System.IntPtr face_index = System.IntPtr.Zero;

            // Captured before global_vertex_count is increased, so it is the index of pt1 in
            // geom_input.
            var vertex_offset = global_vertex_count;
            var material = GetMaterial(PenStyle);
            // The visibility flags become signs on the 1-based indices 1 to 4, and the dropped
            // corner is passed as 0.
            switch (indexToBreak)
            {
                case 0:
                    CreateFace(visible1 ? 1 : -1, 2 * (visible2 ? 1 : -1), 3 * (visible3 ? 1 : -1), 4 * (visible4 ? 1 : -1), geom_input, vertex_offset, ref face_index);
                    break;
                case 1:
                    CreateFace(0, 2 * (visible2 ? 1 : -1), 3 * (visible3 ? 1 : -1), 4 * (visible4 ? 1 : -1), geom_input, vertex_offset, ref face_index);
                    break;
                case 2:
                    CreateFace(visible1 ? 1 : -1, 0, 3 * (visible3 ? 1 : -1), 4 * (visible4 ? 1 : -1), geom_input, vertex_offset, ref face_index);
                    break;
                case 3:
                    CreateFace(visible1 ? 1 : -1, 2 * (visible2 ? 1 : -1), 0, 4 * (visible4 ? 1 : -1), geom_input, vertex_offset, ref face_index);
                    break;
                case 4:
                    CreateFace(visible1 ? 1 : -1, 2 * (visible2 ? 1 : -1), 3 * (visible3 ? 1 : -1), 0, geom_input, vertex_offset, ref face_index);
                    break;
            }
            var layer = GetActiveLayer();
            var r4 = API_Save.SUGeometryInputFaceSetLayer(geom_input, face_index, layer);
            global_vertex_count += 4;
            // The normal is moved into the current space and builds the material frame;
            // SetFaceMaterial may append four reference vertices and advance global_vertex_count
            // itself, which is why the count is passed by ref after this method's own increment.
            CurrentMatrix.TransformVector(normal);
            var Material2World = new MiviTro.Geometry.Matrix();
            Material2World.ApplyECS2WCS(normal);
            Material2World.Multiply(CurrentMatrix);
            SetFaceMaterial(pt1, Material2World, PenStyle.MaterialMatrix, material, geom_input, face_index, ref global_vertex_count);
        }

        /// <summary>
        /// Native model handle, required by EnsureBlock and by the insert branch of ExportEntities.
        /// </summary>
        public nint model;
        /// <summary>
        /// Native entity list that ExportEntities fills and closecurve adds curves to.
        /// </summary>
        public nint entities;
        /// <summary>
        /// Geometry input that collects vertices and faces for the current ExportEntities call.
        /// </summary>
        public nint geom_input;
        /// <summary>
        /// Number of vertices added to geom_input so far. Every path that adds vertices must add
        /// the same number here, or later face loops and UV records point at the wrong vertices.
        /// </summary>
        public int global_vertex_count;

        /// <summary>
        /// A non-zero thickness extrudes each segment by thickness along the points' own +Z into a
        /// vertical quad; zero thickness draws plain edges instead. The first n vertices are the
        /// base points and the next n the raised points, all transformed by CurrentMatrix.
        /// </summary>
        public override void DrawPLine(object sender, MiviTro.Geometry.gPoints points, double thickness, vdRender.PolylineFlag plineFlag)
        {
            if (Globals.AreEqualLength(thickness, 0))
            {
                DrawPLine(sender, points);
                return;
            }

            // T1 carries the fractional texture advance from one segment to the next so a texture
            // runs continuously along the polyline; _dScaleX converts length into texture repeats
            // using the material matrix's X scale.
            double T1 = 0, _dScaleX = 1, _dScaleY = 1;
            if (PenStyle.MaterialMatrix != null)
            {
                _dScaleX = 1.0 / PenStyle.MaterialMatrix.Properties.Scales.x;
                _dScaleY = 1.0 / PenStyle.MaterialMatrix.Properties.Scales.y;
            }
            gPoint VMax;
            gPoint VMin;
            gPoint n3p1;
            gPoint n3p2;
            gPoint n3p3;
            gPoint n3p4;

            for (int i = 0; i < points.Count; i++)
            {
                var ptbase = new gPoint(points[i].x, points[i].y, points[i].z);
                API_Save.SUGeometryInputAddVertexRef(geom_input, CurrentMatrix.Transform(ptbase));
            }
            for (int i = 0; i < points.Count; i++)
            {
                var ptbase = new gPoint(points[i].x, points[i].y, points[i].z);
                ptbase += new gPoint(0, 0, thickness);
                API_Save.SUGeometryInputAddVertexRef(geom_input, CurrentMatrix.Transform(ptbase));
            }
            var vertex_offset = global_vertex_count;
            global_vertex_count += points.Count * 2;
            var material = GetMaterial(PenStyle);

            for (int i = 0; i < points.Count - 1; i++)
            {
                // The segment direction angle plus π/2 gives the axis used to build the
                // segment-aligned frame for texture mapping.
                MiviTro.Geometry.Vector w_dir = new MiviTro.Geometry.Vector(points[i].GetAngle(points[i + 1]) + 1.5707963267948);

                MiviTro.Geometry.gPoint p0 = new MiviTro.Geometry.gPoint(points[i].x, points[i].y, points[i].z);
                MiviTro.Geometry.gPoint p1 = new MiviTro.Geometry.gPoint(points[i + 1].x, points[i + 1].y, points[i + 1].z);
                MiviTro.Geometry.gPoint p2 = p1 + new MiviTro.Geometry.gPoint(0, 0, thickness);
                MiviTro.Geometry.gPoint p3 = p0 + new MiviTro.Geometry.gPoint(0, 0, thickness);

                VMax = null; VMin = null;
                n3p1 = null; n3p2 = null; n3p3 = null; n3p4 = null;

                System.IntPtr pFace = System.IntPtr.Zero;
                // For segment i the 1-based indices are base i+1, base i+2, raised i+2 and raised
                // i+1. With 3 points and i = 0 this gives j=1, k=2, h=5, l=4, that is vertices
                // offset+0, +1, +4, +3; loop positions 0 and 2 are hidden and 1 and 3 stay
                // visible.
                int j = i;
                int k = i + 1;
                int h = points.Count + i + 1;
                int l = points.Count + i;
                j++;
                k++;
                h++;
                l++;
                CreateFace(-j, k, -h, l, geom_input, vertex_offset, ref pFace);
                var layer = GetActiveLayer();
                var r4 = API_Save.SUGeometryInputFaceSetLayer(geom_input, pFace, layer);

                var face_data = new SUMaterialInput { material = material };
                // With a material image, the four corners are mapped through a matrix that moves
                // p0 to the origin, aligns with the segment, shifts by -T1 and applies the
                // material matrix; each result is divided by its z unless z is about zero.
                if (PenStyle.MaterialBind != null)
                {
                    var m = new MiviTro.Geometry.Matrix();
                    m.TranslateMatrix(p0 * -1.0);
                    m.ApplyWCS2ECS(w_dir);
                    m.TranslateMatrix(-T1, 0, 0);
                    m.Multiply(PenStyle.MaterialMatrix);

                    VMax = m.Transform(p0);
                    if (!Globals.AreEqual(VMax.z, 0.0, Globals.Default3DMatrixEquality))
                        VMax /= VMax.z;

                    VMin = m.Transform(p1);
                    if (!Globals.AreEqual(VMin.z, 0.0, Globals.Default3DMatrixEquality))
                        VMin /= VMin.z;

                    n3p2 = m.Transform(p2);
                    if (!Globals.AreEqual(n3p2.z, 0.0, Globals.Default3DMatrixEquality))
                        n3p2 /= n3p2.z;

                    n3p3 = m.Transform(p3);
                    if (!Globals.AreEqual(n3p3.z, 0.0, Globals.Default3DMatrixEquality))
                        n3p3 /= n3p3.z;

                    face_data.num_uv_coords = new nint(4);
                    face_data.uv_coords_1_x = VMax.x;
                    face_data.uv_coords_1_y = VMax.y;
                    face_data.uv_coords_2_x = VMin.x;
                    face_data.uv_coords_2_y = VMin.y;
                    face_data.uv_coords_3_x = n3p2.x;
                    face_data.uv_coords_3_y = n3p2.y;
                    face_data.uv_coords_4_x = n3p3.x;
                    face_data.uv_coords_4_y = n3p3.y;
                    // UV records use the same geom_input vertices as the face itself, so no extra
                    // vertices are added here.
                    face_data.vertex_indice_1 = new nint(vertex_offset + j - 1);
                    face_data.vertex_indice_2 = new nint(vertex_offset + k - 1);
                    face_data.vertex_indice_3 = new nint(vertex_offset + h - 1);
                    face_data.vertex_indice_4 = new nint(vertex_offset + l - 1);
                }
                // Without a material image, face_data carries only the material and no UVs; front
                // and back sides receive the same data.
                var r5 = API_Save.SUGeometryInputFaceSetFrontMaterial(geom_input, pFace, ref face_data);
                var r6 = API_Save.SUGeometryInputFaceSetBackMaterial(geom_input, pFace, ref face_data);

                // Example: a segment of length 2.5 with X scale 1 and T1 = 0 gives advance 2.5 and
                // T1 = 0.5, so the next segment starts half a repeat into the texture.
                double advance = p0.Distance3D(p1) * _dScaleX + T1;
                T1 = advance - (int)advance;
            }
        }

        /// <summary>
        /// Draws the polyface once with its per-face colors, then once more per mapped image with a
        /// pen carrying that image, so textured geometry is added as a second set of faces. A
        /// polyface flagged MultiTexture clears the image list and gets only the first pass.
        /// </summary>
        public override vdRender.DrawStatus DrawPolyface(object sender, Int32Array FaceList, gPoints VertexList)
        {
            IBindMappedImage[] mappedImages = null;
            ISupportdMappedImages supportImages = sender as ISupportdMappedImages;
            if (supportImages != null)
            {
                mappedImages = supportImages.GetMappedImages();
            }
            if (mappedImages != null && sender is IPolyface && (((IPolyface)sender).Flag & PolyFaceFlags.MultiTexture) != PolyFaceFlags.None)
                mappedImages = null;
            DrawPolyfaceTriangles(sender, FaceList, VertexList, true);
            if (mappedImages != null)
            {
                for (int k = 0; k < mappedImages.Length; k++)
                {
                    IBindMappedImage mappedImage = mappedImages[k];
                    if (mappedImage == null || mappedImage.Deleted)
                        continue;

                    System.Drawing.Bitmap bmp = mappedImage.GetBitmap();

                    if (bmp == null)
                        continue;

                    ImageBind _image = new ImageBind();
                    _image.SelectImage(bmp);
                    MiviTro.Geometry.Matrix m = new MiviTro.Geometry.Matrix();
                    // The mapping matrix scales Y by 1 / Aspect, applies the image's material
                    // matrix and is inverted, mapping model points into image space; IndexId -1
                    // and keepColor false stop per-face colors from replacing this pen.
                    m.ScaleMatrix(1, 1.0 / mappedImage.Aspect, 1.0);
                    m.Multiply(mappedImage.MaterialMatrix);
                    m.Invert();
                    vdGdiPenStyle pstyle = new vdGdiPenStyle(PenStyle);
                    pstyle.IndexId = -1;
                    pstyle.MaterialBind = _image;
                    pstyle.MaterialMatrix = m;
                    PushPenstyle(pstyle);
                    
                    DrawPolyfaceTriangles(sender, FaceList, VertexList, false);

                    PopPenstyle();
                }
            }
            return vdRender.DrawStatus.Successed;
        }

        /// <summary>
        /// Vertices are added once; faces then refer to them by vertex_offset.
        /// GetOrientedSmoothingNormals yields a face list of five ints per face (four signed
        /// 1-based vertex indices and a color index), one normal per face and, when texture
        /// coordinates exist, eight doubles per face: the UV pairs of the four corners.
        /// </summary>
        public vdRender.DrawStatus DrawPolyfaceTriangles(object sender, Int32Array FaceList, gPoints VertexList, bool keepColor)
        {
            IPolyfaceDraw pfDraw = sender as IPolyfaceDraw;

            double smooth = 0;
            MiviTro.Geometry.Vector[] smooths = null;
            Int32Array newFaceList = FaceList;

            if (pfDraw != null)
            {
                smooth = pfDraw.SmoothAngle;
                // A SmoothAngle of -1 on the sender means the global render properties decide.
                if (smooth == -1)
                {
                    smooth = GlobalProperties.SmoothAngle;
                }
            }
            else
            {
                smooth = GlobalProperties.SmoothAngle;
            }
            DoubleArray texcoords = null;

            if (pfDraw != null && pfDraw is IPolyface)
            {
                texcoords = (pfDraw as IPolyface).TexCoords;
            }

            DoubleArray texnormal = texcoords;

            // Nothing is drawn when smoothing returns null and produces neither normals nor a face
            // list.
            if (GetOrientedSmoothingNormals(smooth, FaceList, VertexList, texcoords, out newFaceList, out smooths, out texnormal) == null && smooths == null && newFaceList == null)
            {
                return DrawStatus.Successed;
            }
            // draws the faces of the polyface appropriately.
            gPoint v1 = null;
            gPoint v2 = null;
            gPoint v3 = null;
            gPoint v4 = null;
            int v1i, v2i, v3i, v4i;

            int lastColorIndex = -1;

            int currentcolorindex = -1;
            gPoints vt = new gPoints();
            for (int j = 0; j < VertexList.Count; j++)
            {
                gPoint ptex = CurrentMatrix.Transform(VertexList[j]);
                vt.Add(ptex);
                var s1 = API_Save.SUGeometryInputAddVertexRef(geom_input, ptex);
            }

            var vertex_offset = global_vertex_count;
            global_vertex_count += VertexList.Count;

            vdGdiPenStyle pstyle = null;

            // The pen stack depth is recorded so every pen pushed for face colors can be popped
            // once the faces are done.
            var lastindex = PenStyleStack.Count;
            for (int i = 0; i < newFaceList.Count; i = i + 5)
            {
                int j = i / 5;
                v1i = newFaceList[i];
                v2i = newFaceList[i + 1];
                v3i = newFaceList[i + 2];
                v4i = newFaceList[i + 3];

                v1 = vt[Math.Abs(v1i) - 1];
                v2 = vt[Math.Abs(v2i) - 1];
                v3 = vt[Math.Abs(v3i) - 1];
                v4 = vt[Math.Abs(v4i) - 1];

                currentcolorindex = newFaceList[i + 4];
                {
                    // A pen is switched only when the color index changes from the previous face:
                    // the pushed pen is popped, then the polyface's pen for that index is pushed,
                    // or the palette entry when there is none and the index is not negative.
                    if (keepColor && lastColorIndex != currentcolorindex)
                    {

                        lastColorIndex = currentcolorindex;

                        if (pstyle != null)
                        {
                            PopPenstyle();
                            pstyle = null;
                        }

                        if (sender != null && sender is IPolyface)
                        {
                            pstyle = ((IPolyface)sender).GetPenStyleAtIndex(currentcolorindex, this);
                            PushPenstyle(pstyle);
                        }

                        if (Palette != null && currentcolorindex >= 0 && pstyle == null)
                        {
                            pstyle = Palette[currentcolorindex];
                            PushPenstyle(pstyle);
                        }

                    }
                }

                // 0 keeps all four corners; 1 to 4 name the corner the switch leaves out. A
                // triangle whose remaining indices coincide is skipped with continue, so it gets
                // no face, layer or material.
                int parallel = Vector.OverlapVertex(v1, v2, v3, v4);

                MiviTro.Geometry.Vector normal = new MiviTro.Geometry.Vector(smooths[j]);
                CurrentMatrix.TransformVector(normal);

                System.IntPtr pFace = System.IntPtr.Zero;
                System.IntPtr mat = GetMaterial(PenStyle);

                switch (parallel)
                {
                    case 0:
                        CreateFace(v1i, v2i, v3i, v4i, geom_input, vertex_offset, ref pFace);
                        // Corner c's UV pair starts at j * 8 + 2c; for face j = 3 the third corner
                        // reads indices 28 and 29. Only three corners are passed, one of which is
                        // the dropped slot's neighbour set.
                        if (texnormal != null)
                        {
                            SetFaceMaterial2(vertex_offset + Math.Abs(v1i) - 1, vertex_offset + Math.Abs(v2i) - 1, vertex_offset + Math.Abs(v3i) - 1,
                                texnormal[j * 8 + 0], texnormal[j * 8 + 1],
                                texnormal[j * 8 + 2], texnormal[j * 8 + 2 + 1],
                                texnormal[j * 8 + 4], texnormal[j * 8 + 4 + 1],
                                mat, geom_input, pFace, ref global_vertex_count);
                        }
                        break;
                    case 1:
                        if (v2i == v3i || v2i == v4i || v3i == v4i) continue;
                        CreateFace(0, v2i, v3i, v4i, geom_input, vertex_offset, ref pFace);
                        if (texnormal != null)
                        {
                            SetFaceMaterial2(vertex_offset + Math.Abs(v2i) - 1, vertex_offset + Math.Abs(v3i) - 1, vertex_offset + Math.Abs(v4i) - 1,
                                texnormal[j * 8 + 2], texnormal[j * 8 + 2 + 1],
                                texnormal[j * 8 + 4], texnormal[j * 8 + 4 + 1],
                                texnormal[j * 8 + 6], texnormal[j * 8 + 6 + 1],
                                mat, geom_input, pFace, ref global_vertex_count);
                        }
                        break;
                    case 2:
                        if (v1i == v3i || v1i == v4i || v3i == v4i) continue;
                        CreateFace(v1i, 0, v3i, v4i, geom_input, vertex_offset, ref pFace);
                        if (texnormal != null)
                        {
                            SetFaceMaterial2(vertex_offset + Math.Abs(v1i) - 1, vertex_offset + Math.Abs(v3i) - 1, vertex_offset + Math.Abs(v4i) - 1,
                                texnormal[j * 8 + 0], texnormal[j * 8 + 1],
                                texnormal[j * 8 + 4], texnormal[j * 8 + 4 + 1],
                                texnormal[j * 8 + 6], texnormal[j * 8 + 6 + 1],
                                mat, geom_input, pFace, ref global_vertex_count);
                        }
                        break;
                    case 3:
                        if (v2i == v1i || v2i == v4i || v1i == v4i) continue;
                        CreateFace(v1i, v2i, 0, v4i, geom_input, vertex_offset, ref pFace);
                        if (texnormal != null)
                        {
                            SetFaceMaterial2(vertex_offset + Math.Abs(v1i) - 1, vertex_offset + Math.Abs(v2i) - 1, vertex_offset + Math.Abs(v4i) - 1,
                                texnormal[j * 8 + 0], texnormal[j * 8 + 1],
                                texnormal[j * 8 + 2], texnormal[j * 8 + 2 + 1],
                                texnormal[j * 8 + 6], texnormal[j * 8 + 6 + 1],
                                mat, geom_input, pFace, ref global_vertex_count);
                        }
                        break;
                    case 4:
                        if (v2i == v3i || v2i == v1i || v3i == v1i) continue;
                        CreateFace(v1i, v2i, v3i, 0, geom_input, vertex_offset, ref pFace);
                        if (texnormal != null)
                        {
                            SetFaceMaterial2(vertex_offset + Math.Abs(v1i) - 1, vertex_offset + Math.Abs(v2i) - 1, vertex_offset + Math.Abs(v3i) - 1,
                                texnormal[j * 8 + 0], texnormal[j * 8 + 1],
                                texnormal[j * 8 + 2], texnormal[j * 8 + 2 + 1],
                                texnormal[j * 8 + 4], texnormal[j * 8 + 4 + 1],
                                mat, geom_input, pFace, ref global_vertex_count);
                        }
                        break;
                }

                var r4 = API_Save.SUGeometryInputFaceSetLayer(geom_input, pFace, GetActiveLayer());
                // Without texture coordinates the material is projected through the face normal,
                // the same way DrawFace4 does, using the already transformed v1 as origin.
                if (texnormal == null)
                {
                    var Material2World = new MiviTro.Geometry.Matrix();
                    Material2World.ApplyECS2WCS(normal);
                    Material2World.Multiply(CurrentMatrix);
                    SetFaceMaterial(v1, Material2World, PenStyle.MaterialMatrix, mat, geom_input, pFace, ref global_vertex_count);
                }
            }
            while (PenStyleStack.Count > lastindex) PopPenstyle();
            return DrawStatus.Successed;

        }

        /// <summary>
        /// Maps the unit square's corners, divides each by z unless it is about zero, and tests oi
        /// - oj + ok - ol, which is zero when the images form a parallelogram. For the identity
        /// matrix A = 0 - 1 + 1 - 0 = 0, so it reports no distortion.
        /// </summary>
        private static bool IsMatrixDistorted(MiviTro.Geometry.Matrix m)
        {
            double equal = Globals.Default3DMatrixEquality;
            gPoint oi = m.Transform(new gPoint(0, 0, 0));
            gPoint oj = m.Transform(new gPoint(1, 0, 0));
            gPoint ok = m.Transform(new gPoint(1, 1, 0));
            gPoint ol = m.Transform(new gPoint(0, 1, 0));

            if (!Globals.AreEqual(oi.z, 0.0, equal))
                oi /= oi.z;

            if (!Globals.AreEqual(oj.z, 0.0, equal))
                oj /= oj.z;

            if (!Globals.AreEqual(ok.z, 0.0, equal))
                ok /= ok.z;

            if (!Globals.AreEqual(ol.z, 0.0, equal))
                ol /= ol.z;

            double A = oi.x - oj.x + ok.x - ol.x;
            double B = oi.y - oj.y + ok.y - ol.y;

            if (Math.Abs(A) < equal && Math.Abs(B) < equal)
                return false;
            return true;
        }

        /// <summary>
        /// Returns a copy of m whose offset is rebuilt from m.Offset with its z negated as the
        /// second argument; m itself is not changed.
        /// </summary>
        private static MiviTro.Geometry.Matrix MatrixAs2d(MiviTro.Geometry.Matrix m)
        {
            return new MiviTro.Geometry.Matrix(m) { Offset = new gPoint(m.Offset, -m.Offset.z) };
        }

        /// <summary>
        /// Assigns material with three UV pairs tied to the given absolute vertex indices; it adds
        /// no vertices and does nothing when material is zero.
        /// </summary>
        private static void SetFaceMaterial2(int i1, int i2, int i3, double tp1x, double tp1y, double tp2x, double tp2y, double tp3x, double tp3y, nint material, nint geom_input, System.IntPtr index, ref int global_vertex_count)
        {
            if (material == System.IntPtr.Zero)
            {
                return;
            }
            var face_data = new SUMaterialInput { material = material };
            face_data.num_uv_coords = new nint(3);
            face_data.uv_coords_1_x = tp1x;
            face_data.uv_coords_1_y = tp1y;
            face_data.uv_coords_2_x = tp2x;
            face_data.uv_coords_2_y = tp2y;
            face_data.uv_coords_3_x = tp3x;
            face_data.uv_coords_3_y = tp3y;
            face_data.vertex_indice_1 = new nint(i1);
            face_data.vertex_indice_2 = new nint(i2);
            face_data.vertex_indice_3 = new nint(i3);
            var r5 = API_Save.SUGeometryInputFaceSetFrontMaterial(geom_input, index, ref face_data);
            var r6 = API_Save.SUGeometryInputFaceSetBackMaterial(geom_input, index, ref face_data);

        }

        /// <summary>
        /// With no MaterialMatrix the face just gets the material. Otherwise the origin is moved
        /// into the face's own frame, four reference points of the unit square offset by it are
        /// appended to geom_input, and the UVs at those points come from the material matrix. The
        /// UV records index the four new vertices from global_vertex_count, so callers must already
        /// have counted their face vertices.
        /// </summary>
        private static void SetFaceMaterial(gPoint origin, MiviTro.Geometry.Matrix ecs2world, MiviTro.Geometry.Matrix MaterialMatrix, nint material, nint geom_input, nint index, ref int global_vertex_count)
        {
            if (material == nint.Zero)
            {
                return;
            }
            var face_data = new SUMaterialInput { material = material };

            if (MaterialMatrix != null)
            {
                gPoint aa = new gPoint();
                MiviTro.Geometry.Matrix m2 = ecs2world.GetInvertion();
                aa = m2.Transform(origin);
                // When the material matrix is invertible, the origin's z and the matrix offset are
                // flattened so texture placement depends only on the in-plane position.
                if (!Globals.AreEqual(MaterialMatrix.Determinant(), 0.0, Globals.Default3DMatrixEquality))
                {
                    aa.z = 0.0;
                    MaterialMatrix = MatrixAs2d(MaterialMatrix);
                }

                gPoint p0 = ecs2world.Transform((new gPoint(0, 0, 0)) + aa);
                gPoint p1 = ecs2world.Transform((new gPoint(1, 0, 0)) + aa);
                gPoint p2 = ecs2world.Transform((new gPoint(1, 1, 0)) + aa);
                gPoint p3 = ecs2world.Transform((new gPoint(0, 1, 0)) + aa);
                var s1 = API_Save.SUGeometryInputAddVertexRef(geom_input, p0);
                var s2 = API_Save.SUGeometryInputAddVertexRef(geom_input, p1);
                var s3 = API_Save.SUGeometryInputAddVertexRef(geom_input, p2);
                var s4 = API_Save.SUGeometryInputAddVertexRef(geom_input, p3);

                MiviTro.Geometry.gPoint VMax = MaterialMatrix.Transform((new MiviTro.Geometry.gPoint(0, 0, 0)) + aa);
                if (!Globals.AreEqual(VMax.z, 0.0, Globals.Default3DMatrixEquality))
                    VMax /= VMax.z;

                MiviTro.Geometry.gPoint VMin = MaterialMatrix.Transform((new MiviTro.Geometry.gPoint(1, 0, 0)) + aa);
                if (!Globals.AreEqual(VMin.z, 0.0, Globals.Default3DMatrixEquality))
                    VMin /= VMin.z;

                MiviTro.Geometry.gPoint n3p2 = MaterialMatrix.Transform((new MiviTro.Geometry.gPoint(1, 1, 0)) + aa);
                if (!Globals.AreEqual(n3p2.z, 0.0, Globals.Default3DMatrixEquality))
                    n3p2 /= n3p2.z;

                MiviTro.Geometry.gPoint n3p3 = MaterialMatrix.Transform((new MiviTro.Geometry.gPoint(0, 1, 0)) + aa);
                if (!Globals.AreEqual(n3p3.z, 0.0, Globals.Default3DMatrixEquality))
                    n3p3 /= n3p3.z;

                face_data.num_uv_coords = new nint(4);
                face_data.uv_coords_1_x = VMax.x;
                face_data.uv_coords_1_y = VMax.y;
                face_data.uv_coords_2_x = VMin.x;
                face_data.uv_coords_2_y = VMin.y;
                face_data.uv_coords_3_x = n3p2.x;
                face_data.uv_coords_3_y = n3p2.y;
                face_data.uv_coords_4_x = n3p3.x;
                face_data.uv_coords_4_y = n3p3.y;
                face_data.vertex_indice_1 = new nint(global_vertex_count);
                face_data.vertex_indice_2 = new nint(global_vertex_count + 1);
                face_data.vertex_indice_3 = new nint(global_vertex_count + 2);
                face_data.vertex_indice_4 = new nint(global_vertex_count + 3);
                // Advances the caller's count by the four reference vertices added above.
                global_vertex_count = global_vertex_count + 4;
            }
            var r5 = API_Save.SUGeometryInputFaceSetFrontMaterial(geom_input, index, ref face_data);
            var r6 = API_Save.SUGeometryInputFaceSetBackMaterial(geom_input, index, ref face_data);
        }

        /// <summary>
        /// Converts a triangle strip into its outline first. CCW types are treated as negative area
        /// and CW as positive; other types compute the area, and a negative area reverses the
        /// points so faces are built with one winding.
        /// </summary>
        public override void DrawSolidPolygon(object sender, gPoints _inpoints, PolygonType ptype)
        {
            gPoints points = new gPoints();
            points.AddRange(_inpoints);
            if (ptype == PolygonType.TriangleStrip)
            {
                points = MiviTro.Geometry.gPoints.TrigleStripToPolygon(_inpoints);              
            }

            double area = 0;
            if (ptype == PolygonType.Simple_CCW || ptype == PolygonType.Simple_CCW_SUPPORT_TRISTRIP) area = -1;
            else if (ptype == PolygonType.Simple_CW) area = 1;
            else area = points.Area();

            var dir = new MiviTro.Geometry.Vector(0, 0, area < 0 ? -1 : 1) * -1.0;
            if (area < 0)
            {
                points.Reverse();
            }

            // Duplicate and collinear points and a repeated closing point are removed; fewer than
            // 3 points left means no face.
            points.RemoveEqualPoints();
            points.RemoveInLinePoints();
            if (points.IsClosed())
            {
                points.RemoveLast();
            }
            if (points.Count < 3)
                return;

            CurrentMatrix.Transform(points);

            System.IntPtr loopInput = System.IntPtr.Zero;
            API_Save.SULoopInputCreate(ref loopInput);

            System.IntPtr face_index = System.IntPtr.Zero;
            var index = 0;
            for (int i = 0; i < points.Count; i++)
            {
                var s1 = API_Save.SUGeometryInputAddVertexRef(geom_input, points[i]);

                // Vertices are numbered from global_vertex_count, and every edge is hidden, so the
                // face shows no outline of its own.
                var s2 = API_Save.SULoopInputAddVertexIndex(loopInput, new nint(global_vertex_count + i));
                var r8 = API_Save.SULoopInputEdgeSetHidden(loopInput, new nint(index), true);

                index++;
            }

            var material = GetMaterial(PenStyle);

            API_Save.SUGeometryInputAddFace(geom_input, ref loopInput, ref face_index);
            var r4 = API_Save.SUGeometryInputFaceSetLayer(geom_input, face_index, GetActiveLayer());

            // The count is advanced before SetFaceMaterial, which appends its reference vertices
            // after this polygon's.
            global_vertex_count += points.Count;

            SetFaceMaterial(points[0], CurrentMatrix, PenStyle.MaterialMatrix, material, geom_input, face_index, ref global_vertex_count);
        }

        /// <summary>
        /// Only filled polygons produce output, as a single face; outlines without fill add nothing
        /// here.
        /// </summary>
        public override void DrawPolygon(object sender, gPoints points, MiviTro.Geometry.Vector PlaneNormal, bool FillOn)
        {
            if (!FillOn)
            {
                return;
            }

            DrawSolidPolygon(sender, points, PolygonType.Simple);
        }

        /// <summary>
        /// The image becomes the material of a cWidth by cHeight rectangle, and the matrix scales
        /// by 1 / cWidth and 1 / cHeight so the rectangle spans one texture repeat: with width 200,
        /// corner (200, 0) maps to u = 1. This pen is new rather than copied from the current one.
        /// </summary>
        public override void DrawImage(object sender, ImageBind cImage, double cWidth, double cHeight)
        {
            vdGdiPenStyle pstyle = new vdGdiPenStyle();

            MiviTro.Geometry.Matrix mm = new MiviTro.Geometry.Matrix();
            mm.ScaleMatrix(1.0 / cWidth, 1.0 / cHeight, 1);
            pstyle.MaterialBind = cImage;
            pstyle.MaterialMatrix = mm;
            PushPenstyle(pstyle);

            gPoints plist = new gPoints();
            plist.Add(new gPoint());
            plist.Add(new gPoint(cWidth, 0));
            plist.Add(new gPoint(cWidth, cHeight));
            plist.Add(new gPoint(0, cHeight));
            plist.Add(new gPoint());
            DrawSolidPolygon(sender, plist, PolygonType.Simple);

            PopPenstyle();
        }

        /// <summary>
        /// Copies the current pen and adds the image with a matrix built from the image size times
        /// scale, rotated by angle and inverted, which maps polygon points into one repeat of the
        /// image.
        /// </summary>
        public override void DrawImagePolygon(object sender, ImageBind cImage, double angle, MiviTro.Geometry.Vector scale, gPoints inpoints)
        {
            vdGdiPenStyle pstyle = new vdGdiPenStyle(PenStyle);
            pstyle.MaterialBind = cImage;
            pstyle.MaterialMatrix = new MiviTro.Geometry.Matrix();
            pstyle.MaterialMatrix.ScaleMatrix(cImage.Width * scale.x, cImage.Height * scale.y, scale.z);
            pstyle.MaterialMatrix.RotateZMatrix(angle);
            pstyle.MaterialMatrix.Invert();
            PushPenstyle(pstyle);
            DrawSolidPolygon(sender, inpoints, PolygonType.Simple);
            PopPenstyle();
        }

        /// <summary>
        /// Returns without output unless DrawStrings is set. The thickness is read before
        /// GlobalStyle replaces style, and underline, strike-out and overline are drawn as edges
        /// before any glyph.
        /// </summary>
        public override void DrawString(object sender, grTextStyle style, grTextStyleExtra extra, string str, Box textBox)
        {
            if ((mDrawFlags & DrawFlags.DrawStrings) != DrawFlags.DrawStrings) return;

            var ls = style.Thickness;
            style = style.GlobalStyle(extra);
            extra = style.Extra;

            Box baseTextBox = new Box(textBox != null ? textBox : style.GetBaseTextBox(str, extra));
            if (extra.IsUnderLine)
            {
                DrawLine(this, new gPoint(baseTextBox.Left, -style.Ascent * 0.2 - style.Ascent - style.TopLeftOffsetY), new gPoint(baseTextBox.Right, -style.Ascent * 0.2 - style.Ascent - style.TopLeftOffsetY));
            }
            if (extra.IsStrikeOut)
            {
                DrawLine(this, new gPoint(baseTextBox.Left, (baseTextBox.Top + baseTextBox.Bottom) / 2.0), new gPoint(baseTextBox.Right, (baseTextBox.Top + baseTextBox.Bottom) / 2.0));
            }
            if (extra.IsOverLine)
            {
                DrawLine(this, new gPoint(baseTextBox.Left, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY), new gPoint(baseTextBox.Right, style.Ascent * 1.2 - style.Ascent - style.TopLeftOffsetY));
            }

            // SHX and then TrueType drawing are tried first; the glyph outline path below runs
            // only when both return false and a draw font exists.
            if (style.DrawSHXString(sender, this, extra, str)) return;
            if (style.DrawTTFString(sender, (vdRender)this, extra, str)) return;

            if (style.DrawFont == null)
                return;

            // Line breaks add nothing and do not advance the glyph matrix.
            char[] chars = style.StringToCharArray(str, true);
            var m = new MiviTro.Geometry.Matrix();
            for (int i = 0; i < chars.Length; i++)
            {
                char ch = chars[i];
                switch (ch)
                {
                    case '\n':
                        continue;
                    case '\r':
                        continue;
                }


                // Each glyph is drawn under a matrix that accumulates the advances. The matrix is
                // pushed here and popped in both branches, so a missing glyph leaves no push behind.
                PushMatrix(m);
                ShapeInfo shi = style.getShapeInfo(ch, null);

                if (shi != null)
                {

                    // Each outline with two or more points becomes an extruded polyline wall and a
                    // hatch child; the hatch is drawn at the base and, for a non-zero thickness,
                    // again raised by it to cap the extrusion.
                    grHatch hatch = new grHatch();
                    foreach (gPoints pts in shi.mlinesegments)
                    {
                        if (pts.Count <= 1) continue;

                        hatch.Childs.AddItem(new grPLine() { Points = pts });
                        DrawPLine(sender, pts, ls);
                    }

                    hatch.Draw(this);
                    if (ls != 0)
                    {
                        MiviTro.Geometry.Matrix offsetMatrix = new MiviTro.Geometry.Matrix();
                        offsetMatrix.TranslateMatrix(0, 0, ls);
                        PushMatrix(offsetMatrix);
                        hatch.Draw(this);
                        PopMatrix();
                    }

                    PopMatrix();

                    // The advance is applied to m after the pop, so it affects only the following
                    // glyphs.
                    m.TranslateMatrix(shi.advance_x, shi.advance_y, 0);
                }
                else
                {
                    PopMatrix();
                }
            }
        }

        /// <summary>
        /// Turns each segment into an edge and groups consecutive edges into curves. Clean-up and
        /// transform happen before the DrawLines check, so a disabled flag still pays for them.
        /// </summary>
        public override void DrawPLine(object sender, gPoints _points)
        {
            SUResult result = SUResult.SU_ERROR_NONE;
            gPoints points = _points.Clone() as gPoints;
            points.RemoveEqualPoints();
            points.RemoveInLinePoints();
            CurrentMatrix.Transform(points);
            if ((mDrawFlags & DrawFlags.DrawLines) != DrawFlags.DrawLines) return;
            vdArray<nint> edges = new vdArray<nint>();
            for (int i = 0; i < points.Count - 1; i++)
            {
                var p1 = points[i];
                var p2 = points[i + 1];
                // A segment shorter than 0.001 in transformed units closes the current curve and
                // starts a new one.
                if (p1.Distance3D(p2) < 0.001)
                {
                    closecurve(edges);
                }
                else
                {
                    var skP1 = new SUPointskp(p1);
                    var skP2 = new SUPointskp(p2);

                    nint edge = System.IntPtr.Zero;
                    try
                    {
                        result = API_Save.SUEdgeCreate(ref edge, ref skP1, ref skP2);
                        // An edge whose creation, layer or hidden step fails is left out of the
                        // curve; an exception is swallowed and the edge is kept only if a handle
                        // was produced.
                        if (result != SUResult.SU_ERROR_NONE || edge == System.IntPtr.Zero) continue;

                        nint el = nint.Zero;
                        if (result == SUResult.SU_ERROR_NONE)
                            el = API_Save.SUEdgeToDrawingElement(edge);

                        if (el != nint.Zero)
                            result = API_Save.SUDrawingElementSetLayer(el, GetActiveLayer());
                        if (!CurrentObjectVisible && result == SUResult.SU_ERROR_NONE)
                            result = API_Save.SUDrawingElementSetHidden(el, true);
                        if (result != SUResult.SU_ERROR_NONE)
                            continue;

                    }
                    catch
                    {

                    }
                    if (edge != System.IntPtr.Zero)
                    {
                        edges.AddItem(edge);
                    }
                }
            }
            // Whatever edges remain form the final curve.
            closecurve(edges);
        }

        /// <summary>
        /// Turns the collected edges into one curve in entities. The list is emptied even when
        /// curve creation fails, and an empty list does nothing.
        /// </summary>
        private void closecurve(MiviTro.Generics.vdArray<nint> edges)
        {
            if (edges.Count == 0) return;
            var ed = new nint[edges.Count];
            Array.Copy(edges.ArrayItems, ed, ed.Length);
            edges.RemoveAll();
            nint curve = System.IntPtr.Zero;
            var res = API_Save.SUCurveCreateWithEdges(ref curve, ed, new nint(ed.Length));
            if (res == SUResult.SU_ERROR_NONE)
            {
                API_Save.SUEntitiesAddCurves(entities, new nint(1), new nint[] { curve });
            }
        }

        /// <summary>
        /// A line is drawn as a two-point polyline, so it becomes a single-edge curve.
        /// </summary>
        public override void DrawLine(object sender, MiviTro.Geometry.gPoint sp, MiviTro.Geometry.gPoint ep)
        {
            DrawPLine(sender, new gPoints(new gPoint[] { sp, ep }));
        }
        /// <summary>
        /// Rays and infinite lines produce no output.
        /// </summary>
        public override void DrawInfinityLine(object sender, MiviTro.Geometry.gPoint basept, MiviTro.Geometry.Vector direction, bool isRay)
        {
        }
    }
}
