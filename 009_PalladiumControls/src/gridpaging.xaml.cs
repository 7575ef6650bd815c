/*
 * A WPF user control that shows paging state for a grid and lets the user move between pages. The
 * int dependency properties TotalCount, PageIndex and PageSize each have a change callback that
 * refreshes a label and then calls SetInternalVariables, which recomputes the page count, the
 * button row's visibility and which navigation buttons are enabled. The First, Previous, Next and
 * Last buttons and a debounced page text box change PageIndex and then execute ChangedIndexCommand
 * with a null parameter, so the host has to read PageIndex itself to load the new page. The Excel
 * and Reset buttons re-raise their clicks as bubbling routed events on the control. The callbacks
 * touch named XAML elements, so InitializeComponent must run before any of these properties is
 * set.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Threading;

namespace Palladium.Controls
{
    public partial class GridPaging : UserControl
    {
        #region Public Dependency Properties
        public static readonly DependencyProperty TotalCountProperty =
            DependencyProperty.Register("TotalCount", typeof(int), typeof(GridPaging),
                                        new UIPropertyMetadata(0, PropertyTotalCountChanged));

        /// <summary>
        /// PageIndex counts from 1 in this control even though its metadata default is 0; the
        /// constructor and the First button both set it to 1.
        /// </summary>
        public static readonly DependencyProperty PageIndexProperty =
            DependencyProperty.Register("PageIndex", typeof(int), typeof(GridPaging),
                                        new UIPropertyMetadata(0, PropertyPageIndexChanged));

        /// <summary>
        /// A stored value of 0 is never returned: the PageSize getter stores 9 in its place.
        /// Storing it fires PropertyPageSizeChanged, so that first read also resets PageIndex to 1.
        /// </summary>
        public static readonly DependencyProperty PageSizeProperty =
            DependencyProperty.Register("PageSize", typeof(int), typeof(GridPaging),
                                        new UIPropertyMetadata(0, PropertyPageSizeChanged));

        /// <summary>
        /// Registered without a change callback; the control only reads it when a navigation step
        /// completes.
        /// </summary>
        public static readonly DependencyProperty ChangedIndexCommandProperty =
            DependencyProperty.Register("ChangedIndexCommand", typeof(ICommand), typeof(GridPaging), new UIPropertyMetadata(null));

        /// <summary>
        /// Both click events bubble, so any ancestor can handle them without a reference to this
        /// control.
        /// </summary>
        public static readonly RoutedEvent ExcelClickedEvent =
            EventManager.RegisterRoutedEvent("ExcelButtonClicked", RoutingStrategy.Bubble,
                                           typeof(RoutedEventHandler), typeof(GridPaging));

        public static readonly RoutedEvent ResetClickedEvent =
            EventManager.RegisterRoutedEvent("ResetButtonClicked", RoutingStrategy.Bubble,
                                           typeof(RoutedEventHandler), typeof(GridPaging));
        #endregion

        #region Consructor
        public GridPaging()
        {
            InitializeComponent();

            TotalCount = 0;
            // This value differs from the default 0, so PropertyPageIndexChanged runs here and
            // gives the labels and buttons their first state. Setting TotalCount to 0 above
            // matches the default and raises no callback.
            PageIndex = 1;
            IsControlVisible = true;
            // Both flags start false, so all four navigation buttons begin disabled.
            HasNextPage = false;
            HasPreviousPage = false;
        }
        #endregion

        #region Public Properties

        public ICommand ChangedIndexCommand
        {
            get
            {
                return (ICommand)GetValue(ChangedIndexCommandProperty);
            }
            set
            {
                SetValue(ChangedIndexCommandProperty, value);
            }
        }

        /// <summary>
        /// Collapsed removes the control from layout. The getter counts only Visible as true, so a
        /// control that is Hidden from elsewhere reads as false.
        /// </summary>
        public bool IsControlVisible
        {
            get
            {
                return (Visibility == Visibility.Visible);
            }
            set
            {
                Visibility = value ? Visibility.Visible : Visibility.Collapsed;
            }
        }

        /// <summary>
        /// Ceiling division of rows by page size. With 25 rows and a size of 10: 25/10 = 2, and
        /// 2*10 = 20 &lt; 25 gives 3. With 20 rows the result stays 2. With 0 rows the result is 0.
        /// Because the getter turns a size of 0 into 9, the fallback of 1 is reached only for a
        /// negative size.
        /// </summary>
        public int TotalPages
        {
            get
            {
                if (PageSize > 0)
                {
                    var totalRows = TotalCount;
                    var totPages = PageSize;
                    
                    var toReturn = totalRows / totPages;
                    toReturn = (toReturn * totPages) < totalRows ? toReturn + 1 : toReturn;

                    return toReturn;
                }

                return 1;
            }
        }

        public int TotalCount
        {
            get { return (int)GetValue(TotalCountProperty); }
            set
            {
                SetValue(TotalCountProperty, value);
            }
        }

        public int PageIndex
        {
            get { return (int)GetValue(PageIndexProperty); }
            set { SetValue(PageIndexProperty, value); }
        }

        public int PageSize
        {
            set
            {
                SetValue(PageSizeProperty, value);
            }
            get
            {
                if ((int)GetValue(PageSizeProperty) == 0)
                {
                    SetValue(PageSizeProperty, 9);
                }

                return (int)GetValue(PageSizeProperty);
            }
        }

        /// <summary>
        /// No separate field exists; the state is the enabled flag of the First and Previous
        /// buttons, and Next and Last work the same way below.
        /// </summary>
        public bool HasPreviousPage
        {
            get
            {
                return btnFirst.IsEnabled;
            }
            internal set
            {
                btnFirst.IsEnabled =
                    btnPrevious.IsEnabled = value;
            }
        }

        public bool HasNextPage
        {
            get
            {
                return btnLast.IsEnabled;
            }
            internal set
            {
                btnLast.IsEnabled =
                    btnNext.IsEnabled = value;
            }
        }

        #endregion
        #region Public Events
        /// <summary>
        /// Occurs when [excel clicked].
        /// </summary>
        public event RoutedEventHandler ExcelClicked
        {
            add { AddHandler(GridPaging.ExcelClickedEvent, value); }
            remove { RemoveHandler(GridPaging.ExcelClickedEvent, value); }
        }

        public event RoutedEventHandler ResetClicked
        {
            add { AddHandler(GridPaging.ResetClickedEvent, value); }
            remove { RemoveHandler(GridPaging.ResetClickedEvent, value); }
        }
        #endregion
        

        #region Public Methods
        /// <summary>
        /// Does not execute ChangedIndexCommand, and if PageIndex is already 1 the change callback
        /// does not fire either.
        /// </summary>
        public void ResetPageIndex()
        {
            PageIndex = 1;
        }

        /// <summary>
        /// None of the property callbacks call this, so the host must call it after TotalCount or
        /// PageSize changes to hide the page controls when there is at most one page, including the
        /// 0 pages of an empty result.
        /// </summary>
        public void SetPageOnOff()
        {
            if (TotalPages <= 1)
            {
                lblPage.Visibility = Visibility.Hidden;
                lblTotalPages.Visibility = Visibility.Hidden;
                txtPage.Visibility = Visibility.Hidden;
                lblPageCaption.Visibility = Visibility.Hidden;

                // Replaces a "-" placeholder in the row label with an explicit zero count; any
                // other text is left as it is.
                if (lblTotalRows.Content.ToString().Trim() == "-")
                {
                    lblTotalRows.Content = " Total Rows: 0";
                }
            }
            else
            {
                lblPage.Visibility = Visibility.Visible;
                lblTotalPages.Visibility = Visibility.Visible;
                txtPage.Visibility = Visibility.Visible;
                lblPageCaption.Visibility = Visibility.Visible;
            }
        }
        #endregion

        #region Private Methods

        /// <summary>
        /// Sets the internal variables.
        /// </summary>
        /// <param name="GridPaging">The grid paging.</param>
        private static void SetInternalVariables(GridPaging GridPaging)
        {
            GridPaging.lblTotalPages.Content = GridPaging.TotalPages;

            // The button row is shown only when the rows do not fit on one page. For example, 9
            // rows at a size of 9 hide it. Hidden rather than Collapsed keeps the row's space in
            // the layout.
            GridPaging.ButtonGrid.Visibility = GridPaging.TotalCount > GridPaging.PageSize
                                                      ? Visibility.Visible
                                                      : Visibility.Hidden;

            GridPaging.HasPreviousPage = GridPaging.PageIndex > 1;
            GridPaging.HasNextPage = GridPaging.TotalPages > GridPaging.PageIndex;
        }

        /// <summary>
        /// Executes the command.
        /// </summary>
        private void ExecuteCommandChangeIndex()
        {
            // The command gets no parameter and its CanExecute is not consulted here.
            if (ChangedIndexCommand != null)
            {
                ChangedIndexCommand.Execute(null);
            }
        }

        /// <summary>
        /// Properties the page size changed.
        /// </summary>
        /// <param name="d">The d.</param>
        /// <param name="e">The <see cref="System.Windows.DependencyPropertyChangedEventArgs"/> instance containing the event data.</param>
        private static void PropertyPageSizeChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var GridPaging = (GridPaging)d;

            SetInternalVariables(GridPaging);
            // This runs after SetInternalVariables. If the index was not already 1, setting it
            // raises PropertyPageIndexChanged and the buttons are recomputed again. The command is
            // not executed, so the host must reload the data itself.
            GridPaging.PageIndex = 1;
        }

        /// <summary>
        /// Properties the page index changed.
        /// </summary>
        /// <param name="d">The d.</param>
        /// <param name="e">The <see cref="System.Windows.DependencyPropertyChangedEventArgs"/> instance containing the event data.</param>
        private static void PropertyPageIndexChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var GridPaging = (GridPaging)d;

            // The label takes the new value from the event args, because this callback runs after
            // the new value has been stored.
            var pageIndex = (int)e.NewValue;

            GridPaging.lblPage.Content = pageIndex;

            SetInternalVariables(GridPaging);
        }

        /// <summary>
        /// Properties the total count changed.
        /// </summary>
        /// <param name="d">The d.</param>
        /// <param name="e">The <see cref="System.Windows.DependencyPropertyChangedEventArgs"/> instance containing the event data.</param>
        private static void PropertyTotalCountChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var GridPaging = (GridPaging)d;

            GridPaging.lblTotalRows.Content = " Total Rows: " + e.NewValue;

            SetInternalVariables(GridPaging);
        }

        /// <summary>
        /// Buttonext the click.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
        private void BtnNextClick(object sender, RoutedEventArgs e)
        {
            // If the box held text, clearing it starts the debounce timer. That tick then parses 0
            // and leaves PageIndex alone.
            txtPage.Text = string.Empty;

            // Guards against going past the last page even though the Next button is disabled
            // there.
            if (PageIndex < TotalPages)
            {
                ++PageIndex;
                ExecuteCommandChangeIndex();
            }
        }

        /// <summary>
        /// Buttonlast the click.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
        private void BtnLastClick(object sender, RoutedEventArgs e)
        {
            txtPage.Text = string.Empty;

            // Unlike Next, the command is executed even when the control is already on the last
            // page.
            var totPages = TotalPages;

            PageIndex = totPages;
            ExecuteCommandChangeIndex();
        }

        /// <summary>
        /// Buttonprevious the click.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
        private void BtnPreviousClick(object sender, RoutedEventArgs e)
        {
            txtPage.Text = string.Empty;

            if (PageIndex > 1)
            {
                --PageIndex;
                ExecuteCommandChangeIndex();
            }
        }


        /// <summary>
        /// Buttonfirst the click.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The <see cref="System.Windows.RoutedEventArgs"/> instance containing the event data.</param>
        private void BtnFirstClick(object sender, RoutedEventArgs e)
        {
            txtPage.Text = string.Empty;
            // The command is executed even when the control is already on page 1.
            PageIndex = 1;
            ExecuteCommandChangeIndex();
        }


        private void btnExcel_Click(object sender, RoutedEventArgs e)
        {
            this.RaiseEvent(new RoutedEventArgs(GridPaging.ExcelClickedEvent, e));
        }

        private void btnReset_Click(object sender, RoutedEventArgs e)
        {
            this.RaiseEvent(new RoutedEventArgs(GridPaging.ResetClickedEvent, e));
        }

        /// <summary>
        /// Holds the most recent debounce timer so the next keystroke can stop it.
        /// </summary>
        DispatcherTimer timer;

        /// <summary>
        /// Each edit stops the previous timer and starts a new half-second one. Only the last edit
        /// in a burst of typing navigates, and typing "12" moves once, to page 12.
        /// </summary>
        private void txtPage_TextChanged(object sender, TextChangedEventArgs e)
        {
            if(timer != null)
            {
                timer.Stop();
            }

            timer = new DispatcherTimer();
            timer.Interval = TimeSpan.FromSeconds(0.5);
            timer.Tick += timer_Tick;
            timer.Start();
        }

        private void timer_Tick(object sender, EventArgs e)
        {
            ((DispatcherTimer)sender).Stop();

            // TryParse leaves this at 0 on failure, so empty, non-numeric and "0" input all fall
            // into the else branch.
            var pageIndex = 0;

            int.TryParse(txtPage.Text, out pageIndex);

            if(pageIndex != 0)
            {
                // Clamps to the valid range. With 5 pages, 8 becomes 5 and -3 becomes 1. With 0
                // pages (no rows), 8 first becomes 0 and then 1.
                if(pageIndex > TotalPages)
                {
                    pageIndex = TotalPages;
                }
                if(pageIndex < 1)
                {
                    pageIndex = 1;
                }

                PageIndex = pageIndex;
                ExecuteCommandChangeIndex();
            }
            else
            {
                // Clears unusable input without changing PageIndex or executing the command.
                txtPage.Text = string.Empty;
            }
        }

        #endregion        
    }
}
