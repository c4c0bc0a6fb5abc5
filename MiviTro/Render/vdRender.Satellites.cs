using MiviTro.Geometry;

namespace MiviTro.Render
{
    public abstract partial class vdRender
    {
        /// <summary>
        /// As the five-argument form, for a polyface with texture coordinates: the face list keeps
        /// its order, so the texture coordinates stay as given. Returns the face normals.
        /// </summary>
        public static Vector[] GetOrientedSmoothingNormals(double angle, Int32Array FaceList, gPoints VertexList, DoubleArray texCoords, out Int32Array orientedFaceList, out Vector[] vertexNormals, out DoubleArray orientedTexCoords)
        {
            Vector[] faceNormals;
            vertexNormals = GetOrientedSmoothingNormals(angle, FaceList, VertexList, out orientedFaceList, out faceNormals);
            orientedTexCoords = texCoords;
            return faceNormals;
        }
    }
}
