/*
 * Runs Evaluate over the item indices 0 to NItems in consecutive sections of ForSectionSize items.
 * Each section is bracketed by Started and FInshed and handed to the segment delegate. The loop
 * ends after the last section or when a section returns Break. For example, with NItems 10 and
 * ForSectionSize 4, the sections are [0,4), [4,8) and [8,10). With NItems 0, one empty section
 * [0,0) still runs.
 */
using System;

namespace MiviTro.Advanced.Render
{
    public abstract class ObjectForId : IObjectForId
    {
        private bool useparallelfor;

        public abstract int NItems { get; }

        public abstract ObjectForIdResult Evaluate(int ii);

        public bool UsesParallelFor => useparallelfor;
        public virtual int ForSectionSize => NItems;

        public virtual void Started(int fromInclusive, int toExclusive) { }

        public virtual void FInshed(int fromInclusive, int toExclusive) { }

        public ObjectForIdResult Evaluate_For(bool tryparallel)
        {
            // The flag is reset on each call, and it becomes true only when the delegate that was
            // obtained is Initials.LoadedSegements_For_Func.
            useparallelfor = false;
            GetSegements_For_Delegate toCall = Initials.GetSegements_For;
            if (tryparallel)
            {
                toCall = Initials.GetSegements_For_Func();
                useparallelfor = toCall == Initials.LoadedSegements_For_Func;
            }
            ObjectForIdResult res = ObjectForIdResult.Successed;
            int fromInclusive = 0;
            int toExclusive = Math.Min(ForSectionSize, NItems);
            do
            {
                Started(fromInclusive, toExclusive);
                res = toCall(this, fromInclusive, toExclusive);
                FInshed(fromInclusive, toExclusive);
                fromInclusive = toExclusive;
                toExclusive = Math.Min(toExclusive + ForSectionSize, NItems);
            }
            while(res != ObjectForIdResult.Break && fromInclusive < NItems);
            // The result is the one from the last section that ran, so it is Break only if that
            // section broke.
            return res;
        }
    }
}
