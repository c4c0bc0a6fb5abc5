namespace MiviTro.Render.OpenGL
{
    using MiviTro.Geometry;

    public static partial class OpenGLImports
    {
        /// <summary>The 16 values of the matrix in OpenGL's column-major order (translation in 12-14).</summary>
        public static double[] GetGLMatrix(Matrix m)
        {
            return new double[] {
                m.A00, m.A10, m.A20, m.A30,
                m.A01, m.A11, m.A21, m.A31,
                m.A02, m.A12, m.A22, m.A32,
                m.A03, m.A13, m.A23, m.A33 };
        }

        /// <summary>The matrix of 16 values in OpenGL's column-major order.</summary>
        public static Matrix OpenGL2VdrawMatrix(double[] gl)
        {
            Matrix m = new Matrix();
            if (gl == null || gl.Length < 16) return m;
            m.A00 = gl[0]; m.A10 = gl[1]; m.A20 = gl[2]; m.A30 = gl[3];
            m.A01 = gl[4]; m.A11 = gl[5]; m.A21 = gl[6]; m.A31 = gl[7];
            m.A02 = gl[8]; m.A12 = gl[9]; m.A22 = gl[10]; m.A32 = gl[11];
            m.A03 = gl[12]; m.A13 = gl[13]; m.A23 = gl[14]; m.A33 = gl[15];
            return m;
        }
    }
}
