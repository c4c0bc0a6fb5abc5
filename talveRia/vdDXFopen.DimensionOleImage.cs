/*
 * Builds dimension and image figures from DXF entity records read from the reader's current record
 * stream. Each method creates a figure unregistered in the main document, applies defaults through
 * InitFigureValues, then reads records until group code 0, passing shared properties to
 * IsCommonProperty and handling the remaining codes itself. After the loop it converts the
 * gathered points, picks the figure's kind and adds the result to the layout whose name matches
 * the owner (330) value, or to the given entity list when no such layout exists. Dimension blocks
 * that cannot be attached yet are queued in Resolvetypes, and images are recorded in Imagelist
 * together with their definition handle.
 */
using System;
using MiviTro.Professional.Constants;
using vdxFcnv;
using MiviTro.Geometry;
using MiviTro.Serialize;
using System.Drawing;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdObjects;
using System.Globalization;

namespace talveRia
{
    /// <summary>
    /// This class is responsible for opening a dxf file
    /// </summary>
    public partial class vdDXFopen
    {
        #region Entity Creators
        /// <summary>
        /// This function creates a vdDimension object and adds it
        /// to the side list.
        /// </summary>
        private void AddDim(MiviTro.Professional.vdCollections.vdEntities addto,bool isArcLength)
        {
            // The label line and label text are built only for ordinate dimensions; they replace
            // the dimension itself unless a usable block is found later.
            MiviTro.Professional.vdFigures.vdPolyline vdLabelLine = null;
            MiviTro.Professional.vdFigures.vdText vdlabelText = null;
            // Points are named by how they are used below: pt1 from codes 10/20/30, pt5 from 11,
            // pt2 from 12, pt3 from 13, pt4 from 14, LabelStart from 15 and LabelEnd from 16.
            MiviTro.Geometry.gPoint LabelStart = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint LabelEnd = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint pt1 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint pt2 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint pt3 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint pt4 = new MiviTro.Geometry.gPoint();
            MiviTro.Geometry.gPoint pt5 = new MiviTro.Geometry.gPoint();

            // Extrusion defaults to +Z, so when no 210/220/230 codes appear the ECS conversion
            // below leaves points unchanged.
            MiviTro.Geometry.Vector extrusion = new MiviTro.Geometry.Vector(0, 0, 1);
            vdDimension vdimension = new vdDimension();
            vdimension.SetUnRegisterDocument(MainDoc);
            vdimension.setDocumentDefaults();
            InitFigureValues(vdimension, addto);
            vdimension.DimTm = 1.0;
            vdimension.DimTp = 1.0;
            bool construction = false;
            double dVal = 0, Radius = 0, HorRot = 0;
            string Layout = "";
            string BlockName = "";
            int iType = 0;
            bool dimTypefound = false;
            // The loop never reassigns rec, so it depends on ReadCurrentRecord updating the same
            // object that CurrentRecord returns.
            DxfRecord rec = this.CurrentRecord;
            // Reading stops at the next group code 0, which starts the following entity; that
            // record is left current for the caller.
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(vdimension, rec,false))
                {
                    switch (rec.CodeStr)
                    {
                        // The owner value is matched by name against the layouts when the figure
                        // is placed.
                        case 330: Layout = rec.ValueStr; break;
                        case 2: BlockName = ConvertString(rec.ValueStr); break;
                        // The measurement is also kept in dVal, because an ordinate label uses it
                        // as its default text.
                        case 42: dVal = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); vdimension.Measurement = dVal; break;
                        // An unknown style name falls back to the Standard dimension style, so
                        // Style is never left null here.
                        case 3: vdimension.Style = MainDoc.DimStyles.FindName(ConvertString(rec.ValueStr)); if (vdimension.Style == null) vdimension.Style = MainDoc.DimStyles.Standard; break;
                        case 10: pt1.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 20: pt1.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 30: pt1.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 11: pt5.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 21: pt5.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 31: pt5.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 12: pt2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 22: pt2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 32: pt2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 13: pt3.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 23: pt3.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 33: pt3.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 14: pt4.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 24: pt4.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 34: pt4.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 15: LabelStart.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 25: LabelStart.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 35: LabelStart.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 16: LabelEnd.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 26: LabelEnd.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 36: LabelEnd.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 210: extrusion.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 220: extrusion.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 230: extrusion.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        // Only the first code 70 sets the dimension type; any later code 70
                        // records are ignored.
                        case 70: if (!dimTypefound) { iType = int.Parse(rec.ValueStr, NumberStyles.Any); dimTypefound = true; }
                            else { break; }
                            break;
                        case 1: vdimension.dimText = ConvertString(rec.ValueStr); break;
                        // Code 50 is kept in Radius but is only used as the rotated dimension's
                        // angle, in degrees.
                        case 50: Radius = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 51: HorRot = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        // HasXprops consumes one extended-data group per pass and runs again while
                        // the current record is another 1001 group; each pass gets a fresh array.
                        case 1001:
                            do
                            {
                                double[] xprops = new double[4];
                                this.HasXprops(vdimension, xprops, rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        // Code 67 equal to 1 places the entity in paper space; when no owner was
                        // given, the first layout's name is used instead.
                        case 67: if (rec.ValueStr.Trim() == "1" && Layout == "") Layout = MainDoc.LayOuts[0].Name; break;
                        // Code 54 is read and the value discarded.
                        case 54: ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;//NOT DXF TYPE
                        default: break;
                    }
                }
            } while (rec.CodeStr != 0);
            // Only pt5 and LabelEnd are moved from the entity's coordinate system to world
            // coordinates; the other points are used as read.
            MiviTro.Geometry.Matrix ECSMatrix = new Matrix();
            ECSMatrix.ApplyECS2WCS(extrusion);
            pt5 = ECSMatrix.Transform(pt5);
            LabelEnd = ECSMatrix.Transform(LabelEnd);
            vdimension.TextPosition = pt5;
            vdimension.ExtrusionVector = extrusion;
            // Degrees are converted to radians by multiplying by pi/180.
            vdimension.HorizontalRotation = HorRot * 0.017453292519943334;
            // Each group lists a base type N together with N+32, N+128 and N+160, so the extra
            // bits do not change the kind chosen; for example 129 (1 + 128) is still aligned.
            switch (iType)
            {
                case 0:
                case 32:
                case 128:
                case 160:
                    vdimension.dimType = MiviTro.Professional.Constants.VdConstDimType.dim_Rotated;
                    vdimension.DefPoint1 = pt3;
                    vdimension.DefPoint2 = pt4;
                    vdimension.LinePosition = pt1;
                    // The rotated dimension's angle comes from code 50, converted from degrees to
                    // radians.
                    vdimension.Rotation = Radius * 0.017453292519943334;
                    break;
                case 1:
                case 33:
                case 129:
                case 161:
                    vdimension.dimType = MiviTro.Professional.Constants.VdConstDimType.dim_Aligned;
                    vdimension.DefPoint1 = pt3;
                    vdimension.DefPoint2 = pt4;
                    vdimension.LinePosition = pt1;
                    break;
                case 2:
                case 34:
                case 130:
                case 162:
                    // Two-line angular dimensions pass both line pairs and the arc point to
                    // SetAngularFrom2Lines instead of setting the points one by one.
                    vdimension.SetAngularFrom2Lines(pt3, pt4, pt1, LabelStart, LabelEnd);
                    if (isArcLength) vdimension.AngularType = VdConstDimAngularType.Length;
                    break;
                case 3:
                case 35:
                case 131:
                case 163:
                    // Diameter uses pt1 as its definition point and LabelStart as the line
                    // position.
                    vdimension.dimType = VdConstDimType.dim_Diameter;
                    vdimension.DefPoint1 = pt1;
                    vdimension.LinePosition = LabelStart;
                    break;
                case 4:
                case 36:
                case 132:
                case 164:
                    // Radial swaps the roles used for diameter: LabelStart is the definition point
                    // and pt1 the line position.
                    vdimension.dimType = VdConstDimType.dim_Radial;
                    vdimension.DefPoint1 = LabelStart;
                    vdimension.LinePosition = pt1;
                    break;
                case 5:
                case 37:
                case 133:
                case 165:
                    // Three-point angular uses LabelStart as the vertex definition point and pt3
                    // and pt4 as the two other points.
                    vdimension.dimType = VdConstDimType.dim_Angular;
                    vdimension.DefPoint1 = LabelStart;
                    vdimension.DefPoint3 = pt3;
                    vdimension.DefPoint4 = pt4;
                    vdimension.LinePosition = pt1;
                    if (isArcLength) vdimension.AngularType = VdConstDimAngularType.Length;
                    break;
                case 6:
                // 70 and 102 are ordinate with bit 64 set, which marks an X-type ordinate. The bit
                // test below relies on this.
                case 38:
                case 70:
                case 102:
                case 134:
                case 166:
                    // Ordinate dimensions are drawn as a separate text and four-vertex polyline;
                    // construction set to true makes those two figures be added instead of the
                    // dimension.
                    construction = true;
                    vdDimstyle vdimstl = vdimension.Style;
                    // The style's arrow size is used as the unit for the leader's jog offsets
                    // below.
                    double vdRealDimScale = vdimstl.ArrowSize;
                    short vdDecPrecision = vdimstl.DecimalPrecision;
                    vdLabelLine = new vdPolyline();
                    vdLabelLine.SetUnRegisterDocument(MainDoc);
                    vdLabelLine.setDocumentDefaults();
                    vdlabelText = new vdText();
                    vdlabelText.SetUnRegisterDocument(MainDoc);
                    vdlabelText.setDocumentDefaults();
                    vdlabelText.Style = MainDoc.TextStyles.FindName(vdimension.TextStyle.Name);
                    // The measurement read from code 42 is the default label text.
                    vdlabelText.TextString = dVal.ToString();
                    vdlabelText.InsertionPoint = pt5;
                    vdlabelText.Height = vdimension.TextHeight;
                    vdlabelText.PenColor.OldColorIndex = vdimension.TextColor.OldColorIndex;
                    // Scaling by the dimension's scale factor in x and y keeps the label in step
                    // with the dimension's overall scale.
                    Matrix trans = new Matrix();
                    trans.ScaleMatrix(vdimension.ScaleFactor, vdimension.ScaleFactor, 1);
                    vdlabelText.Transformby(trans);
                    // A non-empty code 1 text replaces the measurement outright; otherwise the
                    // number is reformatted below.
                    string finalstr = vdimension.dimText;
                    if (finalstr != "")
                        vdlabelText.TextString = finalstr;
                    else
                    {
                        // The decimal point becomes a comma and the text is cut to the style's
                        // precision; for example "12.34567" with precision 2 becomes "12,34567",
                        // the comma is at 2, 2+1+2 = 5 is less than 8, giving "12,34".
                        vdlabelText.TextString = vdlabelText.TextString.Replace(".", ",");
                        int indx = vdlabelText.TextString.IndexOf(',');
                        if (indx != -1)
                        {
                            if ((indx + 1 + vdDecPrecision) < vdlabelText.TextString.Length)
                                vdlabelText.TextString = vdlabelText.TextString.Substring(0, indx + 1 + vdDecPrecision);
                        }
                    }
                    vdlabelText.Layer = MainDoc.Layers.FindName(vdimension.Layer.Name);
                    vdlabelText.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter;
                    vdlabelText.VerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerCen;
                    gPoint vecTemp1, vecTemp2;
                    vecTemp1 = new gPoint();
                    vecTemp2 = new gPoint();
                    MiviTro.Geometry.gPoints dimpts = new MiviTro.Geometry.gPoints();
                    // The distance between the first two text-box points, taken after the text's
                    // own ECS transform, is used to lengthen the leader by the label's size.
                    dimpts.AddRange(vdlabelText.TextBox);
                    vdlabelText.ECSMatrix.Transform(dimpts);
                    double dimlen = dimpts[0].Distance2D(dimpts[1]);
                    // Bit 64 marks an X-type ordinate: the text is turned by pi/2 and the leader
                    // jogs along y; otherwise it jogs along x.
                    if ((iType & 64) == 64)
                    {
                        vdlabelText.Rotation = 1.5707963267949;
                        // For example pt3 (0,0), pt4 (5,10) and arrow size 1 give vecTemp1 (0,6),
                        // vecTemp2 (5,8), and pt4.y becomes 10 plus the label length.
                        if (pt3.y < pt4.y)
                        {
                            vecTemp1.x = pt3.x;
                            vecTemp1.y = pt4.y - vdRealDimScale * 4;
                            vecTemp2.x = pt4.x;
                            vecTemp2.y = pt4.y - vdRealDimScale * 2;
                            pt4.y += dimlen;
                        }
                        else
                        {
                            vecTemp1.x = pt3.x;
                            vecTemp1.y = pt4.y + vdRealDimScale * 4;
                            vecTemp2.x = pt4.x;
                            vecTemp2.y = pt4.y + vdRealDimScale * 2;
                            pt4.y -= dimlen;
                        }
                    }
                    else
                    {
                        // The choice of direction still compares the y values of pt3 and pt4, as
                        // in the X-type branch.
                        if (pt3.y < pt4.y)
                        {
                            vecTemp1.x = pt4.x - vdRealDimScale * 4;
                            vecTemp1.y = pt3.y;
                            vecTemp2.x = pt4.x - vdRealDimScale * 2;
                            vecTemp2.y = pt4.y;
                            pt4.x += dimlen;
                        }
                        else
                        {
                            vecTemp1.x = pt4.x + vdRealDimScale * 4;
                            vecTemp1.y = pt3.y;
                            vecTemp2.x = pt4.x + vdRealDimScale * 2;
                            vecTemp2.y = pt4.y;
                            pt4.x -= dimlen;
                        }
                    }
                    vdLabelLine.Layer = MainDoc.Layers.FindName(vdimension.Layer.Name);
                    // The vertices run from the feature point through the two jog points to the
                    // lengthened leader end.
                    vdLabelLine.VertexList.Add(pt3);
                    vdLabelLine.VertexList.Add(vecTemp1);
                    vdLabelLine.VertexList.Add(vecTemp2);
                    vdLabelLine.VertexList.Add(pt4);
                    vdLabelLine.PenColor.OldColorIndex = vdimension.ExtLineColor.OldColorIndex;
                    construction = true;
                    break;
            }
            // Values above 127 carry bit 128, the user-placed text flag, so the read text position
            // is kept instead of the default one.
            if (iType > 127) 
                vdimension.UsingDefaultTextPosition = false;
            // When a block name is given, the block holding the dimension's graphics is looked up
            // and attached, or a resolve entry is queued for it.
            if (BlockName != "")
            {

                MiviTro.Geometry.Matrix bTransform = new MiviTro.Geometry.Matrix();
                // The block is moved by pt2, first brought into the dimension's coordinate system
                // with the inverse of its ECS matrix.
                bTransform.TranslateMatrix(vdimension.ECSMatrix.GetInvertion().Transform(pt2));
                string iName = "";
                // Names starting with "*" are mapped to the VD_ANONYM_ form; for example "*D5"
                // becomes "VD_ANONYM_D5".
                if (BlockName.StartsWith("*"))
                    iName = "VD_ANONYM_" + BlockName.Substring(1, BlockName.Length - 1);
                else
                    iName = BlockName;
                if (iName == null)
                    iName = "";
                // blockslist may hold another name recorded for this block, tried as a second
                // lookup.
                string newName = this.blockslist.SearchList(checkBlocksorLayout.DXFBlock, iName, "m_handle", "m_name");
                vdBlock tmpBlock = null;
                // Lookups go in order: mapped name, name from blockslist, then the raw name from
                // the file; the first block found is used.
                if(iName != null)
                    tmpBlock = MainDoc.Blocks.FindName(iName);
                if (newName != null && tmpBlock == null)
                    tmpBlock = MainDoc.Blocks.FindName(newName);
                if (BlockName != null && tmpBlock == null)
                    tmpBlock = MainDoc.Blocks.FindName(BlockName);
                if (tmpBlock != null)
                {
                    // A block that already has entities is taken out of the document's blocks,
                    // noted in DeletedBlocksFromDimension, moved by bTransform and used as the
                    // dimension's own block; construction is cleared so even an ordinate is added
                    // as a dimension.
                    if (tmpBlock.Entities.Count > 0)
                    {
                        this.DeletedBlocksFromDimension.AddItem(tmpBlock.Name);
                        this.MainDoc.Blocks.RemoveItem(tmpBlock);
                        tmpBlock.Entities.Transformby(bTransform);
                        vdimension.UserBlock = tmpBlock;
                        construction = false;
                    }
                    else
                    {
                        // An empty block is resolved later with the same translation carried in
                        // mData, but only while blocks are not yet finished; after that nothing is
                        // queued.
                        if (!this.FinishedBlocks)
                        {
                            DXFResolve res = new DXFResolve(checkResolve.DimensionBlock, vdimension.Handle.ToStringValue(), tmpBlock.Name, -1);
                            res.mData = bTransform;
                            this.Resolvetypes.AddItem(res);
                        }
                    }

                }
                else
                {
                    // A block that could not be found at all is always queued for later resolution
                    // under the mapped name.
                    DXFResolve res = new DXFResolve(checkResolve.DimensionBlock, vdimension.Handle.ToStringValue(), iName, -1);
                    res.mData = bTransform;
                    this.Resolvetypes.AddItem(res);
                }
            }
            // The dimension is added only when it was not replaced by constructed figures.
            if (!construction)
            {
                MiviTro.Professional.vdPrimaries.vdLayout lay = MainDoc.LayOuts.FindName(Layout);
                if (lay == null)
                    addto.AddItem(vdimension);
                else
                    lay.Entities.AddItem(vdimension);
            }
            else
            {
                // For ordinates without a usable block, the label text is added before its leader
                // line.
                MiviTro.Professional.vdPrimaries.vdLayout lay = MainDoc.LayOuts.FindName(Layout);
                if (lay == null)
                {
                    addto.AddItem(vdlabelText);
                    addto.AddItem(vdLabelLine);
                }
                else
                {
                    lay.Entities.AddItem(vdlabelText);
                    lay.Entities.AddItem(vdLabelLine);
                }

            }
        }

        /// <summary>
        /// This function creates a vdImage object from the dxf OLE tag
        /// and adds it to the side list.
        /// </summary>
        /// <param name="addto">Document to add the object</param>
        private void AddOLE(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            // Builds an image from an embedded OLE object whose data arrives as hex chunks after a
            // code 90 size record.
            vdImage vdImageS = new vdImage();
            vdImageS.SetUnRegisterDocument(MainDoc);
            vdImageS.setDocumentDefaults();
            InitFigureValues(vdImageS, addto);
            // The default corners (0,1) and (1,0) describe a unit square if no 10 or 11 codes
            // appear.
            gPoint corner1 = new gPoint(0, 1);
            gPoint corner2 = new gPoint(1, 0);
            string Layout = "";
            // One xprops array is shared by every extended-data pass of this entity.
            double[] xprops = new double[4];
            ByteArray bytearray = new ByteArray();
            DxfRecord rec = this.CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(vdImageS, rec,false))
                {
                    switch (rec.CodeStr)
                    {
                        case 10: corner1.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 20: corner1.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 30: corner1.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 11: corner2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 21: corner2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 31: corner2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 330: Layout = rec.ValueStr; break;
                        case 1001:
                            do
                            {
                                this.HasXprops(vdImageS, xprops, rec, new gPoint());
                            } while (rec.CodeStr == 1001);                            
                            break;
                        // Codes 70 and 71 are read and ignored; 71 is still parsed, so a value
                        // that is not a number throws.
                        case 67: if (rec.ValueStr.Trim() == "1" && Layout == "") Layout = MainDoc.LayOuts[0].Name; break;
                        case 70: break;//unknown
                        case 71: int.Parse(rec.ValueStr, NumberStyles.Any); break;//unknown
                        // After the size record the next record must be a 310 data chunk,
                        // otherwise the method returns and no image is added.
                        case 90: long size = long.Parse(rec.ValueStr);
                            // This byte array will contain the ole object.                                                     
                            this.ReadCurrentRecord();
                            if (rec.CodeStr != 310) return;
                            int j = 0;
                            // Chunks are gathered until a code 1 record appears; that record then
                            // ends this case and the outer loop reads on.
                            while (rec.CodeStr != 1)
                            {
                                j++;
                                // The first four chunks are skipped, so only the fifth and later
                                // chunks go into the byte array.
                                if (j > 4) //Skip the first 4 records.
                                    bytearray.AddHexString(rec.ValueStr);
                                this.ReadCurrentRecord();
                            }
                            break;
                        default: break;
                    }
                }
            } while (rec.CodeStr != 0);
            // Create a bounding box from the two corners.
            Box bounds = new Box(corner1, corner2);
            // The image is produced at most 1024 wide with height kept to the box's ratio; a box 4
            // wide and 2 high gives 512.
            double maxwidth = 1024;//max image size
            double maxheight = maxwidth * bounds.Height / bounds.Width;
            // When the OLE bytes cannot be turned into an image definition, nothing is added for
            // this entity.
            vdImageDef vdimagedefinition = ConversionUtilities.OleBytesToImageBytes(MainDoc, bytearray, maxwidth, maxheight);
            
            if (vdimagedefinition != null)
            {
                // A VD_IMAGEDEF_NAME extended property names a shared definition: an existing one
                // with that name is reused, otherwise the new definition is named and added; the
                // property is removed from the image afterward.
                vdXProperty p = vdImageS.XProperties.FindName("VD_IMAGEDEF_NAME");
                if (p != null)
                {
                    string imgdefname = p.PropValue as string;
                    MiviTro.Professional.vdPrimaries.vdImageDef vdimgdef = MainDoc.Images.FindName(imgdefname);
                    if (vdimgdef == null)
                    {
                        vdimagedefinition.Name = imgdefname;
                        MainDoc.Images.AddItem(vdimagedefinition);
                        vdImageS.ImageDefinition = vdimagedefinition;
                    }
                    else
                        vdImageS.ImageDefinition = vdimgdef;
                    vdImageS.XProperties.RemoveItem(p);
                }
                else
                {
                    // Without that property each OLE entity adds its own definition.
                    MainDoc.Images.AddItem(vdimagedefinition);
                    vdImageS.ImageDefinition = vdimagedefinition;
                }
                // The insertion point takes x from corner1 and y from corner2; with the default
                // corners this is (0,0), the lower-left of the unit square.
                vdImageS.InsertionPoint = new gPoint(corner1.x, corner2.y, 0);
                vdImageS.Width = Math.Abs(corner1.x - corner2.x);
                vdImageS.Height = Math.Abs(corner1.y - corner2.y);
                MiviTro.Professional.vdPrimaries.vdLayout lay = MainDoc.LayOuts.FindName(Layout);
                if (lay == null)
                    addto.AddItem(vdImageS);
                else
                    lay.Entities.AddItem(vdImageS);
            }
        }
        /// <summary>
        /// This function creates a vdImage object from the dxf Image tag
        /// and adds it to the side list.
        /// </summary>
        /// <param name="addto">Document to add the object</param>
        private void AddImage(MiviTro.Professional.vdCollections.vdEntities addto, bool isWipeout)
        {

            // Builds a raster image or wipeout from an image entity, with its orientation, display
            // flags and optional clip boundary.
            vdImage vdimage = new vdImage();
            vdimage.SetUnRegisterDocument(MainDoc);
            vdimage.setDocumentDefaults();
            InitFigureValues(vdimage, addto);
            gPoint corner1 = new gPoint();
            gPoint corner2 = new gPoint();
            gPoint corner3 = new gPoint();
            // The pixel counts from codes 13 and 23 stay 0 when absent and are handled after the
            // loop.
            double wscaleX = 0;
            double wscaleY = 0;
            double scaleX = 0;
            double scaleY = 0;
            double x1 = 0;
            double y1 = 0;
            // RefName holds the code 340 definition handle used in Imagelist; RefLink holds the
            // owner used to pick the layout.
            string RefName = "";
            string RefLink = "";
            int nCliptype = 0, nPoints = 0;
            DxfRecord rec = this.CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(vdimage, rec,false))
                {
                    switch (rec.CodeStr)
                    {
                        case 10: corner1.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 20: corner1.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 30: corner1.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 70:
                            // Display always starts as showing the frame; bit 1 adds showing the
                            // image and bit 8 adds transparency.
                            vdimage.Display = MiviTro.Professional.Constants.VdConstImg.VdImageShowRect;
                            if ((int.Parse(rec.ValueStr, NumberStyles.Any) & 1) == 1)
                                vdimage.Display |= MiviTro.Professional.Constants.VdConstImg.VdImageShowAll;
                            if ((int.Parse(rec.ValueStr, NumberStyles.Any) & 8) == 8)
                                vdimage.Display |= MiviTro.Professional.Constants.VdConstImg.VdImageTransparent;
                            break;
                        case 11: corner2.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 21: corner2.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 31: corner2.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 12: corner3.x = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 22: corner3.y = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 32: corner3.z = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 13: wscaleX = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 23: wscaleY = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 340: RefName = rec.ValueStr; break;
                        // The clip type must be read before code 91, because the boundary branch
                        // below depends on it.
                        case 71: nCliptype = int.Parse(rec.ValueStr, NumberStyles.Any); break;
                        case 91:
                            nPoints = int.Parse(rec.ValueStr, NumberStyles.Any);
                            // Type 1 is rectangular: the next four records are read as two corners
                            // whatever their codes, and a closed five-point rectangle is built;
                            // (0,0) and (10,5) give (0,0),(10,0),(10,5),(0,5),(0,0).
                            if (nCliptype == 1)
                            {
                                ReadCurrentRecord();
                                scaleX = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                scaleY = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                x1 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                y1 = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                vdimage.ClipBoundary.Add(new gPoint(scaleX, scaleY));
                                vdimage.ClipBoundary.Add(new gPoint(x1, scaleY));
                                vdimage.ClipBoundary.Add(new gPoint(x1, y1));
                                vdimage.ClipBoundary.Add(new gPoint(scaleX, y1));
                                vdimage.ClipBoundary.Add(new gPoint(scaleX, scaleY));
                            }
                            else if (vdimage.ClipBoundary.Count < 2)//if the boundary is already filled ignore
                            
                                for (int i = 0; i < nPoints; i++)
                                {
                                    ReadCurrentRecord();
                                    scaleX = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    ReadCurrentRecord();
                                    scaleY = ReadDouble(rec.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    vdimage.ClipBoundary.Add(new gPoint(scaleX, scaleY));
                                }
                            // Clipping is switched on only when the boundary has more than two
                            // points.
                            if (vdimage.ClipBoundary.Count > 2)
                                vdimage.Display |= MiviTro.Professional.Constants.VdConstImg.VdImageApplyClip;
                            break;
                        case 330: RefLink = rec.ValueStr; break;
                        case 1001:
                            do
                            {
                                this.HasXprops(vdimage, new double[4], rec, new gPoint());
                            } while (rec.CodeStr == 1001);
                            break;
                        // In paper space with no owner yet, the first layout's name is used as the
                        // owner.
                        case 67: if (rec.ValueStr.Trim() == "1" && RefLink == "") RefLink = MainDoc.LayOuts[0].Name; break;
                        default: break;
                    }
                }
            } while (rec.CodeStr != 0);

            // When both pixel counts are missing they become 1, so the vectors keep their read
            // length; if only one is missing it stays 0.
            if (wscaleX == 0 && wscaleY == 0)
                wscaleX = wscaleY = 1;
            // Codes 11 and 12 give the edge vectors of one pixel; multiplying by the pixel counts
            // gives full edges, so a U vector (0.1,0,0) at 640 pixels becomes (64,0,0).
            Vector vec1 = new Vector(corner2);
            Vector vec2 = new Vector(corner3);
            
            vec1 *= wscaleX;
            vec2 *= wscaleY;
            vdimage.SetOrientation(corner1, vec1, vec2);
            // A wipeout is an ordinary image marked only by its label.
            if (isWipeout)
                vdimage.Label = "wipeout";
            // Unlike the dimension and OLE readers, the layout is found from the code 330 value
            // stored in RefLink.
            MiviTro.Professional.vdPrimaries.vdLayout lay = this.MainDoc.LayOuts.FindName(RefLink);
            if (lay != null)
                lay.Entities.AddItem(vdimage);
            else
                addto.AddItem(vdimage);
            // The definition handle is paired with the image so it can be matched to its image
            // definition.
            this.Imagelist.AddItem(new ImageTable(RefName, vdimage));
        }
        #endregion
    }
}
