/*
 * Keeps the running extremes of the values passed to Add and, after each block of
 * NotificationCount values, raises MaximumCalculated with them and starts a new block.
 * NotificationCount must be set above zero first; until then no event fires.
 */
using System;

namespace PrinoNia
{
    /// <summary>
    /// Collects samples and, after every NotificationCount of them, reports their smallest and largest
    /// value through MaximumCalculated.
    /// </summary>
    class SampleAggregator
    {
        private float maxValue;
        private float minValue;
        private int count;
        public event EventHandler<MaxSampleEventArgs> MaximumCalculated;

        public int NotificationCount { get; set; }

        public void Add(float value)
        {
            maxValue = Math.Max(maxValue, value);
            minValue = Math.Min(minValue, value);
            count++;
            if (count >= NotificationCount && NotificationCount > 0)
            {
                if (MaximumCalculated != null)
                    MaximumCalculated(this, new MaxSampleEventArgs(minValue, maxValue));
                count = 0;
                // Both start again at 0, so a block of only positive values reports MinSample 0,
                // and a block of only negative values reports MaxSample 0.
                maxValue = minValue = 0;
            }
        }
    }

    class MaxSampleEventArgs : EventArgs
    {
        [System.Diagnostics.DebuggerStepThrough]
        public MaxSampleEventArgs(float minValue, float maxValue)
        {
            MaxSample = maxValue;
            MinSample = minValue;
        }
        public float MaxSample { get; private set; }
        public float MinSample { get; private set; }
    }
}
