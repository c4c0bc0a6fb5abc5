/*
 * Collects one integer from the user as a waiting action. Typed text goes through Parse, while
 * right-click or Enter accept mDefaultValue when one is set. Each accepting path calls
 * FinishAction, and Escape, or a right-click with no default, calls CancelAction.
 */
using System.Windows.Forms;
using MiviTro.Actions;
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace MiviTro.Professional.ActionUtility
{
    class ActionGetInt : BaseAction
    {
        public override bool CancelOnFocus => false;
        public override object Value => mUserValue;
        public override bool UserWaiting => true;
        public override bool WaitingPoint => false;
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            // Input that arrives before the action has started is refused, so nothing is stored or
            // finished.
            if (!IsStarted)
                return false;
            // The base parser gets the first claim on the text; when it accepts, the action
            // finishes without this method assigning mUserValue.
            if (base.Parse(value, user2world, lunits, aunits))
            {
                mIsParsed = true;
                FinishAction(this);
                return true;
            }
            // This uses the current culture. Text that is not a whole number, or one outside the
            // Int32 range, is rejected here.
            int parsedValue;
            if (!int.TryParse(value, out parsedValue))
                return false;
            mUserValue = parsedValue;
            mIsParsed = true;
            FinishAction(this);
            return true;
        }
        public ActionGetInt()
        {
            this.ValueTypeProp = valueType.INTEGER;
            this.ValueTypeProp |= valueType.SUPPORT_PERSPECTIVEMOD;
        }

        public override void MouseDown(MouseEventArgs e)
        {
            base.MouseDown(e);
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

            // Key code 13 is Enter and 27 is Escape. Enter with no default does nothing and leaves
            // the prompt open, while Escape cancels whether or not a default exists.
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
