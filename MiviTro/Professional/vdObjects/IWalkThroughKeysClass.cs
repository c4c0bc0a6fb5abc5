/*
 * Declares the walk-through keyboard bindings as Keys values: speed up and down, a fly toggle, and
 * movement up, down, forward, backward and to either side. Nothing in this contract stops two
 * actions from sharing the same key.
 */
using System;
using System.Windows.Forms;
using System.Runtime.InteropServices;

namespace MiviTro.Professional.vdObjects
{
    [ComVisible(true), Guid("795906DF-D67E-46c8-8BE7-124412683423")]
    public interface IWalkThroughKeysClass
    {
        Keys MovementSpeedIncrease { get; set; }

        Keys MovementSpeedDecrease { get; set; }

        /// <summary>
        /// Gets or sets the key to switch between flight/walk through modes
        /// </summary>

        Keys Fly { get; set; }

        Keys Up { get; set; }

        Keys Down { get; set; }

        Keys Forward { get; set; }

        Keys Backward { get; set; }

        Keys SidestepLeft { get; set; }

        Keys SidestepRight { get; set; }



    }
}
