/*
 * Rebuilds a flat stack of indented check boxes from TreeViewEntities whenever that collection,
 * the column width or the enabled flag is assigned. Fill discards all rows and creates one per
 * entity, so a row's initial state comes only from its entity. A click writes the box state back
 * to that entity and then raises eventTreeViewCheckChanged. Only the property setters call Fill,
 * so items added to or removed from the collection after it is assigned do not show until a
 * property is set again.
 */
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using Palladium.Entities;

namespace Palladium.CustomControls
{
    /// <summary>
    /// A list of access rights shown as a tree (each row indented by its Level) with a check box per row.
    /// Ticking a row sets the entity's IsChecked and raises eventTreeViewCheckChanged.
    /// </summary>
    public class TreeListViewImage : UserControl
    {
        public delegate void dlgtTreeViewCheckChanged();
        public event dlgtTreeViewCheckChanged eventTreeViewCheckChanged;

        private readonly StackPanel _rows = new StackPanel();
        private ObservableCollection<TreeViewEntity> _treeViewEntities;
        private double _firstColumnWidth = 250;
        private bool _ischeckBoxEnabled = true;

        public TreeListViewImage()
        {
            Content = new ScrollViewer { Content = _rows, VerticalScrollBarVisibility = ScrollBarVisibility.Auto };
        }

        public ObservableCollection<TreeViewEntity> TreeViewEntities
        {
            get => _treeViewEntities;
            set { _treeViewEntities = value; Fill(); }
        }

        public double FirstColumnWidth
        {
            get => _firstColumnWidth;
            set { _firstColumnWidth = value; Fill(); }
        }

        public bool IscheckBoxEnabled
        {
            get => _ischeckBoxEnabled;
            set { _ischeckBoxEnabled = value; Fill(); }
        }

        private void Fill()
        {
            _rows.Children.Clear();
            // A null collection leaves the list empty instead of failing.
            if (_treeViewEntities == null) return;
            foreach (var entity in _treeViewEntities)
            {
                // Each Level step indents by 16, e.g. Level 2 starts 32 in; entity.IsChecked is
                // read only here, so later changes made to the entity in code do not update the
                // box.
                var row = new CheckBox
                {
                    Content = entity.Title,
                    IsChecked = entity.IsChecked,
                    IsEnabled = _ischeckBoxEnabled,
                    Width = _firstColumnWidth,
                    Margin = new Thickness(entity.Level * 16, 1, 0, 1),
                    HorizontalAlignment = HorizontalAlignment.Left
                };
                row.Click += (s, e) =>
                {
                    // The comparison with true maps an indeterminate null to false; the entity is
                    // updated before the event, so handlers read the new state.
                    entity.IsChecked = row.IsChecked == true;
                    eventTreeViewCheckChanged?.Invoke();
                };
                _rows.Children.Add(row);
            }
        }
    }
}
