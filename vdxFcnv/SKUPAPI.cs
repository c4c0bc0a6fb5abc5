/*
 * Loads the native SketchUp C API library at run time and exposes its C functions as Cdecl
 * delegate fields. Alongside them sit the structs and enums that mirror the native types, and
 * helpers that chain the calls to build geometry, textures and materials or to read strings and
 * model units. On first use of the class two loader objects are created, and the one matching the
 * process's pointer size finds its library file, loads it under a shared lock and resolves each
 * export by name into a delegate. API_Load and API_Save hand callers whichever loader succeeded.
 * Writing meshes follows a fixed order: create a geometry input with CreateGlobalGeometryFace, add
 * each mesh's vertices before its faces while a running vertex count offsets indices across
 * meshes, then free the input with ReleaseGlobalGeometryFace; points read back through SUPoint3D
 * are all multiplied by one shared static scale.
 */
namespace vdxFcnv {
  using System;
  using System.Runtime.InteropServices;
  using System.Drawing;
  using System.Drawing.Imaging;
  using System.Security;

  using MiviTro.Geometry;
  using MiviTro.Render;
  using RenderFormats;
  using MiviTro.Serialize;
  using MiviTro.WinMessages;


  /// <summary>
  /// The attribute tells the runtime to skip the per-call code-access security stack walk for
  /// unmanaged calls made through this class. It only has an effect on runtimes that enforce code
  /// access security; it changes nothing about how arguments are marshaled.
  /// </summary>
  [SuppressUnmanagedCodeSecurity]
  internal static class SKUPAPI
  {
    /// <summary>
    /// One lock shared by both loader classes, so only one native library load attempt runs at a
    /// time. It must stay declared above API2 and API: static field initializers run in textual
    /// order, and those loaders' constructors already lock on this object, so declaring it later
    /// would leave it null at that moment and the lock statement would throw.
    /// </summary>
    static object lockThreadObj = new object();

    
    /// <summary>
    /// Unscaled point handed to native calls by ref: vertex input, edge creation, camera
    /// orientation and UV lookup. The x, y, z field order is the memory layout the native side
    /// reads, so fields must not be reordered or added. Unlike SUPoint3D it applies no scale in
    /// either direction.
    /// </summary>
    public struct SUPointskp
    {
      public double x;
      public double y;
      public double z;

      /// <summary>
      /// Copies a gPoint's coordinates unchanged; SUGeometryInputAddVertexRef builds its native
      /// point through this constructor.
      /// </summary>
      public SUPointskp(gPoint pt) : this(pt.x, pt.y, pt.z) { }
      public SUPointskp(double px, double py, double pz)
      {
        x = px;
        y = py;
        z = pz;
      }
      public override string ToString()
      {
        return Serializer.DoubleToString(x, "0.0000") + ", " + Serializer.DoubleToString(y, "0.0000") + ", " + Serializer.DoubleToString(z, "0.0000");
      }
    }

    /// <summary>
    /// Point as filled in by native reads such as vertex positions, camera orientation and bounding
    /// boxes. The three private doubles are its whole instance layout, because the static scale
    /// field takes no space in each value. Values are stored raw and scaled only when a getter
    /// runs.
    /// </summary>
    public struct SUPoint3D
    {
        
        /// <summary>
        /// Raw coordinate exactly as native code wrote it. Keep _x, _y, _z in this order, because
        /// the struct is marshaled by ref as three consecutive doubles.
        /// </summary>
        private double _x;
        
        private double _y;
        
        private double _z;
        
        /// <summary>
        /// Shared by every point: the factor the x, y and z getters apply to the stored values (the SketchUp
        /// reader sets it from the model's units).
        /// </summary>
        public static double scale = 1;

        /// <summary>
        /// Exact length of one inch in meters. Multiplying an inch value by it gives meters, e.g.
        /// 12 inches × 0.0254 = 0.3048 m.
        /// </summary>
        public const double inchesToMeters = 0.0254;
        
        /// <summary>
        /// Reciprocal of inchesToMeters (1 / 0.0254), so 1 m × 39.37007874015748 ≈ 39.37 inches.
        /// The two constants multiply to 1 up to double rounding.
        /// </summary>
        public const double MeterToInches = 39.37007874015748;
        
        /// <summary>
        /// Stores the arguments raw; the shared scale is applied later by the getters, not here.
        /// </summary>
        public SUPoint3D (double px, double py, double pz)
        {
            this._x = px;
            this._y = py;
            this._z = pz;
        }
        
        /// <summary>
        /// Scaling is applied on every read from the shared static, so changing SUPoint3D.scale
        /// also changes what points already read will report. Example: raw _x = 100 with scale
        /// 0.0254 returns 2.54; if scale is then set back to 1, the same value returns 100.
        /// </summary>
        public double x {
            get {
                return this._x * scale;
            }
        }
        
        /// <summary>
        /// Uses the same shared factor as x. A point's three coordinates only agree with each other
        /// if scale is not changed between reading x, y and z.
        /// </summary>
        public double y {
            get {
                return this._y * scale;
            }
        }
        
        public double z {
            get {
                return this._z * scale;
            }
        }
    }

    /// <summary>
    /// Integer codes written by SUModelGetUnits through a ref parameter. The numeric values must
    /// match the native enumeration, so entries must keep their numbers.
    /// </summary>
    public enum SUModelUnits : int
    {
        SUModelUnits_Inches = 0,
        SUModelUnits_Feet = 1,
        SUModelUnits_Millimeters = 2,
        SUModelUnits_Centimeters = 3,
        SUModelUnits_Meters = 4
    }

    /// <summary>
    /// Unit codes used by the length-formatter calls and by GetModelUnits and SetModelUnits.
    /// SU_LUNIT_INCHES (0) is the value GetModelUnits presets and the GetUnits fallback reports
    /// when no formatter is available.
    /// </summary>
    public enum SULengthUnitType : int
    {
        SU_LUNIT_INCHES = 0,
        SU_LUNIT_FEET = 1,
        SU_LUNIT_MILLIMETER = 2,
        SU_LUNIT_CENTIMETER = 3,
        SU_LUNIT_METER = 4,
        SU_LUNIT_YARD = 5,
    }

    /// <summary>
    /// Passed by value to SUModelSaveToFileWithVersion to choose the file format to write. Only the
    /// ordinal crosses to native code, so each name must keep its number.
    /// </summary>
    public enum SUModelVersion : int
    {
        SUModelVersion_SU3 = 0,
        SUModelVersion_SU4 = 1,
        SUModelVersion_SU5 = 2,
        SUModelVersion_SU6 = 3,
        SUModelVersion_SU7 = 4,
        SUModelVersion_SU8 = 5,
        SUModelVersion_SU2013 = 6,
        SUModelVersion_SU2014 = 7,
        SUModelVersion_SU2015 = 8,
        SUModelVersion_SU2016 = 9,
        SUModelVersion_SU2017 = 10,
        SUModelVersion_SU2018 = 11,
        SUModelVersion_SU2019 = 12,
        SUModelVersion_SU2020 = 13,
        SUModelVersion_SU2021 = 14,
    }

    /// <summary>
    /// Status code returned by most native calls. SU_ERROR_NONE (0) is the only value the DllLoad
    /// helpers treat as success; every other code is handled as failure, with no distinction
    /// between them.
    /// </summary>
    public enum SUResult : int
    {
        SU_ERROR_NONE = 0,
        SU_ERROR_NULL_POINTER_INPUT = 1,
        SU_ERROR_INVALID_INPUT = 2,
        SU_ERROR_NULL_POINTER_OUTPUT = 3,
        SU_ERROR_INVALID_OUTPUT = 4,
        SU_ERROR_OVERWRITE_VALID = 5,
        SU_ERROR_GENERIC = 6,
        SU_ERROR_SERIALIZATION = 7,
        SU_ERROR_OUT_OF_RANGE = 8,
        SU_ERROR_NO_DATA = 9,
        SU_ERROR_INSUFFICIENT_SIZE = 10,
        SU_ERROR_UNKNOWN_EXCEPTION = 11,
    }

    /// <summary>
    /// Format codes for the length formatter. The SULengthFormatterGetFormat fallback reports
    /// SU_LFORMAT_ARCHITECTURAL when the export could not be resolved.
    /// </summary>
    public enum SULengthFormatType : int
    {
        SU_LFORMAT_DECIMAL = 0,
        SU_LFORMAT_ARCHITECTURAL = 1,
        SU_LFORMAT_ENGINEERING = 2,
        SU_LFORMAT_FRACTIONAL = 3,
    }

    /// <summary>
    /// Pair of SUPoint3D corners laid out min then max. Reading either corner's coordinates goes
    /// through the shared SUPoint3D.scale, the same as any other SUPoint3D.
    /// </summary>
    public struct SUBoundingBox3D
    {
      private SUPoint3D min_point;
      private SUPoint3D max_point;
      public SUPoint3D MinPoint { get => min_point; set => min_point = value; }
      public SUPoint3D MaxPoint { get => max_point; set => max_point = value; }
    }

    /// <summary>
    /// Type reported by SUMaterialGetType; the values must match the native codes.
    /// </summary>
    public enum SUMaterialType : int
    {
      SUMaterialType_Colored = 0,
      SUMaterialType_Textured = 1,
      SUMaterialType_ColorizedTexture = 2,
    }

    /// <summary>
    /// Four bytes in red, green, blue, alpha order, the layout SUMaterialGetColor and
    /// SUMaterialSetColor exchange by ref. CreateMaterial fills it from a pen style's RGB and the
    /// style's separate alpha value.
    /// </summary>
    public struct SUColor
    {
      public byte red;
      public byte green;
      public byte blue;
      public byte alpha;
    }


    /// <summary>
    /// Direction value with no scaling, unlike SUPoint3D. It is used for face normals and camera up
    /// vectors, so direction results are not affected by SUPoint3D.scale.
    /// </summary>
    public struct SUVector
    {
      public double x;
      public double y;
      public double z;
      
      public SUVector(Vector v)
      {
        x = v.x;
        y = v.y;
        z = v.z;
      }
    }

    /// <summary>
    /// Texture coordinate triple written by the UV helper calls. Nothing in this class divides U or
    /// V by Q, so callers receive the raw triple.
    /// </summary>
    public struct SUUVQ
    {
      public double U;
      public double V;
      public double Q;
      
      /// <summary>
      /// All three parameters default to 0, so SUUVQ() with no arguments and the default struct
      /// value both give (0, 0, 0).
      /// </summary>
      public SUUVQ(double u = 0.0, double v = 0.0, double q = 0.0)
      {
        U = u;
        V = v;
        Q = q;
      }
      
      public override string ToString()
      {
        return Serializer.DoubleToString(U, "0.0000") + ", " + Serializer.DoubleToString(V, "0.0000") + ", " + Serializer.DoubleToString(Q, "0.0000");
      }

      /// <summary>
      /// Drops Q and puts U and V in x and y with z set to 0. Example: (0.5, 0.25, 2) becomes (0.5,
      /// 0.25, 0), so a Q other than 1 is not applied.
      /// </summary>
      public gPoint AsPoint2d() 
      {
        return new gPoint(U, V, 0); 
      }
    }

    /// <summary>
    /// Flat native record for one face's material assignment: a count of UV pairs, four UV pairs,
    /// four vertex indices and a material handle, all in this exact field order. nint fields are
    /// pointer-sized, so the record matches on both 32- and 64-bit processes. CreateFace fills at
    /// most three pairs and three indices; the fourth set stays zero.
    /// </summary>
    public struct SUMaterialInput
    {
      /// <summary>
      /// 0 means no texture coordinates are supplied and only the material is applied. CreateFace
      /// sets 3 when the triangle carries texture points.
      /// </summary>
      public nint num_uv_coords;
      public double uv_coords_1_x;
      public double uv_coords_1_y;
      public double uv_coords_2_x;
      public double uv_coords_2_y;
      public double uv_coords_3_x;
      public double uv_coords_3_y;
      public double uv_coords_4_x;
      public double uv_coords_4_y;
      /// <summary>
      /// Indices into the whole geometry input's vertex list, not into one mesh. Each must match
      /// the loop's vertex index for the same corner so every UV pair lands on the right vertex.
      /// </summary>
      public nint vertex_indice_1;
      public nint vertex_indice_2;
      public nint vertex_indice_3;
      public nint vertex_indice_4;
      /// <summary>
      /// Material handle applied to the face; CreateFace copies in the material it was given even
      /// when no UV pairs are set.
      /// </summary>
      public nint material;
    }

    /// <summary>
    /// Loader to use for reading: the 64-bit loader first, then the 32-bit one. Each loader only
    /// loads in a process of its own pointer size (8 or 4 bytes), so at most one is valid and both
    /// properties return that one. If neither loaded, this returns API, which is also invalid, so
    /// callers still need IsValid.
    /// </summary>
    public static SKUPAPI.DllLoad API_Load {
      get {
        if (API2.IsValid()) return API2;
        return API;
      } 
    }

    /// <summary>
    /// Loader for writing, checked in the opposite order to API_Load. When neither loader is valid
    /// this returns API2, so an IsValid check is still needed before calling any delegate.
    /// </summary>
    public static SKUPAPI.DllLoad API_Save {
      get
      {
        if (API.IsValid()) return API;
        return API2;
      }
    }
    
    /// <summary>
    /// Both loaders are built when SKUPAPI is first initialized, and each constructor makes its
    /// load attempt and resolves exports at that moment. A library that cannot be found therefore
    /// shows up later as an invalid loader, not as an error at the call site.
    /// </summary>
    static SKUPAPI.DllLoad API2 = new DllLoad_NewAPI2();
    static SKUPAPI.DllLoad API = new DllLoad_OldAPI();
    /// <summary>
    /// Factors are looked up by position, so the order of the 21 entries is part of the contract.
    /// Inserting or removing one shifts the meaning of every later index.
    /// </summary>
    internal static double[] InsUnitScale = new double[]
    {
      1.0,
      0.0254,
      0.3048,
      1609.344,
      0.001,
      0.01,
      1.0,
      1000.0,
      2.54e-08,
      2.54e-05,
      0.9144,
      1e-10,
      1e-09,
      1e-06,
      0.1,
      10.0,
      100.0,
      1e+10,
      1.49597871e+11,
      9.46073e+15,
      3.0856776e+16,
    };

    /// <summary>
    /// Loader for the 64-bit library. Its GetSkpModule runs from the base constructor. That works
    /// because C# runs a derived class's field initializers before the base constructor, so
    /// errormoduleptr already holds 1 when the override executes.
    /// </summary>
    internal class DllLoad_NewAPI2 : SKUPAPI.DllLoad
    {
      /// <summary>
      /// Marker that cannot be confused with IntPtr.Zero, giving module three states: Zero means
      /// not tried, 1 means tried without success, and any other value is a loaded handle.
      /// </summary>
      IntPtr errormoduleptr = new IntPtr(1);
      IntPtr module = IntPtr.Zero;

      /// <summary>
      /// Returns the cached handle, or Zero once a failure has been recorded. The failure marker is
      /// written before the attempt, so when the file is missing or the process is 32-bit every
      /// later call returns Zero at once without searching again.
      /// </summary>
      protected override IntPtr GetSkpModule()
      {
        lock (lockThreadObj)
        {
          if (module == errormoduleptr) return IntPtr.Zero;
          if (module != IntPtr.Zero) return module;

          // Set before the attempt so that every early exit, such as a missing file or a 32-bit
          // process, leaves the failure marker in place.
          module = errormoduleptr;
          // Only a 64-bit process (8-byte pointers) tries this library; in a 32-bit process this
          // loader stays invalid.
          if (IntPtr.Size == 8)
          {
            string dll = MiviTro.Serialize.Activator.FindFile("SketchUpAPI.dll");
            // Second search, under a VDF_x64 subfolder, used only when the first lookup did not
            // name an existing file.
            if (!System.IO.File.Exists(dll)) dll = MiviTro.Serialize.Activator.FindFile("\\VDF_x64\\SketchUpAPI.dll");

            if (System.IO.File.Exists(dll))
            {
              // Overwrites the marker with the load result. If the load returns zero, module goes
              // back to Zero rather than the marker, so a later call to this method would search
              // and load again.
              module = Kernel32.LoadLibrary(dll, ".");
              if (module != IntPtr.Zero) return module;
            }
          }

          return IntPtr.Zero;
        }
      }
    }
    
    /// <summary>
    /// Loader for the 32-bit library, counterpart of DllLoad_NewAPI2 with the same three-state
    /// module field and the same shared lock.
    /// </summary>
    internal class DllLoad_OldAPI : SKUPAPI.DllLoad
    {
      IntPtr errormoduleptr = new IntPtr(1);
      IntPtr module = IntPtr.Zero;

      protected override IntPtr GetSkpModule()
      {
        lock (lockThreadObj)
        {
          if (module == errormoduleptr) return IntPtr.Zero;
          if (module != IntPtr.Zero) return module;

          module = errormoduleptr;
          // Only a 32-bit process (4-byte pointers) tries this library; in a 64-bit process this
          // loader stays invalid.
          if (IntPtr.Size == 4)
          {
            string slapi = "slapi.dll";
            string dll = MiviTro.Serialize.Activator.FindFile(slapi);
            // No File.Exists check guards the load that follows, so the second lookup's result
            // reaches LoadLibrary whether or not the file exists. As in the 64-bit loader, a zero
            // handle resets module to Zero rather than leaving the marker.
            if (!System.IO.File.Exists(dll)) dll = MiviTro.Serialize.Activator.FindFile("\\VDF_x86\\" + slapi);

            module = Kernel32.LoadLibrary(dll, "Microsoft.VC100.CRT");
            if (module != IntPtr.Zero) return module;
          }

          return IntPtr.Zero;
        }
      }
    }

    /// <summary>
    /// Base for both loaders. The constructor asks the derived class for a module handle and
    /// resolves the exports into the public delegate fields below, which callers invoke directly.
    /// The helper methods chain those delegates into larger steps such as adding a mesh, building a
    /// material or reading a string.
    /// </summary>
    internal abstract class DllLoad
    {
      /// <summary>
      /// Each delegate field stays null until load_delegates resolves it, and invoking a null one
      /// throws. Check IsValid first, keeping in mind that a true result does not by itself prove
      /// every field was resolved.
      /// </summary>
      public SUInitialize_delegate SUInitialize;
      public SUTerminate_delegate SUTerminate;
      public SUModelGetUnits_delegate SUModelGetUnits;
      public SUModelGetVersion_delegate SUModelGetVersion;
      public SUModelRelease_delegate SUModelRelease;
      public SUModelCreateFromFile_delegate SUModelCreateFromFile;
      public SUModelGetEntities_delegate SUModelGetEntities;
      public SUModelGetNumComponentDefinitions_delegate SUModelGetNumComponentDefinitions;
      public SUModelGetComponentDefinitions_delegate SUModelGetComponentDefinitions;
      public SUModelGetNumLayers_delegate SUModelGetNumLayers;
      public SUModelGetLayers_delegate SUModelGetLayers;
      public SUModelGetCamera_delegate SUModelGetCamera;
      public SUModelGetNumMaterials_delegate SUModelGetNumMaterials;
      public SUModelGetMaterials_delegate SUModelGetMaterials;
      public SUModelCreate_delegate SUModelCreate;
      public SUModelSaveToFileWithVersion_delegate SUModelSaveToFileWithVersion;
      public SUModelAddMaterials_delegate SUModelAddMaterials;
      public SUModelAddLayers_delegate SUModelAddLayers;
      public SUCameraGetOrientation_delegate SUCameraGetOrientation;
      public SUCameraGetPerspective_delegate SUCameraGetPerspective;
      public SUCameraGetOrthographicFrustumHeight_delegate SUCameraGetOrthographicFrustumHeight;
      public SUCameraGetPerspectiveFrustumFOV_delegate SUCameraGetPerspectiveFrustumFOV;
      public SUCameraSetOrientation_delegate SUCameraSetOrientation;
      public SUCameraSetOrthographicFrustumHeight_delegate SUCameraSetOrthographicFrustumHeight;
      public SUCameraSetPerspective_delegate SUCameraSetPerspective;
      public SUCameraSetPerspectiveFrustumFOV_delegate SUCameraSetPerspectiveFrustumFOV;
      public SUModelGetNumScenes_delegate SUModelGetNumScenes;
      public SUModelGetScenes_delegate SUModelGetScenes;
      public SUSceneGetCamera_delegate SUSceneGetCamera;
      public SUSceneGetName_delegate SUSceneGetName;
      public SUMaterialGetName_delegate SUMaterialGetName;
      public SUMaterialGetTexture_delegate SUMaterialGetTexture;
      public SUMaterialGetColor_delegate SUMaterialGetColor;
      public SUMaterialGetType_delegate SUMaterialGetType;
      public SUMaterialCreate_delegate SUMaterialCreate;
      public SUMaterialRelease_delegate SUMaterialRelease;
      public SUMaterialSetName_delegate SUMaterialSetName;
      public SUMaterialSetColor_delegate SUMaterialSetColor;
      public SUMaterialSetTexture_delegate SUMaterialSetTexture;
      public SUMaterialGetOpacity_delegate SUMaterialGetOpacity;
      public SUTextureGetImageDataSize_delegate SUTextureGetImageDataSize;
      public SUTextureGetImageData_delegate SUTextureGetImageData;
      public SUTextureGetDimensions_delegate SUTextureGetDimensions;
      public SUTextureCreateFromImageData_delegate SUTextureCreateFromImageData;
      public SULayerCreate_delegate SULayerCreate;
      public SULayerGetName_delegate SULayerGetName;
      public SULayerGetMaterial_delegate SULayerGetMaterial;
      public SULayerGetVisibility_delegate SULayerGetVisibility;
      public SULayerSetName_delegate SULayerSetName;
      public SULayerSetVisibility_delegate SULayerSetVisibility;
      public SUEntitiesGetNumInstances_delegate SUEntitiesGetNumInstances;
      public SUEntitiesGetNumFaces_delegate SUEntitiesGetNumFaces;
      public SUEntitiesGetFaces_delegate SUEntitiesGetFaces;
      public SUEntitiesGetInstances_delegate SUEntitiesGetInstances;
      public SUEntitiesGetCurves_delegate SUEntitiesGetCurves;
      public SUEntitiesGetNumCurves_delegate SUEntitiesGetNumCurves;
      public SUEntitiesGetNumEdges_delegate SUEntitiesGetNumEdges;
      public SUEntitiesGetEdges_delegate SUEntitiesGetEdges;
      public SUEntitiesGetNumGroups_delegate SUEntitiesGetNumGroups;
      public SUEntitiesGetGroups_delegate SUEntitiesGetGroups;
      public SUEntitiesAddCurves_delegate SUEntitiesAddCurves;
      public SUEntitiesFill_delegate SUEntitiesFill;
      public SUComponentInstanceGetDefinition_delegate SUComponentInstanceGetDefinition;
      public SUComponentDefinitionGetEntities_delegate SUComponentDefinitionGetEntities;
      public SUComponentDefinitionGetName_delegate SUComponentDefinitionGetName;
      public SUComponentInstanceGetTransform_delegate SUComponentInstanceGetTransform;
      public SUComponentInstanceToDrawingElement_delegate SUComponentInstanceToDrawingElement;
      public SUComponentDefinitionCreate_delegate SUComponentDefinitionCreate;
      public SUComponentDefinitionSetName_delegate SUComponentDefinitionSetName;
      public SUComponentDefinitionCreateInstance_delegate SUComponentDefinitionCreateInstance;
      public SUModelAddComponentDefinitions_delegate SUModelAddComponentDefinitions;
      public SUComponentInstanceSetTransform_delegate SUComponentInstanceSetTransform;
      public SUEntitiesAddInstance_delegate SUEntitiesAddInstance;
      public SUGroupGetEntities_delegate SUGroupGetEntities;
      public SUGroupGetTransform_delegate SUGroupGetTransform;
      public SUGroupToDrawingElement_delegate SUGroupToDrawingElement;
      public SUStringGetUTF16Length_delegate SUStringGetUTF16Length;
      public SUStringGetUTF16_delegate SUStringGetUTF16;
      public SUStringGetUTF8Length_delegate SUStringGetUTF8Length;
      public SUStringGetUTF8_delegate SUStringGetUTF8;
      public SUStringCreate_delegate SUStringCreate;
      public SUStringRelease_delegate SUStringRelease;
      public SULoopInputCreate_delegate SULoopInputCreate;
      public SULoopInputAddVertexIndex_delegate SULoopInputAddVertexIndex;
      public SULoopInputEdgeSetHidden_delegate SULoopInputEdgeSetHidden;
      public SULoopGetEdges_delegate SULoopGetEdges;
      public SUFaceGetOuterLoop_delegate SUFaceGetOuterLoop;
      public SUFaceGetNumInnerLoops_delegate SUFaceGetNumInnerLoops;
      public SUFaceGetInnerLoops_delegate SUFaceGetInnerLoops;
      public SUFaceGetFrontMaterial_delegate SUFaceGetFrontMaterial;
      public SUFaceGetBackMaterial_delegate SUFaceGetBackMaterial;
      public SUFaceToDrawingElement_delegate SUFaceToDrawingElement;
      public SUFaceGetNormal_delegate SUFaceGetNormal;
      public SUFaceGetUVHelper_delegate SUFaceGetUVHelper;
      public SUUVHelperGetFrontUVQ_delegate SUUVHelperGetFrontUVQ;
      public SUUVHelperGetBackUVQ_delegate SUUVHelperGetBackUVQ;
      public SUEntitiesGetNumImages_delegate SUEntitiesGetNumImages;
      public SUEntitiesGetImages_delegate SUEntitiesGetImages;
      public SUImageGetFileName_delegate SUImageGetFileName;
      public SUImageGetDimensions_delegate SUImageGetDimensions;
      public SUImageGetTransform_delegate SUImageGetTransform;
      public SUImageToDrawingElement_delegate SUImageToDrawingElement;
      public SUImageGetName_delegate SUImageGetName;
      public SUCurveGetEdges_delegate SUCurveGetEdges;
      public SUCurveCreateWithEdges_delegate SUCurveCreateWithEdges;
      public SUCurveGetNumEdges_delegate SUCurveGetNumEdges;
      public SUMeshHelperCreate_delegate SUMeshHelperCreate;
      public SUMeshHelperGetNumVertices_delegate SUMeshHelperGetNumVertices;
      public SUMeshHelperGetVertices_delegate SUMeshHelperGetVertices;
      public SUMeshHelperGetNumTriangles_delegate SUMeshHelperGetNumTriangles;
      public SUMeshHelperGetVertexIndices_delegate SUMeshHelperGetVertexIndices;
      public SUMeshHelperRelease_delegate SUMeshHelperRelease;
      public SUEdgeGetStartVertex_delegate SUEdgeGetStartVertex;
      public SUEdgeGetEndVertex_delegate SUEdgeGetEndVertex;
      public SUEdgeToDrawingElement_delegate SUEdgeToDrawingElement;
      public SUEdgeCreate_delegate SUEdgeCreate;
      public SUVertexGetPosition_delegate SUVertexGetPosition;
      public SUDrawingElementGetHidden_delegate SUDrawingElementGetHidden;
      public SUDrawingElementSetHidden_delegate SUDrawingElementSetHidden;
      public SUDrawingElementGetLayer_delegate SUDrawingElementGetLayer;
      public SUDrawingElementSetLayer_delegate SUDrawingElementSetLayer;
      public SUDrawingElementGetMaterial_delegate SUDrawingElementGetMaterial;
      public SUDrawingElementSetMaterial_delegate SUDrawingElementSetMaterial;
      public SUGeometryInputCreate_delegate SUGeometryInputCreate;
      public SUGeometryInputAddVertex_delegate SUGeometryInputAddVertex;
      public SUGeometryInputAddFace_delegate SUGeometryInputAddFace;
      public SUGeometryInputFaceSetFrontMaterial_delegate SUGeometryInputFaceSetFrontMaterial;
      public SUGeometryInputFaceSetBackMaterial_delegate SUGeometryInputFaceSetBackMaterial;
      public SUGeometryInputFaceSetLayer_delegate SUGeometryInputFaceSetLayer;
      public SUUVHelperRelease_delegate SUUVHelperRelease;
      public SUEntityGetNumAttributeDictionaries_delegate SUEntityGetNumAttributeDictionaries;
      public SUEntityGetAttributeDictionaries_delegate SUEntityGetAttributeDictionaries;
      public SUAttributeDictionaryGetName_delegate SUAttributeDictionaryGetName;
      public SUAttributeDictionaryGetNumKeys_delegate SUAttributeDictionaryGetNumKeys;
      public SUGeometryInputRelease_delegate SUGeometryInputRelease;
      public SULoopGetNumVertices_delegate SULoopGetNumVertices;
      public SULoopGetVertices_delegate SULoopGetVertices;
      public SUImageRepGetDataSize_delegate SUImageGetDataSize;
      public SUImageRepGetData_delegate SUImageGetData;
      public SUImageRepGetPixelDimensions_delegate SUImageGetPixelDimensions;

      /// <summary>
      /// Set only inside load_delegates, once a non-zero handle arrives; it is the sole thing
      /// IsValid tests.
      /// </summary>
      IntPtr SkpModule = IntPtr.Zero;

      /// <summary>
      /// Calls the virtual GetSkpModule from the base constructor, so the derived override runs
      /// before the derived constructor body. The overrides here depend only on their field
      /// initializers, which have already run by then.
      /// </summary>
      public DllLoad()
      {
        load_delegates(this.GetSkpModule());
      }

      /// <summary>
      /// True once a module handle was obtained. The handle is recorded before any export is
      /// resolved, so this does not show that every delegate field is non-null.
      /// </summary>
      public bool IsValid()
      {
        return SkpModule != IntPtr.Zero;
      }

      /// <summary>
      /// Base version reports no library, so a subclass that does not override it stays invalid.
      /// </summary>
      protected virtual IntPtr GetSkpModule()
      {
        return IntPtr.Zero;
      }

      /// <summary>
      /// Resolves exports in field order and stops at the first one that comes back null, returning
      /// false and leaving every later field null. The constructor does not look at the return
      /// value.
      /// </summary>
      private bool load_delegates(IntPtr appmodule)
      {
        if (appmodule == IntPtr.Zero) return false;

        // Recorded before any lookup, which is why IsValid can be true even when a later lookup
        // ends the method early.
        SkpModule = appmodule;

        // Pattern repeated for each export: GetProcAddress by exact export name, then wrap the
        // pointer in a delegate of the declared Cdecl signature. The name string must match the
        // native export exactly and the delegate type must match its parameters, or calls pass
        // corrupted arguments.
        SUInitialize = (SUInitialize_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUInitialize"), typeof(SUInitialize_delegate));
        if (SUInitialize == null) return false;

        SUTerminate = (SUTerminate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUTerminate"), typeof(SUTerminate_delegate));
        if (SUTerminate == null) return false;

        SUModelGetUnits = (SUModelGetUnits_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetUnits"), typeof(SUModelGetUnits_delegate));
        if (SUModelGetUnits == null) return false;

        SUModelGetVersion = (SUModelGetVersion_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetVersion"), typeof(SUModelGetVersion_delegate));
        if (SUModelGetVersion == null) return false;

        SUModelRelease = (SUModelRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelRelease"), typeof(SUModelRelease_delegate));
        if (SUModelRelease == null) return false;

        SUModelCreateFromFile = (SUModelCreateFromFile_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelCreateFromFile"), typeof(SUModelCreateFromFile_delegate));
        if (SUModelCreateFromFile == null) return false;

        SUModelGetEntities = (SUModelGetEntities_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetEntities"), typeof(SUModelGetEntities_delegate));
        if (SUModelGetEntities == null) return false;

        SUModelGetNumComponentDefinitions = (SUModelGetNumComponentDefinitions_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetNumComponentDefinitions"), typeof(SUModelGetNumComponentDefinitions_delegate));
        if (SUModelGetNumComponentDefinitions == null) return false;

        SUModelGetComponentDefinitions = (SUModelGetComponentDefinitions_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetComponentDefinitions"), typeof(SUModelGetComponentDefinitions_delegate));
        if (SUModelGetComponentDefinitions == null) return false;

        SUModelGetNumLayers = (SUModelGetNumLayers_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetNumLayers"), typeof(SUModelGetNumLayers_delegate));
        if (SUModelGetNumLayers == null) return false;

        SUModelGetLayers = (SUModelGetLayers_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetLayers"), typeof(SUModelGetLayers_delegate));
        if (SUModelGetLayers == null) return false;

        SUModelGetCamera = (SUModelGetCamera_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetCamera"), typeof(SUModelGetCamera_delegate));
        if (SUModelGetCamera == null) return false;

        SUModelGetNumMaterials = (SUModelGetNumMaterials_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetNumMaterials"), typeof(SUModelGetNumMaterials_delegate));
        if (SUModelGetNumMaterials == null) return false;

        SUModelGetMaterials = (SUModelGetMaterials_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetMaterials"), typeof(SUModelGetMaterials_delegate));
        if (SUModelGetMaterials == null) return false;

        SUModelCreate = (SUModelCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelCreate"), typeof(SUModelCreate_delegate));
        if (SUModelCreate == null) return false;

        // The save entry point is required here like any other, so a library without it leaves
        // this loader with fields unresolved from this point on.
        SUModelSaveToFileWithVersion = (SUModelSaveToFileWithVersion_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelSaveToFileWithVersion"), typeof(SUModelSaveToFileWithVersion_delegate));
        if (SUModelSaveToFileWithVersion == null) return false;

        SUModelAddMaterials = (SUModelAddMaterials_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelAddMaterials"), typeof(SUModelAddMaterials_delegate));
        if (SUModelAddMaterials == null) return false;

        SUModelAddLayers = (SUModelAddLayers_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelAddLayers"), typeof(SUModelAddLayers_delegate));
        if (SUModelAddLayers == null) return false;

        SUCameraGetOrientation = (SUCameraGetOrientation_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraGetOrientation"), typeof(SUCameraGetOrientation_delegate));
        if (SUCameraGetOrientation == null) return false;

        SUCameraGetPerspective = (SUCameraGetPerspective_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraGetPerspective"), typeof(SUCameraGetPerspective_delegate));
        if (SUCameraGetPerspective == null) return false;

        SUCameraGetOrthographicFrustumHeight = (SUCameraGetOrthographicFrustumHeight_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraGetOrthographicFrustumHeight"), typeof(SUCameraGetOrthographicFrustumHeight_delegate));
        if (SUCameraGetOrthographicFrustumHeight == null) return false;
        
        SUCameraGetPerspectiveFrustumFOV = (SUCameraGetPerspectiveFrustumFOV_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraGetPerspectiveFrustumFOV"), typeof(SUCameraGetPerspectiveFrustumFOV_delegate));
        if (SUCameraGetPerspectiveFrustumFOV == null) return false;

        SUCameraSetOrientation = (SUCameraSetOrientation_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraSetOrientation"), typeof(SUCameraSetOrientation_delegate));
        if (SUCameraSetOrientation == null) return false;
        
        SUCameraSetOrthographicFrustumHeight = (SUCameraSetOrthographicFrustumHeight_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraSetOrthographicFrustumHeight"), typeof(SUCameraSetOrthographicFrustumHeight_delegate));
        if (SUCameraSetOrthographicFrustumHeight == null) return false;

        SUCameraSetPerspective = (SUCameraSetPerspective_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraSetPerspective"), typeof(SUCameraSetPerspective_delegate));
        if (SUCameraSetPerspective == null) return false;

        SUCameraSetPerspectiveFrustumFOV = (SUCameraSetPerspectiveFrustumFOV_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCameraSetPerspectiveFrustumFOV"), typeof(SUCameraSetPerspectiveFrustumFOV_delegate));
        if (SUCameraSetPerspectiveFrustumFOV == null) return false;
        
        SUModelGetNumScenes = (SUModelGetNumScenes_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetNumScenes"), typeof(SUModelGetNumScenes_delegate));
        if (SUModelGetNumScenes == null) return false;

        SUModelGetScenes = (SUModelGetScenes_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetScenes"), typeof(SUModelGetScenes_delegate));
        if (SUModelGetScenes == null) return false;

        SUSceneGetCamera = (SUSceneGetCamera_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUSceneGetCamera"), typeof(SUSceneGetCamera_delegate));
        if (SUSceneGetCamera == null) return false;

        SUSceneGetName = (SUSceneGetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUSceneGetName"), typeof(SUSceneGetName_delegate));
        if (SUSceneGetName == null) return false;
        
        SUMaterialGetName = (SUMaterialGetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialGetName"), typeof(SUMaterialGetName_delegate));
        if (SUMaterialGetName == null) return false;

        SUMaterialGetTexture = (SUMaterialGetTexture_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialGetTexture"), typeof(SUMaterialGetTexture_delegate));
        if (SUMaterialGetTexture == null) return false;

        SUMaterialGetColor = (SUMaterialGetColor_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialGetColor"), typeof(SUMaterialGetColor_delegate));
        if (SUMaterialGetColor == null) return false;

        SUMaterialGetType = (SUMaterialGetType_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialGetType"), typeof(SUMaterialGetType_delegate));
        if (SUMaterialGetType == null) return false;

        SUMaterialCreate = (SUMaterialCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialCreate"), typeof(SUMaterialCreate_delegate));
        if (SUMaterialCreate == null) return false;

        SUMaterialRelease = (SUMaterialRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialRelease"), typeof(SUMaterialRelease_delegate));
        if (SUMaterialRelease == null) return false;

        SUMaterialSetName = (SUMaterialSetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialSetName"), typeof(SUMaterialSetName_delegate));
        if (SUMaterialSetName == null) return false;

        SUMaterialSetColor = (SUMaterialSetColor_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialSetColor"), typeof(SUMaterialSetColor_delegate));
        if (SUMaterialSetColor == null) return false;

        SUMaterialSetTexture = (SUMaterialSetTexture_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialSetTexture"), typeof(SUMaterialSetTexture_delegate));
        if (SUMaterialSetTexture == null) return false;

        SUMaterialGetOpacity = (SUMaterialGetOpacity_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMaterialGetOpacity"), typeof(SUMaterialGetOpacity_delegate));
        if (SUMaterialGetOpacity == null) return false;

        SUTextureGetImageDataSize = (SUTextureGetImageDataSize_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUTextureGetImageDataSize"), typeof(SUTextureGetImageDataSize_delegate));
        if (SUTextureGetImageDataSize == null) return false;

        SUTextureGetImageData = (SUTextureGetImageData_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUTextureGetImageData"), typeof(SUTextureGetImageData_delegate));
        if (SUTextureGetImageData == null) return false;

        SUTextureGetDimensions = (SUTextureGetDimensions_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUTextureGetDimensions"), typeof(SUTextureGetDimensions_delegate));
        if (SUTextureGetDimensions == null) return false;

        SUTextureCreateFromImageData = (SUTextureCreateFromImageData_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUTextureCreateFromImageData"), typeof(SUTextureCreateFromImageData_delegate));
        if (SUTextureCreateFromImageData == null) return false;

        SULayerCreate = (SULayerCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULayerCreate"), typeof(SULayerCreate_delegate));
        if (SULayerCreate == null) return false;
        
        SULayerGetName = (SULayerGetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULayerGetName"), typeof(SULayerGetName_delegate));
        if (SULayerGetName == null) return false;

        SULayerGetMaterial = (SULayerGetMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULayerGetMaterial"), typeof(SULayerGetMaterial_delegate));
        if (SULayerGetMaterial == null) return false;

        SULayerGetVisibility = (SULayerGetVisibility_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULayerGetVisibility"), typeof(SULayerGetVisibility_delegate));
        if (SULayerGetVisibility == null) return false;

        SULayerSetName = (SULayerSetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULayerSetName"), typeof(SULayerSetName_delegate));
        if (SULayerSetName == null) return false;
        
        SULayerSetVisibility = (SULayerSetVisibility_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULayerSetVisibility"), typeof(SULayerSetVisibility_delegate));
        if (SULayerSetVisibility == null) return false;

        SUEntitiesGetNumInstances = (SUEntitiesGetNumInstances_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetNumInstances"), typeof(SUEntitiesGetNumInstances_delegate));
        if (SUEntitiesGetNumInstances == null) return false;
        
        SUEntitiesGetNumFaces = (SUEntitiesGetNumFaces_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetNumFaces"), typeof(SUEntitiesGetNumFaces_delegate));
        if (SUEntitiesGetNumFaces == null) return false;

        SUEntitiesGetFaces = (SUEntitiesGetFaces_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetFaces"), typeof(SUEntitiesGetFaces_delegate));
        if (SUEntitiesGetFaces == null) return false;

        SUEntitiesGetInstances = (SUEntitiesGetInstances_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetInstances"), typeof(SUEntitiesGetInstances_delegate));
        if (SUEntitiesGetInstances == null) return false;

        SUEntitiesGetCurves = (SUEntitiesGetCurves_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetCurves"), typeof(SUEntitiesGetCurves_delegate));
        if (SUEntitiesGetCurves == null) return false;

        SUEntitiesGetNumCurves = (SUEntitiesGetNumCurves_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetNumCurves"), typeof(SUEntitiesGetNumCurves_delegate));
        if (SUEntitiesGetNumCurves == null) return false;

        SUEntitiesGetNumEdges = (SUEntitiesGetNumEdges_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetNumEdges"), typeof(SUEntitiesGetNumEdges_delegate));
        if (SUEntitiesGetNumEdges == null) return false;

        SUEntitiesGetEdges = (SUEntitiesGetEdges_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetEdges"), typeof(SUEntitiesGetEdges_delegate));
        if (SUEntitiesGetEdges == null) return false;

        SUEntitiesGetNumGroups = (SUEntitiesGetNumGroups_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetNumGroups"), typeof(SUEntitiesGetNumGroups_delegate));
        if (SUEntitiesGetNumGroups == null) return false;

        SUEntitiesGetGroups = (SUEntitiesGetGroups_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetGroups"), typeof(SUEntitiesGetGroups_delegate));
        if (SUEntitiesGetGroups == null) return false;

        SUEntitiesAddCurves = (SUEntitiesAddCurves_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesAddCurves"), typeof(SUEntitiesAddCurves_delegate));
        if (SUEntitiesAddCurves == null) return false;

        SUEntitiesFill = (SUEntitiesFill_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesFill"), typeof(SUEntitiesFill_delegate));
        if (SUEntitiesFill == null) return false;

        SUComponentInstanceGetDefinition = (SUComponentInstanceGetDefinition_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentInstanceGetDefinition"), typeof(SUComponentInstanceGetDefinition_delegate));
        if (SUComponentInstanceGetDefinition == null) return false;

        SUComponentDefinitionGetEntities = (SUComponentDefinitionGetEntities_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentDefinitionGetEntities"), typeof(SUComponentDefinitionGetEntities_delegate));
        if (SUComponentDefinitionGetEntities == null) return false;

        SUComponentDefinitionGetName = (SUComponentDefinitionGetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentDefinitionGetName"), typeof(SUComponentDefinitionGetName_delegate));
        if (SUComponentDefinitionGetName == null) return false;

        SUComponentInstanceGetTransform = (SUComponentInstanceGetTransform_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentInstanceGetTransform"), typeof(SUComponentInstanceGetTransform_delegate));
        if (SUComponentInstanceGetTransform == null) return false;

        SUComponentInstanceToDrawingElement = (SUComponentInstanceToDrawingElement_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentInstanceToDrawingElement"), typeof(SUComponentInstanceToDrawingElement_delegate));
        if (SUComponentInstanceToDrawingElement == null) return false;

        SUComponentDefinitionCreate = (SUComponentDefinitionCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentDefinitionCreate"), typeof(SUComponentDefinitionCreate_delegate));
        if (SUComponentDefinitionCreate == null) return false;

        SUComponentDefinitionSetName = (SUComponentDefinitionSetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentDefinitionSetName"), typeof(SUComponentDefinitionSetName_delegate));
        if (SUComponentDefinitionSetName == null) return false;

        SUComponentDefinitionCreateInstance = (SUComponentDefinitionCreateInstance_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentDefinitionCreateInstance"), typeof(SUComponentDefinitionCreateInstance_delegate));
        if (SUComponentDefinitionCreateInstance == null) return false;

        SUModelAddComponentDefinitions = (SUModelAddComponentDefinitions_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelAddComponentDefinitions"), typeof(SUModelAddComponentDefinitions_delegate));
        if (SUModelAddComponentDefinitions == null) return false;

        SUComponentInstanceSetTransform = (SUComponentInstanceSetTransform_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUComponentInstanceSetTransform"), typeof(SUComponentInstanceSetTransform_delegate));
        if (SUComponentInstanceSetTransform == null) return false;

        SUEntitiesAddInstance = (SUEntitiesAddInstance_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesAddInstance"), typeof(SUEntitiesAddInstance_delegate));
        if (SUEntitiesAddInstance == null) return false;

        SUGroupGetEntities = (SUGroupGetEntities_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGroupGetEntities"), typeof(SUGroupGetEntities_delegate));
        if (SUGroupGetEntities == null) return false;

        SUGroupGetTransform = (SUGroupGetTransform_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGroupGetTransform"), typeof(SUGroupGetTransform_delegate));
        if (SUGroupGetTransform == null) return false;

        SUGroupToDrawingElement = (SUGroupToDrawingElement_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGroupToDrawingElement"), typeof(SUGroupToDrawingElement_delegate));
        if (SUGroupToDrawingElement == null) return false;

        SUStringGetUTF16Length = (SUStringGetUTF16Length_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUStringGetUTF16Length"), typeof(SUStringGetUTF16Length_delegate));
        if (SUStringGetUTF16Length == null) return false;

        SUStringGetUTF16 = (SUStringGetUTF16_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUStringGetUTF16"), typeof(SUStringGetUTF16_delegate));
        if (SUStringGetUTF16 == null) return false;

        SUStringGetUTF8Length = (SUStringGetUTF8Length_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUStringGetUTF8Length"), typeof(SUStringGetUTF8Length_delegate));
        if (SUStringGetUTF8Length == null) return false;

        SUStringGetUTF8 = (SUStringGetUTF8_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUStringGetUTF8"), typeof(SUStringGetUTF8_delegate));
        if (SUStringGetUTF8 == null) return false;

        SUStringCreate = (SUStringCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUStringCreate"), typeof(SUStringCreate_delegate));
        if (SUStringCreate == null) return false;

        SUStringRelease = (SUStringRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUStringRelease"), typeof(SUStringRelease_delegate));
        if (SUStringRelease == null) return false;

        SULoopInputCreate = (SULoopInputCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULoopInputCreate"), typeof(SULoopInputCreate_delegate));
        if (SULoopInputCreate == null) return false;

        SULoopInputAddVertexIndex = (SULoopInputAddVertexIndex_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULoopInputAddVertexIndex"), typeof(SULoopInputAddVertexIndex_delegate));
        if (SULoopInputAddVertexIndex == null) return false;

        SULoopInputEdgeSetHidden = (SULoopInputEdgeSetHidden_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULoopInputEdgeSetHidden"), typeof(SULoopInputEdgeSetHidden_delegate));
        if (SULoopInputEdgeSetHidden == null) return false;

        SULoopGetEdges = (SULoopGetEdges_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULoopGetEdges"), typeof(SULoopGetEdges_delegate));
        if (SULoopGetEdges == null) return false;

        SUFaceGetOuterLoop = (SUFaceGetOuterLoop_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetOuterLoop"), typeof(SUFaceGetOuterLoop_delegate));
        if (SUFaceGetOuterLoop == null) return false;

        SUFaceGetNumInnerLoops = (SUFaceGetNumInnerLoops_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetNumInnerLoops"), typeof(SUFaceGetNumInnerLoops_delegate));
        if (SUFaceGetNumInnerLoops == null) return false;

        SUFaceGetInnerLoops = (SUFaceGetInnerLoops_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetInnerLoops"), typeof(SUFaceGetInnerLoops_delegate));
        if (SUFaceGetInnerLoops == null) return false;

        SUFaceGetFrontMaterial = (SUFaceGetFrontMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetFrontMaterial"), typeof(SUFaceGetFrontMaterial_delegate));
        if (SUFaceGetFrontMaterial == null) return false;

        SUFaceGetBackMaterial = (SUFaceGetBackMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetBackMaterial"), typeof(SUFaceGetBackMaterial_delegate));
        if (SUFaceGetBackMaterial == null) return false;

        SUFaceToDrawingElement = (SUFaceToDrawingElement_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceToDrawingElement"), typeof(SUFaceToDrawingElement_delegate));
        if (SUFaceToDrawingElement == null) return false;

        SUFaceGetNormal = (SUFaceGetNormal_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetNormal"), typeof(SUFaceGetNormal_delegate));
        if (SUFaceGetNormal == null) return false;

        SUFaceGetUVHelper = (SUFaceGetUVHelper_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUFaceGetUVHelper"), typeof(SUFaceGetUVHelper_delegate));
        if (SUFaceGetUVHelper == null) return false;

        SUUVHelperGetFrontUVQ = (SUUVHelperGetFrontUVQ_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUUVHelperGetFrontUVQ"), typeof(SUUVHelperGetFrontUVQ_delegate));
        if (SUUVHelperGetFrontUVQ == null) return false;

        SUUVHelperGetBackUVQ = (SUUVHelperGetBackUVQ_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUUVHelperGetBackUVQ"), typeof(SUUVHelperGetBackUVQ_delegate));
        if (SUUVHelperGetBackUVQ == null) return false;

        SUEntitiesGetNumImages = (SUEntitiesGetNumImages_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetNumImages"), typeof(SUEntitiesGetNumImages_delegate));
        if (SUEntitiesGetNumImages == null) return false;

        SUEntitiesGetImages = (SUEntitiesGetImages_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntitiesGetImages"), typeof(SUEntitiesGetImages_delegate));
        if (SUEntitiesGetImages == null) return false;

        SUImageGetFileName = (SUImageGetFileName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetFileName"), typeof(SUImageGetFileName_delegate));
        if (SUImageGetFileName == null) return false;

        SUImageGetDimensions = (SUImageGetDimensions_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetDimensions"), typeof(SUImageGetDimensions_delegate));
        if (SUImageGetDimensions == null) return false;

        SUImageGetTransform = (SUImageGetTransform_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetTransform"), typeof(SUImageGetTransform_delegate));
        if (SUImageGetTransform == null) return false;

        SUImageToDrawingElement = (SUImageToDrawingElement_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageToDrawingElement"), typeof(SUImageToDrawingElement_delegate));
        if (SUImageToDrawingElement == null) return false;
        
        SUImageGetName = (SUImageGetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetName"), typeof(SUImageGetName_delegate));
        if (SUImageGetName == null) return false;

        SUCurveGetEdges = (SUCurveGetEdges_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCurveGetEdges"), typeof(SUCurveGetEdges_delegate));
        if (SUCurveGetEdges == null) return false;

        SUCurveCreateWithEdges = (SUCurveCreateWithEdges_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCurveCreateWithEdges"), typeof(SUCurveCreateWithEdges_delegate));
        if (SUCurveCreateWithEdges == null) return false;

        SUCurveGetNumEdges = (SUCurveGetNumEdges_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUCurveGetNumEdges"), typeof(SUCurveGetNumEdges_delegate));
        if (SUCurveGetNumEdges == null) return false;

        SUMeshHelperCreate = (SUMeshHelperCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMeshHelperCreate"), typeof(SUMeshHelperCreate_delegate));
        if (SUMeshHelperCreate == null) return false;

        SUMeshHelperGetNumVertices = (SUMeshHelperGetNumVertices_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMeshHelperGetNumVertices"), typeof(SUMeshHelperGetNumVertices_delegate));
        if (SUMeshHelperGetNumVertices == null) return false;

        SUMeshHelperGetVertices = (SUMeshHelperGetVertices_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMeshHelperGetVertices"), typeof(SUMeshHelperGetVertices_delegate));
        if (SUMeshHelperGetVertices == null) return false;

        SUMeshHelperGetNumTriangles = (SUMeshHelperGetNumTriangles_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMeshHelperGetNumTriangles"), typeof(SUMeshHelperGetNumTriangles_delegate));
        if (SUMeshHelperGetNumTriangles == null) return false;

        SUMeshHelperGetVertexIndices = (SUMeshHelperGetVertexIndices_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMeshHelperGetVertexIndices"), typeof(SUMeshHelperGetVertexIndices_delegate));
        if (SUMeshHelperGetVertexIndices == null) return false;

        SUMeshHelperRelease = (SUMeshHelperRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUMeshHelperRelease"), typeof(SUMeshHelperRelease_delegate));
        if (SUMeshHelperRelease == null) return false;

        SUEdgeGetStartVertex = (SUEdgeGetStartVertex_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEdgeGetStartVertex"), typeof(SUEdgeGetStartVertex_delegate));
        if (SUEdgeGetStartVertex == null) return false;

        SUEdgeGetEndVertex = (SUEdgeGetEndVertex_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEdgeGetEndVertex"), typeof(SUEdgeGetEndVertex_delegate));
        if (SUEdgeGetEndVertex == null) return false;

        SUEdgeToDrawingElement = (SUEdgeToDrawingElement_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEdgeToDrawingElement"), typeof(SUEdgeToDrawingElement_delegate));
        if (SUEdgeToDrawingElement == null) return false;

        SUEdgeCreate = (SUEdgeCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEdgeCreate"), typeof(SUEdgeCreate_delegate));
        if (SUEdgeCreate == null) return false;

        SUVertexGetPosition = (SUVertexGetPosition_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUVertexGetPosition"), typeof(SUVertexGetPosition_delegate));
        if (SUVertexGetPosition == null) return false;

        SUDrawingElementGetHidden = (SUDrawingElementGetHidden_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUDrawingElementGetHidden"), typeof(SUDrawingElementGetHidden_delegate));
        if (SUDrawingElementGetHidden == null) return false;

        SUDrawingElementSetHidden = (SUDrawingElementSetHidden_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUDrawingElementSetHidden"), typeof(SUDrawingElementSetHidden_delegate));
        if (SUDrawingElementSetHidden == null) return false;

        SUDrawingElementGetLayer = (SUDrawingElementGetLayer_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUDrawingElementGetLayer"), typeof(SUDrawingElementGetLayer_delegate));
        if (SUDrawingElementGetLayer == null) return false;

        SUDrawingElementSetLayer = (SUDrawingElementSetLayer_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUDrawingElementSetLayer"), typeof(SUDrawingElementSetLayer_delegate));
        if (SUDrawingElementSetLayer == null) return false;

        SUDrawingElementGetMaterial = (SUDrawingElementGetMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUDrawingElementGetMaterial"), typeof(SUDrawingElementGetMaterial_delegate));
        if (SUDrawingElementGetMaterial == null) return false;

        SUDrawingElementSetMaterial = (SUDrawingElementSetMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUDrawingElementSetMaterial"), typeof(SUDrawingElementSetMaterial_delegate));
        if (SUDrawingElementSetMaterial == null) return false;

        SUGeometryInputCreate = (SUGeometryInputCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputCreate"), typeof(SUGeometryInputCreate_delegate));
        if (SUGeometryInputCreate == null) return false;

        SUGeometryInputAddVertex = (SUGeometryInputAddVertex_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputAddVertex"), typeof(SUGeometryInputAddVertex_delegate));
        if (SUGeometryInputAddVertex == null) return false;

        SUGeometryInputAddFace = (SUGeometryInputAddFace_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputAddFace"), typeof(SUGeometryInputAddFace_delegate));
        if (SUGeometryInputAddFace == null) return false;

        SUGeometryInputFaceSetFrontMaterial = (SUGeometryInputFaceSetFrontMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputFaceSetFrontMaterial"), typeof(SUGeometryInputFaceSetFrontMaterial_delegate));
        if (SUGeometryInputFaceSetFrontMaterial == null) return false;

        SUGeometryInputFaceSetBackMaterial = (SUGeometryInputFaceSetBackMaterial_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputFaceSetBackMaterial"), typeof(SUGeometryInputFaceSetBackMaterial_delegate));
        if (SUGeometryInputFaceSetBackMaterial == null) return false;

        SUGeometryInputFaceSetLayer = (SUGeometryInputFaceSetLayer_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputFaceSetLayer"), typeof(SUGeometryInputFaceSetLayer_delegate));
        if (SUGeometryInputFaceSetLayer == null) return false;

        SUUVHelperRelease = (SUUVHelperRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUUVHelperRelease"), typeof(SUUVHelperRelease_delegate));
        if (SUUVHelperRelease == null) return false;

        SUEntityGetNumAttributeDictionaries = (SUEntityGetNumAttributeDictionaries_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntityGetNumAttributeDictionaries"), typeof(SUEntityGetNumAttributeDictionaries_delegate));
        if (SUEntityGetNumAttributeDictionaries == null) return false;

        SUEntityGetAttributeDictionaries = (SUEntityGetAttributeDictionaries_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUEntityGetAttributeDictionaries"), typeof(SUEntityGetAttributeDictionaries_delegate));
        if (SUEntityGetAttributeDictionaries == null) return false;
        
        SUAttributeDictionaryGetName = (SUAttributeDictionaryGetName_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUAttributeDictionaryGetName"), typeof(SUAttributeDictionaryGetName_delegate));
        if (SUAttributeDictionaryGetName == null) return false;

        SUAttributeDictionaryGetNumKeys = (SUAttributeDictionaryGetNumKeys_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUAttributeDictionaryGetNumKeys"), typeof(SUAttributeDictionaryGetNumKeys_delegate));
        if (SUAttributeDictionaryGetNumKeys == null) return false;
        
        SUGeometryInputRelease = (SUGeometryInputRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUGeometryInputRelease"), typeof(SUGeometryInputRelease_delegate));
        if (SUGeometryInputRelease == null) return false;

        SULoopGetNumVertices = (SULoopGetNumVertices_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULoopGetNumVertices"), typeof(SULoopGetNumVertices_delegate));
        if (SULoopGetNumVertices == null) return false;

        SULoopGetVertices = (SULoopGetVertices_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULoopGetVertices"), typeof(SULoopGetVertices_delegate));
        if (SULoopGetVertices == null) return false;

        // The three image-data exports are resolved inside a try. An exception while resolving any
        // of them jumps to the empty catch, leaving that field and the two after it null while
        // resolution continues with the length formatter. A null result inside the try still
        // returns false as elsewhere.
        try{
          SUImageGetDataSize = (SUImageRepGetDataSize_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetDataSize"), typeof(SUImageRepGetDataSize_delegate));
          if (SUImageGetDataSize == null) return false;

          SUImageGetData = (SUImageRepGetData_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetData"), typeof(SUImageRepGetData_delegate));
          if (SUImageGetData == null) return false;

          SUImageGetPixelDimensions = (SUImageRepGetPixelDimensions_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUImageGetPixelDimensions"), typeof(SUImageRepGetPixelDimensions_delegate));
          if (SUImageGetPixelDimensions == null) return false;

        } catch { }


        // Length-formatter exports get a fallback instead. If resolving throws, as
        // Marshal.GetDelegateForFunctionPointer does for a zero function pointer, the field is set
        // to the matching _NULL method below, so GetModelUnits and SetModelUnits return
        // SU_ERROR_GENERIC instead of calling a null delegate.
        try { SUModelGetLengthFormatter = (SUModelGetLengthFormatter_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SUModelGetLengthFormatter"), typeof(SUModelGetLengthFormatter_delegate)); }
        catch { SUModelGetLengthFormatter = SUModelGetLengthFormatter_NULL; }
        if (SUModelGetLengthFormatter == null) return false;

        try { SULengthFormatterCreate = (SULengthFormatterCreate_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULengthFormatterCreate"), typeof(SULengthFormatterCreate_delegate)); }
        catch { SULengthFormatterCreate = SULengthFormatterCreate_NULL; }
        if (SULengthFormatterCreate == null) return false;

        try { SULengthFormatterRelease = (SULengthFormatterRelease_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULengthFormatterRelease"), typeof(SULengthFormatterRelease_delegate)); }
        catch { SULengthFormatterRelease = SULengthFormatterRelease_NULL; }
        if (SULengthFormatterRelease == null) return false;

        try { SULengthFormatterSetFormat = (SULengthFormatterSetFormat_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULengthFormatterSetFormat"), typeof(SULengthFormatterSetFormat_delegate)); }
        catch { SULengthFormatterSetFormat = SULengthFormatterSetFormat_NULL; }
        if (SULengthFormatterSetFormat == null) return false;

        try { SULengthFormatterGetFormat = (SULengthFormatterGetFormat_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULengthFormatterGetFormat"), typeof(SULengthFormatterGetFormat_delegate)); }
        catch { SULengthFormatterGetFormat = SULengthFormatterGetFormat_NULL; }
        if (SULengthFormatterGetFormat == null) return false;

        try { SULengthFormatterSetUnits = (SULengthFormatterSetUnits_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULengthFormatterSetUnits"), typeof(SULengthFormatterSetUnits_delegate)); }
        catch { SULengthFormatterSetUnits = SULengthFormatterSetUnits_NULL; }
        if (SULengthFormatterSetUnits == null) return false;

        try { SULengthFormatterGetUnits = (SULengthFormatterGetUnits_delegate)Marshal.GetDelegateForFunctionPointer(Kernel32.GetProcAddress(appmodule, "SULengthFormatterGetUnits"), typeof(SULengthFormatterGetUnits_delegate)); }
        catch { SULengthFormatterGetUnits = SULengthFormatterGetUnits_NULL; }
        if (SULengthFormatterGetUnits == null) return false;

        // Reached only when every required export resolved; a fallback assignment for a
        // length-formatter export does not count as a failure.
        return true;
      }

      /// <summary>
      /// Returns null rather than a zero vector when the native call fails, so callers must
      /// null-check. The normal is read through SUVector, so SUPoint3D.scale does not touch it.
      /// </summary>
      public Vector getFaceNormal(IntPtr face)
      {
        SUVector n = new SUVector();
        if (SUFaceGetNormal(face, ref n) != SUResult.SU_ERROR_NONE) return null;
        return new Vector(n.x, n.y, n.z);
      }

      /// <summary>
      /// BackFrontTest equal to 1 reads the front side; every other value, including 0 or 2, reads
      /// the back. The query point is passed unscaled through SUPointskp.
      /// </summary>
      public gPoint SUUVHelperGetFrontBackUV(int BackFrontTest, IntPtr uvhelper, gPoint orgn)
      {
        SUPointskp ptorgn = new SKUPAPI.SUPointskp(orgn.x, orgn.y, orgn.z);
        SUUVQ v = new SUUVQ();

        SUResult rslt = SUResult.SU_ERROR_NONE;
        if (BackFrontTest == 1)
          rslt = SUUVHelperGetFrontUVQ(uvhelper, ref ptorgn, ref v);
        else
          rslt = SUUVHelperGetBackUVQ(uvhelper, ref ptorgn, ref v);

        // Null on failure. On success Q is kept as the z coordinate and U, V are not divided by
        // it: UVQ (2, 4, 2) comes back as (2, 4, 2), not (1, 2, 1).
        if (rslt != SUResult.SU_ERROR_NONE) return null;

        return new gPoint(v.U,v.V,v.Q);
      }

      /// <summary>
      /// Adds one vertex to a geometry input from an unscaled gPoint. CreateMesh's index arithmetic
      /// assumes each call appends the next vertex index in the input.
      /// </summary>
      public SUResult SUGeometryInputAddVertexRef(IntPtr geom_input, gPoint pt)
      {
        SUPointskp v = new SUPointskp(pt);
        return SUGeometryInputAddVertex(geom_input, ref v);
      }

      /// <summary>
      /// Does nothing for a Zero handle, so it can be called on a handle whose creation failed. The
      /// handle is passed by ref so the native release can write it back.
      /// </summary>
      public void ReleaseGlobalGeometryFace(ref IntPtr geom_input)
      {
        if (geom_input != IntPtr.Zero)
          SUGeometryInputRelease(ref geom_input);
      }

      /// <summary>
      /// The native result is not checked. If creation fails, the returned handle is whatever the
      /// call left in a variable that started at Zero, so callers should test for Zero. Pair every
      /// handle with ReleaseGlobalGeometryFace.
      /// </summary>
      public IntPtr CreateGlobalGeometryFace()
      {
        IntPtr geom_input = IntPtr.Zero;
        SUGeometryInputCreate(ref geom_input); 
        return geom_input;
      }

      /// <summary>
      /// Adds one triangle to a shared geometry input. index1 to index3 are positions within the
      /// current mesh; adding global_vertex_count, the number of vertices earlier meshes put in the
      /// same input, turns them into input indices. With 8 earlier vertices, local 0, 2, 3 become
      /// 8, 10, 11. The count is only read here, never changed.
      /// </summary>
      public void CreateFace(RenderFormats.PrimitiveRender3d.TRIANGLE triangle, int index1, int index2, int index3, IntPtr entities, IntPtr material, IntPtr geom_input, ref int global_vertex_count)
      {
        // A triangle with two equal corner indices has no area, so it is skipped before any native
        // loop is created and no face index is consumed.
        if(index1 == index2 || index1 == index3 || index2 == index3) return;
        IntPtr loop_input = IntPtr.Zero;

        // The loop receives the three corners in the order given; that order fixes both the edge
        // numbering used by the hidden flags below and the side the front material lands on.
        SULoopInputCreate(ref loop_input);
        SULoopInputAddVertexIndex(loop_input, new IntPtr(global_vertex_count + index1));
        SULoopInputAddVertexIndex(loop_input, new IntPtr(global_vertex_count + index2));
        SULoopInputAddVertexIndex(loop_input, new IntPtr(global_vertex_count + index3));

        // Bits 0, 1 and 2 of visibility hide the loop's edges 0, 1 and 2, and a set bit means
        // hidden. Example: visibility 5 (binary 101) hides edges 0 and 2 and leaves edge 1 shown.
        SULoopInputEdgeSetHidden(loop_input, new IntPtr(0), (triangle.visibility & 1) != 0);
        SULoopInputEdgeSetHidden(loop_input, new IntPtr(1), (triangle.visibility & 2) != 0);
        SULoopInputEdgeSetHidden(loop_input, new IntPtr(2), (triangle.visibility & 4) != 0);

        // Receives the index of the new face inside the geometry input; the two material calls
        // below address the face by that index.
        IntPtr face_index = new IntPtr(0);
        SUGeometryInputAddFace(geom_input, ref loop_input, ref face_index);

        SUMaterialInput material_input = new SUMaterialInput();
        material_input.material = material;

        // Texture coordinates are sent only when the triangle has a first texture point, and tp2
        // and tp3 are then expected to be set too. Without tp1, num_uv_coords stays 0 and the face
        // receives just the material.
        if (triangle.tp1 != null)
        {
          material_input.num_uv_coords = new IntPtr(3);
          // Uses the same global offset as the loop, so each UV pair lines up with the corner it
          // belongs to.
          material_input.vertex_indice_1 = new IntPtr(global_vertex_count + index1);
          material_input.vertex_indice_2 = new IntPtr(global_vertex_count + index2);
          material_input.vertex_indice_3 = new IntPtr(global_vertex_count + index3);
          material_input.uv_coords_1_x = triangle.tp1.x;
          material_input.uv_coords_1_y = triangle.tp1.y;
          material_input.uv_coords_2_x = triangle.tp2.x;
          material_input.uv_coords_2_y = triangle.tp2.y;
          material_input.uv_coords_3_x = triangle.tp3.x;
          material_input.uv_coords_3_y = triangle.tp3.y;
        }

        // The same material and UV data go to both sides, so front and back of the face render
        // alike.
        SUGeometryInputFaceSetFrontMaterial(geom_input, face_index, ref material_input);
        SUGeometryInputFaceSetBackMaterial(geom_input, face_index, ref material_input);
      }

      /// <summary>
      /// Adds one mesh to a shared geometry input in two passes: all vertices first, so every index
      /// the faces use already exists, then one or two triangles per face record. On return
      /// global_vertex_count has grown by this mesh's vertex count, ready for the next mesh added
      /// to the same input.
      /// </summary>
      public void CreateMesh(PrimitiveRender3d.MESH mesh, IntPtr entities, IntPtr material, IntPtr geom_input, ref int global_vertex_count)
      {
        gPoint pt;
        for (int i = 0; i < mesh.VertexList.Count; i++)
        {
          pt = mesh.VertexList[i];
          // Vertices go in transformed by object2view when the mesh has one, and as stored
          // otherwise. The p1 to p4 points built later come from the untransformed list and only
          // feed the TRIANGLE objects.
          gPoint p = mesh.object2view != null ? mesh.object2view.Transform(pt) : pt;
          SUGeometryInputAddVertexRef(geom_input, p);
        }

        // FaceList holds five ints per face. The first four are 1-based vertex numbers whose sign
        // carries an edge flag; the fifth is not read by this method.
        for (int i = 0; i < mesh.FaceList.Count; i += 5)
        {
          // A negative entry sets the matching bit: entry 0 sets 1, entry 1 sets 2, entry 2 sets
          // 4, entry 3 sets 8. Example: the record -1, 2, -3, 4 gives vis = 1 + 4 = 5.
          int vis = 0;
          if (mesh.FaceList[i + 0] < 0) ++vis;
          if (mesh.FaceList[i + 1] < 0) vis += 2;
          if (mesh.FaceList[i + 2] < 0) vis += 4;
          if (mesh.FaceList[i + 3] < 0) vis += 8;

          int faceid = i / 5;
          // Math.Abs strips the flag sign and the -1 converts to a 0-based index, so -3 and 3 both
          // become 2.
          int i1 = Math.Abs(mesh.FaceList[i + 0]) - 1;
          int i2 = Math.Abs(mesh.FaceList[i + 1]) - 1;
          int i3 = Math.Abs(mesh.FaceList[i + 2]) - 1;
          int i4 = Math.Abs(mesh.FaceList[i + 3]) - 1;

          gPoint p1 = mesh.VertexList[i1];
          gPoint p2 = mesh.VertexList[i2];
          gPoint p3 = mesh.VertexList[i3];
          gPoint p4 = mesh.VertexList[i4];
          // faceid counts records, so the record starting at i = 10 reads FaceNormals[2].
          Vector normal = new Vector(mesh.FaceNormals[faceid]);

          // First triangle covers corners 1, 2, 3. Its first two edge bits copy vis bits 1 and 2,
          // and bit 4 is always set, so that edge is always hidden. With vis = 5 this gives 1 | 0
          // | 4 = 5.
          if (i1 != i2 && i1 != i3 && i2 != i3)
          {
            PrimitiveRender3d.TRIANGLE t1 = new PrimitiveRender3d.TRIANGLE(p1, p2, p3, normal, mesh.object2view, mesh.materialMatrix, null, null, null, null, 0, !(mesh.penstyle.IsImageRepeated), ((vis & 1) | (vis & 2) | 4));
            CreateFace(t1, i1, i2, i3, entities, material, geom_input, ref global_vertex_count);
          }

          // Second triangle covers corners 1, 3, 4 and is skipped when two of them coincide; a
          // record 1, 2, 3, 3 describes a single triangle, so only the first is added. Bit 1 is
          // always set, and bits 2 and 4 come from entries 2 and 3. With vis = 5 this gives 1 + 2
          // + 0 = 3.
          if (i1 != i3 && i1 != i4 && i3 != i4)
          {
            PrimitiveRender3d.TRIANGLE t2 = new PrimitiveRender3d.TRIANGLE(p1, p3, p4, normal, mesh.object2view, mesh.materialMatrix, null, null, null, null, 0, !(mesh.penstyle.IsImageRepeated), 1 + ((vis & 4) == 4 ? 2 : 0) + ((vis & 8) == 8 ? 4 : 0));
            CreateFace(t2, i1, i3, i4, entities, material, geom_input, ref global_vertex_count);
          }
        }
        // Advances by the full vertex count even when every face was skipped, because all vertices
        // were added in the first pass regardless.
        global_vertex_count = global_vertex_count + mesh.VertexList.Count;
      }

      /// <summary>
      /// Forwards unchanged to CreateMesh, so both names add the same vertices and faces and
      /// advance the same counter.
      /// </summary>
      public void CreateFaces(PrimitiveRender3d.MESH mesh, IntPtr entities, IntPtr material, IntPtr geom_input, ref int global_vertex_count)
      {
        CreateMesh(mesh, entities, material, geom_input, ref global_vertex_count);
      }

      /// <summary>
      /// Returns Zero for a missing, invalid or non-Bitmap image, and when the native call fails,
      /// so callers can treat Zero as no texture.
      /// </summary>
      public IntPtr CreateTexture(ImageBind image)
      {
        if (image == null) return IntPtr.Zero;
        if (image.Image == null || !image.IsValid()) return IntPtr.Zero;
        var img = image.Image as System.Drawing.Bitmap;
        if (img == null) return IntPtr.Zero;

        IntPtr texture = IntPtr.Zero;
        // Locks the bitmap as 32-bit ARGB whatever its stored format is, so the native side always
        // receives 4 bytes per pixel.
        System.Drawing.Imaging.BitmapData bitmapDat = img.LockBits(new Rectangle(0, 0, img.Width, img.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
        // Width is Stride / 4, bytes per row divided by 4 bytes per pixel. For a 100 × 50 image
        // the stride is 400, giving width 100, height 50 and 32 bits per pixel. Scan0 is valid
        // only while the bits are locked, so the native call must finish with the data before
        // UnlockBits.
        SUResult result = SUTextureCreateFromImageData(ref texture, new IntPtr(bitmapDat.Stride / 4), new IntPtr(bitmapDat.Height), new IntPtr(32), bitmapDat.Scan0);
        img.UnlockBits(bitmapDat);
        if (result != SUResult.SU_ERROR_NONE) return IntPtr.Zero;

        return texture;
        
      }

      /// <summary>
      /// Creates a material named from the pen style's Id, colored from it and optionally textured.
      /// A failed creation returns Zero. Any later failing step releases the material first and
      /// returns the handle as the release left it.
      /// </summary>
      public IntPtr CreateMaterial(RenderFormats.PrimitiveRender3d.PENSTYLE penstyle, IntPtr texture)
      {
        IntPtr material = IntPtr.Zero;
        if (SUMaterialCreate(ref material) != SUResult.SU_ERROR_NONE) return IntPtr.Zero;
        
        // Id 7 gives "Material_7". The name depends on Id alone, so styles with equal Ids get
        // equal names.
        string sname = string.Format("Material_{0}", penstyle.Id.ToString());
        // The name goes to the native side as the zero-terminated UTF-8 bytes of the .NET string.
        if (SUMaterialSetName(material, System.Text.Encoding.UTF8.GetBytes(sname + "\0")) != SUResult.SU_ERROR_NONE)
        {
          SUMaterialRelease(ref material);
          return material;
        }

        // Red, green and blue come from penstyle.color, but alpha comes from penstyle.alpha, so
        // the color's own alpha channel is not used.
        SUColor color = new SUColor();
        color.red = penstyle.color.R;
        color.green = penstyle.color.G;
        color.blue = penstyle.color.B;
        color.alpha = penstyle.alpha;
        if (SUMaterialSetColor(material, ref color) != SUResult.SU_ERROR_NONE)
        {
          SUMaterialRelease(ref material);
          return material;
        }

        // A Zero texture means untextured; a texture is attached only when one was passed in, and
        // a failed attach releases the material.
        if (texture != IntPtr.Zero)
        {
          if (SUMaterialSetTexture(material, texture) != SUResult.SU_ERROR_NONE)
          {
            SUMaterialRelease(ref material);
            return material;
          }
        }

        return material;
      }

      /// <summary>
      /// Two-step read: ask for the UTF-8 length, allocate a byte array of that size, let the
      /// native call fill it, then decode it as UTF-8. Either native call failing returns an empty
      /// string.
      /// </summary>
      public string GetSUString(IntPtr SUstring)
      {
        IntPtr length = IntPtr.Zero;
        if (SUStringGetUTF8Length(SUstring, ref length) != SUResult.SU_ERROR_NONE) return "";
        // The array is filled in place. Byte arrays are blittable, so the marshaler pins them and
        // native writes are visible even though the delegate marks the parameter [In].
        byte[] utfString = new byte[length.ToInt32()];
        if(SUStringGetUTF8(SUstring, length, utfString, ref length) != SUResult.SU_ERROR_NONE) return "";
        return System.Text.Encoding.UTF8.GetString(utfString);
      }

      /// <summary>
      /// Walks an entity's attribute dictionaries. It gets the count and fetches the handles, then
      /// for each non-zero handle reads its name through a temporary string and queries its key
      /// count.
      /// </summary>
      public void EnumEntityDictionaries(IntPtr entity)
      {
        IntPtr numdicts = IntPtr.Zero;
        SUEntityGetNumAttributeDictionaries(entity, ref numdicts);
        // No dictionaries means no array is allocated and no further native calls are made.
        if (numdicts.ToInt32() == 0) return;
        IntPtr[] dictarray = new IntPtr[numdicts.ToInt32()];
        // After this call numdicts holds the number of handles actually written, which bounds the
        // loop below.
        SUEntityGetAttributeDictionaries(entity, numdicts, dictarray, ref numdicts);
        for (int i = 0; i < numdicts.ToInt32(); i++)
        {
          if (dictarray[i] == IntPtr.Zero) continue;

          IntPtr dictname = IntPtr.Zero;
          // The string object must exist before the name call fills it, and it is released in the
          // same iteration, once per dictionary.
          SUStringCreate(ref dictname);
          SUAttributeDictionaryGetName(dictarray[i], ref dictname);
          GetSUString(dictname);
          SUStringRelease(ref dictname);

          IntPtr numkeys = IntPtr.Zero;
          SUAttributeDictionaryGetNumKeys(dictarray[i], ref numkeys);
        }
      }

      /// <summary>
      /// Length-formatter entry points are declared here but resolved in the last section of
      /// load_delegates, where a failed resolution falls back to the _NULL methods below.
      /// </summary>
      public SUModelGetLengthFormatter_delegate SUModelGetLengthFormatter;
      public SULengthFormatterCreate_delegate SULengthFormatterCreate;
      public SULengthFormatterRelease_delegate SULengthFormatterRelease;
      public SULengthFormatterSetFormat_delegate SULengthFormatterSetFormat;
      public SULengthFormatterGetFormat_delegate SULengthFormatterGetFormat;
      public SULengthFormatterSetUnits_delegate SULengthFormatterSetUnits;
      public SULengthFormatterGetUnits_delegate SULengthFormatterGetUnits;

      /// <summary>
      /// Fallbacks for exports that could not be resolved; each returns SU_ERROR_GENERIC. The
      /// getters also write a fixed default (Zero formatter, architectural format, inch units), so
      /// their out values are defined.
      /// </summary>
      SUResult SUModelGetLengthFormatter_NULL(IntPtr model, ref IntPtr formatter)
      {
        formatter = IntPtr.Zero;
        return SUResult.SU_ERROR_GENERIC;
      }
      SUResult SULengthFormatterCreate_NULL(ref IntPtr formatter)
      {
        return SUResult.SU_ERROR_GENERIC;
      }
      SUResult SULengthFormatterRelease_NULL(ref IntPtr formatter)
      {
        return SUResult.SU_ERROR_GENERIC;
      }
      SUResult SULengthFormatterSetFormat_NULL(IntPtr formatter, SULengthFormatType format)
      {
        return SUResult.SU_ERROR_GENERIC;
      }
      SUResult SULengthFormatterGetFormat_NULL(IntPtr formatter, ref SULengthFormatType format)
      {
        format = SULengthFormatType.SU_LFORMAT_ARCHITECTURAL;
        return SUResult.SU_ERROR_GENERIC;
      }
      SUResult SULengthFormatterSetUnits_NULL(IntPtr formatter, SULengthUnitType units)
      {
        return SUResult.SU_ERROR_GENERIC;
      }
      SUResult SULengthFormatterGetUnits_NULL(IntPtr formatter, ref SULengthUnitType units)
      {
        units = SULengthUnitType.SU_LUNIT_INCHES;
        return SUResult.SU_ERROR_GENERIC;
      }
      /// <summary>
      /// Reads the model's length units through its formatter. units is set to inches up front, so
      /// with every fallback in place the result is SU_ERROR_GENERIC and units stays
      /// SU_LUNIT_INCHES. The returned code is that of the last call made.
      /// </summary>
      public SUResult GetModelUnits(IntPtr model, ref SULengthUnitType units)
      {
        units = SULengthUnitType.SU_LUNIT_INCHES;

        SUResult rslt = SUResult.SU_ERROR_NONE;
        IntPtr formatter = IntPtr.Zero;
        // A failure here returns at once, with units still at the inches default.
        rslt = SULengthFormatterCreate(ref formatter);
        if (rslt != SUResult.SU_ERROR_NONE) return rslt;

        // The same variable receives the model's formatter, replacing the handle created just
        // above.
        rslt = SUModelGetLengthFormatter(model, ref formatter);
        // The formatter is queried and released only when the model's formatter was obtained; on
        // failure nothing is released and that failure code is returned.
        if (rslt == SUResult.SU_ERROR_NONE)
        {
          rslt = SULengthFormatterGetUnits(formatter, ref units);
          SULengthFormatterRelease(ref formatter);
        }

        return rslt;
      }

      /// <summary>
      /// Write counterpart of GetModelUnits, with the same create, fetch and release order and
      /// SetUnits in place of GetUnits. With the fallbacks it returns SU_ERROR_GENERIC and changes
      /// nothing.
      /// </summary>
      public SUResult SetModelUnits(IntPtr model, SULengthUnitType units)
      {
        SUResult rslt = SUResult.SU_ERROR_NONE;
        IntPtr formatter = IntPtr.Zero;
        rslt = SULengthFormatterCreate(ref formatter);
        if (rslt != SUResult.SU_ERROR_NONE) return rslt;

        rslt = SUModelGetLengthFormatter(model, ref formatter);
        if (rslt == SUResult.SU_ERROR_NONE)
        {
          rslt = SULengthFormatterSetUnits(formatter, units);
          SULengthFormatterRelease(ref formatter);
        }

        return rslt;
      }
    }
      
      
    /// <summary>
    /// Every native entry point uses the Cdecl convention, and each signature must match the native
    /// one exactly because the marshaler trusts these declarations. Handles are IntPtr, sizes and
    /// counts are pointer-sized IntPtr, and ref IntPtr marks a handle or count the native side
    /// writes back.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate void SUInitialize_delegate();
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate void SUTerminate_delegate();

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetUnits_delegate(IntPtr model, ref SUModelUnits units);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetVersion_delegate(IntPtr model, ref int major, ref int minor, ref int build);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelRelease_delegate(ref IntPtr model);
    /// <summary>
    /// A byte[] path is passed as a pointer to its first byte, so the bytes must end with a zero,
    /// as CreateMaterial does for names.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelCreateFromFile_delegate(ref IntPtr model, byte[] file_path);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetEntities_delegate(IntPtr model, ref IntPtr entities);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetNumComponentDefinitions_delegate(IntPtr model, ref IntPtr count);
    /// <summary>
    /// Array-getter pattern shared by the Get...s delegates: len is the capacity of the caller's
    /// array and count receives how many entries were written. EnumEntityDictionaries relies on
    /// that to bound its loop.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetComponentDefinitions_delegate(IntPtr model, IntPtr len, IntPtr[] components, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetNumLayers_delegate(IntPtr model, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetLayers_delegate(IntPtr model, IntPtr len, IntPtr[] layers, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetCamera_delegate(IntPtr model, ref IntPtr camera);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetNumMaterials_delegate(IntPtr model, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetMaterials_delegate(IntPtr model, IntPtr len, IntPtr[] materials, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelCreate_delegate(ref IntPtr model);
    /// <summary>
    /// version crosses as its integer code from SUModelVersion; file_path follows the same
    /// zero-terminated byte rule as SUModelCreateFromFile.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelSaveToFileWithVersion_delegate(IntPtr model, byte[] file_path, SUModelVersion version);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelAddMaterials_delegate(IntPtr model, IntPtr len, IntPtr[] materials);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelAddLayers_delegate(IntPtr model, IntPtr len, IntPtr[] layers);

    /// <summary>
    /// Position and target come back as SUPoint3D and are scaled when read, while the up vector is
    /// an unscaled SUVector.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraGetOrientation_delegate(IntPtr camera, ref SUPoint3D position, ref SUPoint3D target, ref SUVector up_vector);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraGetPerspective_delegate(IntPtr camera, ref bool perspective);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraGetOrthographicFrustumHeight_delegate(IntPtr camera, ref double height);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraGetPerspectiveFrustumFOV_delegate(IntPtr camera, ref double LensAngle);

    /// <summary>
    /// The setter takes unscaled SUPointskp values. Coordinates read through the getter and written
    /// back unchanged therefore differ from the raw ones whenever SUPoint3D.scale is not 1.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraSetOrientation_delegate(IntPtr camera, ref SUPointskp position, ref SUPointskp target, ref SUVector up_vector);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraSetOrthographicFrustumHeight_delegate(IntPtr camera, double height);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraSetPerspective_delegate(IntPtr camera, bool perspective);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCameraSetPerspectiveFrustumFOV_delegate(IntPtr camera, double fov);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetNumScenes_delegate(IntPtr model, ref IntPtr num_scenes);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetScenes_delegate(IntPtr model, IntPtr len, IntPtr[] scenes, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUSceneGetCamera_delegate(IntPtr scene, ref IntPtr camera);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUSceneGetName_delegate(IntPtr scene, ref IntPtr name);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialGetName_delegate(IntPtr material, ref IntPtr name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialGetTexture_delegate(IntPtr material, ref IntPtr texture);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialGetColor_delegate(IntPtr material, ref SUColor color);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialGetType_delegate(IntPtr material, ref SUMaterialType type);
    
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialCreate_delegate(ref IntPtr material);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialRelease_delegate(ref IntPtr material);
    /// <summary>
    /// Name as zero-terminated UTF-8 bytes, built that way in CreateMaterial.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialSetName_delegate(IntPtr material, byte[] name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialSetColor_delegate(IntPtr material, ref SUColor color);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialSetTexture_delegate(IntPtr material, IntPtr texture);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMaterialGetOpacity_delegate(IntPtr material, ref double alpha);
    
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUTextureGetImageDataSize_delegate(IntPtr texture, ref IntPtr data_size, ref IntPtr bits_per_pixel);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUTextureGetImageData_delegate(IntPtr texture, IntPtr data_size, IntPtr pixel_data);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUTextureGetDimensions_delegate(IntPtr texture, ref IntPtr width, ref IntPtr height, ref double s_scale, ref double t_scale);
    /// <summary>
    /// width, height and bits_per_pixel are pointer-sized. pixel_data is a raw pointer that has to
    /// stay valid for the whole call, which CreateTexture ensures by unlocking only afterwards.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUTextureCreateFromImageData_delegate(ref IntPtr texture, IntPtr width, IntPtr height, IntPtr bits_per_pixel, IntPtr pixel_data);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULayerCreate_delegate(ref IntPtr layer);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULayerGetName_delegate(IntPtr layer, ref IntPtr name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULayerGetMaterial_delegate(IntPtr layer, ref IntPtr material);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULayerGetVisibility_delegate(IntPtr layer, ref bool visible);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULayerSetName_delegate(IntPtr layer, byte[] name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULayerSetVisibility_delegate(IntPtr layer, bool visible);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetNumInstances_delegate(IntPtr entities, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetNumFaces_delegate(IntPtr entities, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetFaces_delegate(IntPtr entities, IntPtr len, IntPtr[] faces, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetInstances_delegate(IntPtr entities, IntPtr len, IntPtr[] instances, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetCurves_delegate(IntPtr entities, IntPtr len, IntPtr[] curves, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetNumCurves_delegate(IntPtr entities, ref IntPtr count);
    /// <summary>
    /// Pass the same standalone_only flag to SUEntitiesGetEdges, so the count sizes the array that
    /// call fills.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetNumEdges_delegate(IntPtr entities, bool standalone_only, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetEdges_delegate(IntPtr entities, bool standalone_only, IntPtr len, IntPtr[] edges, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetNumGroups_delegate(IntPtr entities, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetGroups_delegate(IntPtr entities, IntPtr len, IntPtr[] groups, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesAddCurves_delegate(IntPtr entities, IntPtr len, IntPtr[] curves);
    /// <summary>
    /// Fills an entities collection from a geometry-input handle such as the one
    /// CreateGlobalGeometryFace returns after CreateMesh has added vertices and faces.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesFill_delegate(IntPtr entities, IntPtr geom_input, bool weld_vertices);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetNumImages_delegate(IntPtr entities, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesGetImages_delegate(IntPtr entities, IntPtr len, IntPtr[] images, ref IntPtr count);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentInstanceGetDefinition_delegate(IntPtr instance, ref IntPtr component);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentDefinitionGetEntities_delegate(IntPtr comp_def, ref IntPtr entities);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentDefinitionGetName_delegate(IntPtr comp_def, ref IntPtr name);
    /// <summary>
    /// transform is a caller-allocated double array the native side writes into, so it must be long
    /// enough for the native transform; the same holds for the group, image and set-transform
    /// variants.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentInstanceGetTransform_delegate(IntPtr instance, double[] transform);
    /// <summary>
    /// Conversions to a drawing element return the handle directly instead of an SUResult, so there
    /// is no status to check.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate IntPtr SUComponentInstanceToDrawingElement_delegate(IntPtr instance);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentDefinitionCreate_delegate(ref IntPtr comp_def);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentDefinitionSetName_delegate(IntPtr comp_def, byte[] name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentDefinitionCreateInstance_delegate(IntPtr comp_def, ref IntPtr instance);
    /// <summary>
    /// components is a ref to a single IntPtr, which the native side sees as a pointer to one
    /// handle, so len should be 1 with this declaration.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelAddComponentDefinitions_delegate(IntPtr model, IntPtr len, ref IntPtr components);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUComponentInstanceSetTransform_delegate(IntPtr instance, double[] transform);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntitiesAddInstance_delegate(IntPtr entities, IntPtr instance, IntPtr name);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGroupGetEntities_delegate(IntPtr group, ref IntPtr entities);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGroupGetTransform_delegate(IntPtr group, double[] transform);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate IntPtr SUGroupToDrawingElement_delegate(IntPtr group);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUStringGetUTF16Length_delegate(IntPtr string_ref, ref IntPtr out_length);
    /// <summary>
    /// CharSet.Unicode marshals each char as two bytes, matching UTF-16, and [Out] copies the
    /// filled array back to the caller.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl, CharSet = CharSet.Unicode)] public delegate SUResult SUStringGetUTF16_delegate(IntPtr string_ref, IntPtr char_array_length, [Out] char[] out_char_array, ref IntPtr out_number_of_chars_copied);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUStringGetUTF8Length_delegate(IntPtr string_ref, ref IntPtr out_length);
    /// <summary>
    /// Filled in place despite [In], because byte arrays are pinned; GetSUString depends on this.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUStringGetUTF8_delegate(IntPtr string_ref, IntPtr char_array_length, [In] byte[] out_char_array, ref IntPtr out_number_of_chars_copied);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUStringCreate_delegate(ref IntPtr out_string_ref);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUStringRelease_delegate(ref IntPtr string_ref);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULoopInputCreate_delegate(ref IntPtr loop_input);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULoopInputAddVertexIndex_delegate(IntPtr loop_input, IntPtr vertex_index);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULoopInputEdgeSetHidden_delegate(IntPtr loop_input, IntPtr edge_index, bool hidden);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULoopGetEdges_delegate(IntPtr loop, IntPtr len, IntPtr[] edges, ref IntPtr count);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetOuterLoop_delegate(IntPtr face, ref IntPtr loop);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetNumInnerLoops_delegate(IntPtr face, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetInnerLoops_delegate(IntPtr face, IntPtr len, IntPtr[] loops, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetFrontMaterial_delegate(IntPtr face, ref IntPtr material);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetBackMaterial_delegate(IntPtr face, ref IntPtr material);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate IntPtr SUFaceToDrawingElement_delegate(IntPtr face);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetNormal_delegate(IntPtr face, ref SUVector normal);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUFaceGetUVHelper_delegate(IntPtr face, bool front, bool back, IntPtr texture_writer, ref IntPtr uv_helper);
    /// <summary>
    /// The point goes in unscaled and uvq is written back; SUUVHelperGetFrontBackUV wraps this pair
    /// of calls.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUUVHelperGetFrontUVQ_delegate(IntPtr uvhelper, ref SUPointskp point, ref SUUVQ uvq);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUUVHelperGetBackUVQ_delegate(IntPtr uvhelper, ref SUPointskp point, ref SUUVQ uvq);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageGetFileName_delegate(IntPtr image, ref IntPtr file_name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageGetDimensions_delegate(IntPtr image, ref double width, ref double height);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageGetTransform_delegate(IntPtr image, double[] transform);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate IntPtr SUImageToDrawingElement_delegate(IntPtr image);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageGetName_delegate(IntPtr image, ref IntPtr name);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCurveGetEdges_delegate(IntPtr curve, IntPtr len, IntPtr[] edges, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCurveCreateWithEdges_delegate(ref IntPtr curve, IntPtr[] edges, IntPtr len);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUCurveGetNumEdges_delegate(IntPtr curve, ref IntPtr count);

    /// <summary>
    /// The helper handle created here is freed through SUMeshHelperRelease, which takes it by ref.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMeshHelperCreate_delegate(ref IntPtr mesh_ref, IntPtr face_ref);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMeshHelperGetNumVertices_delegate(IntPtr mesh_ref, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMeshHelperGetVertices_delegate(IntPtr mesh_ref, IntPtr len, double[] vertices, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMeshHelperGetNumTriangles_delegate(IntPtr mesh_ref, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMeshHelperGetVertexIndices_delegate(IntPtr mesh_ref, IntPtr len, IntPtr[] indices, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUMeshHelperRelease_delegate(ref IntPtr mesh_ref);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEdgeGetStartVertex_delegate(IntPtr edge, ref IntPtr vertex);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEdgeGetEndVertex_delegate(IntPtr edge, ref IntPtr vertex);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate IntPtr SUEdgeToDrawingElement_delegate(IntPtr edge);
    /// <summary>
    /// Endpoints go in as unscaled SUPointskp, whereas SUVertexGetPosition below returns SUPoint3D
    /// values that are scaled when read.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEdgeCreate_delegate(ref IntPtr edge, ref SUPointskp start, ref SUPointskp end);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUVertexGetPosition_delegate(IntPtr vertex, ref SUPoint3D position);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUDrawingElementGetHidden_delegate(IntPtr elem, ref bool hide_flag);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUDrawingElementSetHidden_delegate(IntPtr elem, bool hide_flag);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUDrawingElementGetLayer_delegate(IntPtr elem, ref IntPtr layer);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUDrawingElementSetLayer_delegate(IntPtr elem, IntPtr layer);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUDrawingElementGetMaterial_delegate(IntPtr elem, ref IntPtr material);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUDrawingElementSetMaterial_delegate(IntPtr elem, IntPtr material);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputCreate_delegate(ref IntPtr geom_input);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputAddVertex_delegate(IntPtr geom_input, ref SUPointskp point);
    /// <summary>
    /// added_face_index receives the index that CreateFace then hands to both material setters.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputAddFace_delegate(IntPtr geom_input, ref IntPtr outer_loop, ref IntPtr added_face_index);
    /// <summary>
    /// material_input by ref passes a pointer to the SUMaterialInput layout, so its field order
    /// must match the native record.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputFaceSetFrontMaterial_delegate(IntPtr geom_input, IntPtr face_index, ref SUMaterialInput material_input);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputFaceSetBackMaterial_delegate(IntPtr geom_input, IntPtr face_index, ref SUMaterialInput material_input);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputFaceSetLayer_delegate(IntPtr geom_input, IntPtr face_index, IntPtr layer);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUUVHelperRelease_delegate(ref IntPtr uvhelper);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntityGetNumAttributeDictionaries_delegate(IntPtr entity, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUEntityGetAttributeDictionaries_delegate(IntPtr entity, IntPtr len, IntPtr[] dictionaries, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUAttributeDictionaryGetName_delegate(IntPtr dictionary, ref IntPtr name);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUAttributeDictionaryGetNumKeys_delegate(IntPtr dictionary, ref IntPtr count);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUGeometryInputRelease_delegate(ref IntPtr geom_input);

    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULoopGetNumVertices_delegate(IntPtr loop, ref IntPtr count);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULoopGetVertices_delegate(IntPtr loop, IntPtr len, IntPtr[] vertices, ref IntPtr count);

    /// <summary>
    /// out rather than ref: nothing is sent in and the native side only writes. These three are
    /// resolved inside a try in load_delegates, so their fields may stay null.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageRepGetDataSize_delegate(IntPtr image, out IntPtr data_size, out IntPtr bits_per_pixel);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageRepGetData_delegate(IntPtr image, IntPtr data_size, byte[] pixel_data);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUImageRepGetPixelDimensions_delegate(IntPtr image, out IntPtr width, out IntPtr height);

    /// <summary>
    /// Length-formatter signatures match the _NULL fallback methods in DllLoad exactly, so either a
    /// resolved export or a fallback can be assigned to the same field.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SUModelGetLengthFormatter_delegate(IntPtr model, ref IntPtr formatter);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULengthFormatterCreate_delegate(ref IntPtr formatter);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULengthFormatterRelease_delegate(ref IntPtr formatter);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULengthFormatterSetFormat_delegate(IntPtr formatter, SULengthFormatType format);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULengthFormatterGetFormat_delegate(IntPtr formatter, ref SULengthFormatType format);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULengthFormatterSetUnits_delegate(IntPtr formatter, SULengthUnitType units);
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)] public delegate SUResult SULengthFormatterGetUnits_delegate(IntPtr formatter, ref SULengthUnitType units);
  }
}
