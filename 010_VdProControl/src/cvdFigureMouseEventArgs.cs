/*
 * Adapts a figure mouse event from the managed document to the COM vdFigureMouseEventArgs
 * interface. The constructor keeps the original arguments and document and binds a cvdRender
 * wrapper to the event's action render. Each property then reads from, or writes through to, the
 * stored arguments, so setting Cancel changes the original event.
 */
using MiviTro.Professional.vdPrimaries;
using IxveVo;
using MiviTro.Professional.vdObjects;
using IxreNia;
using MiviTro.Professional.vdPrimaries;

namespace VdProControl
{
    /// <summary>
    /// Adapts a MiviTro figure mouse event to the COM vdFigureMouseEventArgs interface so COM
    /// hosts can read and cancel the action.
    /// </summary>
    public class cvdFigureMouseEventArgs : IxveVo.vdFigureMouseEventArgs
    {
        private MiviTro.Professional.vdPrimaries.vdFigure.FigureMouseEventArgs m_inArgs;
        private MiviTro.Professional.vdObjects.vdDocument mDocument;
        private cvdRender render=new cvdRender();
        
        /// <summary>
        /// Leaves m_inArgs null and the render unbound, so every member other than ActionRender
        /// throws until the other constructor is used.
        /// </summary>
        internal  cvdFigureMouseEventArgs()
        {
        }
        internal cvdFigureMouseEventArgs(MiviTro.Professional.vdObjects.vdDocument document, MiviTro.Professional.vdPrimaries.vdFigure.FigureMouseEventArgs inArgs)
        {
            this.m_inArgs = inArgs;
            this.mDocument = document;
            render.SelectWrapper(m_inArgs.ActionRender, mDocument);
        }

        public vdRender ActionRender
        {
            get { return render; }
        }

        public bool Cancel
        {
            get
            {
                return m_inArgs.Cancel;
            }
            set
            {
                m_inArgs.Cancel = value;
            }
        }

        public IxveVo.vdFigureMouseAction MouseAction
        {
            get { return m_inArgs.MouseAction; }
        }
        public IxveVo.vdFigureMouseButtons MouseButtons
        {
            get { return m_inArgs.MouseButtons; }
        }
        public IxveVo.vdFigure entity
        {
            // The entity is wrapped through cvdFigure.CreateEx on every read rather than stored.
            get { return cvdFigure.CreateEx(m_inArgs.Entity); }
        }

        public int x
        {
            get { return m_inArgs.X; }
        }
        public int y
        {
            get { return m_inArgs.Y; }
        }
    }
}
