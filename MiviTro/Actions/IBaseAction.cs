/*
 * Exposes to COM the read-only state of a running input action: mouse and reference points as GDI
 * Point and as gPoint values, the captured value and its type, the waiting flags, and the current
 * object snap.
 */
using System;
using System.Drawing;
using MiviTro.Geometry;
using MiviTro.Render;
using System.Runtime.InteropServices;

namespace MiviTro.Actions
{
    [Guid ("8000B736-8AD7-470c-9534-4FCA1403AA76")]
    [ComVisible(true)]
    public interface IBaseAction
    {
	    Point GdiMouseLocation{ get;}
	    Point GdiMousePos { get;}
	    Point GdiReferencePoint { get;}
	    int Id {get;}
	    gPoint MouseLocation {get;}
	    gPoint OrthoPoint {get;}
	    gPoint OsnapOrthoMouseLocation {get;}
	    gPoint ReferencePoint {get;}
	    bool UserWaiting {get;}
	    Object Value {get;}
	    bool WaitingPoint {get;}
	    vdRender GetRender();
        BaseAction.valueType ValueTypeProp { get;}
        OsnapPoint CurrentOsnap { get;}	   
      }
}
