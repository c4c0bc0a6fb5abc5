/*
 * Collects a line of text from the user with the same accept and cancel flow as the numeric
 * prompts, but without any conversion step.
 */
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace MiviTro.Professional.ActionUtility
{
    class ActionGetString : BaseAction
    {
        public override bool CancelOnFocus => false;
        public override object Value => mUserValue;
        public override bool UserWaiting => true;
        public override bool WaitingPoint => false;
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            if (!IsStarted)
                return false;
            if (base.Parse(value, user2world, lunits, aunits))
            {
                mIsParsed = true;
                FinishAction(this);
                return true;
            }

            // Any text is kept as it stands, including an empty string, so once the action has
            // started this method returns true for every input.
            mUserValue = value;
            mIsParsed = true;
            FinishAction(this);
            return true;
        }
        public ActionGetString()
        {
            this.ValueTypeProp = valueType.STRING;
            this.ValueTypeProp |= valueType.SUPPORT_PERSPECTIVEMOD;
        }
        public override void MouseDown(MouseEventArgs e)
        {
            base.MouseDown(e);
            // Right-click substitutes mDefaultValue when one is set and cancels when none is set.
            // Enter with no default does nothing.
            if (e.Button == MouseButtons.Right && mDefaultValue != null)
            {
                mUserValue = mDefaultValue;
                FinishAction(this);
            }
            else if (e.Button == MouseButtons.Right)
                CancelAction(this);
        }

        public override void KeyDown(KeyEventArgs e)
        {
            base.KeyDown(e);

            if (e.KeyValue == 13 && mDefaultValue != null)
            {
                mUserValue = mDefaultValue;
                FinishAction(this);
            }
            else if (e.KeyValue == 27)
                CancelAction(this);
        }
    }
}
