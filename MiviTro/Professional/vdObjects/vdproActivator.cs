/*
 * Maps the class-name strings stored in serialized MiviTro data to .NET types and to new
 * instances, so a deserializer can rebuild a document's objects. vdproActivator first checks a
 * fixed switch of known names and then falls back to the base Activator. For CreateInstance it
 * then goes to the document's ProxyClasses table, which can load the listed assembly or put a
 * vdProxyFigure or vdProxyObject placeholder in place of the object. The mDocument field, set by
 * CreateActivator, feeds every fallback with file lookup, error reporting and proxy records; when
 * it is null those steps are skipped. The class also implements IObjectsSerialization:
 * ExportObject writes an object to a memory stream, ReadObject reads it back, and CloneObject
 * chains the two.
 */
using System;
using System.IO;
using System.Reflection;

using MiviTro.Serialize;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Render;
using MiviTro.DrawElements;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Professional.Constants;

namespace MiviTro.Professional.vdObjects
{
    /// <summary>
    /// An Activator bound to one document; it widens the base name lookup and also acts as that
    /// document's in-memory object serializer.
    /// </summary>
    internal class vdproActivator : MiviTro.Serialize.Activator, IObjectsSerialization
    {
        /// <summary>
        /// Kinds a vdProxyClass record can declare. CreateInstance compares the record's int
        /// ProxyType against (int)Figure, which is 1 by C#'s default ordinals. Any other value,
        /// None (0) and SimpleObject (2) included, yields a vdProxyObject. Reordering these members
        /// would change which stored integers count as figures.
        /// </summary>
        public enum ProxyType
        {
            None,
            Figure,
            SimpleObject
        }

        /// <summary>
        /// Owning document, which may be null. When it is null, errors are not raised and
        /// FindDllFileName uses only the base search. CreateInstance does not consult proxy
        /// classes, and both ExportObject and ReadObject return null.
        /// </summary>
        internal vdDocument mDocument;

        /// <summary>
        /// Resolves a serialized class name to a Type without creating anything. A null name
        /// returns null before the switch. Known names map directly to their types. The
        /// CustomResource names map to framework value types, so classint gives typeof(int). Any
        /// other name goes to the base Activator and, failing that, to the assembly registration
        /// steps in the default branch.
        /// </summary>
        public override Type GeTypeFromString(string typeName)
        {
            if (typeName == null)
                return null;
            // Each case label is the const classname of the type it returns. Two types sharing a
            // classname value would be a compile error as duplicate case labels. A new
            // serializable type needs a label here and, if it must be creatable by name, another
            // in CreateInstance.
            switch (typeName)
            {
                case vdFileProperties.classname:
                    return typeof(vdFileProperties);
                case vdGroundSurface.classname:
                    return typeof(vdGroundSurface);
                case vdLine.classname:
                    return typeof(vdLine);
                case vdArc.classname:
                    return typeof(vdArc);
                case vdCircle.classname:
                    return typeof(vdCircle);
                case vdEllipse.classname:
                    return typeof(vdEllipse);
                case vdImage.classname:
                    return typeof(vdImage);
                case vdPolyline.classname:
                    return typeof(vdPolyline);
                case vdRect.classname:
                    return typeof(vdRect);
                case vd3DFace.classname:
                    return typeof(vd3DFace);
                case vdAttrib.classname:
                    return typeof(vdAttrib);
                case vdAttribDef.classname:
                    return typeof(vdAttribDef);
                case vdDimension.classname:
                    return typeof(vdDimension);
                case vdInsert.classname:
                    return typeof(vdInsert);
                case vdLight.classname:
                    return typeof(vdLight);
                case vdMText.classname:
                    return typeof(vdMText);
                case vdPoint.classname:
                    return typeof(vdPoint);
                case vdPolyface.classname:
                    return typeof(vdPolyface);
                case vdPolyfaceHatched.classname:
                    return typeof(vdPolyfaceHatched);
                case vdPolyhatch.classname:
                    return typeof(vdPolyhatch);
                case vdText.classname:
                    return typeof(vdText);
                case vdViewport.classname:
                    return typeof(vdViewport);
                case vdDocument.classname:
                    return typeof(vdDocument);
                case vdHatchProperties.classname:
                    return typeof(vdHatchProperties);
                case vdPrint.classname:
                    return typeof(vdPrint);
                case vdSectionClip.classname:
                    return typeof(vdSectionClip);
                case vdHatchPattern.classname:
                    return typeof(vdHatchPattern);
                case vdLineType.classname:
                    return typeof(vdLineType);
                case vdBlock.classname:
                    return typeof(vdBlock);
                case vdDimstyle.classname:
                    return typeof(vdDimstyle);
                case vdImageDef.classname:
                    return typeof(vdImageDef);
                case vdLayer.classname:
                    return typeof(vdLayer);
                case vdLayout.classname:
                    return typeof(vdLayout);
                case vdLayoutSplit.classname:
                    return typeof(vdLayoutSplit);
                case vdTextstyle.classname:
                    return typeof(vdTextstyle);
                case vdPalette.classname:
                    return typeof(vdPalette);
                case vdAttribs.classname:
                    return typeof(vdAttribs);
                case vdBlocks.classname:
                    return typeof(vdBlocks);
                case vdDimstyles.classname:
                    return typeof(vdDimstyles);
                case vdDocuments.classname:
                    return typeof(vdDocuments);
                case vdEntities.classname:
                    return typeof(vdEntities);
                case vdHandleList.classname:
                    return typeof(vdHandleList);
                case vdHatchPatterns.classname:
                    return typeof(vdHatchPatterns);
                case vdImages.classname:
                    return typeof(vdImages);
                case vdLayers.classname:
                    return typeof(vdLayers);
                case vdLayouts.classname:
                    return typeof(vdLayouts);
                case vdLights.classname:
                    return typeof(vdLights);
                case vdLineTypes.classname:
                    return typeof(vdLineTypes);
                case vdSectionClips.classname:
                    return typeof(vdSectionClips);
                case vdTextstyles.classname:
                    return typeof(vdTextstyles);
                case vdColor.classname:
                    return typeof(vdColor);
                case vdHandle.classname:
                    return typeof(vdHandle);
                case gPoint.classname:
                    return typeof(gPoint);
                case gTriangle.classname:
                    return typeof(gTriangle);
                case gTriangles.classname:
                    return typeof(gTriangles);
                case LUnits.classname:
                    return typeof(LUnits);
                case AUnits.classname:
                    return typeof(AUnits);
                case MiviTro.Geometry.Vector.classname:
                    return typeof(MiviTro.Geometry.Vector);
                case vdXProperties.classname:
                    return typeof(vdXProperties);
                case vdXProperty.classname:
                    return typeof(vdXProperty);
                case LineTypeSegments.classname:
                    return typeof(LineTypeSegments);
                case LineTypeSegment.classname:
                    return typeof(LineTypeSegment);
                case ByteArray.classname:
                    return typeof(ByteArray);
                case Vertexes.classname:
                    return typeof(Vertexes);
                case Vertex.classname:
                    return typeof(Vertex);
                case gPoints.classname:
                    return typeof(gPoints);
                case Int32Array.classname:
                    return typeof(Int32Array);
                case grPatternLines.classname:
                    return typeof(grPatternLines);
                case grPatternLine.classname:
                    return typeof(grPatternLine);
                case DoubleArray.classname:
                    return typeof(MiviTro.Geometry.DoubleArray);
                case Matrix.classname:
                    return typeof(Matrix);
                case Quaternion.classname:
                    return typeof(Quaternion);
                case Box.classname:
                    return typeof(Box);
                case vdPolyCurves.classname:
                    return typeof(vdPolyCurves);
                case vdCurves.classname:
                    return typeof(vdCurves);
                // vdProxyClass and vdProxyClasses are the records that CreateInstance's default
                // branch looks up. Here they resolve like any other serialized type.
                case vdProxyClass.classname:
                    return typeof(vdProxyClass);
                case vdProxyClasses.classname:
                    return typeof(vdProxyClasses);
                case StringArray.classname:
                    return typeof(StringArray);
                case grTextStyleExtra.classname:
                    return typeof(grTextStyleExtra);
                case PrinterScale.classname:
                    return typeof(PrinterScale);
                case MARGINS.classname:
                    return typeof(MARGINS);
                case vdInfinityLine.classname:
                    return typeof(vdInfinityLine);
                case vdLeader.classname:
                    return typeof(vdLeader);
                case vdGroups.classname:
                    return typeof(vdGroups);
                case vdGroup.classname:
                    return typeof(vdGroup);
                case vdSelection.classname:
                    return typeof(vdSelection);
                case vdSelections.classname:
                    return typeof(vdSelections);
                case MiviTro.Render.LineType.classname:
                    return typeof(MiviTro.Render.LineType);
                case vdRenderGlobalProperties.classname:
                    return typeof(vdRenderGlobalProperties);
                // vdProxyObject and vdProxyFigure resolve by name here, but CreateInstance has no
                // case for them. CreateInstance builds them itself only as placeholders in its
                // proxy branch; otherwise their names reach base.CreateInstance.
                case vdProxyObject.classname:
                    return typeof(vdProxyObject);
                case vdProxyFigure.classname:
                    return typeof(vdProxyFigure);
                case vdNamedUCSs.classname:
                    return typeof(vdNamedUCSs);
                case vdNamedUCS.classname:
                    return typeof(vdNamedUCS);
                case vdView.classname:
                    return typeof(vdView);
                case vdViews.classname:
                    return typeof(vdViews);
                case vdMappedImage.classname:
                    return typeof(vdMappedImage);
                case vdMappedImages.classname:
                    return typeof(vdMappedImages);
                case GridMeasured.classname:
                    return typeof(GridMeasured);
                case vdRectangle.classname:
                    return typeof(vdRectangle);
                case linesegments.classname:
                    return typeof(linesegments);
                case OsnapPoint.classname:
                    return typeof(OsnapPoint);
                case OsnapPoints.classname:
                    return typeof(OsnapPoints);
                case grChars.classname:
                    return typeof(grChars);
                case vdGdiPenStyles.classname:
                    return typeof(vdGdiPenStyles);
                case grElements.classname:
                    return typeof(grElements);
                case grFaceRecords.classname:
                    return typeof(grFaceRecords);
                case RenterSelectObjectArray.classname:
                    return typeof(RenterSelectObjectArray);
                case grSolids.classname:
                    return typeof(grSolids);
                // The CustomResource names describe plain values rather than MiviTro objects, so
                // they return framework types. CreateInstance has no matching cases, so creating
                // them by name is left to base.CreateInstance.
                case CustomResource.classstring:
                    return typeof(string);
                case CustomResource.classdouble:
                    return typeof(double);
                case CustomResource.classint:
                    return typeof(int);
                case CustomResource.classboolean:
                    return typeof(bool);
                case CustomResource.classbyte:
                    return typeof(byte);
                case CustomResource.classshort:
                    return typeof(short);
                case CustomResource.classlonglong:
                    return typeof(long);
                case CustomResource.classushort:
                    return typeof(ushort);
                case CustomResource.classulonglong:
                    return typeof(ulong);
                case CustomResource.classuint:
                    return typeof(uint);
                case CustomResource.classsingle:
                    return typeof(float);
                // classenum yields the abstract System.Enum rather than a concrete enum type, so
                // this result alone does not say which enum a value belongs to.
                case CustomResource.classenum:
                    return typeof(Enum);
                case CustomResource.classcolor:
                    return typeof(System.Drawing.Color);
                case CustomResource.classrectangle:
                    return typeof(System.Drawing.Rectangle);
                case ElevatedGradientColors.classname:
                    return typeof(MiviTro.Render.ElevatedGradientColors);
                case vdMultilineStyleElement.classname:
                    return typeof(vdMultilineStyleElement);
                case vdMultilineStyleElements.classname:
                    return typeof(vdMultilineStyleElements);
                case vdMultilineStyle.classname:
                    return typeof(vdMultilineStyle);
                case MultiLineJoints.classname:
                    return typeof(MultiLineJoints);
                case MultiLineJoint.classname:
                    return typeof(MultiLineJoint);
                case vdMultilineStyles.classname:
                    return typeof(vdMultilineStyles);
                case vdTab.classname:
                    return typeof(vdTab);
                case MiviTro.Geometry.Vectors.classname:
                    return typeof(MiviTro.Geometry.Vectors);
                case ImageBind.classname:
                    return typeof(ImageBind);
                case vdGdiPenStyle.classname:
                    return typeof(vdGdiPenStyle);
                case DocumentRenderGlobalProperties.classname:
                    return typeof(DocumentRenderGlobalProperties);
                // This class declares no classname constant, so its own name is matched as a
                // literal. Renaming the class would not change this string.
                case "vdproActivator":
                    return typeof(vdproActivator);
                case vdMultiline.classname:
                    return typeof(vdMultiline);
                case vdTable.classname:
                    return typeof(MiviTro.Professional.Table.vdTable);
                case vdTableRecord.classname:
                    return typeof(MiviTro.Professional.Table.vdTableRecord);
                case vdTables.classname:
                    return typeof(MiviTro.Professional.Table.vdTables);
                case TableNameArray.classname:
                    return typeof(TableNameArray);

                case vdGdiPenStyleMaterialExtra.classname:
                    return typeof(vdGdiPenStyleMaterialExtra);

                case vdHelix.classname:
                    return typeof(MiviTro.Professional.vdFigures.vdHelix);
                case vdPrintStyle.classname:
                    return typeof(vdPrintStyle);
                case vdPrintStyleTable.classname:
                    return typeof(vdPrintStyleTable);
                case vdPointCloud.classname:
                    return typeof(MiviTro.Professional.vdFigures.vdPointCloud);
                case vdLayersFilterClass.classname:
                    return typeof(vdLayersFilterClass);
                case vdLayersFilter.classname:
                    return typeof(vdLayersFilter);
                case vdLayersGroup.classname:
                    return typeof(vdLayersGroup);
                case vdArcAlignedText.classname:
                    return typeof(vdArcAlignedText);
                case vdCurveAlignedText.classname:
                    return typeof(vdCurveAlignedText);
                case vd3pTriangle.classname:
                    return typeof(vd3pTriangle);
                case vdLayersFilters.classname:
                    return typeof(vdLayersFilters);
                case vdLayersGroups.classname:
                    return typeof(vdLayersGroups);
                case vdViewCube.classname:
                    return typeof(vdViewCube);
                case vds_notes.classname:
                    return typeof(vds_notes);
                case vds_note.classname:
                    return typeof(vds_note);
                case vdScreenCube3D.cube3d.classname:
                    return typeof(vdScreenCube3D.cube3d);
                case vdScreenCube3D.compass.classname:
                    return typeof(vdScreenCube3D.compass);
                case MiviTro.Geometry.GPS.GPS_POSITION.classname:
                    return typeof(MiviTro.Geometry.GPS.GPS_POSITION);
                case MiviTro.Geometry.GPS.GPS_MAP.classname:
                    return typeof(MiviTro.Geometry.GPS.GPS_MAP);
                case vdObjectArray.classname:
                    return typeof(vdObjectArray);             
                case UserProperty.classname:
                    return typeof(MiviTro.Serialize.UserProperty);
                case UserProperties.classname:
                    return typeof(MiviTro.Serialize.UserProperties);

                // Fallback for names outside the switch: the base Activator is asked first. Only
                // when it returns null is the name turned into a full type name and checked
                // against the assemblies already known. This call returns the base result either
                // way, which is null in that branch.
                default:
                    Type retType = base.GeTypeFromString(typeName);
                    if (retType == null)
                    {
                        // GetTypeFullname maps the serialized name to a full type name. A null
                        // result means there is no mapping, and nothing more is tried.
                        string typeFullName = GetTypeFullname(typeName);
                        if (typeFullName != null)
                        {
                            System.Reflection.Assembly asm = null;
                            // asm holds whatever GetAssemply wrote to its out argument when it
                            // returned false. It is passed to AddAssemplyInternal unchanged.
                            if (!GetAssemply(typeFullName, out asm))
                            {
                                AddAssemplyInternal(typeFullName, asm);
                            }
                        }
                    }
                    return retType;
            }
        }

        /// <summary>
        /// Hook that receives a type's full name together with its assembly and DLL names. When the
        /// assembly is null and a document is attached, it reports the failure through the
        /// document's RaiseGenericError. cancelAdd is never assigned here, so this override does
        /// not cancel the add.
        /// </summary>
        protected override void OnAddAssemplyForType(string TypeFullName, Assembly asm, string dllName, string dllPathName, ref bool cancelAdd)
        {
            if (asm == null && mDocument != null)
            {
                // The error source is the fixed label "vdproActivator.GetTypeFromString", whatever
                // path led here. The message joins the full type name and the DLL name.
                mDocument.RaiseGenericError("vdproActivator.GetTypeFromString", TypeFullName + " could not be resolved for " + dllName + " assembly");
            }
        }

        /// <summary>
        /// Returns a new, default-constructed object for a serialized class name. Known names are
        /// constructed directly. Other names go to base.CreateInstance and then, when a document is
        /// attached, to its ProxyClasses table. The name sets of this switch and of
        /// GeTypeFromString differ. vdTable, vdMultiline and ImageBind, for example, resolve to
        /// types there but are created through the base here. GlobalsInterRop and ReadProxy are
        /// created here but have no case there.
        /// </summary>
        public override object CreateInstance(string typeName)
        {
            switch (typeName)
            {
                case vdFileProperties.classname:
                    return new vdFileProperties();
                case vdGroundSurface.classname:
                    return new vdGroundSurface();
                case vdLine.classname:
                    return new vdLine();
                case vdArc.classname:
                    return new vdArc();
                case vdCircle.classname:
                    return new vdCircle();
                case vdEllipse.classname:
                    return new vdEllipse();
                case vdImage.classname:
                    return new vdImage();
                case vdPolyline.classname:
                    return new vdPolyline();
                case vdRect.classname:
                    return new vdRect();
                case vd3DFace.classname:
                    return new vd3DFace();
                case vdAttrib.classname:
                    return new vdAttrib();
                case vdAttribDef.classname:
                    return new vdAttribDef();
                case vdDimension.classname:
                    return new vdDimension();
                case vdInsert.classname:
                    return new vdInsert();
                case vdLight.classname:
                    return new vdLight();
                case vdMText.classname:
                    return new vdMText();
                case vdPoint.classname:
                    return new vdPoint();
                case vdPolyface.classname:
                    return new vdPolyface();
                case vdPolyfaceHatched.classname:
                    return new vdPolyfaceHatched();
                case vdPolyhatch.classname:
                    return new vdPolyhatch();
                case vdText.classname:
                    return new vdText();
                case vdViewport.classname:
                    return new vdViewport();
                case vdDocument.classname:
                    // vdDocument is built through its bool constructor with true, while every
                    // other case here calls a parameterless constructor.
                    return new vdDocument(true);
                case vdHatchProperties.classname:
                    return new vdHatchProperties();
                case vdPrint.classname:
                    return new vdPrint();
                case vdSectionClip.classname:
                    return new vdSectionClip();
                case vdHatchPattern.classname:
                    return new vdHatchPattern();
                case vdLineType.classname:
                    return new vdLineType();
                case vdBlock.classname:
                    return new vdBlock();
                case vdDimstyle.classname:
                    return new vdDimstyle();
                case vdImageDef.classname:
                    return new vdImageDef();
                case vdLayer.classname:
                    return new vdLayer();
                case vdLayout.classname:
                    return new vdLayout();
                case vdLayoutSplit.classname:
                    return new vdLayoutSplit();
                case vdTextstyle.classname:
                    return new vdTextstyle();
                case vdPalette.classname:
                    return new vdPalette();
                case vdAttribs.classname:
                    return new vdAttribs();
                case vdBlocks.classname:
                    return new vdBlocks();
                case vdDimstyles.classname:
                    return new vdDimstyles();
                case vdDocuments.classname:
                    return new vdDocuments();
                case vdEntities.classname:
                    return new vdEntities();
                case vdHandleList.classname:
                    return new vdHandleList();
                case vdHatchPatterns.classname:
                    return new vdHatchPatterns();
                case vdImages.classname:
                    return new vdImages();
                case vdLayers.classname:
                    return new vdLayers();
                case vdLayouts.classname:
                    return new vdLayouts();
                case vdLights.classname:
                    return new vdLights();
                case vdLineTypes.classname:
                    return new vdLineTypes();
                case vdSectionClips.classname:
                    return new vdSectionClips();
                case vdTextstyles.classname:
                    return new vdTextstyles();
                case vdColor.classname:
                    return new vdColor();
                case vdHandle.classname:
                    return new vdHandle();
                case gPoint.classname:
                    return new gPoint();
                case gTriangle.classname:
                    return new gTriangle();
                case gTriangles.classname:
                    return new gTriangles();
                case LUnits.classname:
                    return new LUnits();
                case AUnits.classname:
                    return new AUnits();
                case MiviTro.Geometry.Vector.classname:
                    return new MiviTro.Geometry.Vector();
                case vdXProperties.classname:
                    return new vdXProperties();
                case vdXProperty.classname:
                    return new vdXProperty();
                case LineTypeSegments.classname:
                    return new LineTypeSegments();
                case LineTypeSegment.classname:
                    return new LineTypeSegment();
                case ByteArray.classname:
                    return new ByteArray();
                case Vertexes.classname:
                    return new Vertexes();
                case Vertex.classname:
                    return new Vertex();
                case gPoints.classname:
                    return new gPoints();
                case Int32Array.classname:
                    return new Int32Array();
                case grPatternLines.classname:
                    return new grPatternLines();
                case grPatternLine.classname:
                    return new grPatternLine();
                case DoubleArray.classname:
                    return new MiviTro.Geometry.DoubleArray();
                case Matrix.classname:
                    return new Matrix();
                case Quaternion.classname:
                    return new Quaternion();
                case Box.classname:
                    return new Box();
                case vdPolyCurves.classname:
                    return new vdPolyCurves();
                case vdCurves.classname:
                    return new vdCurves();
                case vdProxyClass.classname:
                    return new vdProxyClass();
                case vdProxyClasses.classname:
                    return new vdProxyClasses();
                case StringArray.classname:
                    return new StringArray();
                case grTextStyleExtra.classname:
                    return new grTextStyleExtra();
                case PrinterScale.classname:
                    return new PrinterScale();
                case MARGINS.classname:
                    return new MARGINS();
                case vdInfinityLine.classname:
                    return new vdInfinityLine();
                case vdLeader.classname:
                    return new vdLeader();
                // GlobalsInterRop and GlobalUtilities can be created by name but have no case in
                // GeTypeFromString, so their type lookup goes to the base Activator.
                case GlobalsInterRop.classname:
                    return new GlobalsInterRop();
                case Utilities.GlobalUtilities.classname:
                    return new Utilities.GlobalUtilities();
                case vdGroups.classname:
                    return new vdGroups();
                case vdGroup.classname:
                    return new vdGroup();
                case vdSelection.classname:
                    return new vdSelection();
                case vdSelections.classname:
                    return new vdSelections();
                case MiviTro.Render.LineType.classname:
                    return new MiviTro.Render.LineType();
                case vdRenderGlobalProperties.classname:
                    return new vdRenderGlobalProperties();
                case vdNamedUCSs.classname:
                    return new vdNamedUCSs();
                case vdViews.classname:
                    return new vdViews();
                case vdView.classname:
                    return new vdView();
                case vdNamedUCS.classname:
                    return new vdNamedUCS();
                case vdMappedImage.classname:
                    return new vdMappedImage();
                case vdMappedImages.classname:
                    return new vdMappedImages();
                case GridMeasured.classname:
                    return new GridMeasured();
                case vdRectangle.classname:
                    return new vdRectangle();

                case ElevatedGradientColors.classname:
                    return new MiviTro.Render.ElevatedGradientColors();
                case vdMultilineStyleElement.classname:
                    return new vdMultilineStyleElement();
                case vdMultilineStyleElements.classname:
                    return new vdMultilineStyleElements();
                case vdMultilineStyle.classname:
                    return new vdMultilineStyle();
                case MultiLineJoints.classname:
                    return new MultiLineJoints();
                case MultiLineJoint.classname:
                    return new MultiLineJoint();
                case vdMultilineStyles.classname:
                    return new vdMultilineStyles();

                case vdHelix.classname:
                    return new vdHelix();
                case vdPrintStyle.classname:
                    return new vdPrintStyle();
                case vdPrintStyleTable.classname:
                    return new vdPrintStyleTable();
                // vdTables is the only table type created here. vdTable, vdTableRecord and
                // TableNameArray resolve in GeTypeFromString but are created through
                // base.CreateInstance.
                case vdTables.classname:
                    return new MiviTro.Professional.Table.vdTables();

                // LoadUnknownObjectsEventArgs and ReadProxy appear only in this switch, not in
                // GeTypeFromString.
                case LoadUnknownObjectsEventArgs.classname:
                    return new LoadUnknownObjectsEventArgs();
                case ReadProxy.classname:
                    return new ReadProxy();
                case vdPointCloud.classname:
                    return new vdPointCloud();
                
                case vdLayersFilterClass.classname:
                    return new vdLayersFilterClass();
                case vdLayersFilter.classname:
                    return new vdLayersFilter();
                case vdLayersGroup.classname:
                    return new vdLayersGroup();
                case vdArcAlignedText.classname:
                    return new vdArcAlignedText();
                case vdCurveAlignedText.classname:
                    return new vdCurveAlignedText();
                case vd3pTriangle.classname:
                    return new vd3pTriangle();
                case vdLayersFilters.classname:
                    return new vdLayersFilters();
                case vdLayersGroups.classname:
                    return new vdLayersGroups();
                case vdViewCube.classname:
                    return new vdViewCube();
                case vds_notes.classname:
                    return new vds_notes();
                case vds_note.classname:
                    return new vds_note();
                case vdScreenCube3D.cube3d.classname:
                    return new vdScreenCube3D.cube3d();
                case vdScreenCube3D.compass.classname:
                    return new vdScreenCube3D.compass();
                case MiviTro.Geometry.GPS.GPS_POSITION.classname:
                    return new MiviTro.Geometry.GPS.GPS_POSITION();
                case MiviTro.Geometry.GPS.GPS_MAP.classname:
                    return new MiviTro.Geometry.GPS.GPS_MAP();
                case vdObjectArray.classname:
                    return new vdObjectArray();
                case MiviTro.Serialize.UserProperty.classname:
                    return new MiviTro.Serialize.UserProperty();
                case MiviTro.Serialize.UserProperties.classname:
                    return new MiviTro.Serialize.UserProperties();
                // Unknown names try the base Activator first, and a non-null result is returned as
                // it is. The proxy path below runs only when the base creates nothing and a
                // document is attached.
                default:
                    object obj = null;
                    obj = base.CreateInstance(typeName);
                    if (obj != null)
                        return obj;
                    //if we have document we are not already implemented proxy object
                    //check thus if the object is defined at Proxy Classes
                    if (mDocument == null)
                        return obj;
                    // ProxyClasses is indexed by the serialized name. A null record means the
                    // document does not know the name, and the method returns null at the end.
                    vdProxyClass proxyType = mDocument.ProxyClasses[typeName];
                    if (proxyType != null)
                    {
                        System.Reflection.Assembly asm = null;
                        //code to search the assemplies 
                        if (!GetAssemply(proxyType.FullTypeName, out asm))
                        {
                            // FindFile's out argument replaces path, and its bool result is not
                            // checked. LoadFrom is therefore tried with whatever path FindFile
                            // produced.
                            string path = proxyType.DllFileName;
                            mDocument.FindFile(proxyType.DllFileName, out path);
                            // If loading throws, the exception is swallowed. AddAssemplyInternal
                            // receives a null assembly along with the DLL name and the path that
                            // was tried. Creation then falls through to the placeholder branch
                            // because asm stays null.
                            try
                            {
                                asm = Assembly.LoadFrom(path);
                            }
                            catch
                            {
                                AddAssemplyInternal(proxyType.FullTypeName,null,proxyType.DllName, path);
                            }
                        }
                        // With an assembly, the full type name is looked up without throwing,
                        // which is the false second argument. A found type is passed to AddType
                        // before it is instantiated.
                        if (asm != null)
                        {
                            System.Type usertype = asm.GetType(proxyType.FullTypeName, false);
                            if (usertype != null)
                            {
                                AddType(usertype);

                                // A null result from CreateInstanceFromType falls through to the
                                // placeholder, the same as a type that was not found.
                                if ((obj = CreateInstanceFromType(usertype)) != null)
                                    return obj;
                            }
                        }
                        // Placeholder step, reached when the real type could not be produced. Its
                        // CustomType keeps the serialized name. Example: a record with ProxyType 1
                        // (Figure) whose DLL fails to load gives a vdProxyFigure whose CustomType
                        // is the typeName passed in. A record with ProxyType 2 gives a
                        // vdProxyObject instead.
                        if (proxyType.ProxyType == (int)vdproActivator.ProxyType.Figure)
                        {
                            obj = new vdProxyFigure();
                            ((vdProxyFigure)obj).CustomType = typeName;
                        }
                        else
                        {
                            obj = new vdProxyObject();
                            ((vdProxyObject)obj).CustomType = typeName;

                        }
                    }
                    // Holds null when no proxy record exists, or else the placeholder built above.
                    return obj;
            }
        }
        /// <summary>
        /// Reports the exception's message to the attached document, if there is one, as a generic
        /// error titled for object creation. It then rethrows, so the exception propagates whether
        /// or not a document is present.
        /// </summary>
        public override void OnThrowException(Exception ex)
        {
            if (mDocument != null)
            {
                mDocument.RaiseGenericError("Create Instance of object", ex.Message);
            }
            throw ex;
        }
        /// <summary>
        /// Turns a DLL name into a file path. It prefers the document's FindFile search and falls
        /// back to the base search when there is no document or FindFile returns false. Example:
        /// with a document whose FindFile succeeds, its out path is returned and the base search is
        /// never called.
        /// </summary>
        public override string FindDllFileName(string dllfilename)
        {
            if (mDocument == null)
                return base.FindDllFileName(dllfilename);
            string file = dllfilename;
            if (!mDocument.FindFile(dllfilename, out file))
            {
                file = base.FindDllFileName(dllfilename);
            }
            return file;
        }

        /// <summary>
        /// Builds an activator and ties it to a document, in this order. First it attaches the
        /// document, then lets ProxyClasses add its types. Next it adds the types from the
        /// assemblies that hold vdDocument, gPoint and vdRender, each under the name "MiviTro", and
        /// last the common types. With a null document the proxy step is skipped, and the result
        /// has no proxy support.
        /// </summary>
        internal static MiviTro.Serialize.Activator CreateActivator(vdDocument document)
        {
            vdproActivator activator = new vdproActivator();
            activator.mDocument = document;
            if(document!=null)
                document.ProxyClasses.AddTypeToActivator(activator);
            activator.AddAssemplyTypes(typeof(vdDocument).Assembly, "MiviTro");
            activator.AddAssemplyTypes(typeof(gPoint).Assembly, "MiviTro");
            activator.AddAssemplyTypes(typeof(MiviTro.Render.vdRender).Assembly, "MiviTro");
            activator.AddCommonTypes();
            return activator;
        }

        /// <summary>
        /// Writes a single object into a new MemoryStream using a MemorySerializer. It returns null
        /// when there is no document or the object is null. When the document's file properties ask
        /// for a GUID handle table, the serializer is given the document's HandleTableGuid. The
        /// stream is taken only after WriteBegin, Serialize, WriteEnd and Flush have run in that
        /// order, and the serializer is then disposed.
        /// </summary>
        System.IO.MemoryStream IObjectsSerialization.ExportObject(object obj)
        {
            if (mDocument == null || obj == null)
                return null;
            MemorySerializer serializer = new MemorySerializer(0);
            if (mDocument.FileProperties.UseGuidHandleTable)
                serializer.HandleTableGuid = mDocument.HandleTableGuid;
            // An object read back by ReadObject holds copies of the document's layer and line type under their handles; as when the document is saved, a duplicate gets a fresh handle.
            serializer.OnModifyHandle += mDocument.serializer_OnDublicateHandle;
            serializer.WriteBegin();
            serializer.Serialize(obj);
            serializer.WriteEnd();
            serializer.Flush();
            System.IO.MemoryStream strm = serializer.ToMemoryStream();
            serializer.Dispose();
            serializer = null;
            return strm;
        }

        /// <summary>
        /// Reads back a stream made by ExportObject and returns its single object. It returns null
        /// for null input, for no document, for a failed read, or for any count other than one; a
        /// stream holding two top-level objects gives null. Names are resolved through the
        /// document's own Activator.
        /// </summary>
        object IObjectsSerialization.ReadObject(System.IO.MemoryStream exportedData)
        {
            if (exportedData == null || mDocument == null)
                return null;
            DeSerializer deserializer = new MemoryDeSerializer(exportedData, mDocument.Activator);
            if (mDocument.FileProperties.UseGuidHandleTable)
                deserializer.HandleTableGuid = mDocument.HandleTableGuid;

            // For the read, the open flags are set to RecoverAll and the document is published in
            // the static glob_ActiveDeserializedDocument. Both are restored after the read, even
            // if Read throws, because the catch below is empty and the restore lines follow it.
            vdDocument.OpenFlagsEnum flags = mDocument.Openflags;
            mDocument.Openflags = vdDocument.OpenFlagsEnum.RecoverAll;
            object[] objs = null;
            vdDocument.glob_ActiveDeserializedDocument = mDocument;
            try
            {
                objs = deserializer.Read();
            }
            catch { }
            vdDocument.glob_ActiveDeserializedDocument = null;
            mDocument.Openflags = flags;
            if (objs == null || objs.Length != 1)
                return null;
            object obj = objs[0];
            deserializer.Dispose();
            deserializer = null;
            return obj;
        }

        /// <summary>
        /// Copies an object by a serialization round trip on this same activator: ExportObject,
        /// then ReadObject. A null at either step gives null. For example, with no document
        /// ExportObject returns null, and ReadObject's null check then returns null as well.
        /// </summary>
        object IObjectsSerialization.CloneObject(object obj)
        {
            MemoryStream strm = ((IObjectsSerialization)this).ExportObject(obj);
            return ((IObjectsSerialization)this).ReadObject(strm);
        }

    }

}
