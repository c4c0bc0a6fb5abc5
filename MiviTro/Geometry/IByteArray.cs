/*
 * A growable byte array for COM: bytes are added one at a time, as ranges, as hex text or as 16-
 * and 32-bit integers, and are read back as unsigned integers at a position or as arrays and hex
 * strings.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Runtime.InteropServices;
using MiviTro.Serialize;

namespace MiviTro.Geometry
{
    [Guid("69905E79-E760-4A07-8250-B936A25674C5")]
    [ComVisible(true)]
    public interface IByteArray :System.Collections.IEnumerable 
    {
        void AddHexString(string str);
        void AddItem(byte value);
        void AddRange(ByteArray c);
        int Count { get; }
        ushort ReadInt16(int pos);
        uint ReadInt32(int pos); 
		ulong ReadInt64(int pos);
		void RemoveAll();
        void RemoveAt(int index);
        void RemoveLast();
        byte this[int index] { get; }
        byte[] ToByteArray();
        string ToString();
        string ToHexString(int index, int count);

        void CopyFrom(byte[] array);
        /// <summary>
        /// The pointer overload reads Size bytes starting at array, so the caller must supply at
        /// least that many bytes.
        /// </summary>
        unsafe void CopyFrom([In] byte* array, int Size);

        void AddInt16(short value);
        void AddInt32(int value);
    }
}
