/*
 * Turns drawing figures and layer-group data into DXF group-code records through AddRecord, one
 * record at a time and in the order they will appear in the file. Images become IMAGE, OLE2FRAME
 * or PDFREFERENCE entities. Rectangles, points, 3D faces, polyfaces and viewports each get their
 * own entity form. Layer groups and filters become a tree of DICTIONARY and XRECORD objects. Most
 * entity writers follow the same order: addcommonproperties for the entity header, then geometry,
 * then Addxproperties and AddURLTool, sometimes followed by AddVDEXTRAPARAM. Handles come from
 * MainDoc.CreateNewHandle. Image and PDF writers queue records in imagedefarray and mUnderlayPDF
 * so that the definition objects written later carry the same handles.
 */
using System;
using System.Drawing;
using System.Drawing.Drawing2D;

namespace talveRia
{
    public partial class vdDXFSAVE
    {
        /// <summary>
        /// Writes the gradient part of a hatch: the gradient name at 470, the angle at 460, and two
        /// color entries. Each color entry is a 463 position (0.0, then 1.0) followed by an index
        /// color at 63 and a true color at 421.
        /// </summary>
        void addGradientData(MiviTro.Professional.vdObjects.vdHatchProperties vdHatchProperties)
        {
            // The angle starts as the hatch's gradientAngle, and only the LinearInverted case
            // changes it.
            var angle = vdHatchProperties.gradientAngle;
            string gwName = "LINEAR";
            switch (vdHatchProperties.gradientTypeProp)
            {
                case MiviTro.Render.vdGdiPenStyle.GradientType.Linear:
                    gwName = "LINEAR";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.Spherical:
                    gwName = "SPHERICAL";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.LinearInverted:
                    gwName = "LINEAR";
                    // An inverted linear gradient is written as a plain LINEAR gradient turned
                    // half a circle, for example 0.5 becomes about 3.64.
                    angle = angle + 3.1415926535898;
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.SphericalInverted:
                    gwName = "INVSPHERICAL";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.HemiSpherical:
                    gwName = "HEMISPHERICAL";
                    break;
                case MiviTro.Render.vdGdiPenStyle.GradientType.HemiSphericalInverted:
                    gwName = "INVHEMISPHERICAL";
                    break;
                // Any gradient type not listed falls back to LINEAR with the angle left unchanged.
                default:
                    gwName = "LINEAR";
                    break;
            }
            AddRecord(450, "1");
            AddRecord(451, "0");
            AddRecord(460, angle);
            AddRecord(461, "0.0");
            AddRecord(452, "0");
            AddRecord(462, "0.0");
            // The 453 value matches the two color entries written below.
            AddRecord(453, "2");
            AddRecord(463, "0.0");
            // fixColor gives the indexed form of the color and GetRGB gives its packed RGB form,
            // so every color entry carries both.
            AddRecord(63, fixColor(vdHatchProperties.FillColor));
            AddRecord(421, GetRGB((vdHatchProperties.FillColor)));
            AddRecord(463, "1.0");
            // A ByBlock or ByLayer second color is not resolved against any owner here. The active
            // render background color is written in its place.
            if ((vdHatchProperties.gradientColor2.ByBlock) || vdHatchProperties.gradientColor2.ByLayer)
            {
                MiviTro.Professional.vdObjects.vdColor cl = new MiviTro.Professional.vdObjects.vdColor(MainDoc.ActiveRender.BkColor);
                // The document palette is attached before conversion, so that fixColor and GetRGB
                // work against the same palette as the rest of the document.
                cl.Palette = MainDoc.Palette;
                AddRecord(63, fixColor(cl));
                AddRecord(421, GetRGB((cl)));
            }
            else
            {
                AddRecord(63, fixColor(vdHatchProperties.gradientColor2));
                AddRecord(421, GetRGB((vdHatchProperties.gradientColor2)));                
            }
            AddRecord(470, gwName);
        }
        /// <summary>
        /// Writes an embedded image as an OLE2FRAME. It returns false, without writing anything,
        /// when the image cannot be turned into OLE bytes; AddImage then falls back to a plain
        /// IMAGE entity.
        /// </summary>
        bool AddOleImage(MiviTro.Professional.vdFigures.vdImage myimage, MiviTro.Professional.vdPrimaries.vdImageDef imagedef,
                string owner, bool add67)
        {
            MiviTro.Geometry.ByteArray oleBytes = vdxFcnv.ConversionUtilities.OleBytesFromImageBytes(myimage);
            if (oleBytes == null) return false;

            AddRecord(0, "OLE2FRAME");
            addcommonproperties(myimage, owner, "AcDbOle2Frame", add67);
            AddRecord(70, "2");
            AddRecord(3, "Bitmap Image");

            // pp1 is the insertion point moved Height units at the rotation plus 90 degrees, and
            // pp2 is the insertion point moved Width units along the rotation. For example,
            // insertion (0,0), rotation 0, width 4 and height 3 give pp1 (0,3) and pp2 (4,0).
            MiviTro.Geometry.gPoint pp1 = myimage.InsertionPoint.Polar(1.5707963267948 + myimage.Rotation, myimage.Height);
            MiviTro.Geometry.gPoint pp2 = myimage.InsertionPoint.Polar(myimage.Rotation, myimage.Width);
            AddRecord(10, pp1.x);
            AddRecord(20, pp1.y);
            AddRecord(30, pp1.z);
            AddRecord(11, pp2.x);
            AddRecord(21, pp2.y);
            AddRecord(31, pp2.z);
            AddRecord(71, "2");
            // Both operands are always evaluated. 72 becomes 0 only when the owner differs from
            // generalhandle and add67 is set; every other case writes 1.
            if (generalhandle != owner & add67)
            {
                AddRecord(72, "0");
            }
            else
            {
                AddRecord(72, "1");
            }
            // The total byte count is written before the data, so a reader knows how many bytes
            // the 310 records hold.
            int iLen = oleBytes.Count;
            AddRecord(90, iLen.ToString());
            // Bytes are written as hex in chunks of 32 per 310 record. For example, 70 bytes are
            // read at offsets 0, 32 and 64, which gives three records.
            for (int i = 0; i < oleBytes.Count; i += 32)
            {
                AddRecord(310, oleBytes.ToHexString(i, 32));
            }
            AddRecord(1, "OLE");

            // A temporary extended property carries the image-definition name, so that
            // Addxproperties writes it together with the figure's own properties.
            MiviTro.Professional.vdObjects.vdXProperty xproperty = myimage.XProperties.Add("VD_IMAGEDEF_NAME");
            xproperty.PropValue = myimage.ImageDefinition.Name;

            Addxproperties(myimage);
            // The temporary property is removed right after it has been written, so the figure's
            // own property list ends up as it was. It must stay after Addxproperties.
            myimage.XProperties.RemoveItem(xproperty);

            AddURLTool(myimage);
            return true;
        }

        /// <summary>
        /// Chooses one of three outputs. PDF-backed images become PDFREFERENCE. Embedded images are
        /// tried as OLE2FRAME. Everything else, including embedded images that fail to convert,
        /// becomes an IMAGE that refers to its definition.
        /// </summary>
        void AddImage(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdImage image =
                        ((MiviTro.Professional.vdFigures.vdImage)entity);
            // An image with no definition, or whose definition name is not found in
            // MainDoc.Images, writes nothing at all.
            if (image.ImageDefinition == null)
                return;
            MiviTro.Professional.vdPrimaries.vdImageDef imgdef =
                            MainDoc.Images.FindName(image.ImageDefinition.Name);
            if (imgdef == null)
            {
                return;
            }
            if (imgdef.IsPDFImage)
            {
                AddRecord(0, "PDFREFERENCE");

                // A figure with an empty handle is given a new handle, and that same handle is
                // the one written to the file.
                if (entity.Handle.ToStringValue() == "")
                {
                    MiviTro.Professional.vdObjects.vdHandle hndl =
                                                        new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle());
                    string myphysicalhandle = hndl.ToStringValue();
                    AddRecord(5, myphysicalhandle);
                    entity.ModifyHandle(hndl, MainDoc);
                }
                else
                {
                    AddRecord(5, entity.Handle.ToStringValue());
                }
                AddRecord(330, owner);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, StringToDXF(ValidateTableName(entity.Layer.Name)));
                AddRecord(160, "8");
                AddRecord(310, "0800000000000000");
                AddRecord(100, "AcDbUnderlayReference");

                // A fresh handle for the underlay definition is written at 340. The same handle is
                // stored with the image in mUnderlayPDF, so the definition object written later
                // matches this reference.
                MiviTro.Professional.vdObjects.vdHandle urlhndl =
                                                    new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle());
                string myurlhndl = urlhndl.ToStringValue();
                AddRecord(340, myurlhndl);

                MiviTro.Geometry.gPoint pp = image.InsertionPoint;
                AddRecord(10, pp.x);
                AddRecord(20, pp.y);
                AddRecord(30, pp.z);

                // These paper sizes are used only when the page-size lookup returns null.
                double PAPER_W = 8.27;
                double PAPER_H = 11.69;
                if (image.ImageDefinition != null)
                {
                    double[] PAPER_WH = vdxFcnv.ConversionUtilities.PDFGetPageSizeByIndex(this.MainDoc,
                                                        image.ImageDefinition.FileName, image.ImageDefinition.ActiveFrame);
                    if (PAPER_WH != null)
                    {
                        // The page size is divided by 100. For example, a returned 827 by 1169
                        // becomes 8.27 by 11.69, and an image 16.54 wide then gets an X scale of
                        // 2.
                        PAPER_W = PAPER_WH[0] / 100.0;
                        PAPER_H = PAPER_WH[1] / 100.0;
                    }
                    AddRecord(41, image.Width / PAPER_W);
                    AddRecord(42, image.Height / PAPER_H);
                }

                // Rotation is kept in radians on the figure and written in degrees.
                AddRecord(50, MiviTro.Geometry.Globals.RadiansToDegrees(image.Rotation));
                AddRecord(280, "11");
                AddRecord(281, "100");
                AddRecord(282, "0");

                Addxproperties(entity);
                AddURLTool(entity);

                mUnderlayPDF.Add(image, myurlhndl);

                // The PDF image is queued in imagedefarray under a new handle, together with the
                // image handle, definition name and file name, for the definition objects written
                // later.
                string imgdefhandle = (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
                imagedefarray.AddItem(new ImageRecord(imgdefhandle, image.Handle.ToStringValue(), imgdef.Name, imgdef.FileName));

                return;
            }

            // If AddOleImage returns false, control falls through to the IMAGE path below with the
            // same definition.
            if (imgdef.IsEmbeded)
            {
                if (AddOleImage(image, imgdef, owner, add67))
                    return;
            }
            AddRecord(0, "IMAGE");
            addcommonproperties(image, owner, "AcDbRasterImage", add67);
            AddRecord(90, "0");
            MiviTro.Geometry.gPoint point = image.InsertionPoint;
            AddRecord(10, point.x);
            AddRecord(20, point.y);
            AddRecord(30, point.z);
            // Zero definition sizes are replaced by 1. This keeps the divisions below finite and
            // gives a one-pixel image size.
            double height = 1.0;
            double width = 1.0;
            if (imgdef.Height != 0)
                height = imgdef.Height;
            if (imgdef.Width != 0)
                width = imgdef.Width;
            MiviTro.Geometry.Vector vector;
            MiviTro.Geometry.Vector vector1;
            // The U vector is the figure's ECS X direction scaled to drawing units per pixel. For
            // example, an image 10 units wide over a 200-pixel definition gives 0.05.
            vector = (image.ECSMatrix.Xdir * (image.Width / (width)));
            AddRecord(11, vector.x);
            AddRecord(21, vector.y);
            AddRecord(31, vector.z);
            // The V vector is built the same way from the ECS Y direction, the image height and
            // the pixel height.
            vector1 = (image.ECSMatrix.Ydir * (image.Height / (height)));
            AddRecord(12, vector1.x);
            AddRecord(22, vector1.y);
            AddRecord(32, vector1.z);

            // The image size in pixels, as used by the clip boundary written below.
            AddRecord(13, width);
            AddRecord(23, height);
            // Refers to the image definition by its existing handle.
            AddRecord(340, imgdef.Handle.ToStringValue());
            int flags = 0;
            {
                // The Display value's hash code is used as an integer bit set. Bit 0x001 adds 0x03
                // to the flags, bit 0x004 adds 0x04, and bit 0x008 adds 0x08.
                System.Int32 display = image.Display.GetHashCode();
                if ((display & 0x001) == 0x001)
                    flags += 0x03;
                if ((display & 0x004) == 0x004)
                    flags += 0x04;
                if ((display & 0x008) == 0x008)
                    flags += 0x08;
            }
            AddRecord(70, flags.ToString());
            // Flag 0x04 decides both the 280 value and, further down, whether the stored clip
            // boundary is written.
            if ((flags & 0x04) == 0x04)
                AddRecord(280, "1");
            else
                AddRecord(280, "0");
            AddRecord(281, "50"); //brightness
            AddRecord(282, "50"); //contrast
            AddRecord(283, "0");

            // A new handle is written at 360 and queued in imagedefarray with the image's handle,
            // name and file, so the object written later under that handle matches this reference.
            string ur = (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
            AddRecord(360, ur);
            imagedefarray.AddItem(new ImageRecord(ur, image.Handle.ToStringValue(), imgdef.Name, imgdef.FileName));

            MiviTro.Geometry.gPoints clipbndry = image.ClipBoundary;
            // A polygonal boundary (71 = 2) is written only when flag 0x04 is set and the boundary
            // has at least two points. Only the x and y of each point are written.
            if ((flags & 0x04) == 0x04 && clipbndry != null && clipbndry.Count > 1)
            {
                AddRecord(71, "2");
                AddRecord(91, clipbndry.Count.ToString());

                foreach (MiviTro.Geometry.gPoint clp in clipbndry)
                {
                    AddRecord(14, clp.x);
                    AddRecord(24, clp.y);
                }
            }
            else
            {
                // Otherwise a rectangular boundary (71 = 1) covers the whole image in pixel space.
                // For example, a 200 by 100 image runs from (-0.5,-0.5) to (199.5,99.5).
                AddRecord(71, "1");
                AddRecord(91, "2");
                AddRecord(14, -0.5);
                AddRecord(24, -0.5);
                double tempCord = width - 0.5;
                AddRecord(14, tempCord);
                tempCord = height - 0.5;
                AddRecord(24, tempCord);
            }
            Addxproperties(entity);
            AddURLTool(entity);

        }

        /// <summary>
        /// Writes a rectangle as a closed LWPOLYLINE with four vertices, whose coordinates are
        /// given in the plane of the rectangle's extrusion vector.
        /// </summary>
        void AddRect(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdRect rect =
                        ((MiviTro.Professional.vdFigures.vdRect)entity);
            AddRecord(0, "LWPOLYLINE");
            addcommonproperties(rect, owner, "AcDbPolyline", add67);
            if (rect.Thickness != 0.0)
                AddRecord(39, rect.Thickness);
            AddRecord(90, "4");
            AddRecord(70, "1");
            AddRecord(43, rect.PenWidth);

            // The four corners are taken in object space and moved to world space by ECSMatrix.
            // They are then moved into the coordinate system set up by ApplyWCS2ECS for the
            // extrusion vector.
            MiviTro.Geometry.gPoints pts = rect.GetSamplePoints(4, 0);
            rect.ECSMatrix.Transform(pts);
            MiviTro.Geometry.gPoint p;
            MiviTro.Geometry.Vector v = rect.ExtrusionVector;
            MiviTro.Geometry.Matrix ecs = new MiviTro.Geometry.Matrix();
            ecs.ApplyWCS2ECS(v);
            p = pts[0];
            p = ecs.Transform(p);
            // LWPOLYLINE holds one elevation for the whole outline, so the z of the first
            // transformed corner is used. Each vertex below writes only its x and y.
            double elevation = p.z;
            AddRecord(38, elevation);
            for (int i = 0; i < 4; i++)
            {
                p = new MiviTro.Geometry.Vertex(pts[i]);
                p = ecs.Transform(p);
                AddRecord(10, p.x);
                AddRecord(20, p.y);
            }
            // The extrusion vector is written only when it differs from (0,0,1).
            if (!v.x.Equals(0) || !v.y.Equals(0) || !v.z.Equals(1))
            {
                AddRecord(210, v.x);
                AddRecord(220, v.y);
                AddRecord(230, v.z);
            }
            Addxproperties(entity);
            AddURLTool(entity);
            // Extra parameters are written only when hatch properties exist and at least one
            // holds: the fill mode is not none, the label is not empty, or the pen width is not
            // zero.
            if (rect.HatchProperties != null)
            {
                if (rect.HatchProperties.FillMode != MiviTro.Professional.Constants.VdConstFill.VdFillModeNone ||
                    entity.Label != "" || !entity.PenWidth.Equals(0.0))
                {
                    AddVDEXTRAPARAM(entity, owner, add67);
                }
            }
        }
        /// <summary>
        /// Writes a POINT at the insertion point, with the extrusion vector only when it is not
        /// (0,0,1).
        /// </summary>
        void AddPoint(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdPoint point =
                        ((MiviTro.Professional.vdFigures.vdPoint)entity);
            AddRecord(0, "POINT");
            addcommonproperties(point, owner, "AcDbPoint", add67);
            MiviTro.Geometry.gPoint pp = point.InsertionPoint;
            AddRecord(10, pp.x);
            AddRecord(20, pp.y);
            AddRecord(30, pp.z);
            MiviTro.Geometry.Vector v = point.ExtrusionVector;
            if (!v.x.Equals(0) || !v.y.Equals(0) || !v.z.Equals(1))
            {
                AddRecord(210, v.x);
                AddRecord(220, v.y);
                AddRecord(230, v.z);
            }
            Addxproperties(entity);
            AddURLTool(entity);
            // Extra parameters are written only when there is a label or a pen width other than
            // zero.
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }
        void Add3DFace(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vd3DFace tdface =
                        ((MiviTro.Professional.vdFigures.vd3DFace)entity);
            MiviTro.Geometry.gPoints spnts = tdface.VertexList;
            // A face whose vertex list does not hold exactly four points is skipped, with nothing
            // written.
            if (spnts.Count != 4)
                return;

            AddRecord(0, "3DFACE");
            addcommonproperties(tdface, owner, "AcDbFace", add67);
            AddRecord(10, spnts[0].x);
            AddRecord(20, spnts[0].y);
            AddRecord(30, spnts[0].z);
            AddRecord(11, spnts[1].x);
            AddRecord(21, spnts[1].y);
            AddRecord(31, spnts[1].z);
            AddRecord(12, spnts[2].x);
            AddRecord(22, spnts[2].y);
            AddRecord(32, spnts[2].z);
            AddRecord(13, spnts[3].x);
            AddRecord(23, spnts[3].y);
            AddRecord(33, spnts[3].z);
            // The edge-visibility value's hash code is written as its integer flag value.
            AddRecord(70, tdface.EdgeVisibility.GetHashCode().ToString());

            Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }
        }

        /// <summary>
        /// Writes a polyface as a MESH with subdivision level 0. All vertices are written first,
        /// then a face list. FaceList is read in groups of five integers: four signed one-based
        /// vertex indices, then a fifth value that this method does not write.
        /// </summary>
        void AddMesh(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdPolyface pface = (MiviTro.Professional.vdFigures.vdPolyface)entity;
            MiviTro.Geometry.Int32Array faces = pface.FaceList;
            

            AddRecord(0, "MESH");
            addcommonproperties(pface, owner, "AcDbSubDMesh", add67);
            AddRecord(71, "2");
            AddRecord(72, "0");
            AddRecord(91, "0");

            AddRecord(92, (double)pface.VertexList.Count);
            foreach (MiviTro.Geometry.gPoint pp in pface.VertexList)
            {
                AddRecord(10, pp.x);
                AddRecord(20, pp.y);
                AddRecord(30, pp.z);
            }

            // The first pass counts how many 90 values the face list will take, because 93 must
            // come before the list. A triangle takes 4 (size plus three indices) and a quad takes
            // 5. Integers left over after the last full group of five are ignored.
            int Faces = 0;
            int p1, p2, p3, p4, p5;
            for (int i = 0; i < faces.Count / 5; i++)
            {
                p1 = Math.Abs(faces[i * 5]);
                p2 = Math.Abs(faces[i * 5 + 1]);
                p3 = Math.Abs(faces[i * 5 + 2]);
                p4 = Math.Abs(faces[i * 5 + 3]);

                // A face is a triangle when its fourth index repeats the first or the third. For
                // example, (1,2,3,3) counts 4 and (1,2,3,4) counts 5.
                if (p1 == p4 || p3 == p4)
                    Faces += 4;
                else
                    Faces += 5;
            }

            AddRecord(93, (double)Faces);

            for (int i = 0; i < faces.Count / 5; i++)
            {
                p1 = Math.Abs(faces[i * 5]);
                p2 = Math.Abs(faces[i * 5 + 1]);
                p3 = Math.Abs(faces[i * 5 + 2]);
                p4 = Math.Abs(faces[i * 5 + 3]);
                p5 = faces[i * 5 + 4];

                if (p1 == p4 || p3 == p4)
                {
                    //Triangle
                    AddRecord(90, 3.0);
                    // The sign is dropped and one is subtracted, so stored index 1 becomes vertex
                    // 0 in the MESH.
                    AddRecord(90, (double)(Math.Abs(p1) - 1));
                    AddRecord(90, (double)(Math.Abs(p2) - 1));
                    AddRecord(90, (double)(Math.Abs(p3) - 1));
                }
                else
                {
                    AddRecord(90, 4.0);
                    AddRecord(90, (double)(Math.Abs(p1) - 1));
                    AddRecord(90, (double)(Math.Abs(p2) - 1));
                    AddRecord(90, (double)(Math.Abs(p3) - 1));
                    AddRecord(90, (double)(Math.Abs(p4) - 1));
                }

            }

            AddRecord(90, 0);


            Addxproperties(entity);
            AddURLTool(entity);

        }

        /// <summary>
        /// Writes a polyface either as a MESH or as a classic POLYLINE polyface mesh. The POLYLINE
        /// form is a header, one VERTEX per point, one face-record VERTEX per five-integer group,
        /// and a closing SEQEND.
        /// </summary>
        void AddPolyface(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, bool add67)
        {
            MiviTro.Professional.vdFigures.vdPolyface pface = (MiviTro.Professional.vdFigures.vdPolyface)entity;
            // Gradient colors or more than 32768 vertices lead to MESH only when version is above
            // 2012. Otherwise the POLYLINE form is still written. A ColladaExport extended
            // property forces MESH whatever the version.
            bool needsMesh = pface.GradientColors.Count > 0 || pface.VertexList.Count > 32768;

            if ((pface.XPropertiesRef != null && pface.XPropertiesRef.FindName("ColladaExport") != null) || (needsMesh && version > 2012))
            {

                AddMesh(entity, owner, add67);
                return;

            }

            MiviTro.Geometry.gPoints pnts = pface.VertexList;
            MiviTro.Geometry.Int32Array faces = pface.FaceList;

            // An empty vertex list writes nothing.
            if (pnts.Count == 0)
                return;
            double elevation = pnts[0].z;

            //The POLYLINE entity.
            AddRecord(0, "POLYLINE");
            addcommonproperties(pface, owner, "AcDbPolyFaceMesh", add67);

            // The 66 flag says that VERTEX entities follow. 71 and 72 give the vertex and face
            // counts; the face count is the FaceList length divided by 5.
            AddRecord(66, "1");
            AddRecord(10, 0.0);
            AddRecord(20, 0.0);
            AddRecord(30, elevation);
            // Flag 64 marks the polyline as a polyface mesh.
            AddRecord(70, "64");
            AddRecord(71, pnts.Count.ToString());
            int iFace = faces.Count / 5;
            AddRecord(72, iFace.ToString());
            Addxproperties(entity);
            AddURLTool(entity);
            if (entity.Label != "" || !entity.PenWidth.Equals(0.0))
            {
                AddVDEXTRAPARAM(entity, owner, add67);
            }

            MiviTro.Geometry.gPoint pnt = null;

            // Vertex and face records point to the polyface's handle. When that handle is empty, a
            // new handle is made for these records only and is not stored on the figure.
            string polyfaceoriginalhandle = "";
            if (pface.Handle.ToStringValue() == "")
            {
                polyfaceoriginalhandle = (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
            }
            else
            {
                polyfaceoriginalhandle = pface.Handle.ToStringValue();
            }
            // Each point gets its own VERTEX with a new handle. Flag 192 marks it as a polyface
            // mesh vertex that carries a position.
            for (int i = 0; i < pnts.Count; i++)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
                AddRecord(330, polyfaceoriginalhandle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, StringToDXF(ValidateTableName(pface.Layer.Name)));
                AddRecord(100, "AcDbVertex");
                AddRecord(100, "AcDbPolyFaceMeshVertex");
                pnt = new MiviTro.Geometry.gPoint(pnts[i]);
                AddRecord(10, pnt.x);
                AddRecord(20, pnt.y);
                AddRecord(30, pnt.z);
                AddRecord(70, "192");
            }

            // A fifth value of -1 gives the face the figure's pen color. Any other value is
            // written plus one, so 4 becomes color 5.
            string strt = fixColor(pface.PenColor);
            for (int i = 0; i < faces.Count; i += 5)
            {
                AddRecord(0, "VERTEX");
                AddRecord(5, (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
                AddRecord(330, polyfaceoriginalhandle);
                AddRecord(100, "AcDbEntity");
                AddRecord(8, StringToDXF(ValidateTableName(pface.Layer.Name)));

                int i5 = faces[i + 4];
                if (i5 == -1)
                    AddRecord(62, strt);
                else
                    AddRecord(62, ((i5) + 1).ToString());
                AddRecord(100, "AcDbFaceRecord");
                // Face records carry no position of their own. Their four indices are written as
                // stored, keeping their signs.
                AddRecord(10, 0.0);
                AddRecord(20, 0.0);
                AddRecord(30, 0.0);
                AddRecord(70, "128");
                AddRecord(71, faces[i].ToString());
                AddRecord(72, faces[i + 1].ToString());
                AddRecord(73, faces[i + 2].ToString());
                AddRecord(74, faces[i + 3].ToString());
            }
            AddRecord(0, "SEQEND");
            AddRecord(5, (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue());
            AddRecord(330, pface.Handle.ToStringValue());
            AddRecord(100, "AcDbEntity");
            AddRecord(8, StringToDXF(ValidateTableName(pface.Layer.Name)));
        }
        /// <summary>
        /// Writes a VIEWPORT entity. count is written at 69, and count + 1 is written at 68 when
        /// the viewport is on, or 0 when it is off.
        /// </summary>
        void AddEntityViewport(MiviTro.Professional.vdPrimaries.vdFigure entity, string owner, int count, bool add67)
        {
            MiviTro.Professional.vdFigures.vdViewport viewport =
             (entity as MiviTro.Professional.vdFigures.vdViewport);
            if (viewport == null) return;
            int vpid = count + 1;


            MiviTro.Geometry.gPoint newTarget; MiviTro.Geometry.Vector newDirection;
            double newTwist;
            // Target point, view direction and twist are all derived from World2ViewMatrix and
            // ViewCenter. Twist is then written in degrees at 51.
            MatrixViewProperties(viewport.World2ViewMatrix, viewport.ViewCenter, out newTarget,
                out newDirection, out newTwist);

            AddRecord(0, "VIEWPORT");
            addcommonproperties(viewport, owner, "AcDbViewport", add67);


            MiviTro.Geometry.gPoint pm = viewport.Center;
            AddRecord(10, pm.x);
            AddRecord(20, pm.y);
            AddRecord(30, pm.z);
            AddRecord(40, viewport.Width);
            AddRecord(41, viewport.Height);
            if (!viewport.IsOn)
                AddRecord(68, 0.0);
            else
                AddRecord(68, vpid.ToString());
            AddRecord(69, count.ToString());
            pm = new MiviTro.Geometry.gPoint(viewport.ViewCenter);
            AddRecord(12, pm.x);
            AddRecord(22, pm.y);

            // The values from here are written as fixed constants rather than taken from the
            // viewport.
            AddRecord(13, 0.0);
            AddRecord(23, 0.0);
            AddRecord(14, 1.0);
            AddRecord(24, 1.0);
            AddRecord(15, 0.0);
            AddRecord(25, 0.0);
            AddRecord(16, newDirection.x);
            AddRecord(26, newDirection.y);
            AddRecord(36, newDirection.z);
            AddRecord(17, newTarget.x);
            AddRecord(27, newTarget.y);
            AddRecord(37, newTarget.z);
            AddRecord(42, 0.0);
            AddRecord(43, 0.0);
            AddRecord(44, 0.0);
            AddRecord(45, viewport.ViewSize);
            AddRecord(50, 0.0);
            AddRecord(51, MiviTro.Geometry.Globals.RadiansToDegrees(newTwist));
            AddRecord(72, "100");
            // Each frozen layer name is first looked up in the document's own layers, and that
            // layer's handle is written at 331.
            foreach (string s in viewport.FrozenLayerList)
            {
                MiviTro.Professional.vdPrimaries.vdLayer ly =
                                MainDoc.Layers.FindName(s);
                if (ly == null)
                {
                    // A name not found locally is retried in each external reference, using the
                    // part after the last '|'. For example, "ref|Walls" is looked up as "Walls",
                    // and a name with no '|' is used whole.
                    foreach (MiviTro.Professional.vdObjects.vdDocument doc in MainDoc.ExternalReferences)
                    {
                        int ind = s.LastIndexOf('|');
                        string sss = s.Substring(ind + 1, s.Length - ind - 1);
                        ly = doc.Layers.FindName(sss);
                        // When the layer is found and xRefLayers is not empty, the handle stored
                        // for the full name is written, if any. ly is cleared so that nothing is
                        // written twice, and the search stops. If xRefLayers is empty the search
                        // goes on, and the result of the last lookup is used below.
                        if (ly != null && xRefLayers.Count > 0)
                        {
                            if (xRefLayers.ContainsKey(s))
                            {
                                string handle = xRefLayers[s];
                                if (handle != null && handle != "")
                                {
                                    AddRecord(331, handle);
                                }
                            }
                            ly = null;
                            break;
                        }
                    }
                }
                if (ly != null)
                {
                    AddRecord(331, ly.Handle.ToStringValue());
                }
            }
            // The 90 value is a different base number plus the integer value of PerspectiveMod.
            // The base depends on whether a clip object exists; when one does, its handle follows
            // at 340.
            if (viewport.ClipObj != null)
            {
                AddRecord(90, (98336 + viewport.PerspectiveMod.GetHashCode()).ToString());
                AddRecord(340, viewport.ClipObj.Handle.ToStringValue());
            }
            else
                AddRecord(90, (32800 + viewport.PerspectiveMod.GetHashCode()).ToString());
            AddRecord(1, "");
            int shadeplot = 0;
            // Maps the render mode to the 281 shade-plot code. Modes not listed, such as
            // Wire2dGdiPlus, keep 0.
            switch (viewport.RenderMode)
            {
                case MiviTro.Render.vdRender.Mode.DefaultAuto:
                    shadeplot = 0;
                    break;
                case MiviTro.Render.vdRender.Mode.Hide:
                    shadeplot = 2;
                    break;
                case MiviTro.Render.vdRender.Mode.Render:
                    shadeplot = 4;
                    break;
                case MiviTro.Render.vdRender.Mode.RenderOn:
                    shadeplot = 6;
                    break;
                case MiviTro.Render.vdRender.Mode.Shade:
                    shadeplot = 3;
                    break;
                case MiviTro.Render.vdRender.Mode.ShadeOn:
                    shadeplot = 5;
                    break;
                case MiviTro.Render.vdRender.Mode.Wire3d:
                    shadeplot = 1;
                    break;
            }
            AddRecord(281, shadeplot.ToString());
            AddRecord(71, "0");
            AddRecord(74, "0");
            // Writes a UCS with origin (0,0,0), X axis (1,0,0) and Y axis (0,1,0).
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
            // A visual-style handle is written only for modes other than DefaultAuto and
            // Wire2dGdiPlus.
            if (viewport.RenderMode != MiviTro.Render.vdRender.Mode.DefaultAuto &&
                viewport.RenderMode != MiviTro.Render.vdRender.Mode.Wire2dGdiPlus)
            {
                AddRecord(348, GetVisualStyleHandle(viewport.RenderMode));
            }
        }

        /// <summary>
        /// Writes an empty DICTIONARY under the given handle. ownerhandle is written both as its
        /// only reactor and as its owner.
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
            AddRecord(281, 1.0);
        }

        /// <summary>
        /// Writes a layer group as an XRECORD owned by, and reacting to, the dictionary given by
        /// handle. The record holds the group name and the handle of each member layer.
        /// </summary>
        void AddLayersGroup(MiviTro.Professional.vdPrimaries.vdLayersGroup item,
                string handle,
                MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary> PrimariesToResolve,
                MiviTro.Generics.vdArray<string> PrimariesHandleToResolve)
        {
            AddRecord(0, "XRECORD");
            AddRecord(5, item.Handle.ToStringValue());
            // A group that has child groups or filters gets an extension dictionary under a new
            // handle. The item and that handle are appended at the same position of the two
            // parallel lists, so the caller can write the dictionary later with
            // AddLayerExtraTreeItem.
            if (MainDoc.Layers.GetGroupReferences(item).Count > 0)
            {
                AddRecord(102, "{ACAD_XDICTIONARY");
                string hndl = (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
                AddRecord(360, hndl);
                AddRecord(102, "}");
                PrimariesToResolve.AddItem(item);
                PrimariesHandleToResolve.AddItem(hndl);
            }

            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handle);
            AddRecord(102, "}");
            AddRecord(330, handle);
            AddRecord(100, "AcDbXrecord");
            AddRecord(280, 1.0);
            AddRecord(1, "AcLyLayerGroup");
            AddRecord(90, 1.0);
            AddRecord(300, item.Name);
            foreach (MiviTro.Professional.vdPrimaries.vdLayer ly in item)
            {
                AddRecord(330, ly.Handle.ToStringValue());
            }

        }
        /// <summary>
        /// Writes a layer filter as an XRECORD, like AddLayersGroup, but the filter's name goes at
        /// 300 and its filter text from ToDXFString at 301.
        /// </summary>
        void AddLayerFilter(MiviTro.Professional.vdPrimaries.vdLayersFilter filter,
                string handle,
                MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary> PrimariesToResolve,
                MiviTro.Generics.vdArray<string> PrimariesHandleToResolve)
        {
            AddRecord(0, "XRECORD");
            AddRecord(5, filter.Handle.ToStringValue());
            // Uses the same extension-dictionary queuing as AddLayersGroup: one list entry and one
            // handle for each filter that has children.
            if (MainDoc.Layers.GetGroupReferences((MiviTro.Professional.vdObjects.vdPrimary)filter).Count > 0)
            {
                AddRecord(102, "{ACAD_XDICTIONARY");
                string hndl = (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
                AddRecord(360, hndl);
                AddRecord(102, "}");
                PrimariesToResolve.AddItem(filter);
                PrimariesHandleToResolve.AddItem(hndl);
            }

            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handle);
            AddRecord(102, "}");
            AddRecord(330, handle);
            AddRecord(100, "AcDbXrecord");
            AddRecord(280, 1.0);
            AddRecord(290, 1.0);
            AddRecord(1, "AcLyLayerFilter");
            AddRecord(90, 1.0);
            AddRecord(300, filter.FilterName);
            AddRecord(301, filter.ToDXFString());

        }

        /// <summary>
        /// Writes the extension dictionary of a group or filter under the given handle. Its single
        /// ACLYDICTIONARY entry points to a nested dictionary under a new handle. The nested
        /// dictionary lists each child reference as *A1, *A2 and so on.
        /// </summary>
        void AddLayerExtraTreeItem(MiviTro.Professional.vdObjects.vdPrimary item, string handle)
        {
            AddRecord(0, "DICTIONARY");
            AddRecord(5, handle);
            AddRecord(330, item.Handle.ToStringValue());
            AddRecord(100, "AcDbDictionary");
            AddRecord(280, 1.0);
            AddRecord(281, 1.0);
            AddRecord(3, "ACLYDICTIONARY");
            string hndl = (new MiviTro.Professional.vdObjects.vdHandle(MainDoc.CreateNewHandle())).ToStringValue();
            AddRecord(360, hndl);
            AddRecord(0, "DICTIONARY");
            AddRecord(5, hndl);
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, handle);
            AddRecord(102, "}");
            AddRecord(330, handle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, 1.0);
            int count = 1;
            MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary> references = MainDoc.Layers.GetGroupReferences(item);
            foreach (MiviTro.Professional.vdObjects.vdPrimary prm in references)
            {
                AddRecord(3, "*A" + count.ToString());
                count++;
                AddRecord(350, prm.Handle.ToStringValue());
            }

            // The lists are local, so each level writes all of its own child XRECORDs first and
            // only then recurses into the children that have children of their own. For example, a
            // group holding a subgroup that holds a filter is written over two nested calls.
            MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary> PrimariesToResolve =
                            new MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary>();
            MiviTro.Generics.vdArray<string> PrimariesHandleToResolve = new MiviTro.Generics.vdArray<string>();
            foreach (MiviTro.Professional.vdObjects.vdPrimary prm in references)
            {
                if (prm is MiviTro.Professional.vdPrimaries.vdLayersGroup)
                    AddLayersGroup((MiviTro.Professional.vdPrimaries.vdLayersGroup)prm, hndl,
                        PrimariesToResolve, PrimariesHandleToResolve);
                if (prm is MiviTro.Professional.vdPrimaries.vdLayersFilter)
                    AddLayerFilter((MiviTro.Professional.vdPrimaries.vdLayersFilter)prm, hndl,
                        PrimariesToResolve, PrimariesHandleToResolve);
            }

            int irppr = 0;
            foreach (MiviTro.Professional.vdObjects.vdPrimary prm in PrimariesToResolve)
            {
                // The handle at the same position as the item is passed on, so the dictionary gets
                // the handle already written at that child's 360.
                AddLayerExtraTreeItem(prm, PrimariesHandleToResolve[irppr]);
                irppr++;
            }
        }

        /// <summary>
        /// Writes the root of the layer group and filter tree. One dictionary lists every group or
        /// filter that is not deleted and has no GroupOwner. Then come their XRECORDs, and then the
        /// extension dictionaries of those that have children.
        /// </summary>
        void AddTreeDictionaryForFilters(string handle, string ownerhandle)
        {
            AddRecord(0, "DICTIONARY");
            AddRecord(5, handle);
            AddRecord(102, "{ACAD_REACTORS");
            AddRecord(330, ownerhandle);
            AddRecord(102, "}");
            AddRecord(330, ownerhandle);
            AddRecord(100, "AcDbDictionary");
            AddRecord(281, 1.0);
            // One counter runs across groups and then filters. For example, two root groups and
            // one root filter are named *A1, *A2 and *A3.
            int count = 1;
            foreach (MiviTro.Professional.vdPrimaries.vdLayersGroup group in MainDoc.Layers.LayersGroups)
            {
                if (!group.Deleted && group.GroupOwner == null)
                {
                    AddRecord(3, "*A" + count.ToString());
                    count++;
                    AddRecord(350, group.Handle.ToStringValue());
                }
            }
            foreach (MiviTro.Professional.vdPrimaries.vdLayersFilter filter in MainDoc.Layers.LayersFilters)
            {
                if (!filter.Deleted && filter.GroupOwner == null)
                {
                    AddRecord(3, "*A" + count.ToString());
                    count++;
                    AddRecord(350, filter.Handle.ToStringValue());
                }
            }
            // Extended data under the ACAD application name is attached to this dictionary.
            AddRecord(1001, "ACAD");
            AddRecord(1000, "<All");

            MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary> PrimariesToResolve =
                new MiviTro.Generics.vdArray<MiviTro.Professional.vdObjects.vdPrimary>();
            MiviTro.Generics.vdArray<string> PrimariesHandleToResolve = new MiviTro.Generics.vdArray<string>();
            // The XRECORDs are written in the same order and with the same filters as the entries
            // above, so each listed handle has a record.
            foreach (MiviTro.Professional.vdPrimaries.vdLayersGroup group in MainDoc.Layers.LayersGroups)
            {
                if (!group.Deleted && group.GroupOwner == null)
                    AddLayersGroup(group, handle, PrimariesToResolve, PrimariesHandleToResolve);
            }
            foreach (MiviTro.Professional.vdPrimaries.vdLayersFilter filter in MainDoc.Layers.LayersFilters)
            {
                if (!filter.Deleted && filter.GroupOwner == null)
                    AddLayerFilter(filter, handle, PrimariesToResolve, PrimariesHandleToResolve);
            }
            int irppr = 0;
            foreach (MiviTro.Professional.vdObjects.vdPrimary prm in PrimariesToResolve)
            {
                if (!prm.Deleted)
                {
                    AddLayerExtraTreeItem(prm, PrimariesHandleToResolve[irppr]);
                    irppr++;
                }
            }
        }
    }
}
