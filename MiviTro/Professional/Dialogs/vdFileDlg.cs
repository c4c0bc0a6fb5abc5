/*
 * Holds two data types: a named Filter that keeps a list of FilterTypeOption entries, each pairing
 * a type string with a value string.
 */
using System;
using System.Windows.Forms;
using MiviTro.Generics;

namespace MiviTro.Professional.Dialogs
{
    class FilterTypeOption
    {
        public string Type { get; set; } = "";
        public string Value { get; set; } = "";

        public FilterTypeOption(string type, string value)
        {
            this.Type = type;
            this.Value = value;
        }
    }

    class Filter
    {
        public vdArray<FilterTypeOption> FilterOptions = new vdArray<FilterTypeOption>();

        public Filter(string name)
        {
            this.Name = name;
        }

        /// <summary>
        /// Name has no default, so it holds whatever the constructor was given, null included.
        /// </summary>
        public string Name { get; set; }
    }
}
