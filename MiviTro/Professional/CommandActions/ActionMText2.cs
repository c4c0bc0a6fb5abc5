/*
 * Runs an in-place editor for a multi-line text entity. Key presses and mouse clicks change a
 * working copy, EditMText, while a small I-shaped polyline is drawn as the caret. The caret
 * position is held as three indices over EditMText.mLines: the line, the text figure within that
 * line, and the character within that figure. DrawString re-reads mLines after each recalculation.
 * An edit turns the indices into a count of visible characters in the line, maps that count
 * through FindRealPosition to an index into TextString, changes the string, sets needUpdateText
 * and redraws, which rebuilds the lines. When an existing text is edited it stays hidden until End
 * shows it again, stores the edited string as the value and restores the render flag that the
 * constructors changed.
 */
using System;
using System.Collections.Generic;
using MiviTro.Geometry;
using MiviTro.Professional.vdPrimaries;
using MiviTro.Actions;
using MiviTro.Professional.vdFigures;
using MiviTro.Professional.Constants;
using System.Windows.Forms;
using MiviTro.Render;
using MiviTro.Generics;

namespace MiviTro.Professional.CommandActions
{
/// <summary>
/// The line, figure and character indices can end up one past the end, or point into a figure that
/// an edit has just emptied. GetTextInMtext pulls them back into range, and DrawString calls it on
/// every redraw, so code that reads the indices directly must check bounds itself.
/// </summary>
public class ActionMText2 : BaseAction
	{
	  /// <summary>
	  /// The caret shape. It is set up with SetUnRegisterDocument and drawn only by DrawString, in
	  /// the text's ECS, and its vertex list is rebuilt on every redraw.
	  /// </summary>
	  private vdFigures.vdPolyline mCursor = new vdFigures.vdPolyline();
      private vdLayout mLayout;
      /// <summary>
      /// Limit on visible characters in the caret's line; 0 means no limit. It is checked only when
      /// a plain character is typed.
      /// </summary>
      private int mmaxlinechars;
      /// <summary>
      /// Limit on visible characters in the whole text; 0 means no limit.
      /// </summary>
      private int mmaxchars;
	  /// <summary>
	  /// Overwrite mode, toggled by the Insert key. When it is set, a typed character first removes
	  /// the character at the caret.
	  /// </summary>
	  private bool mInsert;

	  /// <summary>
	  /// The text being edited, hidden while the action runs. It is null when the action creates a
	  /// new text, and then End has nothing to show again.
	  /// </summary>
	  private vdFigures.vdMText OriginalMtext;
      /// <summary>
      /// Working copy that receives every edit and is drawn in place of the original. Its
      /// TextString becomes the action's value.
      /// </summary>
      private vdFigures.vdMText EditMText;
	  /// <summary>
	  /// Lines of figures laid out by EditMText and refreshed by DrawString. Between an edit and
	  /// the next redraw it still describes the old layout, so indices set right after an edit are
	  /// resolved against that old layout.
	  /// </summary>
	  private vdArray<vdArray<vdFigure>> mLines;

	  /// <summary>
	  /// Bottom and top of the caret in the text's ECS, written by DrawString. Up and Down reuse
	  /// spoint.x to keep the caret's column when changing lines.
	  /// </summary>
	  private gPoint spoint = new gPoint();
      private gPoint epoint = new gPoint();
	  /// <summary>
	  /// Set by PasteText so the calls made for each character skip drawing; DrawString still
	  /// refreshes mLines while it is set.
	  /// </summary>
	  private bool mDisableDraw;
	  /// <summary>
	  /// Tells DrawString to rebuild EditMText's entities. Edits set it, and caret moves clear it
	  /// because the string is unchanged.
	  /// </summary>
	  private bool needUpdateText = true;
	  /// <summary>
	  /// Render font-outline setting saved by the constructors and put back in End.
	  /// </summary>
	  private vdRenderGlobalProperties.Wire2dUseFontOutLinesFlag mprevval;

      /// <summary>
      /// Together with the two fields below it forms the caret position.
      /// mLines[mLinePosition][mTextInLinePosition] is the current figure, and mCharInTextPosition
      /// counts the characters before the caret inside it.
      /// </summary>
      private int mLinePosition; //with full lines. Take into account empty lines, too.
      private int mTextInLinePosition; //Text not empty position in the line.
      private int mCharInTextPosition; //position of char in text.
		
		private Matrix mAdditionalECSMatt = new Matrix();
		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="reference1"></param>
		/// <param name="rotation"></param>
		/// <param name="height"></param>
		/// <param name="layout"></param>
		/// <param name="maxlinechars"></param>
		/// <param name="maxchars"></param>
		public ActionMText2(gPoint reference1, double rotation, double height,vdLayout layout,int maxlinechars,int maxchars)
		{
			mLayout = layout;
			this.mmaxlinechars = maxlinechars;
			this.mmaxchars = maxchars;
			  // Builds a new empty text as the working copy. BoxWidth 0 is set before every layout
			  // in this class, and here the entities are calculated before the user-to-world
			  // transform is applied.
			  EditMText =  new vdMText(layout.Document);
			  EditMText.Height = height;
			  EditMText.BoxWidth = 0;
			  EditMText.TextString  ="";
			  EditMText.Rotation = rotation;
			  EditMText.InsertionPoint = reference1;
			  EditMText.CalculateEntities(false);
			  EditMText.Transformby(this.mLayout.Document.User2WorldMatrix);
              mCursor.SetUnRegisterDocument(mLayout.Document);
			  mCursor.setDocumentDefaults();
              mCursor.PenColor.IsForGround = true;
			  //Wire2D use native Ttf for better performance with the Cursor action.
			  mprevval = this.mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines;
			  mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines = vdRenderGlobalProperties.Wire2dUseFontOutLinesFlag.UseNativeTTFLists;
		}
		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="text"></param>
		/// <param name="layout"></param>
		/// <param name="maxlinechars"></param>
		public ActionMText2(vdMText text, vdLayout layout, int maxlinechars, int maxchars)
		{
            mLayout = layout;
            // Undo history is disabled with PushEnable(false) for the rest of the constructor and
            // re-enabled with PopEnable at its end, so the push and the pop must stay paired.
            if (mLayout.Document != null) mLayout.Document.UndoHistory.PushEnable(false);

			this.OriginalMtext = text;
			// The original is invalidated before and after being hidden; only the clone is drawn
			// while the action runs.
			text.Invalidate();
			text.visibility = vdFigure.VisibilityEnum.Invisible;
	        text.Invalidate();
	        EditMText = (vdMText)text.Clone(layout.Document);
	        // The clone is laid out with BoxWidth 0 before DrawString first reads its lines.
	        EditMText.BoxWidth = 0;
	        EditMText.CalculateEntities(false);

			this.mmaxlinechars = maxlinechars;
			this.mmaxchars = maxchars;

		    mCursor.SetUnRegisterDocument(mLayout.Document);
			mCursor.setDocumentDefaults();
            mCursor.PenColor.IsForGround = true;

			mprevval = this.mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines;
			mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines = vdRenderGlobalProperties.Wire2dUseFontOutLinesFlag.UseNativeTTFLists;

		    if(mLayout.Document!=null)mLayout.Document.UndoHistory.PopEnable();
		}

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="text"></param>
        /// <param name="layout"></param>
        /// <param name="maxlinechars"></param>
        /// <param name="maxchars"></param>
        /// <param name="AdditionalECSMatrix"></param>
        public ActionMText2(vdMText text, vdLayout layout, int maxlinechars, int maxchars,Matrix AdditionalECSMatrix)
		{
            mLayout = layout;
            // As in the other constructor, undo history stays disabled until the PopEnable at the
            // end.
            if (mLayout.Document != null) mLayout.Document.UndoHistory.PushEnable(false);

			this.OriginalMtext = text;
			text.Invalidate();
			text.visibility = vdFigure.VisibilityEnum.Invisible;
            
		    text.Invalidate();
            EditMText = (vdMText)text.Clone(layout.Document);
			// The clone is first taken back out of its own ECS by the inverse matrix and then
			// transformed by AdditionalECSMatrix. As a result the edited copy is placed by
			// AdditionalECSMatrix instead of the original's ECS.
			EditMText.Transformby(EditMText.ECSMatrix.GetInvertion());
			EditMText.Transformby(AdditionalECSMatrix);
			EditMText.BoxWidth = 0;
            EditMText.CalculateEntities(false);
			
			this.mmaxlinechars = maxlinechars;
			this.mmaxchars = maxchars;

            mCursor.SetUnRegisterDocument(mLayout.Document);
			mCursor.setDocumentDefaults();
			mCursor.PenColor.IsForGround = true;

			mprevval = this.mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines;
			mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines = vdRenderGlobalProperties.Wire2dUseFontOutLinesFlag.UseNativeTTFLists;

            if (mLayout.Document != null) mLayout.Document.UndoHistory.PopEnable();
		}

        /// <summary>
		/// Option must be parsed before applied.
		/// Return false if cannot parse option.
		/// </summary>
		/// <param name="value"></param>
		/// <param name="user2world"></param>
		/// <param name="lunits"></param>
		/// <param name="aunits"></param>
		public override bool Parse(string value, Matrix user2world,LUnits lunits,AUnits aunits)
		{
            // Returns false only before the action has started. Otherwise, input that the base
            // class cannot parse is replaced by the current edited string, so Parse still
            // succeeds.
            if (!IsStarted) return false;
    
			if (base.Parse(value, user2world, lunits, aunits))
			{
				mIsParsed = true;
				return true;
			}
			
            mUserValue = this.EditMText.TextString;
			this.mIsParsed = true;
			return true;
		}
		/// <summary>
		/// Send or not keyevents to command.
		/// </summary>
		public override bool SendKeyEvents
		{
			get
			{
				return false;
			}
		}
		/// <summary>
		/// If the command must keep focus todraw or not.
		/// </summary>
		public override bool KeepFocus
		{
			get
			{
				return true;
			}
		}
		/// <summary>
		/// Ends the command, restores the original text visibility and the render settings.
		/// </summary>
		protected override void End()
		{
		   if(OriginalMtext!=null)
		   {
			   OriginalMtext.visibility = vdFigure.VisibilityEnum.Visible;
		       OriginalMtext.Invalidate();
		   }

           // The final string is stored as the action's value before base.End runs.
           mUserValue = EditMText.TextString;
		   base.End();
	       // Restores the font-outline flag that the constructors changed, then refreshes the view
	       // so the original is drawn normally again.
	       mLayout.Document.GlobalRenderProperties.Wire2dUseFontOutLines = mprevval;
           mLayout.RefreshGraphicsControl(null);
		}

		public override void  Start()
		{
			base.Start ();
			// Draws the text and caret once the action has started; before that, DrawString
			// returns at once.
			DrawString(Render);
		}
		/// <summary>
		/// Gets the return value of action.
		/// </summary>
		public override object Value
		{
			get
			{
				// End sets this to the edited TextString, and so does Parse when the base parser
				// does not accept the input.
				return mUserValue;
			}
		}
		/// <summary>
		/// Returns true to indicate the command can continue to other comands when this terminates
		/// Overrides BaseAction::UserWaiting.
		/// </summary>
		public override bool UserWaiting 
		{
			get
			{
				return true;
			}
		}
		/// <summary>
		/// Returns false to continue drawing raband line
		/// Overrides BaseAction::WaitingPoint.
		/// </summary>
		public override bool WaitingPoint 
		{
			get
			{
				return false;
			}
		}
		/// <summary>
		/// Right button finishes the action, left button moves the cursor.
		/// Overrides BaseAction::MouseDown.
		/// </summary>
		/// <param name="e">MouseEvents arguments</param>
		public override void MouseDown(MouseEventArgs e)
		{
			base.MouseDown (e);
			if(e.Button == System.Windows.Forms.MouseButtons.Right) 
			{
				FinishAction(this);
			}

			if(e.Button == System.Windows.Forms.MouseButtons.Left) 
			{
				// A left click places the caret at the clicked pixel, searching for the line as
				// well as the character, and then redraws. The right-button check before it runs
				// independently.
				CalculatePositionFromMousePoint(e.X, e.Y,true);
				DrawString(Render);
			}
		}

		/// <summary>
		/// Returns true if the action uses screenpaints.
		/// </summary>
		public override bool ContainsScreenPaints
		{
			get { return true; }
		}
		/// <summary>
		/// Virtual method to Paint entities of the ScreenDrawing.
		/// </summary>
		/// <param name="render">Render to draw on.</param>
		public override void ScreenPaint(ActionWrapperRender render)
		{
            if (!IsStarted)  return;

			base.ScreenPaint (render);
			// Repaints the edited text and caret on each screen paint, so they reappear after the
			// view is redrawn.
			DrawString(render);
		}
		/// <summary>
		/// Overrides BaseAction.KeyPress.
		/// Vertual method to handle the KeyPresses of the user.
		/// </summary>
		/// <param name="e"></param>
		public override void KeyPress(KeyPressEventArgs e)
		{
			base.KeyPress (e);
			// Characters, including Enter (13) and Backspace (8), are handled here; navigation
			// keys arrive through KeyDown.
			EvaluateKeyChar(e.KeyChar);
		}

		/// <summary>
		/// Gets the real text position in the current line.
		/// Because the the text positioned independet from empty line.
		/// Text control like the Enter as a char.
		/// </summary>
		/// <returns>Text position.</returns>
		private int GetRealTextPositionFromParameters()
		{
            // Counts the visible characters before the caret in its line. It adds the lengths of
            // every non-deleted, non-empty text figure before the current one, plus
            // mCharInTextPosition. Example: figures "ab" and "cde", with figure 1 and character 2,
            // give 2 + 2 = 4. If the current figure is empty or deleted it is never matched, and
            // the whole line's length is returned. A line index out of range gives 0.
            int value = 0;
            if (this.mLines.Count <= this.mLinePosition) return value;
            if (this.mLinePosition < 0) return value;
            foreach (vdFigure fig in this.mLines[this.mLinePosition])
            {
                if (!fig.Deleted)
                {
                    vdText txt = fig as vdText;
                    if (txt != null)
                    {
                        if(txt.TextString.Length==0) continue;

                        if (txt == this.mLines[this.mLinePosition][this.mTextInLinePosition])
                        {
                            value = value + this.mCharInTextPosition;
                            return value;
                        }
                        else
                            value = value + txt.TextString.Length;
                    }
                }
            }
            return value;
		}
		/// <summary>
		/// Calculate lengths of char.
		/// </summary>
		/// <param name="line">Line.</param>
		/// <param name="totallength">Total length of char.</param>
		/// <param name="linelength">Total length of int this line,</param>
		private void CalculateLengths(int line,ref int totallength,ref int linelength)
		{
			totallength = 0;
			linelength = 0;
			int pos = 0;
			foreach (vdArray<vdFigure> arr in this.mLines)
			{
				foreach (vdFigure fig in arr)
				{
					if (!fig.Deleted)
					{
						vdText txt = fig as vdText;
						if (txt!=null && txt.TextString.Length != 0)
						{
							totallength = totallength + txt.TextString.Length;
							if (pos == line)
							{
								linelength = linelength + txt.TextString.Length;
							}
						}
					}
				}
				pos++;
			}
		}
		/// <summary>
		/// Calculate the NewLine position and Text In Line/Text position from the mouse point.
		/// </summary>
		/// <param name="x">X.</param>
		/// <param name="y">Y.</param>
		/// <param name="calcline">Calculate or not newline position.</param>
		private void CalculatePositionFromMousePoint(double x, double y,bool calcline)
		{
			gPoint pt = new gPoint(x, y);
            // The pixel is taken through view and world coordinates into the text's ECS, so it can
            // be compared with line start points and figure insertion points.
            gPoint pViewPoint = this.mLayout.Document.Pixel2ViewMatrix.Transform(pt);
            gPoint world = mLayout.Document.View2WorldMatrix.Transform(pViewPoint);
            gPoint modelpt = this.EditMText.ECSMatrix.GetInvertion().Transform(world);

			if (calcline)
			{
				//find line
				mLinePosition= 0; 
				for (int i = 0; i < this.mLines.Count; i++)
				{
					gPoint pt2 = this.EditMText.GetLineStartPoint(mLinePosition);
					if(pt2==null) return;
					if(Math.Abs(pt2.y)>Math.Abs(modelpt.y))
						break;
				
					mLinePosition++;
				}
			}
            else modelpt.CopyFrom(pt);

			// Clamps a search that ran past the last line. With no lines the index becomes -1 and
			// nothing else changes.
			if(mLinePosition>=mLines.Count)
                mLinePosition=mLines.Count-1;
			if(mLinePosition<0) return;

			//find text
			bool found=false;
            double width=0;
            int charposition=0;
			double strwidt = 0;
			double prevwidth = 0;
			int where=0;
            // For each figure, tries every boundary from 0 to its full length. It stops at the
            // first boundary whose x (insertion x plus scaled prefix width) lies right of the
            // point, and where counts the figures passed. The prefix width is the style's base box
            // width scaled by height/ascent and by the width factor, the same formula DrawString
            // uses.
            foreach (vdText txt in mLines[mLinePosition])
            {
                if (found) break;  
                if (txt == null) continue;

               for (int j = 0; j < txt.TextString.Length + 1; j++)
                {
                    if (charposition > txt.TextString.Length)  continue; 
                    if (charposition == 0)
                        width = 0;
                    else
                    {
                        string mmm = txt.TextString.Substring(0, charposition < 0 ? 0 : charposition);
                        width = txt.Style.GrTextStyle.GetBaseTextBox(mmm, null).Width * (txt.Height / txt.Style.GrTextStyle.Ascent) *txt.WidthFactor;
                    }
                    if (width + txt.InsertionPoint.x > modelpt.x)
                    {
                        strwidt = width + txt.InsertionPoint.x;
                        found = true;
                        break;
                    }
                    else
                    {
                        prevwidth = width + txt.InsertionPoint.x;
                        charposition++;
                    }

                }
                if (found) break;
                where++;
                charposition = 0;
            }
			// Snaps to the nearer boundary: r1 is the distance to the first boundary past the
			// point, and r2 the distance to the last boundary before it. Example: boundaries at x
			// 0, 0.5 and 1.0 with a click at 0.6 stop at character 2; then r1 0.4 > r2 0.1, so the
			// caret steps back to 1.
			double r1 =Math.Abs(strwidt - modelpt.x);
			double r2 = Math.Abs(prevwidth - modelpt.x);
			if (r1 > r2)
				charposition--;
			if (charposition < 0 )charposition = 0;
			// No boundary lay past the point, so the click is beyond the end of the line and the
			// caret goes to the end of the last figure.
			if( mLines[mLinePosition].Count == where)
			{
					if(where!=0)
					where--;

						if (mLines[mLinePosition].Count > 0)
						{
                            vdText txt2 = mLines[mLinePosition][where] as vdText;
							if(txt2!=null)
                                charposition = txt2.TextString.Length;
						}
			}


			mTextInLinePosition=where;
			mCharInTextPosition=charposition;
		}
		/// <summary>
		/// Calculate Alighment Points for start/end position.
		/// </summary>
		/// <param name="spoint">Start point.</param>
		/// <param name="epoint">End point.</param>
		/// <param name="dist">Width.</param>
		/// <param name="height">Height.</param>
		private void CalculateAligmentPoints(ref gPoint spoint, ref gPoint epoint, double dist, double height)
		{
			// Shifts both caret points within the ECS for the text's justification. Horizontal
			// centre moves them left by dist/2 and right moves them left by dist; vertical centre
			// raises them by height/2 and bottom raises them by height. Left, aligned, fit, top
			// and baseline leave them unchanged.
			switch (EditMText.HorJustify)
			{
				case VdConstHorJust.VdTextHorCenter:
					{
						Matrix mm = new Matrix();
						mm.TranslateMatrix(-dist / 2, 0, 0);
						spoint = mm.Transform(spoint);
						epoint = mm.Transform(epoint);
						break;
					}
				case VdConstHorJust.VdTextHorRight:
					{
						Matrix mm = new Matrix();
						mm.TranslateMatrix(0-dist, 0, 0);
						spoint = mm.Transform(spoint);
						epoint = mm.Transform(epoint);
						break;
					}
				case VdConstHorJust.VdTextHorLeft:
				case VdConstHorJust.VdTextHorAligned:
				case VdConstHorJust.VdTextHorFit:
				default:
					break;
			}
			switch (EditMText.VerJustify)
			{
				case VdConstVerJust.VdTextVerCen:
				{
					Matrix mm = new Matrix();
					mm.TranslateMatrix(0, height / 2, 0);
					spoint = mm.Transform(spoint);
					epoint = mm.Transform(epoint);
					break;
				}
				case VdConstVerJust.VdTextVerBottom:
				{
					Matrix mm = new Matrix();
					mm.TranslateMatrix(0, height, 0);
					spoint = mm.Transform(spoint);
					epoint = mm.Transform(epoint);
					break;
				}
				case VdConstVerJust.VdTextVerTop:
				case VdConstVerJust.VdTextVerBaseLine:
				default:
					break;
			}
		}
		/// <returns>The Texttext.</returns>
		private vdText GetTextInMtext()
		{
			// Besides returning the figure under the caret, this method repairs the indices it
			// reads. A negative line resets to 0 and returns null, and a line past the end returns
			// null.
			if(this.mLinePosition<0)
			{
			 mLinePosition=0;
			 return null;
			}
            if (this.mLines.Count <= this.mLinePosition) return null;

			// A figure index one past the end is pulled back to the last figure, with the caret
			// before that figure's final character.
			if( this.mLines[this.mLinePosition].Count == this.mTextInLinePosition)
			{
					mTextInLinePosition--;

					if(mTextInLinePosition>-1)
                    this.mCharInTextPosition = (this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText).TextString.Length -1;
			}
		
			if(this.mTextInLinePosition<0)
			{
				mTextInLinePosition=0;
				return null;
			}
            vdText txt = this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText;

			// A character offset beyond the figure moves the caret at most one figure forward
			// (txt_gotit blocks a second step) and sets the offset to 1. Example: figures "ab" and
			// "cd" with figure 0 and offset 3. stlen reaches 2 and figure 1 is taken; stlen then
			// reaches 4 and the loop stops on figure 1 with offset 1, after the "c".
			if(txt.TextString.Length< mCharInTextPosition)
			{
				int stlen=0;
				bool txt_gotit=false;
				do
				{
					stlen+=txt.TextString.Length;
					mTextInLinePosition++;
					if(mLines[mLinePosition].Count>mTextInLinePosition && txt_gotit==false)
					{
                        txt = mLines[mLinePosition][mTextInLinePosition] as vdText;
						txt_gotit=true;
					}
					else
					{
						mTextInLinePosition--;
						break;
					}
				} while(stlen<mCharInTextPosition);

				mCharInTextPosition = 1;
			}

			return txt;
		}
		/// <summary>
		/// Draw cursor.
		/// </summary>
		/// <param name="render"></param>
		private void DrawString(ActionWrapperRender render)
		{
        if (!IsStarted)  return;

        // Recalculation happens only after an edit; caret moves redraw the existing layout.
        if (this.needUpdateText)
        {
            EditMText.Update();
            EditMText.BoxWidth = 0;
            EditMText.CalculateEntities(false);
        }
			// mLines must be re-read after each recalculation, because the caret indices are
			// resolved against it.
			mLines= EditMText.mLines;

			// While pasting, the text is updated but nothing is drawn; the key handler draws once
			// after the paste.
			if (mDisableDraw) return;

			vdText txt = GetTextInMtext();
			gPoint startpoint=null;
			double height=EditMText.Height;

          // At the start of an empty line, or when no figure resolves, the caret is anchored at
          // the line start point and uses the whole text's height. Otherwise it is anchored at the
          // figure's insertion point and uses the figure's height.
          if (txt == null || (txt.TextString.Length == 0 && mTextInLinePosition == 0))
          {
              startpoint = EditMText.GetLineStartPoint(mLinePosition);
          }
          else
          {
              startpoint = new gPoint(txt.InsertionPoint);
              height = txt.Height;
          }
    	   // The caret starts a fifth of the text height below the baseline and rises height + 2/5
    	   // height, so it reaches a fifth above and a fifth below the glyphs. Globals.HALF_PI is
    	   // π/2, straight up.
    	   spoint = startpoint.Polar(Globals.HALF_PI, -height / 5);

          double textwidth = 0;
          double angle = Globals.HALF_PI;

          if (txt != null)
          {
              int len = mCharInTextPosition;
              if (len > txt.TextString.Length) len = txt.TextString.Length;
              string str = txt.TextString.Substring(0, len < 0 ? 0 : len);
              textwidth = txt.Style.GrTextStyle.GetBaseTextBox(str, null).Width * (txt.Height / txt.Style.GrTextStyle.Ascent) * txt.WidthFactor;
              // With an oblique angle the caret leans from vertical by half that angle. Example:
              // 30° gives 90° − 15° = 75° from the x axis.
              if (!Globals.AreEqualAngle(txt.ObliqueAngle, 0))
              {
                  angle = Globals.HALF_PI - Globals.DegreesToRadians(txt.ObliqueAngle) / 2;
              }
          }
          // Moves the caret right by the width of the text before it, measured with the same
          // scaling as the mouse hit test.
          spoint = spoint.Polar(0, textwidth);
          epoint = spoint.Polar(angle, EditMText.Height + 2 * height / 5 );

          // Justification offsets are applied only when the caret is anchored at the line start
          // point.
          if (txt == null || (txt.TextString.Length == 0 && mTextInLinePosition == 0))
          {
              CalculateAligmentPoints(ref spoint, ref epoint, textwidth,EditMText.TextBox.Height);
          }   

          

			// The caret is a slanted stem with a short horizontal tick, a fifth of the height
			// wide, centred on each end. Example: height 1 gives ticks from -0.1 to 0.1 around
			// spoint and around epoint.
			mCursor.VertexList.RemoveAll();
			mCursor.VertexList.Add(spoint.Polar(0,-height/10));
			mCursor.VertexList.Add(spoint.Polar(0,height/10));
			mCursor.VertexList.Add(spoint);
			mCursor.VertexList.Add(epoint);
			mCursor.VertexList.Add(epoint.Polar(0,-height/10));
			mCursor.VertexList.Add(epoint.Polar(0,height/10));
			mCursor.Update();
			
			// If the render is not already drawing, this method clears the screen and starts and
			// later ends its own draw; otherwise it draws into the open pass. Screen mode is
			// switched on for the call and then restored to its previous value.
			bool pstarted = render.Started;
            bool st = render.SetScreenMode(true);
			if(!pstarted)
			{
				render.ClearScreen();
				render.StartDraw(true);
			}
			if(render.Started)
			{
				EditMText.Draw(render);
				vdRender.MatrixPushFlag flag = vdRender.MatrixPushFlag.None;
				if (EditMText.AlignToView) flag |= vdRender.MatrixPushFlag.AlignToView;
				if (!render.GlobalProperties.StrechText) flag |= vdRender.MatrixPushFlag.SupportNoStrechText;
                // The caret vertices are in the text's ECS, so they are drawn under the same
                // align-to-view setting and ECS matrix as the text. The pushes are popped in
                // reverse order, the align-to-view one only if it took effect.
                bool valid = render.PushAlignToView(flag, EditMText.InsertionPoint, EditMText.ExtrusionVector, EditMText.AlignToViewSize, EditMText.TextBox.Height, EditMText.Rotation);
				render.PushMatrix(EditMText.ECSMatrix);
				mCursor.Draw(render);
				render.PopMatrix();
				if (valid) render.PopAlignToView();

				if(!pstarted)
					render.EndDraw();
			}
            render.SetScreenMode(st);

		}
		/// <summary>
		/// MiviTro.Actions.BaseAction.parse virtual method redefinition to catch the keyup.
		/// Virtual method to handle the KeyUps of the user.
		/// </summary>
		/// <param name="e"></param>
		public override void KeyUp(KeyEventArgs e)
		{
            
        }
		/// <summary>
		/// Evaluate char.
		/// </summary>
		/// <param name="charvalue">Char to evaluate.</param>
		private void EvaluateKeyChar(char charvalue)
		{
            if (!IsStarted) return;

			// Each branch maps the caret to a string index the same way. The visible-character
			// count goes through FindRealPosition because TextString can differ from the displayed
			// characters; for example, braces are stored with a leading backslash.
			int asci=charvalue;
			try
			{   
				switch (asci)
				{
					// Enter inserts a newline at the caret and moves the caret to the start of the
					// next line. The new line appears in mLines only after the redraw at the end.
					case 13://Enter
					{  
						{
							int length = GetRealTextPositionFromParameters();
							int splitpos = this.EditMText.FindRealPosition(this.mLinePosition+1, length);
							EditMText.TextString=this.EditMText.TextString.Insert(splitpos,"\n");
                            this.mLinePosition++;
                            this.mTextInLinePosition = 0;
                            this.mCharInTextPosition = 0;
                            this.needUpdateText = true;
						}
					}
						break;
					case 8://Backspace
					{
                      // Backspace at the very start of a line joins it to the previous one. It
                      // scans back from the mapped position, removes the first '\n' found, and
                      // puts the caret at the end of the previous line, using the old layout in
                      // mLines. Nothing happens on the first line or when the mapped position is
                      // below 2.
                      if (this.mCharInTextPosition == 0)
                      {                        
                          if (this.mTextInLinePosition == 0)
                          {
                              if (this.mLinePosition == 0)
                                  return;

                              int length = this.GetRealTextPositionFromParameters();
                              int pos = this.EditMText.FindRealPosition(this.mLinePosition + 1, length);
                              if (pos < 2) return;
                              for (int i = pos; i > 0; i--)
                              {
                                  if (EditMText.TextString[pos - 1]=='\n')
                                  {
                                      EditMText.TextString = EditMText.TextString.Remove(pos - 1, 1);
                                      break;
                                  }
                                  pos--;
                              }
                              this.mLinePosition--;
                              this.mTextInLinePosition = this.mLines[this.mLinePosition].Count - 1;
                              if (this.mTextInLinePosition < 0)
                                  this.mTextInLinePosition = 0;
                              if (this.mLines[this.mLinePosition] != null && this.mLines[this.mLinePosition].Count>0)
                              {
                                  if (this.mLines[this.mLinePosition][this.mTextInLinePosition] is vdText)
                                  {
                                      vdText txt = this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText;
                                      this.mCharInTextPosition = txt.TextString.Length;
                                  }
                              }
                          }
                          else
                          {
                              // At the start of a later figure, the caret first moves to the end
                              // of the previous figure, and then the character before it is
                              // removed.
                              this.mTextInLinePosition--;
                              vdText txt = this.GetTextInMtext();
                              if (txt == null)
                                  return;
                              this.mCharInTextPosition = txt.TextString.Length;

                              int length = this.GetRealTextPositionFromParameters();
                              int pos = this.EditMText.FindRealPosition(this.mLinePosition + 1, length);
                              this.EditMText.TextString = EditMText.TextString.Remove(pos - 1, 1);
                              this.mCharInTextPosition--;
                          }
                      }
                      else
                      {
                          vdText txt = GetTextInMtext();
                          if(txt==null) return;

                          // Inside a figure, the character before the caret is removed. If that
                          // was the only character of the line's last figure, and that figure is
                          // not the first, the caret moves to the end of the previous figure
                          // instead of staying in the emptied one.
                          if (txt.TextString.Length > 0)
                          {
                              int length = this.GetRealTextPositionFromParameters();
                              int pos = this.EditMText.FindRealPosition(this.mLinePosition + 1, length);
                              EditMText.TextString = EditMText.TextString.Remove(pos - 1, 1);
                              this.mCharInTextPosition--;
                              if ((txt.TextString.Length == 1) && 
                                   (this.mLines[this.mLinePosition].Count - 1 == this.mTextInLinePosition)
                                   && this.mTextInLinePosition!=0)
                              {
                                  this.mTextInLinePosition--;
                                  if (this.mLines[this.mLinePosition][this.mTextInLinePosition] is vdText)
                                  {
                                      vdText txt2 = this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText;
                                      this.mCharInTextPosition = txt2.TextString.Length;
                                  }
                              }
                          }
                      }
                      this.needUpdateText = true;
					}
						break;
					// Tab, Ctrl+V (22) and Esc insert nothing here; paste and cancel are handled
					// in KeyDown.
					case 9://Tab
						break;
					case 22://CTRL V
						break;
					case 27://Esc
						break;
					default:
					{
						// A plain character is inserted only while both counts are below their
						// limits, with 0 meaning no limit. Example: with a line limit of 10 and 10
						// visible characters already on the line, the key is ignored.
						int totlen=0;
						int linelen=0;
						CalculateLengths(this.mLinePosition,ref totlen,ref	linelen);
						if(mmaxlinechars ==0 || 
							linelen<mmaxlinechars)
						{
							if(mmaxchars ==0 || 
								totlen<mmaxchars)
							{
								int length=GetRealTextPositionFromParameters();
								int splitpos=this.EditMText.FindRealPosition(this.mLinePosition+1,length);
								// In overwrite mode the character at the insertion index is
								// removed first, unless the caret is at the end of the string.
								if(mInsert && splitpos < this.EditMText.TextString.Length)
									EditMText.TextString=this.EditMText.TextString.Remove(splitpos,1);
                                // Braces and backslashes are stored with a preceding backslash so
                                // they are not read as formatting codes, yet the caret still
                                // advances by one visible character.
                                if (charvalue == '{' || charvalue == '}')
                                    EditMText.TextString = this.EditMText.TextString.Insert(splitpos, "\\"+charvalue.ToString());
                                else if(charvalue == '\\')
                                    EditMText.TextString = this.EditMText.TextString.Insert(splitpos, "\\"+charvalue.ToString());
                                else
								EditMText.TextString=this.EditMText.TextString.Insert(splitpos,charvalue.ToString());
								
								mCharInTextPosition++;
                                this.needUpdateText = true;
							}
						}
						break;
					}
				}
			}
			catch(Exception e)
			{
				// A caught error is reported through the document, and the redraw below still
				// runs.
				mLayout.Document.RaiseGenericError("ActionMtext2 : EvaluateKeyChar", e.Message);
			}
			DrawString(Render);
		}
		/// <summary>
		/// Redfine keydown to catch keyboard messages.
		/// </summary>
		/// <param name="e"></param>
		public override void KeyDown(KeyEventArgs e)
		{
			// Escape cancels the action here, because the KeyPress path ignores code 27.
			if(e.KeyCode == Keys.Escape)
			{
				CancelAction(this);
				return;
			}
			// Enter is left to KeyPress, which receives it as character 13.
			if(e.KeyCode == Keys.Enter)
			{
                return;
			}
			if (e.KeyCode == Keys.Home)
			{
                mCharInTextPosition = 0;
                mTextInLinePosition = 0;
				DrawString(Render);
				return;
			}
			if (e.KeyCode == Keys.End)
			{
                // End moves the caret to the last figure at its full length. With no figures the
                // figure index becomes -1, which GetTextInMtext resets on the redraw.
                if( this.mLines.Count> this.mLinePosition)
                {
                    this.mTextInLinePosition = this.mLines[this.mLinePosition].Count - 1;

                    if (this.mTextInLinePosition > -1)
                        this.mCharInTextPosition = (this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText).TextString.Length;
                }
				DrawString(Render);
				return;
			}
			if (e.KeyCode == Keys.Delete)
			{
                vdText txt = GetTextInMtext();
                if(txt==null) return;

				// Delete at the end of the line's last figure removes the newline after the caret,
				// checking the mapped index and the one after it, so the next line is joined. If
				// neither holds a '\n', nothing is removed.
				if (txt.TextString.Length == mCharInTextPosition)
				{
                    if (this.mLines[this.mLinePosition].Count == this.mTextInLinePosition + 1)
                    {
                        int length = this.GetRealTextPositionFromParameters();
                        int splitpos = this.EditMText.FindRealPosition(this.mLinePosition + 1, length);

                        if (EditMText.TextString.Length > splitpos && EditMText.TextString[splitpos] == '\n')
                        {
                            EditMText.TextString = EditMText.TextString.Remove(splitpos, 1);
                        }
                        else if (EditMText.TextString.Length > splitpos + 1 && EditMText.TextString[splitpos + 1] == '\n')
                        {
                            EditMText.TextString = EditMText.TextString.Remove(splitpos + 1, 1);
                        }
                    }
                    else
                    {
                        //goto next line/text
						this.mTextInLinePosition++;
                        this.mCharInTextPosition = 0;
                        txt = GetTextInMtext();

                        if (txt == null) return;

                        // The caret has moved to the start of the next figure, and that figure's
                        // first character is removed. Mapping length+1 and subtracting one gives
                        // the string index of the character just after the caret.
                        int length = this.GetRealTextPositionFromParameters();
                        int splitpos = this.EditMText.FindRealPosition(this.mLinePosition + 1, length+1);
                        EditMText.TextString = EditMText.TextString.Remove(splitpos - 1, 1);

                        // If the next figure held no text and is not the first figure, the caret
                        // moves to the end of the previous figure.
                        if (this.mTextInLinePosition != 0)
                        {
                            if (txt.TextString.Length == 0)
                            {
                                this.mTextInLinePosition--;
                                if (this.mLines[this.mLinePosition][this.mTextInLinePosition] is vdText)
                                {
                                    vdText txt2 = this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText;
                                    this.mCharInTextPosition = txt2.TextString.Length;
                                }
                            }
                        }
                    }
                    DrawString(Render);
				}
				else
				{
					// A delete inside a figure removes the character after the caret, using the
					// same length+1 mapping. If that figure had one character and is not the first
					// figure, the caret goes to the end of the previous figure.
					int length = this.GetRealTextPositionFromParameters();
					int splitpos = this.EditMText.FindRealPosition(this.mLinePosition+1, length+1);
						EditMText.TextString=this.EditMText.TextString.Remove(splitpos -1,1);
		
						if (this.mTextInLinePosition != 0)
						{
							if (txt.TextString.Length == 1)
							{
							   this.mTextInLinePosition--;
                               if (this.mLines[this.mLinePosition][this.mTextInLinePosition] is vdText)
                               {
                                   vdText txt2 = this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText;
                                   this.mCharInTextPosition = txt2.TextString.Length;
                               }
							}
						}
				}
			    this.needUpdateText = true;

                DrawString(Render);
                return;
			}
			if (e.KeyCode == Keys.Insert)
			{
                // Shift+Insert pastes, and Insert alone toggles overwrite mode.
                if (e.Modifiers == Keys.Shift)
                {
                    PasteText();
                }
                else
                {
				    this.mInsert=!mInsert;
                }

				DrawString(Render);
				return;
			}
			if (e.Modifiers == Keys.Control && e.KeyCode == Keys.V)
			{
			   PasteText();
			   DrawString(Render);
			   return;
			}
			if (e.KeyCode == Keys.Right)
			{
                vdText txt = GetTextInMtext(); 
                if(txt==null) return;

                // Past the end of a figure, the caret jumps into the next figure at offset 1, or 0
                // if the current figure is empty. This is because the end of one figure and the
                // start of the next are the same visible position. At the line's last figure the
                // caret stays put.
                if (txt.TextString.Length <= mCharInTextPosition)
                {
                    if (this.mLines[this.mLinePosition].Count == this.mTextInLinePosition + 1)
                    {
                        return;
                    }
                    
                    if(txt.TextString.Length==0)
                        mCharInTextPosition = 0;
                    else
                        mCharInTextPosition = 1;

                    this.mTextInLinePosition++;
                }
                else
                {
                    this.mCharInTextPosition++;
                }

                this.needUpdateText = false;
				DrawString(Render);
				return;
			}
			if (e.KeyCode == Keys.Up )
			{
				// Up and Down keep the column by hit-testing the caret's x (spoint.x, in the ECS)
				// on the new line, without the line search.
				if(this.mLinePosition==0) return;
				mLinePosition--;
				CalculatePositionFromMousePoint(this.spoint.x,0,false);
                this.needUpdateText = false;
				DrawString(Render);
				return;
			}
			if (e.KeyCode == Keys.Down  )
			{
				// Down stops at the last line.
				if(this.mLines.Count -1 ==  this.mLinePosition) return;

				mLinePosition++;
				if(mLinePosition>-1)
				{
					CalculatePositionFromMousePoint(this.spoint.x,0,false);
                    this.needUpdateText = false;
					DrawString(Render);
				}
				return;
			}
			if (e.KeyCode == Keys.Left)
			{
				// Left at the start of a figure moves to the previous figure at length − 1,
				// mirroring Right's offset of 1. At the first figure of a line the caret stays
				// put.
				if(GetTextInMtext()==null) return;
				if(mCharInTextPosition<=0)
				{
					if(this.mTextInLinePosition ==0) return;
					mTextInLinePosition--;
                    vdText txt = this.mLines[this.mLinePosition][this.mTextInLinePosition] as vdText;
					mCharInTextPosition = txt.TextString.Length-1;
				}
				else
				{
					mCharInTextPosition--;
				}
                this.needUpdateText = false;
				DrawString(Render);
			}
		}
        /// <summary>
        /// Types the clipboard text into the edited text.
        /// </summary>
		private void PasteText()
		{
			string txtvalue=null;
			// Clipboard text is typed in one character at a time through EvaluateKeyChar, so the
			// limits, escaping and overwrite mode apply to it as they do to typed keys.
			txtvalue=Clipboard.GetText();
			if(txtvalue==null) return;
			if(txtvalue=="") return;

			// Drawing is suspended for the loop and re-enabled on both exit paths.
			this.mDisableDraw=true;
			try
			{
				char[] str = txtvalue.ToCharArray();
				foreach(char ch in str)
				{
					// '\n' is skipped, while a '\r' (code 13) reaches the Enter case, so each \r\n
					// break becomes one new line.
					if(ch == '\n') continue;
						EvaluateKeyChar(ch);
				}
			}
			catch
			{
				this.mDisableDraw=false;
				return;
			}
			this.mDisableDraw=false;
		}
	}
}
