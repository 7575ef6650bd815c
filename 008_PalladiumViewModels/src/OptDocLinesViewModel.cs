/*
 * Loads the configured optional line fields for either the sales-order or the cost-of-sales
 * module, builds an empty grid table with one column per field, and hands control to the view
 * through events. The constructor starts LoadTheForm without waiting for it, so the fields,
 * dropdown lists and OptionalGridEntities are filled later, and EventOptionalGridBind tells the
 * view when to bind. SaveOptionalDocumentCommand closes the screen through EventCloseOptDocLines.
 * On OK with IsCheckMandatory set, it first needs GoodToGo to pass. GoodToGo either asks the view
 * through EventGoodToGoOptDocLines or scans DataTableFromGridOptional for empty cells in mandatory
 * columns.
 */
namespace Palladium.ViewModels
{
    using System;
    using System.Collections.ObjectModel;
    using System.Data;
    using System.Linq;
    using System.Windows.Forms;
    using Common.Enums;
    using Common.Helpers;
    using Common.Shared;
    using CustomControls;
    using DataAccess.Repository;
    using GalaSoft.MvvmLight.Command;
    using Entities;
    using Palladium.Model;

    /// <summary>
    /// Optional Documents Screen
    /// </summary>
    public class OptDocLinesViewModel : BaseViewModel
    {
        #region Properties

        /// <summary>
        /// Holds the load type that picks the module number; the constructor sets it before
        /// LoadTheForm runs.
        /// </summary>
        private LoadType _loaded;
        /// <summary>
        /// When true, LoadTheForm records whether any field is mandatory, and an OK save has to
        /// pass GoodToGo.
        /// </summary>
        public bool IsCheckMandatory = false;
        /// <summary>
        /// Module number passed to both repository queries. It stays 0 when the load type is
        /// neither SalesOrder nor SalesInvoice.
        /// </summary>
        private int _docLineModule;

        /// <summary>
        /// Becomes true once any loaded field is Mandatory, and only while IsCheckMandatory is set.
        /// GoodToGo returns true at once while this is false.
        /// </summary>
        public bool HasMandatoryFields = false;
        public bool IsAllowEdititng = true;
        public string OkButtonText;

        public bool IsRefereshNeed = false;

        /// <summary>
        /// Values of the optional grid, used for the mandatory check
        /// </summary>
        public DataTable DataTableFromGridOptional;

        /// <summary>
        /// Will be used for Setting the optional customer name
        /// </summary>
        public ObservableCollection<OptLineFieldEntity> OptLineFieldEntities
        {
            get { return _optLineFieldEntities; }
            set
            {
                _optLineFieldEntities = value;
                RaisePropertyChanged(() => OptLineFieldEntities);
            }
        }

        /// <summary>
        /// Will be used for Setting the optional customer Profiles (dimnesions like Lart, operation, cost scenario)
        /// </summary>
        public ObservableCollection<OptLineFieldListEntity> OptLineFieldListsEntity
        {
            get { return _optLineFieldListsEntity; }
            set
            {
                _optLineFieldListsEntity = value;
                RaisePropertyChanged(() => OptLineFieldListsEntity);
            }
        }

        /// <summary>
        /// Will be used for Setting the optional Values
        /// </summary>
        public DataTable OptionalGridEntities
        {
            get { return _optionalGridEntities; }
            set
            {
                _optionalGridEntities = value;
                RaisePropertyChanged(() => OptionalGridEntities);
            }
        }

        /// <summary>
        /// Will be used for controlling screen visibility
        /// </summary>
        public bool IsVisible
        {
            get { return _isVisible; }
            set
            {
                _isVisible = value;
                RaisePropertyChanged(() => IsVisible);
            }
        }

        public string CancelContent
        {
            get { return _cancelContent; }
            set
            {
                _cancelContent = value;
                RaisePropertyChanged(() => CancelContent);
            }
        }

        public string OKSaveContent
        {
            get { return _oKSaveContent; }
            set
            {
                _oKSaveContent = value;
                RaisePropertyChanged(() => OKSaveContent);
            }
        }

        private ObservableCollection<OptLineFieldEntity> _optLineFieldEntities;
        private ObservableCollection<OptLineFieldListEntity> _optLineFieldListsEntity;
        private DataTable _optionalGridEntities;
        private bool _isVisible = true;
        private string _cancelContent = "Cancel";
        private string _oKSaveContent = "OK";

        #endregion

        #region "DelegateandEvents"

        public delegate void dlgtOptionalGridBind();

        public event dlgtOptionalGridBind EventOptionalGridBind;

        public delegate void dlgtOptDocLinesOpen();

        public event dlgtOptDocLinesOpen EventOptDocLinesOpen;

        public delegate void dlgtCloseOptDocLines(bool isOk);

        public event dlgtCloseOptDocLines EventCloseOptDocLines;

        /// <summary>
        /// A handler returns the verdict on whether saving may go ahead. With several handlers, the
        /// delegate call yields the last handler's return value.
        /// </summary>
        public delegate bool dlgtGoodToGoOptDocLines();

        public event dlgtGoodToGoOptDocLines EventGoodToGoOptDocLines;

        /// <summary>
        /// Lets the view switch its grid between editable and read-only when AllowEditing is
        /// called.
        /// </summary>
        public delegate void dlgtAllowEditing(bool isAllowingEditing);

        public event dlgtAllowEditing EventAllowEditing;

        #endregion

        private OptDocLinesDB _optDocLinesDB;

        #region Relay Commands

        /// <summary>
        /// Save Command
        /// </summary>
        public RelayCommand<bool> SaveOptionalDocumentCommand
        {
            get;
            set;
        }

        #endregion

        /// <summary>
        /// Constructor for OptDocLinesViewModel
        /// </summary>
        public OptDocLinesViewModel(LoadType typeToLoad, bool isCheckMandatory = false, DataTable dataTableFromGridOptional = null)
        {
            OptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>();
            OptLineFieldListsEntity = new ObservableCollection<OptLineFieldListEntity>();
            _optDocLinesDB = new OptDocLinesDB();
            // The bool argument tells OK (true) from Cancel (false), and only OK runs the
            // mandatory check.
            SaveOptionalDocumentCommand = new RelayCommand<bool>(SaveOptionalDocument);
            _loaded = typeToLoad;
            switch (_loaded)
            {
                case LoadType.SalesOrder:
                    _docLineModule = Convert.ToInt32(NorreLio.Palladium.Common.Settings.mEntEnums.PL_DocLineOptModule.SO); //i have made it constant as for sales module value i ll be 0 here
                    break;
                case LoadType.SalesInvoice:
                    _docLineModule = Convert.ToInt32(NorreLio.Palladium.Common.Settings.mEntEnums.PL_DocLineOptModule.COS); //i have made it constant as for cos module value i ll be 1 here
                    break;
            }
            IsCheckMandatory = isCheckMandatory;
            this.DataTableFromGridOptional = dataTableFromGridOptional;
            // Runs as async void, so the constructor returns before the fields arrive. Errors
            // inside are shown in a dialog rather than thrown to the caller.
            LoadTheForm();
        }

        /// <summary>
        /// Load Form
        /// </summary>
        public async void LoadTheForm()
        {
            try
            {
                var resultOptLineFieldEntities = await _optDocLinesDB.GetOptionalLineFields(_docLineModule);
                OptLineFieldEntities = new ObservableCollection<OptLineFieldEntity>(resultOptLineFieldEntities);
                // Column 0 is always "Number", and each field's caption follows in load order.
                // GoodToGo relies on this when it starts its column scan at index 1.
                DataTable optLineFieldsDataTable = new DataTable();
                optLineFieldsDataTable.Columns.Add("Number");
                // With no fields, the profile lists are not queried, and the grid gets only the
                // Number column.
                if (OptLineFieldEntities != null && OptLineFieldEntities.Count > 0)
                {
                    var resultOptLineFields = await _optDocLinesDB.GetSalesDimensionsProfilesData(_docLineModule);
                    OptLineFieldListsEntity = new ObservableCollection<OptLineFieldListEntity>(resultOptLineFields);

                    //Set Caption For the Grid
                    foreach (OptLineFieldEntity tempClass in OptLineFieldEntities)
                    {
                        {
                            optLineFieldsDataTable.Columns.Add(tempClass.Caption);

                            // Fields with matching profile rows get their values as dropdown
                            // items. Fields without any keep whatever ListItems they already had.
                            if (OptLineFieldListsEntity.Where(x => x.Field == tempClass.Field).Count() > 0)
                            {
                                //set list item
                                tempClass.ListItems =
                                    OptLineFieldListsEntity.Where(x => x.Field == tempClass.Field).Select(y => y.Value)
                                        .ToList();
                            }

                            //Check for Mandatory, set HasMandaotryFields Property to true so that we knwow, we need confrmation
                            if (IsCheckMandatory && !HasMandatoryFields)
                            {
                                HasMandatoryFields = tempClass.Mandatory;
                            }
                        }
                    }
                }

                OptionalGridEntities = optLineFieldsDataTable;
                // Raised only after OptionalGridEntities is assigned, so the view binds to the
                // finished table.
                BindOptionalGrid();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Optional Grid 
        /// </summary>
        private void BindOptionalGrid()
        {
            try
            {
                if (EventOptionalGridBind != null)
                {
                    EventOptionalGridBind();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Open Opt Doc Lines
        /// </summary>
        private void OptDocLinesOpen()
        {
            try
            {
                if (EventOptDocLinesOpen != null)
                {
                    EventOptDocLinesOpen();
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Allow Editing
        /// </summary>
        /// <param name="allowEditing"></param>
        public void AllowEditing(bool allowEditing)
        {
            try
            {
                if (EventAllowEditing != null)
                {
                    // Forwards the flag to the view. Exceptions from handlers are shown in a
                    // dialog, not passed to the caller.
                    EventAllowEditing(allowEditing);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Save Optional Document Values
        /// </summary>
        /// <param name="isOk"></param>
        private void SaveOptionalDocument(bool isOk)
        {
            try
            {
                //Check for all Mandataory vales
                
                if (isOk && IsCheckMandatory && !GoodToGo())
                {
                    MessageBox.Show(string.Format(Common.Shared.SystemVariables.MandatoryFielsMessage), Common.Shared.SystemVariables.ApplicationProductName,
                    MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    // Returning here leaves the screen open, and EventCloseOptDocLines is not
                    // raised.
                    return;
                }

                if (EventCloseOptDocLines != null)
                {
                    EventCloseOptDocLines(isOk);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// Is good to go, in case want to save the data
        /// </summary>
        /// <returns></returns>
        public bool GoodToGo()
        {
            // Checks run in this order. With no mandatory fields the answer is true. When a view
            // handler exists, its answer is used. Otherwise, a null table means false, and any
            // empty cell in a mandatory column also means false.
            try
            {
                //returns true, needs confirmation,
                if (HasMandatoryFields)
                {
                    //check for delegete
                    if (EventGoodToGoOptDocLines != null)
                    {
                        return EventGoodToGoOptDocLines();
                    }

                    //don't check for delegate, means cnnot be do check , so do it now
                    else
                    {
                        try
                        {
                            DataTable dt = new DataTable();
                            dt = this.DataTableFromGridOptional;

                            if (dt != null)
                            {
                                if (OptLineFieldEntities.Count > 0)
                                {
                                    foreach (OptLineFieldEntity tempClass in OptLineFieldEntities)
                                    {
                                        if (tempClass.Mandatory)
                                        {
                                            // A field matches a column when its Field with spaces
                                            // removed equals the column name. For example, Field
                                            // "Cost Center" matches column "CostCenter". Only the
                                            // first matching column is checked, because of the
                                            // break.
                                            for (int i = 1; i <= dt.Columns.Count - 1; i++)
                                                if (tempClass.Field.Replace(" ", "") == dt.Columns[i].ToString())
                                                {
                                                    for (int r = 0; r < dt.Rows.Count; r++)
                                                        if (String.IsNullOrEmpty(dt.Rows[r][i].ToString()))
                                                        {
                                                            return false;
                                                        }
                                                    break;
                                                }
                                        }
                                    }
                                }
                            }
                            else
                            {
                                return false;
                            }

                        }
                        catch (Exception e)
                        {
                            // If the scan throws, the dialog is shown and control falls through to
                            // return true.
                            ErrorDialog.ShowDialog(e,false);
                        }
                    }
                    return true;//good to go
                }
                return true; //not a concern as has no mandataory value yo save

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            return true;
        }

    }
}
