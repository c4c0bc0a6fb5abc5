/*
 * Wraps the native slapi library for reading and writing 3D models. DllLoad finds and loads the
 * 32- or 64-bit library file once. Sequential structs mirror the native points, vectors, colors,
 * UV values and face material inputs, and the extern declarations expose the native functions,
 * with IntPtr for handles and sizes. Helper methods on top turn native strings and normals into
 * managed values, build textures and materials from images and pen styles, and feed mesh quads as
 * triangles into one geometry input. That input comes from CreateGlobalGeometryFace, gathers
 * vertices and faces across CreateFaces calls under a caller-held running vertex count, and is
 * freed by ReleaseGlobalGeometryFace.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Runtime.InteropServices;
using MiviTro.Serialize;
using MiviTro.WinMessages;
using System.IO;
using RenderFormats;
namespace vdxFcnv
{
    /// <summary>
    /// With this attribute, .NET Framework skips the full code-access security stack walk on each
    /// native call from this class. That matters because helpers such as CreateMesh make several
    /// native calls for every triangle they add.
    /// </summary>
    [System.Security.SuppressUnmanagedCodeSecurity]
    internal static class SKUPAPI
    {
        /// <summary>
        /// Every DllImport below names the library only by this bare name. On Windows, a module
        /// with the same base name that is already loaded in the process is reused, so the file
        /// DllLoad loads by full path is the one these bindings run against.
        /// </summary>
        public const string DLLNAME = "slapi";

        /// <summary>
        /// Running this initializer constructs DllLoad, whose constructor performs the load. The
        /// instance holds no state of its own; the module handle lives in DllLoad's static field,
        /// so the load happens as part of SKUPAPI's type initialization.
        /// </summary>
        internal static DllLoad DynamicLoad = new DllLoad();

        /// <summary>
        /// Locates and loads the native library file by path before the bare-name imports are
        /// resolved. It keeps the resulting module handle in one static field shared by the whole
        /// process.
        /// </summary>
        internal class DllLoad
        {
            //This method exist only because the slapi does not release the module.
            //if release the model we release also the slapi.
            private static IntPtr SkpModule = IntPtr.Zero;

            /// <summary>
            /// The constructor only triggers the load. Constructing more instances is harmless,
            /// because GetSkpModule returns the cached handle once it is nonzero.
            /// </summary>
            public DllLoad()
            {
                GetSkpModule();
            }

            /// <summary>
            /// Returns the cached handle when it is already set. Otherwise it builds a relative
            /// file name, prefixed with the x64 folder in a 64-bit process, and resolves it through
            /// Activator.FindFile. Only a nonzero handle is kept, so a load that returns
            /// IntPtr.Zero is retried on the next call.
            /// </summary>
            public static IntPtr GetSkpModule()
            {
                if (SkpModule != IntPtr.Zero) return SkpModule;
                string skpfile = "slapi.dll";
                // IntPtr.Size is 8 in a 64-bit process and 4 in a 32-bit one, so the folder choice
                // follows the process bitness, not the operating system. A 64-bit process can only
                // load a 64-bit DLL.
                if (IntPtr.Size == 8)
                {//x64
                    skpfile = "\\x64\\" + skpfile;
                }
                string skpfile_path = Activator.FindFile(skpfile);

                // Only a 32-bit process gets a second try. It first looks for the plain file name
                // and falls back to the x86 folder if no file exists there. A 64-bit process has
                // no fallback, and its x64 path is passed to the loader whether or not the file
                // exists.
                if (!File.Exists(skpfile_path) && IntPtr.Size == 4)
                {//x86
                    skpfile_path = Activator.FindFile("\\x86\\" + skpfile);
                }

                // Whatever handle the load returns is stored. A zero value leaves the cache empty,
                // so the check at the top of the method does not short-circuit on the next call.
                SkpModule = Kernel32.LoadLibrary(skpfile_path,"Microsoft.VC100.CRT");
                return SkpModule;
            }
        }
        /// <summary>
        /// Outbound point type: three public doubles in declaration order, matching the native
        /// point layout. It is passed by ref or in arrays to the edge, face, camera, UV helper and
        /// geometry-input calls. Unlike SUPoint3D, it applies no scale, so values reach the library
        /// exactly as set.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct SUPointskp
        {
            public double x; //!< The x value of the 3D point in inches.
            public double y; //!< The y value of the 3D point in inches.
            public double z; //!< The z value of the 3D point in inches.

            /// <summary>
            /// Copies the gPoint coordinates unchanged, with no unit conversion. For example,
            /// gPoint(1, 2, 3) becomes x=1, y=2, z=3.
            /// </summary>
            public SUPointskp(gPoint pt)
                : this(pt.x, pt.y, pt.z)
            {
            }

            public SUPointskp(double px, double py, double pz)
            {
                x = px;
                y = py;
                z = pz;
            }

            /// <summary>
            /// Each coordinate is formatted through Serializer.DoubleToString with the "0.0000"
            /// pattern, giving four decimals. For example, (1, 2.5, 0) prints as "1.0000, 2.5000,
            /// 0.0000".
            /// </summary>
            public override string ToString()
            {
                return Serializer.DoubleToString(x, "0.0000") + ", " + Serializer.DoubleToString(y, "0.0000") + ", " + Serializer.DoubleToString(z, "0.0000");
            }
        }
        /// <summary>
        /// Inbound point type: the native side writes the three private doubles through ref
        /// parameters, as in SUVertexGetPosition, SUCameraGetOrientation and the bounding-box call.
        /// The public properties return each value times the shared scale. The static and const
        /// members are not instance fields, so the marshaled layout stays three doubles.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct SUPoint3D
        {
            private double _x; //!< The x value of the 3D point in inches.
            private double _y; //!< The y value of the 3D point in inches.
            private double _z; //!< The z value of the 3D point in inches.

            /// <summary>
            /// The values are stored raw; the scale is applied only when the properties are read.
            /// </summary>
            public SUPoint3D(double px, double py, double pz)
            {
                _x = px;
                _y = py;
                _z = pz;
            }

            /// <summary>
            /// This field is static, so one value is shared by every SUPoint3D. Changing it changes
            /// what every later property read returns, including points that were read and stored
            /// earlier; nothing is captured at fill time. With the default of 1, raw values come
            /// back unchanged. With scale = inchesToMeters, a raw 100 reads as 2.54.
            /// </summary>
            public static double scale = 1;
            public const double inchesToMeters = 0.0254;
            /// <summary>
            /// This is 1 / 0.0254, about 39.3701, so 2 meters times MeterToInches gives about 78.74
            /// inches.
            /// </summary>
            public const double MeterToInches = 1 / inchesToMeters;

            public double x
            {
                get
                {
                    // Because scaling happens on read, the stored raw value is never altered.
                    // Reading the same point under two different scale settings gives two
                    // different results.
                    return (_x) * scale;
                }
            }
            public double y
            {
                get
                {
                    return (_y) * scale;
                }
            }
            public double z
            {
                get
                {
                    return (_z) * scale;
                }
            }
        }
        /// <summary>
        /// Holds two SUPoint3D values filled by SUEntitiesGetBoundingBox. Reading MinPoint.x or
        /// MaxPoint.z goes through SUPoint3D's scaled properties, so the extents come back in the
        /// same scaled units as vertex positions. Because SUPoint3D is a struct, the getters return
        /// copies, and a setter replaces a whole point.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct SUBoundingBox3D
        {
            private SKUPAPI.SUPoint3D min_point; //!< The minimum extents of the bounding box.
            private SKUPAPI.SUPoint3D max_point; //!< The maximum extents of the bounding box.
            public SKUPAPI.SUPoint3D MinPoint
            {
                set { min_point = value; }
                get { return min_point; }
            }
            public SKUPAPI.SUPoint3D MaxPoint
            {
                set { max_point = value; }
                get { return max_point; }
            }
        }
        /// <summary>
        /// Maps a model point to texture coordinates on one side of a face through a UV helper
        /// handle such as one from SUFaceGetUVHelper. BackFrontTest equal to 1 selects the front
        /// side; every other value, including 0 and 2, selects the back. Any non-success code
        /// returns null. Otherwise U, V and Q become the x, y and z of the returned point, with Q
        /// not divided out.
        /// </summary>
        public static gPoint SUUVHelperGetFrontBackUV(int BackFrontTest, IntPtr uvhelper, gPoint orgn)
        {
            // The origin goes through SUPointskp, so it is sent without SUPoint3D.scale. The
            // caller must supply it in the units the library expects.
            SKUPAPI.SUPointskp pointt = new SKUPAPI.SUPointskp(orgn.x, orgn.y, orgn.z);
            SKUPAPI.SUUVQ uvq = new SKUPAPI.SUUVQ();
            // This initial value is overwritten in both branches below. Only the chosen native
            // call decides the outcome.
            SUResult result = SKUPAPI.SUResult.SU_ERROR_NONE;
            if (BackFrontTest == 1)
            {
                result = SUUVHelperGetFrontUVQ(uvhelper, ref pointt, ref uvq);
            }
            else
            {
                result = SUUVHelperGetBackUVQ(uvhelper, ref pointt, ref uvq);
            }
            if (result != SKUPAPI.SUResult.SU_ERROR_NONE)
            {
                return null;
            }
            return new gPoint(uvq.U, uvq.V, uvq.Q);
        }

        /// <summary>
        /// Direction type with three doubles in native order, used for face normals and camera up
        /// vectors. It carries no scale, unlike SUPoint3D, because it describes a direction rather
        /// than a position.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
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
        /// Filled by the UV helper calls. As homogeneous coordinates, the texture position is U/Q
        /// and V/Q, so AsPoint2d, which drops Q, agrees with it only when Q is 1. For example, U=2,
        /// V=4, Q=2 gives AsPoint2d (2, 4), while the divided values are (1, 2).
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct SUUVQ
        {
            public double U; //!< The U texture coordinate value.
            public double V; //!< The V texture coordinate value.
            public double Q; //!< The Q homogeneous coordinate value.

            public override string ToString()
            {
                return Serializer.DoubleToString(U, "0.0000") + ", " + Serializer.DoubleToString(V, "0.0000") + ", " + Serializer.DoubleToString(Q, "0.0000");
            }

            public gPoint AsPoint2d()
            {
                return new gPoint(U, V, 0);
            }
        }
        /// <summary>
        /// Four bytes in red, green, blue, alpha order, matching the native color layout, each from
        /// 0 to 255. CreateMaterial fills it from a pen style, and SUMaterialGetColor writes it
        /// back by ref.
        /// </summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct SUColor
        {
            public byte red; //!< The red value of the color.
            public byte green; //!< The green value of the color.
            public byte blue; //!< The blue value of the color.
            public byte alpha; //!< The alpha value of the color.
        }
        //I use Quad instead of Triangle since Face may have more than 4 vertices
        //They are indices to input's vertex array.
        //Material input for bouth Front and Back
        [StructLayout(LayoutKind.Sequential)]
        public struct SUMaterialInput
        {
            /// <summary>
            /// Each count and index here is an IntPtr, so it is 4 bytes in a 32-bit process and 8
            /// in a 64-bit one, matching a native pointer-sized integer. CreateFace sets this field
            /// to 3 when the triangle has UV values and leaves it at 0 otherwise.
            /// </summary>
            public IntPtr num_uv_coords; //!< The number of UV coords to be used.  Note: this number may be 0 or equal to the number of vertices of the filled face. The UV coords may be extrapolated if less new coords are provided as input.
            public double uv_coords_1_x; //!< The UV coordinate of first quad/triangle vertex.
            public double uv_coords_1_y; //!< The UV coordinate of first quad/triangle vertex.
            public double uv_coords_2_x; //!< The UV coordinate of second quad/triangle vertex, can be 0 if only 3 vertices are provided.
            public double uv_coords_2_y; //!< The UV coordinate of second quad/triangle vertex, can be 0 if only 3 vertices are provided.
            public double uv_coords_3_x; //!< The UV coordinate of third quad/triangle vertex, can be 0 if only 3 vertices are provided.
            public double uv_coords_3_y; //!< The UV coordinate of third quad/triangle vertex, can be 0 if only 3 vertices are provided.
            public double uv_coords_4_x; //!< The UV coordinate of fourth quad vertex, must be 0.
            public double uv_coords_4_y; //!< The UV coordinate of fourth quad vertex, must be 0.
            /// <summary>
            /// These indices refer to the whole geometry input's vertex list, not to one mesh. For
            /// that reason CreateFace adds global_vertex_count to each. It never sets the fourth
            /// slot, which stays 0.
            /// </summary>
            public IntPtr vertex_indice_1; //!< index of first quad/triangle vertex
            public IntPtr vertex_indice_2; //!< index of second quad/triangle vertex
            public IntPtr vertex_indice_3; //!< index of third quad/triangle vertex
            public IntPtr vertex_indice_4; //!< index of fourth quad vertex
            /// <summary>
            /// CreateFace uses one struct for both the front and back setters, so this single
            /// handle becomes the material of both sides.
            /// </summary>
            public IntPtr material; //!< The material to be used, this can be null.
        }
        /// <summary>
        /// The values must match the native numbering, because SUMaterialGetType writes the value
        /// by ref straight into this enum.
        /// </summary>
        public enum SUMaterialType //!< An enumeration of the types of materials in SketchUp.
        {
            SUMaterialType_Colored = 0, //!< The material was defined by color only
            SUMaterialType_Textured = 1, //!< The material was defined by an image only
            SUMaterialType_ColorizedTexture = 2, //!< The material was defined by a color and an image
        }
        /// <summary>
        /// Filled by SUModelGetUnits. Its numbering differs from the indices of InsUnitScale:
        /// meters are 4 here but index 6 there. A value from this enum cannot index that table
        /// without a mapping.
        /// </summary>
        public enum SUModelUnits //!< An enumeration of the possible units types in a SketchUp model.
        {
            SUModelUnits_Inches = 0,
            SUModelUnits_Feet = 1,
            SUModelUnits_Millimeters = 2,
            SUModelUnits_Centimeters = 3,
            SUModelUnits_Meters = 4
        }
        /// <summary>
        /// Passed to SUModelSaveToFileWithVersion to choose the file format that is written. The
        /// values are consecutive from 0 and must keep the native numbering.
        /// </summary>
        public enum SUModelVersion
        {
            SUModelVersion_SU3 = 0,
            SUModelVersion_SU4 = 1,
            SUModelVersion_SU5 = 2,
            SUModelVersion_SU6 = 3,
            SUModelVersion_SU7 = 4,
            SUModelVersion_SU8 = 5,
            SUModelVersion_SU2013 = 6,
            SUModelVersion_SU2014 = 7,
            SUModelVersion_SU2015 = 8
        }
        /// <summary>
        /// Most bindings return one of these codes. The helpers below compare only against
        /// SU_ERROR_NONE and treat every other code alike.
        /// </summary>
        public enum SUResult //!< An enumeration of the possible error codes that may be returned to the SDK API functions.
        {
            SU_ERROR_NONE = 0, //!< No error.
            SU_ERROR_NULL_POINTER_INPUT = 1, //!< NULL SU object reference was passed as an input argument.
            SU_ERROR_INVALID_INPUT = 2, //!< Invalid SU object reference was passed as an input argument.
            SU_ERROR_NULL_POINTER_OUTPUT = 3, //!< NULL SU object reference was passed as an output argument.
            SU_ERROR_INVALID_OUTPUT = 4, //!< Invalid SU object reference was passed as an output argument.
            SU_ERROR_OVERWRITE_VALID = 5, //!< Overwriting valid SU object reference might lead to memory leaks.
            SU_ERROR_GENERIC = 6, //!< Some exception occurred inside the SU API.
            SU_ERROR_SERIALIZATION = 7, //!< Unable to convert the binary data into the given file format.
            SU_ERROR_OUT_OF_RANGE = 8, //!< Passed in parameter that is out of range, such as an index that does not exist or a string that is not in the array.
            SU_ERROR_NO_DATA = 9, //!< No data is available to be returned.  There may not be an error or exception.
            SU_ERROR_INSUFFICIENT_SIZE = 10, //!< In/Out size argument insufficient to make the call successful.
            SU_ERROR_UNKNOWN_EXCEPTION = 11,//!< An unknown exception happened while executing the logic of the function.
        }
        #region PInvoke SLAPI

        /// <summary>
        /// These four bindings return void or bool rather than a result code, so a failure cannot
        /// be detected from their return value.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern /* SUResult*/  bool SUIsInvalid(IntPtr model);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern /* SUResult*/  void SUInitialize();

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern /* SUResult*/  void SUSetInvalid(IntPtr model);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern /* SUResult*/  void SUTerminate();

        /// <summary>
        /// Gets the units of the model.
        /// </summary>
        /// <param name="model">The instance of the model to be queried.</param>
        /// <param name="units">Output argument for the units of the model.</param>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetUnits(IntPtr model, ref SUModelUnits units);

        /// <summary>
        /// The version parts come back as three ints through ref parameters and are only meaningful
        /// when the call returns SU_ERROR_NONE.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetVersion(IntPtr model, ref int major, ref int minor, ref int build);

        /// <summary>
        /// Release bindings take the handle by ref, because the native functions receive a pointer
        /// to the caller's handle variable.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelRelease(ref IntPtr model);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelCreateFromFile(ref IntPtr model, [MarshalAs(UnmanagedType.AnsiBStr)]byte[] file_path);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetEntities(IntPtr model, ref IntPtr entities);

        /// <summary>
        /// Count-then-fetch pattern used by the collection calls: GetNum writes the count, the
        /// caller allocates an IntPtr array of that length and passes the length as len with the
        /// array, and the fetch call writes how many entries it filled into count.
        /// EnumEntityDictionaries follows this sequence.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetNumComponentDefinitions(IntPtr model, ref IntPtr count);

        /// <summary>
        /// An IntPtr array is blittable, so the marshaler pins it and passes a pointer to its first
        /// element. The native handles are written into the caller's array in place.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetComponentDefinitions(IntPtr model, IntPtr len, IntPtr[] components, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetNumLayers(IntPtr model, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetLayers(IntPtr model, IntPtr len, IntPtr[] layers, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetCamera(IntPtr model, ref IntPtr camera);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelMergeCoplanarFaces(IntPtr model);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetNumMaterials(IntPtr model, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetMaterials(IntPtr model, IntPtr len, IntPtr[] materials, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelCreate(ref IntPtr model);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelSaveToFileWithVersion(IntPtr model, [MarshalAs(UnmanagedType.AnsiBStr)]byte[] file_path, SUModelVersion version);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelAddMaterials(IntPtr model, IntPtr len, IntPtr[] materials);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelAddLayers(IntPtr model, IntPtr len, IntPtr[] layers);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelAddScenes(IntPtr model, IntPtr len, IntPtr[] scenes);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUSceneGetUseCamera(IntPtr scene, ref bool use_camera);

        /// <summary>
        /// Position and target are read into SUPoint3D and come back through the shared scale,
        /// while the up vector is read unscaled. The matching setter takes SUPointskp, so points
        /// read with a scale other than 1 and passed back are not in the units they were read in.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraGetOrientation(IntPtr camera, ref SUPoint3D position, ref SUPoint3D target, ref SUVector up_vector);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraGetPerspective(IntPtr camera, ref bool perspective);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraGetOrthographicFrustumHeight(IntPtr camera, ref double height);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraGetPerspectiveFrustumFOV(IntPtr camera, ref double LensAngle);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraRelease(ref IntPtr camera);

        /// <summary>
        /// Takes unscaled SUPointskp values, sent exactly as set.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraSetOrientation(IntPtr camera, ref SUPointskp position, ref SUPointskp target, ref SUVector up_vector);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraSetOrthographicFrustumHeight(IntPtr camera, double height);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraSetPerspective(IntPtr camera, bool perspective);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCameraSetPerspectiveFrustumFOV(IntPtr camera, double fov);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUSceneCreate(ref IntPtr scene);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetNumScenes(IntPtr model, ref IntPtr num_scenes);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelGetScenes(IntPtr model, IntPtr len, IntPtr[] scenes, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUSceneGetCamera(IntPtr scene, ref IntPtr camera);

        /// <summary>
        /// Name outputs need a string handle made first by SUStringCreate. The handle is then read
        /// with GetSUString and freed with SUStringRelease, in the order EnumEntityDictionaries
        /// uses.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUSceneGetName(IntPtr scene, ref IntPtr name);
        
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialGetName(IntPtr material, ref IntPtr name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialGetTexture(IntPtr material, ref IntPtr texture);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialGetColor(IntPtr material, ref SUColor color);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialGetType(IntPtr material, ref SUMaterialType type);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialCreate(ref IntPtr material);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialRelease(ref IntPtr material);

        /// <summary>
        /// The marshaler converts the managed string to an ANSI BSTR for this call. CreateMaterial
        /// passes its generated material name here.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialSetName(IntPtr material,[MarshalAs(UnmanagedType.AnsiBStr)] string name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialSetColor(IntPtr material, ref SUColor color);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialSetTexture(IntPtr material, IntPtr texture);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialGetOpacity(IntPtr material, ref double alpha);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMaterialGetUseOpacity(IntPtr material, ref bool use_opacity);

        
        /// <summary>
        /// This call reports the data size and bits per pixel first, so the caller can allocate
        /// data_size bytes before SUTextureGetImageData writes the pixels into pixel_data.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUTextureGetImageDataSize(IntPtr texture, ref IntPtr data_size, ref IntPtr bits_per_pixel);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUTextureGetImageData(IntPtr texture, IntPtr data_size, IntPtr pixel_data);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUTextureGetDimensions(IntPtr texture, ref IntPtr width, ref IntPtr height, ref double s_scale, ref double t_scale);

        /// <summary>
        /// CreateTexture calls this binding with 32 bits per pixel and the locked bitmap's first
        /// scan line as pixel_data.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUTextureCreateFromImageData(ref IntPtr texture, IntPtr width, IntPtr height, IntPtr bits_per_pixel, IntPtr pixel_data);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULayerCreate(ref IntPtr layer);
        
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULayerGetName(IntPtr layer, ref IntPtr name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULayerGetMaterial(IntPtr layer, ref IntPtr material);

        /// <summary>
        /// Conversions such as ToEntity and ToDrawingElement return the converted handle directly
        /// rather than a result code.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SULayerToEntity(IntPtr layer);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULayerGetVisibility(IntPtr layer, ref bool visible);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULayerSetName(IntPtr layer,[MarshalAs(UnmanagedType.AnsiBStr)] byte[] name);
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULayerSetVisibility(IntPtr layer, bool visible);

        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetNumInstances(IntPtr entities, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetNumFaces(IntPtr entities, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetFaces(IntPtr entities, IntPtr len, IntPtr[] faces, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetInstances(IntPtr entities, IntPtr len, IntPtr[] instances, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetCurves(IntPtr entities, IntPtr len, IntPtr[] curves, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetNumCurves(IntPtr entities, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetNumEdges(IntPtr entities, bool standalone_only, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetEdges(IntPtr entities, bool standalone_only, IntPtr len, IntPtr[] edges, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetNumGroups(IntPtr entities, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetGroups(IntPtr entities, IntPtr len, IntPtr[] groups, ref IntPtr count);
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesAddCurves(IntPtr entities, IntPtr len, IntPtr[] curves);

        /// <summary>
        /// Adds the faces collected in a geometry input, such as one filled by CreateFaces, to an
        /// entities handle.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesFill(IntPtr entities, IntPtr geom_input, bool weld_vertices);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesAddFaces(IntPtr entities, IntPtr len, IntPtr[] faces);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetBoundingBox(IntPtr entities, ref SUBoundingBox3D bbox);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentInstanceGetDefinition(IntPtr instance, ref IntPtr component);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentDefinitionGetEntities(IntPtr comp_def, ref IntPtr entities);
        

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentDefinitionGetName(IntPtr comp_def, ref IntPtr name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentInstanceGetName(IntPtr instance, ref IntPtr name);

        /// <summary>
        /// The transform is a 16-element double array, a 4×4 matrix. Callers must pass an array of
        /// at least that length for the native side to fill.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentInstanceGetTransform(IntPtr instance,[MarshalAs(UnmanagedType.LPArray, SizeConst = 16)] double[] transform);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUComponentInstanceToDrawingElement(IntPtr instance);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentDefinitionCreate(ref IntPtr comp_def);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentDefinitionSetName(IntPtr comp_def,[MarshalAs(UnmanagedType.AnsiBStr)] byte[] name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentDefinitionCreateInstance(IntPtr comp_def, ref IntPtr instance);

        /// <summary>
        /// components is a ref to a single IntPtr, so the native side reads len handles starting at
        /// that one variable. Only a len of 1 stays within it.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUModelAddComponentDefinitions(IntPtr model, IntPtr len, ref IntPtr components);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUComponentInstanceSetTransform(IntPtr instance,[MarshalAs(UnmanagedType.LPArray, SizeConst = 16)] double[] transform);

        /// <summary>
        /// The instance name is passed as a raw handle rather than a managed string.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesAddInstance(IntPtr entities, IntPtr instance, IntPtr name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGroupGetEntities(IntPtr group, ref IntPtr entities);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGroupGetTransform(IntPtr group,[MarshalAs(UnmanagedType.LPArray, SizeConst = 16)] double[] transform);
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUGroupToDrawingElement(IntPtr group);



        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUStringGetUTF16Length(IntPtr string_ref, ref IntPtr out_length);

        /// <summary>
        /// With CharSet.Unicode and the Out attribute, the native side writes UTF-16 units into the
        /// char array, and they are copied back to the managed array. GetSUString sizes the array
        /// from SUStringGetUTF16Length.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl, CharSet = CharSet.Unicode)]
        public static extern SUResult SUStringGetUTF16(IntPtr string_ref, IntPtr char_array_length,[MarshalAs(UnmanagedType.LPArray), Out] char[] out_char_array, ref IntPtr out_number_of_chars_copied);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUStringCreate(ref IntPtr out_string_ref);

        /// <summary>
        /// Frees a string handle created by SUStringCreate. EnumEntityDictionaries calls it once
        /// for each dictionary name it reads.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUStringRelease(ref IntPtr string_ref);

        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopGetNumVertices(IntPtr loop, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopGetVertices(IntPtr loop, IntPtr len, IntPtr[] vertices, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopInputCreate(ref IntPtr loop_input);

        /// <summary>
        /// Each call appends one vertex index to the loop input, and the order of the calls sets
        /// the loop order. CreateFace adds three indices, giving loop edges 0, 1 and 2.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopInputAddVertexIndex(IntPtr loop_input, IntPtr vertex_index);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopInputEdgeSetHidden(IntPtr loop_input, IntPtr edge_index, bool hidden);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopGetEdges(IntPtr loop, IntPtr len, IntPtr[] edges, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SULoopGetEdgeUses(IntPtr loop, IntPtr len, IntPtr[] edge_uses, ref IntPtr count);

        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetNumEdges(IntPtr face, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetEdges(IntPtr face, IntPtr len, IntPtr[] edges, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetNumVertices(IntPtr face, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetVertices(IntPtr face, IntPtr len, IntPtr[] vertices, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetOuterLoop(IntPtr face, ref IntPtr loop);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetNumInnerLoops(IntPtr face, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetInnerLoops(IntPtr face, IntPtr len, IntPtr[] loops, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetFrontMaterial(IntPtr face, ref IntPtr material);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetBackMaterial(IntPtr face, ref IntPtr material);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUFaceToDrawingElement(IntPtr face);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetNormal(IntPtr face, ref SUVector normal);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetUVHelper(IntPtr face,bool front,bool back, IntPtr texture_writer,ref IntPtr uv_helper);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceSetFrontMaterial(IntPtr face, IntPtr material);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceSetBackMaterial(IntPtr face, IntPtr material);

        /// <summary>
        /// The vertices are sent unscaled as a SUPointskp array, and len gives how many there are.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceCreateSimple(ref IntPtr face,[MarshalAs(UnmanagedType.LPArray)] SUPointskp[] vertices3d, IntPtr len);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceCreate(ref IntPtr face,[MarshalAs(UnmanagedType.LPArray)] SUPointskp[] vertices3d, ref IntPtr outer_loop);

        
        /// <summary>
        /// This overload shares the native entry point with the IntPtr[] version above. C# picks
        /// between them by the type of the array argument.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceGetVertices(IntPtr face, IntPtr len,[MarshalAs(UnmanagedType.LPArray)] double[] vertices, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceIsBackMaterialAffine(IntPtr face, ref bool is_affine);
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUFaceIsFrontMaterialAffine(IntPtr face, ref bool is_affine);
        /// <summary>
        /// SUUVHelperGetFrontBackUV wraps this call and the back-side one below and chooses between
        /// them by its BackFrontTest argument.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUUVHelperGetFrontUVQ(IntPtr uvhelper, ref SUPointskp point, ref SUUVQ uvq);
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUUVHelperGetBackUVQ(IntPtr uvhelper, ref SUPointskp point, ref SUUVQ uvq);
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetNumImages(IntPtr entities, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntitiesGetImages(IntPtr entities, IntPtr len,[MarshalAs(UnmanagedType.LPArray)] IntPtr[] images, ref IntPtr count);
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUImageGetFileName(IntPtr image, ref IntPtr file_name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUImageGetDimensions(IntPtr image, ref double width, ref double height);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUImageGetTransform(IntPtr image,[MarshalAs(UnmanagedType.LPArray, SizeConst = 16)] double[] transform);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUImageToDrawingElement(IntPtr image);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUImageGetName(IntPtr image, ref IntPtr name);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUImageToEntity(IntPtr image);
        


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUTextureFromEntity(IntPtr entity);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCurveGetEdges(IntPtr curve, IntPtr len, IntPtr[] edges, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCurveCreateWithEdges(ref IntPtr curve, IntPtr[] edges, IntPtr len);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUCurveGetNumEdges(IntPtr curve, ref IntPtr count);


        /// <summary>
        /// Both mesh-helper creators return a handle through mesh_ref that SUMeshHelperRelease
        /// frees.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperCreateWithTextureWriter(ref IntPtr mesh_ref, IntPtr face_ref, IntPtr texture_writer_ref);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperCreate(ref IntPtr mesh_ref, IntPtr face_ref);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperGetNumVertices(IntPtr mesh_ref, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperGetVertices(IntPtr mesh_ref, IntPtr len, [MarshalAs(UnmanagedType.LPArray)] double[] vertices, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperGetNumTriangles(IntPtr mesh_ref, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperGetVertexIndices(IntPtr mesh_ref, IntPtr len,[MarshalAs(UnmanagedType.LPArray)] IntPtr[] indices, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUMeshHelperRelease(ref IntPtr mesh_ref);
        

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEdgeGetStartVertex(IntPtr edge, ref IntPtr vertex);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEdgeGetEndVertex(IntPtr edge, ref IntPtr vertex);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUEdgeToDrawingElement(IntPtr edge);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEdgeCreate(ref IntPtr edge,ref SUPointskp start,ref SUPointskp end );


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEdgeUseGetStartVertex(IntPtr edgeuse, ref IntPtr vertex);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEdgeUseGetNext(IntPtr edgeuse, ref IntPtr next_edgeuse);



        /// <summary>
        /// The position is written into an SUPoint3D, so reading its x, y and z applies the shared
        /// scale.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUVertexGetPosition(IntPtr vertex, ref SUPoint3D position);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUTextureWriterCreate(ref IntPtr writer);

        /// <summary>
        /// texture_id comes back as a 64-bit long through the ref parameter.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUTextureWriterLoadEntity(IntPtr writer, IntPtr entity, ref long texture_id);


        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUDrawingElementGetHidden(IntPtr elem, ref bool hide_flag);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUDrawingElementSetHidden(IntPtr elem, bool hide_flag);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUDrawingElementGetLayer(IntPtr elem, ref IntPtr layer);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUDrawingElementSetLayer(IntPtr elem, IntPtr layer);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUDrawingElementGetMaterial(IntPtr elem, ref IntPtr material);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUDrawingElementSetMaterial(IntPtr elem, IntPtr material);


        /// <summary>
        /// Creates the geometry input that CreateGlobalGeometryFace wraps. Vertices, faces and
        /// materials are then added to that handle.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputCreate(ref IntPtr geom_input);

        /// <summary>
        /// Each call appends one vertex. The order of the calls fixes the vertex indices that loop
        /// inputs and SUMaterialInput refer to, which is why CreateMesh adds every vertex before
        /// any face.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputAddVertex(IntPtr geom_input, ref SUPointskp point);

        /// <summary>
        /// The loop input handle is passed by ref. added_face_index returns the index that
        /// CreateFace passes to the front and back material setters.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputAddFace(IntPtr geom_input, ref IntPtr outer_loop, ref IntPtr added_face_index);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputFaceSetReverse(IntPtr geom_input, IntPtr face_index, bool reverse);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputFaceSetFrontMaterial(IntPtr geom_input, IntPtr face_index, ref SUMaterialInput material_input);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputFaceSetBackMaterial(IntPtr geom_input, IntPtr face_index, ref SUMaterialInput material_input);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputRelease(ref IntPtr geom_input);
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUGeometryInputFaceSetLayer(IntPtr geom_input, IntPtr face_index,IntPtr layer);

        /// <summary>
        /// Frees a UV helper handle, such as one from SUFaceGetUVHelper, once the UV lookups on it
        /// are finished.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUUVHelperRelease(ref IntPtr uvhelper);
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern IntPtr SUFaceToEntity(IntPtr face);
        
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntityGetNumAttributeDictionaries(IntPtr entity, ref IntPtr count);

        /// <summary>
        /// Follows the count-then-fetch pattern, using the count from
        /// SUEntityGetNumAttributeDictionaries.
        /// </summary>
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUEntityGetAttributeDictionaries(IntPtr entity, IntPtr len,[MarshalAs(UnmanagedType.LPArray)] IntPtr[] dictionaries, ref IntPtr count);

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUAttributeDictionaryGetName(IntPtr dictionary, ref IntPtr name);
        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUAttributeDictionaryGetNumKeys(IntPtr dictionary, ref IntPtr count); 

        [DllImport(DLLNAME, CallingConvention = CallingConvention.Cdecl)]
        public static extern SUResult SUAttributeDictionaryGetKeys(IntPtr dictionary, IntPtr len,[MarshalAs(UnmanagedType.LPArray)] IntPtr[] keys, ref IntPtr count);
        #endregion



        //Extra functions for easer use.
        public static Vector getFaceNormal(IntPtr face)
        {
            // The normal arrives as three unscaled doubles. Any failure returns null, so callers
            // must check before use.
            SUVector normal = new SUVector();
            if (SUFaceGetNormal(face, ref normal) != SUResult.SU_ERROR_NONE)
            {
                return null;
            }
            else
            {
                return new Vector (normal.x,normal.y,normal.z);
            }
        }

        /// <summary>
        /// Turns a native string handle into a managed string in two steps: it reads the UTF-16
        /// length, then copies that many units. Either failure returns an empty string. A reported
        /// length of 5 gives a 5-char array and a 5-char string; a length of 0 gives an empty array
        /// and "".
        /// </summary>
        public static string GetSUString(IntPtr SUstring)
        {
            IntPtr s = IntPtr.Zero;
            var result = SUStringGetUTF16Length(SUstring, ref s);
            if (result != SUResult.SU_ERROR_NONE)
            {
                return "";
            }
            // In a 64-bit process, IntPtr.ToInt32 throws OverflowException when the value exceeds
            // the int range, so a very large reported length throws here rather than returning.
            char[] chars = new char[s.ToInt32()];
            // s serves both as the array capacity and as the output for the number of chars
            // copied. The whole array becomes the string regardless of that returned count.
            result = SUStringGetUTF16(SUstring, s, chars, ref s);
            if (result != SUResult.SU_ERROR_NONE)
            {
                return "";
            }
            return new String(chars);
        }


        /// <summary>
        /// Walks the attribute dictionaries of one entity. For each dictionary it creates a string
        /// handle, reads the name into it, converts it, releases it, and then reads that
        /// dictionary's key count.
        /// </summary>
        public static void EnumEntityDictionaries(IntPtr entity)
        {
            IntPtr count = IntPtr.Zero;
            SUEntityGetNumAttributeDictionaries(entity, ref count);
            // A zero count returns before any allocation, so the fetch call is never given a
            // zero-length array.
            if (count.ToInt32() == 0)
            {
                return;
            }

           
            IntPtr[] dicts_ = new IntPtr[count.ToInt32()];

            // count goes in as the array capacity and comes back as the number filled. The loop
            // below is bounded by that returned number.
            SUEntityGetAttributeDictionaries(entity, count, dicts_, ref count);

            for (int i = 0; i < count.ToInt32(); i++)
            {
                // Zero handles are skipped, so none reaches the dictionary calls.
                if (dicts_[i] == IntPtr.Zero) continue;

                IntPtr shared_data_stringref = IntPtr.Zero;
                // A new string handle is created for each dictionary and released before the next
                // iteration, so no handle outlives one pass of the loop.
                SUStringCreate(ref shared_data_stringref);
                
                SUAttributeDictionaryGetName(dicts_[i], ref shared_data_stringref);

                GetSUString(shared_data_stringref);
                SUStringRelease(ref shared_data_stringref);

                IntPtr numkeys = IntPtr.Zero;
                SUAttributeDictionaryGetNumKeys(dicts_[i], ref numkeys);
            }
        }

           

        /// <summary>
        /// A zero handle is skipped. The handle is taken by ref, so the native release works on the
        /// caller's own variable.
        /// </summary>
        public static void ReleaseGlobalGeometryFace(ref IntPtr geom_input)
        {
            if (geom_input != IntPtr.Zero)
            {
                SUGeometryInputRelease(ref geom_input);
            }
        }
        /// <summary>
        /// The handle starts at IntPtr.Zero and the create result is not checked. If the call
        /// writes nothing, zero is returned, which ReleaseGlobalGeometryFace ignores.
        /// </summary>
        public static IntPtr CreateGlobalGeometryFace( )
        {
            IntPtr geom_input = IntPtr.Zero;
            SUGeometryInputCreate(ref geom_input);
            return geom_input;
        }

        /// <summary>
        /// Converts the gPoint to an unscaled SUPointskp and appends it as the next vertex of the
        /// geometry input, returning the native code.
        /// </summary>
        public static SUResult SUGeometryInputAddVertexRef(IntPtr geom_input, gPoint pt)
        {
            var pt_ = new SKUPAPI.SUPointskp(pt);
            return SUGeometryInputAddVertex(geom_input, ref pt_);
        }


        /// <summary>
        /// Adds one triangle to the shared geometry input as a three-index loop, with a hidden flag
        /// for each edge. It also sets a material, with UVs when the triangle has them, on both
        /// sides.
        /// </summary>
        public static void CreateFace(PrimitiveRender3d.TRIANGLE triangle, int index1, int index2, int index3,
            IntPtr entities, IntPtr material, IntPtr geom_input, ref int global_vertex_count)
        {
            // Degenerate triangles are dropped before any native call. For example, indices 2, 2,
            // 5 return at once and add nothing.
            if (index1 == index2 || index1 == index3 || index2 == index3) return;
            IntPtr outer_loop_ = IntPtr.Zero;
            SULoopInputCreate(ref outer_loop_);
            // The indices are local to the current mesh and become global by adding the running
            // count. With global_vertex_count 8 and index1 0, the loop refers to geometry vertex
            // 8.
            SULoopInputAddVertexIndex(outer_loop_, new IntPtr(global_vertex_count + index1));
            SULoopInputAddVertexIndex(outer_loop_, new IntPtr(global_vertex_count + index2));
            SULoopInputAddVertexIndex(outer_loop_, new IntPtr(global_vertex_count + index3));
            // Bit 1 of the triangle's visibility controls loop edge 0, bit 2 controls edge 1, and
            // bit 4 controls edge 2, and a set bit makes that edge hidden. For example, visibility
            // 5 hides edges 0 and 2.
            SULoopInputEdgeSetHidden(outer_loop_, new IntPtr(0), ((triangle.visibility & 1) != 0));
            SULoopInputEdgeSetHidden(outer_loop_, new IntPtr(1), ((triangle.visibility & 2) != 0));
            SULoopInputEdgeSetHidden(outer_loop_, new IntPtr(2), ((triangle.visibility & 4) != 0));

            // The face index is written by SUGeometryInputAddFace, and the two material setters
            // below use it.
            IntPtr index = new IntPtr(0);
            SUGeometryInputAddFace(geom_input, ref outer_loop_, ref index);

            // A new struct is all zeros, so when no UVs are set the count and indices stay 0 and
            // only the material handle is supplied.
            SKUPAPI.SUMaterialInput material_input = new SKUPAPI.SUMaterialInput();
            material_input.material = material;
            // UVs are filled only when tp1 is set, and tp2 and tp3 are read in the same branch.
            if (triangle.tp1 != null)
            {
                material_input.num_uv_coords = new System.IntPtr(3);
                material_input.vertex_indice_1 = new System.IntPtr(global_vertex_count + index1);
                material_input.vertex_indice_2 = new System.IntPtr(global_vertex_count + index2);
                material_input.vertex_indice_3 = new System.IntPtr(global_vertex_count + index3);
                material_input.uv_coords_1_x = triangle.tp1.x; material_input.uv_coords_1_y = triangle.tp1.y;
                material_input.uv_coords_2_x = triangle.tp2.x; material_input.uv_coords_2_y = triangle.tp2.y;
                material_input.uv_coords_3_x = triangle.tp3.x; material_input.uv_coords_3_y = triangle.tp3.y;
            }
            // Front and back receive the same input, so both sides share one material and one UV
            // mapping.
            SUGeometryInputFaceSetFrontMaterial(geom_input, index, ref material_input);
            SUGeometryInputFaceSetBackMaterial(geom_input, index, ref material_input);
        }

        /// <summary>
        /// Adds every mesh vertex to the geometry input and then splits each four-index face into
        /// two triangles. At the end it advances the running vertex count by this mesh's vertex
        /// count.
        /// </summary>
        public static void CreateMesh(PrimitiveRender3d.MESH mesh, IntPtr entities, IntPtr material, IntPtr geom_input, ref int global_vertex_count)
        {
            // Vertices are appended in VertexList order, after the object2view transform when one
            // is present. Local vertex k therefore becomes geometry vertex global_vertex_count +
            // k.
            foreach (var opt in mesh.VertexList)
            {
                gPoint pt;
                if (mesh.object2view != null)
                {
                    pt = mesh.object2view.Transform(opt);
                }
                else pt = opt;

                SUGeometryInputAddVertexRef(geom_input, pt);
            }

            // FaceList holds five entries per face. Only the first four are read here, as signed
            // one-based vertex indices.
            for (int i = 0; i < mesh.FaceList.Count; i += 5)
            {
                int visibility = 0;
                // A negative entry sets that position's bit in the visibility mask, which marks an
                // edge hidden. For example, entries 1, -2, 3, 4 give visibility 2.
                if (mesh.FaceList[i + 0] < 0) visibility += 1;
                if (mesh.FaceList[i + 1] < 0) visibility += 2;
                if (mesh.FaceList[i + 2] < 0) visibility += 4;
                if (mesh.FaceList[i + 3] < 0) visibility += 8;
                // There is one normal per face. The group starting at i = 10 uses FaceNormals[2].
                int facenormal_index = (i / 5);
                // Taking the absolute value and subtracting one turns a signed one-based entry
                // into a zero-based index, so -2 becomes 1.
                int index1 = Math.Abs(mesh.FaceList[i + 0]) - 1;
                int index2 = Math.Abs(mesh.FaceList[i + 1]) - 1;
                int index3 = Math.Abs(mesh.FaceList[i + 2]) - 1;
                int index4 = Math.Abs(mesh.FaceList[i + 3]) - 1;
                gPoint p1 = mesh.VertexList[index1];
                gPoint p2 = mesh.VertexList[index2];
                gPoint p3 = mesh.VertexList[index3];
                gPoint p4 = mesh.VertexList[index4];
                // The quad p1, p2, p3, p4 is split along p1–p3. The first triangle keeps quad bits
                // 1 and 2 and always sets 4, so the diagonal, its third loop edge, is hidden. The
                // second always sets 1 for the diagonal, moves quad bit 4 to 2 and bit 8 to 4.
                // Visibility 2 gives masks 6 and 1. A quad stored with index3 equal to index4 adds
                // only the first triangle.
                Vector nrml = new Vector(mesh.FaceNormals[facenormal_index]);
                //1st traingle
                if (index1 != index2 && index1 != index3 && index2 != index3)
                    CreateFace(
                        new PrimitiveRender3d.TRIANGLE(p1, p2, p3, nrml, mesh.object2view,
                        mesh.materialMatrix, null, null, null, null, 0, !mesh.penstyle.IsImageRepeated, ((visibility & 1)) | ((visibility & 2)) | 0x4),
                        index1, index2, index3, entities, material, geom_input, ref global_vertex_count);


                //2nd triangle
                if (index1 != index3 && index1 != index4 && index3 != index4)
                    CreateFace(
                        new PrimitiveRender3d.TRIANGLE(p1, p3, p4, nrml, mesh.object2view,
                        mesh.materialMatrix, null, null, null, null, 0, !mesh.penstyle.IsImageRepeated,
                            1 | ((((visibility & 0x4) == 0x4) ? 2 : 0)) + ((((visibility & 0x8) == 0x8) ? 4 : 0))),
                        index1, index3, index4, entities, material, geom_input, ref global_vertex_count);
            }
            // The counter is advanced only after all faces are added, so they all use the same
            // offset. A first mesh with 8 vertices starting at 0 leaves the count at 8, which
            // becomes the next mesh's base.
            global_vertex_count += mesh.VertexList.Count;
        }
        /// <summary>
        /// Forwards to CreateMesh with the same arguments, including the shared running vertex
        /// count.
        /// </summary>
        public static void CreateFaces(PrimitiveRender3d.MESH mesh, IntPtr entities, IntPtr material, IntPtr geom_input, ref int global_vertex_count)
        {
            CreateMesh(mesh, entities, material, geom_input, ref global_vertex_count);
        }

        /// <summary>
        /// Builds a native texture from the image's bitmap. It returns IntPtr.Zero for a null or
        /// invalid image, an image that is not a Bitmap, or a failed native call.
        /// </summary>
        public static IntPtr CreateTexture(ImageBind image)
        {
            if (image == null)
                return IntPtr.Zero;

            if (image.Image == null || !image.IsValid()) return IntPtr.Zero;


            Bitmap bp = image.Image as Bitmap;
            if (bp == null) return IntPtr.Zero;


            IntPtr material_texture = IntPtr.Zero;
            // LockBits with Format32bppArgb gives 4 bytes per pixel whatever the source format, so
            // the stride divided by 4 recovers the width. A 100-pixel-wide bitmap has a stride of
            // 400, so width 100 is passed.
            BitmapData bmpData = bp.LockBits(new Rectangle(0, 0, bp.Width, bp.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
            var ret = SUTextureCreateFromImageData(ref material_texture, new IntPtr(bmpData.Stride / 4), new IntPtr(bmpData.Height), new IntPtr(32), bmpData.Scan0);
            // Scan0 is valid only while the bits are locked, so the native call has to come before
            // UnlockBits.
            bp.UnlockBits(bmpData);

            if (ret != SUResult.SU_ERROR_NONE)
            {
                return IntPtr.Zero;
            }
            return material_texture;
        }

        /// <summary>
        /// Creates a native material named after the pen style and colored from it, adding the
        /// texture when one is given. Each failure after creation calls SUMaterialRelease on the
        /// handle before returning it.
        /// </summary>
        public static IntPtr CreateMaterial(PrimitiveRender3d.PENSTYLE penstyle, IntPtr texture)
        {
            IntPtr material = IntPtr.Zero;
            if (SUMaterialCreate(ref material) != SUResult.SU_ERROR_NONE)
            {
                return IntPtr.Zero;
            }

            // For a pen style whose Id prints as 7, the material is named "Material_7".
            var materialName = string.Format("Material_{0}", penstyle.Id.ToString());
            if (SUMaterialSetName(material, materialName) != SUResult.SU_ERROR_NONE)
            {
                SUMaterialRelease(ref material);
                return material;
            }

            // The red, green and blue bytes come from penstyle.color, but alpha comes from
            // penstyle.alpha and not from that color's own alpha.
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
            // A zero texture handle skips SUMaterialSetTexture, leaving a color-only material.
            if (texture != IntPtr.Zero && SUMaterialSetTexture(material, texture) != SUResult.SU_ERROR_NONE)
            {
                SUMaterialRelease(ref material);
                return material;
            }
            return material;
        }



        /// <summary>
        /// Holds meters per one unit, indexed by unit code. A length times the entry gives meters,
        /// and meters divided by it give the unit back. For example, 12 at index 1 gives 12 ×
        /// 0.0254 = 0.3048 meters, and index 0 leaves values unchanged. The indices differ from
        /// SUModelUnits numbering.
        /// </summary>
        internal static double[] InsUnitScale =
 {
            1,                  //0 - Unitless
            0.0254,             //1 - Inches
            0.3048,             //2 - Feet
            1609.344,           //3 - Mile
            1e-3,               //4 - Millimeter
            1e-2,               //5 - Centimeter
            1,                  //6 - Meter
            1e3,                //7 - Kilometer
            2.54e-8,            //8 - Microinch
            2.54e-5,            //9 - Mil (1/1000 Inch)
            0.9144,             //10 - Yard
           .1e-9,              //11 - Angstrom
           1e-9,              //12 - Nanometer
           1e-6,              //13 - Micrometer
           1e-1,              //14 - Decimeter
           1e1,              //15 - Dekameter
           1e2,              //16 - Hectometer
           1e10,             //17 - Gigameter
           1.49597871E11,    //18 - Astronomical Unit
           9.4607304725808E15,    //19 - Light Year
           3.0856775814914E16,    //20 - Parsec
            };

        
    }
}
