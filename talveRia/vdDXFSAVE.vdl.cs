/*
 * Writes the DXF group-code records, through AddRecord, for the BLOCKS section, the ENTITIES
 * section and several entity kinds: layout viewports, helices, leaders, rays and xlines, and proxy
 * figures. AddBlocks emits the model-space block, one block per paper layout, the document blocks,
 * the dimension blocks found in dimsDict and, when custom objects are not exploded on save, one
 * vdExplode_ block per proxy figure. addentities then writes the model figures and the active
 * layout's paper-space viewport and figures. Both walk the layouts with the same *Paper_Space and
 * *Paper_SpaceN naming, and owner handles come from BlockHandles looked up by those names, so the
 * two must stay in step. Per-figure output is dispatched by GetFigureType in addblkentities and
 * addentities, and AddProxyEntity can call back into addentities for exploded parts.
 */
using System;
using System.Collections;
using System.Globalization;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.Generics;

namespace talveRia
{
	public partial class vdDXFSAVE
	{
		#region MiviTro Save Part

        /// <summary>
        /// Writes one VIEWPORT entity describing a layout's view. MatrixViewProperties derives the
        /// view target, direction and twist from World2ViewMatrix and ViewCenter, while ViewCenter
        /// and ViewSize give the center and height. The new handle is paired with the block name in
        /// viewporthandles, and belongs becomes the owner in group 330.
        /// </summary>
        private void AddViewport(MiviTro.Professional.vdPrimaries.vdLayout lay, string name, int count, string belongs)
		{
			int renderMode=0;

            // Maps the layout render mode to the DXF render mode code; any mode not listed here,
            // such as Wire2dGdiPlus, keeps 0.
            if (lay.RenderMode == MiviTro.Render.vdRender.Mode.DefRenderMode) renderMode = 0;
            else if (lay.RenderMode == MiviTro.Render.vdRender.Mode.Wire3d) renderMode = 1;
            else if (lay.RenderMode == MiviTro.Render.vdRender.Mode.Hide) renderMode = 2;
            else if (lay.RenderMode == MiviTro.Render.vdRender.Mode.Shade) renderMode = 3;
            else if (lay.RenderMode == MiviTro.Render.vdRender.Mode.ShadeOn) renderMode = 5;

			gPoint center;
			Vector direction;
			double twist;
			MatrixViewProperties(lay.World2ViewMatrix, lay.ViewCenter, out center, out direction, out twist);

            AddRecord(0, "VIEWPORT");
            string handle = (new vdHandle(this.MainDoc.CreateNewHandle())).ToStringValue();
            AddRecord(5, handle);

            viewporthandles.AddItem(new BlkRecord(name, handle));

            AddRecord(330, belongs);

			AddRecord(100, "AcDbEntity");
            AddRecord(67, "1");
			AddRecord(8, "0");

			AddRecord(100, "AcDbViewport");

            gPoint pt = lay.ViewCenter;
            // The view center is written both as the viewport center (10/20) and as the view
            // center (12/22).
            AddRecord(10, pt.x);
            AddRecord(20, pt.y);
			AddRecord(40, 24.97);
			AddRecord(41, lay.ViewSize);
			AddRecord(68, "1");
			AddRecord(69, "1");
            AddRecord(12, pt.x); 
            AddRecord(22, pt.y); 
            AddRecord(13, 0.0); 
            AddRecord(23, 0.0); 
            AddRecord(14, 1.0);
            AddRecord(24, 1.0); 
            AddRecord(15, 1.0); 
            AddRecord(25, 1.0); 
			// Groups 16/26/36 carry the view direction and 17/27/37 the target point, both
			// computed from the view matrix above.
			AddRecord(16, direction.x);
            AddRecord(26, direction.y);
			AddRecord(36, direction.z);
			AddRecord(17, center.x);
			AddRecord(27, center.y);
			AddRecord(37, center.z);
			AddRecord(42, 50.0);
			AddRecord(43, 0.0);
			AddRecord(44, 0.0);
			AddRecord(45, lay.ViewSize);
			AddRecord(50, 0.0);
			// The twist comes out of MatrixViewProperties in radians, while group 51 expects
			// degrees.
			AddRecord(51, MiviTro.Geometry.Globals.RadiansToDegrees(twist));
			AddRecord(72, "1000");
			AddRecord(90, (0x8020+lay.PerspectiveMod.GetHashCode()).ToString());
			AddRecord(1, "");
			AddRecord(281, renderMode.ToString());
			AddRecord(71, "1");
			AddRecord(74, "0");
			AddRecord(110, 0.0);
			AddRecord(120, 0.0);
			AddRecord(130, 0.0);
			AddRecord(111, 1.0);
            AddRecord(121, 0.0);
            AddRecord(131, 0.0);
            AddRecord(112, 0.0);
            AddRecord(122, 1.0);
			AddRecord(132, 0.0);
            AddRecord(79, "0");
			AddRecord(146, 0.0);
            // A visual style handle (348) from GetVisualStyleHandle is added only for render modes
            // other than DefRenderMode and Wire2dGdiPlus.
            if (lay.RenderMode != vdRender.Mode.DefRenderMode && lay.RenderMode != vdRender.Mode.Wire2dGdiPlus)
            {
                AddRecord(348, GetVisualStyleHandle(lay.RenderMode));
            }
        }

		/// <summary>
		/// Writes every non-deleted figure of a collection by its GetFigureType category, ticking
		/// the progress meter once per non-deleted figure; owner and add67 are passed unchanged to
		/// each writer. Unlike addentities it has no attrib case, so figures of that type produce
		/// no output here, and it never opens or closes a section.
		/// </summary>
		private void addblkentities(MiviTro.Professional.vdCollections.vdEntities FromWhere, string owner, bool add67)
		{
			// Numbered from 1 on each call and advanced only by viewport figures, so the third
			// viewport in a collection receives 3; proxies get the current value.
			int viewportcount=1;
			foreach(vdFigure ent in FromWhere )
			{
				if (ent.Deleted) continue;
				MainDoc.MeterProgress.Progress();
				switch (GetFigureType(ent))
				{
                    case figuretype.line:
                        AddLine(ent, owner, add67);
						break;
                    case figuretype.circle:
                        AddCircle(ent, owner, add67);
						break;
                    case figuretype.arc:
						AddArc(ent, owner, add67);
						break;
                    case figuretype.ellipse:
						AddEllipse(ent, owner, add67);
						break;
                    case figuretype.polyline:
						AddPolyline(ent, owner, add67);
						break;
                    case figuretype.text:
						AddText(ent, owner, add67);
						break;
                    case figuretype.Mtext:
						AddMText(ent, owner, add67, "");
						break;
                    case figuretype.dimension:
						AddDimension(ent, owner, add67);
						break;
                    case figuretype.insert:
						AddInsert(ent, owner, add67);
						break;
                    case figuretype.polyhatch:
						AddPolyhatch(ent, owner, add67);
						break;
                    case figuretype.rect:
						AddRect(ent, owner, add67);
						break;
                    case figuretype.polyface:
						AddPolyface(ent, owner, add67);
						break;
                    case figuretype.multiline:
						AddMultiline(ent, owner, add67);
						break;
                    case figuretype.attdef:
						AddAttrib(ent, owner, add67);
						break;
                    case figuretype.image:
						AddImage(ent, owner, add67);
						break;
                    case figuretype.point:
						AddPoint(ent, owner, add67);
						break;
                    case figuretype.vd3dface:
						Add3DFace(ent, owner, add67);
						break;
                    case figuretype.Infinity:
						AddInfinity(ent, owner, add67);
						break;
                    case figuretype.Leader:
						AddLeader(ent, owner, add67);
						break;
                    case figuretype.helix:
						AddHelix(ent, owner, add67);
						break;
                    case figuretype.viewport:
						AddEntityViewport(ent, owner, viewportcount, add67);
						viewportcount ++;
						break;
                    // Proxy and unknown figures share AddProxyEntity, which either inlines their
                    // exploded parts or inserts the matching vdExplode_ block.
                    case figuretype.Proxy:
						AddProxyEntity(ent, owner, viewportcount, add67);
						break;
                    case figuretype.ArcText:
                        AddArcAlignedText(ent, owner, add67);
                        break;
                    case figuretype.unknown:
						AddProxyEntity(ent, owner, viewportcount, add67);
						break;
				}
			}
		}
        /// <summary>
        /// Writes the whole BLOCKS section in a fixed order: the *Model_Space header, one block per
        /// layout, every non-deleted document block, the dimension blocks, and the exploded proxy
        /// blocks. The model-space block and the *Paper_Space block are written empty because their
        /// figures go to the ENTITIES section from addentities; numbered layouts carry their
        /// viewport and figures inside the block.
        /// </summary>
        private void AddBlocks()
        {
            AddRecord(0, "SECTION");

            AddRecord(2, "BLOCKS");

            AddRecord(0, "BLOCK");
            AddRecord(5, ((new vdHandle(MainDoc.CreateNewHandle())).ToStringValue()));
            // The owner handle (330) is the block record handle held under the block name, so
            // every name used here must match the names under which BlockHandles stores its
            // handles.
            string handle = BlockHandles.FindHandleFromBlockTable("*Model_Space");

            AddRecord(330, handle);
            AddRecord(100, "AcDbEntity");

            AddRecord(8, StringToDXF(ValidateTableName(MainDoc.ActiveLayer.Name)));

            AddRecord(100, "AcDbBlockBegin");
            AddRecord(2, "*Model_Space");
            AddRecord(70, "0");
            AddRecord(71, "0");
            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(30, 0.0);
            AddRecord(3, "*Model_Space");
            AddRecord(1, "");
            // The model-space block body is empty; model figures are written in the ENTITIES
            // section instead.
            AddRecord(0, "ENDBLK");

            AddRecord(5, (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
            AddRecord(330, handle);
            AddRecord(100, "AcDbEntity");
            AddRecord(67, "1");
            AddRecord(8, StringToDXF(ValidateTableName(MainDoc.ActiveLayer.Name)));
            AddRecord(100, "AcDbBlockEnd");

            // count counts the layouts written so far; count52 numbers only the extra
            // *Paper_SpaceN blocks, starting at 0.
            int count52 = 0;
            int count = 0;

            string lname = "";
            foreach (vdLayout layt in MainDoc.LayOuts)
            {
                if (layt.Deleted) continue;
                if (layt is MiviTro.Professional.vdPrimaries.vdLayoutSplit) continue;
                // For version 14 only the first eligible layout is written, and it is always named
                // *Paper_Space.
                if (version == 14 && count == 1)
                    break;
                
                bool b2000 = false;
                // Naming trace with layouts Layout1, Layout2, Layout3: if model is active they
                // become *Paper_Space, *Paper_Space0, *Paper_Space1; if Layout2 is active they
                // become *Paper_Space0, *Paper_Space, *Paper_Space1. b2000 marks the numbered
                // ones.
                if (MainDoc.ActiveLayOut.Name.ToLower(CultureInfo.InvariantCulture) =="model")
                {
                    if (count == 0)
                        lname = "*Paper_Space";
                    else
                    {
                        lname = "*Paper_Space" + count52.ToString();
                        b2000 = true;
                    }
                }
                else
                    if (version == 14)
                        lname = "*Paper_Space";
                    else
                        if (layt.Name == MainDoc.ActiveLayOut.Name ||  (MainDoc.ActiveLayOut is MiviTro.Professional.vdPrimaries.vdLayoutSplit && layt == GetSplitPaperLayout()))
                            lname = "*Paper_Space";
                        else
                        {
                            lname = "*Paper_Space" + count52.ToString();
                            b2000 = true;
                        }
                count++;

                AddRecord(0, "BLOCK");
                AddRecord(5, ((new vdHandle(MainDoc.CreateNewHandle())).ToStringValue()));
                handle = BlockHandles.FindHandleFromBlockTable(lname);
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, StringToDXF(ValidateTableName(MainDoc.ActiveLayer.Name)));

                AddRecord(100, "AcDbBlockBegin");
                AddRecord(2, lname);
                AddRecord(70, "0"); //Bit-coded; this value is not normally stored in the DXF file
                AddRecord(71, "0");
                AddRecord(10, 0.0);
                AddRecord(20, 0.0);
                AddRecord(30, 0.0);
                AddRecord(3, lname);
                AddRecord(1, "");
                // Only numbered layouts write their viewport and figures here, with add67 true;
                // the *Paper_Space layout's content is written by addentities.
                if (b2000)
                {
                    // count52 + 1 is passed as the viewport count before count52 advances, so the
                    // next numbered layout gets the next suffix.
                    AddViewport(layt, lname, count52 + 1, handle);
                    addblkentities(layt.Entities, handle, true);
                    count52++;
                }
                AddRecord(0, "ENDBLK");
                AddRecord(5, (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(67, "1");
                AddRecord(8, StringToDXF(ValidateTableName(MainDoc.ActiveLayer.Name)));
                AddRecord(100, "AcDbBlockEnd");
            }

            foreach (vdBlock blk in MainDoc.Blocks)
            {
                if (blk.Deleted) continue;
                MainDoc.MeterProgress.Progress();
                AddRecord(0, "BLOCK");
                AddRecord(5, blk.Handle.ToStringValue());
                handle = BlockHandles.FindHandleFromBlockTable(blk.Name);
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, "0");

                AddRecord(100, "AcDbBlockBegin");
                AddRecord(2, StringToDXF(ValidateTableName(blk.Name)));
                // Flag 70 is 4 for an external reference, otherwise 2 when the block holds an
                // attribute definition, else 0.
                if (blk.IsXref)
                    AddRecord(70, "4");
                else
                {
                    if (blk.Contains(typeof(MiviTro.Professional.vdFigures.vdAttribDef)))
                        AddRecord(70, "2"); //Bit-coded; this value is not normally stored in the DXF file
                    else
                        AddRecord(70, "0");
                }
                // Group 71 is 1 only for an external reference that is unloaded.
                if (blk.IsXref && blk.IsXrefUnloaded)
                    AddRecord(71, "1");
                else
                    AddRecord(71, "0");
                gPoint pt = blk.Origin;
                AddRecord(10, pt.x);
                AddRecord(20, pt.y);
                AddRecord(30, pt.z);
                AddRecord(3, StringToDXF(ValidateTableName(blk.Name)));
                // An external reference stores its path in group 1 and writes no figures; other
                // blocks write their entities owned by their block record handle.
                if (blk.IsXref)
                {
                    string strfil = blk.ExternalReferencePath;
                    AddRecord(1, strfil);
                }
                else
                {
                    AddRecord(1, "");
                    addblkentities(blk.Entities, handle, false);
                }

                AddRecord(0, "ENDBLK");                
                AddRecord(5, (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, "0");
                AddRecord(100, "AcDbBlockEnd");
            }

            // Dimension blocks come from dimsDict; a dimension with no entry or with a null block
            // is skipped.
            foreach (vdDimension dim in dims)
            {
                if (dim.Deleted) continue;
                vdBlock dimblk = null;
                if (!dimsDict.TryGetValue(dim, out dimblk)
                    || dimblk == null) continue;

                AddRecord(0, "BLOCK");
                AddRecord(5, dimblk.Handle.ToStringValue()); 

                handle = BlockHandles.FindHandleFromBlockTable(dimblk.Name);
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, "0");

                AddRecord(100, "AcDbBlockBegin");
                AddRecord(2, dimblk.Name);
                AddRecord(70, "1"); //Bit-coded; this value is not normally stored in the DXF file
                AddRecord(71, "0");
                AddRecord(10, "0.0");
                AddRecord(20, "0.0");
                AddRecord(30, "0.0");
                AddRecord(3, dimblk.Name);
                AddRecord(1, "");
                addblkentities(dimblk.Entities,handle,false);
               
                AddRecord(0, "ENDBLK");
                AddRecord(5, (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
                AddRecord(330, handle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, "0");
                AddRecord(100, "AcDbBlockEnd");
            
            }

            string blkn = "";
            // Proxy blocks are needed only when custom objects are kept as inserts; with
            // ExplodeCustomObjectsOnSave set, AddProxyEntity inlines the exploded parts and no
            // block is written.
            if (!MainDoc.ExplodeCustomObjectsOnSave)
            {
                foreach (DictionaryEntry de in Handlelist)
                {
                    // Only entries that are both proxy figures and vdFigure objects, and whose
                    // Explode returns at least one entity, produce a block.
                    IvdProxyFigure pr = de.Value as IvdProxyFigure;
                    if (pr == null)
                        continue;
                    vdFigure fig = de.Value as vdFigure;
                    if (fig == null)
                        continue;
                    vdEntities expl = fig.Explode();
                    if (expl == null)
                        continue;
                    if (expl.Count < 1)
                        continue;
                    // Extended properties are stripped from every exploded entity here, including
                    // the first.
                    RemoveXproperties(expl, false);
                    AddRecord(0, "BLOCK");
                    string hand = (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
                    AddRecord(5, hand);
                    // vdExplode_ plus the figure handle is the same name AddProxyEntity puts in
                    // its INSERT when the figure has a handle, which ties that insert to this
                    // block.
                    blkn = "vdExplode_" + fig.Handle.ToStringValue();
                    handle = BlockHandles.FindHandleFromBlockTable(blkn);
                    AddRecord(330, handle);
                    AddRecord(100, "AcDbEntity");
                    AddRecord(8, "0");
                    AddRecord(100, "AcDbBlockBegin");
                    AddRecord(2, blkn);
                    AddRecord(70, "0"); //Bit-coded; this value is not normally stored in the DXF file
                    AddRecord(71, "0");
                    AddRecord(10, "0.0");
                    AddRecord(20, "0.0");
                    AddRecord(30, "0.0");
                    AddRecord(3, blkn);
                    AddRecord(1, "");
                    addblkentities(expl, handle, false);

                    AddRecord(0, "ENDBLK");
                    hand = (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
                    AddRecord(5, hand);
                    AddRecord(330, handle);
                    AddRecord(100, "AcDbEntity");
                    AddRecord(8, "0");
                    AddRecord(100, "AcDbBlockEnd");

                }

            }
            AddRecord(0, "ENDSEC");

        }
		/// <summary>
		/// Closes the currently open section with ENDSEC.
		/// </summary>
		private void EndTables()
		{
			AddRecord(0, "ENDSEC");
		}

		/// <summary>
		/// Writes the figures of a collection as entities. With AddInitial true it also opens the
		/// ENTITIES section, appends the paper-space viewport and figures of the relevant layout,
		/// and closes the section. With AddInitial false it only writes the figures, which is how
		/// AddProxyEntity inlines exploded parts into the section already open.
		/// </summary>
		private void addentities(MiviTro.Professional.vdCollections.vdEntities FromWhere, string owner, bool add67, bool AddInitial)
		{
			// Restarts at 1 on each call, including nested calls from AddProxyEntity.
			int viewportcount = 1;
			vdLayout lay; string lname; string newhandle;

			if (AddInitial)
			{
				AddRecord(0, "SECTION");
				AddRecord(2, "ENTITIES");
			}

			foreach (vdFigure ent in FromWhere)
			{
				if (ent.Deleted) continue;
				MainDoc.MeterProgress.Progress();
				switch (GetFigureType(ent))
				{
					case figuretype.line:
                        AddLine(ent, owner, add67);
						break;
					case figuretype.circle:
                        AddCircle(ent, owner, add67);
						break;
					case figuretype.arc:
                        AddArc(ent, owner, add67);
						break;
					case figuretype.ellipse:
                        AddEllipse(ent, owner, add67);
						break;
					case figuretype.polyline:
                        AddPolyline(ent, owner, add67);
						break;
					case figuretype.polyface:
						AddPolyface(ent, owner, add67);
						break;
					case figuretype.text:
                        AddText(ent, owner, add67);
						break;
					case figuretype.Mtext:
                        AddMText(ent, owner, add67, "");
						break;
					case figuretype.dimension:
						AddDimension(ent, owner, add67);
						break;
					case figuretype.insert:
						AddInsert(ent, owner, add67);
						break;
					case figuretype.multiline:
						AddMultiline(ent, owner, add67);
						break;
					case figuretype.polyhatch:
						AddPolyhatch(ent, owner, add67);
						break;
					case figuretype.image:
						AddImage(ent, owner, add67);
						break;
					case figuretype.rect:
						AddRect(ent, owner, add67);
						break;
					// Attributes and attribute definitions both go through AddAttrib.
					case figuretype.attrib:
					case figuretype.attdef:
						AddAttrib(ent, owner, add67);
						break;
					case figuretype.point:
						AddPoint(ent, owner, add67);
						break;
					case figuretype.vd3dface:
						Add3DFace(ent, owner, add67);
						break;
					case figuretype.Infinity:
						AddInfinity(ent, owner, add67);
						break;
					case figuretype.Leader:
						AddLeader(ent, owner, add67);
						break;
					case figuretype.helix:
						AddHelix(ent, owner, add67);
						break;
					case figuretype.viewport:
						AddEntityViewport(ent, owner, viewportcount, add67);
						viewportcount ++;
						break;
					case figuretype.Proxy:
						AddProxyEntity(ent, owner, viewportcount, add67);
						break;
                    case figuretype.ArcText:
                        AddArcAlignedText(ent, owner, add67);
                        break;
                    case figuretype.unknown:
						AddProxyEntity(ent, owner, viewportcount, add67);
						break;
				}
			}

			// Nested calls stop here so the paper-space tail and ENDSEC are written once, by the
			// outer call.
			if (!AddInitial) return;
			lay = this.MainDoc.ActiveLayOut;
			// When model space is active, the first non-deleted layout that is not split supplies
			// the *Paper_Space contents. This matches the naming in AddBlocks.
			if (lay.Name.ToLower(CultureInfo.InvariantCulture) =="model")
			{
				foreach(vdLayout tlay in this.MainDoc.LayOuts)
				{
					if (tlay.Deleted || tlay is vdLayoutSplit) continue;
					lay = tlay;
					break;
				}
			}
            // A split layout has no paper space of its own, so the layout named Layout1, or else
            // the first paper layout, is used in its place.
            if (lay is vdLayoutSplit)
                lay = GetSplitPaperLayout();

			// The paper content written here is owned by the *Paper_Space block record, whose
			// block AddBlocks wrote without entities.
			lname = "*Paper_Space";
			newhandle = BlockHandles.FindHandleFromBlockTable(lname);

            AddSections(owner);
            
            // The viewport is written first, then the layout's figures with add67 true.
            AddViewport(lay, lname, 0, newhandle);
            addblkentities(lay.Entities, newhandle, true);

			AddRecord(0, "ENDSEC");
		}

        private void AddSections(string owner)
        {
        }

        /// <summary>
        /// Returns the layout named Layout1 if found, otherwise the first layout that is neither
        /// deleted nor split, or null when there is none. AddBlocks and addentities both call it,
        /// so they pick the same layout as *Paper_Space.
        /// </summary>
        private vdLayout GetSplitPaperLayout()
        {
            vdLayout found = MainDoc.LayOuts.FindName("Layout1");
            if (found != null) return found;
            foreach (vdLayout tlay in MainDoc.LayOuts)
            {
                if (tlay.Deleted || tlay is vdLayoutSplit) continue;
                return tlay;
            }
            return null;
        }

        /// <summary>
        /// Clears extended properties on the entities of a collection; with KeepFirst true the
        /// entity at index 0 keeps its own. Figures whose XPropertiesRef is null are passed over.
        /// </summary>
        private void RemoveXproperties(vdEntities ents, bool KeepFirst)
        {
            for (int i = 0; i < ents.Count; i++)
            {
                if (i == 0 & KeepFirst) continue;
                vdFigure fig = ents[i];
                if (fig.XPropertiesRef != null)
                {
                    fig.XProperties.RemoveAll();
                }
            }

        }

        /// <summary>
        /// Writes a proxy or unknown figure from its exploded parts; nothing is written when
        /// Explode returns null or an empty collection.
        /// </summary>
        private void AddProxyEntity(vdFigure entity, string owner, int viewportcount, bool add67)
        {
            vdEntities ents = entity.Explode();
            if (ents == null) return;
            if (ents.Count <= 0) return;
            // With explode-on-save the parts become ordinary entities in the current section; the
            // first keeps its extended properties, and viewportcount is not carried into the
            // nested call.
            if (MainDoc.ExplodeCustomObjectsOnSave)
            {
                RemoveXproperties(ents, true);
                addentities(ents, owner, add67, false);
                return;
            }
            // A figure without a handle gets a new one, used for the INSERT block name and as the
            // SEQEND owner.
            string handle = "";
            if (entity.Handle.ToStringValue() == "")
                handle = (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
            else
                handle = entity.Handle.ToStringValue();
            MiviTro.Geometry.Vector po = new MiviTro.Geometry.Vector();
            MiviTro.Geometry.Matrix ma = new MiviTro.Geometry.Matrix();
            ma.ApplyWCS2ECS(po);

            // Otherwise the figure is written as an INSERT at the origin that names the vdExplode_
            // block written by AddBlocks.
            AddRecord(0, "INSERT");  //only blocks in dxf
            addcommonproperties(entity, owner, "AcDbBlockReference", add67, ""); 
            string blkn = "vdExplode_" + handle;
            AddRecord(2, blkn);
            AddRecord(10, "0.0");
            AddRecord(20, "0.0");
            AddRecord(30, "0.0");

            Addxproperties(entity);
            AddURLTool(entity);
            // VDEXTRAPARAM data is added only when the figure has a label or a nonzero pen width;
            // the other writers follow the same rule.
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);

            // A SEQEND follows, owned by the handle used for the insert and placed on the figure's
            // layer.
            AddRecord(0, "SEQEND");
            AddRecord(5, (new vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
            AddRecord(330, handle);
            AddRecord(100, "AcDbEntity");
            AddRecord(8, StringToDXF(ValidateTableName(entity.Layer.Name)));
        }

        /// <summary>
        /// Writes a HELIX as a cubic spline followed by the AcDbHelix data; figures that are not
        /// helices are ignored.
        /// </summary>
        private void AddHelix(vdFigure entity, string owner, bool add67)
        {
            vdHelix el = entity as vdHelix;
            if (el == null) return;
            AddRecord(0, "HELIX");
            addcommonproperties(el, owner, "AcDbSpline", add67, ""); 
            MiviTro.Professional.vdFigures.vdPolyline pol = new vdPolyline();
            // The sample count is 60 divided by Turns, truncated: 3 turns give 20 points, 2.5
            // turns give 24.
            gPoints pts = el.GetSamplePoints((int)(60 / el.Turns), 0);

            // A temporary fitted spline polyline turns the samples into control points and knots
            // through getSplineData; the polyline itself is never written.
            pol.VertexList = new Vertexes(pts); 
            pol.SPlineFlag = VdConstSplineFlag.SFlagFITTING; 
            gPoints p; DoubleArray k; DoubleArray w; Vector t; Vector t1;
            pol.getSplineData(out p, out k, out w, out t, out t1);
            // Control points are moved by the helix ECS matrix into world coordinates before they
            // are written.
            el.ECSMatrix.Transform(p);
            AddRecord(70, 0.0); //Spline-type flag: 1 = Planar spline curve fit to points 2 = Spline is cubic 4 = Rational
            AddRecord(71, 3.0); //Degree of the spline curve
            // Knots are capped at the control point count plus 4, that is degree 3 plus one: 20
            // control points allow at most 24 knots, and the loop below skips any beyond that.
            AddRecord(72, Math.Min(k.Count, p.Count + 3 + 1)); //Number of knots
            AddRecord(73, p.Count); //Number of control points
            AddRecord(74, 0.0); //Number of fit data defined
            AddRecord(42, 0.0000000001); //Tolerance: knot tolerance used for testing input data; default = 0.0000001
            AddRecord(43, 0.0000000001); //Controlpoint tolerance used for testing input data; default = 0.0000001
            int maxn = p.Count + 3 + 1;
            int count = 0;

            foreach (double k1 in k)
            {
                if (count >= maxn) continue;
                AddRecord(40, k1); 
                count ++;
            }

            foreach (gPoint p1 in p)
            {
                AddRecord(10, p1.x);
                AddRecord(20, p1.y);
                AddRecord(30, p1.z);
            }

            AddRecord(100, "AcDbHelix");
            AddRecord(90, "31"); //Radius bit set 11111 (31)
            AddRecord(91, "8"); //# of control points
            // The axis base point, the start point and the extrusion vector as axis direction
            // follow.
            AddRecord(10, el.BaseCenter.x);
            AddRecord(20, el.BaseCenter.y);
            AddRecord(30, el.BaseCenter.z);
            gPoint pointa = el.getStartPoint();

            AddRecord(11, pointa.x);
            AddRecord(21, pointa.y);
            AddRecord(31, pointa.z);

            AddRecord(12, el.ExtrusionVector.x);
            AddRecord(22, el.ExtrusionVector.y);
            AddRecord(32, el.ExtrusionVector.z);

            AddRecord(40, el.TopRadius);
            AddRecord(41, el.Turns);
            AddRecord(42, el.TurnHeight);
            
            // Group 290 is 1 for counter-clockwise twist, otherwise 0.
            if (el.Twist == VdConstHelixTwist.CounterClockWise)
                AddRecord(290, 1);
            else
                AddRecord(290, 0);
            
            // Constraint codes are TurnHeight 0, Turns 1, Height 2; any other value writes no 280
            // group.
            switch (el.Constrain)
            {
                case VdConstHelixConstrain.Height: AddRecord(280, 2); break;
                case VdConstHelixConstrain.TurnHeight: AddRecord(280, 0); break;
                case VdConstHelixConstrain.Turns: AddRecord(280, 1); break;
            }

        }

        /// <summary>
        /// Writes a LEADER entity and, when text is attached, its MTEXT right after it; figures
        /// that are not leaders are ignored.
        /// </summary>
        private void AddLeader(vdFigure entity, string owner, bool add67)
        {
            vdLeader lea = entity as vdLeader;
            if (lea == null) return;

            AddRecord(0, "LEADER");
            addcommonproperties(lea, owner, "AcDbLeader", add67,""); 
            AddRecord(3, lea.Style.Name);
            // Group 71 is 1 for either arrow type, and group 72 below is 1 for either spline type.
            if (lea.LeaderType == vdLeader.DimLeaderType.Line_with_Arrow ||
                (lea.LeaderType == vdLeader.DimLeaderType.Spline_with_arrow))
                AddRecord(71, "1");
            else
                AddRecord(71, "0");

            if (lea.LeaderType == vdLeader.DimLeaderType.Spline_with_arrow ||
                 (lea.LeaderType == vdLeader.DimLeaderType.Spline_with_no_arrow))
            {
                AddRecord(72, "1"); 
                // Groups 73 and 75 depend only on attached text in both branches: 73 is written as
                // 0 only with text, and 75 is 1 with text and 0 without.
                if (lea.LeaderMText != null)
                    AddRecord(73, "0");
                AddRecord(74, "0");
                if (lea.LeaderMText != null)
                    AddRecord(75, "1");
                else
                    AddRecord(75, "0");
            }
            else
            {
                AddRecord(72, "0");
                if (lea.LeaderMText != null)
                    AddRecord(73, "0");
                AddRecord(74, "0");
                if (lea.LeaderMText != null)
                    AddRecord(75, "1");
                else
                    AddRecord(75, "0");
            }

            // Text height and box width come from the attached MTEXT, or 0.0 without it.
            if (lea.LeaderMText != null)
            {
                AddRecord(40, lea.LeaderMText.Height); //	Textheight if text annotation is attached; otherwise zero
                AddRecord(41, lea.LeaderMText.BoxWidth); //	Text in width if text annotation is attached; otherwise zero
            }
            else
            {
                AddRecord(40, "0.0"); //	Textheight if text annotation is attached; otherwise zero
                AddRecord(41, "0.0"); //	Text in width if text annotation is attached; otherwise zero
            }
            Vertexes pts = new Vertexes(lea.VertexList);
            if (lea.LeaderMText != null)
            {
                double rot = lea.LeaderMText.Rotation;
                // With text, the last vertex moves back along the text rotation by TextOffset, and
                // down by TextOffset more when text sits above. Example: last vertex (10,5),
                // rotation 0, offset 0.5 gives (9.5,5).
                pts[pts.Count - 1] = new Vertex(pts.Last().Polar(rot, -lea.TextOffset));
                if (lea.TextIsAbove == VdConstDimTextVerJust.DIMTEXT_ABOVE)
                    pts.Last().y -= lea.TextOffset;

                // Straight leaders gain an extra vertex ArrowSize times ScaleOverall away, along
                // the rotation for left-justified text and the opposite way otherwise: arrow 0.18
                // and scale 1 add (9.68,5) after (9.5,5). Spline leaders instead push the last x
                // by that length.
                if (lea.LeaderType == vdLeader.DimLeaderType.Line_with_Arrow ||
                    lea.LeaderType == vdLeader.DimLeaderType.Line_with_no_arrow)
                {
                    if (lea.LeaderMText.HorJustify == VdConstHorJust.VdTextHorLeft)
                        pts.Add(new Vertex(pts.Last().Polar(rot, lea.ArrowSize * lea.ScaleOverall)));
                    else
                        pts.Add(new Vertex(pts.Last().Polar(rot + 3.1415926535898, lea.ArrowSize * lea.ScaleOverall)));
                }
                else
                    pts.Last().x += lea.ArrowSize * lea.ScaleOverall;
            }

            // Group 76 counts the vertices after these changes, so it includes any added vertex.
            AddRecord(76, pts.Count.ToString());
            foreach (Vertex pt in pts)
            {
                AddRecord(10, pt.x);
                AddRecord(20, pt.y);
                AddRecord(30, pt.z);
            }

            Vector issymdim = lea.ExtrusionVector;
            // The extrusion is written only when it differs from (0,0,1).
            if (!issymdim.x.Equals(0) || !issymdim.y.Equals(0) || !issymdim.z.Equals(1))
            {
                AddRecord(210, issymdim.x);
                AddRecord(220, issymdim.y);
                AddRecord(230, issymdim.z);
            }

            // The horizontal direction is reversed for text that is not left-justified, then
            // written only when it differs from (1,0,0).
            issymdim = lea.HorizontalDirection;
            if (lea.LeaderMText != null)
            {
                if (lea.LeaderMText.HorJustify != VdConstHorJust.VdTextHorLeft)
                    issymdim = issymdim * -1;
            }
            if (!issymdim.AreEqual(new Vector(1, 0, 0)))
            {
                AddRecord(211, issymdim.x);
                AddRecord(221, issymdim.y);
                AddRecord(231, issymdim.z);
            }

            // All leader groups are written before AddMText starts the MTEXT record, since a group
            // 0 begins a new entity; the MTEXT receives the leader handle, and its own handle is
            // kept in LeaderMtextHandles.
            if (lea.LeaderMText != null)
            {
                AddRecord(340, lea.LeaderMText.Handle.ToStringValue());
                AddOvewriteLeaderValues(lea);
                Addxproperties(entity);
                AddURLTool(entity);
                if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
                    AddVDEXTRAPARAM(entity, owner, add67);
                AddMText(lea.LeaderMText, owner, add67, lea.Handle.ToStringValue());
                LeaderMtextHandles.AddItem(lea.LeaderMText.Handle.ToStringValue());
            }
            else
            {
                AddOvewriteLeaderValues(lea);
                Addxproperties(entity);
                AddURLTool(entity);
                if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
                    AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes an infinite line as RAY or XLINE by InfinityType, with the base point in 10/20/30
        /// and the direction in 11/21/31.
        /// </summary>
        private void AddInfinity(vdFigure entity, string owner, bool add67)
        {
            vdInfinityLine ent = entity as vdInfinityLine;
            if (ent.InfinityType == vdInfinityLine.InfinityTypes.Ray)
            {
                AddRecord(0, "RAY");
                addcommonproperties(ent, owner, "AcDbRay", add67,"");
            }
            else
            {
                AddRecord(0, "XLINE");
                addcommonproperties(ent, owner, "AcDbXline", add67, "");
            }

            gPoint p = ent.BasePoint;
            AddRecord(10, p.x);
            AddRecord(20, p.y);
            AddRecord(30, p.z);

            Vector dir = ent.Direction;
            AddRecord(11, dir.x);
            AddRecord(21, dir.y);
            AddRecord(31, dir.z);

            Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
                AddVDEXTRAPARAM(entity, owner, add67);
        }

		#endregion
	}

}
