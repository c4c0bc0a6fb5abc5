/*
 * Reads and writes uncompressed LAS point files through opaque IntPtr handles that wrap managed
 * Reader and Writer objects in GCHandles. Opening a reader parses the public header and leaves the
 * stream at the first point record; each get_NextPoint call then decodes one record until the
 * header's count runs out. A writer first skips the header area and appends fixed 26-byte format 2
 * records while it tracks the count and the real-coordinate extents. Only close goes back to write
 * the header, so a file is complete only after LAS_Writer_close. Each handle must be closed once
 * to free its GCHandle.
 */
using System;
using System.IO;
using System.Runtime.InteropServices;
using System.Text;

namespace MiviTro.OpenLas
{
    /// <summary>
    /// Reads and writes LAS point cloud files (ASPRS LAS 1.2, point formats 0 to 3). Points are
    /// read and written as their stored integer coordinates; the header's scale factors and
    /// offsets take them to real coordinates. A reader or writer is handed out as a handle.
    /// </summary>
    public static class Native
    {
        /// <summary>The LAS public header fields that the engine uses.</summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct LAS_HEADER
        {
            /// <summary>
            /// Always 32 bytes; the writer copies at most 32 bytes and pads shorter names with
            /// zeros.
            /// </summary>
            [MarshalAs(UnmanagedType.ByValArray, SizeConst = 32)]
            public byte[] generating_software;
            /// <summary>
            /// Filled by the reader; the writer ignores it and writes its own count on close.
            /// </summary>
            public uint number_of_point_records;
            public double x_scale_factor;
            public double y_scale_factor;
            public double z_scale_factor;
            public double x_offset;
            public double y_offset;
            public double z_offset;
            /// <summary>
            /// Filled by the reader; the writer always writes format 2.
            /// </summary>
            public byte point_data_format;
        }

        /// <summary>One point: stored coordinates, intensity and colour (8 bits a channel).</summary>
        [StructLayout(LayoutKind.Sequential)]
        public struct LAS_POINT_RECORD
        {
            /// <summary>
            /// These hold the stored integer coordinates as doubles, unscaled; the real value is
            /// stored times scale plus offset.
            /// </summary>
            public double x;
            public double y;
            public double z;
            public ushort indensity;
            public byte r;
            public byte g;
            public byte b;
        }

        /// <summary>True: the LAS reader and writer are part of the engine.</summary>
        public static bool isValid
        {
            get { return true; }
        }

        /// <summary>True for a file name with the .las extension.</summary>
        public static bool IsFormatSupported(string filename)
        {
            return MiviTro.Serialize.Activator.IsExtensionOf(filename, ".las");
        }

        /// <summary>
        /// Remaining counts down from the header's point count and ends reading even if more bytes
        /// follow.
        /// </summary>
        sealed class Reader
        {
            public BinaryReader Input;
            public uint Remaining;
            public int RecordLength;
            public byte Format;
        }

        /// <summary>
        /// The Min and Max fields start at opposite extremes so the first added point replaces all
        /// six.
        /// </summary>
        sealed class Writer
        {
            public FileStream Output;
            public BinaryWriter Data;
            public LAS_HEADER Header;
            public uint Count;
            public double MinX = double.MaxValue, MinY = double.MaxValue, MinZ = double.MaxValue;
            public double MaxX = double.MinValue, MaxY = double.MinValue, MaxZ = double.MinValue;
        }

        /// <summary>
        /// The byte sizes of the header fields written in LAS_Writer_close add up to this:
        /// 4+2+2+16+1+1+32+32+2+2+2+4+4+1+2+4+20+48+48 = 227.
        /// </summary>
        const int HeaderSize = 227;
        const byte WriteFormat = 2;
        /// <summary>
        /// 12 bytes of coordinates, 2 of intensity, 6 fixed bytes and 6 of colour.
        /// </summary>
        const int WriteRecordLength = 26;

        static IntPtr ToHandle(object o)
        {
            // The GCHandle keeps the object alive until FreeHandle, even though only an IntPtr is
            // held.
            return GCHandle.ToIntPtr(GCHandle.Alloc(o));
        }

        static T FromHandle<T>(IntPtr p) where T : class
        {
            if (p == IntPtr.Zero)
                return null;
            return GCHandle.FromIntPtr(p).Target as T;
        }

        static void FreeHandle(ref IntPtr p)
        {
            if (p != IntPtr.Zero)
                GCHandle.FromIntPtr(p).Free();
            p = IntPtr.Zero;
        }

        /// <summary>Opens a LAS file and reads its header; IntPtr.Zero when it is no LAS file.</summary>
        public static IntPtr LAS_Reader_open(string filename, ref LAS_HEADER header)
        {
            FileStream fs = null;
            try
            {
                fs = File.OpenRead(filename);
                BinaryReader r = new BinaryReader(fs);
                // Files whose first four bytes are not "LASF" are rejected before any other field
                // is read.
                if (Encoding.ASCII.GetString(r.ReadBytes(4)) != "LASF")
                {
                    fs.Dispose();
                    return IntPtr.Zero;
                }
                fs.Position = 58;
                header.generating_software = r.ReadBytes(32);
                fs.Position = 94;
                ushort headerSize = r.ReadUInt16();
                uint offsetToPoints = r.ReadUInt32();
                // This field is read only to advance the stream to the point format byte.
                r.ReadUInt32();
                byte format = r.ReadByte();
                ushort recordLength = r.ReadUInt16();
                uint count = r.ReadUInt32();
                fs.Position = 131;
                header.x_scale_factor = r.ReadDouble();
                header.y_scale_factor = r.ReadDouble();
                header.z_scale_factor = r.ReadDouble();
                header.x_offset = r.ReadDouble();
                header.y_offset = r.ReadDouble();
                header.z_offset = r.ReadDouble();
                header.number_of_point_records = count;
                header.point_data_format = format;
                // The points start at the header's own offset, not right after the 227 bytes, so
                // any data between them is skipped.
                fs.Position = offsetToPoints;
                return ToHandle(new Reader { Input = r, Remaining = count, RecordLength = recordLength, Format = format });
            }
            catch
            {
                if (fs != null)
                    fs.Dispose();
                return IntPtr.Zero;
            }
        }

        /// <summary>Reads the next point; false at the end of the file.</summary>
        public static bool LAS_Reader_get_NextPoint(IntPtr reader, ref LAS_POINT_RECORD point)
        {
            Reader rd = FromHandle<Reader>(reader);
            if (rd == null || rd.Remaining == 0)
                return false;
            byte[] rec = rd.Input.ReadBytes(rd.RecordLength);
            // A short read means the file ends before Remaining reaches zero; the count is not
            // decremented then.
            if (rec.Length < 20)
                return false;
            rd.Remaining--;
            point.x = BitConverter.ToInt32(rec, 0);
            point.y = BitConverter.ToInt32(rec, 4);
            point.z = BitConverter.ToInt32(rec, 8);
            point.indensity = BitConverter.ToUInt16(rec, 12);
            // Colour follows the 20 base bytes in format 2 and the 8-byte time field in format 3;
            // formats 0 and 1 carry none, so they report black.
            int rgb = rd.Format == 2 ? 20 : rd.Format == 3 ? 28 : -1;
            if (rgb >= 0 && rec.Length >= rgb + 6)
            {
                point.r = ToByte(BitConverter.ToUInt16(rec, rgb));
                point.g = ToByte(BitConverter.ToUInt16(rec, rgb + 2));
                point.b = ToByte(BitConverter.ToUInt16(rec, rgb + 4));
            }
            else
                point.r = point.g = point.b = 0;
            return true;
        }

        static byte ToByte(ushort v)
        {
            // Values above 255 are taken as 16-bit and keep their high byte, so 65535 becomes 255
            // and 257 becomes 1; values up to 255 pass through unchanged.
            return v > 255 ? (byte)(v >> 8) : (byte)v;
        }

        public static void LAS_Reader_close(ref IntPtr reader)
        {
            Reader rd = FromHandle<Reader>(reader);
            if (rd != null)
                rd.Input.Close();
            // Also zeroes the caller's variable, so a second close does nothing.
            FreeHandle(ref reader);
        }

        /// <summary>Creates a LAS file (point format 2) for the header's scales and offsets.</summary>
        public static IntPtr LAS_Writer_create(string filename, LAS_HEADER header)
        {
            try
            {
                FileStream fs = File.Create(filename);
                // The header area is left blank here and filled in by LAS_Writer_close once the
                // count and extents are known.
                fs.Position = HeaderSize;
                Writer w = new Writer { Output = fs, Data = new BinaryWriter(fs), Header = header };
                // A zero scale would map every point to the offset in the extents, so it becomes
                // 1.
                if (w.Header.x_scale_factor == 0) w.Header.x_scale_factor = 1;
                if (w.Header.y_scale_factor == 0) w.Header.y_scale_factor = 1;
                if (w.Header.z_scale_factor == 0) w.Header.z_scale_factor = 1;
                return ToHandle(w);
            }
            catch
            {
                return IntPtr.Zero;
            }
        }

        /// <summary>Adds a point (stored coordinates, colour) to the file.</summary>
        public static bool LAS_Writer_addPoint(IntPtr writer, LAS_POINT_RECORD point)
        {
            Writer w = FromHandle<Writer>(writer);
            if (w == null)
                return false;
            BinaryWriter d = w.Data;
            // Math.Round sends halves to the even neighbour, so 2.5 is stored as 2.
            d.Write((int)Math.Round(point.x));
            d.Write((int)Math.Round(point.y));
            d.Write((int)Math.Round(point.z));
            d.Write(point.indensity);
            // This constant and the zeros after it fill the fixed fields between intensity and
            // colour.
            d.Write((byte)0x09);
            d.Write((byte)0);
            d.Write((sbyte)0);
            d.Write((byte)0);
            d.Write((ushort)0);
            // Multiplying by 257 spreads 0–255 over 0–65535 (255 gives 65535), which ToByte maps
            // back exactly.
            d.Write((ushort)(point.r * 257));
            d.Write((ushort)(point.g * 257));
            d.Write((ushort)(point.b * 257));
            w.Count++;
            // The extents are kept in real coordinates: with stored 1234, scale 0.01 and offset
            // 100, x is 112.34.
            double x = point.x * w.Header.x_scale_factor + w.Header.x_offset;
            double y = point.y * w.Header.y_scale_factor + w.Header.y_offset;
            double z = point.z * w.Header.z_scale_factor + w.Header.z_offset;
            w.MinX = Math.Min(w.MinX, x); w.MaxX = Math.Max(w.MaxX, x);
            w.MinY = Math.Min(w.MinY, y); w.MaxY = Math.Max(w.MaxY, y);
            w.MinZ = Math.Min(w.MinZ, z); w.MaxZ = Math.Max(w.MaxZ, z);
            return true;
        }

        /// <summary>Writes the header (counts and extents) and closes the file.</summary>
        public static void LAS_Writer_close(ref IntPtr writer)
        {
            Writer w = FromHandle<Writer>(writer);
            if (w != null)
            {
                BinaryWriter d = w.Data;
                // Flushing before seeking makes sure every buffered record lands after the header
                // area.
                d.Flush();
                w.Output.Position = 0;
                d.Write(Encoding.ASCII.GetBytes("LASF"));
                d.Write((ushort)0);
                d.Write((ushort)0);
                // The identifier and system fields are written as zeros.
                d.Write(new byte[16]);
                d.Write((byte)1);
                d.Write((byte)2);
                d.Write(new byte[32]);
                byte[] software = new byte[32];
                if (w.Header.generating_software != null)
                    Array.Copy(w.Header.generating_software, software, Math.Min(32, w.Header.generating_software.Length));
                d.Write(software);
                DateTime now = DateTime.Now;
                d.Write((ushort)now.DayOfYear);
                d.Write((ushort)now.Year);
                d.Write((ushort)HeaderSize);
                // The points follow the header directly, since no other data is written between
                // them.
                d.Write((uint)HeaderSize);
                d.Write((uint)0);
                d.Write(WriteFormat);
                d.Write((ushort)WriteRecordLength);
                d.Write(w.Count);
                // The total is repeated as the first entry of the five per-return counts; the
                // other four are zero.
                d.Write(w.Count);
                d.Write(0u); d.Write(0u); d.Write(0u); d.Write(0u);
                d.Write(w.Header.x_scale_factor);
                d.Write(w.Header.y_scale_factor);
                d.Write(w.Header.z_scale_factor);
                d.Write(w.Header.x_offset);
                d.Write(w.Header.y_offset);
                d.Write(w.Header.z_offset);
                // With no points the extents are written as zeros rather than the starting
                // extremes.
                bool any = w.Count > 0;
                d.Write(any ? w.MaxX : 0.0); d.Write(any ? w.MinX : 0.0);
                d.Write(any ? w.MaxY : 0.0); d.Write(any ? w.MinY : 0.0);
                d.Write(any ? w.MaxZ : 0.0); d.Write(any ? w.MinZ : 0.0);
                d.Flush();
                // The stream is closed only for a live handle; FreeHandle runs in every case.
                w.Output.Close();
            }
            FreeHandle(ref writer);
        }
    }
}
