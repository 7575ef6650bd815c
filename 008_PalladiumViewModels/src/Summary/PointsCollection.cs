/*
 * Data shapes for summary charts. Two observable collections hold ChartPoint label/value pairs, so
 * bound charts update as points are added or removed. ChartLabelsAndValue carries two labels, CY
 * and PY value pairs, and ratio strings.
 */
using System.Collections.Generic;
using System.Collections.ObjectModel;

namespace Palladium.ViewModels.Summary
{
    public class PointsCollection : ObservableCollection<ChartPoint>
    {
        public PointsCollection()
        {

        }
    }


    public class PointsCollectionBarChart : ObservableCollection<ChartPoint>
    {
        public PointsCollectionBarChart()
        {
    
        }
    }

    public class ChartPoint
    {
        public string X { get; set; }
        public decimal Y { get; set; }

        /// <summary>
        /// X is the category label and Y the plotted decimal value, set once here.
        /// </summary>
        public ChartPoint(string _chartLabel, decimal _chartValue)
        {
            X = _chartLabel;
            Y = _chartValue;
        }
    }


    public class ChartLabelsAndValue
    {
        public ChartLabelsAndValue()
        {
            // The list starts empty rather than null, so callers can add nested
            // ChartLabelsAndValue rows without a check.
            barChartPoints=new List<ChartLabelsAndValue>();
        }

        public List<ChartLabelsAndValue> barChartPoints { get; set; }
        public string ChartLabel1 { get; set; }
        public string ChartLabel2 { get; set; }
        public decimal ChartValue1CY { get; set; }
        public decimal ChartValue2CY { get; set; }
        public decimal ChartValue1PY { get; set; }
        public decimal ChartValue2PY { get; set; }
        public string RatioCY { get; set; }
        public string RatioPY { get; set; }
    }
}
