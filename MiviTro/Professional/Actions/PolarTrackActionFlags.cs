using MiviTro.Serialize;
using System.ComponentModel;
using System.Drawing.Design;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.Actions
{
	/// <summary>
	/// Defines enumeration constants used to define various flags used in polar tracking.
	/// </summary>
	[TypeConverter(typeof(EnumTypeConverter))]
	[Editor(typeof(FlagEnumUIEditor), typeof(UITypeEditor))]
	[ComVisible(true)]
	[System.FlagsAttribute()]
	public enum PolarTrackActionFlags
	{
		/// <summary>
		/// Flags enum: members combine with bitwise OR, and None (zero) means no polar tracking
		/// option is set.
		/// </summary>
		None = 0,
		PlineAutoSnap = 1
	}
}
