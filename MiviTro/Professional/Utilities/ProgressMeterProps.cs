/*
 * Tracks nested progress, where each level's step weight is its owner's weight divided by its own
 * limit. For example, a root with limit 4 has weight 0.25; at root step 1, a child with limit 10
 * has weight 0.025 and an offset of 0.25, so GetProgress(5) returns 37.5.
 */
using MiviTro.Serialize;

namespace MiviTro.Professional.Utilities
{
    internal class ProgressMeterProps
    {
        private long m_MeterLimit;
        public long m_MeterCurrent;
        public long m_MeterOld;

        private ProgressMeterProps mOwner;
        public string mJobDescription = "";
        private double mPrecent = 0;

        private double per = 1;

        public long MeterLimit
        {
            get { return m_MeterLimit; }
            set
            {
                m_MeterLimit = value;
                // A limit of zero gives weight zero, so GetProgress returns only the offset.
                if (m_MeterLimit == 0)
                    per = 0;
                else
                {
                    if (mOwner != null)
                    {
                        per = mOwner.per / m_MeterLimit;
                    }
                    else per = 1.0 / m_MeterLimit;
                }
            }
        }

        public ProgressMeterProps(string JobDescription, long meterLimit, ProgressMeterProps owner)
        {
            mJobDescription = JobDescription;
            mOwner = owner;
            MeterLimit = meterLimit;

            for (var p = owner; p != null; p = p.mOwner)
              {
                  // An empty description takes the nearest ancestor's non-empty one.
                  if (mJobDescription == "")
                      mJobDescription = p.mJobDescription;
                  mPrecent += p.per * p.m_MeterCurrent;
              }
        }

        internal double GetProgress(long meter)
        {
            return (mPrecent + per * meter)*100D ;
        }
    }
}
