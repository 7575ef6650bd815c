// Stand-in for DevExpress.Mvvm.DateTimeRange (DevExpress.Mvvm.v18.1): a start and an end time, as the
// scheduler's selected interval.
using System;

namespace DevExpress.Mvvm
{
    public struct DateTimeRange
    {
        public DateTimeRange(DateTime start, DateTime end) { Start = start; End = end; }
        public DateTime Start { get; }
        public DateTime End { get; }
    }
}
