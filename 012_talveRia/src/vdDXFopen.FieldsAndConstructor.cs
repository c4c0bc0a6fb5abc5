using MiviTro.Serialize;
using MiviTro.Geometry;
using MiviTro.Professional.vdObjects;
using MiviTro.Professional.Constants;
using MiviTro.Professional.ComponentModel;
using MiviTro.Render;
using MiviTro.Generics;
using System.Text;
using MiviTro.Serialize.Dxf;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Threads;
using MiviTro.Professional.ObjectBase;
using MiviTro.Professional.Printing;
using MiviTro.Professional.Exceptions;
using MiviTro.Professional.HatchHelper;
using MiviTro.Professional.Flags;
using MiviTro.Professional.DeviceDescriptions;


namespace talveRia
 {
    /// <summary>
    /// Open dxf file tip
    /// </summary>
    public partial class vdDXFopen
    {
        private DXFResolveList Resolvetypes = new DXFResolveList();
        private BlocksTableList blockslist = new BlocksTableList();
        private ImageTableList Imagelist = new ImageTableList();

        private VisualStyleList VisualStylelist = new VisualStyleList();  
        private vdArray<VisualStyle> VisualStyles = new vdArray<VisualStyle>();
        /// <summary>
        /// New implementations Multi joints in AC1027 and ACAD2013
        /// </summary>

        private vdArray<mMultilineJoints> MultiJoints = new vdArray<mMultilineJoints>();

        /// <summary>
        /// The current record
        /// </summary>
        private DxfRecord CurrentRecord = new DxfRecord();
        
        private StringArray ttffonts = new StringArray();

        /// <summary>
        /// An empty string means no handle has been recorded yet. The dictionary and frame handles
        /// below follow the same rule.
        /// </summary>
        private string LeaderMtextHandle = "";
        private vdArray<vdXRecord> mXrecords = new vdArray<vdXRecord>();
        private vdArray< vdDictionary> mDictionaries = new vdArray<vdDictionary>();

        private string UCSName = ""; 
        private gPoint UCSOrigin = new gPoint(); 
        /// <summary>
        /// The UCS axes start as the world X and Y unit vectors and the origin as the default
        /// point, so a file with no UCS data keeps the world frame.
        /// </summary>
        private gPoint UCSXDir = new gPoint(1,0,0);
        private gPoint UCSYDir = new gPoint(0,1,0);

        /// <summary>
        /// Tolerance for comparing linear values, starting from the library default. It is public
        /// so callers can loosen or tighten it per reader.
        /// </summary>
        public double equality = Globals.DefaultLinearEquality;
        /// <summary>
        /// Starts true and stays so until the first text style record has been handled.
        /// </summary>
        private bool firstTextstyle = true;
        /// <summary>
        /// The open dxf defaault encoding. If text in the file needs a different than the defaults values please use this
        /// </summary>
        public static Encoding Initialencoder = Encoding.GetEncoding(1252);
        /// <summary>
        /// THe default constructor
        /// </summary>
        public vdDXFopen()
        {
        }

        string GroupDictionaryHandle = "";
        string ImagesDictionaryHandle = "";
        string LayersStatesHandle = "";
        string mWIPEOUTFRAMEHandle = "";
    }
}
