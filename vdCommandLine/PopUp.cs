/*
 * Shows a floating, owner-drawn list of command names that match the text typed into the command
 * line's UserText box. Initialize binds it to a vdCommandLine and loads per-command icons keyed by
 * MainCommand. ShowPopupForm then fills the list by matching mUserString against names and
 * shortcuts, sizes the form, places it beside the text box and hands focus back to that box. Arrow
 * keys passed to Keypressed move the highlight, and any selection change copies the chosen name
 * into the text box. Hiding happens either at once or after a short one-shot timer.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using MiviTro.Serialize;

namespace MiviTro.Professional.vdCommandLine
{
    internal class PopUp : Form
    {
        /// <summary>
        /// Owning command line; null before Initialize and after Unitialize, and most entry points
        /// return early while it is null.
        /// </summary>
        private vdCommandLine mCommandLine;
        /// <summary>
        /// Filter text typed by the user; FillCommands lowercases it in place before matching.
        /// </summary>
        internal String mUserString = "";
        /// <summary>
        /// Number of distinct names added by the latest FillCommands run, which FixFormSize uses
        /// for the height.
        /// </summary>
        private int mCommandCount;
        /// <summary>
        /// Index of the highlighted row, -1 when nothing is selected; every refill resets it.
        /// </summary>
        private int mSelected = (-1);
        /// <summary>
        /// Padding in pixels above and below each row's text, shared by MeasureItem and DrawItem.
        /// </summary>
        private int mMargin = 2;

        private Dictionary<string, string> ListCommandsDict = new Dictionary<string, string>();

        /// <summary>
        /// When true, Initialize gives the form a FixedSingle border and FixFormSize measures the
        /// real border height instead of a fixed 4.
        /// </summary>
        internal Boolean mShowPopupFormPerigram = true;

        internal Boolean mPopupFormShowIcons = true;

        internal SolidBrush mPopupBackColor = new SolidBrush(Color.White);

        internal SolidBrush mPopuphighlightColor = new SolidBrush(SystemColors.Highlight);

        /// <summary>
        /// Cap on visible rows; further matches scroll inside the list instead of growing the form.
        /// </summary>
        internal int mMaxNumberOfCommandsShown = 10;

        /// <summary>
        /// Icons keyed by command MainCommand, so DrawItem can find them from the row text.
        /// </summary>
        private ImageList mIcons;

        private System.Windows.Forms.Timer mShowTimer = new System.Windows.Forms.Timer();

        private System.Windows.Forms.Timer mHideTimer = new System.Windows.Forms.Timer();

        /// <summary>
        /// Fixed width in pixels; a value below 1 makes FixFormSize measure the widest command name
        /// instead.
        /// </summary>
        internal int mPopupFormWidth = 250;

        internal Font mPopupFormFont = new Font("Microsoft Sans Serif", 12, FontStyle.Regular);

        /// <summary>
        /// 1 places the popup below the text box; any other value places it above.
        /// </summary>
        internal int mPopupFormShowBelow;

        internal int mPopupFormIconSize = 16;

        internal bool mPopupFormCenterText;

        /// <summary>
        /// Delay in milliseconds that HidePopup waits before hiding.
        /// </summary>
        private int mInterval = 50;
        /// <summary>
        /// Set when ShowPopupForm displays the form and cleared whenever it is hidden;
        /// isFormVisible requires both this and Visible.
        /// </summary>
        private bool isShown;
        /// <summary>
        /// Held true only while this form hands focus back to the text box.
        /// </summary>
        internal bool disableHideFormOnLostFocus;

        private System.ComponentModel.IContainer components;
        internal System.Windows.Forms.ListBox list;

        public PopUp()
            : base()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Must run before use; mCommandLine is stored first because LoadImages returns early while
        /// it is null.
        /// </summary>
        internal void Initialize(vdCommandLine command)
        {
            mCommandLine = command;
            mHideTimer.Tick += new EventHandler(mHideTimer_Tick);
            this.list.Font = mPopupFormFont;
            LoadImages(mCommandLine.mcommands);
            this.Text = GlobalizedDictionary.Dictionary["Commands"];
            if (mShowPopupFormPerigram)
            {
                this.FormBorderStyle = FormBorderStyle.FixedSingle;
            }
            else
            {
                this.FormBorderStyle = FormBorderStyle.None;
            }
        }

        internal void Unitialize()
        {
            mCommandLine = null;
            // Removing a freshly created delegate works because delegates compare equal by target
            // and method; without it, a repeated Initialize would add a second tick handler.
            mHideTimer.Tick -= new EventHandler(mHideTimer_Tick);
            if (mIcons != null) mIcons.Images.Clear();
            mIcons = null;
        }

        internal void Keypressed(int Keycode)
        {
            // 38 and 40 are the Up and Down arrow codes. Both wrap: with 5 items, Up from 0 gives
            // 4 and Down from 4 gives 0. Setting SelectedIndex raises list_SelectedIndexChanged,
            // which writes the item into the text box.
            if (Keycode == 38)
            {
                mSelected--;
                if (mSelected < 0) mSelected = list.Items.Count - 1;
                list.SelectedIndex = mSelected;
                list.Refresh();
            }
            else if (Keycode == 40)
            {
                mSelected++;
                if (mSelected > (list.Items.Count - 1)) mSelected = 0;
                list.SelectedIndex = mSelected;
                list.Refresh();
            }
        }

        /// <summary>
        /// ImageSize is set before images are added because an ImageList scales every image it
        /// holds to that size. Commands without an icon are skipped, so their rows draw text only.
        /// </summary>
        internal void LoadImages(MiviTro.Generics.vdArray<vdCommandLine.Command> commands)
        {
            if (mCommandLine == null) return;
            if (!mCommandLine.EnablePopupForm) return;
            if (commands == null || commands.Count == 0)
            {
                if (mIcons != null) mIcons.Images.Clear();
                mIcons = null;
                return;
            }

            if (mIcons == null)
                mIcons = new ImageList();
            mIcons.ImageSize = new Size(mPopupFormIconSize, mPopupFormIconSize);
            mIcons.Images.Clear();
            foreach (vdCommandLine.Command command in commands)
            {
                if (command.Icon != null)
                    mIcons.Images.Add(command.MainCommand, command.Icon);
            }
        }

        /// <summary>
        /// Unlike the other overload, an empty command collection returns here without clearing
        /// existing icons.
        /// </summary>
        internal void LoadImages()
        {
            if (mCommandLine == null) return;
            if (!mCommandLine.EnablePopupForm) return;
            if (mCommandLine.mcommands == null)
                return;
            if (mCommandLine.mcommands.Count != 0)
               LoadImages(mCommandLine.mcommands);
        }

        /// <summary>
        /// Width is the widest MainCommand in the popup font plus 30 pixels, e.g. a widest name of
        /// 120.4 gives 150.
        /// </summary>
        private int CalculateWidth()
        {
            float width = 0f;
            Graphics g = list.CreateGraphics();
            foreach (vdCommandLine.Command command in mCommandLine.mcommands)
            {
                float textWidth = g.MeasureString(command.MainCommand, mPopupFormFont).Width;
                width = Math.Max(width, textWidth);
            }
            width += 30;
            return (int)(width);
        }

        /// <summary>
        /// Border and caption thickness is form height minus client height, plus the same 4 pixels
        /// of slack used when there is no border.
        /// </summary>
        private int CalculateHeaderHeight()
        {
            return (this.Height - this.ClientRectangle.Height + 4);
        }

        /// <summary>
        /// With row height 23 and header 4, three matches give 73 pixels and fifteen are capped at
        /// 10*23+4 = 234. It is skipped for an empty list so GetItemRectangle(0) is valid. It
        /// repositions afterwards because the above-the-box position depends on the new Height.
        /// </summary>
        private void FixFormSize()
        {
            if (list.Items.Count != 0)
            {
                int headerHeight = 4;
                if (mShowPopupFormPerigram)
                {
                    headerHeight = CalculateHeaderHeight();
                }
                int itemHeight = list.GetItemRectangle(0).Height;
                int maxHeight = mMaxNumberOfCommandsShown * itemHeight + headerHeight;
                this.Height = Math.Min(mCommandCount * itemHeight + headerHeight, maxHeight);
                int ThisWidth = mPopupFormWidth;
                if (mPopupFormWidth < 1)
                    ThisWidth = CalculateWidth();
                this.Width = ThisWidth;
                CalculateFormInsertionPoint();
            }
        }

        /// <summary>
        /// Dedupes by name, so a command matching in several passes keeps the row from its first
        /// match and counts once.
        /// </summary>
        private void AddCommandToList(vdCommandLine.Command command)
        {
            if(list.Items.Contains(command.MainCommand)) return;
            list.Items.Add(command.MainCommand);
            mCommandCount++;
        }

        /// <summary>
        /// The three passes set the order: exact shortcut matches first, then prefix matches on a
        /// shortcut or main name, then substring matches. For input "li", a command with shortcut
        /// "li" precedes one named "line", which precedes "polyline". An empty filter matches every
        /// command in the prefix pass.
        /// </summary>
        internal void FillCommands()
        {
            if (mCommandLine == null) return;
            if (mCommandLine.mcommands == null) return;
            list.Items.Clear();
            mSelected = (-1);
            mCommandCount = 0;
            mUserString = mUserString.ToLower();
            foreach (vdCommandLine.Command command in mCommandLine.mcommands)
            {
                foreach (string shortcut in command.ShortCuts)
                {
                    if (shortcut.ToLower().Equals(mUserString.ToLower()) == true)
                    {
                        AddCommandToList(command);
                        break;
                    }
                }
            }

            foreach (vdCommandLine.Command command in mCommandLine.mcommands)
            {
                foreach (string shortcut in command.ShortCuts)
                {
                    if (shortcut.ToLower().StartsWith(mUserString.ToLower()) == true)
                    {
                        AddCommandToList(command);
                    }
                }
                if (command.MainCommand.ToLower().StartsWith(mUserString.ToLower()) == true)
                {
                    AddCommandToList(command);
                }
            }

            foreach (vdCommandLine.Command command in mCommandLine.mcommands)
            {
                if (command.MainCommand.ToLower().Contains(mUserString))
                {
                    AddCommandToList(command);
                    continue;
                }

                foreach (string sh in command.ShortCuts)
                {
                    if (sh.ToLower().Contains(mUserString))
                    {
                        AddCommandToList(command);
                    }
                }
            }

            // If nothing matches, the form is hidden at once instead of staying empty.
            this.FixFormSize();
            if (list.Items.Count == 0)
            {
                mShowTimer.Enabled = false;
                this.HidePopupNow();
            }
        }

        internal bool isFormVisible()
        {
            return isShown && Visible;
        }

        /// <summary>
        /// Icons are loaded lazily when the owner's PopupFormShowIcons is set and none are loaded
        /// yet. While already visible it returns without refilling the list.
        /// </summary>
        internal void ShowPopupForm()
        {
            if (mCommandLine == null) return;
            if (!mCommandLine.EnablePopupForm) return;
            if (mCommandLine.mcommands == null) return;
            if (mCommandLine.mcommands.Count == 0) return;
            if (mCommandLine.PopupFormShowIcons && (mIcons == null || mIcons.Images.Count == 0)) LoadImages();

            if (this.Visible)
            {
                mShowTimer.Enabled = false;
                return;
            }
            this.FillCommands();
            if (list.Items.Count == 0)
            {
                mShowTimer.Enabled = false;
                HidePopupNow();
                return;
            }
            CalculateFormInsertionPoint();
            this.TopMost = true;
            this.BringToFront();
            this.Visible = true;
            isShown = true;
            // The flag brackets the Focus call; the caret then goes to the end so focusing leaves
            // no text selected.
            disableHideFormOnLostFocus = true;
            mCommandLine.UserText.Focus();
            disableHideFormOnLostFocus = false;

            mCommandLine.UserText.SelectionStart = mCommandLine.UserText.Text.Length;
            mCommandLine.UserText.SelectionLength = 0;
        }

        /// <summary>
        /// Coordinates are relative to the text box: below means 5 pixels under its bottom edge;
        /// above means Height plus 15 over its top, e.g. Height 120 puts y at -135. It must run
        /// after sizing.
        /// </summary>
        private void CalculateFormInsertionPoint()
        {
            Point textloc = new Point();
            if (mCommandLine == null) return;
            if (mPopupFormShowBelow == 1)
            {
                textloc = mCommandLine.UserText.PointToScreen(new Point(0, mCommandLine.UserText.Height + 5));
            }
            else
            {
                textloc = mCommandLine.UserText.PointToScreen(new Point(0, (-this.Height - 15)));
            }
            this.Location = textloc;
        }

        /// <summary>
        /// Disables itself first so each HidePopup causes one hide.
        /// </summary>
        void mHideTimer_Tick(object sender, EventArgs e)
        {
            mHideTimer.Enabled = false;
            this.Hide();
            isShown = false;
        }

        /// <summary>
        /// Does nothing when already hidden; otherwise the hide happens mInterval milliseconds
        /// later on the tick.
        /// </summary>
        internal void HidePopup()
        {
            if (isFormVisible())
            {
                mHideTimer.Interval = mInterval;
                mHideTimer.Enabled = true;
            }
        }

        /// <summary>
        /// Also cancels any delayed hide still pending.
        /// </summary>
        internal void HidePopupNow()
        {
            mHideTimer.Enabled = false;
            this.Hide();
            isShown = false;
        }

        /// <summary>
        /// Rows that are blank after trimming are ignored. mUseTextChanged is cleared while the
        /// text is written and restored at the end.
        /// </summary>
        private void list_SelectedIndexChanged(object sender, EventArgs e)
        {
            string text = list.SelectedItem as String;
            if (text == null) return;
            text = text.Trim();
            if (text == "") return;
            mSelected = list.SelectedIndex;
            mCommandLine.mUseTextChanged = false;
            mCommandLine.UserText.Text = text;

            disableHideFormOnLostFocus = true;
            mCommandLine.UserText.Focus();
            disableHideFormOnLostFocus = false;
            mCommandLine.UserText.SelectionStart = mCommandLine.UserText.Text.Length;
            mCommandLine.UserText.SelectionLength = 0;
            mCommandLine.mUseTextChanged = true;
        }

        /// <summary>
        /// Off Windows the selected name is executed through PostExecuteCommand; on Windows a
        /// key-down message 256 with key code 13 is posted to the text box.
        /// </summary>
        private void list_DoubleClick(object sender, EventArgs e)
        {
            HidePopup();
            mCommandLine.UserText.Focus();
            //post a message to the text box the same way as if pressing 'enter'
            if (!MiviTro.WinMessages.Kernel32.IsWindowsPlatform)
            {
                mCommandLine.PostExecuteCommand(list.SelectedItem.ToString());
                return;
            }
            MiviTro.WinMessages.MessageManager.PostMessage(mCommandLine.UserText.Handle, 256,
                new System.IntPtr(13), System.IntPtr.Zero);
        }

        /// <summary>
        /// With icons on, the icon draws at x+2 and the text is shifted 20 pixels, which fits the
        /// default 16-pixel icon. This reads the form's own mPopupFormShowIcons, separate from the
        /// owner's PopupFormShowIcons. The selected row gets the highlight brush and white text.
        /// </summary>
        private void list_DrawItem(object sender, DrawItemEventArgs e)
        {
            if (e.Index == (-1)) return;
            Rectangle itemBounds;
            if (mPopupFormShowIcons == true)
            {
                itemBounds = new Rectangle(e.Bounds.Left + 20, e.Bounds.Top + mMargin, e.Bounds.Width, e.Bounds.Height - 2 * mMargin);
            }
            else
            {
                itemBounds = new Rectangle(e.Bounds.Left, e.Bounds.Top + mMargin, e.Bounds.Width, e.Bounds.Height - 2 * mMargin);
            }
            bool isCurrItemSelected = (e.Index == list.SelectedIndex);
            Brush brush = Brushes.Black;
            if (isCurrItemSelected)
            {
                e.Graphics.FillRectangle(mPopuphighlightColor, new Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, e.Bounds.Width, e.Bounds.Height));
                brush = Brushes.White;
            }
            else
            {
                e.Graphics.FillRectangle(mPopupBackColor, new Rectangle(e.Bounds.Location.X, e.Bounds.Location.Y, e.Bounds.Width, e.Bounds.Height));
            }
            string itemText = list.Items[e.Index] as String;
            if (mPopupFormShowIcons == true)
            {
                //we are checking if you want to see icons
                if (mIcons != null)
                {
                    if (mIcons.Images.Count != 0)
                    {
                        int index = mIcons.Images.IndexOfKey(itemText);
                        if (index != (-1))
                        {
                            e.Graphics.DrawImage(mIcons.Images[index], new Point(e.Bounds.Location.X + 2, e.Bounds.Location.Y + mMargin + 1));
                        }
                    }
                }
            }

            using (StringFormat format = new StringFormat())
            {
                if (mPopupFormCenterText) format.Alignment = StringAlignment.Center;
                e.Graphics.DrawString(itemText, mPopupFormFont, brush, itemBounds, format);
            }
        }

        /// <summary>
        /// Row height is the font height plus both margins, e.g. 19 + 4 = 23; FixFormSize reads it
        /// back through GetItemRectangle.
        /// </summary>
        private void list_MeasureItem(object sender, MeasureItemEventArgs e)
        {
            e.ItemHeight = (mPopupFormFont.Height + mMargin * 2);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The list fills the form and uses OwnerDrawVariable so DrawItem and MeasureItem apply. A
        /// manual start position lets CalculateFormInsertionPoint control where the form appears.
        /// </summary>
        private void InitializeComponent()
        {
            this.list = new System.Windows.Forms.ListBox();
            this.SuspendLayout();
            // 
            // list
            // 
            this.list.Dock = System.Windows.Forms.DockStyle.Fill;
            this.list.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.list.FormattingEnabled = true;
            this.list.Location = new System.Drawing.Point(0, 0);
            this.list.Name = "list";
            this.list.Size = new System.Drawing.Size(254, 182);
            this.list.TabIndex = 0;
            this.list.TabStop = false;
            this.list.UseTabStops = false;
            this.list.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.list_DrawItem);
            this.list.MeasureItem += new System.Windows.Forms.MeasureItemEventHandler(this.list_MeasureItem);
            this.list.SelectedIndexChanged += new System.EventHandler(this.list_SelectedIndexChanged);
            this.list.DoubleClick += new System.EventHandler(this.list_DoubleClick);
            // 
            // PopUp
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(254, 182);
            this.ControlBox = false;
            this.Controls.Add(this.list);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "PopUp";
            this.ShowIcon = false;
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
            this.Text = "Commands";
            this.ResumeLayout(false);
        }
    }
}
