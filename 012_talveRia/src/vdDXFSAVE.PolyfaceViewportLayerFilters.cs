/*
 * Writes DXF group-code records through AddRecord for polyface meshes, viewports and the tree of
 * layer groups and layer filters. AddPolyface writes a POLYLINE header, one VERTEX per point, one
 * face-record VERTEX per five-integer entry of the face list, and then SEQEND. AddEntityViewport
 * takes the target, up vector and twist from the view matrix and writes frozen-layer handles,
 * looking up names not found in the main document in the external references.
 * AddTreeDictionaryForFilters lists the root groups and filters and writes their XRECORDs, and
 * AddLayerExtraTreeItem does the same, recursively, for nested ones. Handles made for extension
 * dictionaries are queued in two parallel arrays and read back by index after the parent records
 * are written, so the two arrays must stay aligned.
 */
using System;
using MiviTro.Professional.ModGlobals;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.vdFigures;
using MiviTro.Render;
using MiviTro.Professional.vdCollections;
using System.Drawing.Drawing2D;

namespace talveRia
{
    public partial class vdDXFSAVE
    {        
        /// <summary>
        /// Writes a polyface either as a mesh or as an old-style polyface POLYLINE sequence, with
        /// fresh handles for every vertex, face record and SEQEND.
        /// </summary>
        void AddPolyface(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            vdPolyface pf = entity as vdPolyface;

            // For versions above 2012, a polyface with gradient colours or with more than 32768
            // vertices is handed to AddMesh, so 40000 vertices at version 2013 go there, but at
            // version 2010 they stay on this path.
            if ((pf.GradientColors.Count > 0 || pf.VertexList.Count > 32768) && (version > 2012))
            {
                AddMesh(entity, owner, add67);
                return;
            }

            gPoints gpoints = pf.VertexList;
            Int32Array flist = pf.FaceList;

            // An empty vertex list writes nothing at all, not even the header.
            if (gpoints.Count == 0)
                return;

            // The header point is (0,0,z), with z taken from the first vertex only.
            double SingleElevation = gpoints[0].z;
            
            AddRecord(0, "POLYLINE");

            addcommonproperties(pf, owner, "AcDbPolyFaceMesh", add67, "");
                        

            AddRecord(66, "1");
            
            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(30, SingleElevation);
            AddRecord(70, "64");
            AddRecord(71, gpoints.Count.ToString());
            // The face list holds five integers per face, four vertex indices and then a colour
            // index, so 20 entries give 4 faces.
            int faceCount = (int)(flist.Count/5);
            AddRecord(72, faceCount.ToString());

            Addxproperties(entity);

            AddURLTool(entity);
            
            // The extra-parameter record is written only when there is a label or a nonzero pen
            // width.
            if ((pf as vdPrimary).Label != "" || !pf.PenWidth.Equals(0.0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
           

            gPoint gpoint = null;

                        
            // A polyface without a handle string gets a newly created one, which is then used as
            // the 330 owner of every vertex and face record.
            string sParentHandle = "";
            if ((pf as vdObject).Handle.ToStringValue() == "")
            {
                sParentHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            }
            else
            {
                sParentHandle = (pf as vdObject).Handle.ToStringValue();
            }

            // The first loop writes the coordinate vertices, each owned by the polyface and placed
            // on its layer.
            for (int i = 0; i < gpoints.Count; i++)
            {
                AddRecord(0, "VERTEX");
                
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, sParentHandle);
                AddRecord(100, "AcDbEntity");

               
                AddRecord(8, StringToDXF(ValidateTableName((pf as vdFigure).Layer.Name)));
            
                AddRecord(100, "AcDbVertex");
                AddRecord(100, "AcDbPolyFaceMeshVertex");
                // The vertex is copied before its coordinates are written.
                gpoint = new gPoint(gpoints[i]);
                AddRecord(10, gpoint.x);
                AddRecord(20, gpoint.y);
                AddRecord(30, gpoint.z);

                // Flag 192 is 128 plus 64, the polyface-mesh vertex bits.
                AddRecord(70, "192");
            }

            // The pen colour is converted once and reused for every face that has no colour of its
            // own.
            string defPenColor = fixColor((pf as vdFigure).PenColor);

            // The second loop steps five integers at a time and writes one face record per face.
            for (int i = 0; i < flist.Count; i += 5)
            {
                AddRecord(0, "VERTEX");
               
                AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
                AddRecord(330, sParentHandle);
                AddRecord(100, "AcDbEntity");

               
                AddRecord(8, StringToDXF(ValidateTableName((pf as vdFigure).Layer.Name)));

                
                // A colour index of -1 falls back to the pen colour; any other value n is written
                // as n+1, so 0 becomes colour 1.
                int n = flist[i + 4];
                if (n == -1)
                    AddRecord(62, defPenColor);
                else
                    AddRecord(62, (n+1).ToString());
                
                 
                AddRecord(100, "AcDbFaceRecord");
                AddRecord(10, 0.0);
                AddRecord(20, 0.0);
                AddRecord(30, 0.0);

                // Flag 128 marks a face record; the four vertex indices are written exactly as
                // they are stored in the face list.
                AddRecord(70, "128");
                AddRecord(71, flist[i].ToString());
                AddRecord(72, flist[i + 1].ToString());
                AddRecord(73, flist[i + 2].ToString());
                AddRecord(74, flist[i + 3].ToString());
            }

           
            
            // SEQEND closes the vertex sequence and names the polyface handle as its owner.
            AddRecord(0, "SEQEND");
            AddRecord(5, new vdHandle(MainDoc.CreateNewHandle()).ToStringValue());
            AddRecord(330, pf.Handle.ToStringValue());
            AddRecord(100, "AcDbEntity");
            AddRecord(8, StringToDXF(ValidateTableName((pf as vdFigure).Layer.Name)));
             
        }

        /// <summary>
        /// Writes a VIEWPORT entity, with count serving as its id and count+1 as its on-status.
        /// </summary>
        void AddEntityViewport(MiviTro.Professional.vdPrimaries.vdFigure entity,string owner, int count, bool add67)
        {
            vdViewport viewport = entity as vdViewport;

            if (viewport == null)
                return;

            int lcount = count + 1;

            

            MiviTro.Geometry.gPoint targetp;
            MiviTro.Geometry.Vector upVector;

            double twist = 0.0;

            // Takes the target point, up vector and twist angle in radians from World2ViewMatrix
            // and ViewCenter; these fill codes 16–36, 17–37 and 51.
            MatrixViewProperties(viewport.World2ViewMatrix,viewport.ViewCenter, out targetp, out upVector, out twist);            
            AddRecord(0, "VIEWPORT");

            addcommonproperties(viewport, owner, "AcDbViewport", add67, "");

            //Center

            AddRecord(10, viewport.Center.x);
            AddRecord(20, viewport.Center.y);
            AddRecord(30, viewport.Center.z);

            //Width
            AddRecord(40, viewport.Width);
            //Height
            AddRecord(41, viewport.Height);

            // A viewport that is off writes 0 here; one that is on writes count+1, so count 2
            // gives 3 here and 2 under code 69.
            if (!viewport.IsOn)
                AddRecord(68, 0);
            else
                AddRecord(68, lcount.ToString());

            
            AddRecord(69, count.ToString());

            //View center
            AddRecord(12, viewport.ViewCenter.x);
            AddRecord(22, viewport.ViewCenter.y);

            // The codes from 13 to 25 are written as fixed constants and do not depend on the
            // viewport.
            AddRecord(13, 0.0);
            AddRecord(23, 0.0);
            
            AddRecord(14, 1.0);
            AddRecord(24, 1.0);
            
            AddRecord(15, 0.0);
            AddRecord(25, 0.0);
            

            AddRecord(16, upVector.x);
            AddRecord(26, upVector.y);
            AddRecord(36, upVector.z);
                                    
            
            AddRecord(17, targetp.x);
            AddRecord(27, targetp.y);
            AddRecord(37, targetp.z);

            AddRecord(42, 0.0);
            AddRecord(43, 0.0);
            AddRecord(44, 0.0);
            
            
            AddRecord(45, viewport.ViewSize);
            


            AddRecord(50, 0.0);

            
            // The twist is stored in radians and is converted to degrees for the file.
            AddRecord(51, MiviTro.Geometry.Globals.RadiansToDegrees(twist));

            AddRecord(72, "100");

            // Each frozen layer name is first looked up in the main document; a name not found
            // there is searched in each external reference.
            foreach (string layer in viewport.FrozenLayerList)
            {
                vdLayer lay = MainDoc.Layers.FindName(layer);
                
                if (lay == null)
                {
                    foreach (vdDocument doc in MainDoc.ExternalReferences)
                    {
                        // Only the text after the last '|' is used, so "base|walls" is searched as
                        // "walls"; with no '|' the index is -1 and the whole name is used.
                        int pos = layer.LastIndexOf('|');

                        string layerName = layer.Substring(pos + 1, layer.Length - pos - 1);
                        lay = doc.Layers.FindName(layerName);
                        if (lay != null)
                        {
                            // When xRefLayers has entries, the handle mapped to the full name is
                            // written if it is present, and lay is cleared so that code 331 is not
                            // written a second time below. When the map is empty there is no
                            // break, so lay ends up as the lookup result from the last external
                            // reference.
                            if (xRefLayers.Count > 0)
                            {
                                if (xRefLayers.ContainsKey(layer))
                                {
                                    string handle = xRefLayers[layer];
                                    if (handle != null && handle != "")
                                    {
                                        AddRecord(331, handle);
                                    }
                                    
                                }
                                lay = null;
                                break;
                            }
                        }
                    }
                }
                
                if (lay != null)
                {
                    AddRecord(331, lay.Handle.ToStringValue());
                }


            }

            
            if (viewport.ClipObj != null)
            {
                // The status word is a base constant plus the PerspectiveMod hash code; the
                // clipped base is 65536 higher than the unclipped one, and code 340 then carries
                // the clip object's handle.
                AddRecord(90, (98336+viewport.PerspectiveMod.GetHashCode()).ToString());
                AddRecord(340, viewport.ClipObj.Handle.ToStringValue());
            }
            else
            {
                AddRecord(90,(32800+viewport.PerspectiveMod.GetHashCode()).ToString());
            }


            
            AddRecord(1, "");



            // The render mode is mapped to the code 281 value; any mode not listed keeps 0.
            int render = 0;

            if (viewport.RenderMode == vdRender.Mode.Wire2d)
                render = 0;
            else if (viewport.RenderMode == vdRender.Mode.Wire3d)
                render = 1;
            else if (viewport.RenderMode == vdRender.Mode.Hide)
                render = 2;
            else if (viewport.RenderMode == vdRender.Mode.Shade)
                render = 3;
            else if (viewport.RenderMode == vdRender.Mode.ShadeOn)
                render = 5;
            else if (viewport.RenderMode == vdRender.Mode.Render)
                render = 4;
            else if (viewport.RenderMode == vdRender.Mode.RenderOn)
                render = 6;

            AddRecord(281, render.ToString());

            AddRecord(71, "0");


            AddRecord(74, "0");
          
            // The UCS origin is written as (0,0,0), with X axis (1,0,0) and Y axis (0,1,0).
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

            // A visual-style handle is written for every render mode except Wire2d and
            // Wire2dGdiPlus.
            if (viewport.RenderMode != vdRender.Mode.Wire2d)
            {
                if (viewport.RenderMode != vdRender.Mode.Wire2dGdiPlus)
                {
                    AddRecord(348, GetVisualStyleHandle(viewport.RenderMode));
                }
            }

            

        }

        /// <summary>
        /// Writes an empty DICTIONARY whose reactor and owner are both ownerhandle.
        /// </summary>
        void AddSmallDict(string handle, string ownerhandle)
        {
            AddRecord(0, "DICTIONARY");
            AddRecord(5, handle);

            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, ownerhandle);
            AddRecord(102, "}");
            AddRecord(330, ownerhandle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, 1);    //duplicate records cloning flag
        }

        /// <summary>
        /// Writes a layer group as an XRECORD owned by the dictionary at handle, followed by one
        /// 330 handle for each member layer.
        /// </summary>
        void AddLayersGroup(vdLayersGroup item, string handle, vdArray<vdPrimary> PrimariesToResolve,
            vdArray<string> PrimariesHandleToResolve)
        {

            AddRecord(0, "XRECORD");

            AddRecord(5, (item as vdPrimary).Handle.ToStringValue());
            // A group that has nested groups or filters gets an extension-dictionary pointer to a
            // newly created handle; the group and that handle are queued in matching positions so
            // the caller can write the dictionary afterwards.
            if (MainDoc.Layers.GetGroupReferences(item).Count > 0)
            {
                AddRecord(102, "{ACAD_XDICTIONARY");


                string tempHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                AddRecord(360, tempHandle);
                AddRecord(102, "}");

                PrimariesToResolve.AddItem(item as vdPrimary);
                PrimariesHandleToResolve.AddItem(tempHandle);
            }
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handle);
            AddRecord(102, "}");
            AddRecord(330, handle);
            AddRecord(100, "AcDbXrecord");
            AddRecord(280, 1); //Cloning flag = keep existing
            AddRecord(1, "AcLyLayerGroup");
            AddRecord(90, 1);  //ignored
            AddRecord(300, item.Name);

            foreach (vdLayer o in item)
            {
                AddRecord(330, o.Handle.ToStringValue());
            }
        }

        /// <summary>
        /// Writes a layer filter as an XRECORD in the same layout as a group, with code 301 holding
        /// the filter definition from ToDXFString.
        /// </summary>
        void AddLayerFilter(vdLayersFilter filter, string handle, vdArray<vdPrimary> PrimariesToResolve,
            vdArray<string> PrimariesHandleToResolve)
        {
            AddRecord(0, "XRECORD");

            AddRecord(5, (filter as vdPrimary).Handle.ToStringValue());

            // A filter with nested references is queued with a new handle, the same way as a
            // group.
            if (MainDoc.Layers.GetGroupReferences(filter).Count > 0)
            {
                AddRecord(102, "{ACAD_XDICTIONARY");


                string tempHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
                AddRecord(360, tempHandle);
                AddRecord(102, "}");

                PrimariesToResolve.AddItem(filter as vdPrimary);
                PrimariesHandleToResolve.AddItem(tempHandle);
            }


            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handle);
            AddRecord(102, "}");
            AddRecord(330, handle);
            AddRecord(100, "AcDbXrecord");
            AddRecord(280, 1); //Cloning flag = keep existing
            AddRecord(290, 1); //ignored
            AddRecord(1, "AcLyLayerFilter");
            AddRecord(90, 1);  //ignored
            AddRecord(300, filter.FilterName);

            AddRecord(301, filter.ToDXFString());
        }

        /// <summary>
        /// Writes the extension dictionary at handle for item, with an ACLYDICTIONARY entry
        /// pointing to a second, new dictionary that lists the item's nested groups and filters.
        /// </summary>
        void AddLayerExtraTreeItem(vdPrimary item, string handle)
        {
            AddRecord(0,"DICTIONARY");
            AddRecord(5,handle);
            AddRecord(330, item.Handle.ToStringValue());
            AddRecord(100,"AcDbDictionary");
            AddRecord(280,1);
            AddRecord(281,1);        
            AddRecord(3, "ACLYDICTIONARY");
            string tempHandle = new vdHandle(MainDoc.CreateNewHandle()).ToStringValue();
            AddRecord(360, tempHandle);

            AddRecord(0, "DICTIONARY");
            AddRecord(5, tempHandle);
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handle);
            AddRecord(102, "}");
            AddRecord(330, handle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, 1);

            int copyNumber = 1;
            vdArray<vdPrimary> grouped = MainDoc.Layers.GetGroupReferences(item);

            // Entries are named *A1, *A2 and so on, in the order of the grouped array; the records
            // below walk the same array.
            foreach (vdPrimary g in grouped)
            {
                AddRecord(3, "*A" + copyNumber.ToString());
                copyNumber++;
                AddRecord(350, g.Handle.ToStringValue());
            }

            vdArray<vdPrimary> PrimariesToResolve = new vdArray<vdPrimary>();
            vdArray<string> PrimariesHandleToResolve = new vdArray<string>();

            // A child that is neither a group nor a filter is listed above but gets no record
            // here.
            foreach (vdPrimary g in grouped)
            {
                if (g is vdLayersGroup)
                {
                    AddLayersGroup(g as vdLayersGroup, tempHandle, PrimariesToResolve, PrimariesHandleToResolve);
                }
                if (g is vdLayersFilter)
                {
                    AddLayerFilter(g as vdLayersFilter, tempHandle, PrimariesToResolve, PrimariesHandleToResolve);
                }
            }

            int i = 0;

            // The method recurses for each child that itself had nested references; recursion
            // stops at children that have none.
            foreach (vdPrimary prim in PrimariesToResolve)
            {
                AddLayerExtraTreeItem(prim, PrimariesHandleToResolve[i]);
                i++;
            }


        }


        /// <summary>
        /// Writes the root dictionary of the layer tree, listing only undeleted groups and filters
        /// that have no GroupOwner.
        /// </summary>
        void AddTreeDictionaryForFilters(string handle,string ownerhandle)
        {
            AddRecord(0, "DICTIONARY");
            AddRecord(5, handle);
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, ownerhandle);
            AddRecord(102, "}");
            AddRecord(330, ownerhandle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, 1);

            int copyNumber = 1;

            // Groups are numbered before filters, so two groups and one filter give *A1 and *A2 to
            // the groups and *A3 to the filter.
            foreach (vdLayersGroup g in MainDoc.Layers.LayersGroups)
            {
                if ((g as vdPrimary).Deleted == false && g.GroupOwner == null)
                {
                    AddRecord(3, "*A" + copyNumber.ToString());
                    copyNumber++;
                    AddRecord(350, g.Handle.ToStringValue());
                }
            }

            foreach (vdLayersFilter f in MainDoc.Layers.LayersFilters)
            {
                if (f.Deleted == false && f.GroupOwner == null)
                {
                    AddRecord(3, "*A" + copyNumber.ToString());
                    copyNumber++;
                    AddRecord(350, (f as vdPrimary).Handle.ToStringValue());
                }
            }

            // ACAD extended data holding the string "<All" is attached to the root dictionary.
            AddRecord(1001, "ACAD");
            AddRecord(1000, "<All");

            vdArray<vdPrimary> PrimariesToResolve = new vdArray<vdPrimary>();
            vdArray<string> PrimariesHandleToResolve = new vdArray<string>();

            // These loops use the same filters as the listing above, so every listed entry gets an
            // XRECORD owned by handle.
            foreach (vdLayersGroup g in MainDoc.Layers.LayersGroups)
            {
                if ((g as vdPrimary).Deleted == false && g.GroupOwner == null)
                {
                    AddLayersGroup(g as vdLayersGroup, handle, PrimariesToResolve, PrimariesHandleToResolve);
                }
            }

            foreach (vdLayersFilter f in MainDoc.Layers.LayersFilters)
            {
                if (f.Deleted == false && f.GroupOwner == null)
                {
                    AddLayerFilter(f, handle, PrimariesToResolve, PrimariesHandleToResolve);
                }
            }


            int i = 0;

            // Queued primaries marked deleted get no extension dictionary written.
            foreach (vdPrimary prim in PrimariesToResolve)
            {
                if (prim.Deleted == false)
                {
                    AddLayerExtraTreeItem(prim, PrimariesHandleToResolve[i]);
                    i++;
                }
            }

        }
    }
}
