using System;

namespace MiviTro.Professional.vdObjects
{
    public partial class vdHandle
    {
        /// <summary>The value as the 8 bytes (little-endian) that binary streams store a handle in.</summary>
        public byte[] ToByteArray()
        {
            byte[] bytes = BitConverter.GetBytes(Value);
            if (!BitConverter.IsLittleEndian) Array.Reverse(bytes);
            return bytes;
        }

        /// <summary>The value of a handle stored as 8 little-endian bytes (0 when fewer bytes are given).</summary>
        public static ulong ValueFrom8Bytes(byte[] bytes)
        {
            if (bytes == null || bytes.Length < 8) return 0;
            byte[] b = new byte[8];
            Array.Copy(bytes, b, 8);
            if (!BitConverter.IsLittleEndian) Array.Reverse(b);
            return BitConverter.ToUInt64(b, 0);
        }
    }
}
