// Stands in for the SmartThreadPool library (namespace Amib.Threading): a pool that runs queued work items
// in groups of limited concurrency and hands back their results. Written from the calls 021 (PublishDevs) makes.
using System;
using System.Collections.Generic;
using System.Threading;

namespace Amib.Threading
{
    public delegate object WorkItemCallback(object state);

    public interface IWaitableResult
    {
        IWorkItemResult GetWorkItemResult();
    }

    public interface IWorkItemResult : IWaitableResult
    {
        object Result { get; }
        object Exception { get; }
        bool IsCompleted { get; }
        object GetResult();
    }

    public interface IWorkItemsGroup
    {
        IWorkItemResult QueueWorkItem(WorkItemCallback callback, object state);
        void WaitForIdle();
    }

    public class SmartThreadPool : IDisposable
    {
        private readonly List<WorkItemsGroup> _groups = new List<WorkItemsGroup>();

        public IWorkItemsGroup CreateWorkItemsGroup(int concurrency)
        {
            var group = new WorkItemsGroup(concurrency);
            lock (_groups) _groups.Add(group);
            return group;
        }

        /// <summary>Closes the pool: items not yet started are cancelled, and no more are taken.</summary>
        public void Shutdown()
        {
            lock (_groups) foreach (var group in _groups) group.Closed = true;
        }

        public void Dispose() { Shutdown(); }

        private sealed class WorkItem : IWorkItemResult
        {
            internal readonly ManualResetEvent Done = new ManualResetEvent(false);
            public object Result { get; internal set; }
            public object Exception { get; internal set; }
            public bool IsCompleted { get { return Done.WaitOne(0); } }
            public IWorkItemResult GetWorkItemResult() { return this; }
            /// <summary>Waits for the item; an exception the callback threw is thrown again, wrapped.</summary>
            public object GetResult()
            {
                Done.WaitOne();
                // The library's GetResult wraps the callback's exception in
                // WorkItemResultException; this stub wraps it in TargetInvocationException
                // instead.
                if (Exception != null) throw new System.Reflection.TargetInvocationException((Exception)Exception);
                return Result;
            }
        }

        private sealed class WorkItemsGroup : IWorkItemsGroup
        {
            private readonly Semaphore _slots;
            private readonly List<WorkItem> _items = new List<WorkItem>();
            internal volatile bool Closed;

            internal WorkItemsGroup(int concurrency)
            {
                int n = Math.Max(1, concurrency);
                _slots = new Semaphore(n, n);
            }

            public IWorkItemResult QueueWorkItem(WorkItemCallback callback, object state)
            {
                if (Closed) throw new InvalidOperationException("The pool has been shut down.");
                var item = new WorkItem();
                lock (_items) _items.Add(item);
                // Each item runs on a .NET thread-pool thread once it holds one of its group's
                // slots, whereas the library runs work items on threads the pool creates itself.
                ThreadPool.QueueUserWorkItem(_ =>
                {
                    _slots.WaitOne();
                    try
                    {
                        if (Closed) throw new OperationCanceledException("The pool was shut down before the work item started.");
                        item.Result = callback(state);
                    }
                    catch (Exception ex) { item.Exception = ex; }
                    finally { _slots.Release(); item.Done.Set(); }
                });
                return item;
            }

            public void WaitForIdle()
            {
                WorkItem[] items;
                lock (_items) items = _items.ToArray();
                foreach (var item in items) item.Done.WaitOne();
            }
        }
    }
}
