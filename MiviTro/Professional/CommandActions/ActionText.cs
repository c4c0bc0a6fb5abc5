/*
 * Collects a new single-line text from the keyboard, shows it live at a given insertion point and
 * rotation, and returns the typed string as the action's value. Typed characters go into a
 * StringBuilder at a caret index through KeyPress. KeyDown handles caret keys, delete, overwrite
 * mode, paste, Enter and Escape. After each change, mUserValue is refreshed from the builder and
 * DrawString repaints. DrawString copies mUserValue into a private vdText, which its first call
 * moves into world coordinates, and draws it with an I-beam caret. Any value given to Parse
 * finishes the action at once.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using System.Text;
using MiviTro.Actions;
using MiviTro.Professional.ActionUtilities;
using MiviTro.Professional.vdFigures;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Professional.Constants;
using MiviTro.Professional.vdCollections;

namespace MiviTro.Professional.CommandActions
{
	/// <summary>
	/// Exposed to COM through IBaseAction, since ClassInterfaceType.None means no class interface
	/// is generated.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	[ComDefaultInterfaceAttribute(typeof(MiviTro.Actions.IBaseAction))]
	[ComVisible(true)]
	[Guid("7FBBBF5D-6396-47df-A4EC-FC0B12DECDAD")]
    public class ActionText : BaseAction
    {
        private vdLayout mLayout;
		/// <summary>
		/// Insertion point in user coordinates; DrawString converts it to world coordinates the
		/// first time it runs.
		/// </summary>
		private gPoint mInsertion = new gPoint();
        private double mRotation;
        /// <summary>
        /// Caret index into stringbuilder, the number of characters left of the caret.
        /// </summary>
        private int mposition;
        private bool mInsert;
        /// <summary>
        /// Preview entity given the document's defaults; its TextString is set from mUserValue on
        /// every redraw.
        /// </summary>
        private vdText text = new vdText();
        /// <summary>
        /// The text being typed; the caret, the paste and the edits all work on it, and mUserValue
        /// is copied from it.
        /// </summary>
        private StringBuilder stringbuilder = new StringBuilder();
        /// <summary>
        /// Guards the one-time move of the preview into world coordinates.
        /// </summary>
        private bool transformed = false;

		private ActionText()
		{
		}
        /// <summary>
        /// Starts with an empty value and the caret at 0, in insert mode.
        /// </summary>
        public ActionText(gPoint reference1, double rotation, vdLayout layout)
        {
            this.mLayout = layout;
            mInsertion.CopyFrom(reference1);
            this.mRotation = rotation;
            this.mposition = 0;
            this.mInsert = false;
            this.mUserValue = stringbuilder.ToString();

            text.SetUnRegisterDocument(mLayout.Document);
            text.setDocumentDefaults();
        }



        public override bool SendKeyEvents
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        /// After the base class ends the action, the graphics control is refreshed.
        /// </summary>
        protected override void End()
        {
            base.End();
            mLayout.RefreshGraphicsControl(null);
        }



        public override void Start()
        {
            base.Start();
            DrawString(this.Render);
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

        /// <summary>
        /// Inserts each clipboard character at the caret, overwriting in overwrite mode as typing
        /// does. Unlike typing, CR and LF are kept. Nothing is redrawn here, since the calling
        /// KeyDown refreshes mUserValue and redraws.
        /// </summary>
        private void PasteText()
        {
            string text = null;
            text = Clipboard.GetText();
            if (text == null || text == "") return;
            foreach (char chr in text)
            {
                if (mInsert && mposition != stringbuilder.Length)
                    stringbuilder.Remove(mposition, 1);

                stringbuilder.Insert(mposition, chr);
                mposition++;
            }
        }


        /// <summary>
        /// Maps a click to a caret index. The point goes from pixel to view to world, then into the
        /// preview's ECS, measured from its box's left edge. i advances while the width of the
        /// first i characters does not exceed that x. For prefix widths 0, 1, 2 of "ab" and x =
        /// 0.5, the caret lands at 1. The preview's TextString equals the builder text as of the
        /// last redraw.
        /// </summary>
        private void CalculatePositionFromMousePoint(double x, double y)
        {
            gPoint pp = new gPoint(x, y);
            gPoint pm = mLayout.Document.Pixel2ViewMatrix.Transform(pp);
            gPoint pw = mLayout.Document.View2WorldMatrix.Transform(pm);
            double aligned = text.ECSMatrix.GetInvertion().Transform(pw).x - text.TextBox.Left;
            int i = 0;
            for (int j = 0; j < text.TextString.Length; j++)
            {
                if ((i) <= text.TextString.Length)
                {
                    string substring = text.TextString.Substring(0, i < 0 ? 0 : i);
                    if (text.Style.GrTextStyle.GetBaseTextBox(substring).Width > aligned)
                        break;
                    i++;
                }
            }

            if (i < 0) i = 0;
            mposition = i;
        }

        /// <summary>
        /// The base handler runs first. Tab returns before mUserValue is refreshed or anything is
        /// redrawn. Enter finishes the action and Escape cancels it, both before the refresh below.
        /// </summary>
        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);
            if (e.KeyCode == Keys.Tab) return;
            if (e.KeyCode == Keys.Escape)
            {
                CancelAction(this);
            }
            else if (e.KeyCode == Keys.Enter)
            {
                FinishAction(this);
            }
            else if (e.KeyCode == Keys.Right)
            {
                mposition++;
                if (mposition > stringbuilder.Length) mposition = stringbuilder.Length;
            }
            else if (e.KeyCode == Keys.Left)
            {
                mposition--;
                if (mposition < 0) mposition = 0;
            }
            else if (e.KeyCode == Keys.Home)
                mposition = 0;
            else if (e.KeyCode == Keys.End)
                mposition = stringbuilder.Length;
            else if (e.KeyCode == Keys.Delete)
            {
                // Delete removes the character right of the caret only when the caret is not at
                // the end.
                if (mposition < stringbuilder.Length)
                    stringbuilder.Remove(mposition, 1);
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

            // Every key, even a plain caret move, copies the builder into mUserValue, so Value and
            // the redraw see the current text.
            mUserValue = stringbuilder.ToString();
            DrawString(this.Render);
        }

        /// <summary>
        /// Any entry while started finishes the action. A value the base class parses is kept as
        /// parsed, and anything else becomes the text as given.
        /// </summary>
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            if (!IsStarted) return false;
            if (base.Parse(value, user2world, lunits, aunits))
            {
                mIsParsed = true;
                FinishAction(this);
                return true;
            }
            mUserValue = value;
            mIsParsed = true;
            FinishAction(this);
            return true;
        }

        public override bool ContainsScreenPaints
        {
            get
            {
                return true;
            }
        }

        /// <summary>
        /// Repaint hook: after the base class paint, it draws the preview and caret into the
        /// supplied render.
        /// </summary>
        public override void ScreenPaint(ActionWrapperRender render)
        {
            if (!IsStarted) return;
            base.ScreenPaint(render);
            this.DrawString(render);
        }

        private void CalculateAligmentPoints(ref gPoint spoint, ref gPoint epoint, double dist, vdText text)
        {
            double length = text.Style.GrTextStyle.GetBaseTextBox(text.TextString.TrimEnd(' '), text.CreateExtra()).Width;
            VdConstHorJust justification = mLayout.Document.ActiveTextHorJustify;
            switch (justification)
            {
                case VdConstHorJust.VdTextHorCenter:
                    Matrix m = new Matrix();
                    m.TranslateMatrix(-length / 2, 0, 0);
                    spoint = m.Transform(spoint);
                    epoint = m.Transform(epoint);
                    break;
                case VdConstHorJust.VdTextHorRight:
                    Matrix m1 = new Matrix();
                    m1.TranslateMatrix(-length, 0, 0);
                    spoint = m1.Transform(spoint);
                    epoint = m1.Transform(epoint);
                    break;
                case VdConstHorJust.VdTextHorLeft:
                    break;
                case VdConstHorJust.VdTextHorAligned:
                    break;
                case VdConstHorJust.VdTextHorFit:
                    break;
            }
            VdConstVerJust verjustify = mLayout.Document.ActiveTextVerJustify;
            switch (verjustify)
            {
                case VdConstVerJust.VdTextVerBaseLine:
                    break;
                case VdConstVerJust.VdTextVerTop:
                    break;
                case VdConstVerJust.VdTextVerBottom:
                    Matrix m1 = new Matrix();
                    m1.TranslateMatrix(0, text.TextBox.Height, 0);
                    spoint = m1.Transform(spoint);
                    epoint = m1.Transform(epoint);
                    break;
                case VdConstVerJust.VdTextVerCen:
                    Matrix m2 = new Matrix();
                    m2.TranslateMatrix(0, text.TextBox.Height / 2, 0);
                    spoint = m2.Transform(spoint);
                    epoint = m2.Transform(epoint);
                    break;
                default:
                    break;
            }
        }

		/// <summary>
		/// On the first call, the insertion point and rotation are applied and the preview is
		/// transformed by User2WorldMatrix, so both are taken as user coordinates. Later calls only
		/// refresh the string.
		/// </summary>
		private void DrawString(ActionWrapperRender render)
        {
            if (!IsStarted) return;
			string tmpstring = mUserValue as string;
            if (!transformed)
            {
                text.InsertionPoint = mInsertion;
                text.Rotation = mRotation;
                text.Transformby(this.mLayout.Document.User2WorldMatrix);
                transformed = true;
            }
            // Update recomputes TextBox, which the caret below measures.
            if (tmpstring != null)
            {
                text.TextString = tmpstring;
                text.Update();
            }
			gPoint MIN = null, MAX = null;
            double height = text.Height;
            gPoint extentsPoint = new gPoint(0, 0, 0);
            height = text.TextBox.Height;
            // An empty text box falls back to the height of "M", so the caret has a size before
            // anything is typed.
            if (text.TextBox.IsEmpty)
            {
                height = text.Style.GrTextStyle.GetBaseTextBox("M").Height;
            }
            // The caret stem spans 1.2 times the height and ends TopLeftOffsetY below the local
            // origin. A height of 10 gives a 12-unit stem with ticks 1 unit to each side, moved
            // right by the width of the text before the caret.
            MIN = new gPoint(text.TextBox.Left, -height - height / 5 - text.Style.GrTextStyle.TopLeftOffsetY);
            MAX = new gPoint();
            double left = 0;
            if (text != null)
            {
                int i = mposition;
                if (i > text.TextString.Length) i = text.TextString.Length;
                tmpstring = text.TextString.Substring(0, i < 0 ? 0 : i);
                left = text.Style.GrTextStyle.GetBaseTextBox(tmpstring).Width;
            }
            MIN = MIN.Polar(0, left);
            MAX = MIN.Polar(Globals.HALF_PI, height + height / 5);
			vdPolyline connectionPointPolyline = new vdPolyline();
            connectionPointPolyline.SetUnRegisterDocument(this.mLayout.Document);
            connectionPointPolyline.setDocumentDefaults();
            connectionPointPolyline.PenColor.IsForGround = true;

            // The six vertices trace an I-beam: the bottom tick, back to the stem foot, up the
            // stem, then the top tick.
            connectionPointPolyline.VertexList.Add(MIN.Polar(0, -height / 10));
            connectionPointPolyline.VertexList.Add(MIN.Polar(0, height / 10));
            connectionPointPolyline.VertexList.Add(MIN);
            connectionPointPolyline.VertexList.Add(MAX);
            connectionPointPolyline.VertexList.Add(MAX.Polar(0, -height / 10));
            connectionPointPolyline.VertexList.Add(MAX.Polar(0, height / 10));
            // The caret is built in the text's local frame and moved into world space with the
            // text's ECS matrix, so it turns with the text's rotation.
            connectionPointPolyline.Transformby(text.ECSMatrix);
            // Opens its own draw pass only when none is running, and closes only that pass; screen
            // mode is restored afterwards.
            bool started = render.Started;
            bool previous = render.SetScreenMode(true);
            if (!started)
            {
                render.ClearScreen();
                render.StartDraw(true);
            }
            if (render.Started)
            {
                if (tmpstring != null)
                    text.Draw(render);
                connectionPointPolyline.Draw(render);
                if (!started) render.EndDraw();
            }
            render.SetScreenMode(previous);
        }

        public override void KeyPress(System.Windows.Forms.KeyPressEventArgs e)
        {
            base.KeyPress(e);
            EvaluateKeyChar(e.KeyChar);
        }

        /// <summary>
        /// Backspace removes the character left of the caret when there is one. Return is ignored
        /// here, since KeyDown's Enter finishes the action. Every other character is inserted at
        /// the caret, or in overwrite mode replaces the one there unless the caret is at the end.
        /// </summary>
        private void EvaluateKeyChar(char charvalue)
        {
            if (!IsStarted) return;
            try
            {
                switch (charvalue)
                {
                    case (char)8: // BackSpace
                        if (stringbuilder.Length > 0 && mposition > 0)
                        {
                            stringbuilder.Remove(mposition - 1, 1);
                            mposition--;
                        }
                        break;
                    case (char)9: // Tab
                        break;
                    case (char)13: // Return
                        break;
                    case (char)22: // Ctrl+V
                        break;
                    default:
                        if (mInsert && mposition != stringbuilder.Length)
                            stringbuilder.Remove(mposition, 1);

                        stringbuilder.Insert(mposition, charvalue);
                        mposition++;
                        break;
                }
            }
            catch (Exception er)
            {
                // Edit errors are reported to the document, and the value refresh and redraw below
                // still run.
                mLayout.Document.RaiseGenericError("ActionMtext2 : EvaluateKeyChar", er.Message);
            }
            // Keeps the returned value equal to the builder after every typed character, Backspace
            // included.
            mUserValue = stringbuilder.ToString();
            DrawString(this.Render);
        }

        public override bool KeepFocus
        {
            get
            {
                return true;
            }
        }
    }
}
