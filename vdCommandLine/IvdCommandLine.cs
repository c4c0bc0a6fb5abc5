using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;
using System.Security.Permissions;
using System.Drawing;

namespace MiviTro.Professional.vdCommandLine
{
    #region Interface Begin

    /// <summary>
    ///  The command line control COM interface definition
    /// </summary>
    /// <remarks>
    /// <para>
    /// A GUID attribute is specified to create unique identifier for this interface</para>
    /// </remarks>
    /// 
    [System.Runtime.InteropServices.ComVisible(true)]
    [GuidAttribute("6F010376-3C93-48ec-B02E-4F91668631A4")]
    public interface IvdCommandLine
    {
        /// <summary>
        /// SelectDocument
        /// </summary>
        /// <param name="Document"></param>
        [DispId(1)]
        void SelectDocument([MarshalAs(UnmanagedType.IDispatch)] object Document);

        /// <summary>
        /// UnLoadCommands
        /// </summary>
        [DispId(2)]
        void UnLoadCommands();

        /// <summary>
        /// LoadCommands
        /// </summary>
        /// <param name="path"></param>
        /// <param name="filename"></param>
        [DispId(3)]
        bool LoadCommands(string path, string filename);

        /// <summary>
        /// PostExecuteCommand
        /// </summary>
        /// <param name="command"></param>
        [DispId(4)]
        void PostExecuteCommand(string command);

        /// <summary>
        /// ExecuteCommand
        /// </summary>
        /// <param name="command"></param>
        /// <returns></returns>
        [DispId(5)]
        bool ExecuteCommand(string command);

        /// <summary>
        /// GetSelectedDocument
        /// </summary>
        /// <returns></returns>
        [DispId(6)]
        [return:MarshalAs(UnmanagedType.IDispatch)]
		object GetSelectedDocument();

        /// <summary>
        /// ProcessKeyDownMessage
        /// </summary>
        /// <param name="KeyCode"></param>
        [DispId(7)]
        void ProcessKeyDownMessage(int KeyCode);

        /// <summary>
        /// SetPopupFormFont
        /// </summary>
        /// <param name="name"></param>
        /// <param name="size"></param>
        /// <param name="style"></param>
        [DispId(8)]
        void SetPopupFormFont(string name, float size, int style);

       
        /// <summary>
        /// PopuphighlightColor
        /// </summary>
        [DispId(9)]
        Color PopuphighlightColor { set; get; }
    

        /// <summary>
        /// PopupBackColor
        /// </summary>
        [DispId(10)]
        Color PopupBackColor { set; get; }

        /// <summary>
        /// PopupFormWidth
        /// </summary>
        [DispId(11)]
        int PopupFormWidth { set; get; }

        /// <summary>
        /// MaxNumberOfCommandsShown
        /// </summary>
        [DispId(12)]
		int MaxNumberOfCommandsShown { set; get; }

        /// <summary>
        /// PopupFormShowIcons
        /// </summary>
        [DispId(13)]
		bool PopupFormShowIcons { set; get; }

        /// <summary>
        /// ShowPopupFormPerigram
        /// </summary>
        [DispId(14)]
		bool ShowPopupFormPerigram { set; get; }

        /// <summary>
        /// EnablePopupForm
        /// </summary>
        [DispId(15)]
        bool EnablePopupForm { set; get; }

        /// <summary>
        /// UserTextString
        /// </summary>
        [DispId(16)]
		string UserTextString { set; get; }

        /// <summary>
        /// PopupFormShowBelow
        /// </summary>
        [DispId(17)]
		bool PopupFormShowBelow { set; get; }
    }
  


    #endregion

    #region Events Begin
    /// <summary>
    /// Handler for the execution of a command
    /// </summary>
    /// <param name="commandname">Name of the command</param>
    /// <param name="isDefaultImplemented">True if the command has a default implementation</param>
    /// <param name="success">Result of the command execution</param>
    [System.Runtime.InteropServices.ComVisible(false)]
    public delegate void CommandExecuteEventHandler(String commandname, bool isDefaultImplemented, ref bool success);
    #endregion

    #region Events End
    /// <summary>
    ///  The command line control COM event interface definition
    /// </summary>
    /// <remarks>
    /// <para>
    /// 1 InterfaceType must be defined as ComInterfaceType.InterfaceIsIDispatch (<c>[System.Runtime.InteropServices.InterfaceType(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]</c>)</para>
    /// <para>
    /// 2.A GUID attribute is specified to create unique identifier for this event interface</para>
    /// </remarks> 
    [System.Runtime.InteropServices.ComVisible(true)]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [GuidAttribute("1365AE6B-74C0-46a0-A0B7-34094AB67B04")]
    public interface IvdCommandLineEvents
    {
        /// <summary>
        /// Raised when a command is executed
        /// </summary>
        /// <param name="commandname">Name of the command</param>
        /// <param name="isDefaultImplemented">True if the command has a default implementation</param>
        /// <param name="success">Result of the command execution</param>
		[DispId(1)]
        void CommandExecute(string commandname, bool isDefaultImplemented, ref bool success);
    }
    #endregion

    /// <summary>
	/// Arguments for the user text enter pressed event
	/// </summary>	  
    [System.Runtime.InteropServices.ComVisible(true)]
    public class UserTextEnterPressedEventArgs : System.EventArgs
    {
        /// <summary>
        /// Null until assigned; nothing here gives the entered text a default value.
        /// </summary>
        private string mUsertText;
        /// <summary>
        /// The text entered by the user.
        /// </summary>
        public string UsertText { get { return mUsertText; } set { mUsertText = value; } }
    }
    /// <summary>
	/// Handler for the user text enter pressed event
	/// </summary>
	[System.Runtime.InteropServices.ComVisible(false)]
    public delegate void UserTextEnterPressedEventHandler(object sender, UserTextEnterPressedEventArgs e);
   
 
}
