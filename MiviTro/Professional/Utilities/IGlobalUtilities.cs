/*
 * Defines COM-visible helpers for string conversion, path parts, per-section user values, file
 * properties and activators by file name. It also maps between TrueType font names and file names
 * and converts date parts to a file time.
 */
using System;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;

namespace MiviTro.Professional.Utilities
{
    [
    System.Runtime.InteropServices.ComVisibleAttribute(true),
    System.Runtime.InteropServices.GuidAttribute("4139FAC7-0608-422B-BFDC-CF967CA587BC")
    ]
    public interface IGlobalUtilities
    {
        string ConvertString(string str);
        /// <summary>
        /// Both calls are keyed by a section name, and the getter also takes a default value.
        /// </summary>
        string getuservalue(string SectionName, string defaultValue);
        void writeuservalue(string SectionName, string Value);
        string GetDirectoryName(string FilePath);
        string GetFileName(string FilePath);
        string GetFileNameWithoutExtension(string FilePath);
        vdFileProperties GetFileProperties(string fileName);
        MiviTro.Serialize.Activator GetFileActivator(string fileName);
        string GetTTFFileName(string TTFFontName);        
        string GetTTFFontName(string TTFFileName);
        long DateTimeToFileTime(int year, int month, int day, int hour, int minute, int second, int millisecond);
        string TryAsRightToLeft(string str);
    }
}
