using System;
using MiviTro.Actions;
using System.Windows.Forms;
using MiviTro.Geometry;
using MiviTro.Serialize;

namespace MiviTro.Professional.ActionUtility
{
    /// <summary>
    /// Action that waits for the user to press a key.
    /// </summary>
    class ActionGetUserKey : BaseAction
    {
        /// <summary>
        /// Holds the key code of the press that finished the action; until then it keeps its
        /// default.
        /// </summary>
        Keys value;
        /// <summary>
        /// Gets a boolean value indicating whether or not to cancel action when the gdi+ lost focus.
        /// Returns false.
        /// </summary>
        public override bool CancelOnFocus
        {
            get
            {
                return false;
            }
        }
        /// <summary>
        /// Gets the value for the action. Only valid after the action has done.
        /// </summary>
        public override object Value
        {
            get
            {
                return this.value;
            }
        }
        /// <summary>
        /// Gets a boolean value indicating if the action currently waiting for the user to enter the point.
        /// </summary>
        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }
        /// <summary>
        /// Gets a boolean value indicating if the action waits for a point vale.
        /// Always returns false.
        /// </summary>
        public override bool WaitingPoint
        {
            get
            {
                return false;
            }
        }
        /// <summary>
        /// Parse an input string and returns the value. Always returns false;
        /// </summary>
        /// <param name="value">String value which is to parse.</param>
        /// <param name="user2world">Matrix to change value to world coordinates.</param>
        /// <param name="lunits">Definitia lunits classa.</param>
        /// <param name="aunits">Definitia aunits classa.</param>
        /// <returns>True if the return string value is valid, false otherwise.</returns>
        public override bool Parse(string value, Matrix user2world, LUnits lunits, AUnits aunits)
        {
            return false;
        }
        /// <summary>
        /// Gets a boolean value indicating whether to redirect keyboard events to another action.
        /// returns false.
        /// </summary>
        public override bool SendKeyEvents
        {
            get
            {
                return false;
            }
        }

        /// <summary>
        /// Consructs a ActionGetUserKey.
        /// </summary>
        public ActionGetUserKey()
            : base()
        {
            // No point, distance or string value types are set, so only a key press through
            // KeyDown can finish the action.
            this.ValueTypeProp = valueType.DEFAULT;//only waits for the user to press a key.
        }
        /// <summary>
        /// Stores the pressed key as the value of the action and finishes the action.
        /// </summary>
        /// <param name="e">The key event args.</param>
        public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            // Any key finishes the action, including Escape, which is returned as a value rather
            // than cancelling.
            this.value = e.KeyCode;
            this.FinishAction(this);
        }
    }

}
