using System;
using MiviTro.Actions;
using MiviTro.WinMessages;
using MiviTro.Professional.vdObjects;
using MiviTro.Serialize;
using MiviTro.Geometry;

namespace MiviTro.Professional.ActionUtility.SpaceNavigator
{
    /// <summary>
    /// Represents an action which tracks the mouse events.
    /// </summary>
    public class Mouse3DTrackAction : BaseAction
    {
        vdDocument mdoc;
        /// <summary>
        /// Parse the given mouse event.
        /// </summary>
        /// <param name="document">Vdocument to redraw.</param>
        /// <param name="spwEvent">Parsed object data.</param>
        public virtual void ParseMouseEvent(vdDocument document, SiApp.SiSpwEvent spwEvent)
        {
            // Only motion events change the view; all other device event types are ignored.
            switch (spwEvent.type)
            {
                case (SiApp.SiEventType.SI_MOTION_EVENT): //translate

                    Matrix Wcs = null;
                    gPoint Target = null;
                    double ViewHeight = 0;
                    var render = document.ActiveRender;
                    if (SiApp.ParseMotionData(render, spwEvent.spwData, out Wcs, out ViewHeight, out Target))
                    {
                        // View matrix, size and centre are set together from one parsed motion
                        // event before redrawing.
                        document.World2ViewMatrix = Wcs;
                        document.ViewSize = ViewHeight;
                        document.ViewCenter = Target;
                        // Lets a newer incoming message interrupt this redraw so rapid device
                        // motion does not queue full redraws.
                        render.BreakOnMessage = MessageManager.BreakMessageMethod.All;
                        document.Redraw(false);
                    }
                    break;

                case (SiApp.SiEventType.SI_ZERO_EVENT):

                    break;
                case (SiApp.SiEventType.SI_BUTTON_EVENT):
                    break;
                case (SiApp.SiEventType.SI_COMBO_EVENT):
                    break;

                case (SiApp.SiEventType.SI_APP_EVENT):
                    break;
                case (SiApp.SiEventType.SI_SYNC_EVENT):
                    break;
                case (SiApp.SiEventType.SI_BUTTON_PRESS_EVENT):
                    break;
                case (SiApp.SiEventType.SI_BUTTON_RELEASE_EVENT):
                    break;
            }
        }

        /// <summary>
        /// Re-Implementation of base.KeyDown.
        /// Ends the action if the value is esc.
        /// </summary>
        public override void KeyDown(System.Windows.Forms.KeyEventArgs e)
        {
            // if the user hits the ESC key, cancel the whole thing 
            if (e.KeyValue == (int)System.Windows.Forms.Keys.Escape)
            {
                // Escape finishes the action normally; no cancel status is set here.
                this.FinishAction(this);
            }
        }
        /// <summary>
        /// Re-Implementation of BaseAction.Show.
        /// </summary>
        public override void Show()
        {
            base.Show();
        }
        /// <summary>
        /// Re-Implementation of BaseAction.WndProc.
        /// </summary>
        /// <param name="m">Messages object.</param>
        public override void WndProc(MessageManager.MSG m)
        {

            // Messages that do not come from the 3D device give null and are left for default
            // handling.
            var evt = SiApp.TrackMouseEvents(m);
            if (evt == null)
                return;

            this.ParseMouseEvent(doc, evt);
            // A result already set by earlier handling is kept; otherwise 1 marks the message as
            // handled.
            if (m.Result == IntPtr.Zero)
            {
                m.Result = new IntPtr(1); // Processed.
            }
        }
        /// <summary>
        /// Gets the linked document.
        /// </summary>
        public vdDocument doc
        {
            get
            {
                return this.mdoc;
            }
        }
        /// <summary>
        /// Constructs Mouse3DTrackAction.
        /// </summary>
        /// <param name="document">Linked document.</param>
        public Mouse3DTrackAction(vdDocument document)
        {
            this.mdoc = document;
            // Allows the action to run while the view is in perspective mode.
            this.ValueTypeProp |= valueType.SUPPORT_PERSPECTIVEMOD;
        }
        /// <summary>
        /// Gets a boolean value indicating if the action currently waiting for the user to enter the point.
        ///  Returns always return true.
        /// </summary>
        public override bool UserWaiting
        {
            get
            {
                return true;
            }
        }
        /// <summary>
        /// Gets a boolean value indicating wether the action draws something.
        /// Returns false.
        /// </summary>
        public override bool ShowOnPaint
        {
            get
            {
                return false;
            }
        }
        /// <summary>
        /// Re-Implementation of BaseAction.UsesDraw property.
        /// </summary>
        public override bool UsesDraw
        {
            get
            {
                return false;
            }
        }
    }
}
