using System.Collections.ObjectModel;

namespace Palladium.Common.Helpers
{
    /// <summary>
    /// The point lists the bar and pie charts of the sales screens bind to.
    /// </summary>
    public static class BarChartCollection
    {
        /// <summary>
        /// One bar of a chart: X is the category label, Y the value plotted against it.
        /// </summary>
        public class ChartPoint
        {
            public string X { get; set; }
            public decimal Y { get; set; }

            public ChartPoint(string chartLabel, decimal chartValue)
            {
                X = chartLabel;
                Y = chartValue;
            }
        }

        public class PointsCollection : ObservableCollection<ChartPoint>
        {
        }

        public class PointsCollectionBarChart : ObservableCollection<ChartPoint>
        {
        }
    }
}
