/*
 * Reads the DXF group-code records of one point, mesh, multiline or leader entity and builds the
 * matching figure in MainDoc. Each method starts on CurrentRecord and reads records until one with
 * group code 0 appears. IsCommonProperty sees each record first, and the method's switch handles
 * only the records it does not claim. When reading ends, the figure goes into the layout named by
 * the 330 value, or the first layout when code 67 is 1 and no name was set before it; if no layout
 * matches, it goes into addto. AddMultiline also adds to the reader's MultiJoints collection, and
 * AddLeader sets the reader's LeaderMtextHandle and Leader fields.
 */
using System;
using System.Globalization;

namespace talveRia
{

    public partial class vdDXFopen
    {
        /// <summary>
        /// Builds a point from insertion point (10/20/30) and extrusion (210/220/230) records and
        /// adds it to a layout or to addto. A point on the DEFPOINTS layer is dropped when import
        /// flag 256 is set or blocks are not yet finished.
        /// </summary>
        private void AddPoint(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            MiviTro.Professional.vdFigures.vdPoint myEnt = new MiviTro.Professional.vdFigures.vdPoint();
            myEnt.SetUnRegisterDocument(MainDoc);
            // Defaults are applied before the record loop, so any value read from the file
            // replaces them.
            myEnt.setDocumentDefaults();
            InitFigureValues(myEnt, addto);

            string PsName = "";

            // The loop reads TmpIntRecord after every ReadCurrentRecord call, so it depends on
            // that call refilling the record object that CurrentRecord refers to.
            DxfRecord TmpIntRecord = CurrentRecord;
            do
            {
                // Reading comes before dispatch, so the record that started the entity is never
                // passed to the switch.
                ReadCurrentRecord();
                if (! IsCommonProperty(myEnt, TmpIntRecord, false))
                {
                    switch (TmpIntRecord.CodeStr)
                    {

                        case 10:
                            myEnt.InsertionPoint.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 20:
                            myEnt.InsertionPoint.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 30:
                            myEnt.InsertionPoint.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 210: myEnt.ExtrusionVector.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 220: myEnt.ExtrusionVector.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 230: myEnt.ExtrusionVector.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 330: PsName = TmpIntRecord.ValueStr; break;
                        // The inner loop depends on HasXprops moving past the data it reads. It
                        // runs again for each further 1001 record, and the record it stops on goes
                        // only to the outer loop's code-0 test, not through the switch.
                        case 1001:
                            do
                            {
                                HasXprops(myEnt, new double[4], TmpIntRecord, new MiviTro.Geometry.gPoint());
                            } while (TmpIntRecord.CodeStr == 1001);
                            break;
                        // Only an empty PsName is replaced. A 330 record that comes before code 67
                        // keeps its name, and one that comes after overwrites the first layout's
                        // name.
                        case 67 : if (TmpIntRecord.ValueStr.Trim() == "1") if (PsName == "")
                                PsName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            }
            while (TmpIntRecord.CodeStr != 0);

            MiviTro.Professional.vdPrimaries.vdLayout MyLayOut = MainDoc.LayOuts.FindName(PsName);
            // A layer name that matches "DEFPOINTS" in any letter case meets this test. The figure
            // is then returned without being added anywhere.
            if ((((int)MainDoc.FileProperties.ImportDWGFlags & 256) == 256) || !FinishedBlocks)
                if (myEnt.Layer.Name.ToUpper(CultureInfo.InvariantCulture).CompareTo("DEFPOINTS") == 0) return;
            // When no layout matches PsName, the point goes into the collection the caller passed
            // in.
            if (MyLayOut != null) MyLayOut.Entities.AddItem(myEnt);
            else addto.AddItem(myEnt);
        }

        /// <summary>
        /// Builds a polyface from a vertex block (92) and a face block (93). When either block
        /// yields nothing usable, it falls back to exploding the proxy graphics in the 310 records.
        /// Whenever no proxy data was read, the unknown-entity event is raised with the collected
        /// records, even if the mesh itself was built.
        /// </summary>
        private void AddMesh(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            // Holds copies of the records seen at the top of each pass, starting with the record
            // that opened the entity. Records consumed inside the 92, 93 and 160 inner loops are
            // not added.
            MiviTro.Generics.vdArray<DxfRecord> records = new MiviTro.Generics.vdArray<DxfRecord>();
            MiviTro.Professional.vdFigures.vdPolyface myMesh = new MiviTro.Professional.vdFigures.vdPolyface();
            myMesh.SetUnRegisterDocument(MainDoc);
            myMesh.setDocumentDefaults();
            InitFigureValues(myMesh, addto);

            string PsName = "";
            string ProxyData = "";

            MiviTro.Geometry.gPoints pointlist = null;
            MiviTro.Geometry.Int32Array facelist = null;

            int i, j, k, P1, P2, P3, P4;

            DxfRecord TmpIntRecord = CurrentRecord;
            do
            {
                // A copy is stored because the shared record object is overwritten by the next
                // read.
                records.AddItem(new DxfRecord(TmpIntRecord));
                ReadCurrentRecord();
                if (! IsCommonProperty(myMesh, TmpIntRecord, false))
                {

                    switch (TmpIntRecord.CodeStr)
                    {
                        case 300: break;   //I dont know about OLE proxys
                        case 93:
                            // k is the number of values in the face block. If k is zero or
                            // negative, no face list is created, and the mesh can then only come
                            // from proxy data.
                            k = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            if (k <= 0) break;
                            facelist = new MiviTro.Geometry.Int32Array();
                            i = 0;
                            while (i < k)
                            {
                                ReadCurrentRecord();
                                j = 0;
                                // A record other than 90 leaves j at 0, so nothing is read for it
                                // and i does not advance.
                                if (TmpIntRecord.CodeStr == 90)
                                {
                                    j = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                                }
                                if (j > 0)
                                {
                                    // The counter advances by the vertex count of each face
                                    // record plus one for the count record itself, not by one
                                    // face. So k counts count records and index values, and a
                                    // face with j other than 3 or 4 still uses up j + 1 of k
                                    // without its indexes being read.
                                    i += j + 1;

                                    // A triangle is stored as four indexes with its first vertex
                                    // repeated, so every face takes five entries. For example, the
                                    // file indexes 0, 1, 2 become 1, 2, 3, 1, -1.
                                    if (j == 3)
                                    {
                                        //Must Read values "P1", "P2" and "P3"!
                                        ReadCurrentRecord();
                                        P1 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                                        ReadCurrentRecord();
                                        P2 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                                        ReadCurrentRecord();
                                        P3 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);

                                        // Adding one turns the file's zero-based indexes into the
                                        // one-based indexes that the range check below expects.
                                        // The -1 closes the face.
                                        facelist.Add(P1 + 1); facelist.Add(P2 + 1);
                                        facelist.Add(P3 + 1); facelist.Add(P1 + 1);
                                        facelist.Add(-1);
                                    }

                                    else if (j == 4)
                                    {
                                        //Must Read values "P1", "P2", "P3" and "P4"!
                                        ReadCurrentRecord();
                                        P1 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                                        ReadCurrentRecord();
                                        P2 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                                        ReadCurrentRecord();
                                        P3 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                                        ReadCurrentRecord();
                                        P4 = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);

                                        facelist.Add(P1 + 1); facelist.Add(P2 + 1);
                                        facelist.Add(P3 + 1); facelist.Add(P4 + 1);
                                        facelist.Add(-1);
                                    }

                                }
                            }
                            break;
                        case 92:
                            // k is the vertex count. Each vertex is read as three records in the
                            // order 10, 20, 30.
                            k = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            if (k <= 0) break;
                            pointlist = new MiviTro.Geometry.gPoints();
                            MiviTro.Geometry.Vertex pt = new MiviTro.Geometry.Vertex();
                            for (i = 0; i < k; i++)
                            {
                                ReadCurrentRecord();
                                // pt is reused for every vertex. A vertex is appended only when
                                // its third record has code 30, so a triple with a wrong last code
                                // is dropped, and its x and y carry over to the next vertex if
                                // that vertex's codes differ.
                                if (TmpIntRecord.CodeStr == 10)
                                    pt.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (TmpIntRecord.CodeStr == 20)
                                    pt.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (TmpIntRecord.CodeStr == 30)
                                {
                                    pt.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    pointlist.Add(pt.x, pt.y, pt.z);
                                }
                            }
                            break;
                        // The size value is parsed but not used. What is kept is the concatenation
                        // of every 310 value that follows.
                        case 160: long proxsize = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            ReadCurrentRecord();
                            // The first record after the 310 run goes only to the outer code-0
                            // test. A 0 record there ends the entity, and any other code is passed
                            // over without going through the switch.
                            while (TmpIntRecord.CodeStr == 310)
                            {
                                ProxyData += TmpIntRecord.ValueStr;
                                ReadCurrentRecord();
                            }
                            break;
                        case 330: PsName = TmpIntRecord.ValueStr; break;
                        case 1001:
                            do
                            {
                                HasXprops(myMesh, new double[4], TmpIntRecord, new MiviTro.Geometry.gPoint());
                            } while (TmpIntRecord.CodeStr == 1001);
                            break;

                        case 67: if (TmpIntRecord.ValueStr.Trim() == "1") if (PsName == "")
                                PsName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (TmpIntRecord.CodeStr != 0);
            //The USER raise event to add code entity type unknown!
            if (ProxyData == "")
                RaiseEntityUnknownEvent(TmpIntRecord, records);

            if (pointlist != null && facelist != null)
            {
                // keep only faces whose vertex indexes refer to existing vertices
                MiviTro.Geometry.Int32Array validFaces = new MiviTro.Geometry.Int32Array();
                // Faces are checked in steps of five: four indexes and the -1. A trailing group
                // shorter than five entries is dropped. For example, with 3 vertices, 1, 2, 3, 1,
                // -1 is kept and 2, 3, 4, 2, -1 is dropped, because 4 is greater than 3.
                for (i = 0; i + 4 < facelist.Count; i += 5)
                {
                    bool inRange = true;
                    for (j = 0; j < 4; j++)
                    {
                        // Valid indexes run from 1 to pointlist.Count, which matches the +1
                        // applied when faces were read.
                        if (facelist[i + j] < 1 || facelist[i + j] > pointlist.Count)
                        {
                            inRange = false;
                            break;
                        }
                    }
                    if (inRange)
                        for (j = 0; j < 5; j++) validFaces.Add(facelist[i + j]);
                }
                // If every face fails the check, facelist ends up empty and the count test below
                // sends the mesh down the proxy branch.
                facelist = validFaces;
            }

            // The test needs at least one vertex and at least one full five-entry face.
            if (pointlist != null && facelist != null && pointlist.Count >= 1 && facelist.Count >= 5)
            {
                myMesh.VertexList = pointlist;
                myMesh.FaceList = facelist;

                MiviTro.Professional.vdPrimaries.vdLayout MyLayOut = MainDoc.LayOuts.FindName(PsName);
                if (MyLayOut != null) MyLayOut.Entities.AddItem(myMesh);
                else addto.AddItem(myMesh);
            }
            else
                if (ProxyData != "")
                {
                    // The exploded entities take the place of the mesh. When there is no proxy
                    // data either, nothing is added for this entity.
                    MiviTro.Professional.vdCollections.vdEntities AddCol = MiviTro.Professional.vdObjects.ReadProxy.explodeProxies(ProxyData, MainDoc, myMesh);
                    // just to pass Extended data to Proxygraphics
                    if (myMesh.Document != null && AddCol.Count == 1) myMesh.Document.PushMatchXproperties(MiviTro.Professional.vdObjects.vdDocument.MatchXpropertiesFlag.mxpropNone);
                    // Each exploded entity takes its properties from myMesh, which holds the
                    // layer, color and other common values read above.
                    foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in AddCol) ent.MatchProperties(myMesh, myMesh.Document);
                    // This is guarded by the same condition as the push above, so every push is
                    // matched by one pop.
                    if (myMesh.Document != null && AddCol.Count == 1) myMesh.Document.PopMatchXproperties();

                    // The exploded entities go to the same place the mesh itself would have gone.
                    MiviTro.Professional.vdPrimaries.vdLayout MyLayOut = MainDoc.LayOuts.FindName(PsName);
                    if (MyLayOut != null)
                        foreach (MiviTro.Professional.vdPrimaries.vdFigure Fig in AddCol) MyLayOut.Entities.AddItem(Fig);
                    else foreach (MiviTro.Professional.vdPrimaries.vdFigure Fig in AddCol) addto.AddItem(Fig);

                }
        }

        /// <summary>
        /// Builds a multiline from its style, scale, justification, flags, vertices and per-vertex
        /// joint data. Joint data is stored in MultiJoints alongside the multiline instead of on
        /// the figure itself.
        /// </summary>
        private void AddMultiline(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            double[] xData = new double[4];
            // The document is passed to the constructor, and InitFigureValues is not called here,
            // unlike the other three builders.
            MiviTro.Professional.vdFigures.vdMultiline MyMultiline = new MiviTro.Professional.vdFigures.vdMultiline(MainDoc);
            MiviTro.Geometry.Vector extruVector = new MiviTro.Geometry.Vector();
            MiviTro.Geometry.Vector horDirection = new MiviTro.Geometry.Vector();
            MiviTro.Geometry.Vertex point = new MiviTro.Geometry.Vertex();
            string PsName = "";
            int i, j;
            MiviTro.Professional.vdFigures.MultiLineJoints joints = null;

            DxfRecord TmpIntRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (! IsCommonProperty(MyMultiline, TmpIntRecord, false))
                {
                    switch (TmpIntRecord.CodeStr)
                    {
                        // A style name missing from the document is added to MultilineStyles, so
                        // the multiline always gets a style object when this record is present.
                        case 2:
                            string MlStyleName = ConvertString(TmpIntRecord.ValueStr);
                            MiviTro.Professional.vdPrimaries.vdMultilineStyle mlStyle = MainDoc.MultilineStyles.FindName(MlStyleName);
                            if (mlStyle == null)
                                mlStyle = MainDoc.MultilineStyles.Add(MlStyleName);
                            MyMultiline.MultilineStyle = mlStyle;
                            break;
                        case 40:
                            MyMultiline.ScaleFactor = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        // Values 0, 1 and 2 map to top, zero and bottom. Any other value falls
                        // back to zero.
                        case 70:
                            switch (System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any))
                            {
                                case 0: MyMultiline.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.VdAlignTop; break;
                                case 1: MyMultiline.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.VdAlignZero; break;
                                case 2: MyMultiline.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.VdAlignBottom; break;
                                default: MyMultiline.Justification = MiviTro.Professional.Constants.VdConstMultilineJustification.VdAlignZero; break;
                            }
                            break;
                        case 71:
                            // Only bits 2, 4 and 8 are read, and each one ORs a flag into the
                            // existing Flags. Other bits are ignored.
                            int flags = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            if ((flags & 2) == 2) MyMultiline.Flags |= MiviTro.Professional.Constants.VdConstMultilineFlags.VdMLFLAG_HasFill;
                            if ((flags & 4) == 4) MyMultiline.Flags |= MiviTro.Professional.Constants.VdConstMultilineFlags.VdMLFLAG_ShowJoints;
                            if ((flags & 8) == 8) MyMultiline.Flags |= MiviTro.Professional.Constants.VdConstMultilineFlags.VdMLFLAG_NoStartCap;
                            break;
                        case 72:
                            i = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            break;
                        case 73:
                            i = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            break;
                        // A new vertex object is started on each 11 record, so an 11 must come
                        // before its 21 for the vertices to stay apart.
                        case 11:
                            point = new MiviTro.Geometry.Vertex();
                            point.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        // The vertex is appended when its y arrives, ahead of its 31 (z) record.
                        case 21:
                            point.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            MyMultiline.VertexList.Add(point);
                            break;
                        case 31:
                            point.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        // The direction is reset on each 13 record. The joint calculation in the
                        // 74 case uses the most recent direction.
                        case 13:
                            horDirection = new MiviTro.Geometry.Vector();
                            horDirection.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 23:
                            horDirection.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 33:
                            horDirection.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        // i is the number of 41 records that follow. The first is taken as the
                        // parameter and the rest as elements. joints is created on the first 74
                        // record even if no joint is ever added to it.
                        case 74:
                            i = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            if (joints == null) joints = new MiviTro.Professional.vdFigures.MultiLineJoints();
                            MiviTro.Geometry.DoubleArray elements = new MiviTro.Geometry.DoubleArray();
                            double parameter = 0;
                            // Records that are not 41 still count toward i. If the first record is
                            // not 41, parameter stays 0 and the next 41 value becomes an element.
                            for (j = 0; j < i; j++)
                            {
                                ReadCurrentRecord();
                                if (TmpIntRecord.CodeStr == 41)
                                {
                                    if (j == 0) parameter = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                    else
                                        elements.Add(ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()));
                                }
                            }
                            // A joint needs at least two elements. For example, with i = 3 the
                            // parameter plus two elements makes a joint; with i = 2 only one
                            // element is read and no joint is made.
                            if (elements.Count > 1)
                            {
                                // The joint vertex is computed from the most recently read vertex,
                                // the 2D angle of horDirection and the parameter.
                                MiviTro.Geometry.gPoint jointVertex = point.Polar(horDirection.Angle2DDirection(), parameter);
                                joints.AddItem(new MiviTro.Professional.vdFigures.MultiLineJoint(point, parameter, elements, jointVertex));
                            }
                            break;
                        case 210:
                            extruVector.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 220:
                            extruVector.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 230:
                            extruVector.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                            break;
                        case 1001:
                            //Must read ALL Xprops data!
                            do
                            {
                                HasXprops(MyMultiline, xData, TmpIntRecord, new MiviTro.Geometry.gPoint());
                            } while (TmpIntRecord.CodeStr == 1001);
                            break;

                        case 67: if (TmpIntRecord.ValueStr.Trim() == "1") if (PsName == "")
                                PsName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (TmpIntRecord.CodeStr != 0);
            // The pairing goes into the reader's MultiJoints collection. It is added whenever a 74
            // record was seen, even if no joint passed the element check.
            if (joints != null)
                MultiJoints.AddItem(new mMultilineJoints(MyMultiline, joints));
            // Extrusion is assigned once after reading, so 210/220/230 records may come in any
            // order.
            MyMultiline.ExtrusionVector = extruVector;
            MiviTro.Professional.vdPrimaries.vdLayout MyLayOut = MainDoc.LayOuts.FindName(PsName);
            if (MyLayOut != null) MyLayOut.Entities.AddItem(MyMultiline);
            else addto.AddItem(MyMultiline);
        }

        /// <summary>
        /// Builds a leader whose type comes from the arrow flag (71) and annotation type (72). Its
        /// vertices come from the 76 block. When an MText handle is known and there are more than
        /// two vertices, the last vertex is moved to fit the text. The MText is then looked up by
        /// handle and attached.
        /// </summary>
        private void AddLeader(MiviTro.Professional.vdCollections.vdEntities addto)
        {
            double[] xData = new double[4];
            MiviTro.Geometry.gPoint colPtl;
            MiviTro.Geometry.Vector extruVector = new MiviTro.Geometry.Vector();
            // The horizontal direction starts along X and is replaced one component at a time by
            // 211/221/231.
            MiviTro.Geometry.Vector horDirection = new MiviTro.Geometry.Vector(1, 0, 0);
            MiviTro.Geometry.Vertexes ptlist = new MiviTro.Geometry.Vertexes();
            MiviTro.Professional.vdFigures.vdLeader MyLeader = new MiviTro.Professional.vdFigures.vdLeader();
            MyLeader.SetUnRegisterDocument(MainDoc);
            MyLeader.setDocumentDefaults();
            InitFigureValues(MyLeader, addto);
            // The arrow flag stays on unless a 71 record sets it to something other than 1.
            bool arrow = true;
            string PsName = "";
            string DimStyleName = "";
            int annotationType = 0, numPointList = 0;
            DxfRecord TmpIntRecord = CurrentRecord;
            do
            {
                ReadCurrentRecord();
                if (! IsCommonProperty(MyLeader, TmpIntRecord, false))
                {
                    switch (TmpIntRecord.CodeStr)
                    {
                        case 71: arrow = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any) == 1; break;
                        // The style lookup uses the raw DimStyleName from an earlier 3 record. If
                        // 3 comes later, this lookup sees an empty name, and the 3 record sets the
                        // style afterwards. TextOffset is set only when the lookup succeeds.
                        case 72: annotationType = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            if (MainDoc.DimStyles.FindName(DimStyleName) != null)
                            {
                                MyLeader.Style = MainDoc.DimStyles.FindName(DimStyleName);
                                MyLeader.TextOffset = MyLeader.Style.TextDist;
                            }
                            else MyLeader.Style = MainDoc.DimStyles.Standard; break;
                        // The raw value is kept for the 72 case, while this lookup uses the
                        // converted string.
                        case 3: DimStyleName = TmpIntRecord.ValueStr;
                          MyLeader.Style = MainDoc.DimStyles.FindName(ConvertString(TmpIntRecord.ValueStr));
                          // Only the Standard fallback is under the if. ScaleOverall is set from
                          // the chosen style's ScaleFactor in every case.
                          if (MyLeader.Style == null)
                              MyLeader.Style = MainDoc.DimStyles.Standard; MyLeader.ScaleOverall = MyLeader.Style.ScaleFactor;
                          break;
                        case 40: ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 41: ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        // Reads up to numPointList triples coded 10, 20 and 30.
                        case 76: numPointList = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any);
                            for (int j = 0; j < numPointList; j++)
                            {
                                colPtl = new MiviTro.Geometry.gPoint();
                                ReadCurrentRecord();
                                // An unexpected code ends the point loop. That record then goes
                                // only to the outer code-0 test, and the partly read point is not
                                // added.
                                if (TmpIntRecord.CodeStr != 10) break;
                                colPtl.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (TmpIntRecord.CodeStr != 20) break;
                                colPtl.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ReadCurrentRecord();
                                if (TmpIntRecord.CodeStr != 30) break;
                                colPtl.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat());
                                ptlist.Add(colPtl);
                            } break;
                        case 210: extruVector.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 220: extruVector.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 230: extruVector.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 211: horDirection.x = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 221: horDirection.y = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 231: horDirection.z = ReadDouble(TmpIntRecord.ValueStr, MiviTro.Serialize.Activator.GetNumberFormat()); break;
                        case 77: int colorIndex = System.Int32.Parse(TmpIntRecord.ValueStr, NumberStyles.Any); break;
                        case 330: PsName = TmpIntRecord.ValueStr; break;
                        // LeaderMtextHandle is a field of the reader, so its value outlives this
                        // call. Both the vertex adjustment and the MText lookup below read it.
                        case 340: LeaderMtextHandle = TmpIntRecord.ValueStr; break;
                        case 1001:
                            //Must read ALL Xprops data!
                            do
                            {
                                HasXprops(MyLeader, xData, TmpIntRecord, new MiviTro.Geometry.gPoint());
                            } while (TmpIntRecord.CodeStr == 1001);
                            break;

                        case 67: if (TmpIntRecord.ValueStr.Trim() == "1") if (PsName == "")
                                PsName = MainDoc.LayOuts[0].Name;
                            break;
                    }
                }
            } while (TmpIntRecord.CodeStr != 0);
            // Mapping: arrow with type 0 gives deleDim1, arrow with another type gives deleDim3,
            // no arrow with type 0 gives deleDim2, and no arrow with another type gives deleDim4.
            if (arrow)
            {
                if (annotationType == 0) MyLeader.LeaderType = MiviTro.Professional.vdFigures.vdLeader.DimLeaderType.deleDim1;
                else MyLeader.LeaderType = MiviTro.Professional.vdFigures.vdLeader.DimLeaderType.deleDim3;
            }
            else
            {
                if (annotationType == 0) MyLeader.LeaderType = MiviTro.Professional.vdFigures.vdLeader.DimLeaderType.deleDim2;
                else MyLeader.LeaderType = MiviTro.Professional.vdFigures.vdLeader.DimLeaderType.deleDim4;
            }
            MyLeader.HorizontalDirection = horDirection;
            MyLeader.ExtrusionVector = extruVector;
            // The adjustment needs more than two vertices, so at least two remain after a removal.
            if (ptlist.Count > 2)
                if (LeaderMtextHandle != "")
                {
                    // For the type-0 leaders (deleDim1, deleDim2) the last vertex is removed. For
                    // the others it is moved back by the scaled arrow size.
                    if (MyLeader.LeaderType == MiviTro.Professional.vdFigures.vdLeader.DimLeaderType.deleDim1 ||
                       MyLeader.LeaderType == MiviTro.Professional.vdFigures.vdLeader.DimLeaderType.deleDim2)
                        ptlist.RemoveAt(ptlist.Count - 1);
                    else ptlist.Last().x -= MyLeader.ArrowSize * MyLeader.ScaleOverall;
                    // For example, with deleDim3, ArrowSize 0.18, ScaleOverall 2 and TextOffset
                    // 0.09, the last x moves by -0.36 and then by +0.09, a net change of -0.27.
                    ptlist.Last().x += MyLeader.TextOffset;
                    // Raising y by the offset applies only when the text is set above the line.
                    if (MyLeader.TextIsAbove == MiviTro.Professional.Constants.VdConstDimTextVerJust.vdDimTVABOVE) ptlist.Last().y += MyLeader.TextOffset;
                }
            MyLeader.VertexList = ptlist;

            // Leader, a field of the reader, is left pointing at the leader built here.
            Leader = MyLeader;

            //READ THE MTEXT!
            MiviTro.Professional.vdFigures.vdMText MyMText = MainDoc.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(LeaderMtextHandle), typeof(MiviTro.Professional.vdFigures.vdMText)) as MiviTro.Professional.vdFigures.vdMText;
            // The MText is attached only when the handle lookup returns a vdMText. Otherwise
            // LeaderMText keeps the value the figure already had.
            if (MyMText != null) MyLeader.LeaderMText = MyMText;

            MiviTro.Professional.vdPrimaries.vdLayout MyLayOut = MainDoc.LayOuts.FindName(PsName);
            if (MyLayOut != null) MyLayOut.Entities.AddItem(MyLeader);
            else addto.AddItem(MyLeader);
        }
    }
}
