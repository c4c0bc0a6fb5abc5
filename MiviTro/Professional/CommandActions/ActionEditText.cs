/*
 * Runs an interactive, in-place edit of an existing text entity. The constructor clones the text
 * into the layout's document. Keyboard and mouse events then move a caret index and change the
 * clone's DisplayString, and DrawString repaints the clone plus an I-beam caret on the screen
 * overlay after each event. Typed characters arrive through KeyPress into EvaluateKeyChar, while
 * caret keys, delete, overwrite toggling, paste and cancel come through KeyDown and KeyUp. Enter
 * (char 13) or a right click finishes the action, and End then copies the clone's TextString into
 * mUserValue, which Value returns. The needUpdateText and mDisableDraw flags are shared by the
 * handlers to decide whether DrawString re-reads the text and whether it paints at all.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;
using MiviTro.Render;

namespace MiviTro.Professional.CommandActions
{
    /// <summary>
    /// All edits go to EditText, the clone made in the constructor, rather than to the vdText
    /// passed in; the result leaves the action only through Value.
    /// </summary>
    public class ActionEditText : BaseAction
    {

        vdLayout mLayout;
        /// <summary>
        /// Limit on the TextString length, checked before a character is inserted; 0, which the
        /// two-argument constructor leaves in place, means no limit.
        /// </summary>
        int mmaxchars;
        /// <summary>
        /// Text read by DrawString the last time needUpdateText was set; it is reused as the
        /// display string while that flag stays clear.
        /// </summary>
        string mtmpTextString = "";
        /// <summary>
        /// Set by every edit so the next DrawString calls Update and re-reads the text; KeyUp
        /// clears it because a caret move changes nothing in the text.
        /// </summary>
        bool needUpdateText = true;
        vdText EditText;
        /// <summary>
        /// Overwrite mode, toggled by the Insert key: a typed character replaces the one at the
        /// caret instead of being inserted before it.
        /// </summary>
        bool mInsert;
        /// <summary>
        /// True while PasteText feeds characters one by one, so each EvaluateKeyChar call skips its
        /// own redraw.
        /// </summary>
        bool mDisableDraw = false;
        /// <summary>
        /// Caret index, the number of characters left of the caret; DrawString clamps it to the
        /// TextString length before measuring.
        /// </summary>
        int mCharInTextPosition = 0;
        bool translated = false;


        /// <summary>
        /// A null layout returns before anything is set, leaving both mLayout and EditText null.
        /// </summary>
        public ActionEditText(vdText text, vdLayout layout)
        {
            if (layout == null) return;
            mLayout = layout;
            this.EditText = text.Clone(layout.Document) as vdText;
        }

        public ActionEditText(vdText text, vdLayout layout, int maxchars)
        {
            mLayout = layout;
            this.EditText = text.Clone(layout.Document) as vdText;
            mmaxchars = maxchars;
        }

        /// <summary>
        /// Moves the clone out of its own frame by applying its inverted ECS matrix, then into
        /// AdditionalECSMatrix, so the text is edited in the frame that matrix describes.
        /// </summary>
        public ActionEditText(vdText text, vdLayout layout, int maxchars, Matrix AdditionalECSMatrix)
        {
            mLayout = layout;
            this.EditText = text.Clone(layout.Document) as vdText;
            EditText.Transformby(EditText.ECSMatrix.GetInvertion());
            EditText.Transformby(AdditionalECSMatrix);
            mmaxchars = maxchars;
        }

        /// <summary>
        /// Paints the clone and the caret straight onto the render. It is called after every
        /// handled event and from ScreenPaint.
        /// </summary>
        private void DrawString(ActionWrapperRender render)
        {
            if (!IsStarted) return;
            if (mDisableDraw) return;
            // Runs only after an edit: Update refreshes the text geometry, such as TextBox, which
            // the caret math below reads.
            if (needUpdateText)
            {
                EditText.Update();
                mtmpTextString = CalculateTextstring();
                EditText.DisplayString = mtmpTextString;
            }
            if (!translated)
            {
                translated = true;
            }
            EditText.DisplayString = mtmpTextString;
            vdPolyline connectionPointPolyline = new vdPolyline();
            connectionPointPolyline.SetUnRegisterDocument(this.mLayout.Document);
            connectionPointPolyline.setDocumentDefaults();
            connectionPointPolyline.PenColor.IsForGround = true;

            gPoint extentsPoint = new gPoint(0, 0, 0);
            // The caret height follows the text box. An empty box falls back to the height of a
            // single "M" in the text style, so the caret still has a size before any text exists.
            double height = EditText.TextBox.Height;
            if (EditText.TextBox.IsEmpty)
            {
                height = EditText.Style.GrTextStyle.GetBaseTextBox("M").Height;
            }
            // With a height of 10, the caret runs from y = -12 - TopLeftOffsetY up to y =
            // -TopLeftOffsetY, and the ticks at each end reach 1 unit to either side.
            gPoint MIN = new gPoint(EditText.TextBox.Left, -height - height / 5 - EditText.Style.GrTextStyle.TopLeftOffsetY);
            gPoint MAX = new gPoint();
            double left = 0;
            if (EditText != null)
            {
                // The caret x is the measured width of the characters before the caret; with the
                // caret at 2 in "abc" it is the width of "ab".
                int i = mCharInTextPosition;
                if (i > EditText.TextString.Length) i = EditText.TextString.Length;
                string tmpstring = EditText.TextString.Substring(0, i < 0 ? 0 : i);
                left = EditText.Style.GrTextStyle.GetBaseTextBox(tmpstring).Width;
            }
            MIN = MIN.Polar(0, left);
            MAX = MIN.Polar(Globals.HALF_PI, height + height / 5);

            // The six vertices trace an I-beam: the bottom tick, back to the stem foot, up the
            // stem, then the top tick.
            connectionPointPolyline.VertexList.Add(MIN.Polar(0, -height / 10));
            connectionPointPolyline.VertexList.Add(MIN.Polar(0, height / 10));
            connectionPointPolyline.VertexList.Add(MIN);
            connectionPointPolyline.VertexList.Add(MAX);
            connectionPointPolyline.VertexList.Add(MAX.Polar(0, -height / 10));
            connectionPointPolyline.VertexList.Add(MAX.Polar(0, height / 10));

            // Draws in screen mode. Only when no draw pass is running does it clear the overlay
            // and open its own pass, and only that pass is closed again, so a call from within a
            // running pass reuses it.
            bool previous = render.SetScreenMode(true);
            bool started = render.Started;
            if (!started)
            {
                render.ClearScreen();
                render.StartDraw(true);
            }

            if (render.Started)
            {
                EditText.Draw(render);
                vdRender.MatrixPushFlag push = vdRender.MatrixPushFlag.None;
                if (EditText.AlignToView)
                {
                    push = push | vdRender.MatrixPushFlag.AlignToView;
                }
                if (!render.GlobalProperties.StrechText)
                {
                    push = push | vdRender.MatrixPushFlag.SupportNoStrechText;
                }

                // The caret is drawn in the text's own frame. Align-to-view and no-stretch
                // handling are pushed as for the text, then the ECS matrix, and both are popped in
                // reverse order.
                bool apply = render.PushAlignToView(push, EditText.InsertionPoint, EditText.ExtrusionVector, EditText.AlignToViewSize, EditText.TextBox.Height, EditText.Rotation);
                render.PushMatrix(EditText.ECSMatrix);
                connectionPointPolyline.Draw(render);
                render.PopMatrix();
                if (apply) render.PopAlignToView();

                if (!started) render.EndDraw();
            }
            render.SetScreenMode(previous);
        }

        
        /// <summary>
        /// The edited result is the clone's TextString; it serves both for display and for the
        /// returned value.
        /// </summary>
        private string CalculateTextstring()
        {
           return EditText.TextString;

        }

        /// <summary>
        /// Gives the length that EvaluateKeyChar compares with mmaxchars before inserting.
        /// </summary>
        private void CalculateLengths(ref int linelength)
        {
            linelength = EditText.TextString.Length;
        }

        /// <summary>
        /// Maps a click to a caret index. The point goes from pixel to view to world, then into the
        /// text's ECS, so x is measured from the text box's left edge. The loop advances i while
        /// the width of the first i characters does not exceed that x. For prefix widths 0, 1, 2, 3
        /// of "abc" and x = 1.5, i stops at 2. A click left of the text gives 0, and one past its
        /// end gives the length.
        /// </summary>
        private void CalculatePositionFromMousePoint(double x, double y)
        {
            gPoint pp = new gPoint(x, y);
            gPoint pm = mLayout.Document.Pixel2ViewMatrix.Transform(pp);
            gPoint pw = mLayout.Document.View2WorldMatrix.Transform(pm);
            double aligned = EditText.ECSMatrix.GetInvertion().Transform(pw).x - EditText.TextBox.Left;
            int i = 0;
            for (int j = 0; j < EditText.TextString.Length; j++)
            {
                if ((i) <= EditText.TextString.Length)
                {
                    string substring = EditText.TextString.Substring(0, i < 0 ? 0 : i);
                    if (EditText.Style.GrTextStyle.GetBaseTextBox(substring).Width > aligned)
                        break;
                    i++;
                }
            }
            if (i < 0) i = 0;
            mCharInTextPosition = i;
        }

        /// <summary>
        /// Feeds clipboard characters through EvaluateKeyChar, so a paste obeys the same limit and
        /// overwrite rules as typing. CR and LF are dropped, so a multi-line clipboard becomes one
        /// line. Drawing is suppressed during the loop and re-enabled afterwards, also when a
        /// character throws, and the calling KeyDown redraws once.
        /// </summary>
        private void PasteText()
        {
            string text = null;
            text = Clipboard.GetText();
            if (text == null || text == "") return;
            mDisableDraw = true;
            try
            {
                foreach (char chr in text)
                {
                    if (chr == '\n' || chr == '\r') continue;
                    EvaluateKeyChar(chr);
                }
            }
            catch
            {
                mDisableDraw = false;
            }
            mDisableDraw = false;
            
        }

        /// <summary>
        /// Arrow keys move the caret on key release, clamped to 0 through the TextString length;
        /// the redraw reuses the cached string because nothing was edited.
        /// </summary>
        public override void KeyUp(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Right)
            {
                mCharInTextPosition++;
                if (mCharInTextPosition > EditText.TextString.Length) mCharInTextPosition = EditText.TextString.Length;
            }
            else if (e.KeyCode == Keys.Left)
            {
                mCharInTextPosition--;
                if (mCharInTextPosition < 0) mCharInTextPosition = 0;
            }
            needUpdateText = false;
            DrawString(this.Render);
        }

        /// <summary>
        /// Handles typed characters. Enter (13) finishes the action. The characters for Tab, Ctrl+V
        /// and Escape are ignored here, because KeyDown handles those keys.
        /// </summary>
        private void EvaluateKeyChar(char charvalue)
        {
            if (!IsStarted) return;
            try
            {
                switch (charvalue)
                {
                    case (char)13:
                        FinishAction(this);
                        break;
                    case (char)8: // BackSpace
                        // Backspace at the start of the text does nothing; otherwise it removes
                        // the character before the caret and moves the caret one place left.
                        if (mCharInTextPosition < 1) break;
                        EditText.DisplayString = EditText.DisplayString.Remove(mCharInTextPosition - 1, 1);
                        mCharInTextPosition--;
                        if (mCharInTextPosition < 0) mCharInTextPosition = 0;
                        needUpdateText = true;
                        break;

                    case (char)9: // Tab
                        break;
                    case (char)22: // Ctrl+V
                        break;

                    case (char)27: // Escape
                        break;

                    default:
                        int linelength = 0;
                        CalculateLengths(ref linelength);
                        // Inserts only while the text is under the limit. In overwrite mode it
                        // first removes the character at the caret, unless the caret is at the
                        // end.
                        if (mmaxchars == 0 || linelength < mmaxchars)
                        {
                            if (mInsert && mCharInTextPosition != EditText.TextString.Length)
                                EditText.DisplayString = EditText.DisplayString.Remove(mCharInTextPosition, 1);
                            EditText.DisplayString = EditText.DisplayString.Insert(mCharInTextPosition, charvalue.ToString());
                            mCharInTextPosition++;
                            needUpdateText = true;
                        }
                        break;
                }   
            }
            catch(Exception er)
            {
                // An exception from the string edits is reported to the document instead of
                // leaving the event handler, and the redraw below still runs.
                mLayout.Document.RaiseGenericError("ActionMtext2 : EvaluateKeyChar", er.Message);
            }
           DrawString(this.Render);

        }

        public override void Start()
        {
            base.Start();
            DrawString(this.Render);
        }

        /// <summary>
        /// Enter returns without a redraw, because the matching KeyPress (char 13) finishes the
        /// action. Delete removes the character at the caret only when one lies to its right.
        /// </summary>
        public override void KeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Escape)
            {
                this.CancelAction(this);
            }
            else if (e.KeyCode == Keys.Enter)
            {
                return;
            }
            else if (e.KeyCode == Keys.Home)
                mCharInTextPosition = 0;
            else if (e.KeyCode == Keys.End)
                mCharInTextPosition = EditText.TextString.Length;
            else if (e.KeyCode == Keys.Delete)
            {
                vdText text = EditText;
                if (text == null) return;
                if (text.TextString == "") return;
                if (text.TextString.Length <= mCharInTextPosition) return;
                text.DisplayString = text.DisplayString.Remove(mCharInTextPosition, 1);
                needUpdateText = true;
            }
            else if (e.KeyCode == Keys.Insert)
            {
                if (e.Modifiers == Keys.Shift)
                    this.PasteText();
                else
                    mInsert = !mInsert;
            }
            else if (e.Modifiers == Keys.Control && e.KeyCode == Keys.V)
                this.PasteText();

            DrawString(this.Render);

        }

        

        /// <summary>
        /// A value the base class cannot parse is not taken as typed text; the current edited text
        /// becomes the value instead. Returns false only when the action has not started.
        /// </summary>
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            if (!IsStarted) return false;
            if (base.Parse(value, user2world, lunits, aunits))
            {
                mIsParsed = true;
                return true;
            }
            mUserValue = CalculateTextstring();
            mIsParsed = true;
            return true;
        }
        public override bool SendKeyEvents
        {
            get
            {
                return false;
            }
        }

        public override bool KeepFocus
        {
            get
            {
                return true;
            }
        }

        


        /// <summary>
        /// The value is captured before base.End so that Value reports the final text; the graphics
        /// control is refreshed afterwards.
        /// </summary>
        protected override void End()
        {
           mUserValue = CalculateTextstring();
            base.End();
            mLayout.RefreshGraphicsControl(null);
        }

        public override System.Object Value
        {
            get { return mUserValue; }
        }

        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }

        public override bool WaitingPoint
        {
            get
            {
                return false;
            }
        }


        /// <summary>
        /// A right click finishes with the current text, and a left click moves the caret to the
        /// clicked character.
        /// </summary>
        public override void MouseDown(MouseEventArgs e)
        {
            base.MouseDown(e);
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                FinishAction(this);
                return;
            }
            if (e.Button == System.Windows.Forms.MouseButtons.Left)
            {
                CalculatePositionFromMousePoint(e.X, e.Y);
                DrawString(this.Render);
            }
        }

        public override bool ContainsScreenPaints
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Repaint hook: after the base class paint, it draws the text and caret into the supplied
        /// render.
        /// </summary>
        public override void ScreenPaint(ActionWrapperRender render)
        {
            if (!IsStarted) return;
            base.ScreenPaint(render);
            this.DrawString(render);

        }


        public override void KeyPress(System.Windows.Forms.KeyPressEventArgs e)
        {
            base.KeyPress(e);
            EvaluateKeyChar(e.KeyChar);

        }



    }
}
