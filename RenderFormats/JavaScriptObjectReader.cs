/*
 * Rebuilds a drawing document from a text made of JavaScript-style object and array literals, and
 * separately runs line-based drawing scripts against a document. ImportVDS reads the whole stream
 * and hands the text to Read, starting at its first '{'. Read dispatches on the expected .NET type
 * to scalar parsing, ReadArrayObject or ReadObject, which creates or reuses an instance and feeds
 * each name:value pair to ReadProperty. All readers share one cursor pair passed by ref: spos is
 * the next unread character and epos the last character of the current bracket scope, which
 * bracketed readers narrow and then restore. References written as 'h_N' that cannot be found yet
 * are parked as Iresolve entries and applied after the whole text is read, collections first and
 * single properties second; WebScript keeps active drawing settings and a selection, and
 * ImportWebScript passes each script line to parseScriptLine.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Runtime.InteropServices;
using System.IO;
using MiviTro.Serialize;
using MiviTro.Geometry;

namespace RenderFormats
{
    /// <summary>
    /// Every method of this class is static and the only static field is read-only data, so
    /// everything a parse needs travels through the ref cursor arguments and the two shared
    /// containers created in ImportVDS.
    /// </summary>
    class JavaScriptObjectReader
    {

        /// <summary>
        /// Characters skipped before every value and every property name. Because the comma is in
        /// the set, the separator left behind after a value is skipped by the next TrimStart; for
        /// example ", 7" is read starting at '7'.
        /// </summary>
        static char[] trim = new char[] { ' ', '\n', '\t', '\r',','  };


        /// <summary>
        /// Compares the exact type or class inheritance only; Type.IsSubclassOf does not look at
        /// interfaces, so a type that merely implements t gives false. Used to decide whether a
        /// read value may be assigned to a property and whether the point and text style branches
        /// apply.
        /// </summary>
        internal static bool IsTypeOrSubTypeOf(Type source, Type t)
        {
            return (source == t) || source.IsSubclassOf(t);
        }

        /// <summary>
        /// Ordinal search that starts at startpos but runs to the end of the whole string, then
        /// discards a hit lying after endpos, so callers get -1 both when str is absent and when it
        /// first occurs outside the current scope. A hit exactly at endpos is kept: with endpos 10,
        /// a first hit at 10 returns 10 and one at 12 returns -1.
        /// </summary>
        static int IndexOf(string datastring, int startpos,int endpos,string str)
        {
            int rval=datastring.IndexOf(str, startpos,StringComparison.Ordinal);
            if (rval > endpos)
                return -1;
            return rval;
        }

        /// <summary>
        /// True when the text at startpos begins with start. Precondition: at least start.Length
        /// characters must remain from startpos, because Substring throws
        /// ArgumentOutOfRangeException otherwise.
        /// </summary>
        static bool StartWidth(string datastring, int startpos, string start)
        {
            return (datastring.Substring(startpos,start.Length) == start);
        }

		/// <summary>
		/// Moves startpos forward past characters in trim. There is no bound test, so the text must
		/// contain a non-trim character at or after startpos; running past the end of the string
		/// throws IndexOutOfRangeException.
		/// </summary>
		static void TrimStart(string datastring,ref int startpos)
        {
            while (System.Array.IndexOf<char>(trim, datastring[startpos]) >= 0)
                startpos++;
        }

        /// <summary>
        /// Reads one value at spos and leaves spos just past it and, for bare tokens, past its
        /// comma. type is the expected type or null to infer from the text; DefaultObjectForType is
        /// an existing instance ReadObject fills instead of creating one; pinfo and
        /// ObjectOfProperty name the property being read so an unresolved handle can be assigned
        /// later. Returns null when the scope is used up or a value cannot be converted.
        /// </summary>
        static object Read(Type type,ref string objectdata,ref int spos,ref int epos,Dictionary<string,object> handles, MiviTro.Generics.vdArray<Iresolve> resolvehandles,MiviTro.Professional.vdObjects.vdDocument document,object DefaultObjectForType,System.Reflection.PropertyInfo pinfo,object ObjectOfProperty)
        {
            // Runs before the scope test so trailing commas or blanks are not taken as a value;
            // for an empty array "[]" the inner scope ends before the ']', spos passes epos here
            // and null is returned, which ReadArrayObject drops.
            TrimStart(objectdata, ref spos);
            if (spos > epos)
                return null;

            object rval = null;

            // Strings written as character codes are recognised before the type dispatch, so they
            // are accepted whatever type the caller expects. The offset 20 is the length of
            // "String.fromCharCode(" and the closing ")," is consumed together with the codes.
            if (StartWidth(objectdata, spos, "String.fromCharCode("))
            {
                // Only a close parenthesis followed by a comma inside the scope counts; when the
                // call is the last value of its scope with no comma after it, tepos is -1 and
                // reading falls through to the type branches below.
                int tepos= IndexOf(objectdata, spos, epos, "),");
                if (tepos >= 0)
                {
                    // Worked case: for "String.fromCharCode(72,105)," at spos 0, tepos is 26, the
                    // codes are the six characters "72,105" from index 20, and spos moves to 28,
                    // just after the comma.
                    string sdata = objectdata.Substring(spos+20, tepos-20-spos);
                    spos = tepos+2;
                    if (sdata.Length > 0)
                    {
                        // Each comma-separated code becomes one character, so "72,105" gives the
                        // string "Hi". A fragment that is not an integer gets TryParse's 0, so
                        // character 0 is stored in its place.
                        string[] sfrago = sdata.Split(new char[] { ',' });
                        char[] sfr = new char[sfrago.Length];
                        for (int i = 0; i < sfr.Length; i++)
                        {
                            int ii = 0;
                            int.TryParse(sfrago[i], out ii);
                            sfr[i] = (char)ii;
                        }

                        rval = new string(sfr);
                    }
                    else
                        rval = "";
                    // Progress is the fraction of the text consumed, spos divided by the text
                    // length, so it runs from near 0 to about 1 over the import.
                    document.MeterProgress.SetProgressBarPercent((double)spos / (double)objectdata.Length);
                    return rval;

                }
            }

            // With no usable type information the shape of the text decides: '{' gives an object,
            // '[' gives a vdArray<object>, and anything else is a bare token.
            if (type == null || type.Equals(typeof(object)) || type.Equals(typeof(string)))
            {
                if (StartWidth(objectdata, spos, "{"))
                    rval = ReadObject(type,ref objectdata, ref spos, ref epos,handles, resolvehandles, document, DefaultObjectForType,pinfo,ObjectOfProperty);
                else if (StartWidth(objectdata, spos, "["))
                    rval = ReadArrayObject(type,ref objectdata, ref spos, ref epos, handles,resolvehandles ,document, DefaultObjectForType);
                else
                {
                    // A bare token ends at the next comma inside the scope; the cursor then moves
                    // past that comma.
                    int tepos= IndexOf(objectdata, spos,epos,",");
                    string sdata;
                    if (tepos >= 0)
                    {
                        sdata = objectdata.Substring(spos, tepos - spos);
                        spos = tepos+1;
                    }
                    else
                    {
                        // No comma left in the scope means this is the last token, so it runs
                        // through epos inclusive and spos becomes epos + 1, which ends the
                        // caller's loop over the scope.
                        sdata = objectdata.Substring(spos, epos - spos + 1);
                        spos = epos + 1;
                    }

                    // The quote markers only decide how the token is classified and are stripped
                    // from its ends; the token's extent was already fixed by the comma search
                    // above.
                    bool asstring = (type != null) && type.Equals(typeof(String));
                    // The two-character sequence backslash and double quote marks a string here
                    // and is removed as two characters; a single quote is removed as one.
                    if (sdata.StartsWith("\\\""))
                    {
                        asstring = true;
                        sdata = sdata.Substring(2);
                    }
                    else if (sdata.StartsWith("'"))
                    {
                        asstring = true;
                        sdata = sdata.Substring(1);
                    }

                    if (sdata.EndsWith("\\\""))
                    {
                        asstring = true;
                        sdata = sdata.Substring(0,sdata.Length-2);
                    }
                    else if (sdata.EndsWith("'"))
                    {
                        asstring = true;
                        sdata = sdata.Substring(0, sdata.Length - 1);
                    }
                    
                    rval = sdata;
                    double val;
                    // Unquoted tokens that parse as numbers with the serializer's number format
                    // become double, everything else stays text. For example "3.5" gives 3.5,
                    // "'abc'" gives "abc", and true stays the string "true", which is the form
                    // FinalizeObject compares frozen-layer flags against.
                    if (!asstring && double.TryParse(sdata,System.Globalization.NumberStyles.Number,MiviTro.Serialize.Activator.GetNumberFormat(), out val))
                        rval =val;

                    
                }
                
            }
            else
            if(type.Equals(typeof(System.Drawing.Rectangle)))
            {
                // A rectangle is a four-element array in the order X, Y, width, height as the
                // Rectangle constructor takes them; each element is read through the int branch
                // below, so "[1,2,3.9,4]" gives a width of 3.
                MiviTro.Generics.vdArray<object> rvals = ReadArrayObject(typeof(int), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                rval = new System.Drawing.Rectangle((int)rvals[0], (int)rvals[1], (int)rvals[2], (int)rvals[3]);
            }
            else if (type.Equals(typeof(System.Drawing.Color)))
            {
                // The color starts as Color.Empty, so arrays with any length other than 3 or 4
                // leave the result empty.
                System.Drawing.Color c = System.Drawing.Color.Empty;
                MiviTro.Generics.vdArray<object> rvals = ReadArrayObject(typeof(int), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                
                // With four entries alpha is the last one: [255,0,0,128] gives red with alpha 128.
                // With three entries alpha is fixed at 255.
                if (rvals.Count == 4)
                    c= System.Drawing.Color.FromArgb((int)rvals[3], (int)rvals[0], (int)rvals[1], (int)rvals[2]);
                else if (rvals.Count == 3)
                    c= System.Drawing.Color.FromArgb(255,(int)rvals[0], (int)rvals[1], (int)rvals[2]);
                // A color whose four channels are all zero is turned back into Color.Empty, so
                // fully transparent black in the text reads the same as no color.
                if (!c.Equals(System.Drawing.Color.Empty) && (c.A == 0) && (c.R == 0) && (c.G == 0) && (c.B == 0))
                    c = System.Drawing.Color.Empty;
                rval =c;
            }
            else if (type.IsEnum)
            {
                // Enums are tested before the IConvertible branch because enum types implement
                // IConvertible too and would otherwise reach that branch. The token must be an
                // integer; other text gives 0, and Enum.ToObject accepts values the enum does not
                // define.
                int tepos = IndexOf(objectdata, spos, epos, ",");
                string sdata;
                if (tepos >= 0)
                {
                    sdata = objectdata.Substring(spos, tepos - spos);
                    spos = tepos + 1;
                }
                else
                {
                    sdata = objectdata.Substring(spos, epos - spos + 1);
                    spos = epos + 1;
                }
                int en=0;
                int.TryParse(sdata, out en);
                rval =Enum.ToObject(type,en);
            
            }
            else if (type != null && type.GetInterface("IConvertible") != null)
            {
                int tepos = IndexOf(objectdata, spos, epos, ",");
                string sdata;
                if (tepos >= 0)
                {
                    sdata = objectdata.Substring(spos, tepos - spos);
                    spos = tepos + 1;
                }
                else
                {
                    sdata = objectdata.Substring(spos, epos - spos + 1);
                    spos = epos + 1;
                }
                if (type == typeof(int))
                    rval = (int)Convert.ToDouble(sdata , MiviTro.Serialize.Activator.GetNumberFormat());
                else if (type == typeof(uint))
                    rval = (uint)Convert.ToDouble(sdata ,MiviTro.Serialize.Activator.GetNumberFormat());
                else if (type == typeof(short))
                    rval = (short)Convert.ToDouble(sdata ,MiviTro.Serialize.Activator.GetNumberFormat());
                else if (type == typeof(ushort))
                    rval = (ushort)Convert.ToDouble(sdata , MiviTro.Serialize.Activator.GetNumberFormat());
                else if (type == typeof(byte))
                    rval = (byte)Convert.ToDouble(sdata , MiviTro.Serialize.Activator.GetNumberFormat());
                else if (type == typeof(char))
                    rval = (char)(ushort)Convert.ToDouble(sdata , MiviTro.Serialize.Activator.GetNumberFormat());
                else
                {
                    // Other convertible types such as double, long or bool use Convert.ChangeType
                    // with the serializer's number format; any failure yields null, which array
                    // reading skips and property reading does not assign.
                    try
                    {
                        rval = System.Convert.ChangeType(sdata, type,  MiviTro.Serialize.Activator.GetNumberFormat());
                    }
                    catch
                    {
                        rval = null;
                    }
                    
                }
            }
            else if(type.Equals(typeof(MiviTro.Geometry.Matrix)))
            {
                // Matrix and Box values arrive as arrays of numbers and are turned back into one
                // comma-joined string written with the same number format, so the type's
                // FromString receives the separators the element parser accepted. For example
                // [1,0,0,1] becomes "1,0,0,1".
                MiviTro.Generics.vdArray<object> arr = ReadArrayObject(typeof(double), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                string s="";
                for(int i=0;i<arr.Count;i++)
                {
                    s += ((double)arr[i]).ToString(MiviTro.Serialize.Activator.GetNumberFormat());
                    if (i < arr.Count - 1)
                        s += ",";
                }
                Matrix rvalm= new Matrix();
                rvalm.FromString(s);
                rval=rvalm;
            }
            else if (type.Equals(typeof(MiviTro.Geometry.Box)))
            {
                MiviTro.Generics.vdArray<object> arr = ReadArrayObject(typeof(double), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                string s = "";
                for (int i = 0; i < arr.Count; i++)
                {
                    s += ((double)arr[i]).ToString(MiviTro.Serialize.Activator.GetNumberFormat());
                    if (i < arr.Count - 1)
                        s += ",";
                }
                Box rvalm = new Box();
                rvalm.FromString(s);
                rval = rvalm;
            }
            else if (type.Equals(typeof(MiviTro.Professional.vdObjects.MARGINS)))
            {
                // Margins and printer scales are fixed-length arrays read by position: four ints
                // for MARGINS and two doubles for PrinterScale.
                MiviTro.Generics.vdArray<object> arr = ReadArrayObject(typeof(int), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                rval = new MiviTro.Professional.vdObjects.MARGINS( (int)arr[0], (int)arr[1], (int)arr[2], (int)arr[3]);
            }
            else if (type.Equals(typeof(MiviTro.Professional.vdObjects.PrinterScale)))
            {
                MiviTro.Generics.vdArray<object> arr = ReadArrayObject(typeof(double), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                rval = new MiviTro.Professional.vdObjects.PrinterScale((double)arr[0], (double)arr[1] );
            }
            else if (IsTypeOrSubTypeOf(type, typeof(MiviTro.Geometry.gPoint)))
            {
                MiviTro.Generics.vdArray<object> arr = ReadArrayObject(typeof(double), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType);
                string s = "";
                for (int i = 0; i < arr.Count; i++)
                {
                    s += ((double)arr[i]).ToString(MiviTro.Serialize.Activator.GetNumberFormat());
                    if (i < arr.Count - 1)
                        s += ",";
                }
                IFromString pt = (IFromString)type.GetConstructor(MiviTro.Serialize.Activator.EmptyTypes).Invoke(null);
                pt.FromString(s);
                rval = pt;
            }
            else
                rval = ReadObject(type,ref objectdata, ref spos, ref epos, handles,resolvehandles, document,DefaultObjectForType,pinfo,ObjectOfProperty);

            // Same progress measure as for character-code strings, updated once per value at every
            // nesting level.
            document.MeterProgress.SetProgressBarPercent((double)spos / (double)objectdata.Length);
        
        
            // Applies to every base object leaving Read, including existing objects returned from
            // a handle lookup in ReadObject.
            if (rval is MiviTro.Professional.vdObjects.vdBaseObject)
            {
                ((MiviTro.Professional.vdObjects.vdBaseObject)rval).SetUnRegisterDocument(document);
            }

            return rval;
        }

        /// <summary>
        /// Finds the index of the close character matching the open character at spos, scanning no
        /// further than epos, or returns -1. While at the outermost depth it also reads an integer
        /// following "_t:" into _t. For "{_t:3,a:[1]}" at spos 0 it returns 11 and sets _t to 3;
        /// the nested brackets raise and lower depth without ending the scan.
        /// </summary>
        private static int GetSurrounded(string text,int spos,int epos, char open, char close,out int _t)
        {
            _t = 0;
            // The text needs room for at least an opening and a closing character.
            if (text.Length < 2)
                return -1;

            // Callers must place spos on the open character; otherwise -1 tells them no scope
            // starts here.
            if (text[spos] != open)
                return -1;
            int depth = 1;
            int skipstring=0;
            int i;
            for (i=spos+1 ; i <= epos ; i++)
            {
                // The i < epos - 1 test keeps the three-character comparison inside the scope. The
                // number ends at the next comma, found without the epos bound, and a value that is
                // not an integer sets _t to 0 through TryParse; a later "_t:" at the same depth
                // overwrites an earlier one.
                if ((depth == 1) && (i < epos -1) && (text.Substring(i,3) == "_t:"))
                {
                    int iend=text.IndexOf(",", i,StringComparison.Ordinal);
                    if (iend != -1)
                        int.TryParse(text.Substring(i + 3, iend - i-3), out _t);
                }
                // Each backslash-quote pair flips the count between even and odd; while it is odd
                // the scan is inside a quoted string and bracket characters there do not change
                // depth, so {a:\"}\"} ends at its last brace.
                if ((i < epos) && (text.Substring(i, 2) == "\\\""))
                    skipstring++;
                else if (skipstring % 2 == 0)
                {
                    if (text[i] == open)
                        depth++;
                    else if (text[i] == close)
                        depth--;

                    // Depth returns to zero only on the matching close, which is the index
                    // returned.
                    if (depth == 0)
                        return i;
                }
            }
            // An unbalanced scope gives -1; the bracket readers respond by moving spos to epos and
            // returning null.
            return -1;
        }

        /// <summary>
        /// Reads a bracketed list whose elements are all read as type and returns them in order,
        /// leaving out null elements. If the text at spos is not '[' an empty array is returned and
        /// spos only moves past blanks and commas; if the brackets do not balance, null is
        /// returned.
        /// </summary>
        private static MiviTro.Generics.vdArray<object> ReadArrayObject(Type type, ref string objectdata, ref int spos, ref int epos,Dictionary<string,object> handles, MiviTro.Generics.vdArray<Iresolve> resolvehandles,MiviTro.Professional.vdObjects.vdDocument document,object DefaultObjectForType)
        {
            MiviTro.Generics.vdArray<object> rval = new MiviTro.Generics.vdArray<object>();

            TrimStart(objectdata, ref spos);
            if (StartWidth(objectdata, spos, "["))
            {
                int _t;
                // The type code is not used for arrays; GetSurrounded serves only to find the
                // matching ']'.
                int aepos = GetSurrounded(objectdata, spos, epos, '[', ']',out _t);

                // On an unbalanced array spos jumps to epos so the caller does not keep looping
                // over the broken text.
                if (aepos == -1)
                {
                    spos = epos;
                    return null;
                }

                // The caller's scope end is saved and epos narrowed to the last character before
                // ']', so element reads cannot run past the array. With "[1,2]" at index 0, aepos
                // is 4, elements are read between 1 and 3, the first token ends at its comma and
                // the second at epos, and spos ends at 5, just after ']'.
                int oldepos = epos;
                spos++;

                epos = aepos - 1;
                do
                {
                    // No property context is passed, so an unresolved handle inside an array stays
                    // in the list as its "h_" key string and is replaced later by
                    // resolvePropertyHandleCollection.
                    object o = Read(type,ref objectdata, ref spos, ref epos,handles, resolvehandles, document,DefaultObjectForType,null,null);
                    if (o != null)
                        rval.AddItem(o);
                }
                while (spos <= epos);
                // The cursor moves past ']' and the caller's scope end is restored; any comma
                // after the bracket is left for the next TrimStart.
                spos = aepos + 1;
                epos = oldepos;

            }
            

            return rval;
        }

        /// <summary>
        /// Reads one name:value pair of the object literal that obj is being filled from and
        /// applies it to obj. Special names, the property metadata and the runtime type of obj
        /// choose among many assignment paths, most of which call Read and so move spos past the
        /// value.
        /// </summary>
        private static void ReadProperty(object obj,ref string objectdata, ref int spos, ref int epos, Dictionary<string, object> handles,MiviTro.Generics.vdArray<Iresolve> resolvehandles, MiviTro.Professional.vdObjects.vdDocument document)
        {

            Type type = null;
            if (obj != null)
                type = obj.GetType();

            TrimStart(objectdata, ref spos);
            int tepos = IndexOf(objectdata, spos, epos, ":");
            // With no ':' left in the scope there are no more pairs, so spos is set beyond epos,
            // which ends ReadObject's loop.
            if (tepos == -1)
            {
                spos = epos + 1;
                return;
            }

            // The name is everything between the cursor and the ':', taken as is, with no quote
            // stripping or trimming of trailing blanks.
            string propertyname = objectdata.Substring(spos, tepos - spos);
            spos =tepos+1;      


            // For proxy figures this name is read through the DrawEntities property instead, so
            // the reflection lookup below finds that property; for other objects the name stays in
            // the skip list further down.
            if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.Explode) && (obj is MiviTro.Professional.vdPrimaries.vdProxyFigure))
                propertyname = "DrawEntities";

            System.Reflection.PropertyInfo pinfo = null;
            // Public instance lookup by exact name; a name that matches no property leaves pinfo
            // null and the pair goes to one of the named or extra-property paths below.
            if (type != null)
                pinfo=type.GetProperty(propertyname, System.Reflection.BindingFlags.Public | System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.SetProperty | System.Reflection.BindingFlags.GetProperty);


            object pval=null;
            // The pattern is read with obj and pinfo as property context, so when it is still an
            // unresolved 'h_' reference and pinfo was found, a deferred assignment is registered;
            // meanwhile the as-cast turns the key string into a null pattern.
            if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.HatchPatternRef) && (obj is MiviTro.Professional.vdObjects.vdHatchProperties))
            {
                pval = Read(typeof(MiviTro.Professional.vdPrimaries.vdHatchPattern), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,pinfo,obj);
                ((MiviTro.Professional.vdObjects.vdHatchProperties)obj).HatchPattern = pval as MiviTro.Professional.vdPrimaries.vdHatchPattern;
            }
            else if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.VPBOX) && (obj is MiviTro.Professional.vdFigures.vdViewport))
            {
                MiviTro.Professional.vdFigures.vdViewport vp=obj as MiviTro.Professional.vdFigures.vdViewport;
                pval = Read(typeof(MiviTro.Geometry.Box), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,null,null);
                if (pval is MiviTro.Geometry.Box)
                {
                    MiviTro.Geometry.Box box = (MiviTro.Geometry.Box)pval;
                    vp.Center = box.MidPoint;
                    vp.Width = box.Width;
                    vp.Height = box.Height;
                    return;
                }
            }
            else if ((obj != null) && (!(obj is MiviTro.Professional.vdCollections.vdXProperties)) && (propertyname.StartsWith("h_")))
            {
                pval = Read(pinfo != null ? pinfo.PropertyType : null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,pinfo,obj);
                if ((pval is MiviTro.Professional.vdObjects.vdObject) && (!handles.ContainsKey(propertyname)))
                {
                    handles.Add(propertyname, pval);
                    return;
                }
            }
            else if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.gradientColor2) && (pinfo != null) && (obj != null) && (pinfo.PropertyType == typeof(MiviTro.Professional.vdObjects.vdColor)))
            {
                pval = Read(typeof(System.Drawing.Color), ref objectdata, ref spos, ref epos, handles,resolvehandles, document, null, null, null);

                if (pval != null)
                {
                    MiviTro.Professional.vdObjects.vdColor vcolor = (MiviTro.Professional.vdObjects.vdColor)pinfo.GetValue(obj, null);
                    if (vcolor != null)
                    {
                        vcolor.SystemColor = (System.Drawing.Color)pval;
                        return;
                    }
                }
            }
            else if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.OutLines) && (obj is MiviTro.Professional.vdFigures.vdPolyhatch))
            {

                MiviTro.Professional.vdFigures.vdPolyhatch vphatch = obj as MiviTro.Professional.vdFigures.vdPolyhatch;
				MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> gPointsList = new MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints>();
				
                pval = Read(pinfo != null ? pinfo.PropertyType : null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,gPointsList,pinfo,null);
                for (int i = 0; i < gPointsList.Count; i++)
                    vphatch.PolyCurves.AddItem(new MiviTro.Professional.vdCollections.vdCurves(new MiviTro.Professional.vdFigures.vdCurve[] { new MiviTro.Professional.vdFigures.vdPolyline((MiviTro.Professional.vdObjects.vdDocument)null, gPointsList[i]) }));
			    
            }else if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.Opers) && (obj is MiviTro.Professional.vdFigures.vdPolyhatch))
            {
				pval = Read(pinfo != null ? pinfo.PropertyType : null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,new MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>(),pinfo,null);
				((MiviTro.Professional.vdObjects.vdPrimary)obj).XProperties[propertyname] = pval;
			}
            else if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.Items) && (obj != null))
            {
                if (type.Equals(typeof(MiviTro.Render.ElevatedGradientColors)))
                { 
                    // Each branch reads the whole array with the collection's element type and
                    // appends the elements in text order, then returns.
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Render.ElevatedGradientColors.vdElevatedGradientColorKeyValuePair),ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Render.ElevatedGradientColors collection =(MiviTro.Render.ElevatedGradientColors) obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add(items[i]);
                    return;
                }

                if (type.Equals(typeof(MiviTro.DrawElements.grPatternLines)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.DrawElements.grPatternLine), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.DrawElements.grPatternLines collection = (MiviTro.DrawElements.grPatternLines)obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add((MiviTro.DrawElements.grPatternLine)items[i]);
                    return;
                }

                if (type.Equals(typeof(MiviTro.Geometry.Vertexes)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Geometry.Vertex), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Geometry.Vertexes collection = (MiviTro.Geometry.Vertexes)obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add(items[i]);
                    return;
                }

                if (type.Equals(typeof(MiviTro.Geometry.gPoints)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Geometry.gPoint), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Geometry.gPoints collection = (MiviTro.Geometry.gPoints)obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add(items[i]);
                    return;
                }

                if (type.Equals(typeof(MiviTro.Geometry.DoubleArray)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(double), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Geometry.DoubleArray collection = (MiviTro.Geometry.DoubleArray)obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add((double)items[i]);
                    return;
                }

                if (type.Equals(typeof(MiviTro.Geometry.Int32Array)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(int), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Geometry.Int32Array collection = (MiviTro.Geometry.Int32Array)obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add((int)items[i]);
                    return;
                }

                if (type.Equals(typeof(MiviTro.Render.LineTypeSegments)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Render.LineTypeSegment), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Render.LineTypeSegments collection = (MiviTro.Render.LineTypeSegments)obj;
                    for (int i = 0; i < items.Count; i++)
                        collection.Add(items[i]);
                    return;
                }

                // Palettes and groups are emptied first, so the loaded entries replace what the
                // new object already held instead of being appended.
                if (type.Equals(typeof(MiviTro.Professional.vdObjects.vdPalette)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Professional.vdObjects.vdColor), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Professional.vdObjects.vdPalette collection = (MiviTro.Professional.vdObjects.vdPalette)obj;
                    collection.RemoveAll();
                    for (int i = 0; i < items.Count; i++)
                        collection.Add((MiviTro.Professional.vdObjects.vdColor)items[i]);
                    return;
                }
                if (type.Equals(typeof(MiviTro.Professional.vdCollections.vdGroups)))
                {
                    MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Professional.vdPrimaries.vdGroup), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
                    MiviTro.Professional.vdCollections.vdGroups collection = (MiviTro.Professional.vdCollections.vdGroups)obj;
                    collection.RemoveAll();
                    for (int i = 0; i < items.Count; i++)
                        collection.AddItem(items[i] as MiviTro.Professional.vdPrimaries.vdGroup);
                    return;
                }

				if (type.Equals(typeof(MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints>)))
				{
					MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Geometry.gPoints), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
					MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints> collection = (MiviTro.Generics.vdArray<MiviTro.Geometry.gPoints>)obj;
					for (int i = 0; i < items.Count; i++)
						collection.AddItem((MiviTro.Geometry.gPoints)items[i]);
					return;
				}

				if (type.Equals(typeof(MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>)))
				{
					MiviTro.Generics.vdArray<object> items = ReadArrayObject(typeof(MiviTro.Geometry.GpcWrapper.ClippingOperation), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
					MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> collection = (MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>)obj;
					for (int i = 0; i < items.Count; i++)
						collection.AddItem((MiviTro.Geometry.GpcWrapper.ClippingOperation)items[i]);
					return;
				}

				// These entries are resolved in ImportVDS before the single-property entries,
				// after every handle in the text has been registered.
				if (type.GetInterface("IItemTypeCollection")!=null && type.GetInterface("IvdObjectCollectionAddItem") != null)
				{
					//may be object of type of the collection item;
					//let's resolve it later;
					MiviTro.Generics.vdArray<object> items = ReadArrayObject(((MiviTro.Generics.IItemTypeCollection)obj).ItemType, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null);
					resolvehandles.AddItem(new resolvePropertyHandleCollection(obj, items));
					return;
				}

                // For an XProperty object the pair's name becomes its Name and the untyped value
                // its PropValue.
                if ((pinfo == null)&&(obj is MiviTro.Professional.vdObjects.vdXProperty))
                {
                    ((MiviTro.Professional.vdObjects.vdXProperty)obj).Name = propertyname;
                    ((MiviTro.Professional.vdObjects.vdXProperty)obj).PropValue= Read(null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document, null, null, null);
                    return;
                }

    
            }

            else if ((pinfo != null) && (obj != null))
            {
                if (pinfo.CanWrite && ((pinfo.PropertyType != typeof(MiviTro.Professional.vdObjects.vdColor))||(obj is MiviTro.Professional.vdFigures.vdDimension)) && ((pinfo.PropertyType != typeof(MiviTro.Professional.vdObjects.vdHatchProperties))))
                {
                    pval = Read(pinfo.PropertyType, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,pinfo,obj);

                    // A value is assigned only when its runtime type equals or derives from the
                    // property type, or the property is typed object; an unresolved handle key is
                    // a string, so it is normally not assigned here and the deferred entry sets
                    // the property later.
                    if (pval != null && (pinfo.PropertyType.Equals(typeof(object)) || IsTypeOrSubTypeOf(pval.GetType(), pinfo.PropertyType)))
                    {

                        try
                        {
                            // Setter exceptions are reported through the document's error event
                            // and reading continues with the next pair.
                            pinfo.SetValue(obj, pval, null);

                            // When a color with alpha other than 255 is set on a vdColor, the
                            // alpha is also copied to AlphaBlending; for A 128 the blending
                            // becomes 128, while an opaque color leaves it unchanged.
                            if (propertyname == "SystemColor" && obj is MiviTro.Professional.vdObjects.vdColor && pval is System.Drawing.Color)
                            {
                                System.Drawing.Color pvalc = (System.Drawing.Color)pval;
                                if(pvalc.A!=255)
                                    ((MiviTro.Professional.vdObjects.vdColor)obj).AlphaBlending=pvalc.A;
                            }
                        }
                        catch (Exception ex)
                        {
                            document.RaiseGenericError("vdDocument.Open", ex.Message);
                        }

                    }

                }
                else
                {
                    // reset records whether the value was read into an existing object.
                    bool reset = false;
                    //some properties cannot be empty..hatch pattern...then try to keep the original object
                    if (pinfo != null && pinfo.PropertyType.IsSubclassOf(typeof(BaseObject)))
                    {
                        // For a hatch-properties property a new instance with fill mode none is
                        // installed first and then filled from the text, so fill settings absent
                        // from the text start from none rather than from the old object.
                        if (pinfo.PropertyType == typeof(MiviTro.Professional.vdObjects.vdHatchProperties))
                        {
                            pinfo.SetValue(obj, new MiviTro.Professional.vdObjects.vdHatchProperties(MiviTro.Professional.Constants.VdConstFill.VdFillModeNone), null);
                        }
                        else if (pinfo.PropertyType == typeof(MiviTro.Professional.vdPrimaries.vdHatchPattern) && (obj is MiviTro.Professional.vdObjects.vdHatchProperties))
                        {
                            ((MiviTro.Professional.vdObjects.vdHatchProperties)obj).FillMode = MiviTro.Professional.Constants.VdConstFill.VdFillModePattern;
                        }
                        // The current value is passed as DefaultObjectForType so ReadObject fills
                        // it in place; this is how read-only object properties receive their
                        // contents. A null current value leaves reset false and the value is read
                        // as a new object below.
                        object pvaltemp = pinfo.GetValue(obj, null);
                        if (pvaltemp != null)
                        {
                            reset = true;
                            pval = Read((pinfo != null ? pinfo.PropertyType : null), ref objectdata, ref spos, ref epos, handles, resolvehandles, document, pvaltemp, pinfo, obj);
                        }
                    }
                    // This path also covers read-only non-object properties: the value is still
                    // read so the cursor moves past it, even though it is not assigned.
                    if (!reset)
                    {
                        pval = Read((pinfo != null ? pinfo.PropertyType : null), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,pinfo,obj);
                        // HandleId renumbers the object with ModifyHandle and registers it under
                        // "h_" plus the number, replacing any earlier entry with that key;
                        // "HandleId:42" registers obj as "h_42". vdPrint, vdLight and vdLayout
                        // objects skip both steps. The cast requires the value read for this
                        // property to be a boxed ulong.
                        if ((propertyname == "HandleId") && (obj is MiviTro.Professional.vdObjects.vdObject))
                        {
                            if(!(obj is MiviTro.Professional.vdObjects.vdPrint || obj is MiviTro.Professional.vdFigures.vdLight || obj is MiviTro.Professional.vdPrimaries.vdLayout))
                            {
                                ((MiviTro.Professional.vdObjects.vdObject)obj).ModifyHandle((ulong)pval,document);
                                string skey = "h_" + pval.ToString();
                                if (!handles.ContainsKey(skey))
                                    handles.Add(skey, obj);
                                else if (handles[skey] != obj)
                                    handles[skey] = obj;

                            }

                        }
                        else if (obj is MiviTro.Professional.vdObjects.vdDocument && propertyname == "HandleCurrent")
                        {
                            ulong lastor = (ulong)pval ;
                            ((MiviTro.Professional.vdObjects.vdDocument)obj).SetCurrentHandle(lastor);
                        }
                        else
                        {
                            // Same assignment rule and color alpha handling as in the writable
                            // branch above.
                            if (pinfo.CanWrite && (pval != null) && (pinfo.PropertyType.Equals(typeof(object)) || IsTypeOrSubTypeOf(pval.GetType(), pinfo.PropertyType)))
                            {
                                try
                                {

                                    pinfo.SetValue(obj, pval, null);

                                    if (propertyname == "SystemColor" && obj is MiviTro.Professional.vdObjects.vdColor && pval is System.Drawing.Color)
                                    {
                                        System.Drawing.Color pvalc = (System.Drawing.Color)pval;
                                        if (pvalc.A != 255)
                                            ((MiviTro.Professional.vdObjects.vdColor)obj).AlphaBlending = pvalc.A;
                                    }
                                }
                                catch(Exception ex)
                                {
                                    document.RaiseGenericError("vdDocument.Open", ex.Message);
                                }

                            }
                        }
                    }


                }

            }
            else if((propertyname==JavaScriptObjectWiter.mExtraPropertyNames.jpegData) && (obj is MiviTro.Professional.vdPrimaries.vdImageDef))
            {
                pval = Read((pinfo != null ? pinfo.PropertyType : null), ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,pinfo,obj);
                if (pval is string)
                {
                    byte[] arr = Convert.FromBase64String(((string)pval).Trim(new char[] { ' ', '\'' }));
                    (obj as MiviTro.Professional.vdPrimaries.vdImageDef).InternalSetBytes(new MiviTro.Geometry.ByteArray(arr));
                }
            }
            else
            {

                //the following properties are readonly and we just skip them
                if ((propertyname == JavaScriptObjectWiter.mExtraPropertyNames.Explode) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames._lc) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames._a1) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames._a2) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames._t) ||
                    (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.BoundingBox) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.Curves) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.OriginalHeight) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.OriginalWidth) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.bytes) ||
                    (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.width) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.height) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.iformat) || (propertyname == JavaScriptObjectWiter.mExtraPropertyNames.Font)
                    )
                    ReadIgnore(ref objectdata, ref spos, ref epos);//read ignore
                else if (obj is MiviTro.Professional.vdPrimaries.vdProxyFigure)
                {
                    ((MiviTro.Professional.vdPrimaries.vdProxyFigure)obj).ProxyProperties[propertyname] = Read(null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,null,null);
                }
                else if (obj is MiviTro.Professional.vdObjects.vdPrimary)
                {
                    ((MiviTro.Professional.vdObjects.vdPrimary)obj).XProperties[propertyname] = Read(null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,null,null);
                }
                else if (obj is MiviTro.Professional.vdCollections.vdXProperties)
                {
                    ((MiviTro.Professional.vdCollections.vdXProperties)obj)[propertyname] = Read(null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,null,null);
                }
                else if(obj is MiviTro.Professional.vdObjects.vdXProperty)
                {
                    ((MiviTro.Professional.vdObjects.vdXProperty)obj).Name = propertyname;
                    ((MiviTro.Professional.vdObjects.vdXProperty)obj).PropValue = Read(null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,null,null);
                }
                else
                {
                    // No owner takes this bag, so the value is read only to move the cursor past
                    // it and is then discarded.
                    MiviTro.Professional.vdCollections.vdXProperties xprop = new MiviTro.Professional.vdCollections.vdXProperties();
                    xprop[propertyname] = Read(null, ref objectdata, ref spos, ref epos, handles,resolvehandles, document,null,null,null);
                }
            }
        }

        /// <summary>
        /// Skips one value without creating objects and leaves spos just after its end: bracketed
        /// values end at their matching bracket, character-code strings at the next ')', anything
        /// else at the next comma in scope. When no end is found spos is set to epos.
        /// </summary>
        private static void ReadIgnore(ref string objectdata, ref int spos, ref int epos)
        {
            int nextstop = -1;
            int _t;
            TrimStart(objectdata, ref spos);

            if (StartWidth(objectdata, spos, "{"))
                nextstop = GetSurrounded(objectdata, spos, epos, '{', '}',out _t);
            else if (StartWidth(objectdata, spos, "["))
                nextstop = GetSurrounded(objectdata, spos, epos, '[', ']',out _t);
            else if (StartWidth(objectdata, spos, "String.fromCharCode("))
                nextstop = IndexOf(objectdata, spos, epos, ")");
            else
                nextstop =IndexOf(objectdata,spos,epos, ",");

            if (nextstop < 0)
            {
                spos = epos;
                return;
            }

            spos = nextstop+1;
        }

        /// <summary>
        /// Produces an object for a '{' literal, either filling DefaultObjectForType or creating
        /// one, or resolves a quoted 'h_N' reference when type is a vdObject subclass or a text
        /// style type. For a reference not yet registered it returns the key string itself, which
        /// callers treat as a placeholder.
        /// </summary>
        private static object ReadObject(Type type,ref string objectdata, ref int spos, ref int epos,Dictionary<string, object> handles,MiviTro.Generics.vdArray<Iresolve> resolvehandles, MiviTro.Professional.vdObjects.vdDocument document,object DefaultObjectForType,System.Reflection.PropertyInfo pinfo,object ObjectOfProperty)
        {
            object rval =DefaultObjectForType;
            if (spos > epos)
                return null;

            if (type != null)
            {
                if (type.IsSubclassOf(typeof(MiviTro.Professional.vdObjects.vdObject)) || IsTypeOrSubTypeOf(type,typeof(MiviTro.Render.grTextStyle)))
                {
                    // A reference is the key between single quotes followed by a comma; "'h_12',"
                    // gives key "h_12" and moves spos past the comma.
                    if (StartWidth(objectdata, spos, "'h_"))
                    {
                        string key;
                        int tepos = IndexOf(objectdata, spos, epos, "',");
                        if (tepos >= 0)
                        {
                            key = objectdata.Substring(spos + 1, tepos - 1 - spos);
                            spos = tepos + 2;
                        }
                        else
                        {
                            key = objectdata.Substring(spos, epos - spos + 1);
                            spos = epos + 1;
                        }



                        // A known key returns the registered object; when a grTextStyle is
                        // expected and the handle names a vdTextstyle, its GrTextStyle is returned
                        // instead so the property type matches.
                        if (handles.ContainsKey(key))
                        {
                            rval = handles[key];
							if (IsTypeOrSubTypeOf(type, typeof(MiviTro.Render.grTextStyle)) &&(rval is MiviTro.Professional.vdPrimaries.vdTextstyle))
                                return ((MiviTro.Professional.vdPrimaries.vdTextstyle)rval).GrTextStyle;
                            return rval;
                        }

                        // An unknown key becomes a deferred property assignment only when the
                        // property and its owner are known; inside arrays no context is passed and
                        // the key string is resolved later by the collection entry.
                        if (pinfo != null && ObjectOfProperty != null)
                            resolvehandles.AddItem(new resolvePropertyHandle(pinfo, ObjectOfProperty, key));
                        
                        
                        return key;
                    }
                }

            }


            // Object literal: the scope is narrowed to the inside of the braces, and GetSurrounded
            // also yields the "_t" type code written at this object's top level.
            if (StartWidth(objectdata, spos, "{"))
            {
                int _t;
                int aepos = GetSurrounded(objectdata, spos, epos, '{', '}',out _t);

                if (aepos < 0)
                {
                    spos = epos;
                    return null;
                }

                int oldepos = epos;
                spos++;

                epos = aepos - 1;


                // A caller-supplied instance always wins. Otherwise the expected type is
                // constructed through its public parameterless constructor when it has one;
                // vdFigure is left out so that the "_t" code can choose the concrete figure class.
                if (rval == null)
                {
                    if (type != null && type != typeof(MiviTro.Professional.vdPrimaries.vdFigure))
                    {
                        System.Reflection.ConstructorInfo cnstinf = type.GetConstructor(MiviTro.Serialize.Activator.EmptyTypes);
                        if (cnstinf != null)
                        {
                            rval = cnstinf.Invoke(null);
							InitializeObject(rval);
						}
                    }
                }

                // When nothing could be built from the type, a non-zero "_t" code selects the
                // class through this switch; 0 means the object had no code or an unparsable one.
                if (rval == null && _t != 0)
                {

                    switch (_t)
                    {
                        case 1: rval = new MiviTro.Professional.vdFigures.vdLine(); break;
                        case 2: rval = new MiviTro.Professional.vdFigures.vdPolyline(); break;
                        case 3: rval = new MiviTro.Professional.vdFigures.vdText(); break;
                        case 4: rval = new MiviTro.Professional.vdFigures.vdRect(); break;
                        case 5: rval = new MiviTro.Professional.vdFigures.vdCircle(); break;
                        case 6: rval = new MiviTro.Professional.vdFigures.vdEllipse(); break;
                        case 7: rval = new MiviTro.Professional.vdFigures.vdArc(); break;
                        case 8: rval = new MiviTro.Professional.vdFigures.vdImage(); break;
                        case 9: rval = new MiviTro.Professional.vdFigures.vdInsert(); break;
                        case 10: rval = new MiviTro.Professional.vdFigures.vd3DFace(); break;
                        case 11: rval = new MiviTro.Professional.vdFigures.vdPolyface(); break;
                        case 12: rval = new MiviTro.Professional.vdFigures.vdAttrib(); break;
                        case 13: rval = new MiviTro.Professional.vdFigures.vdAttribDef(); break;
                        case 14: rval = new MiviTro.Professional.vdFigures.vdInfinityLine(); break;
                        case 15: rval = new MiviTro.Professional.vdFigures.vdPoint(); break;
                        case 16: rval = new MiviTro.Professional.vdFigures.vdViewport(); break;
                        case 17: rval = new MiviTro.Professional.vdFigures.vdPolyhatch(); break;
                        case 18: rval = new MiviTro.Professional.vdPrimaries.vdLayout(); break;
                        case 19: rval = new MiviTro.Professional.vdPrimaries.vdBlock(); break;
                        case 20: rval = new MiviTro.Professional.vdPrimaries.vdLayer(); break;
                        case 21: rval = new MiviTro.Professional.vdPrimaries.vdTextstyle(); break;
                        case 22: rval = new MiviTro.Professional.vdPrimaries.vdHatchPattern(); break;
                        case 23: rval = new MiviTro.Professional.vdPrimaries.vdLineType(); break;
                        case 26: rval = new MiviTro.Professional.vdPrimaries.vdImageDef(); break;
                        case 24: rval = new MiviTro.Professional.vdFigures.vdDimension(); break;
                        case 25: rval = new MiviTro.Professional.vdFigures.vdMText(); break;
                        case 27: rval = new MiviTro.Professional.vdFigures.vdMultiline(); break;
                        case 28: rval = new MiviTro.Professional.vdFigures.vdGroundSurface(); break;
                        case 29: rval = new MiviTro.Professional.vdFigures.vdLeader(); break;
                        case 30: rval = new MiviTro.Professional.vdFigures.vdArcAlignedText(); break;
                        case 31: rval = new MiviTro.Professional.vdPrimaries.vdGroup(); break;
                        case 33: rval = new MiviTro.Professional.vdFigures.vdPointCloud(); break;
                        case 1000: rval = new MiviTro.Professional.vdPrimaries.vdProxyFigure(); break;
						
						// Codes not listed, such as 32 or 34, fall back to a proxy figure.
						default:
                            rval = new MiviTro.Professional.vdPrimaries.vdProxyFigure();
                            break;
                    }

                    // A figure swapped for a proxy keeps its type name in CustomType, which
                    // FinalizeObject prefixes with "vds." and registers as a proxy class when the
                    // figure passes through it.
                    if (rval is MiviTro.Professional.vdPrimaries.vdFigure)
                    {
                        //figures issues where it cannot be stored and retrieved as custom objects
                        if ((rval is MiviTro.Professional.vdFigures.vdMText ) || 
                            ((!(rval is MiviTro.Professional.vdFigures.vdPolyhatch)) && (!(rval is MiviTro.Professional.vdFigures.vdDimension)) && !JavaScriptObjectWiter.IsSupportedPrimitive(rval,null, MiviTro.Professional.vdObjects.vdDocument.ExportScriptFlags.Default)))
                        {
                            string us = ((MiviTro.Professional.vdPrimaries.vdFigure)rval)._TypeName;
                            rval = new MiviTro.Professional.vdPrimaries.vdProxyFigure();
                            ((MiviTro.Professional.vdPrimaries.vdProxyFigure)rval).CustomType = us;
    
                        }

						// Defaults are applied before any property is read, so values present in
						// the text override them.
						InitializeObject(rval);
					}
                }

                // An untyped object with no "_t" code becomes a plain vdXProperties bag, and each
                // pair is stored in it by name.
                if (rval == null)
                {
                    rval = new MiviTro.Professional.vdCollections.vdXProperties();
                }

                // Runs at least once, which is harmless for "{}": the property reader finds no ':'
                // inside the empty scope and moves spos past epos. The cursor then moves past '}'
                // and the caller's scope end is restored.
                do
                {
                    ReadProperty(rval, ref objectdata, ref spos, ref epos, handles, resolvehandles, document);
                }
                while (spos <= epos);
                spos = aepos + 1;
                epos = oldepos;


            }
            else
            {

                // Without an opening brace only an expected vdXProperty is read further, as an
                // untyped value; any other type returns null without moving spos. type is never
                // null on this path, since Read sends untyped text here only when it starts with
                // '{'.
                if (type.Equals(typeof(MiviTro.Professional.vdObjects.vdXProperty)))
                    return Read(null,ref objectdata, ref spos, ref epos, handles,resolvehandles, document, DefaultObjectForType, pinfo, ObjectOfProperty);
                return null;

            }
            return rval;

        }

		/// <summary>
		/// Sets defaults on newly created figures: the pen color follows the layer, and attributes
		/// start with an empty value string.
		/// </summary>
		private static void InitializeObject(object obj)
		{
			if(obj is MiviTro.Professional.vdPrimaries.vdFigure)
			{
				MiviTro.Professional.vdPrimaries.vdFigure fig = obj as MiviTro.Professional.vdPrimaries.vdFigure;
				fig.PenColor.ByLayer = true;
				if (fig is MiviTro.Professional.vdFigures.vdAttrib)
					((MiviTro.Professional.vdFigures.vdAttrib)(object)fig).ValueString = "";
			}
		}

		/// <summary>
		/// Runs after the import over the document's primaries and gives each figure still without
		/// a line type the ByLayer line type, and each figure without a layer the Standard layer.
		/// </summary>
		private static void EnsureDefaultProperties(MiviTro.Professional.vdObjects.vdDocument document)
		{
			foreach (object t in document.GetPrimaries(true))
			{
				MiviTro.Professional.vdPrimaries.vdFigure fig = t as MiviTro.Professional.vdPrimaries.vdFigure;
				if(fig != null)
				{
					if(fig.LineType == null)
						fig.LineType = document.LineTypes.ByLayer;
					if(fig.Layer == null)
						fig.Layer = document.Layers.Standard;
					
				}
			}
		}

		/// <summary>
		/// Post-processing applied to each item as resolvePropertyHandleCollection adds it to its
		/// collection. obj is passed by ref because a vdText may be replaced by a new vdMText,
		/// which the caller then adds in place of the text.
		/// </summary>
		private static void FinalizeObject(ref object obj, MiviTro.Professional.vdObjects.vdDocument document,Dictionary<string, object> handles)
        {
            if (obj is MiviTro.Professional.vdPrimaries.vdProxyFigure)
            {

                MiviTro.Professional.vdPrimaries.vdProxyFigure proxyFig = obj as MiviTro.Professional.vdPrimaries.vdProxyFigure;

                if (proxyFig.CustomType != null)
                {
                    // "MyShape" becomes "vds.MyShape"; a name already starting with "vds." or an
                    // empty name is left unchanged.
                    if ((proxyFig.CustomType != "") &&(!(proxyFig.CustomType.StartsWith("vds."))))
                        proxyFig.CustomType = "vds." + proxyFig.CustomType;
                }

                // The call is made for every proxy figure, including one whose CustomType is null.
                document.ProxyClasses.Add(1, proxyFig.CustomType, proxyFig.CustomType, null, null);

            }
            else if (obj is MiviTro.Professional.vdFigures.vdText)
            {
                MiviTro.Professional.vdFigures.vdText txt = obj as MiviTro.Professional.vdFigures.vdText;
                // The old handle and its "h_" key are taken before the text's handle is reset
                // below, since both are needed to move the registrations to the replacement.
                ulong oldhandle = txt.HandleId;
                string skey = "h_" + txt.Handle.ToString();
                double bwidth=0;

				// A numeric BoxWidth extra property, when present, is carried over to the
				// replacement and by itself forces the conversion.
				if ((txt.XPropertiesRef != null) && (txt.XPropertiesRef.FindName("BoxWidth") != null) && (txt.XPropertiesRef["BoxWidth"] is double))
					bwidth = (double)txt.XPropertiesRef["BoxWidth"];

				// Conversion happens when the text contains a real newline, a two-character
				// backslash sequence \n, \N or \P, or a non-zero box width; "A\PB" is converted,
				// while "AB" with no box width stays a vdText.
				if ((txt.TextString.IndexOf("\\n") >= 0) 
                    || ((txt.TextString.IndexOf("\\N") >= 0)) || (txt.TextString.IndexOf("\\P") >= 0)
                    || (txt.TextString.IndexOfAny(new char[] {'\n'}) >= 0) || (bwidth!=0)
                    )
                {
                    // The replacement copies the shared figure settings through MatchProperties
                    // and then the text-specific fields one by one.
                    MiviTro.Professional.vdFigures.vdMText mtxt = new MiviTro.Professional.vdFigures.vdMText();
                    mtxt.MatchProperties(txt, document);
                    mtxt.TextString = txt.TextString;
                    mtxt.BoxWidth = bwidth;

                    mtxt.BackgroundMaskBorder = txt.BackgroundMaskBorder;
                    mtxt.BackGroundMaskBorderPenWidth = txt.BackGroundMaskBorderPenWidth;
                    mtxt.BackGroundMaskBorderColor = txt.BackGroundMaskBorderColor;
                    mtxt.BackGroundMask = txt.BackGroundMask;
                    mtxt.BackGroundMaskOffset = txt.BackGroundMaskOffset;
                    mtxt.BackGroundMaskColor = txt.BackGroundMaskColor;

                    mtxt.Thickness = txt.Thickness;
                    mtxt.ExtrusionVector = txt.ExtrusionVector;
                    mtxt.InsertionPoint = txt.InsertionPoint;
                    mtxt.Height = txt.Height;
                    mtxt.Rotation = txt.Rotation;
                    mtxt.Style = txt.Style;
                    mtxt.VerJustify = txt.VerJustify;
                    mtxt.HorJustify = txt.HorJustify;
                    mtxt.AlignToViewSize = txt.AlignToViewSize;
                    mtxt.Flag = txt.Flag;
                    // Baseline vertical justification is mapped to bottom on the replacement.
                    if (txt.VerJustify == MiviTro.Professional.Constants.VdConstVerJust.VdTextVerBaseLine)
                        mtxt.VerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerBottom;
                    // The handle moves from the text to the replacement: the text gets handle 0
                    // and is marked deleted, and its "NewReplaceObject" extra property points at
                    // the replacement so resolvePropertyHandle can redirect assignments aimed at
                    // the old text.
                    txt.Handle.InternalSetValue(0);
                    txt.Deleted = true;
                    txt.XProperties["NewReplaceObject"] = mtxt;
                    mtxt.Handle.InternalSetValue(oldhandle);
                    // Both the import's handle dictionary and the document's handle table are
                    // repointed so lookups by the old handle find the replacement; the table entry
                    // changes only while it still refers to the text.
                    if (handles.ContainsKey(skey))
                        handles[skey] = mtxt;

                    if (document.mHandleTable.ContainsKey(oldhandle) && document.mHandleTable[oldhandle] == txt)
                        document.mHandleTable[oldhandle] = mtxt;
                    obj = mtxt;

                }
            }
            else  if ((obj is MiviTro.Professional.vdFigures.IFrozenLayers) && (((MiviTro.Professional.vdFigures.IFrozenLayers)obj).XPropertiesRef !=null))
            {
                MiviTro.Professional.vdFigures.IFrozenLayers frozenLy = obj as MiviTro.Professional.vdFigures.IFrozenLayers;

                // The frozen-layers extra property holds a bag whose entries are named "h_" plus a
                // layer handle; each entry whose value reads "true" adds that layer's name to
                // FrozenLayerList. For an entry "h_7" with value "true", the layer with handle 7
                // is looked up.
                MiviTro.Professional.vdObjects.vdXProperty frly = ((MiviTro.Professional.vdFigures.IFrozenLayers)obj).XPropertiesRef.FindName(JavaScriptObjectWiter.mExtraPropertyNames.FrozenLayers);

                if (frly != null)
                {
                    if (frly.PropValue is MiviTro.Professional.vdCollections.vdXProperties)
                    {
                        foreach (MiviTro.Professional.vdObjects.vdXProperty fly in ((MiviTro.Professional.vdCollections.vdXProperties)frly.PropValue))
                        {
                            if (fly.PropValue.ToString()=="true")
                            {
                                ulong vl = 0;
                                // Substring(2) drops the "h_" prefix; a number that does not parse
                                // gives handle 0.
                                ulong.TryParse(fly.Name.Substring(2),out vl);
                                MiviTro.Professional.vdPrimaries.vdLayer layer = document.FindFromHandle(new MiviTro.Professional.vdObjects.vdHandle(vl), typeof(MiviTro.Professional.vdPrimaries.vdLayer)) as MiviTro.Professional.vdPrimaries.vdLayer;
                                if (layer != null)
                                    frozenLy.FrozenLayerList.AddItem(layer.Name);
                            }
                        }
                    }
                    ((MiviTro.Professional.vdFigures.IFrozenLayers)obj).XPropertiesRef.RemoveItem(frly);
                }

				
                
            }
			else if (obj is MiviTro.Professional.vdFigures.vdPolyhatch)
			{
				MiviTro.Professional.vdFigures.vdPolyhatch vphatch = obj as MiviTro.Professional.vdFigures.vdPolyhatch;
				// Operations are taken only when the hatch has curves and extra properties; they
				// are applied only when their count equals the number of curves, pairing them by
				// index, and the entry is removed whenever it is found.
				if ((vphatch.PolyCurves != null) && (vphatch.PolyCurves.Count > 0) && (vphatch.XPropertiesRef!=null))
				{
					MiviTro.Professional.vdObjects.vdXProperty pole = vphatch.XProperties.FindName(JavaScriptObjectWiter.mExtraPropertyNames.Opers);
					if (pole != null)
					{
						MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation> opers = pole.PropValue as MiviTro.Generics.vdArray<MiviTro.Geometry.GpcWrapper.ClippingOperation>;
						if ((opers != null) && (opers.Count == vphatch.PolyCurves.Count))
						{
							for (int i = 0; i < opers.Count; i++)
							{
								vphatch.PolyCurves[i].Operation = opers[i];
							}
						}
						vphatch.XProperties.RemoveItem(pole);
					}
				}
			
				

			}

        }

        /// <summary>
        /// Loads the document from a stream and returns true when the top-level object was read.
        /// Open flags, undo recording and the freeze stack changed for the load are restored after
        /// the try block, which is also reached after a caught exception.
        /// </summary>
        public static bool ImportVDS(MiviTro.Professional.vdObjects.vdDocument document,Stream stream)
        {
            // The caller's open flags are saved and RecoverAll is used for the duration of the
            // import.
            MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum oldflags = document.Openflags;
            document.Openflags = MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum.RecoverAll;
		    // Undo recording is switched off for the load; this push and the freeze push are
		    // matched by the pops after the try block, in reverse order.
		    document.UndoHistory.PushEnable(false);
            document.FreezeActionsStack.Push(true);
            document.EnableActiveLayerFrozen = true;

            object rval = null;

            try
            {
                // The whole stream is read from its beginning as UTF-8, so the stream must support
                // seeking.
                stream.Seek(0, System.IO.SeekOrigin.Begin);

                System.IO.StreamReader reader;

                reader = new System.IO.StreamReader(stream, System.Text.Encoding.UTF8);
                string objectdata = reader.ReadToEnd();

                // objectdata is passed by ref so the decompression step can replace the text
                // before parsing begins.
                RenderFormats.lzw.Decompress(ref objectdata, document.MeterProgress);

                document.MeterProgress.start("Importing Drawing", objectdata.Length);

                // epos is inclusive, the last index of the text.
                int epos = objectdata.Length - 1;
                int spos;
                // Text before the first '{' is skipped; with no brace nothing is parsed and false
                // is returned.
                spos = objectdata.IndexOf('{');

                if (spos >= 0)
                {
                    // The names are crossed: properties is the handle dictionary passed to Read as
                    // handles, and handles is the list of deferred Iresolve entries.
                    Dictionary<string, object> properties = new Dictionary<string, object>();
                    MiviTro.Generics.vdArray<Iresolve> handles = new MiviTro.Generics.vdArray<Iresolve>();
                    // The document itself is the default object, so the top-level literal is read
                    // into the existing document rather than into a new one.
                    rval = Read(typeof(MiviTro.Professional.vdObjects.vdDocument), ref objectdata, ref spos, ref epos, properties,handles, document, document,null,null);

                    // After the main literal the text may hold statements "_vdDocument.h_N="
                    // followed by an object literal; 12 is the length of "_vdDocument.". For
                    // "_vdDocument.h_15={...}" the key is "h_15".
                    spos = objectdata.IndexOf("_vdDocument.", spos,StringComparison.Ordinal);
                    while (spos >= 0)
                    {
                        if (objectdata.Substring(spos + 12, 2) == "h_")
                        {
                            int eqpos = objectdata.IndexOf('=', spos);
                            if (eqpos >= 0)
                            {
                                string key = objectdata.Substring(spos + 12, eqpos - (spos + 12));
                                spos = objectdata.IndexOf('{', spos);
                                if (spos >= 0)
                                {
                                    // The object is read untyped so its "_t" code picks the class;
                                    // the search for the next statement then starts where the
                                    // object ended.
                                    object ropt = Read(null, ref objectdata, ref spos, ref epos, properties,handles, document,null,null,null);
                                    spos = objectdata.IndexOf("_vdDocument.", spos, StringComparison.Ordinal);

                                    // Only vdObject results are registered and an existing key is
                                    // kept; either way the loop continues from the statement just
                                    // found, without the increment below.
                                    if (!(ropt is MiviTro.Professional.vdObjects.vdObject) || properties.ContainsKey(key))
                                        continue;
                                    properties.Add(key, ropt);
                                    continue;

                                }

                            }
                        }

                        // An occurrence without the "h_" key, '=' and '{' is stepped over by one
                        // character so the search moves on to the next one.
                        spos++;
                        spos = objectdata.IndexOf("_vdDocument.", spos, StringComparison.Ordinal);
                    }



                    // Collection entries run first: they replace key strings by objects, pass each
                    // item through FinalizeObject and add it, which may swap a text for its
                    // vdMText. The property entries run second and can follow "NewReplaceObject"
                    // to that replacement.
                    foreach (Iresolve k in handles)
						if (k is resolvePropertyHandleCollection)
							k.Resolve(document, properties);

					foreach (Iresolve k in handles)
                        if (k is resolvePropertyHandle)
                            k.Resolve(document, properties);
			

                }

                // Defaults and missing layers or line types are supplied whenever no exception
                // occurred, even when no '{' was found.
                document.EnsureDefaults();
				EnsureDefaultProperties(document);
				document.MeterProgress.stop();
            }
            catch (Exception ex)
            {
                // Any exception from parsing or resolving ends the import: the meter is stopped
                // and the message raised as a document error, and the method still restores state
                // and returns whether the top-level object had been read before the failure.
                document.MeterProgress.stop();
                document.RaiseGenericError("vdDocument.Open", ex.Message);
            }

            document.FreezeActionsStack.Pop();
            document.UndoHistory.PopEnable();
            document.Openflags = oldflags;

            return rval!=null;
        }


        #region Resolve
		/// <summary>
		/// A deferred fix-up that needs the complete handle dictionary, so it runs only after the
		/// whole text is parsed.
		/// </summary>
		interface Iresolve
		{
			void Resolve(MiviTro.Professional.vdObjects.vdDocument document,Dictionary<string, object> handles);
		}

		/// <summary>
		/// Holds a collection object and its element list as read from the text, in which
		/// unresolved references are still "h_" key strings.
		/// </summary>
		class resolvePropertyHandleCollection : Iresolve
		{
			private object collectionMain;
			private MiviTro.Generics.vdArray<object> arr;
			public resolvePropertyHandleCollection(object ObjectCollection,MiviTro.Generics.vdArray<object> items)
			{
				collectionMain = ObjectCollection;
				arr = items;
			}

			/// <summary>
			/// For blocks, layers, line types, dimension styles, hatch patterns and text styles, an
			/// entry with the same name that is a different instance is removed first, so the
			/// loaded item replaces it; the item is then added in every case. A loaded layer
			/// "Walls" evicts an existing, different layer named "Walls".
			/// </summary>
			private void AddItemToCollection(MiviTro.Professional.vdCollections.IvdObjectCollectionAddItem collectionMain, object item)
			{
				if (collectionMain is MiviTro.Professional.vdCollections.vdBlocks)
				{
					MiviTro.Professional.vdPrimaries.vdBlock block = item as MiviTro.Professional.vdPrimaries.vdBlock;
					if (block != null)
						block = ((MiviTro.Professional.vdCollections.vdBlocks)collectionMain).FindName(block.Name);
					if (block != null)
					{
						 if(block!=(MiviTro.Professional.vdPrimaries.vdBlock)item)
							((MiviTro.Professional.vdCollections.vdBlocks)collectionMain).RemoveItem(block);
					}
				}
                else if (collectionMain is MiviTro.Professional.vdCollections.vdLayers)
                {
                    MiviTro.Professional.vdPrimaries.vdLayer block = item as MiviTro.Professional.vdPrimaries.vdLayer;
                    if (block != null)
                        block = ((MiviTro.Professional.vdCollections.vdLayers)collectionMain).FindName(block.Name);
                    if (block != null)
                    {
                        if (block != (MiviTro.Professional.vdPrimaries.vdLayer)item)
                            ((MiviTro.Professional.vdCollections.vdLayers)collectionMain).RemoveItem(block);
                    }
                }
                else if (collectionMain is MiviTro.Professional.vdCollections.vdLineTypes)
                {
                    MiviTro.Professional.vdPrimaries.vdLineType block = item as MiviTro.Professional.vdPrimaries.vdLineType;
                    if (block != null)
                        block = ((MiviTro.Professional.vdCollections.vdLineTypes)collectionMain).FindName(block.Name);
                    if (block != null)
                    {
                        if (block != (MiviTro.Professional.vdPrimaries.vdLineType)item)
                            ((MiviTro.Professional.vdCollections.vdLineTypes)collectionMain).RemoveItem(block);
                    }
                }
				else if (collectionMain is MiviTro.Professional.vdCollections.vdDimstyles)
				{
					MiviTro.Professional.vdPrimaries.vdDimstyle block = item as MiviTro.Professional.vdPrimaries.vdDimstyle;
					if (block != null)
						block = ((MiviTro.Professional.vdCollections.vdDimstyles)collectionMain).FindName(block.Name);
					if (block != null)
					{
						if (block != (MiviTro.Professional.vdPrimaries.vdDimstyle)item)
							((MiviTro.Professional.vdCollections.vdDimstyles)collectionMain).RemoveItem(block);
					}
				}
				else  if (collectionMain is MiviTro.Professional.vdCollections.vdHatchPatterns)
				{
					MiviTro.Professional.vdPrimaries.vdHatchPattern block = item as MiviTro.Professional.vdPrimaries.vdHatchPattern;
					if (block != null)
						block = ((MiviTro.Professional.vdCollections.vdHatchPatterns)collectionMain).FindName(block.Name);
					if (block != null)
					{
						if (block != (MiviTro.Professional.vdPrimaries.vdHatchPattern)item)
							((MiviTro.Professional.vdCollections.vdHatchPatterns)collectionMain).RemoveItem(block);
					}
				}
				else  if (collectionMain is MiviTro.Professional.vdCollections.vdTextstyles)
				{
					MiviTro.Professional.vdPrimaries.vdTextstyle block = item as MiviTro.Professional.vdPrimaries.vdTextstyle;
					if (block != null)
						block = ((MiviTro.Professional.vdCollections.vdTextstyles)collectionMain).FindName(block.Name);
					if (block != null)
					{
						if (block != (MiviTro.Professional.vdPrimaries.vdTextstyle)item)
							((MiviTro.Professional.vdCollections.vdTextstyles)collectionMain).RemoveItem(block);
					}
				}

				collectionMain.AddItem(item);
			}
		
			public void Resolve(MiviTro.Professional.vdObjects.vdDocument document, Dictionary<string, object> handles)
			{
				// Key strings are swapped in place for their registered objects; a key with no
				// registered object stays a string and is still offered to the collection below.
				for (int i = 0; i < arr.Count; i++)
				{
					object initem = arr[i];
					if (initem is string)
					{
						string key = (string)initem;
						if (handles.ContainsKey(key))
							arr[i] = handles[key];
					}
				}

				if (collectionMain is MiviTro.Professional.vdCollections.IvdObjectCollectionAddItem)
				{
					// When the collection is a property bag, entries named CustomType or
					// VDSDIMFLAG, compared without regard to case, are not added.
					MiviTro.Professional.vdCollections.vdXProperties xproperty = (collectionMain as MiviTro.Professional.vdCollections.vdXProperties);
					for (int i = 0; i < arr.Count; i++)
					{
                        object item = arr[i];
						
						// item may be replaced here, for example a vdText by its vdMText.
						JavaScriptObjectReader.FinalizeObject(ref item,document, handles);
						if( xproperty != null)
						{
							MiviTro.Professional.vdObjects.vdXProperty xProp = item as MiviTro.Professional.vdObjects.vdXProperty;
							if( xProp != null && (
									(String.Compare(xProp.Name, JavaScriptObjectWiter.mExtraPropertyNames.CustomType, true) == 0)||
									(String.Compare(xProp.Name, JavaScriptObjectWiter.mExtraPropertyNames.VDSDIMFLAG, true) == 0)  
								 ))
								continue;	
						}

						try
						{
							MiviTro.Professional.vdObjects.vdBaseObject o = item as MiviTro.Professional.vdObjects.vdBaseObject;
							// An object already owned by a different object collection is
							// reported, removed from that collection and then added here, so it
							// ends up in this one only.
							if (o != null && o.Owner != null && o.Owner!=collectionMain)
							{
								MiviTro.Professional.vdCollections.IvdObjectCollection ocollection = o.Owner as MiviTro.Professional.vdCollections.IvdObjectCollection;
								if (collectionMain is MiviTro.Professional.vdCollections.IvdObjectCollection && ocollection !=null)
								{
									//we assume that only IvdObjectCollection items can be added to collections
									document.RaiseGenericError("Resolving entities", string.Format("Item of type {0} exist in more than one collections", item.GetType()));
									ocollection.RemoveItem(item);
								}
							}
							AddItemToCollection((MiviTro.Professional.vdCollections.IvdObjectCollectionAddItem)collectionMain, item);
						}
						catch (System.Exception ex)
						{
							// A failure for one item is reported and the remaining items are still
							// processed.
							document.RaiseGenericError("Resolving entities", ex.Message);
						}
					
					}
				}
			}
		}

		/// <summary>
		/// Deferred assignment of one property to the object registered under a handle key.
		/// </summary>
		class resolvePropertyHandle : Iresolve
		{
			private object obj;
			System.Reflection.PropertyInfo pinfo;
			string handle;
			public resolvePropertyHandle(System.Reflection.PropertyInfo propertyInfo, object ObjectOfProperty, string handleKey)
			{
				obj = ObjectOfProperty;
				pinfo = propertyInfo;
				handle = handleKey;
			}

			#region IResolve Members

			public void Resolve(MiviTro.Professional.vdObjects.vdDocument document, Dictionary<string, object> handles)
			{
            
				// Entries without a property or owner, and keys that never got registered, leave
				// the property as it is.
				if (pinfo == null || obj == null)
					return;

				if (handles.ContainsKey(handle))
				{
					try
					{
						// When the owner carries a "NewReplaceObject" extra property, as
						// FinalizeObject sets on a replaced text, the assignment goes to the
						// replacement and the property is looked up again by name on its type; the
						// redirect is kept in the fields.
						if(obj is MiviTro.Professional.vdObjects.vdPrimary && ((MiviTro.Professional.vdObjects.vdPrimary)obj).XPropertiesRef!=null )
						{
						    MiviTro.Professional.vdObjects.vdXProperty p;					
							p=	((MiviTro.Professional.vdObjects.vdPrimary)obj).XPropertiesRef.FindName("NewReplaceObject");
							if (p != null)
							{
								obj = p.PropValue;
							if (obj != null)
									pinfo = obj.GetType().GetProperty(pinfo.Name);
							}
						}
						
						
						
						object objval = handles[handle];
						try
						{
							// A text style table entry is converted to its GrTextStyle when the
							// property expects a grTextStyle; setter failures are ignored without
							// a report.
							if ((objval is MiviTro.Professional.vdPrimaries.vdTextstyle) && IsTypeOrSubTypeOf(pinfo.PropertyType,typeof(MiviTro.Render.grTextStyle)))
								pinfo.SetValue(obj, ((MiviTro.Professional.vdPrimaries.vdTextstyle)objval).GrTextStyle, null);
							else
								pinfo.SetValue(obj, objval, null);

						}
						catch
						{

						}
						// A solid hatch pattern also switches the hatch properties' fill mode to
						// solid.
						if ((obj is MiviTro.Professional.vdObjects.vdHatchProperties) && (objval is MiviTro.Professional.vdPrimaries.vdHatchPattern) && ((objval as MiviTro.Professional.vdPrimaries.vdHatchPattern).IsSolid()))
							((MiviTro.Professional.vdObjects.vdHatchProperties)obj).FillMode = MiviTro.Professional.Constants.VdConstFill.VdFillModeSolid;

					}
					catch (Exception ex)
					{
						document.RaiseGenericError("vdDocument.Open", ex.Message);
					}
				}
			}
			#endregion
		}
		#endregion
        #region WebScript

        /// <summary>
        /// Runs a drawing script line by line against one document. Its fields hold what later
        /// lines depend on: the tooltip, text height and double-line width for new figures, a
        /// dimension used as a style template, the handle counter, the map of handles not assigned
        /// as requested, and the selection used by the edit commands.
        /// </summary>
        public class WebScript
        {
            MiviTro.Professional.vdObjects.vdDocument document;
            MiviTro.Professional.vdCollections.vdSelection set = new MiviTro.Professional.vdCollections.vdSelection();

            String mtooltip = "";
            double mtextheight = 1;
            double doublelinewidth=0;
            MiviTro.Professional.vdFigures.vdDimension mdimstyle;
            ulong currentHandle;

            /// <summary>
            /// Maps the handle requested for a new figure to the handle it actually got, so "h_N"
            /// tokens in a select command still find the figure.
            /// </summary>
            Dictionary<ulong, ulong> mHandleReplaced = new Dictionary<ulong, ulong>();

            /// <summary>
            /// Init runs right away so the state starts from the document's current settings.
            /// </summary>
            public WebScript(MiviTro.Professional.vdObjects.vdDocument doc)
            {
                document = doc;
                Init();
            }

            String ActiveTooltip
            {
                set
                {
                    mtooltip = value;
                }
                get
                {
                    return mtooltip;
                }
            }

            double ActiveTextHeight
            {
                set
                {
                    mtextheight = value;
                }
                get
                {
                    return mtextheight;
                }
            }

            double ActiveDoubleLineWidth
            {
                set
                {
                    doublelinewidth = value;
                }
                get
                {
                    return doublelinewidth;
                }
            }

            MiviTro.Professional.vdFigures.vdDimension ActiveDimStyle
            {
                get
                {
                    return mdimstyle;
                }
            }

            /// <summary>
            /// Called before a figure is added to the layout, so it is added carrying the active
            /// tooltip.
            /// </summary>
            private void OnFigureBeforeAdded(MiviTro.Professional.vdPrimaries.vdFigure fig)
            {
                fig.ToolTip = ActiveTooltip;
            }

            /// <summary>
            /// Called after adding: the counter is advanced and the figure renumbered to it. With
            /// the counter at 100 the figure asks for 101; if it ends up with another handle such
            /// as 205, then 101 maps to 205.
            /// </summary>
            private void OnFigureAfterAdded(MiviTro.Professional.vdPrimaries.vdFigure fig)
            {

                currentHandle++;
                ulong newhandle = currentHandle;
                
                fig.ModifyHandle(newhandle,document);

                if (fig.HandleId != newhandle)
                {
                    if (mHandleReplaced.ContainsKey(newhandle))
                        mHandleReplaced[newhandle] = fig.HandleId;
                    else
                        mHandleReplaced.Add(newhandle, fig.HandleId);
                }
            }

            /// <summary>
            /// Applies one dimension setting to the template the dim command copies. Name and value
            /// are upper-cased first, so values stored, such as the dimension text, and names
            /// looked up, such as block and text style names, are upper case. Unknown names and
            /// values are ignored.
            /// </summary>
            private void SetDimStyleProperty(string propertyname, string value)
            {
                propertyname = propertyname.ToUpperInvariant();
                value = value.ToUpperInvariant();
                switch (propertyname)
                {
                    case "TYPE":
                        switch (value)
                        {
                            // HOR and VER both select rotated dimensions with a fixed rotation;
                            // ROTATED keeps whatever rotation the template already has.
                            case "ALIGN":
                                mdimstyle.dimType = MiviTro.Professional.Constants.VdConstDimType.dim_Aligned;
                                break;
                            case "HOR":
                                mdimstyle.dimType = MiviTro.Professional.Constants.VdConstDimType.dim_Rotated;
                                mdimstyle.Rotation = 0;
                                break;
                            case "VER":
                                mdimstyle.dimType = MiviTro.Professional.Constants.VdConstDimType.dim_Rotated;
                                mdimstyle.Rotation = 1.5707963267948;
                                break;
                            case "ROTATED":
                                mdimstyle.dimType = MiviTro.Professional.Constants.VdConstDimType.dim_Rotated;
                                break;


                        }
                        break;
                    case "BLK":
                        MiviTro.Professional.vdPrimaries.vdBlock block = null;
                        switch (value)
                        {
                            // TICK reuses the "_tick" block or builds it on first use from two
                            // lines, one from (-1,0) to (1,0) and one from (-1,-1) to (1,1), whose
                            // color, weight and line type are all set to by-block.
                            case "ARROW":
                                mdimstyle.ArrowBlock = document.Blocks.VDDIM_DEFAULT;
                                break;
                            case "TICK":
                                block = document.Blocks.FindName("_tick");
                                if (block == null)
                                {
                                    block = document.Blocks.Add("_tick");
                                    MiviTro.Professional.vdFigures.vdLine line = new MiviTro.Professional.vdFigures.vdLine(document, new MiviTro.Geometry.gPoint(-1, 0), new MiviTro.Geometry.gPoint(1, 0));
                                    line.PenColor = new MiviTro.Professional.vdObjects.vdColor(MiviTro.Professional.vdObjects.vdColor.ColorType.ByBlock);
                                    line.LineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK;
                                    line.LineType = document.LineTypes.ByBlock;
                                    block.Entities.AddItem(line);

                                    line = new MiviTro.Professional.vdFigures.vdLine(document, new MiviTro.Geometry.gPoint(-1, -1), new MiviTro.Geometry.gPoint(1, 1));
                                    line.PenColor = new MiviTro.Professional.vdObjects.vdColor(MiviTro.Professional.vdObjects.vdColor.ColorType.ByBlock);
                                    line.LineWeight = MiviTro.Professional.Constants.VdConstLineWeight.LW_BYBLOCK;
                                    line.LineType = document.LineTypes.ByBlock;
                                    block.Entities.AddItem(line);
                                }
                                mdimstyle.ArrowBlock = block;
                                break;
                            // An empty value selects the VDDIM_NONE block, as does any name not
                            // found among the document's blocks.
                            case "":
                                mdimstyle.ArrowBlock = document.Blocks.VDDIM_NONE;
                                break;
                            default:
                                if (value != null)
                                    block = document.Blocks.FindName(value);
                                if (block == null)
                                    block = document.Blocks.VDDIM_NONE;

                                mdimstyle.ArrowBlock = block;
                                break;
                        }
                        break;
                    case "TEXTH":
                        {
                            double vl;
                            // Number settings change only when the value parses; otherwise the
                            // template keeps its value.
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.TextHeight = vl;
                            break;
                        }
                    case "PREC":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.DecimalPrecision = (short)vl;
                        }
                        break;
                    case "LUNITS":
                        switch (value)
                        {
                            case "DEC":
                                mdimstyle.DimLunit = MiviTro.Geometry.LUnits.LUnitType.lu_Decimal;
                                break;
                            case "ENG":
                                mdimstyle.DimLunit = MiviTro.Geometry.LUnits.LUnitType.lu_Engineering;
                                break;
                            case "ARC":
                                mdimstyle.DimLunit = MiviTro.Geometry.LUnits.LUnitType.lu_Architectural;
                                break;
                            case "FRAC":
                                mdimstyle.DimLunit = MiviTro.Geometry.LUnits.LUnitType.lu_Fractional;
                                break;
                            case "SC":
                                mdimstyle.DimLunit = MiviTro.Geometry.LUnits.LUnitType.lu_Scientific;
                                break;
                        }
                        break;
                    case "SZEROS":
                        // Only "1" turns zero suppression on; every other value turns it off.
                        if (value == "1")
                            mdimstyle.DimZin = MiviTro.Geometry.LUnits.LZeroSuppression.DecimalAll;
                        else
                            mdimstyle.DimZin = MiviTro.Geometry.LUnits.LZeroSuppression.None;
                        break;
                    case "LINECOLOR":
                        if (value != null)
                            mdimstyle.DimLineColor = ReadColor(value);
                        break;
                    case "EXTCOLOR":
                        if (value != null)
                            mdimstyle.ExtLineColor = ReadColor(value);
                        break;
                    case "TEXTCOLOR":
                        if (value != null)
                            mdimstyle.TextColor = ReadColor(value);
                        break;
                    case "DIMTEXT":
                        if (value != null)
                            mdimstyle.dimText = value;
                        else
                            mdimstyle.dimText = "";
                        break;
                    case "TEXTHORROT":
                        switch (value)
                        {
                            case "ALIGN":
                                mdimstyle.TextHorRotation = MiviTro.Professional.Constants.VdConstDimTextHorRot.DIMTEXT_ALIGN;
                                break;
                            case "HORIZONTAL":
                                mdimstyle.TextHorRotation = MiviTro.Professional.Constants.VdConstDimTextHorRot.DIMTEXT_HORIZONTAL;
                                break;
                        }
                        break;
                    case "TEXTVERJUST":
                        switch (value)
                        {
                            case "ABOVE":
                                mdimstyle.TextVerJust = MiviTro.Professional.Constants.VdConstDimTextVerJust.DIMTEXT_ABOVE;
                                break;
                            case "CENTER":
                                mdimstyle.TextVerJust = MiviTro.Professional.Constants.VdConstDimTextVerJust.DIMTEXT_CENTER;
                                break;
                            case "BELOW":
                                mdimstyle.TextVerJust = MiviTro.Professional.Constants.VdConstDimTextVerJust.DIMTEXT_BELOW;
                                break;
                            case "LEFT":
                                mdimstyle.TextVerJust = MiviTro.Professional.Constants.VdConstDimTextVerJust.DIMTEXT_ALIGN_LEFT;
                                break;
                            case "RIGHT":
                                mdimstyle.TextVerJust = MiviTro.Professional.Constants.VdConstDimTextVerJust.DIMTEXT_ALIGN_RIGHT;
                                break;
                        }
                        break;
                    case "LSCALE":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.LinearScaleFactor = vl;
                            break;
                        }
                    case "HORROT":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.HorizontalRotation = vl;
                        }
                        break;
                    case "ROTATION":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.Rotation = vl;
                        }
                        break;
                    case "BSIZE":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.ArrowSize = vl;
                        }
                        break;
                    case "XLD1":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.ExtLineDist1 = vl;
                        }
                        break;
                    case "XLD2":
                        {
                            double vl;
                            if (value != null && ReadNumber(value, out vl))
                                mdimstyle.ExtLineDist2 = vl;
                        }
                        break;
                    case "TXTDIST":
                        {
                                double vl;
                            if (value != null && ReadNumber(value,out vl))
                                mdimstyle.TextDist = vl;
                        }
                        break;

                    // An unknown text style name leaves the template's style unchanged.
                    case "TSTYLE":
                        MiviTro.Professional.vdPrimaries.vdTextstyle textstyle = document.TextStyles.FindName(value);
                        if (textstyle != null)
                            mdimstyle.TextStyle = textstyle;
                        break;
                }
            }

            //Reset this class to default values
            public void Init()
            {
                // Resets all script state; the constructor calls this and a caller may call it
                // again before another script. The text height comes from the active text style,
                // with 0 replaced by 1.
                mtooltip = "";

                if (document.ActiveTextStyle != null)
                    mtextheight = document.ActiveTextStyle.Height;

                if (mtextheight == 0)
                    mtextheight = 1;

                doublelinewidth = 0;

                // The template is a fresh dimension for the document, so settings from earlier
                // dimvar lines are dropped.
                mdimstyle = new MiviTro.Professional.vdFigures.vdDimension(document);

                // Numbering continues from the document's current handle, so the first figure
                // added asks for the next value.
                currentHandle = document.HandleCurrent;

                mHandleReplaced.Clear();

                // The selection is bound to the document, which parseSelectedEntitiesItem reads
                // back as set.Document, and then emptied.
                set.SetUnRegisterDocument(document);
                set.RemoveAll();
            }


            //Split a script line on spaces into the command and its parameters, skipping empty parts
            private static string[] splitScriptLine(string ScriptLine)
            {
                // "line  0,0   5,5" gives "line", "0,0" and "5,5"; an argument therefore never
                // contains a space, which limits text strings and names to single words.
                string[] allparameters = ScriptLine.Split(new string[] { " " }, StringSplitOptions.None);
                System.Collections.Generic.List<string> list = new System.Collections.Generic.List<string>();

                for (int i = 0; i < allparameters.Length; i++)
                {
                    string s = allparameters[i].Trim();
                    if (s == "")
                        continue;
                    else
                        list.Add(s);
                }

                return list.ToArray();
            }

            /// <summary>
            /// Returns defaultvalue when the text is not a number: "abc" gives 0 and "2.5" gives
            /// 2.5. Calls passing a plain second argument bind here, calls passing out bind to the
            /// other overload.
            /// </summary>
            private static double ReadNumber(string number, double defaultvalue = 0.0)
            {
                double retval = defaultvalue;
                if (!ReadNumber(number, out retval))
                    retval = defaultvalue;

                return retval;
            }


            /// <summary>
            /// Parses with the serializer's number format; any exception, including format and
            /// overflow errors, returns false with retval 0.
            /// </summary>
            private static bool ReadNumber(string number, out double retval)
            {
                retval = 0;
                try
                {
                    retval = double.Parse(number, MiviTro.Serialize.Activator.GetNumberFormat());
                }
                catch
                {
                    return false;
                }


                return true;
            }

            /// <summary>
            /// The point text is parsed by gPoint.FromString, the same routine Read feeds with
            /// comma-joined numbers.
            /// </summary>
            private static MiviTro.Geometry.gPoint ReadPoint(string point)
            {
                MiviTro.Geometry.gPoint data = new MiviTro.Geometry.gPoint();
                data.FromString(point);
                return data;
            }

            /// <summary>
            /// Any exception while parsing gives null; callers then return false or leave the
            /// target unchanged.
            /// </summary>
            private static MiviTro.Professional.vdObjects.vdColor ReadColor(string scolor)
            {
                
                try
                {
                    MiviTro.Professional.vdObjects.vdColor data = new MiviTro.Professional.vdObjects.vdColor();
                    data.FromString(scolor);
                    return data;

                }
                catch { }

                return null;
            }

            /// <summary>
            /// Applies one selection token. A leading '-' removes matches instead of adding them.
            /// The rest, lower-cased, is all, last, "h_" with a handle, "w_" with two corners for a
            /// window or "c_" with two corners for a crossing selection; other tokens do nothing.
            /// Tokens come from splitScriptLine, which drops empty parts, so the first character
            /// always exists.
            /// </summary>
            private void parseSelectedEntitiesItem(string _parsestr)
            {
                MiviTro.Professional.vdObjects.vdDocument doc = set.Document;
                MiviTro.Professional.vdCollections.vdEntities entities = doc.ActionLayout.Entities;

                bool unselect = false;

                if (_parsestr[0] == '-')
                {
                    unselect = true;
                    _parsestr = _parsestr.Substring(1);
                }

                _parsestr = _parsestr.Trim();
                _parsestr = _parsestr.ToLowerInvariant();


                // With '-' all empties the selection; last removes the layout's last entity from
                // it.
                if (_parsestr == "all")
                {
                    if (unselect)
                        set.RemoveAll();
                    else
                        set.Select(MiviTro.Render.RenderSelect.SelectingMode.All, null);
                }
                else if(_parsestr=="last")
                {
                    if (unselect)
                        set.RemoveItem(entities.Last);
                    else
                        set.Select(MiviTro.Render.RenderSelect.SelectingMode.Last, null); 
                }
                else if (_parsestr.StartsWith("h_"))
                {
                    // The handle must be a plain unsigned integer; ulong.Parse throws otherwise
                    // and the exception leaves parseScriptLine and ImportWebScript. The
                    // requested-to-actual map is applied so handles used earlier in the script
                    // find renumbered figures.
                    ulong vl = ulong.Parse(_parsestr.Substring(2));

                    if (mHandleReplaced.ContainsKey(vl))
                        vl = mHandleReplaced[vl];

                    MiviTro.Professional.vdObjects.vdHandle h = new MiviTro.Professional.vdObjects.vdHandle(vl);
                    MiviTro.Professional.vdPrimaries.vdFigure fig = doc.FindFromHandle(h, typeof(MiviTro.Professional.vdPrimaries.vdFigure)) as MiviTro.Professional.vdPrimaries.vdFigure;

                    if (fig != null)
                    {
                        if (unselect)
                            set.RemoveItem(fig);
                        else
                            set.AddItem(fig, true, MiviTro.Professional.vdCollections.vdSelection.AddItemCheck.Nochecking);
                    }
                }
                else if (_parsestr.StartsWith("w_"))
                {
                    // Splitting on '_' gives the prefix and the two corner points, as in
                    // "w_0,0_10,10". Removal builds a separate selection with the same mode and
                    // takes its figures out of the main set.
                    string[] c = _parsestr.Split(new string[] { "_" }, StringSplitOptions.None);
                    if (unselect)
                    {
                        MiviTro.Professional.vdCollections.vdSelection tset = new MiviTro.Professional.vdCollections.vdSelection();
                        tset.SetUnRegisterDocument(doc);
                        tset.Select(MiviTro.Render.RenderSelect.SelectingMode.WindowRectangle, new MiviTro.Geometry.gPoints( new MiviTro.Geometry.gPoint[] {ReadPoint(c[1]), ReadPoint(c[2]) } ));
                        foreach (MiviTro.Professional.vdPrimaries.vdFigure f in tset)
                            set.RemoveItem(f);
                    }
                    else
                        set.Select(MiviTro.Render.RenderSelect.SelectingMode.WindowRectangle, new MiviTro.Geometry.gPoints(new MiviTro.Geometry.gPoint[] { ReadPoint(c[1]), ReadPoint(c[2]) }));
                }
                else if (_parsestr.StartsWith("c_"))
                {
                    string[] c = _parsestr.Split(new string[] { "_" }, StringSplitOptions.None);
                    if (unselect)
                    {
                        MiviTro.Professional.vdCollections.vdSelection tset = new MiviTro.Professional.vdCollections.vdSelection();
                        tset.SetUnRegisterDocument(doc);
                        tset.Select(MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, new MiviTro.Geometry.gPoints(new MiviTro.Geometry.gPoint[] { ReadPoint(c[1]), ReadPoint(c[2]) }));
                        foreach (MiviTro.Professional.vdPrimaries.vdFigure f in tset)
                            set.RemoveItem(f);
                    }
                    else
                        set.Select(MiviTro.Render.RenderSelect.SelectingMode.CrossingWindowPolygon, new MiviTro.Geometry.gPoints(new MiviTro.Geometry.gPoint[] { ReadPoint(c[1]), ReadPoint(c[2]) }));
                }
            }

            /// <summary>
            /// Runs one script line and returns true when the command was recognised and applied.
            /// The keyword is lower-cased and prefixed with "__" for the switch; arguments are read
            /// by position, so each command needs every argument it indexes. Unknown keywords raise
            /// an error naming lineNo and return false.
            /// </summary>
            private bool parseScriptLine(string ScriptLine, int lineNo)
            {

                String[] cmds = splitScriptLine(ScriptLine);

                if (cmds.Length == 0)
                    return false;

                string command = "__" + cmds[0].ToLower(System.Globalization.CultureInfo.InvariantCulture);
                double value = 0;

                switch (command)
                {
                    // The setting commands only change the document's active values used by later
                    // figures; an unknown name or unreadable value returns false and changes
                    // nothing.
                    case "__layer":
                        {
                            MiviTro.Professional.vdPrimaries.vdLayer layer = document.Layers.FindName(cmds[1]);
                            if (layer != null)
                                document.ActiveLayer = layer;
                            else
                                return false;

                        }
                        return true;
                    case "__color":
                        {
                            MiviTro.Professional.vdObjects.vdColor color = ReadColor(cmds[1]);
                            if (color != null)
                                document.ActivePenColor = color;
                            else
                                return false;

                        }
                        return true;
                    case "__linetype":
                        {
                            MiviTro.Professional.vdPrimaries.vdLineType ltype = document.LineTypes.FindName(cmds[1]);
                            if (ltype != null)
                                document.ActiveLineType = ltype;
                            else
                                return false;

                        }
                        return true;
                    case "__ltscale":
                        if (ReadNumber(cmds[1], out value))
                            document.LineTypeScale = value;
                        else
                            return false;
                        return true;
                    case "__lineweight":
                        if (ReadNumber(cmds[1], out value))
                        {
                            try
                            {
                                MiviTro.Professional.Constants.VdConstLineWeight lwidth;
                                // The number is truncated to an integer and parsed as the enum
                                // value, so "2.7" is parsed as "2".
                                lwidth = (MiviTro.Professional.Constants.VdConstLineWeight)Enum.Parse(typeof(MiviTro.Professional.Constants.VdConstLineWeight), ((int)value).ToString());
                                document.ActiveLineWeight = lwidth;
                            }
                            catch
                            {
                                return false;
                            }
                        }
                        else
                            return false;
                        return true;
                    case "__penwidth":
                        if (ReadNumber(cmds[1], out value))
                            document.ActivePenWidth = value;
                        else
                            return false;
                        return true;
                    case "__thickness":
                        if (ReadNumber(cmds[1], out value))
                            document.ActiveThickness = value;
                        else
                            return false;
                        return true;
                    case "__doublelinewidth":
                        // An unreadable width gives 0, which turns double-line widths off.
                        ActiveDoubleLineWidth = ReadNumber(cmds[1]);
                        return true;

                    case "__textstyle":
                        {
                            MiviTro.Professional.vdPrimaries.vdTextstyle txt = document.TextStyles.FindName(cmds[1]);
                            if (txt != null)
                            {
                                document.ActiveTextStyle = txt;
                                // Optional arguments follow the style name: height, horizontal
                                // justification (left, right, center) and vertical justification
                                // (bottom, top, center, base); other words leave the setting
                                // unchanged. Example: "textstyle Standard 2.5 center base".
                                if (cmds.Length > 2 && ReadNumber(cmds[2], out value))
                                    ActiveTextHeight = value;
                                if (cmds.Length > 3)
                                    switch (cmds[3].ToLower(System.Globalization.CultureInfo.InvariantCulture))
                                    {
                                        case "left":
                                            document.ActiveTextHorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorLeft;
                                            break;
                                        case "right":
                                            document.ActiveTextHorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorRight;
                                            break;
                                        case "center":
                                            document.ActiveTextHorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter;
                                            break;
                                    }
                                if (cmds.Length > 4)
                                    switch (cmds[4].ToLower(System.Globalization.CultureInfo.InvariantCulture))
                                    {
                                        case "bottom":
                                            document.ActiveTextVerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerBottom;
                                            break;
                                        case "top":
                                            document.ActiveTextVerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerTop;
                                            break;
                                        case "center":
                                            document.ActiveTextVerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerCen;
                                            break;
                                        case "base":
                                            document.ActiveTextVerJustify = MiviTro.Professional.Constants.VdConstVerJust.VdTextVerBaseLine;
                                            break;
                                    }
                            }
                            else
                                return false;

                        }
                        return true;
                    case "__hatch":
                        {
                            MiviTro.Professional.vdPrimaries.vdHatchPattern hatchP = document.HatchPatterns.FindName(cmds[1]);
                            if (hatchP != null)
                            {
                                // The active hatch settings are cloned, changed and assigned back
                                // as a whole. Optional arguments by position: background color,
                                // fill color, scale, angle in degrees, transparency as a byte and
                                // a boundary flag that any non-zero number turns on.
                                MiviTro.Professional.vdObjects.vdHatchProperties hProps = document.ActiveHatchProperties.Clone() as MiviTro.Professional.vdObjects.vdHatchProperties;
                                hProps.HatchPattern = hatchP;

                                MiviTro.Professional.vdObjects.vdColor color;
                                if (cmds.Length > 2)
                                {
                                    color = ReadColor(cmds[2]);
                                    if (color != null)
                                        hProps.FillBkColor = color;
                                }
                                if (cmds.Length > 3)
                                {
                                    color = ReadColor(cmds[3]);
                                    if (color != null)
                                        hProps.FillColor = color;
                                }

                                if (cmds.Length > 4 && ReadNumber(cmds[4], out value))
                                    hProps.HatchScale = value;

                                if (cmds.Length > 5 && ReadNumber(cmds[5], out value))
                                    hProps.HatchAngle = MiviTro.Geometry.Globals.DegreesToRadians(value);

                                if (cmds.Length > 6 && ReadNumber(cmds[6], out value))
                                    hProps.Solid2dTransparency = (byte)value;
                                if (cmds.Length > 7 && ReadNumber(cmds[7], out value))
                                    hProps.DrawBoundary = (value != 0);

                                document.ActiveHatchProperties = hProps;
                            }
                            else
                                return false;


                        }
                        return true;
                    case "__chandle":
                        // The next figure added asks for this value plus one.
                        if (ReadNumber(cmds[1], out value))
                            currentHandle = (ulong)value;
                        else
                            return false;
                        return true;
                    case "__undogroup":
                        // Only "begin", in any case, opens an undo group; any other word closes
                        // it.
                        document.UndoHistory.StoreUndoGroup(cmds[1].ToLowerInvariant() == "begin");
                        return true;
                    case "__layout":
                        {
                            MiviTro.Professional.vdPrimaries.vdLayout layout = document.LayOuts.FindName(cmds[1]);
                            // An unknown layout name falls back to the model layout.
                            if (layout == null)
                                layout = document.Model;
                            document.ActiveLayOut = layout;
                        }
                        return true;
                    case "__dimvar":
                        SetDimStyleProperty(cmds[1], cmds[2]);
                        return true;
                    case "__line":
                        // Each figure command builds the figure, runs the before hook, adds it to
                        // the active layout's entities and runs the after hook, which gives it the
                        // next handle.
                        if (cmds.Length > 2)
                        {
                            MiviTro.Professional.vdFigures.vdLine line;
                            line = new MiviTro.Professional.vdFigures.vdLine(document, ReadPoint(cmds[1]), ReadPoint(cmds[2]));
                            OnFigureBeforeAdded(line);
                            document.ActionLayout.Entities.AddItem(line);
                            OnFigureAfterAdded(line);
                        }
                        else
                            return false;
                        return true;
                    case "__polyline":
                        {
                            MiviTro.Geometry.Vertexes vlist = new MiviTro.Geometry.Vertexes();


                            // Every remaining argument is a vertex; with none the polyline is
                            // created empty.
                            for (int i = 1; i < cmds.Length; i++)
                                vlist.Add(ReadPoint(cmds[i]));

                            MiviTro.Professional.vdFigures.vdPolyline pline = new MiviTro.Professional.vdFigures.vdPolyline(document, vlist);
                            OnFigureBeforeAdded(pline);
                            document.ActionLayout.Entities.AddItem(pline);
                            OnFigureAfterAdded(pline);
                        }
                        return true;
                    case "__doubleline":
                        {
                            MiviTro.Geometry.Vertexes vlist = new MiviTro.Geometry.Vertexes();
                            for (int i = 1; i < cmds.Length; i++)
                                vlist.Add(ReadPoint(cmds[i]));
                            // With a double-line width active, two equal width entries are added
                            // per vertex, so three vertices give six entries.
                            if (vlist.Count == 0)
                                return false;

                            MiviTro.Professional.vdFigures.vdPolyline pline = new MiviTro.Professional.vdFigures.vdPolyline(document, vlist);
                            if (ActiveDoubleLineWidth != 0)
                            {
                                MiviTro.Geometry.DoubleArray widths = new MiviTro.Geometry.DoubleArray();
                                for (int i = 0; i < pline.VertexList.Count; i++)
                                {
                                    widths.Add(ActiveDoubleLineWidth);
                                    widths.Add(ActiveDoubleLineWidth);
                                }
                                pline.Widths = widths;
                            }
                            OnFigureBeforeAdded(pline);
                            document.ActionLayout.Entities.AddItem(pline);
                            OnFigureAfterAdded(pline);
                        }
                        return true;
                    case "__rect":

                        // Missing or unreadable optional arguments keep the rectangle's defaults;
                        // the rotation is given in degrees.
                        MiviTro.Professional.vdFigures.vdRect crect = new MiviTro.Professional.vdFigures.vdRect(document);

                        if (cmds.Length > 1)
                            crect.InsertionPoint = ReadPoint(cmds[1]);
                        if (cmds.Length > 2 && ReadNumber(cmds[2], out value))
                            crect.Width = value;
                        if (cmds.Length > 3 && ReadNumber(cmds[3], out value))
                            crect.Height = value;
                        if (cmds.Length > 4 && ReadNumber(cmds[4], out value))
                            crect.Rotation = MiviTro.Geometry.Globals.DegreesToRadians(value);
                        OnFigureBeforeAdded(crect);
                        document.ActionLayout.Entities.AddItem(crect);
                        OnFigureAfterAdded(crect);

                        return true;
                    case "__doublelinerect":
                        {
                            MiviTro.Professional.vdFigures.vdRect rect = new MiviTro.Professional.vdFigures.vdRect(document);

                            if (cmds.Length > 1)
                                rect.InsertionPoint = ReadPoint(cmds[1]);
                            if (cmds.Length > 2 && ReadNumber(cmds[2], out value))
                                rect.Width = value;
                            if (cmds.Length > 3 && ReadNumber(cmds[3], out value))
                                rect.Height = value;
                            if (cmds.Length > 4 && ReadNumber(cmds[4], out value))
                                rect.Rotation = MiviTro.Geometry.Globals.DegreesToRadians(value);

                            // The rectangle itself is not added; its polyline form is, carrying
                            // the double-line widths.
                            MiviTro.Professional.vdFigures.vdPolyline pline = rect.AsPolyline();
                            if (ActiveDoubleLineWidth != 0)
                            {
                                MiviTro.Geometry.DoubleArray widths = new MiviTro.Geometry.DoubleArray();
                                for (int i = 0; i < pline.VertexList.Count; i++)
                                {
                                    widths.Add(ActiveDoubleLineWidth);
                                    widths.Add(ActiveDoubleLineWidth);
                                }
                                pline.Widths = widths;
                            }


                            OnFigureBeforeAdded(pline);
                            document.ActionLayout.Entities.AddItem(pline);
                            OnFigureAfterAdded(pline);
                        }
                        return true;
                    case "__spline1":
                        {
                            MiviTro.Geometry.Vertexes vlist = new MiviTro.Geometry.Vertexes();
                            for (int i = 1; i < cmds.Length; i++)
                                vlist.Add(ReadPoint(cmds[i]));

                            MiviTro.Professional.vdFigures.vdPolyline spline1 = new MiviTro.Professional.vdFigures.vdPolyline(document, vlist);
                            // The three spline commands differ only in the spline flag set on the
                            // polyline.
                            spline1.SPlineFlag = MiviTro.Professional.Constants.VdConstSplineFlag.SFlagFITTING;
                            OnFigureBeforeAdded(spline1);
                            document.ActionLayout.Entities.AddItem(spline1);
                            OnFigureAfterAdded(spline1);
                        }
                        return true;
                    case "__spline2":
                        {
                            MiviTro.Geometry.Vertexes vlist = new MiviTro.Geometry.Vertexes();
                            for (int i = 1; i < cmds.Length; i++)
                                vlist.Add(ReadPoint(cmds[i]));

                            MiviTro.Professional.vdFigures.vdPolyline spline2 = new MiviTro.Professional.vdFigures.vdPolyline(document, vlist);
                            spline2.SPlineFlag = MiviTro.Professional.Constants.VdConstSplineFlag.SFlagCONTROLPOINTS;
                            OnFigureBeforeAdded(spline2);
                            document.ActionLayout.Entities.AddItem(spline2);
                            OnFigureAfterAdded(spline2);

                        }
                        return true;
                    case "__spline4":
                        {
                            MiviTro.Geometry.Vertexes vlist = new MiviTro.Geometry.Vertexes();
                            for (int i = 1; i < cmds.Length; i++)
                                vlist.Add(ReadPoint(cmds[i]));

                            MiviTro.Professional.vdFigures.vdPolyline spline4 = new MiviTro.Professional.vdFigures.vdPolyline(document, vlist);
                            spline4.SPlineFlag = MiviTro.Professional.Constants.VdConstSplineFlag.SFlagQUADRATIC;
                            OnFigureBeforeAdded(spline4);
                            document.ActionLayout.Entities.AddItem(spline4);
                            OnFigureAfterAdded(spline4);

                        }
                        return true;
                    case "__box":
                        // The solid and curve commands require an exact argument count and return
                        // false otherwise; numbers that do not parse become 0.
                        if (cmds.Length == 6)
                        {
                            MiviTro.Professional.vdFigures.vdPolyface pface = new MiviTro.Professional.vdFigures.vdPolyface(document);
                            pface.CreateBox(ReadPoint(cmds[1]), ReadNumber(cmds[2], 0), ReadNumber(cmds[3], 0), ReadNumber(cmds[4]), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[5], 0)));
                            OnFigureBeforeAdded(pface);
                            document.ActionLayout.Entities.AddItem(pface);
                            OnFigureAfterAdded(pface);
                        }
                        else
                            return false;
                        return true;
                    case "__sphere":
                        if (cmds.Length == 5)
                        {
                            MiviTro.Professional.vdFigures.vdPolyface pface = new MiviTro.Professional.vdFigures.vdPolyface(document);
                            pface.CreateSphere(ReadPoint(cmds[1]), ReadNumber(cmds[2]),(int)ReadNumber(cmds[3]),(int)ReadNumber(cmds[4]));
                            OnFigureBeforeAdded(pface);
                            document.ActionLayout.Entities.AddItem(pface);
                            OnFigureAfterAdded(pface);
                        }
                        else
                            return false;
                        return true;
                    case "__cone":
                        if (cmds.Length == 6)
                        {
                            MiviTro.Professional.vdFigures.vdPolyface pface = new MiviTro.Professional.vdFigures.vdPolyface(document);
                            pface.CreateCone(ReadPoint(cmds[1]), ReadNumber(cmds[2],0), ReadNumber(cmds[3],0), ReadNumber(cmds[4],0), (int)ReadNumber(cmds[5]));
                            OnFigureBeforeAdded(pface);
                            document.ActionLayout.Entities.AddItem(pface);
                            OnFigureAfterAdded(pface);
                        }
                        else
                            return false;
                        return true;
                    case "__circle":
                        if (cmds.Length == 3)
                        {
                            MiviTro.Professional.vdFigures.vdCircle circle = new MiviTro.Professional.vdFigures.vdCircle(document, ReadPoint(cmds[1]), ReadNumber(cmds[2],0));
                            OnFigureBeforeAdded(circle);
                            document.ActionLayout.Entities.AddItem(circle);
                            OnFigureAfterAdded(circle);
                        }
                        else
                            return false;
                        return true;
                    case "__arc":
                        if (cmds.Length == 5)
                        {
                            MiviTro.Professional.vdFigures.vdArc arc = new MiviTro.Professional.vdFigures.vdArc(document, ReadPoint(cmds[1]), ReadNumber(cmds[2], 0), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[3], 0)), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[4], 0)));
                            OnFigureBeforeAdded(arc);
                            document.ActionLayout.Entities.AddItem(arc);
                            OnFigureAfterAdded(arc);
                        }
                        else
                            return false;
                        return true;
                    case "__ellipse":
                        if (cmds.Length == 7)
                        {
                            MiviTro.Professional.vdFigures.vdEllipse ell = new MiviTro.Professional.vdFigures.vdEllipse(document, ReadPoint(cmds[1]), ReadNumber(cmds[2], 0), ReadNumber(cmds[3], 0), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[4], 0)), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[5], 0)), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[6], 0)));
                            OnFigureBeforeAdded(ell);
                            document.ActionLayout.Entities.AddItem(ell);
                            OnFigureAfterAdded(ell);
                        }
                        else
                            return false;
                        return true;
                    case "__text":
                        if (cmds.Length == 4)
                        {
                            MiviTro.Professional.vdFigures.vdText txt = new MiviTro.Professional.vdFigures.vdText(document);
                            // The text is the single word in the first argument and its height is
                            // the active text height; the rotation is in degrees.
                            txt.TextString = cmds[1];
                            txt.InsertionPoint = ReadPoint(cmds[2]);
                            txt.Rotation = MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[3]));
                            txt.Height = ActiveTextHeight;

                            OnFigureBeforeAdded(txt);
                            document.ActionLayout.Entities.AddItem(txt);
                            OnFigureAfterAdded(txt);
                        }
                        else
                            return false;
                        return true;
                    case "__image":
                        if (cmds.Length == 6)
                        {
                            // The image definition is added to the document's image table from the
                            // first two arguments before the image figure that uses it is built.
                            MiviTro.Professional.vdPrimaries.vdImageDef imgdef = document.Images.Add(cmds[1], cmds[2]);

                            MiviTro.Professional.vdFigures.vdImage img = new MiviTro.Professional.vdFigures.vdImage(document, imgdef, ReadPoint(cmds[3]), ReadNumber(cmds[4], 0), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[5], 0)));
                            OnFigureBeforeAdded(img);
                            document.ActionLayout.Entities.AddItem(img);
                            OnFigureAfterAdded(img);
                        }
                        else
                            return false;
                        return true;
                    case "__dim":
                        // Exactly three points are required: two definition points and the line
                        // position; the new dimension first takes the template's settings through
                        // MatchProperties.
                        if (cmds.Length == 4)
                        {
                            MiviTro.Professional.vdFigures.vdDimension dpfig = new MiviTro.Professional.vdFigures.vdDimension(document);
                            dpfig.MatchProperties(ActiveDimStyle, document);
                            dpfig.DefPoint1 = ReadPoint(cmds[1]);
                            dpfig.DefPoint2 = ReadPoint(cmds[2]);
                            dpfig.LinePosition = ReadPoint(cmds[3]);
                            if (cmds.Length > 4)
                                dpfig.dimText = cmds[4];
                            OnFigureBeforeAdded(dpfig);
                            document.ActionLayout.Entities.AddItem(dpfig);
                            OnFigureAfterAdded(dpfig);
                        }
                        else
                            return false;
                        return true;
                    case "__blockref":
                        if (cmds.Length == 5)
                        {
                            MiviTro.Professional.vdPrimaries.vdBlock block = document.Blocks.FindName(cmds[1]);

                            if (block == null)
                                return false;

                            // One scale is used for X, Y and Z; an unknown block name returns
                            // false.
                            double mscale = ReadNumber(cmds[3]);
                            MiviTro.Professional.vdFigures.vdInsert iobj = new MiviTro.Professional.vdFigures.vdInsert(document, block, ReadPoint(cmds[2]), MiviTro.Geometry.Globals.DegreesToRadians(ReadNumber(cmds[4], 0)), mscale, mscale, mscale);
                            OnFigureBeforeAdded(iobj);
                            document.ActionLayout.Entities.AddItem(iobj);
                            OnFigureAfterAdded(iobj);
                        }
                        else
                            return false;
                        return true;
                    case "__select":
                        // Selection tokens accumulate in the set, which persists across lines
                        // until changed.
                        for (int i = 1; i < cmds.Length; i++)
                            parseSelectedEntitiesItem(cmds[i]);
                        return true;
                    case "__erase":
                        // The edit commands act on the current selection; erase marks each
                        // selected figure deleted.
                        foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in set)
                            ent.Deleted = true;
                        return true;
                    case "__move":
                        if (cmds.Length == 3)
                        {
                            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
                            // Move translates by the vector from the first point to the second;
                            // for 0,0 and 10,5 every selected figure shifts by 10 in X and 5 in Y.
                            mat.TranslateMatrix(ReadPoint(cmds[2]) - ReadPoint(cmds[1]));

                            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in set)
                                ent.Transformby(mat);
                        }
                        else
                            return false;
                        return true;
                    case "__rotate":
                        if (cmds.Length == 3)
                        {
                            MiviTro.Geometry.gPoint pbase = ReadPoint(cmds[1]);
                            // Rotate and scale act about the base point: the matrix is built from
                            // a translation by the negated base point, then the rotation or
                            // scaling, then the translation back by the base point.
                            double ang = MiviTro.Geometry.Globals.DegreesToRadians( ReadNumber(cmds[2],0));

                            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
                            mat.TranslateMatrix(-pbase.x, -pbase.y, -pbase.z);
                            mat.RotateZMatrix(ang);
                            mat.TranslateMatrix( pbase.x,  pbase.y,  pbase.z);

                            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in set)
                                ent.Transformby(mat);
                        }
                        else
                            return false;
                        return true;
                    case "__scale":
                        if (cmds.Length == 3)
                        {
                            MiviTro.Geometry.gPoint pbase = ReadPoint(cmds[1]);
                            double mscale = ReadNumber(cmds[2], 0);

                            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
                            mat.TranslateMatrix(-pbase.x, -pbase.y, -pbase.z);
                            // Z is scaled by 1, so only X and Y change.
                            mat.ScaleMatrix(mscale, mscale, 1);
                            mat.TranslateMatrix(pbase.x, pbase.y, pbase.z);

                            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in set)
                                ent.Transformby(mat);
                        }
                        else
                            return false;
                        return true;
                    case "__copy":
                        if (cmds.Length == 3)
                        {

                            MiviTro.Geometry.Matrix mat = new MiviTro.Geometry.Matrix();
                            mat.TranslateMatrix(ReadPoint(cmds[2] )- ReadPoint(cmds[1]));

                            foreach (MiviTro.Professional.vdPrimaries.vdFigure ent in set)
                            {
                                // Each selected figure is cloned without a document, moved, added
                                // to the same collection as the original and renumbered through
                                // the after hook; figures whose owner is not an object collection
                                // are not copied, and the selection keeps the originals.
                                MiviTro.Professional.vdCollections.IvdObjectCollection collection = ent.Owner as MiviTro.Professional.vdCollections.IvdObjectCollection;
                                if (collection != null)
                                {
                                    MiviTro.Professional.vdPrimaries.vdFigure cloned = (MiviTro.Professional.vdPrimaries.vdFigure)ent.Clone((MiviTro.Professional.vdObjects.vdDocument)null);
                                    cloned.Transformby(mat);
                                    ((MiviTro.Professional.vdCollections.IvdObjectCollectionAddItem)collection).AddItem(cloned);
                                    OnFigureAfterAdded(cloned);
                                }
                            }
                        }
                        else
                            return false;
                        return true;
                    case "__tooltip":
                        // Applies to figures added after this line.
                        ActiveTooltip = cmds[1];
                        return true;
                }
                // Reached only for keywords that no case above matched.
                document.RaiseGenericError(string.Format("parse web Script Line - {0} - ", lineNo), command);
                return false;
            }

            //Import web script file
            public bool ImportWebScript(string fileName, string lineseparator)
            {
                // Reads a script file and runs every non-empty line, returning true when at least
                // one line succeeded; for three lines where only one fails the result is still
                // true.
                bool rval = false;

                string fn = fileName;
                // The file name is resolved through the top-level document's file search; an
                // unresolved name raises an error and returns false.
                if (!document.TopMostDocumet.FindFile(fileName, out fn))
                {
                    document.RaiseGenericError("vdDocument.Open", "File not found");
                    return false;
                }

                System.IO.StreamReader sr;
                System.Text.Encoding myencoding=System.Text.Encoding.UTF8;
                try
                {
                    // The codepage is requested by number; when the platform cannot provide it an
                    // error is raised and UTF-8 is used.
                    myencoding=System.Text.Encoding.GetEncoding(28591);
                }
                catch
                {
                    document.RaiseGenericError("ImportWebScript", "Missing Codepage 28591");
                }

                sr = new System.IO.StreamReader(fn,myencoding);
                string data = sr.ReadToEnd();
                sr.Close();
                // An empty or null separator means "\r\n". Empty lines are dropped by the split,
                // so the line number passed to parseScriptLine counts only non-empty lines,
                // starting at 0.
                if ((lineseparator == "") || (lineseparator == null))
                    lineseparator = "\r\n";

                string[] tempData = data.Split(new string[] { lineseparator }, StringSplitOptions.RemoveEmptyEntries);

                data = null;

                // All lines run inside one undo group with RecoverAll open flags; the finally
                // block restores the flags and closes the group even when a line throws.
                document.UndoHistory.StoreUndoGroup(true);

                MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum oldopenmode = document.Openflags;
                document.Openflags = MiviTro.Professional.vdObjects.vdDocument.OpenFlagsEnum.RecoverAll;
                try
                {
                    for (int i = 0; i < tempData.Length; i++)
                        rval |= parseScriptLine(tempData[i], i);


                    tempData = null;
                }
                finally
                {
                    document.Openflags = oldopenmode;
                    document.UndoHistory.StoreUndoGroup(false);
                }

                return rval;

            }

        }
        #endregion
    }

}
