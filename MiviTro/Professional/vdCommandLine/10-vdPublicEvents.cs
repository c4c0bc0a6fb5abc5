using System.Windows.Forms;
using System.Runtime.InteropServices;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Geometry;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.vdFigures;
using MiviTro.Serialize;
using MiviTro.Professional.vdEventArgs;
using MiviTro.Professional;
using MiviTro.Generics;
using MiviTro.Render;
using Microsoft.Win32;
using System.Drawing.Imaging;
using System.Collections.Specialized;
using static System.Collections.Specialized.BitVector32;

namespace MiviTro.Professional.vdCommandLine
{
	#region CommandExecuteEventHandler

	/// <summary>
	/// Raised every time a command will be executed. You can prevent
	/// executing the default command if you set the parameter isDefaultImplemented
	/// to false.
	/// </summary>
	[ComVisible(false)]
	public delegate void CommandExecuteEventHandler(string commandname, bool isDefaultImplemented, ref bool success);

	#endregion CommandExecuteEventHandler
}
