/*
 * Rewrites the attribute text of chosen block references in a DXF file. Execute first opens the
 * file into a vdDocument. For each insert in the named layouts whose block is listed, it records
 * the handle of each attribute with a listed tag, paired with the value at the same index in
 * AttributeValues. It then rereads the file as raw code/value records into an export list; when an
 * ATTRIB record's handle matches a recorded one, its next group-code-1 value is replaced with the
 * new text. The list is then written to the save file in the encoding used for reading.
 */
using System;
using System.Text;
using MiviTro;
using MiviTro.Professional.Components;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdCollections;
using MiviTro.Generics;
using MiviTro.Professional.vdObjects;

namespace talveRia
{
    /// <summary>
    /// Pairs one attribute found in the loaded document with the text Execute writes for it. The
    /// raw-file pass looks it up by mAttributeHandle and writes mAttributeNewValue, while the
    /// layout fields and mAttribute are only stored.
    /// </summary>
    class AlterObject
    {
        public vdFigure mAttribute;
        public String mLayoutName = "";
        public String mLayoutHandle = "";
        public String mAttributeHandle = "";
        public String mAttributeNewValue = "";

        public AlterObject(String LayoutName, String LayoutHandle, String AttributeHandle, String AttributeValue, vdFigure Attribute)
        {
            mLayoutName = LayoutName;
            mLayoutHandle = LayoutHandle;
            mAttributeHandle = AttributeHandle;
            mAttributeNewValue = AttributeValue;
            mAttribute = Attribute;
        }
    }
    /// <summary>
    /// This is an alteranative utility to edit Dxf files.IT parses only Entities that
    /// has same layout and AttributeTag.(The caller object must have defined
    /// the layout names, block names, attribute tags and the attribute values to be changed).
    /// </summary>
    public class AlterDXFFile
    {
        // the records to be written to the output file
        MiviTro.Generics.vdArray<DxfRecord> mExportRecords = new MiviTro.Generics.vdArray<DxfRecord>();
        /// <summary>
        /// Filled while walking the opened document, with one entry per matching attribute per
        /// insert, and searched by handle during the raw-file pass.
        /// </summary>
        MiviTro.Generics.vdArray<AlterObject> mAlterAttributes = new MiviTro.Generics.vdArray<AlterObject>();

        /// <summary>
        /// A vdArray of the layouts names that will be affected.
        /// </summary>
        public vdArray<string> LayoutNames = new vdArray<string>();
        /// <summary>
        /// A vdArray of the Blocks names that will be affected.
        /// </summary>
        public vdArray<string> BlockNames = new vdArray<string>();
        /// <summary>
        /// A vdArray of the Attributes names that will be affected.
        /// </summary>
        public vdArray<string> AttributeTagNames = new vdArray<string>();
        /// <summary>
        /// A vdArray of the Attributes values that will be re-marked.
        /// </summary>
        public vdArray<string> AttributeValues = new vdArray<string>();
        /// <summary>
        /// if <see cref="Execute"/> returns false, this string contains the error messages.
        /// </summary>
        public string ErrorMessage = "";

        // the file open name
        private string mOpenFilename = "";
        // the file saved name
        private string mSaveFilename = "";

        vdDocument input_MainDoc;

        private int AttributesFound;
        public int AttributesChanged;

        /// <summary>
        /// The raw reader, the writer and ConvertString all use this encoding. Execute sets it to
        /// code page 28591 and keeps Unicode only when that code page cannot be loaded.
        /// </summary>
        System.Text.Encoding Initialencoder = System.Text.Encoding.Unicode;
        public AlterDXFFile(string OpenFilename, string SaveFilename)
        {
            mOpenFilename = OpenFilename;
            mSaveFilename = SaveFilename;
        }

        /// <summary>
        /// Writes one record as two lines, the code and then the value. Carriage returns and line
        /// feeds are stripped from the value so that multi-line text cannot break the code/value
        /// line pairing of the output.
        /// </summary>
        void AddFileRecord(System.IO.StreamWriter file, int code, string value)
        {
            value = value.Replace("\r", "");
            value = value.Replace("\n", "");
            file.WriteLine(code);
            file.WriteLine(value);

        }
        /// <summary>
        /// Linear, case-sensitive search with String.Equals; for example, a block named "door" does
        /// not match an entry "DOOR".
        /// </summary>
        bool FindInArray(MiviTro.Generics.vdArray<string> mArray, string ToFind)
        {
            foreach (String arrayString in mArray)
            {
                if (arrayString.Equals(ToFind))
                    return true;
            }
            return false;
        }
        /// <summary>
        /// Returns the first entry whose handle equals Handle after both sides are trimmed, so a
        /// handle line read with surrounding spaces still matches. Returns null when nothing
        /// matches or the list is empty.
        /// </summary>
        AlterObject FindInAlterAttributes(string Handle)
        {
            if (mAlterAttributes.Count == 0) return null;
            foreach (AlterObject object_layout in mAlterAttributes)
            {
                if (object_layout.mAttributeHandle.Trim().Equals(Handle.Trim())) return object_layout;
            }
            return null;

        }

        /// <summary>
        /// When the encoder is not UTF-8 and the text has no "\M+" sequence, the string is passed
        /// through the encoder's GetBytes and GetString. With code page 28591, any character above
        /// U+00FF comes back as the encoder's fallback character. Then "^M^J" becomes CR LF before
        /// vdfReader.ConvertString is applied.
        /// </summary>
        string ConvertString(string str)
        {
            if (Initialencoder != null && str.IndexOf("\\M+") == -1
                && Initialencoder != System.Text.Encoding.UTF8)
            {
                Byte[] userBuffer = Initialencoder.GetBytes(str.ToCharArray());
                str = Initialencoder.GetString(userBuffer);
            }

            // return to vdraw line feeds
            if (str.Contains("^M^J"))
            {
                str = str.Replace("^M^J", "\r\n");
            }

            return MiviTro.Professional.Serialize.vdfReader.ConvertString(str);

        }
        /// <summary>
        /// Selects records by CodeStr / 10, so codes 0–9, 100–109, 300–369, 390–399, 410–419,
        /// 430–439 and 1000–1009 are selected, except 310 and 1004. For example, code 1 gives 0 and
        /// is selected, while 310 gives 31 but is excluded by name. For a selected record, a new
        /// record is built from the ConvertString and StringToDXF form of its value.
        /// </summary>
        private void CheckRecord(DxfRecord rec)
        {
            bool bReplace = false;
            switch (rec.CodeStr / 10)
            {
                case (0):
                case (10):
                case (30):
                case (31):
                case (32):
                case (33):
                case (34):
                case (35):
                case (36):
                case (39):
                case (41):
                case (43):
                case (100):
                    if (rec.CodeStr == 1004)
                        bReplace = false;
                    else
                        if (rec.CodeStr == 310)
                            bReplace = false;
                        else
                            bReplace = true;

                    break;
            }
            if (bReplace)
                rec = new DxfRecord(rec.CodeStr, StringToDXF(ConvertString(rec.ValueStr)));
        }

        /// <summary>
        /// Escapes each character above 127 as "\U+" followed by DecimalToBase of its high byte and
        /// then its low byte, taken by swapping the little-endian UTF-16 bytes. For example, U+03A9
        /// gives bytes A9 03, which are swapped to 03 A9. Zero-width joiner and non-joiner are
        /// dropped, and characters up to 127 are copied as they are.
        /// </summary>
        private string StringToDXF(string str)
        {
            string transtr = "";
            foreach (char  ch in str)
            {
                if (ch > 127)
                {
                    //zero width stuff ?
                    if(ch == '\x200d' || ch == '\x200c')
                        continue;

                    byte[] bytes = System.Text.Encoding.Unicode.GetBytes(new char[] { ch });
                    if (bytes.Length == 2)
                    {
                        byte[] bt = { bytes[1], bytes[0] };
                        transtr += "\\U+" + vdDXFSAVE.DecimalToBase(bt[0]) + vdDXFSAVE.DecimalToBase(bt[1]);
                    }
                    else transtr += ch;
                }
                else
                {
                    switch ((int)ch)
                    {
                        case 176:
                            transtr += "%%d";
                            break;
                        case 177:
                            transtr += "%%p";
                            break;
                        case 248:
                            transtr += "%%248";
                            break;
                        case 216:
                            transtr += "%%c";
                            break;
                        default:
                            transtr += ch;
                            break;
                    }
                }
            }

            return transtr;

        }
        /// <summary>
        /// execute the utility functionality
        /// </summary>
        /// <returns></returns>
        public bool Execute()
        {
            // An empty open or save name returns false without setting ErrorMessage.
            if (mOpenFilename == "") return false;
            if (mSaveFilename == "") return false;

            if (LayoutNames.Count == 0)
            {
                ErrorMessage = "0 Layout Names!";
                return false;
            }
            if (BlockNames.Count == 0)
            {
                ErrorMessage = "0 Block Names!";
                return false;
            }
            if (AttributeTagNames.Count == 0)
            {
                ErrorMessage = "0 AttributeTagNames Names!";
                return false;
            }
            if (AttributeValues.Count == 0)
            {
                ErrorMessage = "0 AttributeValues Names!";
                return false;
            }
            // Tags and values are paired by index when attributes are collected, so both arrays
            // must have the same length.
            if (AttributeTagNames.Count != AttributeValues.Count)
            {
                ErrorMessage = "AttributeValues  and AttributeTagNames must have the same number of items!";
                return false;
            }

            vdDocumentComponent tmpDocumentComponent = new vdDocumentComponent();
            input_MainDoc = tmpDocumentComponent.Document;

            // check for parameter : File exists and DXF
            if (!System.IO.File.Exists(mOpenFilename))
            {
                ErrorMessage = "File not found!";
                input_MainDoc.RaiseGenericError("talveRiaOpen.AlterDXFFile", ErrorMessage);
                return false;
            }

            if (!MiviTro.Serialize.Activator.IsExtensionOf(mOpenFilename, ".dxf"))
            {
                ErrorMessage = "Wrong file input extension!";
                input_MainDoc.RaiseGenericError("talveRiaOpen.AlterDXFFile ", ErrorMessage);
                return false;
            }

            // Open file to a document.
            bool rep = input_MainDoc.Open(mOpenFilename);
            if (!rep)
            {
                ErrorMessage = "Could not Load file to Document.";
                return rep;
            }


            // find layouts to be affected.
            foreach (string layout_name in LayoutNames)
            {
                vdLayout find_layout = null;
                // The literal name "Model" selects model space. Any other name is looked up in
                // LayOuts, and names that are not found are skipped without an error.
                if (layout_name.Equals("Model"))
                {
                    find_layout = input_MainDoc.Model;
                }
                else
                    find_layout = input_MainDoc.LayOuts.FindName(layout_name);
                if (find_layout == null) continue;

                foreach (vdFigure ent in find_layout.Entities)
                {
                    // test for block object                    
                    if (ent is vdInsert)
                    {
                        vdInsert insert = ent as vdInsert;
                        // find the block. insure that BlockNames array has this block name
                        if (FindInArray(BlockNames, insert.Block.Name))
                        {
                            // count tracks the index of tagName so that AttributeValues[count] is
                            // its paired value. For example, with tags {A, B} and values {x, y},
                            // an insert that carries only B records "y" for B's handle.
                            int count = 0;
                            // find all AttributeTagNames
                            foreach (string tagName in AttributeTagNames)
                            {
                                vdAttrib attr = insert.Attributes.FindTagName(tagName);
                                if (attr != null)
                                {
                                    mAlterAttributes.AddItem(new AlterObject(find_layout.Name, find_layout.Handle.ToStringValue(), attr.Handle.ToStringValue(), AttributeValues[count], attr));
                                    AttributesFound += 1;
                                }
                                count += 1;
                            }

                        }
                    }
                }


            }


            // parse the dxf file with the 28591 codepage.
            try
            {
                try
                {
                    // Code page 28591 is ISO-8859-1, which maps every byte to one character, so
                    // the bytes read here and written back through it come out unchanged.
                    Initialencoder = System.Text.Encoding.GetEncoding(28591);
                }
                catch
                {
                    ErrorMessage = "Missing Codepage 28591";
                    input_MainDoc.RaiseGenericError("talveRiaOpen.LoadDXF", ErrorMessage);
                    Initialencoder = System.Text.Encoding.Unicode;
                }

                System.IO.StreamReader file = new System.IO.StreamReader(new System.IO.FileStream(mOpenFilename, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite), Initialencoder);

                DxfRecord line = null;
                while (!file.EndOfStream)
                {
                    line = new DxfRecord();
                    DxfRecord.ReadRecord(file, line);
                    CheckRecord(line);

                    // In an ATTRIB entity, the record after the 0/ATTRIB pair is expected to be
                    // group 5, the handle. The ATTRIB record is stored here, and the handle record
                    // is stored either by the loop below or, when nothing matches, by the shared
                    // AddItem at the end of the iteration.
                    if (line.CodeStr == 0 && line.ValueStr == "ATTRIB") // only attributes for the moment
                    {
                        mExportRecords.AddItem(line);
                        line = new DxfRecord();
                        DxfRecord.ReadRecord(file, line);
                        CheckRecord(line);
                        if (line.CodeStr == 5) // read handle
                        {
                            AlterObject object_find = FindInAlterAttributes(line.ValueStr);

                            if (object_find != null) // handle is found!!
                            {
                                // Copies the records of the matched ATTRIB up to its first group
                                // 1, the attribute text, which is replaced by the escaped new
                                // value and counted in AttributesChanged. The loop also stops at
                                // the next group 0, leaving the text as it was if the entity had
                                // no group 1. The record that ends the loop is added after it.
                                do
                                {
                                    mExportRecords.AddItem(line);

                                    line = new DxfRecord();
                                    DxfRecord.ReadRecord(file, line);
                                    CheckRecord(line);
                                    if (line.CodeStr == 1)
                                    {
                                        line = new DxfRecord(line.CodeStr, StringToDXF(object_find.mAttributeNewValue));
                                        AttributesChanged += 1;
                                        break;
                                    }

                                } while (line.CodeStr != 0);

                            }

                        }

                    }
                    mExportRecords.AddItem(line);
                }
                if (file != null)
                    file.Close();
                file = null;
            }
            catch (System.Exception e)
            {
                ErrorMessage = e.Message;
                input_MainDoc.RaiseGenericError("AlterDXFFile.Open ", ErrorMessage);
                rep = false;
            }
            //if the document Opened then save the file.

            if (rep)
            {
                System.IO.StreamWriter file = null;
                try
                {

                    // FileMode.Create replaces any existing file. The output is written with
                    // Initialencoder, the same encoding that read the input.
                    file = new System.IO.StreamWriter(new System.IO.FileStream(mSaveFilename,
                        System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.Read, 4096, System.IO.FileOptions.SequentialScan), Initialencoder);


                    foreach (DxfRecord record in mExportRecords)
                    {
                        AddFileRecord(file, record.CodeStr, record.ValueStr);

                    }
                    file.Close();
                    file = null;
                    return true;
                }
                catch (System.Exception e)
                {
                    if (file != null) file.Close();
                    ErrorMessage = "Export =  : " + e.Message;
                    input_MainDoc.RaiseGenericError("AlterDXFFile.Save", ErrorMessage);
                    return false;
                }
            }
            return rep;

        }

    }
    class Recordbin
    {
        /// <summary>
        /// Reads a code line and then a value line. The code line is parsed with int.Parse, which
        /// throws FormatException when it is not an integer.
        /// </summary>
        internal static Recordbin ReadDXFRecord(System.IO.StreamReader file)
        {
            Recordbin rec = new Recordbin();
            rec.CodeStr = int.Parse(DxfRecord.ReadLine(file));
            rec.ValueStr = DxfRecord.ReadLine(file);
            return rec;
        }

        private int mCodeStr;
        private String mValueStr = "";

        public Recordbin()
        {
        }
        public Recordbin(Int16 code, string value)
        {
            mCodeStr = code;
            mValueStr = value;
        }
        public int CodeStr
        {
            get { return mCodeStr; }
            set { mCodeStr = value; }

        }
        public string ValueStr
        {
            get { return mValueStr; }
            set { mValueStr = value; }
        }

    }
}
