/*
 * Describes a text style and resolves it lazily into one of three font kinds, taking the first
 * that loads: an SHX shape font, an outline font read from a .ttf file when outline drawing is
 * requested, or a GDI+ font family. Every metric property calls Calculate, which does nothing once
 * a font is loaded. The FontFile, SHXBigFontFile and Extra setters call Update, which clears the
 * loaded font (except on table copies) so the next read recomputes. Calculated styles are copied
 * into a process-wide table keyed by font file, big font, code page and bold flag, and later
 * styles with the same key copy their metrics and per-character shape cache from that entry
 * instead of reloading. Static helpers map code page choices to .NET encodings, reverse
 * right-to-left text and read the TrueType font list from the Windows registry.
 */
using System;
using System.IO;
using System.ComponentModel;
using System.Drawing; //FontFamily

using System.Runtime.InteropServices;


namespace MiviTro.Render
{
    /// <summary> 
    /// A TextStyle is usually a value for the TEXT command in commandline. 
    /// It holds the Font, the size, the obliquing angle, and several other 
    /// parameters that customize the textStyle. 
    /// </summary>
    [Guid("D2B3AFDD-74C4-4e9a-81DB-9D3ACF45F51E")]
    [ComVisible(true)]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IgrTextStyle))]
    public class grTextStyle : BaseObject, IgrTextStyle
    {
        #region enums
        /// <summary>
        /// 
        /// </summary>
        [Guid("B146C349-897B-4BCA-B06E-FCD7FC61B244")]
        [ComVisible(true)]
        [TypeConverter(typeof(MiviTro.Serialize.EnumTypeConverter))]
        [Editor(typeof(MiviTro.Serialize.FlagEnumUIEditor), typeof(System.Drawing.Design.UITypeEditor))]
        public enum VdConstCodePage
        {
            /// <summary>
            /// 
            /// </summary>
            SYSTEM=0,
            /// <summary>
            /// 
            /// </summary>
            ascii=1,
            /// <summary>
            /// 
            /// </summary>
            iso8859_1=2,
            /// <summary>
            /// 
            /// </summary>
            iso8859_2=3,
            /// <summary>
            /// 
            /// </summary>
            iso8859_3=4,
            /// <summary>
            /// 
            /// </summary>
            iso8859_4=5,
            /// <summary>
            /// 
            /// </summary>
            iso8859_5=6,
            /// <summary>
            /// 
            /// </summary>
            iso8859_6=7,
            /// <summary>
            /// 
            /// </summary>
            iso8859_7=8,
            /// <summary>
            /// 
            /// </summary>
            iso8859_8=9,
            /// <summary>
            /// 
            /// </summary>
            iso8859_9=10,
            /// <summary>
            /// 
            /// </summary>
            dos437=11,
            /// <summary>
            /// 
            /// </summary>
            dos850=12,
            /// <summary>
            /// 
            /// </summary>
            dos852=13,
            /// <summary>
            /// 
            /// </summary>
            dos855=14,
            /// <summary>
            /// 
            /// </summary>
            dos857=15,
            /// <summary>
            /// 
            /// </summary>
            dos860=16,
            /// <summary>
            /// 
            /// </summary>
            dos861=17,
            /// <summary>
            /// 
            /// </summary>
            dos863=18,
            /// <summary>
            /// 
            /// </summary>
            dos864=19,
            /// <summary>
            /// 
            /// </summary>
            dos865=20,
            /// <summary>
            /// 
            /// </summary>
            dos869=21,
            /// <summary>
            /// 
            /// </summary>
            dos932=22,
            /// <summary>
            /// 
            /// </summary>
            mac_roman=23,
            /// <summary>
            /// 
            /// </summary>
            big5=24,
            /// <summary>
            /// 
            /// </summary>
            ksc5601=25,
            /// <summary>
            /// 
            /// </summary>
            johab=26,
            /// <summary>
            /// 
            /// </summary>
            dos866=27,
            /// <summary>
            /// 
            /// </summary>
            ansi_1250=28,
            /// <summary>
            /// 
            /// </summary>
            ansi_1251=29,
            /// <summary>
            /// 
            /// </summary>
            ansi_1252=30,
            /// <summary>
            /// 
            /// </summary>
            gb2312=31,
            /// <summary>
            /// 
            /// </summary>
            ansi_1253=32,
            /// <summary>
            /// 
            /// </summary>
            ansi_1254=33,
            /// <summary>
            /// 
            /// </summary>
            ansi_1255=34,
            /// <summary>
            /// 
            /// </summary>
            ansi_1256=35,
            /// <summary>
            /// 
            /// </summary>
            ansi_1257=36,
            /// <summary>
            /// 
            /// </summary>
            ansi_874=37,
            /// <summary>
            /// 
            /// </summary>
            ansi_932=38,
            /// <summary>
            /// 
            /// </summary>
            ansi_936=39,
            /// <summary>
            /// 
            /// </summary>
            ansi_949=40,
            /// <summary>
            /// 
            /// </summary>
            ansi_950=41,
            /// <summary>
            /// 
            /// </summary>
            ansi_1361=42,
            /// <summary>
            /// 
            /// </summary>
            ansi_1200=43,
            /// <summary>
            /// 
            /// </summary>
            ansi_1258=44,
            /// <summary>
            /// 
            /// </summary>
            DrawingDefault = 45
        };

        #endregion enums

        #region ctor
        /// <summary>
        /// Its constructor registers the code-pages encoding provider so that Encoding.GetEncoding
        /// can resolve legacy code page numbers on runtimes that do not include them by default;
        /// any exception from the registration is swallowed.
        /// </summary>
        private class Init
        {
            public Init()
            {
                try
                {
                    System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance);
                }
                catch { }
            }
        };
        /// <summary>
        /// Static field initializers run in declaration order, so this instance is created, and the
        /// provider registered, before DefaultEncoding below is initialized with GetEncoding(0).
        /// </summary>
        private static Init sinit = new Init();
        #region codepages

        /// <summary>
        /// Maps each VdConstCodePage value to the code page number passed to Encoding.GetEncoding;
        /// the array position equals the enum value, so the two must change together. Entries of 0
        /// (SYSTEM, ascii and DrawingDefault) select the system default encoding, and 932, 949, 950
        /// and 1361 each appear under two enum names.
        /// </summary>
        static int[] wincode = new int[]
            {
	           0,
	           0,
	           28591,
	           28592,
	           28593,
	           28594,
	           28595,
	           28596,
	           28597,
	           28598,
	           28599,
	           437,
	           850,
	           852,
	           855,
	           857,
	           860,
	           861,
	           863,
	           864,
	           865,
	           869,
	           932,
	           10000,
	           950,
	           949,
	           1361,
	           866,
	           1250,
	           1251,
	           1252,
	           20936,
	           1253,
	           1254,
	           1255,
	           1256,
	           1257,
	           874,
	           932,
	           936,
	           949,
	           950,
	           1361,
	           1200,
	           1258,
	           0
            };

        static object static_lock = new object();
        /// <summary>
        /// Cached result of SystemCodePage. SYSTEM doubles as "not yet found", so if the system
        /// code page is missing from wincode this stays unset and the search repeats on every call.
        /// </summary>
        static VdConstCodePage mSystemVDFCodePage = VdConstCodePage.SYSTEM;

        /// <summary>
        /// SYSTEM code page id
        /// </summary>
        /// <returns>
        /// </returns>
        static public VdConstCodePage SystemCodePage()
        {
            lock (static_lock)
            {
                if (mSystemVDFCodePage != VdConstCodePage.SYSTEM)
                    return mSystemVDFCodePage;
                try
                {
                    // The system default encoding's CodePage is matched against wincode and the
                    // first matching index is cached: 1252 gives index 30, ansi_1252, and 932
                    // gives dos932 at index 22 rather than ansi_932 at 38.
                    System.Text.Encoding sysen = System.Text.Encoding.GetEncoding(0);
                    for (int i = 0; i < wincode.Length; i++)
                    {
                        if (wincode[i] == sysen.CodePage)
                        {
                            mSystemVDFCodePage = (VdConstCodePage)i;
                            break;
                        }
                    }
                }
                catch { }
                // SYSTEM is returned when nothing matched or the encoding lookup threw.
                return mSystemVDFCodePage;
            }
        }

        /// <summary>
        /// returns the encodingpage code for the specified winCodePage
        /// </summary>
        /// <param name="codepage"></param>
        /// <returns></returns>
        static public int asWinCodePage(int codepage)
        {
            // obtain the max code page.
            int maxcodepage = wincode.Length - 1;
            // Clamps the value into the table's range: asWinCodePage(30) returns 1252, while -5
            // reads index 0 and 99 reads the last index, 45, both of which hold 0, the system
            // default.
            int idx = codepage;

            if (idx < 0)
                idx = 0;
            if (idx > maxcodepage)
                idx = maxcodepage;

            return wincode[idx];
        }

        internal static System.Text.Encoding DefaultEncoding = System.Text.Encoding.GetEncoding(0);
        #endregion codepages

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        public static grTextStyle GetDefaultRes()
        {
            // Builds the table key for default.shx with no big font and the SYSTEM code page,
            // which traces to "default.shx_system"; a style already registered under it is
            // returned without any loading.
            string gStyleName = AsGlobalsString("default.shx", "",
                VdConstCodePage.SYSTEM, null);
            grTextStyle frst = FindFromGlobals(gStyleName);
            if (frst != null)
                return frst;

            // A temporary style is filled by hand from the default shape font rather than through
            // Calculate, using the same metric formulas Calculate applies to SHX fonts.
            grTextStyle ResNoteStyle = new grTextStyle();
            ResNoteStyle.mShx = grShx.GetDefaultRes();
            if (ResNoteStyle.mShx != null)
            {

                ResNoteStyle.mAscent = ResNoteStyle.mShx.Ascent;
                ResNoteStyle.mDescent = ResNoteStyle.mShx.Descent;
                ResNoteStyle.mFontFile = ResNoteStyle.mShx.ShxFileName;

                ResNoteStyle.mEmHeight = ResNoteStyle.mAscent + ResNoteStyle.mDescent;
                ResNoteStyle.mFamilyAscent = ResNoteStyle.mAscent;
                ResNoteStyle.mFamilyDescent = ResNoteStyle.mDescent;

                // Line spacing is five thirds of the ascent and a space is half of it: an ascent
                // of 6 gives spacing 10, space width 3 and a top-left offset of -6.
                ResNoteStyle.mLineSpacing = ResNoteStyle.mAscent * 5.0 / 3.0;
                ResNoteStyle.mTopLeftOffsetX = 0;
                ResNoteStyle.mTopLeftOffsetY = -ResNoteStyle.mAscent;
                ResNoteStyle.mSpaceWidth = ResNoteStyle.mAscent / 2;
                ResNoteStyle.mSpaceToNextChar = ResNoteStyle.mShx.SpaceToNextChar();
                // Registers a copy under the default.shx key, so the first lookup above succeeds
                // on later calls.
                ResNoteStyle.AddStyleToGlobals(gStyleName);
            }
            else
            {
                // Without a default shape font the style falls back to the default family;
                // Calculate then registers the result itself.
                ResNoteStyle.FontFile = DefaultTTFName;
                ResNoteStyle.Calculate();
            }
            // The copy registered in the global table is returned, and the temporary is only used
            // to build the key, then disposed. FindFromGlobals returns null if the key was never
            // registered, for example when the fallback font failed to calculate.
            grTextStyle globalStyle = FindFromGlobals(ResNoteStyle.AsGlobalsString(ResNoteStyle.Extra));
            ResNoteStyle.Dispose();
            return globalStyle;
        }

        /// <summary>
        /// 
        /// </summary>
        public virtual string OwnerStyleName
        {
            // The base style reports an empty owner name; subclasses may override it.
            get { return ""; }
        }

        /// <summary>
        /// Each style owns its own shape-font object, and both constructors point it back at the
        /// style.
        /// </summary>
        grShx mShx = new grShx();
        /// <summary>
        /// mshx is owned by it.
        /// </summary>
        public grTextStyle()
            : base()
        {
            mShx.mOwnerStyle = this;
        }
        public grTextStyle(string fontfile)
            : base()
        {
            mShx.mOwnerStyle = this;
            // Goes through the FontFile setter, so a null or blank name becomes DefaultTTFName and
            // spaces are trimmed.
            FontFile = fontfile;
        }
        //---------------------------------------------------------------
        // Find Name & Nomber
        public bool FindShxShapeNumber(string description, out ushort shapeNumber)
        {
            // Calculate runs first so the shape file named by FontFile has been loaded into mShx
            // before it is searched.
            Calculate();
            return mShx.FindShxShapeNumber(description, out shapeNumber);
        }
        public bool FindShxShapeName(ushort shapeNumber, out string shapeName)
        {
            Calculate();
            return mShx.FindShxShapeName(shapeNumber, out shapeName);
        }
        public static bool IsBigFont(string filename)
        {
            return grShx.IsBigFont(filename);
        }
        /// <summary>
        /// Thickness handed to the shape font when SHX text is drawn; DrawString sets it for one
        /// draw and then resets it to 0.
        /// </summary>
        private double mThickness;

        /// <summary>
        /// 
        /// </summary>
        public double Thickness
        {
            get { return mThickness; }
            set { mThickness = value; }
        }
        public const string DefaultTTFName = "Arial";
        #endregion ctor

        #region attributes

        /// <summary>
        /// Selects the encoding returned by CharacterEnconding and forms the last part of the
        /// globals key.
        /// </summary>
        grTextStyle.VdConstCodePage mBigShxDrawingCodePage = grTextStyle.VdConstCodePage.SYSTEM;

        /// <summary>
        /// Kept non-null and trimmed by the setter, which replaces null or blank input with
        /// DefaultTTFName.
        /// </summary>
        private string mFontFile = DefaultTTFName;
        private string mSHXBigFontFile = "";
        grTextStyleExtra mExtra = new grTextStyleExtra();
        /// <summary>
        /// Outline font loaded from a .ttf file only while Extra.DrawOutline is set;
        /// MatchProperties shares it by reference rather than copying it.
        /// </summary>
        private MiviTro.DrawElements.grFont mTTFont = null;
        /// <summary>
        /// GDI+ font created in Calculate with the em height as its pixel size, so its units equal
        /// the family's design units; MatchProperties gives each style its own clone.
        /// </summary>
        private System.Drawing.Font mDrawFont = null;
        private string mGlobalName = "";
        private double mAscent = 0, mDescent = 0;
        private double mEmHeight = 0;
        private double mTopLeftOffsetX = 0, mTopLeftOffsetY = 0;
        private double mSpaceWidth = 0;
        private double mSpaceToNextChar = 0;
        private double mLineSpacing = 0;
        private double mFamilyAscent = 0, mFamilyDescent = 0;
        /// <summary>
        /// True only on copies stored in the global table; Update returns at once for them.
        /// </summary>
        private bool mIsGlobal = false;
        /// <summary>
        /// When set, FindFile and FindTTFName defer to this style; GlobalStyle sets it on a
        /// temporary style.
        /// </summary>
        private grTextStyle mReference = null;
        private System.Text.Encoding mEncoding = null;
        /// <summary>
        /// Cached globals key without the bold suffix; Update clears it.
        /// </summary>
        private string mAsGlobalsString = null;

        /// <summary>
        /// Per-character shape data, filled on demand by getShapeInfo and FIllShapes. Lookups
        /// prefer the matching table entry's cache, so styles sharing a key share one cache.
        /// </summary>
        System.Collections.Generic.Dictionary<char, TrueTypeAnalyzer.ShapeInfo> shapeLists =
            new System.Collections.Generic.Dictionary<char, TrueTypeAnalyzer.ShapeInfo>();
        #endregion attributes

        #region overrides

        /// <summary>
        /// 
        /// </summary>
        public override void Dispose()
        {
            // The graphics lists of cached shapes are deleted before the base disposal, and the
            // reference style is released last.
            ClearShapeLists();
            base.Dispose();
            mReference = null;
        }

        /// <summary>
        /// 
        /// </summary>
        public virtual void Update()
        {
            // Table copies are shared by many styles and are not reset here; UpdateGlobals and
            // DisposeGlobals handle them.
            if (mIsGlobal) return; //all the global are clear
            lock (this)
            {
                // Cached shapes are only marked for rebuild, so their entries survive the reset.
                UpdateShapeLists();
                mTTFont = null;
                if (mShx != null)
                    mShx.Clear();
                // With all three font slots emptied, PureIsClear becomes true and the next
                // Calculate reloads from the current FontFile, big font and Extra.
                if (mDrawFont != null)
                    mDrawFont.Dispose();
                mDrawFont = null;
                mAscent = 0; mDescent = 0;
                mEmHeight = 0;
                mTopLeftOffsetX = 0; mTopLeftOffsetY = 0;
                mSpaceWidth = 0;
                mSpaceToNextChar = 0;
                mLineSpacing = 0;
                mFamilyAscent = 0; mFamilyDescent = 0;
                // Drops the encoding and key caches so they are rebuilt from the current settings.
                mEncoding = null;
                mAsGlobalsString = null;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        /// <remarks>The character encoding used to map the character values
        /// of the text that is drawn with this <seealso cref="grTextStyle"/>.</remarks>
        public System.Text.Encoding CharacterEnconding
        {
            get
            {
                if (mEncoding == null)
                {
                    // An enum's GetHashCode returns its integer value, so this looks up the
                    // VdConstCodePage value: ansi_1251, 29, maps to code page 1251, and SYSTEM
                    // maps to 0, the system default.
                    int d = asWinCodePage(this.BigShxDrawingCodePage.GetHashCode());
                    try
                    {
                        mEncoding = System.Text.Encoding.GetEncoding(d);
                    }
                    catch
                    {
                        // A code page the runtime cannot provide falls back to the system default
                        // encoding.
                        mEncoding = System.Text.Encoding.GetEncoding(0);
                    }
                }
                return mEncoding;
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public virtual grTextStyle.VdConstCodePage BigShxDrawingCodePage
        {
            get { return mBigShxDrawingCodePage; }
            // Stores the value without calling Update, so a cached encoding and globals key keep
            // their old values until Update clears them.
            set { mBigShxDrawingCodePage = value; }
        }
        #endregion overrides

        #region TextSpecific properties

        /// <summary>
        /// 
        /// </summary>
        public double Ascent
        {
            get
            {
                Calculate();

                // A zero ascent is replaced by 1 and stored, so callers that divide by it, such as
                // the scale factor in DrawString, get a finite result.
                if (mAscent == 0)
                    mAscent = 1;
                return mAscent;
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public double Descent
        {
            get
            {
                Calculate();
                return mDescent;
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public float EmHeight
        {
            get
            {
                Calculate();
                return (float)mEmHeight;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double SpaceWidth
        {
            get
            {
                Calculate();
                return mSpaceWidth;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double SpaceToNextChar
        {
            get
            {
                Calculate();
                return mSpaceToNextChar;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double LineSpacing
        {
            get
            {
                Calculate();
                return mLineSpacing;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double FamilyAscent
        {
            get
            {
                Calculate();
                return mFamilyAscent;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double FamilyDescent
        {
            get
            {
                Calculate();
                return mFamilyDescent;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double TopLeftOffsetX
        {
            get
            {
                Calculate();
                return mTopLeftOffsetX;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public double TopLeftOffsetY
        {
            get
            {
                Calculate();
                return mTopLeftOffsetY;
            }
        }
        /// <summary>
        /// 
        /// </summary>
        public FontFamily FontFamily
        {
            get
            {
                Calculate();
                // Null for SHX and outline-font styles, which have no GDI+ font.
                if (mDrawFont == null)
                    return null;
                return mDrawFont.FontFamily;
            }
        }
        /// <summary>
        /// Mirrors a single word only when it contains a right-to-left character; other words come
        /// back in their original order.
        /// </summary>
        static char[] ReverseRightToLeftWord(string str)
        {
            char[] result = str.ToCharArray();
            if (IsRightToLeftText(result)) Array.Reverse(result);
            return result;
        }
        static bool IsRightToLeftText(string str)
        {
            return IsRightToLeftText(str.ToCharArray());
        }
        static bool IsRightToLeftText(char[] chrs)
        {
            for (int i = 0; i < chrs.Length; i++)
            {
                // Any character strictly between 0x58F and 0x700, the Unicode Hebrew and Arabic
                // blocks, marks the whole text as right-to-left.
                if (chrs[i] > 0x58f && chrs[i] < 0x700) return true;
            }
            return false;
        }


        internal string RightToLeftReverse(string str)
        {
            // Text without right-to-left characters is returned unchanged; otherwise
            // StringToCharArray reverses it, except for SHX styles, whose shape font converts it
            // instead.
            if (!IsRightToLeftText(str)) return str;

            return new string(StringToCharArray(str, true));
        }
        /// <summary>
        /// try to do right to left reversing . Blocks of arabic letters will change. That function
        /// takes into account the words spaces.
        /// </summary>
        /// <param name="str">string we want to reverce arabic if any has</param>
        /// <returns>reversed string.</returns>
        public static string TryAsRightToLeft(string str)
        {
            // Static form that does not depend on a font: it reverses whenever a right-to-left
            // character is present.
            if (!IsRightToLeftText(str)) return str;

            return new string(RightToLeftReverseChrs(str));
        }
        static char[] RightToLeftReverseChrs(string str)
        {
            char[] C = str.ToCharArray();
            if (!IsRightToLeftText(C))
                return C;
            System.Collections.Generic.List<char> res = new System.Collections.Generic.List<char>();
            // Word order is reversed and each right-to-left word is mirrored, while other words
            // keep their letters: "ab", a space, then an Arabic word x1x2x3 becomes x3x2x1, a
            // space, "ab". Runs of spaces produce empty words, so the number of spaces is kept.
            string[] words = str.Split(' ');
            Array.Reverse(words);
            int c = 0;
            foreach (string word in words)
            {
                c++;
                res.AddRange(ReverseRightToLeftWord(word));
                if (c < words.Length) res.Add(' ');
            }
            
            return res.ToArray();
        }
        public char[] StringToCharArray(string str, bool TryReverseRightToLeft = false)
        {
            // Non-SHX styles use the string's own characters, reversed for right-to-left text only
            // on request; SHX styles always use the shape font's conversion and ignore the flag.
            if (!IsSHX)
            {
                char[] result = str.ToCharArray();
                if (TryReverseRightToLeft)
                {
                    return RightToLeftReverseChrs(str);
                }
                return result;
            }
            return mShx.StringToCharArray(str);
        }
        /// <summary>
        /// Selected drawing font.
        /// </summary>
        public System.Drawing.Font DrawFont
        {
            get
            {
                Calculate();
                return mDrawFont;
            }
        }
        /// <summary>
        /// is it the big-font from shx file
        /// </summary>
        public bool IsSHXBig
        {
            get
            {
                if (!IsSHX)
                    return false;
                return mShx.IsBig();
            }
        }
        /// <summary>
        /// is it the shx-font text style
        /// </summary>
        public bool IsSHX
        {
            get
            {
                Calculate();
                // SHX only when a shape file loaded and neither other font kind is set; reading it
                // calls Calculate and so may load a font.
                return !mShx.IsClear() && mDrawFont == null && mTTFont == null;
            }
        }
        /// <summary>
        /// is it the native font text style
        /// </summary>
        public bool IsgrFont
        {
            get
            {
                Calculate();
                return mTTFont != null;
            }
        }

        public bool IsStandardTTF
        {
            get
            {
                return !IsSHX && !IsgrFont && DrawFont != null;
            }
        }

        /// <summary>
        /// 
        /// </summary>
        public MiviTro.DrawElements.grFont SelectedTrueTypeFont
        {
            get
            {
                Calculate();
                return mTTFont;
            }
        }
        // empty text style
        /// <summary>
        /// 
        /// </summary>
        public bool IsClear()
        {
            Calculate();
            return PureIsClear();
        }
        /// <summary>
        /// Same test as IsClear but without Calculate, so Calculate can call it without recursing;
        /// true means no font of any kind is loaded.
        /// </summary>
        private bool PureIsClear()
        {
            return mShx.IsClear() && mDrawFont == null && mTTFont == null;
        }
        #endregion TextSpecific properties

        #region helpers
        /// <summary>
        /// 
        /// </summary>
        /// <param name="fileName"></param>
        /// <returns></returns>
        protected virtual string FindFile(string fileName)
        {
            // A temporary style built by GlobalStyle finds files exactly as its source style does.
            if (mReference != null)
                return mReference.FindFile(fileName);

            try
            {
                // Relative names resolve against the current directory; a missing file, or a name
                // FileInfo rejects, gives null.
                System.IO.FileInfo finf = new System.IO.FileInfo(fileName);
                if (finf.Exists) return finf.FullName;
            }
            catch { }
            return null;
        }

        protected virtual string FindTTFName(string name)
        {
            // Without a reference the name is used unchanged as the family name.
            if (mReference != null)
                return mReference.FindTTFName(name);

            return name;
        }
        #endregion helpers

        #region Global Styles
        /// <summary>
        /// Disposes every table entry and empties the table; styles that already copied metrics
        /// from an entry keep their own copies.
        /// </summary>
        public static void DisposeGlobals()
        {
            foreach (System.Collections.Generic.KeyValuePair<string, grTextStyle> kvp in gStyles.globals)
            {
                kvp.Value.Dispose();
            }
            gStyles.globals.Clear();
        }
        public static void UpdateGlobals()
        {
            //global styles should be cleared 
            foreach (System.Collections.Generic.KeyValuePair<string, grTextStyle> kvp in gStyles.globals)
            {
                // Update skips table copies, so their shape lists are deleted here instead and
                // rebuilt on next use.
                kvp.Value.ClearShapeLists();
            }
        }


        private class GlobalStyles
        {
            /// <summary>
            /// When the holder is finalized, every table entry is disposed.
            /// </summary>
            ~GlobalStyles()
            {
                DisposeGlobals();
            }

            public System.Collections.Generic.Dictionary<string, grTextStyle> globals =
                new System.Collections.Generic.Dictionary<string, grTextStyle>();
        }
        /// <summary>
        /// One table shared by all styles; AddStyleToGlobals and FindFromGlobals lock its
        /// dictionary.
        /// </summary>
        static GlobalStyles gStyles = new GlobalStyles();

        internal string AsGlobalsString(grTextStyleExtra extra)
        {
            if (extra == null) extra = Extra;
            // Only the bold flag of extra affects the key, appended outside the cache: "Arial"
            // with the SYSTEM code page gives "arial_system", and "arial_system_bold" when bold.
            // Other Extra settings, such as DrawOutline, do not change the key.
            if (mAsGlobalsString == null)
                mAsGlobalsString = AsGlobalsString(this.FontFile,
                    this.SHXBigFontFile, this.BigShxDrawingCodePage, extra);
            string res = mAsGlobalsString;
            if (extra.Bold)
                res += "_bold";
            return res;
        }
        private static string AsGlobalsString(string FontFile,
            string SHXBigFontFile, grTextStyle.VdConstCodePage BigShxDrawingCodePage,
            grTextStyleExtra extra)
        {
            // Directories are dropped: a path ending in Txt.shx, with big font "bigfont.shx" and
            // code page ansi_1252, gives "txt.shx_bigfont_ansi_1252". Spaces become underscores
            // and the key is lower-cased.
            if (FontFile == "")
                FontFile = DefaultTTFName;
            FontFile = FontFile.Trim();
            SHXBigFontFile = SHXBigFontFile.Trim();
            string res = "";
            string ext = "";

            try
            {
                ext = Path.GetExtension(FontFile);
            }
            catch { }
            try
            {
                res += Path.GetFileNameWithoutExtension(FontFile);
            }
            catch { }
            // If no file name can be taken, the key is "arial" without the code page.
            if (res == "")
                return DefaultTTFName.ToLower();

            res += ext;

            // The big font joins the key only when the main font has a .shx extension, compared
            // case-insensitively.
            if (string.Compare(ext, ".shx", true) == 0)
            {
                try
                {
                    if (SHXBigFontFile != "")
                        res += "_" + Path.GetFileNameWithoutExtension(SHXBigFontFile);
                }
                catch { }
            }
            res += "_" + BigShxDrawingCodePage.ToString();
            res = res.Replace(' ', '_');
            return res.ToLower();
        }
        void AddStyleToGlobals(string gstring)
        {
            lock (gStyles.globals)
            {
                // The first style registered under a key stays; later registrations with that key
                // change nothing.
                if (gStyles.globals.ContainsKey(gstring)) return;
                // The table holds a new copy, not this instance, so the entry is a separate object
                // from the registering style.
                grTextStyle nm = new grTextStyle();
                nm.MatchProperties(this);
                nm.mIsGlobal = true;
                nm.mGlobalName = gstring;
                gStyles.globals.Add(gstring, nm);
            }
        }
        internal static grTextStyle FindFromGlobals(string gstring)
        {
            lock (gStyles.globals)
            {
                if (gStyles.globals.Count == 0) 
                    return null;
                grTextStyle res = null;
                if (!gStyles.globals.TryGetValue(gstring, out res))
                    return null;

                return res;
            }
        }

        private void MatchProperties(grTextStyle from)
        {
            // Without this guard, copying from itself would clear mDrawFont before cloning it and
            // lose the font.
            if (from == this) return;
            lock (this)
            {
                mDrawFont = null;
                if (from.mDrawFont != null)
                    mDrawFont = from.mDrawFont.Clone() as System.Drawing.Font;
                mFontFile = from.mFontFile;
                mSHXBigFontFile = from.mSHXBigFontFile;

                this.mEmHeight = from.mEmHeight;
                mFamilyAscent = from.mFamilyAscent;
                mFamilyDescent = from.mFamilyDescent;
                mLineSpacing = from.mLineSpacing;
                mAscent = from.mAscent;
                mDescent = from.mDescent;
                mTopLeftOffsetX = from.mTopLeftOffsetX;
                mTopLeftOffsetY = from.mTopLeftOffsetY;
                mSpaceWidth = from.mSpaceWidth;
                mSpaceToNextChar = from.mSpaceToNextChar;

                mShx.MatchProperties(from.mShx);
                mTTFont = from.mTTFont;
                this.BigShxDrawingCodePage = from.BigShxDrawingCodePage;
                // Extra is taken only from non-table sources: a style that matches a table entry
                // in Calculate keeps its own Extra, while a copy made in AddStyleToGlobals takes
                // the registering style's Extra.
                if (!from.mIsGlobal)
                    mExtra.CopyFrom(from.mExtra);
            }
        }
        #endregion Global Styles

        private MiviTro.DrawElements.grFont getTTFFont(string filename)
        {
            MiviTro.DrawElements.grFont font = null;
            string RealFile = null;
            // A null result sends Calculate on to the GDI+ path; that also happens when the name
            // lacks a .ttf extension, the file is not found or the font constructor throws.
            if (!Extra.DrawOutline)
                return null;
            if (!MiviTro.Serialize.Activator.IsExtensionOf(filename, ".ttf"))
                return null;
            RealFile = FindFile(filename);
            if (RealFile == null)
                return null;
            try
            {
                font = new MiviTro.DrawElements.grFont(RealFile);
            }
            catch
            {
                font = null;
            }
            return font;
        }

        /// <summary>
        /// 
        /// </summary>
        public void Calculate()
        {
            // Any loaded font means the metrics are current, so work happens only on a new style
            // or after Update.
            if (!PureIsClear())
                return;

            // Another style with the same key may already hold loaded metrics; copying them avoids
            // reading the font again. The entry is ignored if it is this instance or itself holds
            // no font.
            string gstring = AsGlobalsString(Extra);
            grTextStyle global = FindFromGlobals(gstring);
            
            if (global != null && global != this && !global.PureIsClear())
            {
                //match global
                MatchProperties(global);
                return;
            }

            // A null or empty name falls back to the default family.
            string file = mFontFile;
            if (file == null || file == "") file = DefaultTTFName;

            #region try as shx
            // On success the SHX path registers the style and returns. A missing file, or one the
            // shape object does not load, switches file to the default family so the paths below
            // run.
            if (MiviTro.Serialize.Activator.IsExtensionOf(file, ".shx"))
            {
                string realfile = FindFile(file);
                if (realfile != null)
                {
                    mShx.ShxFileName = realfile;
                    //find bigfile completly
                    if (MiviTro.Serialize.Activator.IsExtensionOf(mSHXBigFontFile, ".shx"))
                    {
                        realfile = mSHXBigFontFile;
                        // A big font name without an extension gets .shx appended when that file
                        // is found; otherwise the name is resolved through FindFile, and a null
                        // result leaves the big font unset.
                        if (realfile != "" && MiviTro.Serialize.Activator.GetExtension(realfile)
                                == string.Empty && FindFile(realfile + ".shx") != null)
                        {
                            realfile += ".shx";
                        }
                        else
                            realfile = FindFile(realfile);
                        if (realfile != null)
                        {
                            mShx.BigFileName = realfile;
                        }
                    }
                    //finished bigfile
                    this.mAscent = mShx.Ascent;
                    this.mDescent = mShx.Descent;
                    this.mEmHeight = this.mAscent + this.mDescent;
                    this.mFamilyAscent = this.mAscent;
                    this.mFamilyDescent = this.mDescent;
                    this.mLineSpacing = this.mAscent * 5.0 / 3.0;
                    this.mTopLeftOffsetX = 0;
                    this.mTopLeftOffsetY = -this.mAscent;
                    this.mSpaceWidth = this.mAscent / 2;

                    // mShx stays clear if the shape file did not load; the metrics just set are
                    // then replaced by the font paths below.
                    if(!mShx.IsClear())
                    {
                        this.mSpaceToNextChar = mShx.SpaceToNextChar();
                        AddStyleToGlobals(gstring);
                        return;
                    }
                    else
                    {
                        file = DefaultTTFName;
                    }
                }
                else
                {
                    file = DefaultTTFName;
                }
            }

            #endregion try as shx font

            #region try as gr font
            // Exceptions from loading the outline font are caught so the GDI+ path still runs.
            try
            {
                this.mTTFont = getTTFFont(file);
            }
            catch
            {
                this.mTTFont = null;
            }
            if (this.mTTFont != null)
            {
                this.mAscent = this.mTTFont._Ascent;
                this.mDescent = this.mTTFont._Descent;
                this.mEmHeight = this.mAscent + this.mDescent;
                this.mFamilyAscent = this.mAscent;
                this.mFamilyDescent = this.mDescent;
                this.mLineSpacing = this.mAscent * 5.0 / 3.0;
                this.mTopLeftOffsetX = 0;
                this.mTopLeftOffsetY = -this.mAscent;
                this.mSpaceWidth = this.mAscent / 2;
                // The defaults, a space of half the ascent and no extra gap, give way to the '|'
                // glyph's metrics when it exists: a cell advance of 600 with xMax 450 gives space
                // width 600 and a gap of 150.
                this.mSpaceToNextChar = this.mSpaceWidth;
                MiviTro.DrawElements.grChar chr = this.mTTFont.getCharCode('|');
                if (chr != null)
                {
                    this.mSpaceWidth = chr._gmCellIncX;
                    this.mSpaceToNextChar = chr._gmCellIncX - chr._xMax;
                }
                AddStyleToGlobals(gstring);
                return;
            }
            #endregion try as gr font

            try
            {
                // GDI+ needs a family name, so a .ttf or .shx extension is removed; the test is
                // case-sensitive, so upper-case extensions stay in the name.
                if (file.EndsWith(".ttf") || file.EndsWith(".shx"))
                    file = System.IO.Path.GetFileNameWithoutExtension(file);
            }
            catch
            {
                file = DefaultTTFName;
            }
            file = FindTTFName(file);

            FontFamily themdiFontFamily = null;
            try
            {
                // All metrics are in the family's design units, for the bold or regular style per
                // Extra.Bold. Any exception, such as from an unknown family name, falls to the
                // catch, which repeats these steps for the default family.
                themdiFontFamily = new FontFamily(file);
                this.mEmHeight = themdiFontFamily.GetEmHeight(this.Extra.Bold ?
                    System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
                this.mFamilyAscent = themdiFontFamily.GetCellAscent(this.Extra.Bold ?
                    System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
                this.mFamilyDescent = themdiFontFamily.GetCellDescent(this.Extra.Bold ?
                    System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
                this.mLineSpacing = themdiFontFamily.GetLineSpacing(this.Extra.Bold ?
                    System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);

                // Using the em height as the pixel size makes one pixel equal one design unit, so
                // the path measurements below share the units of the metrics above.
                this.mDrawFont = new System.Drawing.Font(themdiFontFamily, (float)this.mEmHeight,
                    this.Extra.Bold ? System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular,
                    System.Drawing.GraphicsUnit.Pixel);
            }
            catch
            {
                // Exceptions in this fallback propagate out of Calculate, and the style is then
                // not registered.
                file = DefaultTTFName;
                themdiFontFamily = new FontFamily(file);
                this.mEmHeight = themdiFontFamily.GetEmHeight(this.Extra.Bold ?
                    System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
                this.mFamilyAscent = themdiFontFamily.GetCellAscent(this.Extra.Bold ?
                    System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
                this.mFamilyDescent = themdiFontFamily.GetCellDescent(this.Extra.Bold
                    ? System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);
                this.mLineSpacing = themdiFontFamily.GetLineSpacing(this.Extra.Bold
                    ? System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular);

                this.mDrawFont = new System.Drawing.Font(themdiFontFamily, (float)this.mEmHeight,
                    this.Extra.Bold ? System.Drawing.FontStyle.Bold : System.Drawing.FontStyle.Regular,
                    System.Drawing.GraphicsUnit.Pixel);
            }

            System.Drawing.Drawing2D.GraphicsPath curpath = new System.Drawing.Drawing2D.GraphicsPath();

            // Ascent starts as the cell ascent and is reduced below by the gap between the top of
            // the line cell and the highest ink.
            this.mAscent = this.mFamilyAscent;
            this.mTopLeftOffsetX = 0;
            this.mTopLeftOffsetY = 0;

            string calc_text = "M";
            calc_text = "M ABCDEFGHIJKLMNOPRSTUVWXYZ 1234567890";
            curpath.AddString(calc_text,
                themdiFontFamily,
                Extra.Bold ? (int)FontStyle.Bold : (int)FontStyle.Regular,
                (float)this.mEmHeight,
                new Point(0, 0),
                new StringFormat());
            // The path starts at (0,0), the top-left of the line cell, so bound.Top is the gap
            // above the tallest glyph: with cell ascent 1854 and bound.Top 400, Ascent becomes
            // 1454 and TopLeftOffsetY 400.
            RectangleF bound = curpath.GetBounds();
            mTopLeftOffsetX = bound.Left;
            mTopLeftOffsetY = bound.Top;

            this.mAscent -= bound.Top;
            curpath.Reset();
            // Descent stays the family's cell descent, unlike the measured ascent.
            this.mDescent = this.mFamilyDescent;

            curpath.AddString("|",
               themdiFontFamily,
               Extra.Bold ? (int)FontStyle.Bold : (int)FontStyle.Regular,
               (float)this.mEmHeight,
               new Point(0, 0),
               new StringFormat());

            // The right edge of '|' gives the space width, and that edge less the left ink offset
            // gives the gap to the next character.
            bound = curpath.GetBounds();
            mSpaceToNextChar = bound.Right - this.mTopLeftOffsetX;
            mSpaceWidth = bound.Right;

            curpath.Dispose();

            AddStyleToGlobals(gstring);
        }
        public string FontFile
        {
            get { return mFontFile; }
            set
            {
                // Update runs even when the name is unchanged, so the next read recomputes metrics
                // from the stored file.
                Update();
                string fon = value;
                if (fon == null || fon.Trim() == "")
                    fon = DefaultTTFName;
                fon = fon.Trim();
                mFontFile = fon;
            }
        }
        public string SHXBigFontFile
        {
            get { return mSHXBigFontFile; }
            set
            {
                Update();
                string fon = value;
                // Null is stored as an empty string so the key builder can trim it.
                if (fon == null) fon = "";
                mSHXBigFontFile = fon.Trim();
            }
        }
        public grTextStyleExtra Extra
        {
            get { return mExtra; }
            set
            {
                Update();
                // The owned instance is kept and filled from value, so the style never holds the
                // caller's object.
                mExtra.CopyFrom(value);
            }
        }

        #region DrawStringInt
        /// <summary>
        /// 
        /// </summary>
        /// <param name="str"></param>
        /// <param name="extra"></param>
        /// <returns></returns>
        public MiviTro.Geometry.Box GetBaseTextBox(string str, grTextStyleExtra extra = null)
        {
            // Measures the text without scaling, in font units, from the start point, adding room
            // for underline and overline when the extra asks for it.
            grTextStyleExtra ex = extra;
            if (ex == null) ex = this.Extra;

            MiviTro.Geometry.Box res = new MiviTro.Geometry.Box();
            Calculate();
            // An empty string yields a default Box.
            if (str.Length == 0)
                return res;

            double horiz_adv_x = 0, vert_adv_y = 0;
            double xmin = 0;
            double ymin = 0;
            double xmax = 0;
            double ymax = 0;
            double U = 0;
            double V = 0;

            double totxmin = 0;
            double totymin = 0;
            double totxmax = 0;
            double totymax = 0;

            // Each character's extents come from the shape cache, and U and V hold the pen
            // position summed from earlier advances.
            for (int i = 0; i < str.Length; i++)
            {
                getShapeInfo(str[i], extra, out horiz_adv_x, out vert_adv_y, out xmin, out ymin,
                    out xmax, out ymax);

                // The first character's box is used as is; later boxes are shifted by the pen
                // position, except the left edge, which takes the pen position itself.
                if (i == 0)
                {
                    totxmin = xmin;
                    totymin = ymin;
                    totxmax = xmax;
                    totymax = ymax;
                }
                else
                {
                    totxmin = Math.Min(totxmin, U);
                    totymin = Math.Min(totymin, V + ymin);
                    totxmax = Math.Max(totxmax, U + xmax);
                    totymax = Math.Max(totymax, V + ymax);
                }

                U += horiz_adv_x;
                V += vert_adv_y;
            }
            // With Ascent 10 and TopLeftOffsetY -10, as for SHX fonts, an underline lowers the
            // bottom to at most -2 and an overline raises the top to at least 12.
            if (ex.IsUnderLine)
                totymin = Math.Min(totymin, -Ascent * 0.2 - this.Ascent - this.TopLeftOffsetY);
            if (ex.IsOverLine)
                totymax = Math.Max(totymax, this.Ascent * 1.2 - this.Ascent - this.TopLeftOffsetY);
            res = new MiviTro.Geometry.Box(new MiviTro.Geometry.gPoint(totxmin, totymin), new MiviTro.Geometry.gPoint(totxmax, totymax));
            return res;
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="render"></param>
        /// <param name="extra"></param>
        /// <param name="str"></param>
        /// <returns></returns>
        public bool DrawTTFString(object sender, vdRender render, grTextStyleExtra extra, string str)
        {
            return DrawTTFString(sender, render, extra, str, true);
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="render"></param>
        /// <param name="extra"></param>
        /// <param name="str"></param>
        /// <param name="SolidFill"></param>
        /// <returns></returns>
        public bool DrawTTFString(object sender, vdRender render, grTextStyleExtra extra, string str,
            bool SolidFill)
        {
            Calculate();
            // Only outline-font styles draw here; others return false so the caller can use
            // another path.
            if (mTTFont == null)
                return false;
            new MiviTro.DrawElements.grText2d(mTTFont, str, mTTFont._Ascent)
            {
                mbFillSolid = SolidFill
            }.Draw(render);
            return true;
        }


        /// <summary>
        /// 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="render"></param>
        /// <param name="extra"></param>
        /// <param name="str"></param>
        /// <returns></returns>
        public bool DrawSHXString(object sender, vdRender render, grTextStyleExtra extra, string str)
        {
            Calculate();
            if (!mShx.IsClear())
            {
                // Line type is forced solid while the strokes are drawn and set back to non-solid
                // afterwards.
                render.PenStyle.LineType.IsDrawingSolid = true;
                double OldWidth = render.PenStyle.PenWidth;
                vdGdiPenStyle.PenWidthType OldType = render.PenStyle.PenWidthTypeProp;
                bool setOldProp = false;
                // Bold SHX text uses a wider pen: a positive ShxBoldWidth is a percentage of the
                // ascent, so 5 with Ascent 10 gives width 0.5; zero or negative uses its absolute
                // value as a line weight.
                if (extra != null && extra.Bold)
                {
                    if (render.GlobalProperties.ShxBoldWidth > 0)
                        render.PenStyle.SetStdWidth(this.Ascent * render.GlobalProperties.ShxBoldWidth*0.01);
                    else
                        render.PenStyle.SetLwWidth(Math.Abs(render.GlobalProperties.ShxBoldWidth));
                    setOldProp = true;
                    render.PenStyleChanged(null);
                }
                // The Shx sender flag is set around the shape drawing; the XOR afterwards removes
                // the bit set here.
                render.SenderFlag |= MiviTro.Render.vdRender.SenderFlagEnum.Shx;
                mShx.DrawString(sender, render, extra, str, Thickness);
                render.SenderFlag ^= MiviTro.Render.vdRender.SenderFlagEnum.Shx;
                // The previous width is restored in the same kind, line weight or standard, that
                // it had before.
                if (setOldProp)
                {
                    if (OldType == vdGdiPenStyle.PenWidthType.LineWeight)
                        render.PenStyle.SetLwWidth(OldWidth);
                    else
                        render.PenStyle.SetStdWidth(OldWidth);
                    render.PenStyleChanged(null);
                }
                render.PenStyle.LineType.IsDrawingSolid = false;
                return true;
            }
            return false;
        }
        #endregion DrawStringInt


        #region dxf methods
        /// <summary>
        /// 
        /// </summary>
        /// <param name="glyphId"></param>
        /// <param name="characterwidth"></param>
        /// <returns></returns>
        public MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> ShxShapeDesc(
            char glyphId, out double horiz_adv_x, out double vert_adv_y, out double characterwidth)
        {
            return ShxShapeDesc(glyphId, out horiz_adv_x, out vert_adv_y, out characterwidth, true);
        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="glyphId"></param>
        /// <param name="characterwidth"></param>
        /// <param name="CodePageConversion"></param>
        /// <returns></returns>
        internal MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> ShxShapeDesc(
            char glyphId, out double horiz_adv_x, out double vert_adv_y, out double characterwidth,
            bool CodePageConversion)
        {
            horiz_adv_x = vert_adv_y = characterwidth = 0;
            // Non-SHX styles get zero outputs and null; IsSHX itself runs Calculate.
            if (!IsSHX) return null;
            return mShx.Shape2GlyphString(glyphId, out horiz_adv_x, out vert_adv_y, out characterwidth, CodePageConversion);
        }
        #endregion dxf methods


        #region Extendeds Functons
        internal void ClearShapeLists()
        {
            // Each cached shape's graphics list is deleted through vdgl before the cache is
            // emptied.
            foreach (System.Collections.Generic.KeyValuePair<char, TrueTypeAnalyzer.ShapeInfo> kvp in shapeLists)
                vdgl.DeleteList.Invoke(kvp.Value.listId);
            shapeLists.Clear();
        }
        internal void UpdateShapeLists()
        {
            foreach (System.Collections.Generic.KeyValuePair<char, TrueTypeAnalyzer.ShapeInfo> kvp in shapeLists)
                vdgl.MarkListForUpdate.Invoke(kvp.Value.listId);
        }
        internal TrueTypeAnalyzer.ShapeInfo getShape(char chr)
        {
            return getShape(chr, this.Extra);
        }
        internal TrueTypeAnalyzer.ShapeInfo getShape(char chr, grTextStyleExtra extra)
        {
            // Reads the table entry's cache for the key of extra, else this style's own; unlike
            // getShapeInfo it never builds a shape and returns ShapeInfo.Default on a miss.
            grTextStyle opt = FindFromGlobals(AsGlobalsString(extra));
            if (opt == null) opt = this;
            if (opt.shapeLists.ContainsKey(chr))
                return opt.shapeLists[chr];
            return TrueTypeAnalyzer.ShapeInfo.Default;
        }

        public TrueTypeAnalyzer.ShapeInfo getShapeInfo(char chr, grTextStyleExtra extra)
        {
            TrueTypeAnalyzer.ShapeInfo curShapeInfo = null;
            // On a miss the shape is built from the chosen style's font and stored in that style's
            // cache, so the next style with the same key reuses it.
            grTextStyle opt = FindFromGlobals(AsGlobalsString(extra));
            if (opt == null) opt = this;

            if (opt.shapeLists.ContainsKey(chr))
                curShapeInfo = opt.shapeLists[chr];
            else
            {
                double horiz_adv_x = 0, vert_adv_y = 0;
                double xmin = 0;
                double ymin = 0;
                double xmax = 0;
                double ymax = 0;

                // ref_count is passed by reference to the shape builder; its value afterwards is
                // not read here.
                int ref_count = 3072;
                MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> polys = TrueTypeAnalyzer.getShapePoly(
                    opt, extra, chr, false, 320, out horiz_adv_x, out vert_adv_y, out xmin,
                    out xmax, out ymin, out ymax, ref ref_count);

                // The list handle starts as IntPtr.Zero; no graphics list is created at this
                // point.
                curShapeInfo = new TrueTypeAnalyzer.ShapeInfo(chr, IntPtr.Zero, horiz_adv_x, vert_adv_y, xmin, ymin, xmax,
                    ymax, polys);
                opt.shapeLists.Add(chr, curShapeInfo);
            }
            return curShapeInfo;
        }

        public void getShapeInfo(char chr, grTextStyleExtra extra,
            out double horiz_adv_x, out double vert_adv_y, out double xmin,
            out double ymin, out double xmax, out double ymax)
        {
            horiz_adv_x = 0;
            vert_adv_y = 0;
            xmin = 0;
            ymin = 0;
            xmax = 0;
            ymax = 0;

            TrueTypeAnalyzer.ShapeInfo result = getShapeInfo(chr, extra);

            // Outputs stay zero when no shape info comes back.
            if (result != null)
            {
                horiz_adv_x = result.advance_x;
                vert_adv_y = result.advance_y;
                xmin = result.xmin;
                ymin = result.ymin;
                xmax = result.xmax;
                ymax = result.ymax;
            }
        }

        public string GlobalName
        {
            get
            {
                return mGlobalName;
            }
        }
        public grTextStyle GlobalStyle(grTextStyleExtra extra)
        {
            Calculate();
            if (extra == null) extra = this.Extra;
            string gstring = AsGlobalsString(extra);
            grTextStyle gStyle = FindFromGlobals(gstring);
            // Without an entry for extra, a temporary style that references this one and copies
            // its fonts and code page is calculated so it registers a table copy, then disposed;
            // the lookup is repeated to fetch that copy.
            if (gStyle == null)
            {
                gStyle = new grTextStyle();
                gStyle.mReference = this;
                gStyle.FontFile = FontFile;
                gStyle.SHXBigFontFile = SHXBigFontFile;
                gStyle.BigShxDrawingCodePage = BigShxDrawingCodePage;
                gStyle.Extra.CopyFrom(extra);
                gStyle.Calculate();
                gStyle.Dispose();
                gStyle = FindFromGlobals(gstring);
            }
            // If no entry was registered, this style is used.
            if (gStyle == null) gStyle = this;
            return gStyle;
        }

       internal grTextStyle FIllShapes(vdRender render, IntPtr vdrawGlContext, grTextStyleExtra extra, char[] chrs)
        {
            // Shapes are filled into the table entry's cache, and that entry is returned so the
            // caller draws from the style holding the lists.
            grTextStyle opt = GlobalStyle(extra);
            TrueTypeAnalyzer.FIllShapes(render, vdrawGlContext, opt, extra, chrs, opt.shapeLists);
            return opt;
        }
        public static bool IsValidTTTFile(string fontfullpath)
        {
            return MiviTro.Fonts.ttf.IsValidTTTFile(fontfullpath);
        }
        /// <summary>
        /// Upper-case registry font names mapped to their file values; built once and kept for the
        /// process, even when empty.
        /// </summary>
        private static System.Collections.Generic.Dictionary<string, string> TTFFileNames = null;
        public static System.Collections.Generic.Dictionary<string, string> GetTTFFileNames()
        {
            if (TTFFileNames != null)
                return TTFFileNames;
            TTFFileNames = new System.Collections.Generic.Dictionary<string, string>();
            // Off Windows there is no registry to read, so the empty dictionary is cached and
            // returned.
            if (!WinMessages.Kernel32.IsWindowsPlatform)
                return TTFFileNames;
            lock (TTFFileNames)
            {
                // Chooses the font list key under HKEY_LOCAL_MACHINE, with the NT form on NT
                // platforms; registry key names are case-insensitive.
                string mainpath = @"Software\Microsoft\Windows" + (Environment.OSVersion.Platform == PlatformID.Win32NT ?
                    " nt" : "") + @"\CurrentVersion\Fonts\";
                Microsoft.Win32.RegistryKey dowsinfofolder = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(mainpath, false);
                // A missing key or an empty value list leaves the cached dictionary empty for the
                // rest of the process.
                if (dowsinfofolder == null)
                    return TTFFileNames;
                string[] valuenames = dowsinfofolder.GetValueNames();
                if (valuenames.Length == 0)
                    return TTFFileNames;

                System.Collections.Generic.SortedDictionary<string, string> sortedDict = new System.Collections.Generic.SortedDictionary<string, string>();
                foreach (string key in valuenames)
                {
                    string path = dowsinfofolder.GetValue(key) as string;
                    // Only string values whose name contains "(TrueType)" are kept: "Arial Bold
                    // (TrueType)" becomes the key "ARIAL BOLD", and the first value for a key
                    // wins.
                    if (path != null && key.Contains("(TrueType)"))
                    {
                        string keynew = key.Replace("(TrueType)", "").Trim().ToUpper(System.Globalization.CultureInfo.InvariantCulture);
                        if (!sortedDict.ContainsKey(keynew))
                            sortedDict.Add(keynew, path);
                    }
                }
                dowsinfofolder.Close();
                foreach (System.Collections.Generic.KeyValuePair<string, string> kvp in sortedDict)
                {
                    TTFFileNames.Add(kvp.Key, kvp.Value);
                }

                return TTFFileNames;
            }
        }

        public static string GetTTFFileName(string TTFFontName, System.Collections.Generic.Dictionary<string, string> TTFdict)
        {
            if (TTFdict == null) TTFdict = grTextStyle.GetTTFFileNames();
            string res = "";
            // Names are matched in the same trimmed, upper-case invariant form the registry list
            // uses; an unknown name gives an empty string.
            string name = TTFFontName.Trim().ToUpper(System.Globalization.CultureInfo.InvariantCulture);
            if (!TTFdict.ContainsKey(name))
                return res;
            return TTFdict[name];
        }

        /// <summary>
        /// Justification flags
        /// </summary>
        /// <summary>The font name (as in the registry, upper case) of the TrueType file; "" when it is not listed.</summary>
        public static string GetTTFFontName(string TTFFileName, System.Collections.Generic.Dictionary<string, string> TTFdict)
        {
            if (TTFdict == null) TTFdict = grTextStyle.GetTTFFileNames();
            // Directories are stripped from both sides and case is ignored, so any path ending in
            // arial.ttf matches a value ending in ARIAL.TTF; the first match in enumeration order
            // is returned.
            if (string.IsNullOrEmpty(TTFFileName))
                return "";
            string file = System.IO.Path.GetFileName(TTFFileName.Trim());
            foreach (System.Collections.Generic.KeyValuePair<string, string> kvp in TTFdict)
            {
                if (string.Compare(System.IO.Path.GetFileName(kvp.Value), file, StringComparison.OrdinalIgnoreCase) == 0)
                    return kvp.Key;
            }
            return "";
        }

        /// <summary>
        /// Vertical bits Top, Middle and Bottom combine with horizontal bits Left, Center and
        /// Right; Base is 0, so BaseLeft equals Left, BaseCenter equals Center and BaseRight equals
        /// Right.
        /// </summary>
        public enum textjustflag
        {
            Base = 0x0,
            Top = 0x1,
            Middle = 0x2,
            Bottom = 0x4,
            Left = 0x8,
            Center = 0x10,
            Right = 0x20,

            BaseLeft = Left | Base,
            BaseCenter = Center | Base,
            BaseRight = Right | Base,
            TopLeft = Top | Left,
            TopCenter = Top | Center,
            TopRight = Top | Right,
            MiddleLeft = Middle | Left,
            MiddleCenter = Middle | Center,
            MiddleRight = Middle | Right,
            BottomLeft = Bottom | Left,
            BottomCenter = Bottom | Center,
            BottomRight = Bottom | Right

        }

        /// <summary>
        /// 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="render"></param>
        /// <param name="text"></param>
        /// <param name="height"></param>
        /// <param name="origin"></param>
        /// <param name="extrutionDirection"></param>
        /// <param name="angleDirection"></param>
        /// <param name="justify"></param>
        /// <param name="boundaryOffset"></param>
        /// <param name="TextColor"></param>
        /// <param name="BoundaryColor"></param>
        /// <param name="thickness"></param>
        /// <param name="FillColor"></param>
        public void DrawString(object sender, vdRender render, string text, double height, MiviTro.Geometry.gPoint origin, textjustflag justify, MiviTro.Geometry.Vector angleDirection
            , MiviTro.Geometry.Vector extrutionDirection, double thickness, double boundaryOffset, vdGdiPenStyle TextColor, vdGdiPenStyle BoundaryColor, vdGdiPenStyle FillColor)
        {
            // The base box is measured, justification offsets are found in font units, and one
            // matrix scales, justifies, orients and places the text before the optional fill,
            // border and text are drawn.
            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
            MiviTro.Geometry.Box BaseBox = GetBaseTextBox(text, null);
            //scale calculation
            double scalefactor = height / this.Ascent;
            // The scale factor is height over Ascent, so 2.5 over 10 gives 0.25; Ascent is never
            // 0.
            double FromBaseTop = this.TopLeftOffsetY;
            double FromBaseLeft = BaseBox.Left;
            double Width = BaseBox.Width;
            double FromTopLeftX = 0;
            double FromTopLeftY = 0;
            // Horizontally, the box's left edge, middle or right edge moves to the origin: with
            // BaseBox.Left 1 and Width 40, Left gives -1, Center -21 and Right -41. A value no
            // case matches, such as Base alone, leaves both offsets at 0.
            switch (justify)
            {
                case textjustflag.Left:
                    {
                        FromTopLeftX = -FromBaseLeft;
                        // For SHX metrics, where TopLeftOffsetY is -Ascent, the base rows give a
                        // vertical offset of 0.
                        FromTopLeftY = FromBaseTop + this.Ascent;
                    }
                    break;
                case textjustflag.Center:
                    {
                        FromTopLeftX = -FromBaseLeft - (Width) / 2;
                        FromTopLeftY = FromBaseTop + this.Ascent;
                    }
                    break;
                case textjustflag.Right:
                    {
                        FromTopLeftX = -FromBaseLeft - Width;
                        FromTopLeftY = FromBaseTop + this.Ascent;
                    }
                    break;
                //TopJustify
                case textjustflag.TopLeft:
                    {
                        FromTopLeftX = -FromBaseLeft;
                        // With SHX metrics Ascent 10 and Descent 3, the vertical offset is -10 for
                        // top rows, -5 for middle rows and 3 for bottom rows.
                        FromTopLeftY = FromBaseTop;
                    }
                    break;
                case textjustflag.TopCenter:
                    {
                        FromTopLeftX = -FromBaseLeft - (Width) / 2;
                        FromTopLeftY = FromBaseTop;
                    }
                    break;
                case textjustflag.TopRight:
                    {
                        FromTopLeftX = -FromBaseLeft - Width;
                        FromTopLeftY = FromBaseTop;
                    }
                    break;
                //Middle
                case textjustflag.MiddleLeft:
                    {
                        FromTopLeftX = -FromBaseLeft;
                        FromTopLeftY = FromBaseTop + this.Ascent / 2;
                    }
                    break;
                case textjustflag.MiddleCenter:
                    {
                        FromTopLeftX = -FromBaseLeft - (Width) / 2;
                        FromTopLeftY = FromBaseTop + this.Ascent / 2;
                    }
                    break;
                case textjustflag.MiddleRight:
                    {
                        FromTopLeftX = -FromBaseLeft - Width;
                        FromTopLeftY = FromBaseTop + this.Ascent / 2;
                    }
                    break;
                //Bottom
                case textjustflag.BottomLeft:
                    {
                        FromTopLeftX = -FromBaseLeft;
                        FromTopLeftY = FromBaseTop + Ascent + this.Descent;
                    }
                    break;
                case textjustflag.BottomCenter:
                    {
                        FromTopLeftX = -FromBaseLeft - (Width) / 2;
                        FromTopLeftY = FromBaseTop + Ascent + this.Descent;
                    }
                    break;
                case textjustflag.BottomRight:
                    {
                        FromTopLeftX = -FromBaseLeft - Width;
                        FromTopLeftY = FromBaseTop + Ascent + this.Descent;
                    }
                    break;
            }

            // The transforms apply in this order: scale to the requested height, shift for
            // justification in scaled units, orient by extrusion and angle direction, then move to
            // the origin.
            mat.ScaleMatrix(scalefactor, scalefactor, 1); //<-ScaleToBaseHeight

            mat.TranslateMatrix(FromTopLeftX * scalefactor, FromTopLeftY * scalefactor, 0); //<-TextJustification

            mat.ApplyECS2WCS(extrutionDirection, angleDirection);

            mat.TranslateMatrix(origin.x, origin.y, origin.z); //<-TextLocation

            // Everything drawn below uses this matrix until the PopMatrix at the end.
            render.PushMatrix(mat);

            MiviTro.Geometry.Box curSolidbox = new MiviTro.Geometry.Box(BaseBox);
            // The offset is divided by the scale so the margin equals boundaryOffset after
            // scaling: 0.5 at scale 0.25 adds 2 font units.
            curSolidbox.AddWidth(boundaryOffset / scalefactor);
            if (FillColor != null)
            {
                // The fill is drawn first, then the border, then the text, each with its own pen
                // pushed and popped; a null pen skips that part.
                render.PushPenstyle(FillColor);
                render.DrawSolidBoundBox(sender, curSolidbox);
                render.PopPenstyle();
            }

            if (BoundaryColor != null)
            {
                render.PushPenstyle(BoundaryColor);
                render.DrawBoundBox(sender, curSolidbox);
                render.PopPenstyle();
            }
            ////Draw the text
            if (TextColor != null)
            {
                render.PushPenstyle(TextColor);
                // Thickness is set only for this draw and then reset to 0, not to its earlier
                // value.
                this.Thickness = thickness;
                render.DrawString(sender, this, null, text, BaseBox); this.Thickness = 0;
                render.PopPenstyle();
            }

            render.PopMatrix();
        }
        #endregion Extendeds Functons
    }
}
