/*
 * Lets the user pick a center from a tree. The tree arrives from CommonAccessDB as a flat list of
 * nodes linked by ParentID and is filtered by the last-year flag, the GL number and the search
 * text. An optional "-None-" entry is added, and the first node is selected. Setting SearchText or
 * running SearchCommand reloads the list. A pick stores the node's ID in CenterID and builds a
 * root-first backslash path in CenterName through getparentid, then raises EventPickCenterForm.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using System;
using Palladium.Entities;
using System.Collections.ObjectModel;
using Palladium.DataAccess.Repository;
using System.Linq;

namespace Palladium.ViewModels
{
    public class CenterPickerViewModel : BaseViewModel
    {
        private ObservableCollection<CenterPickCustomEntity> _centerPickerData;
        private CenterPickCustomEntity _selectedCenterPickerData;
        private ObservableCollection<CenterPickerTreeViewDataEntity> _centerPickerTreeData;
        private CenterPickerTreeViewDataEntity _selectedCenterPickerTreeData;
        private CommonAccessDB _commonAccessDB;
        /// <summary>
        /// Passed to every load to choose last year's data.
        /// </summary>
        public bool UseLastYear;
        /// <summary>
        /// When true, each load puts a "-None-" root entry at the top.
        /// </summary>
        public bool IncludeNone;
        public Guid? CenterID;
        private string _gLNumber = string.Empty;

        private string _treeForeGround;
        private string _searchText;
        /// <summary>
        /// After a confirmed pick, holds the path from the root to the chosen node, joined by
        /// backslashes.
        /// </summary>
        public String CenterName = string.Empty;
        public ObservableCollection<CenterPickCustomEntity> CenterPickerData
        {
            get { return _centerPickerData; }
            set
            {
                _centerPickerData = value;
                RaisePropertyChanged(() => CenterPickerData);
            }
        }

        public string TreeForeGround
        {
            get { return _treeForeGround; }
            set
            {
                _treeForeGround = value;
                RaisePropertyChanged(() => TreeForeGround);
            }
        }
        public string SearchText
        {
            get
            {
                return _searchText;
            }
            set
            {
                _searchText = value;
                RaisePropertyChanged(() => SearchText);
                // Every assignment starts a new load, which is not awaited and completes later.
                LoadCenterPickerData();
            }
        }
        public CenterPickCustomEntity SelectedCenterPickerData
        {
            get { return _selectedCenterPickerData; }
            set
            {
                _selectedCenterPickerData = value;
                RaisePropertyChanged(() => SelectedCenterPickerData);
            }
        }
        
        public ObservableCollection<CenterPickerTreeViewDataEntity> CenterPickerTreeData
        {
            get { return _centerPickerTreeData; }
            set
            {
                _centerPickerTreeData = value;
                RaisePropertyChanged(() => CenterPickerTreeData);
            }
        }

        public CenterPickerTreeViewDataEntity SelectedCenterPickerTreeData
        {
            get { return _selectedCenterPickerTreeData; }
            set
            {
                _selectedCenterPickerTreeData = value;
                RaisePropertyChanged(() => SelectedCenterPickerTreeData);
            }
        }

        public RelayCommand<bool> PickCenterCommand { get; set; }
        public RelayCommand<bool> DoubleClickPickCenterCommand { get; set; }
        public RelayCommand SearchCommand { get; set; }


        public delegate void DlgtPickCenterForm(bool isOk);
        public event DlgtPickCenterForm EventPickCenterForm;

        public CenterPickerViewModel(bool UseLastYear,bool IncludeNone = false, String gLNumber = "")
        {
            _commonAccessDB = new CommonAccessDB();
            
            this.UseLastYear = UseLastYear;
            this.IncludeNone = IncludeNone;
            _gLNumber = gLNumber;

            CenterPickerData = new ObservableCollection<CenterPickCustomEntity>();
            // Starts as an empty entity rather than null.
            SelectedCenterPickerData = new CenterPickCustomEntity();
            PickCenterCommand = new RelayCommand<bool>(PickCenterClick);
            DoubleClickPickCenterCommand = new RelayCommand<bool>(DoubleClickPickCenter);
            SearchCommand = new RelayCommand(SearchClick);
            // The first load runs with SearchText still null.
            LoadCenterPickerData();
        }

        private void SearchClick()
        {
            try
            {
                LoadCenterPickerData();
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }

        public void PickCenterClick(bool isOk)
        {
            try
            {
                // Only nodes flagged IsTreeForeColor can be picked. For any other node, CenterName
                // and CenterID stay unchanged, but the event below is still raised with isOk.
                if (SelectedCenterPickerTreeData != null && SelectedCenterPickerTreeData.IsTreeForeColor == true)
                {
                    if (isOk)
                    {
                        if (SelectedCenterPickerTreeData != null)
                        {
                            CenterName = SelectedCenterPickerTreeData.Node;
                            CenterID = SelectedCenterPickerTreeData.CenterID;
                            // ParentID 0 marks a root, so a root node's name is used on its own.
                            if (SelectedCenterPickerTreeData.ParentID != 0)
                            {
                                getparentid(SelectedCenterPickerTreeData.ParentID);
                            }
                        }
                    }
                    else
                    {
                        // Cancelling clears the name but leaves CenterID as it was.
                        CenterName = string.Empty;
                    }
                }
                
                
                if (EventPickCenterForm != null)
                    EventPickCenterForm(isOk);
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
            }
        }
        public void DoubleClickPickCenter(bool isok)
        {
            // Unlike PickCenterClick, a double-click on a node that cannot be picked raises no
            // event at all.
            if (SelectedCenterPickerTreeData == null || SelectedCenterPickerTreeData.IsTreeForeColor == false)
                return;
            PickCenterClick(isok);


        }
        /// <summary>
        /// Appends each ancestor's name after a backslash until it reaches a node whose ParentID is
        /// 0, then reverses the segments. Example: picking C, whose parent B has root parent A,
        /// builds "C\B", then "C\B\A", and reverses that to "A\B\C". The return value is always 0.
        /// </summary>
        public int getparentid(int parentid)
        {
            // If no node has this ID, Node is null and the next line throws. PickCenterClick
            // catches the exception and shows it, so the event is not raised.
            var Node = CenterPickerTreeData.Where(x => x.ID == parentid).FirstOrDefault();
            CenterName = CenterName + "\\" + Node.Node;
            if (CenterName.Contains("\\") && Node.ParentID == 0)
            {
                // Splits on every backslash, so a node name that contains one is split and
                // reordered as well.
                CenterName = String.Join("\\", CenterName.Split("\\".ToCharArray()).Reverse().ToArray());
            }
            if (Node.ParentID == 0)
            {
                return Node.ParentID;
            }
            return getparentid(Node.ParentID);
        }
        
        public async void LoadCenterPickerData()
        {
            try
            {
                var data = await _commonAccessDB.GetCenterPickerData(UseLastYear,_gLNumber,SearchText);
                CenterPickerTreeData = new ObservableCollection<CenterPickerTreeViewDataEntity>(data);

                if (IncludeNone == true)
                {
                    CenterPickerTreeViewDataEntity CenterPickerTreeDataNone = new CenterPickerTreeViewDataEntity();
                    // For example, with 5 loaded nodes the entry gets ID 6. ParentID 0 makes it a
                    // root.
                    CenterPickerTreeDataNone.ID = CenterPickerTreeData.Count() + 1;
                    CenterPickerTreeDataNone.Node = "-None-";
                    CenterPickerTreeDataNone.ParentID = 0;
                    // Inserted at index 0, so it becomes the default selection below.
                    CenterPickerTreeData.Insert(0,CenterPickerTreeDataNone);
                }

                if (CenterPickerTreeData != null)
                {
                    // Selects null when the load returned no nodes.
                    SelectedCenterPickerTreeData = CenterPickerTreeData.FirstOrDefault();
                }
                
            }
            catch (Exception ex)
            {
                CustomControls.ErrorDialog.ShowDialog(ex, false);
                // On failure any previously loaded tree is emptied instead of being kept.
                if (CenterPickerTreeData != null)
                    CenterPickerTreeData.Clear();
            }
        }
        

    }
}
