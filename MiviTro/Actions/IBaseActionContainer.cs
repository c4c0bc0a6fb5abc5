/*
 * Declares COM contracts for an object that holds actions, adds one and removes the last one, and
 * for an object that reports its object-snap mode.
 */
using System;
using System.Runtime.InteropServices;

namespace MiviTro.Actions
{
    [Guid("965A48AA-74D7-4ec0-997E-201A265925EA")]
    [ComVisible(true)]
    public interface IBaseActionContainer
    {
	    BaseAction ActiveAction { get;}
	    void ActionAdd(BaseAction action);
	    /// <summary>
	    /// finalize is optional and defaults to true when the caller omits it.
	    /// </summary>
	    void ActionRemoveLast(bool finalize=true);
    }
    [Guid("00CDAC1D-05D8-44af-ADCC-EAF3B47A17AA")]
    [ComVisible(true)]
    public interface ISupportObjectSnaps
    {
	    MiviTro.Geometry.OsnapMode osnapMode {get;}
    }
}
