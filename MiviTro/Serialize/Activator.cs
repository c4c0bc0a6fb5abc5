using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Text;
using Microsoft.Win32;

namespace MiviTro.Serialize
{
    /// <summary>
    /// Type table of a serialized stream: maps the short type names written in a file to the
    /// types that are created when it is read, finds files and assemblies beside the engine and
    /// holds the shared helpers of the serialization (number format, string conversion).
    /// </summary>
    public partial class Activator : IVDSerialise
    {
        #region Static helpers

        /// <summary>Types of a parameterless constructor.</summary>
        public static readonly Type[] EmptyTypes = new Type[0];

        /// <summary>The number format that every value is written and read with.</summary>
        public static NumberFormatInfo GetNumberFormat()
        {
            return NumberFormatInfo.InvariantInfo;
        }

        /// <summary>
        /// Evaluation state of the engine: 0 when the licence runtime reports a licence, 1 (the
        /// evaluation mode) otherwise.
        /// </summary>
        public static int isevl
        {
            get
            {
                int isl = 0;
                try
                {
                    isl = MiviTro.Professional.Components.LicManager._ISL();
                }
                catch
                {
                    isl = 0;
                }
                return isl != 0 ? 0 : 1;
            }
        }

        /// <summary>Returns the extension of the file name with its dot (".vdml"), or "".</summary>
        public static string GetExtension(string filename)
        {
            if (string.IsNullOrEmpty(filename))
                return string.Empty;
            int slash = Math.Max(filename.LastIndexOf('\\'), filename.LastIndexOf('/'));
            int dot = filename.LastIndexOf('.');
            if (dot < 0 || dot < slash)
                return string.Empty;
            return filename.Substring(dot);
        }

        /// <summary>True when the file name ends with the extension (case is ignored).</summary>
        public static bool IsExtensionOf(string filename, string extension)
        {
            if (filename == null || extension == null)
                return false;
            return string.Compare(GetExtension(filename), extension, StringComparison.OrdinalIgnoreCase) == 0;
        }

        /// <summary>Turns the path separators of a file name into the ones of this system.</summary>
        public static string ValidateFilenamePath(string filename)
        {
            if (string.IsNullOrEmpty(filename))
                return filename;
            if (Path.DirectorySeparatorChar == '/')
                return filename.Replace('\\', '/');
            return filename.Replace('/', '\\');
        }

        /// <summary>The folder of the engine's assembly, ending with a separator.</summary>
        public static string GetAssemplyPath()
        {
            string path = "";
            try
            {
                path = Path.GetDirectoryName(typeof(Activator).Assembly.Location);
            }
            catch
            {
                path = AppDomain.CurrentDomain.BaseDirectory;
            }
            if (string.IsNullOrEmpty(path))
                path = AppDomain.CurrentDomain.BaseDirectory;
            if (!path.EndsWith(Path.DirectorySeparatorChar.ToString()))
                path += Path.DirectorySeparatorChar;
            return path;
        }

        /// <summary>The folder the program is installed in, ending with a separator.</summary>
        public static string GetInstallationPath()
        {
            string path = AppDomain.CurrentDomain.BaseDirectory;
            if (string.IsNullOrEmpty(path))
                return GetAssemplyPath();
            if (!path.EndsWith(Path.DirectorySeparatorChar.ToString()))
                path += Path.DirectorySeparatorChar;
            return path;
        }

        /// <summary>The "Resources" folder beside the engine, ending with a separator.</summary>
        public static string GetResourcesDirectory()
        {
            if (mResourcesDirectory != null) return mResourcesDirectory;
            return GetAssemplyPath() + "Resources" + Path.DirectorySeparatorChar;
        }

        /// <summary>
        /// Returns the full name of an existing file: the name as given, else the same name in the
        /// engine's folder, the installation folder or the resources folder. When none exists the
        /// name is returned as given.
        /// </summary>
        public static string FindFile(string filename)
        {
            if (string.IsNullOrEmpty(filename))
                return filename;
            string name = ValidateFilenamePath(filename);
            if (File.Exists(name))
                return name;
            string shortname = Path.GetFileName(name);
            foreach (string folder in new string[] { GetAssemplyPath(), GetInstallationPath(), GetResourcesDirectory() })
            {
                string candidate = Path.Combine(folder, shortname);
                if (File.Exists(candidate))
                    return candidate;
            }
            return name;
        }

        /// <summary>Loads an assembly from a file; null when it can not be loaded.</summary>
        public static Assembly LoadAssembly(string filename)
        {
            try
            {
                string file = FindFile(filename);
                if (!File.Exists(file))
                    return null;
                return Assembly.LoadFrom(file);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Finds a public static method of a type in an assembly beside the engine; null when the
        /// assembly, the type or the method is not there.
        /// </summary>
        public static MethodInfo getDynamicStaticMethod(string assemblyDllName, string MethodClassObjectType, string StaticMethodName)
        {
            try
            {
                Assembly asm = null;
                string asmname = Path.GetFileNameWithoutExtension(assemblyDllName);
                foreach (Assembly a in AppDomain.CurrentDomain.GetAssemblies())
                {
                    if (string.Compare(a.GetName().Name, asmname, StringComparison.OrdinalIgnoreCase) == 0)
                    {
                        asm = a;
                        break;
                    }
                }
                if (asm == null)
                {
                    string dll = assemblyDllName;
                    if (GetExtension(dll) == string.Empty)
                        dll += ".dll";
                    asm = LoadAssembly(dll);
                }
                if (asm == null)
                    return null;
                Type t = asm.GetType(MethodClassObjectType, false);
                if (t == null)
                    return null;
                return t.GetMethod(StaticMethodName, BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Static);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Loads a native library that lies beside the engine. Returns IntPtr.Zero when it is
        /// not there or can not be loaded, so the callers fall back to their managed path.
        /// </summary>
        public static IntPtr DynamicLoadModule(string moduleName, string path)
        {
            try
            {
                string name = moduleName;
                if (GetExtension(name) == string.Empty)
                    name += MiviTro.WinMessages.Kernel32.IsMonoVM ? ".so" : ".dll";
                string file = Path.Combine(string.IsNullOrEmpty(path) ? GetAssemplyPath() : path, name);
                if (!File.Exists(file))
                    return IntPtr.Zero;
                return MiviTro.WinMessages.Kernel32.LoadLibrary(file);
            }
            catch
            {
                return IntPtr.Zero;
            }
        }

        /// <summary>True when the type implements an interface of the given (short or full) name.</summary>
        public static bool TypeContainsInterface(Type type, string InterfaceName)
        {
            if (type == null || string.IsNullOrEmpty(InterfaceName))
                return false;
            foreach (Type i in type.GetInterfaces())
            {
                if (i.Name == InterfaceName || i.FullName == InterfaceName)
                    return true;
            }
            return false;
        }

        /// <summary>A short name made of a GUID: its 32 hex digits.</summary>
        public static string EncodeGuid(Guid guid)
        {
            return guid.ToString("N").ToUpperInvariant();
        }

        /// <summary>
        /// Writes each character from startChar up as "\U+XXXX", so it can stand in an XML
        /// attribute; <see cref="ConvertString"/> reads it back.
        /// </summary>
        public static string GetUnicodeString(string str, int startChar)
        {
            if (string.IsNullOrEmpty(str))
                return str;
            StringBuilder sb = null;
            for (int i = 0; i < str.Length; i++)
            {
                char c = str[i];
                if (c >= startChar)
                {
                    if (sb == null)
                        sb = new StringBuilder(str, 0, i, str.Length + 16);
                    sb.Append("\\U+");
                    sb.Append(((int)c).ToString("X4"));
                }
                else if (sb != null)
                    sb.Append(c);
            }
            return sb == null ? str : sb.ToString();
        }

        /// <summary>Turns each "\U+XXXX" sequence of the string into its character.</summary>
        public static string ConvertString(string str)
        {
            if (string.IsNullOrEmpty(str) || str.IndexOf("\\U+", StringComparison.OrdinalIgnoreCase) < 0)
                return str;
            StringBuilder sb = new StringBuilder(str.Length);
            int i = 0;
            while (i < str.Length)
            {
                if (i + 6 < str.Length + 1 && str[i] == '\\' && i + 2 < str.Length && (str[i + 1] == 'U' || str[i + 1] == 'u') && str[i + 2] == '+')
                {
                    int code;
                    if (i + 7 <= str.Length && int.TryParse(str.Substring(i + 3, 4), NumberStyles.HexNumber, CultureInfo.InvariantCulture, out code))
                    {
                        sb.Append((char)code);
                        i += 7;
                        continue;
                    }
                }
                sb.Append(str[i]);
                i++;
            }
            return sb.ToString();
        }

        static UserPropertiesPaths mUserValues;
        static UserPropertiesPaths UserValues
        {
            get
            {
                if (mUserValues == null)
                    mUserValues = new UserPropertiesPaths();
                return mUserValues;
            }
        }
        static string UserValuesPath(RegistryKey baseRegistryPath, string subPath)
        {
            string path = baseRegistryPath == null ? "" : baseRegistryPath.Name;
            if (!string.IsNullOrEmpty(subPath))
                path = path == "" ? subPath : path + "/" + subPath;
            return path.Replace('\\', '/');
        }

        /// <summary>
        /// Reads a user setting kept under the registry path's name (in the user's values file, so
        /// it works where no registry is); defaultValue when it was never written.
        /// </summary>
        public static string getuservalue(RegistryKey baseRegistryPath, string SectionName, string defaultValue, string subPath)
        {
            try
            {
                string val = UserValues[UserValuesPath(baseRegistryPath, subPath)][SectionName];
                return val ?? defaultValue;
            }
            catch
            {
                return defaultValue;
            }
        }

        /// <summary>Writes a user setting that <see cref="getuservalue"/> reads.</summary>
        public static void writeuservalue(RegistryKey baseRegistryPath, string SectionName, string Value, string subPath)
        {
            try
            {
                UserProperties props = UserValues[UserValuesPath(baseRegistryPath, subPath)];
                props[SectionName] = Value;
                props.Save();
            }
            catch
            {
            }
        }

        #endregion

        #region Type table

        sealed class TypeRecord
        {
            public string Name;
            public string FullName;
            public string Dll;
            public string DllPath;
            public Type Type;
        }

        readonly Dictionary<string, TypeRecord> mRecords = new Dictionary<string, TypeRecord>();
        readonly List<string> mOrder = new List<string>();
        string mVersion = typeof(Activator).Assembly.GetName().Version.ToString();

        public Activator()
        {
        }

        /// <summary>The engine version the stream was written with.</summary>
        public string version
        {
            get { return mVersion; }
            set { mVersion = value; }
        }

        TypeRecord GetRecord(string name, bool create)
        {
            TypeRecord rec;
            if (!mRecords.TryGetValue(name, out rec) && create)
            {
                rec = new TypeRecord() { Name = name };
                mRecords.Add(name, rec);
                mOrder.Add(name);
            }
            return rec;
        }

        /// <summary>Adds a type under its short name.</summary>
        public void AddType(Type type)
        {
            if (type == null)
                return;
            TypeRecord rec = GetRecord(type.Name, true);
            rec.Type = type;
            rec.FullName = type.FullName;
            rec.Dll = type.Assembly.GetName().Name;
        }

        /// <summary>Adds a type read from a stream by its names; it is resolved by <see cref="FillTypesDictionary"/>.</summary>
        public void AddType(string type, string typefull, string dll, string dllPathName)
        {
            if (string.IsNullOrEmpty(type))
                return;
            TypeRecord rec = GetRecord(type, true);
            if (rec.Type != null && rec.Type.FullName == typefull)
                return;
            rec.FullName = typefull;
            rec.Dll = dll;
            rec.DllPath = dllPathName;
            if (rec.Type != null && rec.Type.FullName != typefull)
                rec.Type = null;
        }

        /// <summary>Returns the short, full and assembly names of the types of the table.</summary>
        public int getTypes(out string[] types, out string[] typesfull, out string[] dlls)
        {
            List<string> t = new List<string>();
            List<string> f = new List<string>();
            List<string> d = new List<string>();
            foreach (string name in mOrder)
            {
                TypeRecord rec = mRecords[name];
                if (string.IsNullOrEmpty(rec.FullName))
                    continue;
                t.Add(rec.Name);
                f.Add(rec.FullName);
                d.Add(rec.Dll ?? "");
            }
            types = t.ToArray();
            typesfull = f.ToArray();
            dlls = d.ToArray();
            return types.Length;
        }

        /// <summary>Resolves every type of the table that has only names so far.</summary>
        public void FillTypesDictionary()
        {
            foreach (string name in mOrder.ToArray())
            {
                TypeRecord rec = mRecords[name];
                if (rec.Type != null || string.IsNullOrEmpty(rec.FullName))
                    continue;
                Assembly asm;
                if (GetAssemply(rec.FullName, out asm))
                    rec.Type = asm.GetType(rec.FullName, false);
                else
                    AddAssemplyInternal(rec.FullName, null, rec.Dll, rec.DllPath);
            }
        }

        /// <summary>The full name recorded for a short type name; null when unknown.</summary>
        public string GetTypeFullname(string typeName)
        {
            TypeRecord rec = typeName == null ? null : GetRecord(typeName, false);
            return rec == null ? null : rec.FullName;
        }

        /// <summary>Finds a loaded assembly that holds the type of that full name.</summary>
        public bool GetAssemply(string typeFullName, out Assembly asm)
        {
            asm = null;
            if (string.IsNullOrEmpty(typeFullName))
                return false;
            foreach (Assembly a in AppDomain.CurrentDomain.GetAssemblies())
            {
                Type t = null;
                try
                {
                    t = a.GetType(typeFullName, false);
                }
                catch
                {
                }
                if (t != null)
                {
                    asm = a;
                    return true;
                }
            }
            return false;
        }

        /// <summary>Called before a type's assembly is added; set cancelAdd to skip it.</summary>
        protected virtual void OnAddAssemplyForType(string TypeFullName, Assembly asm, string dllName, string dllPathName, ref bool cancelAdd)
        {
        }

        protected void AddAssemplyInternal(string typeFullName, Assembly asm)
        {
            AddAssemplyInternal(typeFullName, asm, null, null);
        }

        /// <summary>
        /// Adds the type of that full name from the assembly, loading the assembly from its dll
        /// when it is not given.
        /// </summary>
        protected void AddAssemplyInternal(string typeFullName, Assembly asm, string dllName, string dllPathName)
        {
            if (asm == null && !string.IsNullOrEmpty(dllName))
            {
                string file = !string.IsNullOrEmpty(dllPathName) && File.Exists(dllPathName) ? dllPathName : FindDllFileName(dllName);
                if (!string.IsNullOrEmpty(file) && File.Exists(file))
                {
                    try
                    {
                        asm = Assembly.LoadFrom(file);
                    }
                    catch
                    {
                        asm = null;
                    }
                }
            }
            bool cancel = false;
            OnAddAssemplyForType(typeFullName, asm, dllName, dllPathName, ref cancel);
            if (cancel || asm == null)
                return;
            Type t = asm.GetType(typeFullName, false);
            if (t != null)
                AddType(t);
        }

        /// <summary>The file of an assembly dll: the name searched beside the engine.</summary>
        public virtual string FindDllFileName(string dllfilename)
        {
            if (string.IsNullOrEmpty(dllfilename))
                return dllfilename;
            string name = dllfilename;
            if (!IsExtensionOf(name, ".dll") && !IsExtensionOf(name, ".exe"))
                name += ".dll";
            return FindFile(name);
        }

        /// <summary>
        /// Adds the public classes of an assembly that are written to streams (those that
        /// implement IVDSerialise or IFromString) and whose namespace starts with the prefix.
        /// </summary>
        public void AddAssemplyTypes(Assembly asm, string namespacePrefix)
        {
            if (asm == null)
                return;
            Type[] types;
            try
            {
                types = asm.GetTypes();
            }
            catch (ReflectionTypeLoadException ex)
            {
                types = ex.Types;
            }
            foreach (Type t in types)
            {
                if (t == null || !t.IsClass || t.IsAbstract || t.ContainsGenericParameters)
                    continue;
                if (!string.IsNullOrEmpty(namespacePrefix) && (t.Namespace == null || !t.Namespace.StartsWith(namespacePrefix)))
                    continue;
                if (!typeof(IVDSerialise).IsAssignableFrom(t) && !typeof(IFromString).IsAssignableFrom(t))
                    continue;
                TypeRecord rec = GetRecord(t.Name, false);
                if (rec != null && rec.Type != null)
                    continue;
                AddType(t);
            }
        }

        /// <summary>Adds the system value types that are written as plain values.</summary>
        public void AddCommonTypes()
        {
            foreach (Type t in new Type[] { typeof(string), typeof(bool), typeof(byte), typeof(sbyte), typeof(char), typeof(short), typeof(ushort),
                typeof(int), typeof(uint), typeof(long), typeof(ulong), typeof(float), typeof(double), typeof(decimal), typeof(DateTime),
                typeof(TimeSpan), typeof(Guid), typeof(Color) })
            {
                if (GetRecord(t.Name, false) == null)
                    AddType(t);
            }
        }

        /// <summary>The type of a short type name; null when it is not in the table.</summary>
        public virtual Type GeTypeFromString(string typeName)
        {
            if (typeName == null)
                return null;
            TypeRecord rec = GetRecord(typeName, false);
            if (rec == null)
                return null;
            if (rec.Type == null && !string.IsNullOrEmpty(rec.FullName))
            {
                Assembly asm;
                if (GetAssemply(rec.FullName, out asm))
                    rec.Type = asm.GetType(rec.FullName, false);
            }
            return rec.Type;
        }

        /// <summary>Creates an object of a short type name; null when the type is unknown.</summary>
        public virtual object CreateInstance(string typeName)
        {
            Type t = GeTypeFromString(typeName);
            if (t == null)
                return null;
            return CreateInstanceFromType(t);
        }

        /// <summary>Creates an object through the type's parameterless constructor.</summary>
        public object CreateInstanceFromType(Type type)
        {
            if (type == null)
                return null;
            try
            {
                ConstructorInfo ci = type.GetConstructor(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic, null, EmptyTypes, null);
                if (ci == null)
                    return null;
                return ci.Invoke(null);
            }
            catch (Exception ex)
            {
                OnThrowException(ex.InnerException ?? ex);
            }
            return null;
        }

        /// <summary>Called when an object can not be created.</summary>
        public virtual void OnThrowException(Exception ex)
        {
            throw ex;
        }

        public object ReadObjectFromString(string strType, string strvalue)
        {
            return ReadObjectFromString(strType, strvalue, false);
        }

        /// <summary>
        /// Turns a value written as a string (a "P" record) back into its object: an enum as its
        /// integer, a number in the invariant format, a colour as its ARGB value ("empty",
        /// "trans"), an IFromString object through its FromString, a string as it is.
        /// </summary>
        public object ReadObjectFromString(string strType, string strvalue, bool ContainsLargeRangeCharacters)
        {
            if (strType == null)
                return strvalue;
            if (strType == "Enum")
                return int.Parse(strvalue, GetNumberFormat());
            switch (strType)
            {
                case "String":
                    if (strvalue == null)
                        return "";
                    return ContainsLargeRangeCharacters ? ConvertString(strvalue) : strvalue;
                case "Double":
                    return double.Parse(strvalue, NumberStyles.Float, GetNumberFormat());
                case "Single":
                    return float.Parse(strvalue, NumberStyles.Float, GetNumberFormat());
                case "Int32":
                    return int.Parse(strvalue, GetNumberFormat());
                case "Int16":
                    return short.Parse(strvalue, GetNumberFormat());
                case "Int64":
                    return long.Parse(strvalue, GetNumberFormat());
                case "UInt16":
                    return ushort.Parse(strvalue, GetNumberFormat());
                case "UInt32":
                    return uint.Parse(strvalue, GetNumberFormat());
                case "UInt64":
                    return ulong.Parse(strvalue, GetNumberFormat());
                case "Byte":
                    return byte.Parse(strvalue, GetNumberFormat());
                case "SByte":
                    return sbyte.Parse(strvalue, GetNumberFormat());
                case "Boolean":
                    return bool.Parse(strvalue);
                case "Char":
                    return string.IsNullOrEmpty(strvalue) ? '\0' : strvalue[0];
                case "Decimal":
                    return decimal.Parse(strvalue, GetNumberFormat());
                case "DateTime":
                    return DateTime.Parse(strvalue, CultureInfo.InvariantCulture);
                case "TimeSpan":
                    return TimeSpan.Parse(strvalue, CultureInfo.InvariantCulture);
                case "Guid":
                    return new Guid(strvalue);
                case "Color":
                    if (strvalue == "empty")
                        return Color.Empty;
                    if (strvalue == "trans")
                        return Color.Transparent;
                    return Color.FromArgb(int.Parse(strvalue, GetNumberFormat()));
            }
            Type t = GeTypeFromString(strType);
            if (t == null)
                return strvalue;
            if (typeof(IFromString).IsAssignableFrom(t))
            {
                IFromString obj = CreateInstanceFromType(t) as IFromString;
                if (obj == null)
                    return null;
                obj.FromString(strvalue);
                return obj;
            }
            if (t.IsEnum)
                return Enum.Parse(t, strvalue);
            try
            {
                return Convert.ChangeType(strvalue, t, CultureInfo.InvariantCulture);
            }
            catch
            {
                return strvalue;
            }
        }

        #endregion

        #region IVDSerialise

        public virtual void Serialize(Serializer serializer)
        {
            serializer.Serialize(mVersion, "version");
        }

        public virtual bool DeSerialize(DeSerializer deserializer, string fieldname, object value)
        {
            if (fieldname == "version")
            {
                mVersion = value as string;
                return true;
            }
            return false;
        }

        #endregion
    }
}
