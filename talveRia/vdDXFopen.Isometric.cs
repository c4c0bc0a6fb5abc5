/*
 * Converts three kinds of DXF entity (a subdivision mesh, a multiline and a leader) from the
 * record stream into library figures and adds them to the drawing. Each method starts at the
 * current record and calls ReadCurrentRecord until it reaches group code 0, which ends the entity.
 * IsCommonProperty gets the first chance at every record, and the switch handles only the codes it
 * declines. The finished figure goes into the layout found by name from a collected string, or
 * into addto when no layout matches. State shared with the rest of the reader includes
 * CurrentRecord, MainDoc, MultiJoints, LeaderMtextHandle and Leader.
 */
using System;
using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using MiviTro.Generics;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using Serialize = MiviTro.Serialize;

namespace talveRia
{
    public partial class vdDXFopen
    {
        /// <summary>
        /// Builds a vdPolyface from an AcDbSubDMesh entity by turning each mesh face into a fan of
        /// triangles. When the vertex or face data is missing, it instead explodes any proxy
        /// graphics collected from 310 records. If neither is present, only the unknown-entity
        /// event is raised and nothing is added.
        /// </summary>
        void AddMesh(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            // Holds the records seen at the top of the main loop, so RaiseEntityUnknownEvent can
            // be given the entity's records when no proxy graphics were found.
            MiviTro.Generics.vdArray<DxfRecord> records = new MiviTro.Generics.vdArray<DxfRecord>();
            vdPolyface oPolyface = new vdPolyface();
            oPolyface.SetUnRegisterDocument(MainDoc);
            oPolyface.setDocumentDefaults();
            InitFigureValues(oPolyface, addto);
            // Receives a 330 value or, for paper-space entities, the first layout's name, and is
            // later looked up with LayOuts.FindName.
            string paperHandle = "";
            // Concatenation of all 310 values that follow a 160 record, kept as one string for
            // ReadProxy.explodeProxies.
            string mShapes = "";
            gPoints verts = null;
            Int32Array faces = null;
            // Before the subclass marker, every record is offered only to IsCommonProperty;
            // mesh-specific codes are not interpreted until AcDbSubDMesh has been seen.
            DxfRecord currrecord=this.CurrentRecord;
            // Stops only on code 100 with the exact value AcDbSubDMesh, so the loop runs until
            // that record appears.
            do
            {
                IsCommonProperty(oPolyface, currrecord, false);
                ReadCurrentRecord(false);
                currrecord = this.CurrentRecord;
            } while (currrecord.CodeStr != 100 || currrecord.ValueStr != "AcDbSubDMesh");
            // The switch reads currrecord after ReadCurrentRecord without fetching it again, so it
            // depends on CurrentRecord being the object that ReadCurrentRecord updates.
            do
            {
                records.AddItem(new DxfRecord(currrecord));
                ReadCurrentRecord();
                // Codes not listed, and code 300, fall through without effect, and the loop moves
                // on to the next record.
                if (!IsCommonProperty(oPolyface, currrecord, false))
                    switch (currrecord.CodeStr)
                    {
                        case 300:
                            break;
                        case 93:
                            // Counts are parsed as hexadecimal, so a value written as 1A gives 26.
                            // Here the count covers every integer record of the face list,
                            // including each face's own vertex count, not the number of faces.
                            int cnt93 = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            // A continue inside this do-while jumps to the loop condition, so a
                            // zero or negative count leaves faces as it was and reading resumes
                            // with the next record.
                            if (cnt93 <= 0) continue;
                            faces = new Int32Array();
                            // Counter l advances once for every record consumed, which includes
                            // the per-face size, the first two indices and each remaining index,
                            // so the loop ends once cnt93 records have been used.
                            for (int l = 0; l < cnt93;)
                            {
                                ReadCurrentRecord(); l++;
                                int cntpts = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                                ReadCurrentRecord(); l++;
                                // Indices in the file start at zero; adding one makes them
                                // one-based. The sign is then free to carry meaning in the face
                                // list.
                                int first = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber); first++;
                                ReadCurrentRecord(); l++;
                                int third = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                                third++;
                                // Fan-triangulates a face of cntpts vertices into cntpts-2
                                // triangles that share the first vertex. Each triangle is written
                                // as five entries: four indices with the first one repeated,
                                // followed by -1.
                                for (int j = 0; j < cntpts - 2; j++)
                                {
                                    ReadCurrentRecord(); l++;
                                    int curr = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber); curr++;
                                    int phantonface = first;
                                    // Tracing a quad with zero-based indices 0,1,2,3 gives
                                    // 1,2,-3,-1,-1 and then -1,3,4,-1,-1. The negative entries are
                                    // the ones that start the internal diagonal from vertex 1 to
                                    // 3. A triangle (cntpts 3) gives 1,2,3,-1,-1.
                                    faces.AddItem((first) * (j == 0 ? 1 : -1));
                                    faces.AddItem(third);
                                    faces.AddItem(curr * ((j == cntpts - 3) ? 1 : -1));
                                    faces.AddItem(-1 * (phantonface));
                                    faces.AddItem(-1);
                                    third = curr;
                                }
                            }
                            break;
                        case 92://VertexList count
                            // Vertex count, parsed as hexadecimal. Each vertex is expected as
                            // three consecutive records with codes 10, 20 and 30.
                            int cnt = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            if (cnt <= 0) continue;
                            verts = new gPoints();
                            Vertex tmpVertex = new Vertex();
                            // tmpVertex is reused across iterations, so a missing 10 or 20 record
                            // keeps the previous vertex's coordinate. A point is appended only
                            // when the third record has code 30.
                            for (int k = 0; k < cnt; k++)
                            {
                                ReadCurrentRecord();
                                if (currrecord.CodeStr == 10)
                                    tmpVertex.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (currrecord.CodeStr == 20)
                                    tmpVertex.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (currrecord.CodeStr == 30)
                                {
                                    tmpVertex.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                    verts.Add(tmpVertex.x, tmpVertex.y, tmpVertex.z);
                                }
                            }
                            break;
                        case 160:
                            // The count before the 310 data is parsed but not used. Every
                            // following 310 record is appended in order until a different code
                            // appears.
                            int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            ReadCurrentRecord();
                            while (currrecord.CodeStr == 310)
                            {
                                mShapes += currrecord.ValueStr;
                                ReadCurrentRecord();
                            }
                            break;
                        case 330:
                            paperHandle = currrecord.ValueStr;
                            break;
                        case 1001:
                            // HasXprops is called repeatedly while the current record is still
                            // 1001, so each extended-data application in turn is consumed into
                            // oPolyface.
                            do
                            {
                                HasXprops(oPolyface, new double[4], currrecord, new gPoint());
                            } while (currrecord.CodeStr == 1001);
                            break;
                        case 67:
                            // Code 67 with value 1 marks a paper-space entity. It is given the
                            // first layout's name only if no 330 value has been stored yet, and a
                            // later 330 overwrites it.
                            if (currrecord.ValueStr.Trim() == "1") { if (paperHandle == "") { paperHandle = MainDoc.LayOuts[0].Name; } }
                            break;
                    }
            } while (currrecord.CodeStr != 0);
            // Proxy graphic data counts as a representation the reader can use, so the
            // unknown-entity event fires only when none was collected, whether or not the mesh
            // itself is complete.
            if(mShapes=="") RaiseEntityUnknownEvent(currrecord,records);
            // At least one vertex and five face entries, one full triangle group, are required for
            // the polyface. Otherwise the proxy path is taken, and a proxy found alongside a
            // complete mesh is ignored.
            if (verts == null || faces == null || verts.Count < 1 || faces.Count < 5)
            {
                if (mShapes != "")
                {
                    // oPolyface is passed in and then used as the property source, so exploded
                    // entities take on the layer, color and other common properties read from the
                    // mesh records.
                    vdEntities entities = ReadProxy.explodeProxies(mShapes, MainDoc, oPolyface);

                    // Extended-property matching is switched to All only around the
                    // MatchProperties call for a single resulting entity. The Pop after the loop
                    // restores the setting that Push replaced.
                    if (oPolyface.Document != null && entities.Count == 1)
                        oPolyface.Document.PushMatchXproperties(vdDocument.MatchXpropertiesFlag.All);
                    foreach (vdFigure item in entities)
                        item.MatchProperties(oPolyface, oPolyface.Document);
                    if (oPolyface.Document != null && entities.Count == 1)
                        oPolyface.Document.PopMatchXproperties();
                    // Entities go to the layout whose name equals paperHandle, and into addto when
                    // no layout has that name.
                    vdLayout lay = MainDoc.LayOuts.FindName(paperHandle);
                    if (lay != null)
                    {
                        foreach (vdFigure item in entities)
                            lay.Entities.AddItem(item);
                    }
                    else
                    {
                        foreach (vdFigure item in entities)
                            addto.AddItem(item);
                    }
                }
            }
            else
            {
                // The collected lists replace the polyface's vertex and face lists only on this
                // path. The entity lands in the matching layout when there is one, and otherwise
                // in addto.
                oPolyface.VertexList = verts;
                oPolyface.FaceList = faces;
                vdLayout lay = MainDoc.LayOuts.FindName(paperHandle);
                if (lay != null)
                {
                    lay.Entities.AddItem(oPolyface);
                    return;
                }
                addto.AddItem(oPolyface);
            }
        }

        /// <summary>
        /// Reads a multiline entity into a vdMultiline: style, scale, justification, flags,
        /// vertices, per-vertex joint data and extrusion. Joint data is not applied here but stored
        /// in MultiJoints together with the multiline.
        /// </summary>
        void AddMultiline(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            double[] hostedValues = new double[4];
            vdMultiline vdM = new vdMultiline(MainDoc);
            Vector mxvec = new Vector();
            Vector linedir = new Vector();
            Vertex currvrt = new Vertex();
            string strH = "";

            // Created on the first 74 record and stays null if none occurs. This decides whether
            // the multiline is registered in MultiJoints at the end.
            MultiLineJoints joints = null;

            DxfRecord currrecord = this.CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(vdM, currrecord, false))
                    switch (currrecord.CodeStr)
                    {
                        // A missing style is added to the document under the converted name, so
                        // the multiline always ends up with a style object.
                        case 2://StyleName
                            String tt = ConvertString(currrecord.ValueStr);
                            vdMultilineStyle mlt = MainDoc.MultilineStyles.FindName(tt);
                            if (mlt == null)
                            {
                                mlt = MainDoc.MultilineStyles.Add(tt);

                            }
                            vdM.MultilineStyle = mlt;
                            break;
                        case 40://Scale
                            vdM.ScaleFactor = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 70://Justification
                            // Values 0, 1 and 2 map to Top, Middle and Bottom, and any other value
                            // falls back to Middle.
                            switch (int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber))
                            {
                                case 0: vdM.Justification = VdConstMultilineJustification.Top; break;
                                case 1: vdM.Justification = VdConstMultilineJustification.Middle; break;
                                case 2: vdM.Justification = VdConstMultilineJustification.Bottom; break;
                                default: vdM.Justification = VdConstMultilineJustification.Middle; break;
                            }
                            break;
                        case 71: //Flags
                            int flags = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            // Only bits 2, 4 and 8 are translated, into closed, start-caps
                            // suppressed and end-caps suppressed. Bit 1 and higher bits are
                            // ignored.
                            if ((flags & 2) == 2)
                                vdM.Flags |= VdConstMultilineFlags.IsClosed;
                            if ((flags & 4) == 4)
                                vdM.Flags |= VdConstMultilineFlags.SupressStartCaps;
                            if ((flags & 8) == 8)
                                vdM.Flags |= VdConstMultilineFlags.SupressEndCaps;
                            break;
                        case 72: //Number of vertices
                            // The vertex and element counts are parsed and discarded; vertices are
                            // collected as they arrive instead.
                            int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            break;
                        case 73: //Number of elements
                            int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            break;
                        case 11: //Next vertex
                            // Each 11 record starts a new vertex, so the 21 and 31 records that
                            // follow write into that vertex.
                            currvrt = new Vertex();
                            currvrt.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 21: //Next vertex
                            currvrt.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            // The vertex enters VertexList when its Y value arrives; the Z from
                            // the following 31 record is then written to the same currvrt
                            // variable.
                            vdM.VertexList.Add(currvrt);
                            break;
                        case 31: //Next vertex
                            currvrt.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 13:
                            // Direction of the current segment, replaced at each 13 record. Code
                            // 74 uses its planar angle to place the joint point.
                            linedir = new Vector();
                            linedir.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 23:
                            linedir.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 33:
                            linedir.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 74: //Number of joints
                            // Reads this many following records and takes only those with code 41.
                            // The first one is an offset stored in mlScale, and the rest are
                            // lengths. Non-41 records still count toward the total.
                            int joint = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            if (joints == null) 
                                joints = new MultiLineJoints();
                            DoubleArray jointlens = new DoubleArray();
                            double mlScale = 0;
                            for (int j = 0; j < joint; j++)
                            {
                                ReadCurrentRecord();
                                if (currrecord.CodeStr != 41) continue;
                                if (j == 0)
                                    mlScale = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                else
                                    jointlens.Add(ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat()));
                            }
                            // For example, 74 with value 3 and three 41 records gives mlScale from
                            // the first and two lengths, so a joint is kept. A value of 2 leaves
                            // one length and no joint is added.
                            if (jointlens.Count <= 1) continue;
                            // The joint point lies mlScale units from the current vertex, along
                            // the 2D angle of the segment direction.
                            gPoint pitsus = currvrt.Polar(linedir.Angle2DDirection(), mlScale);
                            joints.AddItem(new MultiLineJoint(currvrt, mlScale, jointlens, pitsus));
                            break;
                        case 210:
                            mxvec.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            mxvec.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            mxvec.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 1001:
                            do
                            {
                                HasXprops(vdM, hostedValues, currrecord, new gPoint());
                            } while (currrecord.CodeStr == 1001);
                            break;
                        case 67:
                            if (currrecord.ValueStr.Trim() == "1") { if (strH == "") { strH = MainDoc.LayOuts[0].Name; } }
                            break;
                    }
            } while (currrecord.CodeStr != 0);
            // Pairs the multiline with its joints in MultiJoints, which holds them outside this
            // method.
            if (joints != null)
            {
                MultiJoints.AddItem(new mMultilineJoints(vdM, joints));
            }
            vdM.ExtrusionVector = mxvec;
            // strH is set only by code 67, so a model-space multiline has an empty name and
            // normally lands in addto.
            vdLayout lay = MainDoc.LayOuts.FindName(strH);
            if (lay != null)
            {
                lay.Entities.AddItem(vdM);
                return;
            }
            addto.AddItem(vdM);
        }

        /// <summary>
        /// Reads a leader entity into a vdLeader and chooses its leader type from codes 71 and 72.
        /// When the leader points at MText, it adjusts the last vertex for the text pad and links
        /// the leader to the vdMText found by handle.
        /// </summary>
        void AddLeader(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            double[] hostedValues = new double[4];
            gPoint currvert;
            Vector mxvec = new Vector();
            // Defaults to the X axis when no 211/221/231 records are present.
            Vector topdir = new Vector(1.0, 0.0, 0.0);
            Vertexes vertarray = new Vertexes();
            vdLeader tmpLeader = new vdLeader();
            tmpLeader.SetUnRegisterDocument(this.MainDoc);
            tmpLeader.setDocumentDefaults();

            InitFigureValues(tmpLeader, addto);

            // Set from code 71, where 1 selects the arrow variants of the leader type. The line or
            // spline choice comes from code 72.
            bool lineorspline = true;
            string strH = "";
            string strstyle = "";
            int pointintype = 0;
            int ptcnt = 0;

            DxfRecord currrecord = this.CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (!IsCommonProperty(tmpLeader, currrecord, false))
                    switch (currrecord.CodeStr)
                    {
                        case 71: //Arrowhead flag
                            // A value of 1 gives true, and any other value, including 0, gives
                            // false.
                            lineorspline = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber) == 1;
                            break;
                        case 72: //Pointtype
                            pointintype = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            // The outcome depends on record order. If code 3 came first, strstyle
                            // holds its raw value and a matching style also sets TextOffset;
                            // otherwise Standard is used, and a later 3 replaces it again.
                            if (MainDoc.DimStyles.FindName(strstyle) != null)
                            {
                                tmpLeader.Style = MainDoc.DimStyles.FindName(strstyle);
                                tmpLeader.TextOffset = tmpLeader.Style.TextDist;
                            }
                            else
                                tmpLeader.Style = MainDoc.DimStyles.Standard;
                            break;
                        case 3: //Dimstyle general
                            strstyle = currrecord.ValueStr;
                            // Falls back to the Standard dimension style when the converted name
                            // is not found. ScaleOverall is always copied from whichever style
                            // results.
                            tmpLeader.Style = MainDoc.DimStyles.FindName(ConvertString(currrecord.ValueStr));
                            if (tmpLeader.Style == null)
                                tmpLeader.Style = MainDoc.DimStyles.Standard;
                            tmpLeader.ScaleOverall = tmpLeader.Style.ScaleFactor;
                            break;
                        case 40://Requires just a value
                            // Values are parsed and thrown away; only reading them is needed.
                            ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 41://Requires just a value
                            ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 76:
                            ptcnt = int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);
                            // Expects each point as consecutive 10, 20, 30 records. On any other
                            // code the loop stops without adding the partial point, and that
                            // record is not dispatched by the switch.
                            for (int i = 0; i < ptcnt; i++)
                            {
                                currvert = new gPoint();
                                ReadCurrentRecord();
                                if (currrecord.CodeStr != 10) break;
                                currvert.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (currrecord.CodeStr != 20) break;
                                currvert.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (currrecord.CodeStr != 30) break;
                                currvert.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                                vertarray.Add(currvert);
                            }
                            break;
                        case 210:
                            mxvec.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            mxvec.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            mxvec.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 211:
                            topdir.x = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 221:
                            topdir.y = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 231:
                            topdir.z = ReadDouble(currrecord.ValueStr, Serialize.Activator.GetNumberFormat());
                            break;
                        case 77:
                            int.Parse(currrecord.ValueStr, System.Globalization.NumberStyles.HexNumber);

                            break;
                        case 330:
                            strH = currrecord.ValueStr;
                            break;
                        case 340:
                            // Kept in a field, not a local, so it is visible after this method. It
                            // changes only when a 340 record is read.
                            LeaderMtextHandle = currrecord.ValueStr;
                            break;
                        case 1001:
                            do
                            {
                                HasXprops(tmpLeader, hostedValues, currrecord, new gPoint());
                            } while (currrecord.CodeStr == 1001);
                            break;

                        case 67:
                            if (currrecord.ValueStr.Trim() == "1") { if (strH == "") { strH = MainDoc.LayOuts[0].Name; } }
                            break;
                        default:
                            break;
                    }
            } while (currrecord.CodeStr != 0);

            // Four combinations: with arrow and code 72 equal to 0 gives Line_with_Arrow, and a
            // non-zero 72 gives Spline_with_arrow; without arrow the pair is Line_with_no_arrow
            // and Spline_with_no_arrow.
            if (lineorspline)
                if (pointintype == 0)
                    tmpLeader.LeaderType = vdLeader.DimLeaderType.Line_with_Arrow;
                else
                    tmpLeader.LeaderType = vdLeader.DimLeaderType.Spline_with_arrow;
            else
                if (pointintype == 0)
                tmpLeader.LeaderType = vdLeader.DimLeaderType.Line_with_no_arrow;
            else
                tmpLeader.LeaderType = vdLeader.DimLeaderType.Spline_with_no_arrow;
            tmpLeader.HorizontalDirection = topdir;
            tmpLeader.ExtrusionVector = mxvec;
            // Runs only with at least three vertices and a non-empty text handle. For a
            // four-vertex line leader, the last vertex is dropped and the new third vertex is then
            // moved right by TextOffset.
            if (vertarray.Count > 2 && LeaderMtextHandle != "")
            {
                if (tmpLeader.LeaderType == vdLeader.DimLeaderType.Line_with_Arrow || tmpLeader.LeaderType == vdLeader.DimLeaderType.Line_with_no_arrow)//non-overlapping leader types should have their final vertex removed if they are pointing to mtext
                    vertarray.RemoveAt(vertarray.Count - 1);
                else//overlapping leader types should have their final vertex x position adjusted to terminate at the arrow approapriately
                    vertarray.Last().x -= tmpLeader.ArrowSize * tmpLeader.ScaleOverall;

                vertarray.Last().x += tmpLeader.TextOffset;//final vertex x position should be pushed over to accommodate text pad

                if (tmpLeader.TextIsAbove == VdConstDimTextVerJust.DIMTEXT_ABOVE)//text should be pushed up so that text pad works (DXF adds in 'sticky' space when this is not the case)
                    vertarray.Last().y += tmpLeader.TextOffset;


            }
            tmpLeader.VertexList = vertarray;
            // Stores this leader in the Leader field, so it remains available after the method
            // returns.
            Leader = tmpLeader;
            // The lookup uses whatever LeaderMtextHandle holds at this point and accepts only a
            // vdMText. Otherwise the leader keeps no MText link.
            vdMText mLeaderText = this.MainDoc.FindFromHandle(new vdHandle(LeaderMtextHandle), typeof(vdMText)) as vdMText;
            if (mLeaderText != null)
            {
                tmpLeader.LeaderMText = mLeaderText;
            }

            // The leader goes into the layout named by the 330 value, or by the first layout's
            // name for paper-space entities, and otherwise into addto.
            vdLayout layy = MainDoc.LayOuts.FindName(strH);
            if (layy != null)
            {
                layy.Entities.AddItem(tmpLeader);
                return;
            }
            addto.AddItem(tmpLeader);
        }
    }
}
