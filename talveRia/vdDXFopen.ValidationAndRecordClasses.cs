using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.IO.Compression;

using MiviTro;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Serialize;
using MiviTro.Professional.Actions;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Components;
using MiviTro.Render;


using MiviTro.Professional.Constants;
using MiviTro.Generics;


using System.Text;

namespace talveRia
{
    /// <summary>
    /// Represents a Dxf open file class.
    /// </summary>
    public partial class vdDXFopen
	{
        /// <summary>
        /// Gets or sets the minimum distance are considered equal between each 3dPolyline vertices.
        /// </summary>
        public double equality = Globals.DefaultLinearEquality;

        private DXFResolveList Resolvetypes = new DXFResolveList();
        private BlocksTableList blockslist = new BlocksTableList();
        private ImageTableList Imagelist = new ImageTableList();

        /// <summary>
        /// This is the old approach to keep visual style properties
        /// </summary>
        private VisualStyleList VisualStylelist = new VisualStyleList();
        /// <summary>
        /// This is the new manager to keep visual style properties
        /// </summary>
        private vdArray<VisualStyle> VisualStyles = new vdArray<VisualStyle>();
        
        /// <summary>
        /// Represents a list of multiline joints for solids regen
        /// </summary>
        private vdArray<mMultilineJoints> MultiJoints = new vdArray<mMultilineJoints>();

        private DxfRecord CurrentRecord = new DxfRecord();
        private StringArray ttffonts = new StringArray();

        /// <summary>
        /// Handle of leader object when reading a dimension'sleader line and we encounter a text
        /// </summary>
        private string LeaderMtextHandle = "";
        /// <summary>
        /// Only the handles of the blocks are kept, not the block objects.
        /// </summary>
        private vdArray<string> DeletedBlocksFromDimension = new vdArray<string>();  //we just keep the handles


        private MiviTro.Generics.vdArray<vdXRecord> mXrecords = new MiviTro.Generics.vdArray<vdXRecord>();
        private MiviTro.Generics.vdArray<vdDictionary> mDictionaries = new MiviTro.Generics.vdArray<vdDictionary>();

        private string UCSName = "";
        private gPoint UCSOrigin = new gPoint();
        /// <summary>
        /// The UCS axes start as the world X and Y axes with the origin at zero.
        /// </summary>
        private gPoint UCSXDir = new gPoint(1, 0, 0);
        private gPoint UCSYDir = new gPoint(0, 1, 0);
        private bool firstTextstyle = true;
        private Dictionary<string, vdFigure> mInsertclipBoundaries = new Dictionary<string, vdFigure>();

        /// <summary>
        /// Dicitionary handle that points on group collection
        /// </summary>
        private string GroupDictionaryHandle = "";
        /// <summary>
        /// Dicitionary handle that points on images collection
        /// </summary>
        private string ImagesDictionaryHandle = "";
        /// <summary>
        /// Dicitionary handle that points on layers states collection
        /// </summary>
        private string LayersStatesHandle = "";
        /// <summary>
        /// Wipeout frame handle stored as a blob in xdata
        /// </summary>
        private string mWIPEOUTFRAMEHandle = "";
        /// <summary>
        /// The Enconding that is used as initial to read strings in codepage.
        /// </summary>
        internal Encoding Initialencoder = Encoding.UTF8;
        

		//fuction that checks where the stream is uft8 or not 
		private bool IsUtf8(Stream stream)
		{
			// Start with a 32768-byte buffer and double it until a single read returns fewer bytes
			// than requested, so the whole stream ends up in one buffer (32768, 65536, 131072 and
			// so on).
			int k = 32768;
			byte[] buffer;
			int count;
			while (true)
			{
				buffer = new byte[k];
				// Each pass rewinds to the start, so the stream must be seekable and every pass
				// re-reads it from byte zero.
				stream.Seek(0,SeekOrigin.Begin);
				count = stream.Read(buffer, 0, k);
				if (count<k)
					break;
				 
					k = k*2;
				// Doubling past int.MaxValue wraps k to a negative value, which ends the loop.
				if (k<0)
					break;				
				buffer = null;
				
			}
			return  IsUtf8(buffer, count);
		}
		/// <summary>
		/// The buffer is valid only if every sequence from offset 0 up to length decodes; one bad
		/// sequence makes the whole buffer invalid.
		/// </summary>
		private static bool IsUtf8(byte[] buffer, int length) 
		{
			int position = 0;
			int bytes = 0; 
			while (position < length)
			{ 
			if (!IsValid(buffer, position, length, ref bytes)) 
				return false; 
				// IsValid reports through bytes how far to step to the next sequence, which is 1
				// to 4 on success.
				position += bytes; 
			}
			return true; 
		}
		/// <summary>
		/// Checks one UTF-8 sequence starting at position and sets bytes to its length, or to 0
		/// when it fails.
		/// </summary>
		private static bool IsValid(byte[] buffer, int position, int length, ref int bytes)
		{ 
			if (length > buffer.Length) 
				throw new ArgumentException("Invalid length"); 
			// A position past the end counts as valid with zero bytes consumed.
			if (position > length - 1) 
			{ 
				bytes = 0; 
				return true; 
			} 
			byte ch = buffer[position]; 
			//ASCII encoding range is 0x00 - 0x7F. 
			if (ch <= 0x7F) 
			{ 
				bytes = 1; 
				return true; 
			} 
			// Lead bytes start at 0xC2 because 0xC0 and 0xC1 could only encode overlong forms of
			// ASCII.
			if ((ch >= 0xC2) && (ch <= 0xDF)) 
			{ 
				// Sequences that reach the end of the counted data are rejected before any
				// trailing byte is read.
				if (position >= length - 2) 
				{ 
					bytes = 0; 
					return false; 
				}
				if ((buffer[position + 1] < 0x80) || (buffer[position + 1] > 0xBF)) 
				{ 
					bytes = 0; 
					return false; 
				} 
				bytes = 2; 
				return true; 
			} 
			if (ch == 0xE0) 
			{ 
				if (position >= length - 3) 
				{ 
					bytes = 0; 
					return false; 
				} 
				// After 0xE0 the second byte must be 0xA0 to 0xBF, which rules out overlong
				// three-byte forms.
				if ((buffer[position + 1] < 0xA0) || (buffer[position + 1] > 0xBF) || (buffer[position + 2] < 0x80) || (buffer[position + 2] > 0xBF)) 
				{ 
					bytes = 0; 
					return false; 
				} 
				bytes = 3; 
				return true; 
			} 
			if ((ch >= 0xE1) && (ch <= 0xEF)) 
			{ 
				if (position >= length - 3) 
				{ 
					bytes = 0; 
					return false; 
				} 
				if ((buffer[position + 1] < 0x80) || (buffer[position + 1] > 0xBF) || (buffer[position + 2] < 0x80) || (buffer[position + 2] > 0xBF)) 
				{ 
					bytes = 0; 
					return false; 
				} 
				bytes = 3; 
				return true; 
			} 
			if (ch == 0xF0) 
			{ 
				if (position >= length - 4) 
				{ 
					bytes = 0; 
					return false; 
				} 
				// After 0xF0 the second byte must be 0x90 to 0xBF, which rules out overlong
				// four-byte forms.
				if ((buffer[position + 1] < 0x90) || (buffer[position + 1] > 0xBF) || (buffer[position + 2] < 0x80) || (buffer[position + 2] > 0xBF) || (buffer[position + 3] < 0x80) || (buffer[position + 3] > 0xBF)) 
				{ 
					bytes = 0; 
					return false; 
				} 
				bytes = 4; 
				return true; 
			} 
			if (ch == 0xF4) 
			{ 
				if (position >= length - 4) 
				{ 
					bytes = 0; 
					return false; 
				} 
				// After 0xF4 the second byte is limited to 0x80 to 0x8F, which keeps code points
				// at or below U+10FFFF.
				if ((buffer[position + 1] < 0x80) || (buffer[position + 1] > 0x8F) || (buffer[position + 2] < 0x80) || (buffer[position + 2] > 0xBF) || (buffer[position + 3] < 0x80) || (buffer[position + 3] > 0xBF)) 
				{ 
					bytes = 0; 
					return false; 
				} 
				bytes = 4; 
				return true; 
			} 
			if ((ch >= 0xF1) && (ch <= 0xF3)) 
			{ 
				if (position >= length - 4) 
				{ 
					bytes = 0; 
					return false; 
				} 
				if ((buffer[position + 1] < 0x80) || (buffer[position + 1] > 0xBF) || (buffer[position + 2] < 0x80) || (buffer[position + 2] > 0xBF) || (buffer[position + 3] < 0x80) || (buffer[position + 3] > 0xBF)) 
				{ 
					bytes = 0; 
					return false; 
				} 
				bytes = 4; 
				return true; 
			} 
			// Stray continuation bytes (0x80 to 0xC1) and lead bytes 0xF5 to 0xFF reach this point
			// and are rejected.
			return false; 
        }
    }


    //Custom string equalty comparer that is not sensitive on cases
    internal class vdStringEqualityComparer : IEqualityComparer<string>
    {
        public bool Equals(string x, string y)
        {
            return String.Compare(x, y, true) == 0;
        }
        /// <summary>
        /// Hashing the lower-cased string makes strings that compare equal ignoring case land on
        /// the same hash. A null key throws here.
        /// </summary>
        public int GetHashCode(string obj)
        {
            return obj.ToLower().GetHashCode();
        }
    }


    #region "Internal classes definitions that are used by the Dxf open class"
    //handles
    internal class BlkRecord
    {
        public String name = "";
        public String handle = "";
        public BlkRecord(string _name, string _handle)
        {
            name = _name;
            handle = _handle;
        }
    }

    //handles
    internal class RecordList : vdArray<BlkRecord>
    {
        /// <summary>
        /// The name match is case-sensitive and returns the first matching record. An empty string
        /// means no block has that name.
        /// </summary>
        public string FindHandleFromBlockTable(string name)
        {
            foreach (BlkRecord r in this)
            {
                if (r.name == name) return r.handle;
            }
            return "";
        }
    }


    //image definitions for images 
    internal class ImageRecord
    {
        public string Handle = "";
        public string ImageHandle = "";
        public string DefName = "";
        public string ImageFilename = "";
        public ImageRecord(string _Handle,string _ImageHandle,string _DefName,string _ImageFilename)
        {
            Handle=_Handle;
            ImageHandle=_ImageHandle;
            DefName=_DefName;
            ImageFilename=_ImageFilename;
        }
    }
    internal class ImageRecordList : vdArray<ImageRecord>
    {
        public bool FindHandle(string handle)
        {
            foreach (ImageRecord r in this)
                if (r.Handle==handle) 
                    return true;
            return false;
        }
        /// <summary>
        /// Returns the first record whose definition name matches exactly, or null when there is
        /// none.
        /// </summary>
        public ImageRecord FindDefName(string name)
        {
            foreach (ImageRecord r in this)
                if (r.DefName==name) 
                        return r;
            return null;
        }
    }
    #endregion
}
