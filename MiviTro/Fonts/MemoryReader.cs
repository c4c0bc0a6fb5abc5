/*
 * Reads big-endian integers, fixed-point numbers, ASCII strings and byte blocks from a font byte
 * array, moving a cursor forward after each read. Since this is a struct, copies keep their own
 * positions over the same array reference. The + and - operators give a new reader at an offset
 * and leave the original where it was.
 */
using System;
using System.IO;
using System.Text;

namespace MiviTro.Fonts
{
    internal struct MemoryReader
    {
        private int _memoryPosition;
        private byte[] mFontbytes;

        public MemoryReader(byte[] fontbytes)
        {
            mFontbytes = fontbytes;
            _memoryPosition = 0;
        }


        public MemoryReader(MemoryReader memoryReader)
        {
            mFontbytes = memoryReader.mFontbytes;
            _memoryPosition = memoryReader._memoryPosition;
        }


        /// <summary>
        /// Takes toThisPosition as given, without the range check that the Position setter does.
        /// </summary>
        public MemoryReader(MemoryReader memoryReader, int toThisPosition)
        {
            mFontbytes = memoryReader.mFontbytes;
            _memoryPosition = toThisPosition;
        }




        public byte readByte()
        {
            var ans = mFontbytes[_memoryPosition];
            this.Position += 1;
            return ans;
        }

        public ushort readUShort()
        {
            // Big-endian: bytes 0x01, 0x02 give 0x0102, which is 258.
            var ans = (ushort)((mFontbytes[_memoryPosition] << 8) + mFontbytes[_memoryPosition + 1]);
            this.Position += 2;
            return ans;
        }

        public ulong readULong()
        {
            // Combines four bytes big-endian into an unsigned 32-bit value held in a ulong; 00 01
            // 00 00 gives 65536.
            var ans = ((ulong)mFontbytes[_memoryPosition]) << 24 | (((ulong)mFontbytes[_memoryPosition + 1]) << 16) | (((ulong)mFontbytes[_memoryPosition + 2]) << 8) | mFontbytes[_memoryPosition + 3];

            this.Position += 4;
            return ans;
        }

        public byte[] readBlock(int length)
        {
            byte[] ans = new byte[length];
            for (int i = 0; i < length; i++)
            {
                ans[i] = this.readByte();
            }
            return ans;
        }

        public sbyte readSignedByte()
        {
            return (sbyte)this.readByte();
        }

        public short readShort()
        {
            return (short)this.readUShort();
        }

        /// <summary>
        /// The value is at most 0xFFFFFFFF, so the result is never negative.
        /// </summary>
        public long readLong()
        {
            return (long)this.readULong();
        }

        public int readInt()
        {
            // The cast keeps the low 32 bits, so 0xFFFFFFFF becomes -1 under default unchecked
            // arithmetic.
            return (int)this.readULong();
        }

        public string readString(int length)
        {
            byte[] bytes = readBlock(length);
            // readBlock has already moved the cursor by length bytes.
            return System.Text.Encoding.ASCII.GetString(bytes, 0, length);
        }


        public double readF2Dot14()
        {
            var t = this.readUShort();
            return this.F2Dot14(t);
        }

        public double F2Dot14(UInt16 x)
        {
            ushort b = x;
            // The top two bits, read as signed, give the integer part from -2 to 1, and the low 14
            // bits over 16384 give the fraction; 0x7000 gives 1 + 12288/16384 = 1.75.
            return (((short)b) >> 14) + (((double)(b & 0x3FFF)) / 16384);
        }
        #region public properties
        public int Position
        {
            get
            {
                return this._memoryPosition;
            }
            set
            {
                // A value equal to the length is accepted as end of data; a read from there then
                // fails on array indexing.
                if (value > mFontbytes.Length || value < 0)
                    throw new System.Exception("Stream reading Error.");
                this._memoryPosition = value;
            }
        }

        #endregion
        #region over loading

        /// <summary>
        /// Returns a new reader, so the operand keeps its own position.
        /// </summary>
        public static MemoryReader operator +(MemoryReader a, int deltaPosition)
        {
            return new MemoryReader(a, a.Position + deltaPosition);
        }

        public static MemoryReader operator -(MemoryReader a, int deltaPosition)
        {
            return new MemoryReader(a, a.Position - deltaPosition);
        }


        #endregion




    }
}
