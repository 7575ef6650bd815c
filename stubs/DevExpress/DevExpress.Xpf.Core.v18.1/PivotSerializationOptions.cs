// Stand-in for DevExpress.Xpf.PivotGrid.PivotSerializationOptions (DevExpress.Xpf.Core.v18.1, WPF,
// compile only): the attached option that tells a pivot grid which parts its saved layout holds.
using System.Windows;

namespace DevExpress.Xpf.PivotGrid
{
    public static class PivotSerializationOptions
    {
        public static readonly DependencyProperty StoreLayoutModeProperty =
            DependencyProperty.RegisterAttached("StoreLayoutMode", typeof(StoreLayoutMode), typeof(PivotSerializationOptions), new PropertyMetadata(StoreLayoutMode.AllOptions));

        public static void SetStoreLayoutMode(DependencyObject element, StoreLayoutMode value) => element.SetValue(StoreLayoutModeProperty, value);

        public static StoreLayoutMode GetStoreLayoutMode(DependencyObject element) => (StoreLayoutMode)element.GetValue(StoreLayoutModeProperty);
    }
}
