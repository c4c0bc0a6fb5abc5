using System;
using System.Collections.Generic;
using System.Windows.Forms;
using Autodesk.Revit.UI;

namespace RevitLinkOM.AutoRoute
{
    /// <summary>
    /// A work queue that drains on Revit's own thread through an external event, so anything that
    /// touches the document runs in Revit's API context and waits its turn.
    /// </summary>
    internal class RevitQueue : IExternalEventHandler, IDisposable
    {
        private readonly Queue<Action<UIApplication>> jobs = new Queue<Action<UIApplication>>();
        private Action<UIApplication> latest;
        private ExternalEvent externalEvent;

        public static RevitQueue Create()
        {
            RevitQueue queue = new RevitQueue();
            queue.externalEvent = ExternalEvent.Create(queue);
            return queue;
        }

        public void Run(Action<UIApplication> job)
        {
            // Only the queue itself is locked; Raise can be called from any thread.
            lock (jobs) jobs.Enqueue(job);
            externalEvent.Raise();
        }

        /// <summary>
        /// Work whose answer is only wanted if it is still wanted when Revit comes round: only the
        /// last job handed in here runs, after whatever is queued through <see cref="Run"/>.
        /// </summary>
        public void RunLatest(Action<UIApplication> job)
        {
            // Any later call replaces the job waiting here, so only the newest one runs.
            lock (jobs) latest = job;
            externalEvent.Raise();
        }

        /// <summary>
        /// Jobs queued through Run always run before the latest-only job, and the loop stops only
        /// when both are empty.
        /// </summary>
        public void Execute(UIApplication app)
        {
            // Drained here and not one Raise per job: a task can itself queue work, and it should
            // run before Revit hands control back to whatever it was in, not a tick later.
            while (true)
            {
                Action<UIApplication> job;
                lock (jobs)
                {
                    // A job that calls RunLatest while it runs is still picked up in this same
                    // pass.
                    if (jobs.Count > 0) { job = jobs.Dequeue(); }
                    else
                    {
                        job = latest;
                        latest = null;
                    }
                }
                if (job == null) return;

                // A job that fails is shown to the user and the loop goes on, so one bad job does
                // not strand the rest of the queue.
                try { job(app); }
                catch (Exception ex)
                {
                    MessageBox.Show("Auto route: " + ex.Message, "EOM Auto Route (Beta)",
                        MessageBoxButtons.OK, MessageBoxIcon.Error);
                }
            }
        }

        public string GetName() { return "EOM Auto Route"; }

        public void Dispose()
        {
            if (externalEvent != null) externalEvent.Dispose();
            externalEvent = null;
        }
    }
}
