using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Reflection;

namespace MiviTro.Serialize
{
    /// <summary>
    /// The texts the engine shows (property names, categories, descriptions, enum values,
    /// prompts), looked up by their English key. A text that has no translation is shown as its
    /// key.
    /// </summary>
    public partial class GlobalizedDictionary
    {
        static GlobalizedDictionary mDictionary = new GlobalizedDictionary();
        readonly Dictionary<string, string> mTexts = new Dictionary<string, string>(StringComparer.Ordinal);

        /// <summary>The dictionary in use.</summary>
        public static GlobalizedDictionary Dictionary
        {
            get { return mDictionary; }
            set { if (value != null) mDictionary = value; }
        }

        /// <summary>The text for the key (the key itself when it has no translation).</summary>
        public string this[string key]
        {
            get
            {
                if (key == null)
                    return "";
                string text;
                lock (mTexts)
                    if (mTexts.TryGetValue(key, out text))
                        return text;
                return key;
            }
            set
            {
                if (key == null)
                    return;
                lock (mTexts)
                {
                    if (value == null)
                        mTexts.Remove(key);
                    else
                        mTexts[key] = value;
                }
            }
        }

        /// <summary>The translation of the key; false (and value null) when it has none.</summary>
        public bool TryGetValue(string key, out string value)
        {
            value = null;
            if (key == null)
                return false;
            lock (mTexts)
                return mTexts.TryGetValue(key, out value);
        }

        /// <summary>The translation of the key, or defaultValue when it has none.</summary>
        public string TryGetValue(string key, string defaultValue)
        {
            string value;
            return TryGetValue(key, out value) && value != null ? value : defaultValue;
        }

        /// <summary>The text of an enum value: its translation under "Type.Value", else under "Value".</summary>
        public string GetEnumValueName(Type enumType, string valueName)
        {
            if (valueName == null)
                return "";
            if (enumType != null)
            {
                string full = enumType.Name + "." + valueName;
                string text = this[full];
                if (!ReferenceEquals(text, full) && text != full)
                    return text;
            }
            return this[valueName];
        }

        /// <summary>
        /// The properties of a type as a property grid shows them: the browsable properties with
        /// their display names, categories and descriptions translated.
        /// </summary>
        public PropertyDescriptorCollection GetProperties(ITypeDescriptorContext context, Type type)
        {
            PropertyDescriptorCollection props = TypeDescriptor.GetProperties(type, new Attribute[] { BrowsableAttribute.Yes });
            List<PropertyDescriptor> list = new List<PropertyDescriptor>();
            lock (mDescribedTypes) mDescribedTypes.Add(type);
            foreach (PropertyDescriptor p in props)
                if (PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.IsVisible(type.Name, p.Name))
                    list.Add(new GlobalizedPropertyDescriptor(p, this));
            return new PropertyDescriptorCollection(list.ToArray());
        }

        sealed class GlobalizedPropertyDescriptor : PropertyDescriptor
        {
            readonly PropertyDescriptor mBase;
            readonly GlobalizedDictionary mDictionary;

            public GlobalizedPropertyDescriptor(PropertyDescriptor basePropertyDescriptor, GlobalizedDictionary dictionary)
                : base(basePropertyDescriptor)
            {
                mBase = basePropertyDescriptor;
                mDictionary = dictionary;
            }

            public override string DisplayName { get { return mDictionary[mBase.DisplayName]; } }
            public override string Description { get { return mDictionary[mBase.Description]; } }
            public override string Category { get { return mDictionary[mBase.Category]; } }
            public override Type ComponentType { get { return mBase.ComponentType; } }
            public override bool IsReadOnly { get { return PropertyDescriptorEvents.GlobalPropertyDescriptorEvents.IsReadOnly(mBase.ComponentType.Name, mBase.Name, mBase.IsReadOnly); } }
            public override Type PropertyType { get { return mBase.PropertyType; } }
            public override bool CanResetValue(object component) { return mBase.CanResetValue(component); }
            public override object GetValue(object component) { return mBase.GetValue(component); }
            public override void ResetValue(object component) { mBase.ResetValue(component); }
            public override void SetValue(object component, object value) { mBase.SetValue(component, value); }
            public override bool ShouldSerializeValue(object component) { return mBase.ShouldSerializeValue(component); }
        }
    }

    /// <summary>The type names that plain values are written under in the engine's streams.</summary>
    public static class CustomResource
    {
        public const string classstring = "String";
        public const string classdouble = "Double";
        public const string classint = "Int32";
        public const string classboolean = "Boolean";
        public const string classbyte = "Byte";
        public const string classshort = "Int16";
        public const string classlonglong = "Int64";
        public const string classushort = "UInt16";
        public const string classulonglong = "UInt64";
        public const string classuint = "UInt32";
        public const string classsingle = "Single";
        public const string classenum = "Enum";
        public const string classcolor = "Color";
        public const string classrectangle = "Rectangle";
    }

    /// <summary>
    /// Finds the images, cursors and other files the engine's windows use: first as a resource
    /// embedded in the assembly of the given type (under any namespace), then as a file in the
    /// given folder, the engine's folder or its resources folder. Null when it is nowhere.
    /// </summary>
    public static partial class vdResourceManager
    {
        /// <summary>The assembly that holds the engine's resources.</summary>
        public static Assembly ResourceAssembly
        {
            get { return typeof(vdResourceManager).Assembly; }
        }

        /// <summary>
        /// The stream of a resource named name: from the assembly of type (or the engine), else
        /// from a file in path, subFolder of the resources folder, or the engine's folders.
        /// </summary>
        public static Stream GetResourceStream(Type type, string name, string path, string subFolder, bool searchFiles)
        {
            if (string.IsNullOrEmpty(name))
                return null;
            Assembly asm = type != null ? type.Assembly : ResourceAssembly;
            try
            {
                foreach (string res in asm.GetManifestResourceNames())
                {
                    if (res.Equals(name, StringComparison.OrdinalIgnoreCase) || res.EndsWith("." + name, StringComparison.OrdinalIgnoreCase))
                        return asm.GetManifestResourceStream(res);
                }
            }
            catch
            {
            }
            if (!searchFiles && string.IsNullOrEmpty(path))
                return null;
            List<string> folders = new List<string>();
            if (!string.IsNullOrEmpty(path))
                folders.Add(Activator.ValidateFilenamePath(path));
            if (!string.IsNullOrEmpty(subFolder))
                folders.Add(Path.Combine(Activator.GetResourcesDirectory(), subFolder));
            folders.Add(Activator.GetResourcesDirectory());
            folders.Add(Activator.GetAssemplyPath());
            foreach (string folder in folders)
            {
                try
                {
                    string file = Path.Combine(folder, name);
                    if (File.Exists(file))
                        return new MemoryStream(File.ReadAllBytes(file));
                }
                catch
                {
                }
            }
            return null;
        }

        /// <summary>A bitmap resource; null when it is not found or is no image.</summary>
        public static Bitmap GetResourceBitmap(Type type, string name, string path, string subFolder, bool searchFiles)
        {
            Stream s = GetResourceStream(type, name, path, subFolder, searchFiles);
            if (s == null)
                return null;
            try
            {
                using (s)
                {
                    if (name.EndsWith(".ico", StringComparison.OrdinalIgnoreCase))
                        using (Icon icon = new Icon(s))
                            return icon.ToBitmap();
                    using (Image img = Image.FromStream(s))
                        return new Bitmap(img);
                }
            }
            catch
            {
                return null;
            }
        }

        /// <summary>A cursor resource; null when it is not found or is no cursor.</summary>
        public static System.Windows.Forms.Cursor GetResourceCursor(Type type, string name, string path, string subFolder, bool searchFiles)
        {
            Stream s = GetResourceStream(type, name, path, subFolder, searchFiles);
            if (s == null)
                return null;
            try
            {
                using (s)
                    return new System.Windows.Forms.Cursor(s);
            }
            catch
            {
                return null;
            }
        }
    }
}
