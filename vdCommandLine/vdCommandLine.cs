/*
 * A WinForms user control that works as a typed command prompt for an attached vdDocument.
 * Keystrokes are routed into a user text box. On Enter, the typed word is matched against a table
 * of commands read from a comma-separated text file, and the matching static method is found in a
 * loaded or loadable assembly and invoked through reflection with the document as its first
 * argument. While the document has more than one overall active action, Enter sends the text to
 * the document's command action instead of the command table. The document's prompt and
 * action-finish events feed the prompt label and the read-only history box, and a lazily created
 * popup form offers completions as the text changes. SelectDocument wires these events, and
 * Dispose unwires them by selecting null.
 */
using System;

using System.Drawing;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
using System.Runtime.InteropServices;

using System.Threading;

using System.Reflection;

using Microsoft.Win32;

using MiviTro.Professional.Resources;
using MiviTro.Serialize;
using MiviTro.Actions;
using MiviTro.Generics;
using MiviTro.Geometry;
using MiviTro.Professional.vdCollections;
using MiviTro.Professional.vdObjects;
using MiviTro.Render;
using MiviTro.Professional.vdPrimaries;
using MiviTro.WinMessages;
using KeyPressEventHandler = System.Windows.Forms.KeyPressEventHandler;


namespace MiviTro.Professional.vdCommandLine
{

    /// <summary>
    /// Provides a simple command line 
    ///  with user text box (<see cref="UserText"/>),
    ///  with prompt text label<see cref="PromptText"/>,
    ///  with history text box(<see cref="History"/>) ,
    ///  with an easy way of loading commands from an external file(<see cref="LoadCommands"/>),
    ///  that require zero line of code if they have been implemented in a dll,
    ///  with automatically completitions to commands from popup form(<see cref="ShowPopupFormPerigram"/>)
    /// </summary>
    [Guid("C158C631-5CD1-4491-8259-C57AECF61289")]
    [ClassInterface(ClassInterfaceType.None)]
    [ComDefaultInterface(typeof(IvdCommandLine))]
    [ComSourceInterfaces(typeof(IvdCommandLineEvents))]
    [ProgId("vdCommandLine")]
    [ComVisible(true)]
    [ToolboxBitmap(typeof(toolboximage), "vdCommandLine")]
    [System.Security.Permissions.UIPermissionAttribute(System.Security.Permissions.SecurityAction.Assert, Window = System.Security.Permissions.UIPermissionWindow.AllWindows)]
    [System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Assert, Name = "FullTrust")]
    public sealed class vdCommandLine : System.Windows.Forms.UserControl, IvdCommandLine
    {
        /// <summary>
        /// Sets the StartUp flags of several library Dump classes before the designer code runs,
        /// then hooks the key handlers on the user text and history boxes. The idle handler is
        /// registered only off Windows, because PostExecuteCommand queues strings there instead of
        /// posting window messages.
        /// </summary>
        public vdCommandLine()
            : base()
        {
            MiviTro.Serialize.Dump.StartUp = true;
            MiviTro.Generics.Dump.StartUp = true;
            MiviTro.Geometry.Dump.StartUp = true;
            MiviTro.Render.Dump.StartUp = true;
            MiviTro.Actions.Dump.StartUp = true;
            MiviTro.Professional.Dump.StartUp = true;
            InitializeComponent();

            // The designer code does not attach this handler, so Enter and Escape handling in the
            // user text depends on this subscription.
            mUserText.KeyDown += new System.Windows.Forms.KeyEventHandler(this.UserText_KeyDown);

            history.KeyDown += new KeyEventHandler(history_KeyDown);
            history.KeyPress += new KeyPressEventHandler(history_KeyPress);
            // On Windows no idle handler is added, since posted commands travel through the
            // message queue to WndProc.
            if (!Kernel32.IsWindowsPlatform)
                Application.Idle += new EventHandler(Application_Idle);
        }


        /// <summary>
        /// FIFO of command strings posted by PostExecuteCommand off Windows while no document is
        /// attached; nothing else fills it.
        /// </summary>
        internal Queue<string> mCommandStringQue = new Queue<string>();
        /// <summary>
        /// Takes one queued string per idle notification. If a document is attached by then, the
        /// string goes to the document's command action string parser; otherwise it is executed
        /// against the command table. A queue of three entries therefore needs three idle passes.
        /// </summary>
        void Application_Idle(object sender, EventArgs e)
        {
            if (mCommandStringQue.Count > 0)
            {
                if (mDocument != null)
                {
                    mDocument.SendCommandActionString(mCommandStringQue.Dequeue());
                    return;
                }
                ExecuteCommand(mCommandStringQue.Dequeue());
            }
        }
        /// <summary>
        /// Represents the predefined commands that will be loaded form the dll file.
        /// <remarks>private implementation</remarks>
        /// </summary>
        internal class Command
        {
            public Image Icon;
            public string MainCommand = "";
            /// <summary>
            /// When several file lines share the same name, their second fields are collected here
            /// on the first entry instead of creating new entries.
            /// </summary>
            public vdArray<string> ShortCuts = new vdArray<string>();
            public string DllName = "";
            public string Type = "";
            /// <summary>
            /// May carry an extra string argument after a '#' separator, as ExecuteCommand(Command)
            /// splits it off.
            /// </summary>
            public string FunctionName = "";
            public string CultureInfo = "";
            public Command()
            {
            }
        }

        /// <summary>
        /// This field represents the document attached to the command line
        /// </summary>
        internal vdDocument mDocument;
        /// <summary>
        /// Contains all the loaded commands
        /// </summary>
        internal vdArray<Command> mcommands;

        /// <summary>
        /// Name of the last command run through ExecuteCommand. An Enter on empty text repeats it.
        /// </summary>
        private string mLastCommand;

        /// <summary>
        /// Represents the height of command line 
        /// </summary>
        public int CommandLineHeight
        {
            // Only the bottom panel holding the prompt and user text counts; the history box fills
            // the rest of the control.
            get { return CommnadLinePanel.Height; }
        }

        /// <summary>
        /// When false, vdProcessKeyMessage returns false without forwarding anything, which leaves
        /// key handling to the host.
        /// </summary>
        bool mProcessKeyMessages = true;
        /// <summary>
        /// Gets or sets if this object preprocess key messages 
        /// </summary>
        public bool ProcessKeyMessages
        {
            get { return mProcessKeyMessages; }
            set { mProcessKeyMessages = value; }
        }
        /// <summary>
        /// Provides access to the <see cref="System.Windows.Forms.TextBox">TextBox</see> history of this control
        /// </summary>
        public System.Windows.Forms.TextBox History
        {
            get { return history; }
        }
        /// <summary>
        /// Provides access to the <see cref="vdUserTextBox">vdUserTextBox</see> userText of this control
        /// </summary>
        public System.Windows.Forms.TextBox UserText
        {
            get { return mUserText; }
        }
        /// <summary>
        /// Gets or set the text of UserText 
        /// </summary>
        public string UserTextString
        {
            get { return UserText.Text; }
            set
            {
                UserText.Text = value;
            }
        }
        /// <summary>
        /// Represents the event happens when command text line execute a specific command 
        /// </summary> 
        public event CommandExecuteEventHandler CommandExecute;

        /// <summary>
        /// Represents the event happens when the Enter key is pressed in the user text box
        /// </summary>
        public event UserTextEnterPressedEventHandler UserTextEnterPressed;

        #region FakeFLOW

        /// <summary>
        /// Raises CommandExecute with the resolved command name and whether a table entry was
        /// found. The handler can set Cancel to true to take over, and ExecuteCommand then stops
        /// before running the entry. Returns false if nobody subscribed.
        /// </summary>
        bool OnCommandExecute(string commandname, bool isDefaultImplemented)
        {
            bool Cancel = false;
            if (CommandExecute != null)
                CommandExecute(commandname, isDefaultImplemented, ref Cancel);
            return Cancel;
        }
        #endregion
        #region KeyPress Events

        /// <summary>
        /// Sends a key press to the user text box of this control.
        /// Control characters are handled as key downs, all other characters are appended to the user text.
        /// </summary>
        /// <param name="e">A KeyPressEventArgs that contains the pressed character.</param>
        public void SendKeyPress(KeyPressEventArgs e)
        {
            // A hidden control ignores injected keys.
            if (!this.Visible) return;
            mUserText.Focus();
            // Characters up to and including code 32 are cast straight to Keys and handled as key
            // downs: '\r' (13) becomes Keys.Return and runs the line, and 27 becomes Escape. A
            // space (32) also takes this path and is therefore not appended. Visible characters
            // are appended to the text.
            if (e.KeyChar <= 32)
                UserText_KeyDown(this, new KeyEventArgs((System.Windows.Forms.Keys)e.KeyChar));
            else mUserText.AppendText(new string(e.KeyChar, 1));
        }
        /// <summary>
        /// Occurs when a key is pressed while the control has focus.
        /// </summary>
        void history_KeyPress(object sender, KeyPressEventArgs e)
        {
            // On Windows, history keys are handled by history_KeyDown instead, so this path serves
            // other platforms only.
            if (Kernel32.IsWindowsPlatform) return;
            SendKeyPress(e);
        }

        /// <summary>
        /// On Windows, a key down in the read-only history is rebuilt as a WM_KEYDOWN message with
        /// the key code as WParam. It is passed to vdProcessKeyMessage, which retargets it to the
        /// user text box, so typing while history has focus still reaches the command line.
        /// </summary>
        void history_KeyDown(object sender, KeyEventArgs e)
        {
            if (!Kernel32.IsWindowsPlatform) return;
            System.Windows.Forms.Message msg = new System.Windows.Forms.Message();
            msg.HWnd = this.Handle;
            msg.Msg = (int)MessageManager.Messages.WM_KEYDOWN;
            msg.WParam = (IntPtr)(int)(e.KeyCode);
            vdProcessKeyMessage(ref msg);
        }
        /// <summary>
        /// This method raises the UserTextEnterPressed event, generated when 
        /// a key has been pressed and the text box saved the UserText
        /// </summary>
        /// <param name="sender">sender sed to raise an exception in case of faluire</param>
        /// <param name="e">ignored</param>
        void UserText_KeyDown(object sender, KeyEventArgs e)
        {
            // On Enter, a subscriber may rewrite the text first. The trimmed text is then routed
            // either to the running actions or to the command table.
            if (e.KeyCode == System.Windows.Forms.Keys.Return)
            {
                string com;
                if (this.UserTextEnterPressed != null)
                {
                    UserTextEnterPressedEventArgs oargs = new UserTextEnterPressedEventArgs();
                    oargs.UsertText = mUserText.Text;
                    UserTextEnterPressed.Invoke(this, oargs);
                    // Whatever the handler left in UsertText replaces the box content, so it can
                    // rewrite or clear the input before it is parsed.
                    mUserText.Text = oargs.UsertText;
                }

                com = mUserText.Text.Trim();
                // Off Windows, focus moves to the document's action control before the text is
                // dispatched.
                if (!Kernel32.IsWindowsPlatform)
                {
                    if ((mDocument != null) && (mDocument.ActionControl != null))
                        mDocument.ActionControl.Focus();
                }

                // With more than one overall active action, the text is treated as input for those
                // actions and goes to the document's command action parser, not the command table.
                // The box is cleared first, and mParsed records what the parser returned.
                if (mDocument != null)
                    if ((mDocument.ActiveLayOut.OverAllActiveActions != null) && (mDocument.ActiveLayOut.OverAllActiveActions.Count > 1))
                    {
                        ClearUsertext();
                        mParsed = mDocument.SendCommandActionString(com);
                        return;
                    }

                // Off Windows, the command is queued through PostExecuteCommand instead of being
                // run inside this key handler.
                if (!Kernel32.IsWindowsPlatform)
                {
                    PostExecuteCommand(com);
                    return;
                }
                ExecuteCommand(com);
            }
            else if (e.KeyCode == System.Windows.Forms.Keys.Escape)
            {
                // Escape cancels through the document's command action, and the key is suppressed
                // so the text box does not process it further.
                if (mDocument != null)
                {
                    // Exactly one active action is treated as the idle state. Only then is the
                    // cancel echoed into history with the pending text and the box cleared. For
                    // example, prompt "Command:" and text "li" give the line "Command:li*Cancel*".
                    bool isdefault = (mDocument.ActiveLayOut.OverAllActiveActions != null) && (mDocument.ActiveLayOut.OverAllActiveActions.Count == 1);
                    e.SuppressKeyPress = true;
                    mDocument.CommandAction.Cancel1();

                    if (isdefault)
                    {
                        this.history_AppendText("\r\n" + PromptText.Text + this.mUserText.Text + "*Cancel*");
                        ClearUsertext();
                    }

                    // Marks the key as consumed, so vdProcessKeyMessage sets a nonzero message
                    // result.
                    mParsed = true;
                }
            }
        }

        void ClearUsertext()
        {
            mUserText.Text = "";
        }

        /// <summary>
        /// Stretches the user text to fill the panel after the prompt label: its width is panel
        /// width minus label width minus 10, and it sits 5 pixels right of the label. For example,
        /// a panel 671 wide and a label 57 wide at x 5 give width 604 at x 67.
        /// </summary>
        void ResizeItems()
        {
            if (!this.Visible) return;
            mUserText.Size = new Size(CommnadLinePanel.Width - PromptText.Width - 10, mUserText.Size.Height);
            mUserText.Location = new Point(PromptText.Location.X + PromptText.Width + 5, mUserText.Location.Y);

            // History is hidden when the space above the panel holds less than one font line. For
            // example, height 83, panel 22 and font height 13 give 61/13 = 4.69, truncated to 4,
            // so history shows. At height 30 the ratio 8/13 truncates to 0 and history hides.
            if ((uint)((this.Height - this.CommandLineHeight) / this.Font.GetHeight()) == 0)
            {
                this.History.Visible = false;
            }
            else
            {
                this.History.Visible = true;
            }
        }
        /// <summary>
        /// Raises the Resize event and arranges the prompt and the user text 
        /// to the new size of the control.
        /// </summary>
        /// <param name="e">
        /// An EventArgs that contains the event data.
        /// </param>
        protected override void OnResize(System.EventArgs e)
        {
            base.OnResize(e);
            // The base call raises Resize before the prompt and user text are rearranged.
            ResizeItems();
        }
        private void history_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
        {

        }

        /// <summary>
        /// Echoes each finished document action into history as the prompt followed by its value.
        /// The value comes from GetValueString with the document's lunits and aunits, or is
        /// "*Cancel*" when the action was cancelled or has no value. A point value is echoed only
        /// when the action was waiting for a point.
        /// </summary>
        void mDocument_ActionFinish(object sender, object baction)
        {
            BaseAction act = baction as BaseAction;
            vdDocument doc = sender as vdDocument;
            string value = "";
            if ((act.Cancelled) || (act.Value == null))
                value = "*Cancel*";
            else
            {
                value = act.GetValueString(doc.lunits, doc.aunits);
            }
            if ((!act.WaitingPoint) && (act.Value is gPoint)) return;
            this.history_AppendText("\r\n" + this.PromptText.Text + " " + value);
        }

        private void history_AppendText(string text)
        {
            // Text written while the control or history is hidden is dropped, not buffered.
            if ((!this.Visible) || (!this.history.Visible)) return;
            history.AppendText(text);
        }
        /// <summary>
        /// A prompt starting with a line break is a history line and is only appended there. Any
        /// other prompt replaces the label text, and ResizeItems is rerun because the AutoSize
        /// label width changes, which moves the user text box.
        /// </summary>
        void CommandAction_OnPrompt(object sender, ref string promptstr)
        {
            if (!this.Visible) return;
            if ((promptstr != null) && (promptstr.StartsWith("\r\n")))
            {
                history_AppendText(promptstr);
                return;
            }
            this.PromptText.Text = promptstr;
            ResizeItems();
        }


        /// <exclude end-user is not allowed to continue>
        /// <summary>
        /// Raises the ProcessCmdKey event. Processes a command key.
        /// </summary>
        /// <param name="msg">A System.Windows.Forms.Message, passed by reference, that represents the window message to process.</param>
        /// <param name="keyData">One of the System.Windows.Forms.Keys values that represents the key to process.</param>
        /// <returns>true if the keystroke was processed and consumed by the control; otherwise, false
        /// to allow further processing.</returns>
        protected override bool ProcessCmdKey(ref System.Windows.Forms.Message msg, System.Windows.Forms.Keys keyData)
        {
            // While the popup is open, Up and Down move its selection and are consumed, so they
            // never reach the text box. GetHashCode of an enum value returns its underlying
            // integer, so this compares WParam with the key codes.
            if (PopupForm.isFormVisible())
            {
                if (((int)msg.WParam == System.Windows.Forms.Keys.Up.GetHashCode())
                        || ((int)msg.WParam == System.Windows.Forms.Keys.Down.GetHashCode()))
                {
                    PopupForm.Keypressed((int)msg.WParam);
                    return true;
                }
            }
            // Escape is also dispatched to the window of the active action render when it has a
            // handle. Base processing continues afterwards in every case.
            if (((int)msg.WParam == System.Windows.Forms.Keys.Escape.GetHashCode()) && (this.mDocument != null) && (mDocument.ActiveActionRender.WindowControlHandle != System.IntPtr.Zero))
            {
                MessageManager.MSG winmsg = new MessageManager.MSG();
                winmsg.hwnd = mDocument.ActiveActionRender.WindowControlHandle;
                winmsg.lParam = msg.LParam;
                winmsg.message = msg.Msg;
                winmsg.wParam = msg.WParam;
                MessageManager.TranslateAndDispatchMessage(ref winmsg);
            }

            return base.ProcessCmdKey(ref msg, keyData);
        }

        /// <summary>
        /// Builds a WM_KEYDOWN for the given key code, aimed at the user text handle, and
        /// dispatches it so callers can drive the command line from code.
        /// </summary>
        public void ProcessKeyDownMessage(int KeyCode)
        {
            MessageManager.MSG msg = new MessageManager.MSG();
            msg.hwnd = mUserText.Handle;
            msg.lParam = System.IntPtr.Zero;
            msg.message = (int)MessageManager.Messages.WM_KEYDOWN;
            msg.wParam = new System.IntPtr(KeyCode);
            MessageManager.TranslateAndDispatchMessage(ref msg);
        }
        /// <summary>
        /// Forwards a key message from another window into the user text box. It returns false when
        /// hidden, when ProcessKeyMessages is off, or when the message is already for the text box,
        /// which also keeps the forwarding from recursing. Otherwise it retargets msg, dispatches a
        /// copy and returns true, setting msg.Result to 1 when the dispatch set mParsed.
        /// </summary>
        public bool vdProcessKeyMessage(ref System.Windows.Forms.Message msg)
        {
            if (!this.Visible) return false;
            if (!mProcessKeyMessages) return false;
            if (msg.HWnd == mUserText.Handle) return false;

            msg.HWnd = mUserText.Handle;
            MessageManager.MSG winmsg = new MessageManager.MSG();
            winmsg.hwnd = mUserText.Handle;
            winmsg.lParam = msg.LParam;
            winmsg.message = msg.Msg;
            winmsg.wParam = msg.WParam;
            // mParsed is static and shared by all instances, so it is reset before and after
            // dispatch to keep one call's result out of the next.
            mParsed = false;
            MessageManager.TranslateAndDispatchMessage(ref winmsg);
            if (mParsed)
            {
                msg.Result = new System.IntPtr(1);
            }
            mParsed = false;
            return true;

        }
        #endregion
        #region Path and filenames
        /// <summary>
        /// Path and file name of the last successful LoadCommands(path, filename). They let a
        /// repeat call with the same pair skip reading and let ReloadCommands reread the file.
        /// </summary>
        private string mCommandsPath = "";
        private string mCommandsFname = "";
        #endregion
        #region Other functions
        /// <summary>
        /// Unload loaded commands
        /// </summary>
        public void UnLoadCommands()
        {
            // The popup's LoadImages is called after the table is dropped.
            this.mcommands = null;
            this.mCommandsPath = "";
            this.mCommandsFname = "";
            PopupForm.LoadImages();
        }
        /// <summary>
        /// Loads the commands that are stored in the specified file and path in this object.
        /// </summary>
        /// <param name="path">A string value that represents the path in which the specified file is stored.</param>
        /// <param name="filename">A string value that represents the specified file that contains the commands that will be loaded .</param>
        /// <returns>The return value is true if they loaded successful , otherwise false.</returns>
        public bool LoadCommands(string path, string filename)
        {
            // The path and file name are compared case-insensitively. If the same pair is already
            // loaded, the call returns true without rereading, so ReloadCommands is the way to
            // pick up file changes.
            if (this.mcommands != null)
            {
                if ((String.Compare(path, this.mCommandsPath, true) == 0) && (String.Compare(filename, this.mCommandsFname, true) == 0)) return true;
            }
            // On failure mcommands becomes null, so a failed load also discards the previous
            // commands while the remembered path and name stay as they were.
            this.mcommands = this.LoadAllCommands(path, filename);
            if (this.mcommands != null)
            {
                this.mCommandsPath = path;
                this.mCommandsFname = filename;
                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Loads the commands that are stored in the specified StreamReader object in this object.
        /// </summary>
        /// <param name="file">A StreamReader object that represents the file that contains the commands that will be loaded to this object .</param>
        /// <returns>The return value is true if they loaded successful , otherwise false.</returns>
        public bool LoadCommands(System.IO.StreamReader file)
        {
            // ImagesFolder values starting with "..\" are resolved against an empty base here. The
            // remembered path and name are not updated, so ReloadCommands still rereads the
            // earlier file.
            this.mcommands = this.LoadAllCommands(file, "");
            if (this.mcommands != null)
                return true;
            else
                return false;
        }
        /// <summary>
        /// Loads again the commands of the path and file that were last loaded with LoadCommands(path, filename).
        /// </summary>
        public void ReloadCommands()
        {
            // Does nothing until LoadCommands(path, filename) has succeeded. Commands added by
            // MergeCommands or the stream overload are replaced, since only the remembered file is
            // reread, and a failed reread leaves mcommands null.
            if (this.mCommandsFname == "") return;
            this.mcommands = this.LoadAllCommands(this.mCommandsPath, this.mCommandsFname);
        }
        /// <summary>
        /// Adds the commands stored in the specified file and path to the commands already loaded.
        /// </summary>
        /// <returns>The return value is true if the file's commands were loaded, otherwise false.</returns>
        public bool MergeCommands(string path, string filename)
        {
            // Entries are appended without a name check, so a command present in both files exists
            // twice and FindCommand returns the one listed first.
            vdArray<Command> added = this.LoadAllCommands(path, filename);
            if (added == null) return false;
            if (this.mcommands == null)
                this.mcommands = added;
            else
                this.mcommands.AddRange(added);
            return true;
        }
        /// <summary>
        /// Returns the vdDocument associated to this object.
        /// </summary>
        /// <returns>The return value is the object vdDocument.</returns>
        public object GetSelectedDocument()
        {
            return mDocument;
        }
        /// <summary>
        /// Sets the vdDocument for this object.
        /// </summary>
        /// <param name="Document">The document to set to this object.</param>
        public void SelectDocument(object Document)
        {
            // Any argument that is not a vdDocument becomes null and just detaches the current
            // document.
            vdDocument nDocument = Document as vdDocument;
            if (mDocument != null)
            {
                // Removing the handlers from the old document stops its prompts and results from
                // reaching this control. The popup is uninitialized, closed and released, so the
                // PopupForm property creates a fresh one on next use.
                mDocument.OnPrompt -= new vdDocument.PromptEventHandler(CommandAction_OnPrompt);
                mDocument.ActionFinish -= new vdDocument.ActionFinishEventHandler(mDocument_ActionFinish);
                if (!Kernel32.IsWindowsPlatform)
                    mDocument.OnCommandExecute -= new vdDocument.CommandExecuteEventHandler(mDocument_OnCommandExecute);
                RemoveLostFocus(this);
                PopupForm.Unitialize();
                if (mfrm != null)
                {
                    mfrm.Close();
                    mfrm.Dispose();
                    mfrm = null;
                }
                mfrm = null;
                mUserText.TextChanged -= new EventHandler(mUserText_TextChanged);
            }

            // The user text is cleared even when only detaching.
            mDocument = nDocument;
            ClearUsertext();
            if (mDocument == null) return;

            mDocument.OnPrompt += new vdDocument.PromptEventHandler(CommandAction_OnPrompt);
            mDocument.ActionFinish += new vdDocument.ActionFinishEventHandler(mDocument_ActionFinish);
            mDocument.CommandAction.Prompt("Command:");
            mUserText.TextChanged += new EventHandler(mUserText_TextChanged);
            if (!Kernel32.IsWindowsPlatform)
                mDocument.OnCommandExecute += new vdDocument.CommandExecuteEventHandler(mDocument_OnCommandExecute);
            // Lost-focus handlers are attached to every nested child, and to the popup if one
            // exists at this point, so focus leaving the control hides the popup.
            GiveLostFocus(this);
        }
        /// <summary>
        /// Off Windows, the document hands command strings here, and succeed reports whether a
        /// table command ran.
        /// </summary>
        void mDocument_OnCommandExecute(object sender, string parseString, ref bool succeed)
        {
            succeed = ExecuteCommand(parseString);

        }
        /// <summary>
        /// Base processing runs first. On Windows, a commandExecute message carries a BSTR created
        /// by PostExecuteCommand; it is converted to a string and freed here before the command is
        /// executed.
        /// </summary>
        protected override void WndProc(ref Message m)
        {
            base.WndProc(ref m);
            if (!Kernel32.IsWindowsPlatform) return;
            if (m.Msg == commandExecute)
            {
                string com = Marshal.PtrToStringBSTR(m.LParam);
                Marshal.FreeBSTR(m.LParam);
                ExecuteCommand(com);
            }

        }

        /// <summary>
        /// Shared by all instances. The Enter and Escape handlers set it to tell
        /// vdProcessKeyMessage that the forwarded key was consumed.
        /// </summary>
        static bool mParsed = false;
        /// <summary>
        /// Message ID obtained once for the type from MessageManager under the name
        /// "CommandExecute". PostExecuteCommand posts it and WndProc matches it.
        /// </summary>
        static int commandExecute = MessageManager.vdRegisterWindowMessage("CommandExecute");


        /// <summary>
        /// Provides a method to execute a predefined command.
        /// </summary>
        /// <param name="com">A Command that represents a command type.<see cref="Command"/></param>
        /// <returns>The return value is true if the command was executed correctly, otherwise if a command was not founded or dll returned exception, 
        /// the return value is false.</returns>
        [System.Security.Permissions.ReflectionPermissionAttribute(System.Security.Permissions.SecurityAction.Assert, Flags = System.Security.Permissions.ReflectionPermissionFlag.AllFlags)]
        private bool ExecuteCommand(Command com)
        {
            bool retValue = false;

            if (com == null) return false;

            // Type.GetType resolves assembly-qualified names and types in this assembly or
            // mscorlib. A plain type name from another DLL falls through to the assembly search
            // below.
            Type classToLoad = Type.GetType(com.Type);

            if (classToLoad == null)
            {
                Assembly commandAssembly = null;
                try
                {
                    // Loaded assemblies are searched by manifest module file name, compared
                    // case-sensitively, before loading from disk, so a DLL already in the domain
                    // is reused.
                    Assembly[] loadedAssemblies = AppDomain.CurrentDomain.GetAssemblies();
                    foreach (Assembly item in loadedAssemblies)
                    {
                        if (item.ManifestModule.Name == com.DllName)
                        {
                            commandAssembly = item;
                            if (commandAssembly != null) break;
                        }
                    }

                    string fnameout;
                    if (commandAssembly == null)
                    {
                        // The document locates the DLL file. Any exception during the search or
                        // load, including a null document here, ends in the generic "Could Not
                        // Load Command From Dll" message and a false result.
                        mDocument.FindFile(com.DllName, out fnameout);
                        commandAssembly = MiviTro.Serialize.Activator.LoadAssembly(fnameout);
                    }
                }
                catch { return CommandNotLoaded(); }
                if (commandAssembly == null) return CommandNotLoaded();
                classToLoad = commandAssembly.GetType(com.Type, false);
                if (classToLoad == null) return CommandNotLoaded();
            }

            String methodToExecute = com.FunctionName;

            object[] pars = null;
            // The lookup below asks for a (vdDocument, string) signature, so the form that
            // resolves is "Name#arg", which yields method "Name" with pars {document, "arg"}.
            if (methodToExecute.Contains("#"))
            {
                string[] parameters = methodToExecute.Split('#');
                methodToExecute = parameters[0];
                pars = new Object[parameters.Length];
                pars[0] = mDocument;
                for (int i = 1; i < parameters.Length; i++)
                    pars[i] = parameters[i];

                Type[] param_types = new Type[2];
                param_types[0] = typeof(vdDocument);
                param_types[1] = typeof(string);

                // GetMethod with a type list finds public methods only. Invoke is called with a
                // null target, so the method must also be static to run.
                System.Reflection.MethodInfo info = classToLoad.GetMethod(methodToExecute, param_types);
                if (info == null) return CommandNotLoaded();
                try
                {
                    // The name is recorded and echoed in history before invoking, so a command
                    // that throws still becomes the repeat target for an empty Enter.
                    mLastCommand = com.MainCommand;
                    this.history_AppendText("\r\n" + this.PromptText.Text + " " + com.MainCommand);

                    // Without a document nothing is invoked and false is returned, although the
                    // history echo has already happened.
                    if (this.mDocument != null)
                    {
                        info.Invoke(null, pars);
                        retValue = true;
                    }
                }
                catch (System.Exception ex)
                {
                    // Invoke wraps exceptions thrown by the command in a
                    // TargetInvocationException, so the inner message is shown when present. The
                    // method then returns false.
                    MessageBox.Show(ex.InnerException != null ? ex.InnerException.Message : ex.Message);
                }
            }
            else
            {
                // Without '#', the method must take exactly one vdDocument parameter.
                Type[] param_types = new Type[1];
                param_types[0] = typeof(vdDocument);
                System.Reflection.MethodInfo info = classToLoad.GetMethod(methodToExecute, param_types);
                if (info == null) return CommandNotLoaded();
                try
                {
                    mLastCommand = com.MainCommand;
                    this.history_AppendText("\r\n" + this.PromptText.Text + " " + com.MainCommand);
                    if (this.mDocument != null)
                    {
                        info.Invoke(null, new object[] { mDocument });
                        retValue = true;
                    }
                }
                catch (System.Exception ex)
                {
                    MessageBox.Show(ex.InnerException != null ? ex.InnerException.Message : ex.Message);
                }
            }

            return retValue;
        }

        /// <summary>
        /// Shows a fixed message box and returns false, so callers can write return
        /// CommandNotLoaded().
        /// </summary>
        private bool CommandNotLoaded()
        {
            MessageBox.Show("Could Not Load Command From Dll");
            return false;
        }
        /// <summary>
        /// Reads the specific file from the path specified , in which contains the predefined commands 
        /// to be loaded in the memory and be avaliable to execute till this document or command object
        /// will be disposed.
        /// </summary>
        /// <param name="path">A string value that represents the path that the commands will be loaded from, in which all file are been stored.</param>
        /// <param name="filename">A string value that represents the specific file that commands will be loaded from.</param>
        /// <returns>
        /// A vdArray that contains commands loaded if exception is not thrown , otherwise a null vdArray.
        /// </returns>
        [System.Security.Permissions.FileIOPermissionAttribute(System.Security.Permissions.SecurityAction.Assert, AllLocalFiles = System.Security.Permissions.FileIOPermissionAccess.Read)]
        private vdArray<Command> LoadAllCommands(string path, string filename)
        {
            StreamReader file = null;
            string fname = filename;
            // An empty path means the application base directory, and a trailing separator is
            // added so the name can be appended. Only the file-name part of filename is used, so
            // any directory inside it is ignored.
            if (path == "") path = Thread.GetDomain().SetupInformation.ApplicationBase;
            if (!path.EndsWith(Path.DirectorySeparatorChar.ToString())) path += Path.DirectorySeparatorChar;
            fname = path + System.IO.Path.GetFileName(filename);
            // If the file is missing, the method falls back to Commands.txt in the resources
            // directory whatever filename was given, and uses that directory as the base for "..\"
            // image folders. If that open fails too, the document raises a generic error and null
            // is returned. Files are opened read-only with ReadWrite sharing, so another process
            // may keep them open for writing.
            if (System.IO.File.Exists(fname))
            {
                file = new StreamReader(System.IO.File.Open(fname, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite));
            }
            else
            {
                fname = filename;
                fname = MiviTro.Serialize.Activator.GetResourcesDirectory() + "Commands.txt";
                path = MiviTro.Serialize.Activator.GetResourcesDirectory();
                try
                {
                    file = new StreamReader(System.IO.File.Open(fname, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite));
                }
                catch (System.Exception ex)
                {
                    if (mDocument != null)
                        mDocument.RaiseGenericError("LoadAllCommands", ex.Message);

                    return null;
                }
            }

            return LoadAllCommands(file, path);
        }

        /// <summary>
        /// Parses the stream line by line into commands and closes it at the end; path is the base
        /// for ImagesFolder values starting with "..\". Blank lines and lines starting with "//"
        /// are skipped, and ImagesDll and ImagesFolder lines set image sources for the lines after
        /// them. Other lines are comma-separated fields: name, shortcut, DLL, type, function and
        /// icon. The popup loads images from the finished list.
        /// </summary>
        private vdArray<Command> LoadAllCommands(StreamReader file, string path)
        {
            vdArray<Command> cots = new vdArray<Command>();
            string line = "";
            string pserPath = "";

            while (!file.EndOfStream)
            {
                line = file.ReadLine();
                line = line.Trim();
                if (line == "") continue;
                if (line.StartsWith("//")) continue;
                // Spaces are removed only for the key test, so "ImagesDll = x" also matches. Once
                // an image assembly is loaded, later ImagesDll lines are ignored. The value is
                // prefixed with the ImagesFolder read so far, so the order of these lines matters.
                if (line.Replace(" ", "").StartsWith("ImagesDll="))
                {
                    if (mImageResourceAssemply == null)
                        if ((line.IndexOf('=') != -1) && (line.Substring(line.IndexOf('=') + 1).Trim() != ""))
                        {
                            string dllPath = pserPath.Trim() + line.Substring(line.IndexOf('=') + 1).Trim();
                            LoadImageDll(dllPath);
                        }
                    continue;
                }
                // A value starting with "..\" loses those three characters and gets the base path
                // in front, and a backslash is appended if missing. For example, base "C:\app\"
                // and "..\img" give "C:\app\img\".
                if (line.Replace(" ", "").StartsWith("ImagesFolder="))
                {
                    pserPath = line.Substring(line.IndexOf('=') + 1).Trim();
                    if (pserPath.StartsWith(@"..\")) pserPath = path + pserPath.Substring(3);
                    if (!(pserPath.EndsWith("\\"))) pserPath += "\\";
                    continue;
                }


                // Fields are mapped by position. A line with more than six fields is dropped by
                // the default case, and a line with fewer fields leaves the remaining properties
                // empty.
                string[] parts = line.Split(new char[1] { ',' });
                Command cot = new Command();

                int i = 1;
                bool ret = true;
                foreach (string str in parts)
                {
                    string pstr = str.Trim();
                    switch (i)
                    {
                        case 1:
                            {
                                cot.MainCommand = pstr;
                                break;
                            }
                        // If a command with the same name was read earlier, this shortcut is added
                        // to that entry and the current line is not stored. So "LINE,L,..."
                        // followed by "LINE,LN,..." yields one LINE entry with shortcuts L and LN.
                        // An empty shortcut is added when merging but skipped for a new entry.
                        case 2:
                            {
                                bool isAlready = false;
                                foreach (Command cot2 in cots)
                                {
                                    if (cot2.MainCommand == cot.MainCommand)
                                    {
                                        cot2.ShortCuts.AddItem(pstr);
                                        isAlready = true;
                                    }
                                }

                                if (!isAlready)
                                {
                                    if (pstr != "") cot.ShortCuts.AddItem(pstr);
                                }
                                else ret = false;
                                break;
                            }
                        case 3:
                            {
                                cot.DllName = pstr;
                                break;
                            }
                        case 4:
                            {
                                cot.Type = pstr;
                                break;
                            }
                        case 5:
                            {
                                cot.FunctionName = pstr;
                                break;
                            }
                        case 6:
                            {
                                // Icon lookup order: first a resource in the image DLL. Once an
                                // ImagesDll line has been processed, the search stops there even
                                // when nothing matched. Otherwise it tries the ImagesFolder path,
                                // then an "images" folder under the installation path with just
                                // the file name. Only .ico, .bmp and .jpg files are read; other
                                // extensions or a load error leave the icon null.
                                Image bitmap = null;
                                string resourcefname = str.Trim();
                                bitmap = GetImage(resourcefname);
                                if (this.mIsImageResourceAssemply || bitmap != null)
                                {
                                    cot.Icon = bitmap;
                                    break;
                                }

                                resourcefname = pserPath.Trim() + resourcefname;
                                if (!System.IO.File.Exists(resourcefname))
                                    resourcefname = MiviTro.Serialize.Activator.GetInstallationPath() + "images\\" + System.IO.Path.GetFileName(resourcefname);

                                if (!System.IO.File.Exists(resourcefname))
                                    break;

                                try
                                {
                                    if (MiviTro.Serialize.Activator.IsExtensionOf(resourcefname, ".ico"))
                                    {
                                        Icon icon = new Icon(resourcefname);
                                        bitmap = icon.ToBitmap();
                                    }
                                    else if (MiviTro.Serialize.Activator.IsExtensionOf(resourcefname, ".bmp"))
                                    {
                                        bitmap = Image.FromFile(resourcefname);
                                    }
                                    else if (MiviTro.Serialize.Activator.IsExtensionOf(resourcefname, ".jpg"))
                                    {
                                        bitmap = Image.FromFile(resourcefname);
                                    }
                                }
                                catch
                                {
                                    bitmap = null;
                                }

                                cot.Icon = bitmap;
                                break;
                            }
                        default:
                            {
                                ret = false;
                                break;
                            }
                    }
                    i++;
                }
                // ret is false after a duplicate name or a sixth-plus field, and such lines add
                // nothing.
                if (ret) cots.AddItem(cot);
            }
            file.Close();
            PopupForm.LoadImages(cots);
            return cots;
        }

        /// <summary>
        /// Matches the text case-insensitively against each command's name, then its shortcuts. The
        /// first command in table order wins, and null is returned when nothing is loaded or
        /// nothing matches. ToLower uses the current culture.
        /// </summary>
        private Command FindCommand(string command)
        {
            if (mcommands == null) return null;
            foreach (Command com in mcommands)
            {
                if (command.ToLower().Equals(com.MainCommand.ToLower()))
                {
                    return com;
                }
                foreach (string shortcut in com.ShortCuts)
                {
                    if (command.ToLower().Equals(shortcut.ToLower()))
                        return com;
                }
            }
            return null;
        }

        /// <summary>
        /// Post a message to execute a specific predefined command, where exist in the queque of windows messages.
        /// </summary>
        /// <param name="command">command name to execute.</param>
        public void PostExecuteCommand(string command)
        {
            // Off Windows, the string goes to the document's command action post when a document
            // is attached. Otherwise it waits in mCommandStringQue for the next idle pass.
            if (!Kernel32.IsWindowsPlatform)
            {
                if (mDocument != null)
                    mDocument.PostCommandActionString(null, command);
                else
                    mCommandStringQue.Enqueue(command);

                return;
            }
            // On Windows, the string is copied into a BSTR and posted to this control's handle, so
            // execution happens later in WndProc, which frees the BSTR.
            IntPtr ipsz = System.Runtime.InteropServices.Marshal.StringToBSTR(command);
            MessageManager.PostMessage(this.Handle, commandExecute, IntPtr.Zero, ipsz);
        }
        /// <summary>
        /// Provides a method to execute a predefined command.
        /// </summary>
        /// <param name="command">command name to execute.</param>
        /// <returns>true if the execution was succesfull, otherwise fail</returns>
        public bool ExecuteCommand(string command)
        {
            bool retvalue = false;
            // An empty string repeats the last command. If none has run yet, the empty string is
            // looked up as it is.
            if (command == "")
            {
                if (mLastCommand != null) command = mLastCommand;
            }

            // The user text is cleared before the lookup, whatever the outcome.
            ClearUsertext();

            Command com = FindCommand(command);
            // The event receives the table name when an entry matched, so a shortcut reports its
            // main name; otherwise it receives the typed text. A cancelling handler makes the call
            // return true and stores the typed text as the last command.
            if (OnCommandExecute(((com != null) && (com.MainCommand != "")) ? com.MainCommand : command, com != null))
            {
                mLastCommand = command;
                return true;
            }
            if (com != null)
                retvalue = ExecuteCommand(com);
            else
            {
                // An unknown command is only reported in history; no exception or message box
                // follows.
                history_AppendText("\r\n Unknown Command!!! " + command);
            }

            return retvalue;
        }

        /// <summary>
        /// Provides a method to execute a predefined command has the append parameter of the type of command, the filename of the dll, 
        /// the type name inside the dll, and the function name of the type.
        /// </summary>
        /// <param name="fullcommandline">the full command line contains the information for the command to execute.</param>
        public void ExecuteCommandEx(string fullcommandline)
        {
            // Parses one line in the commands file format and runs it at once without adding it to
            // the table. Fields past the fifth are ignored, and empty or "//" lines do nothing.
            // Unlike ExecuteCommand(string), CommandExecute is not raised, the history of last
            // commands is only touched inside the run, and the result is discarded.
            if (fullcommandline == "") return;
            if (fullcommandline.StartsWith("//")) return;
            string[] parts = fullcommandline.Split(new char[1] { ',' });
            Command cot = new Command();
            int i = 1;
            foreach (string str in parts)
            {
                string pstr = str.Trim();
                switch (i)
                {
                    case 1:
                        {
                            cot.MainCommand = pstr;
                            break;
                        }
                    case 2:
                        {
                            cot.ShortCuts.AddItem(pstr);
                            break;
                        }
                    case 3:
                        {
                            cot.DllName = pstr;
                            break;
                        }
                    case 4:
                        {
                            cot.Type = pstr;
                            break;
                        }
                    case 5:
                        {
                            cot.FunctionName = pstr;
                            break;
                        }
                }
                i++;
            }
            this.ExecuteCommand(cot);

        }
        /// <summary>
        /// COM registration hook. Under HKCR\CLSID\{guid} it adds the Control key, MiscStatus
        /// values, mscoree.dll as the InprocServer32 default, the assembly's type library GUID, a
        /// version string and three implemented category keys. The CLSID key itself must already
        /// exist, since it is opened, not created.
        /// </summary>
        [ComRegisterFunction]
        static void ComRegister(Type t)
        {
            string keyname_t = @"CLSID\" + t.GUID.ToString("B");
            using (RegistryKey key_t = Registry.ClassesRoot.OpenSubKey(keyname_t, true))
            {
                key_t.CreateSubKey("Control").Close();

                RegistryKey miscStatus = key_t.CreateSubKey("MiscStatus");
                miscStatus.SetValue("", "131473");
                RegistryKey subkey = miscStatus.CreateSubKey("1");
                int miscValue = 131457;
                subkey.SetValue("", miscValue, RegistryValueKind.DWord);
                miscStatus.Close();
                subkey.Close();

                using (RegistryKey key = key_t.CreateSubKey("InprocServer32"))
                {
                    key.SetValue("", Environment.SystemDirectory + @"\mscoree.dll");
                    key.Close();
                }

                using (RegistryKey key = key_t.CreateSubKey("TypeLib"))
                {
                    System.Guid guid = Marshal.GetTypeLibGuidForAssembly(t.Assembly);
                    key.SetValue("", guid.ToString("B"));
                    key.Close();
                }

                using (RegistryKey key = key_t.CreateSubKey("Version"))
                {
                    Version version = t.Assembly.GetName().Version;
                    // Only the major and minor parts of the assembly version are written, joined
                    // by a dot.
                    string sversion = string.Format("{0}.{1}", version.Major, version.Minor);
                    key.SetValue("", sversion);
                    key.Close();
                }

                using (RegistryKey key = key_t.CreateSubKey("Implemented Categories"))
                {
                    key.CreateSubKey("{40FC6ED4-2438-11CF-A3DB-080036F12502}").Close();
                    key.CreateSubKey("{7DD95801-9882-11CF-9FA9-00AA006C42C4}").Close();
                    key.CreateSubKey("{7DD95802-9882-11CF-9FA9-00AA006C42C4}").Close();
                    key.Close();
                }

                key_t.Close();
            }
        }

        /// <summary>
        /// Removes the keys ComRegister added, except InprocServer32 and the parent Implemented
        /// Categories key. Errors are swallowed, so unregistering never fails. All deletions share
        /// one try block, so the first failure skips the rest.
        /// </summary>
        [ComUnregisterFunction]
        static void ComUnregister(Type t)
        {

            string keyname_t = @"CLSID\" + t.GUID.ToString("B");
            try
            {
                RegistryKey key_t = Registry.ClassesRoot.OpenSubKey(keyname_t, true);
                if (key_t == null) return;
                try
                {

                    key_t.DeleteSubKeyTree("Control");

                    key_t.DeleteSubKeyTree("MiscStatus");

                    key_t.DeleteSubKeyTree("TypeLib");

                    key_t.DeleteSubKeyTree("Version");

                    key_t.DeleteSubKeyTree(@"Implemented Categories\{40FC6ED4-2438-11CF-A3DB-080036F12502}");
                    key_t.DeleteSubKeyTree(@"Implemented Categories\{7DD95801-9882-11CF-9FA9-00AA006C42C4}");
                    key_t.DeleteSubKeyTree(@"Implemented Categories\{7DD95802-9882-11CF-9FA9-00AA006C42C4}");

                    key_t.Close();
                }
                catch { }
            }
            catch
            {

            }
        }

        #endregion
        #region PopUp all stuff
        /// <summary>
        /// Created on first use by the PopupForm property and released when the document changes or
        /// the control is disposed. Code that must not create the popup checks this field directly.
        /// </summary>
        PopUp mfrm;
        /// <summary>
        /// Lazily creates the popup and initializes it with this control, so every property below
        /// that reads PopupForm may create the form.
        /// </summary>
        private PopUp PopupForm
        {
            get
            {
                if (mfrm == null)
                {
                    mfrm = new PopUp();
                    mfrm.Initialize(this);

                }
                return mfrm;
            }
        }
        /// <summary>
        /// Represents the specific font that popupform will use.
        /// </summary>
        public System.Drawing.Font PopupFormFont
        {
            get { return PopupForm.mPopupFormFont; }
            set { PopupForm.mPopupFormFont = value; }
        }
        /// <summary>
        /// Sets the specific font that popupform will use.
        /// </summary>
        /// <param name="name">font name</param>
        /// <param name="size">font size</param>
        /// <param name="style">font style</param>
        public void SetPopupFormFont(string name, float size, int style)
        {
            PopupForm.mPopupFormFont = new System.Drawing.Font(name, size, (FontStyle)style);
        }
        /// <summary>
        /// Represents the specific highlight color that popupform will use.
        /// </summary>
        public System.Drawing.Color PopuphighlightColor
        {
            get
            {
                return PopupForm.mPopuphighlightColor.Color;
            }
            // Each set stores a new SolidBrush, and the getter reads that brush's color.
            set { PopupForm.mPopuphighlightColor = new SolidBrush(value);}
        }
        /// <summary>
        ///  Represents the specific background color that popupform will use.
        /// </summary>
        public System.Drawing.Color PopupBackColor
        {
            get
            {
                return PopupForm.mPopupBackColor.Color;
            }
            // Same brush handling as the highlight color.
            set { PopupForm.mPopupBackColor = new SolidBrush(value); }
        }
        /// <summary>
        /// Represents the width of pop form.
        /// </summary>
        public int PopupFormWidth
        {
            get { return PopupForm.mPopupFormWidth; }
            set { PopupForm.mPopupFormWidth = value; }
        }
        /// <summary>
        /// Represents the maximum number of commands to be shown.
        /// </summary>
        public int MaxNumberOfCommandsShown
        {
            get
            {
                return PopupForm.mMaxNumberOfCommandsShown;
            }
            set
            {
                // Values below 2 are raised to 2, so 0 or 1 become 2.
                PopupForm.mMaxNumberOfCommandsShown = Math.Max(2, value);
            }
        }           
        /// <summary>
        /// Represents if the icons will be shown in popup form.
        /// </summary>
        public bool PopupFormShowIcons
        {
            get { return PopupForm.mPopupFormShowIcons; }
            set
            {
                PopupForm.mPopupFormShowIcons = value;
                // The popup's images are reloaded after the flag changes.
                PopupForm.LoadImages();
            }
        }
        /// <summary>
        /// If user has set the the appropriate commands loaded this command line object will show a popupform to fill the desire command while user types.
        /// </summary>
        public bool ShowPopupFormPerigram
        {
            get
            {
                return PopupForm.mShowPopupFormPerigram;
            }
            set
            {
                PopupForm.mShowPopupFormPerigram = value;
                // Turning it on also gives the popup a fixed single border; turning it off removes
                // the border.
                if (value) PopupForm.FormBorderStyle = FormBorderStyle.FixedSingle;
                else PopupForm.FormBorderStyle = FormBorderStyle.None;
            }
        }


        /// <summary>
        /// Sets/Gets the size in pixels of the command icons in the popup form.
        /// </summary>
        public int PopupFormIconSize
        {
            get { return PopupForm.mPopupFormIconSize; }
            // Images are reloaded after the size changes.
            set { PopupForm.mPopupFormIconSize = value; PopupForm.LoadImages(); }
        }
        /// <summary>
        /// Sets/Gets a flag indicating whether the popup form centers the command texts.
        /// </summary>
        public bool PopupFormCenterText
        {
            get { return PopupForm.mPopupFormCenterText; }
            set { PopupForm.mPopupFormCenterText = value; }
        }

        internal bool mUseTextChanged = true;
        internal bool mEnablePopupForm = true;
        /// <summary>
        /// If user has set the the appropriate commands loaded and ShowPopupFormPerigram to true this command line object will show a popupform to fill the desire command while user types.
        /// </summary>
        public bool EnablePopupForm
        {
            // Reports false off Windows whatever was set; the stored value is kept for a later
            // read on Windows.
            get
            {
                if (!Kernel32.IsWindowsPlatform)
                    return false;
                return mEnablePopupForm;
            }
            set { mEnablePopupForm = value; }
        }
        /// <summary>
        /// If true popup form will appear below the command line
        /// </summary>
        public bool PopupFormShowBelow
        {
            // Stored in the popup as the int 1 or 0.
            get { return PopupForm.mPopupFormShowBelow == 1; }
            set
            {
                if (value) PopupForm.mPopupFormShowBelow = 1;
                else PopupForm.mPopupFormShowBelow = 0;
            }
        }
        /// <summary>
        /// While more than one action is active, the typed text is input for those actions and no
        /// completion popup is shown. Otherwise, when mUseTextChanged is set, the popup receives
        /// the text. It hides on blank text, is shown if hidden, or is refilled if already visible.
        /// </summary>
        void mUserText_TextChanged(object sender, EventArgs e)
        {
            if (this.mDocument != null)
                if ((this.mDocument.ActiveLayOut.OverAllActiveActions != null) && (this.mDocument.ActiveLayOut.OverAllActiveActions.Count > 1)) return;

            if (mUseTextChanged)
            {
                PopupForm.mUserString = mUserText.Text;
                if (mUserText.Text.Trim() == "")
                {
                    PopupForm.HidePopupNow();
                    return;
                }

                if (!PopupForm.isFormVisible())
                {
                    PopupForm.ShowPopupForm();
                }
                else
                {
                    PopupForm.FillCommands();
                }
            }
        }


        #endregion
        #region Image Resource Assemply implementation
        /// <summary>
        /// Set as soon as an ImagesDll line is processed, even if loading fails. From then on, icon
        /// file lookup is skipped for later commands.
        /// </summary>
        bool mIsImageResourceAssemply = false;
        Assembly mImageResourceAssemply = null;
        /// <summary>
        /// Load errors are swallowed, which leaves the assembly null so GetImage returns null.
        /// </summary>
        private void LoadImageDll(string imageAssemplyPath)
        {
            try
            {

                mIsImageResourceAssemply = true;
                mImageResourceAssemply = MiviTro.Serialize.Activator.LoadAssembly(imageAssemplyPath);

            }
            catch
            {
            }
        }

        /// <summary>
        /// Finds the first manifest resource whose name ends with the requested name, ignoring
        /// case, so "line.ico" matches "Some.Images.line.ico"; with no match, the name is used as
        /// it is. .ico resources are converted to a bitmap, and others go through Image.FromStream.
        /// Any error, or a missing assembly or stream, returns null.
        /// </summary>
        private Image GetImage(string ResourceName)
        {
            Image bitmap = null;
            if (mImageResourceAssemply == null)
                return null;
            try
            {

                string filename = ResourceName.ToLower();
                foreach (string name in mImageResourceAssemply.GetManifestResourceNames())
                {
                    if (name.ToLower().EndsWith(filename))
                    {
                        filename = name;
                        break;
                    }
                }

                System.IO.Stream stream = mImageResourceAssemply.GetManifestResourceStream(filename);
                if (stream == null) return null;

                if (MiviTro.Serialize.Activator.IsExtensionOf(filename, ".ico"))
                {
                    Icon icon = new Icon(stream);
                    bitmap = icon.ToBitmap();
                    icon.Dispose();
                }
                else
                {
                    bitmap = Image.FromStream(stream);
                }
                stream.Dispose();

            }
            catch
            {
                return null;
            }


            return bitmap;

        }


        /// <summary>
        /// Depth-first search over direct children first, then each child's subtree. At each level
        /// it also checks the popup and its list, returning the first focused control or null.
        /// </summary>
        System.Windows.Forms.Control FindFocusedControl(System.Windows.Forms.Control container)
        {
            foreach (System.Windows.Forms.Control childControl in container.Controls)
            {
                if (childControl.Focused) return childControl;

            }
            foreach (System.Windows.Forms.Control childControl in container.Controls)
            {
                System.Windows.Forms.Control err = FindFocusedControl(childControl);
                if (err != null)
                    return err;
            }
            if (mfrm != null)
            {
                if (mfrm.Focused) return mfrm;
                if (mfrm.list.Focused) return mfrm.list;
            }


            return null;
        }


        /// <summary>
        /// When focus moves to something outside this control and the popup, the popup hides and
        /// OnLostFocus is raised. It does nothing while no popup exists or while the popup sets
        /// disableHideFormOnLostFocus.
        /// </summary>
        void HandleLostFocus(object sender, EventArgs e)
        {
            if ((mfrm == null) || (mfrm.disableHideFormOnLostFocus)) return;
            if (FindFocusedControl(this) == null)
            {
                if (mfrm != null)
                    mfrm.HidePopupNow();
                this.OnLostFocus(e);
            }
        }


        protected override void OnLostFocus(EventArgs e)
        {
            base.OnLostFocus(e);
        }


        /// <summary>
        /// Recursively subscribes HandleLostFocus on all nested children, and on the popup and its
        /// list when present. RemoveLostFocus mirrors it, and both must cover the same controls so
        /// handlers do not pile up across SelectDocument calls.
        /// </summary>
        void GiveLostFocus(System.Windows.Forms.Control container)
        {
            foreach (System.Windows.Forms.Control childControl in container.Controls)
            {
                childControl.LostFocus += new EventHandler(HandleLostFocus);
                if (childControl.Controls != null)
                    GiveLostFocus(childControl);
            }

            if (mfrm != null)
            {
                mfrm.LostFocus += new EventHandler(HandleLostFocus);
                mfrm.list.LostFocus += new EventHandler(HandleLostFocus);
            }
        }


        void RemoveLostFocus(System.Windows.Forms.Control container)
        {
            foreach (System.Windows.Forms.Control childControl in container.Controls)
            {
                childControl.LostFocus -= new EventHandler(HandleLostFocus);
                if (childControl.Controls != null)
                    RemoveLostFocus(childControl);
            }

            if (mfrm != null)
            {
                mfrm.LostFocus -= new EventHandler(HandleLostFocus);
                mfrm.list.LostFocus -= new EventHandler(HandleLostFocus);
            }
        }
        #endregion
        #region Windows Form Designer generated code
        private System.ComponentModel.IContainer components;
        /// <summary>
        /// Bottom-docked panel holding the prompt and user text; its height is CommandLineHeight.
        /// </summary>
        private System.Windows.Forms.Panel CommnadLinePanel;
        private vdUserTextBox mUserText;
        private System.Windows.Forms.Label PromptText;
        private System.Windows.Forms.TextBox history;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // Selecting null detaches the document events before the components and the popup are
            // released.
            if (disposing)
            {
                SelectDocument(null);
                if (components != null)
                {
                    components.Dispose();
                    components = null;
                }
                if (mfrm != null)
                {
                    mfrm.Close();
                    mfrm.Dispose();
                    mfrm = null;
                }
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout: the 22-pixel panel is docked at the bottom with the prompt label and
        /// user text, and the read-only multiline history fills the rest.
        /// </summary>
        private void InitializeComponent()
        {
            this.CommnadLinePanel = new System.Windows.Forms.Panel();
            this.mUserText = new MiviTro.Professional.vdCommandLine.vdUserTextBox();
            this.PromptText = new System.Windows.Forms.Label();
            this.history = new System.Windows.Forms.TextBox();
            this.CommnadLinePanel.SuspendLayout();
            this.SuspendLayout();
            // 
            // CommnadLinePanel
            // 
            this.CommnadLinePanel.Controls.Add(this.mUserText);
            this.CommnadLinePanel.Controls.Add(this.PromptText);
            this.CommnadLinePanel.Dock = System.Windows.Forms.DockStyle.Bottom;
            this.CommnadLinePanel.Location = new System.Drawing.Point(0, 61);
            this.CommnadLinePanel.Name = "CommnadLinePanel";
            this.CommnadLinePanel.Size = new System.Drawing.Size(671, 22);
            this.CommnadLinePanel.TabIndex = 2;
            // 
            // mUserText
            // 
            this.mUserText.Location = new System.Drawing.Point(71, 0);
            this.mUserText.Name = "mUserText";
            this.mUserText.Size = new System.Drawing.Size(597, 20);
            this.mUserText.TabIndex = 1;
            // 
            // PromptText
            // 
            this.PromptText.AutoSize = true;
            this.PromptText.Location = new System.Drawing.Point(5, 4);
            this.PromptText.Name = "PromptText";
            this.PromptText.Size = new System.Drawing.Size(57, 13);
            this.PromptText.TabIndex = 0;
            this.PromptText.Text = "Command:";
            // 
            // history
            // 
            this.history.BackColor = System.Drawing.SystemColors.Window;
            this.history.Dock = System.Windows.Forms.DockStyle.Fill;
            this.history.Location = new System.Drawing.Point(0, 0);
            this.history.Multiline = true;
            this.history.Name = "history";
            this.history.ReadOnly = true;
            this.history.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.history.Size = new System.Drawing.Size(671, 61);
            this.history.TabIndex = 3;
            this.history.PreviewKeyDown += new System.Windows.Forms.PreviewKeyDownEventHandler(this.history_PreviewKeyDown);
            // 
            // vdCommandLine
            // 
            this.AccessibleRole = System.Windows.Forms.AccessibleRole.Text;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.Controls.Add(this.history);
            this.Controls.Add(this.CommnadLinePanel);
            this.Name = "vdCommandLine";
            this.Size = new System.Drawing.Size(671, 83);
            this.CommnadLinePanel.ResumeLayout(false);
            this.CommnadLinePanel.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
    }
}
