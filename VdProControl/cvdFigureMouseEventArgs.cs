/*
 * Passes a figure mouse event from the drawing library to COM clients, exposing its action,
 * buttons, position, target figure and render, while Cancel writes straight back to the library's
 * own event object so a handler can stop the action.
 */
using MiviTro.Professional.vdPrimaries;
using IxveVo;

namespace VdProControl
{
    [global::System.Runtime.InteropServices.ComVisibleAttribute(true)]
[global::System.Runtime.InteropServices.GuidAttribute("7404A8BE-ACA6-4F29-95E8-22678F8B1DFB")]
[global::System.Runtime.InteropServices.ClassInterfaceAttribute(global::System.Runtime.InteropServices.ClassInterfaceType.None)]
[global::System.Runtime.InteropServices.ComDefaultInterfaceAttribute(typeof(global::IxveVo.vdFigureMouseEventArgs))]
	
	public class cvdFigureMouseEventArgs : IxveVo.vdFigureMouseEventArgs
	{
		private MiviTro.Professional.vdPrimaries.vdFigure.FigureMouseEventArgs m_inArgs;
		private MiviTro.Professional.vdObjects.vdDocument mDocument;
		/// <summary>
		/// Created along with the object, then pointed at the event's render in the constructor, so
		/// ActionRender returns the same instance on every read.
		/// </summary>
		private IxreNia.cvdRender render = new IxreNia.cvdRender
		                                     ();
		internal cvdFigureMouseEventArgs()
		{
		}
		
		internal cvdFigureMouseEventArgs(MiviTro.Professional.vdObjects.vdDocument document, MiviTro.Professional.vdPrimaries.vdFigure.FigureMouseEventArgs inArgs)
		{
			m_inArgs=inArgs;
			mDocument=document;
			render.SelectWrapper(m_inArgs.ActionRender,mDocument);
		}

		public IxveVo.vdRender ActionRender
		{
			get
			{
				return render;
			}
		}

		public bool Cancel
		{
			get
			{
				return m_inArgs.Cancel;
			}
			set
			{
				m_inArgs.Cancel=value;
			}
		}

		public IxveVo.vdFigureMouseAction MouseAction
		{
			get
			{
				// Converts by numeric value, so it relies on the COM enum and the library enum
				// sharing the same values.
				return (IxveVo.vdFigureMouseAction)m_inArgs.MouseAction;
			}
		}

		public IxveVo.vdFigureMouseButtons MouseButtons
		{
			get
			{
				return (IxveVo.vdFigureMouseButtons)m_inArgs.MouseButtons;
			}
		}

		public IxveVo.vdFigure entity
		{
			get
			{
				// Builds a new figure wrapper on each read.
				return IxreNia.cvdFigure.CreateEx(m_inArgs.Entity);
			}
		}

		public int x
		{
			get
			{
				return m_inArgs.X;
			}
		}

		public int y
		{
			get
			{
				return m_inArgs.Y;
			}
		}
	}
}
