using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Drawing;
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
	#region IvdCommandLine Interface

	/// <summary>
	/// Interface for COM support. This interface is exposed by any vdCommandLine instance(vdCommandLine objects).
	/// </summary>
	[GuidAttribute("6F010376-3C93-48ec-B02E-4F91668631A4")]
	[ComVisible(true)]
	public interface IvdCommandLine
	{
		///<summary>
		/// Selects a document to be the default.
		///</summary>
		///<param name="Document">A reference to the Document object.</param>
		[DispId(1)]
		void SelectDocument([MarshalAs(UnmanagedType.IDispatch)]Object Document);

		///<summary>
		/// UnLoad all the commands.
		///</summary>
		[DispId(2)]
		void UnLoadCommands();

		///<summary>
		/// Load commands from a document.
		///</summary>
		///<param name="path">The path of the document.</param>
		///<param name="filename">The name of the document.</param>
		///<returns>True if executed successfully else false.</returns>
		[DispId(3)]
		bool LoadCommands(string path, string filename);

		///<summary>
		/// Executes a command asynchronous.This is the best way to tell VG.NET to
		/// execute a command having the UI thread in an idle state.
		///</summary>
		///<param name="command">The command to execute.</param>
		[DispId(4)]
		void PostExecuteCommand(string command);

		///<summary>
		/// Executes a command synchronous.
		///</summary>
		///<param name="command">The command to execute.</param>
		///<returns>True if the command is executed.</returns>
		[DispId(5)]
		bool ExecuteCommand(string command);

		///<summary>
		/// Retrieves the active document.
		///</summary>
		///<returns>Reference to the active document.</returns>
		[DispId(6)]
		[return :MarshalAs(UnmanagedType.IDispatch)]
		Object GetSelectedDocument();

		///<summary>
		/// Processes a key in command line form.
		///</summary>
		///<param name="KeyCode">An integer representing the key pressed.</param>
		[DispId(7)]
		void ProcessKeyDownMessage( int KeyCode);

		///<summary>
		/// Sets the font for the command line(popup) form.
		///</summary>
		///<param name="name">Font name.</param>
		///<param name="size">Font size.</param>
		///<param name="style">An integer representing the combination of
		/// normal,bold,italic styles. styles=0 for normal.</param>
		[DispId(8)]
		void SetPopupFormFont(string name,float size,int style);

		///<summary>
		/// The color to be used as highlight in command line, when the mouse
		/// hover command list.
		///</summary>
		[DispId(9)]
		System.Drawing.Color PopuphighlightColor{get;set;}

		///<summary>
		/// The back color of the command line form.
		/// </summary>
		[DispId(10)]
		System.Drawing.Color PopupBackColor{get;set;}

		///<summary>
		/// Sets/Gets the width of the command form.
		/// </summary>
		[DispId(11)]
		int PopupFormWidth{get;set;}

		///<summary>
		/// Sets/Gets the maximum number of commands to be shown.
		/// </summary>
		[DispId(12)]
		int MaxNumberOfCommandsShown{get;set;}

		///<summary>
		/// Sets/Gets a flag indicating whether to show an icon next to command.
		/// </summary>
		[DispId(13)]
		bool PopupFormShowIcons{get;set;}

		///<summary>
		/// Sets/Gets a flag indicating whether to show the form in perigram.
		/// If true the form is divided in tow parts.
		/// </summary>
		[DispId(14)]
		bool ShowPopupFormPerigram{get;set;}

		///<summary>
		/// Sets/Gets a flag indicating whether popup form will be visible.
		/// </summary>
		[DispId(15)]
		bool EnablePopupForm{get;set;}

		///<summary>
		/// Sets/Gets the default text string of the popup form.
		/// </summary>
		[DispId(16)]
		string UserTextString{get;set;}

		///<summary>
		/// Sets/Gets a flag indicating whether to show the form at the bottom or at the top.
		///</summary>
		[DispId(17)]
		bool PopupFormShowBelow{get;set;}

		///<summary>
		/// Sets/Gets a value for popup form icon size.
		///</summary>
		[DispId(18)]
		int PopupFormIconSize{get;set;}

		///<summary>
		/// Sets/Gets a flag indicating whether to center the text.
		/// </summary>
		[DispId(19)]
		bool PopupFormCenterText{get;set;}

		///<summary>
		/// The option will be available with some compilations of VG.NET.
		///</summary>
		void ReloadCommands();

		///<summary>
		/// The option will be available with some compilations of VG.NET.
		///</summary>
		bool MergeCommands(string path, string filename);
	}

	/// <summary>
	/// Interface for COM support. This interface is needed when exposing events to COM clients.
	/// </summary>
	[GuidAttribute("1365AE6B-74C0-46a0-A0B7-34094AB67B04")]
	[ComVisible(true)]
	[InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
	public interface IvdCommandLineEvents
	{

		/// <summary>
		/// This event is raised each time a command will be executed.
		/// You can prevent the running of the default command if you assign false
		/// to the parameter isDefaultImplemented.
		/// </summary>
		[DispId(1)]
		void CommandExecute(string commandname, bool isDefaultImplemented, ref bool success);

	}

	#endregion IvdCommandLine Interface

	#region UserTextEnterPressedEventArgs

	#region UserTextEnterPressedEventHandler

	/// <summary>
	/// Raised each time the user press enter key on the UserTextBox of MiviTro.Professional.vdCommandLine.vdCommandLine.
	/// </summary>
	[ComVisible(false)]
	public delegate void UserTextEnterPressedEventHandler(Object sender, UserTextEnterPressedEventArgs e);

	#endregion UserTextEnterPressedEventHandler

	#endregion UserTextEnterPressedEventArgs
}
