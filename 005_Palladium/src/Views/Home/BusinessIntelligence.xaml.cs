/*
 * Hosts the business-intelligence list window and turns requests raised by its view model into
 * windows and dialogs. The constructor creates a fresh view model, copies the tools-mode flag from
 * the home view model, binds it, and subscribes three handlers. One handler opens an OLAP viewer
 * for available entries, one relays a request to this window's own public event, and one shows the
 * SQL views add/edit dialog and reports its outcome back. Right-clicking a list row builds an
 * Edit/Delete context menu on the fly, but only when the view model permits it for that row.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media.Imaging;
using Palladium.Entities;
using Palladium.ViewModels.Home;
using Palladium.Views.BusinessIntelligenceTool;
using Palladium.CustomControls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for BusinessIntelligence.xaml
    /// </summary>
    public partial class BusinessIntelligence : ViewBase
    {
        /// <summary>
        /// Signature of the public event below; listeners receive the entity the view model asked
        /// to open.
        /// </summary>
        public delegate void dlgtOpenVBBusinessIntelligence(BusinessIntelligenceEntity businessIntelligenceEntity);
        public event dlgtOpenVBBusinessIntelligence EventOpenVBBusinessIntelligence;

        BusinessIntelligenceViewmodel _businessIntelligenceViewmodel;

        MainHomeViewModel _mainHomeViewModel;

        public BusinessIntelligence(MainHomeViewModel mainHomeViewModel)
        {
            InitializeComponent();

            _businessIntelligenceViewmodel = new BusinessIntelligenceViewmodel();
            _mainHomeViewModel = mainHomeViewModel;
            // The tools-mode flag is copied once here, so later changes on the home view model do
            // not reach this window's view model.
            _businessIntelligenceViewmodel._isBPToolsMode = _mainHomeViewModel._isBPToolsMode;
            DataContext = _businessIntelligenceViewmodel;

            _businessIntelligenceViewmodel.EventOpenAddEditForm += _businessIntelligenceViewmodel_EventOpenAddEditForm;
            _businessIntelligenceViewmodel.EventOpenVBBusinessIntelligence += _businessIntelligenceViewmodel_EventOpenVBBusinessIntelligence;
            _businessIntelligenceViewmodel.EventOpenBusinessIntelligence += _businessIntelligenceViewmodel_EventOpenBusinessIntelligence;
        }

        void _businessIntelligenceViewmodel_EventOpenBusinessIntelligence(BusinessIntelligenceEntity businessIntelligenceEntity)
        {
            try
            {
                // Entries that are not available are ignored without a window or a message.
                if (businessIntelligenceEntity.IsAvailable)
                {
                    BusinessIntelligenceOLAP businessIntelligenceOLAP = new BusinessIntelligenceOLAP(businessIntelligenceEntity);
                    businessIntelligenceOLAP.Show();
                }

            }
            catch (Exception ex)
            {
                // Any failure while building or showing the viewer is reported in the error dialog
                // instead of escaping the event handler.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        void _businessIntelligenceViewmodel_EventOpenVBBusinessIntelligence(BusinessIntelligenceEntity businessIntelligenceEntity)
        {
            // Relays the view model's request to this window's own subscribers; with none attached
            // the request is dropped.
            if (EventOpenVBBusinessIntelligence != null)
            {
                EventOpenVBBusinessIntelligence(businessIntelligenceEntity);
            }
        }

        /// <summary>
        /// Answers the view model's request synchronously. The dialog is modal and shares this
        /// window's view model, so its edits land there. True is returned only when ShowDialog
        /// yields true; false or null (closed without a result) give false.
        /// </summary>
        bool _businessIntelligenceViewmodel_EventOpenAddEditForm()
        {
            BISQLViews bISQLViews = new BISQLViews(_businessIntelligenceViewmodel);

            if (bISQLViews.ShowDialog() == true)
            {
                if (bISQLViews.DialogResult != null)
                {
                    return true;
                }
                else
                {
                    return false;
                }
            }
            else
            {
                return false;
            }
        }

        protected override void OnClosing(CancelEventArgs e)
        {
            // Only the add/edit handler is detached here before normal closing continues.
            _businessIntelligenceViewmodel.EventOpenAddEditForm -= _businessIntelligenceViewmodel_EventOpenAddEditForm;
            base.OnClosing(e);
        }

        private void OnListViewItemPreviewMouseRightButtonDown(object sender, MouseButtonEventArgs e)
        {
            try
            {
                var listViewItem = (ListViewItem)sender;
                // Selects the row under the pointer first, so the view model's Edit and Delete
                // commands act on the row that was right-clicked.
                listViewItem.IsSelected = true;

                if (_businessIntelligenceViewmodel.IsContextMenuOpen)
                {
                    // The menu is offered for rows flagged as custom views, or for any row in
                    // tools mode. The cast throws if the row's data context is not a
                    // business-intelligence entity, and the catch below reports that.
                    if (((BusinessIntelligenceEntity)listViewItem.DataContext).CustomView || _businessIntelligenceViewmodel._isBPToolsMode)
                    {
                        // A new menu is built on every right-click, so its enabled states reflect
                        // the view model's flags at this moment.
                        MenuItem editMenuItem = new MenuItem();

                        editMenuItem.Header = "Edit";
                        // Relative pack URI to the edit icon in the shared assets assembly; Delete
                        // gets no icon.
                        Uri editUri = new System.Uri("/Palladium.Assets;component/Common/Edit.png", UriKind.Relative);
                        editMenuItem.Icon = new Image { Source = new BitmapImage(editUri) };
                        editMenuItem.Command = _businessIntelligenceViewmodel.EditContextMenuCommand;
                        editMenuItem.IsEnabled = _businessIntelligenceViewmodel.IsEditContextMenuEnabled;

                        MenuItem deleteMenuItem = new MenuItem();

                        deleteMenuItem.Header = "Delete";
                        deleteMenuItem.Command = _businessIntelligenceViewmodel.DeleteContextMenuCommand;
                        deleteMenuItem.IsEnabled = _businessIntelligenceViewmodel.IsDeleteContextMenuEnabled;

                        ContextMenu contextMenu = new ContextMenu();

                        contextMenu.Items.Add(editMenuItem);
                        contextMenu.Items.Add(deleteMenuItem);

                        preview.ContextMenu = contextMenu;

                        // Opened immediately rather than waiting for the normal context-menu
                        // request.
                        preview.ContextMenu.IsOpen = true;
                    }
                    else
                    {
                        // When the row does not qualify, any menu left from an earlier right-click
                        // is closed and removed so it cannot appear for this row.
                        if (preview.ContextMenu != null)
                        {
                            preview.ContextMenu.IsOpen = false;
                            preview.ContextMenu = null;
                        }
                    }
                }
                else
                {
                    // The same removal applies when the view model does not allow a context menu
                    // at all.
                    if (preview.ContextMenu != null)
                    {
                        preview.ContextMenu.IsOpen = false;
                        preview.ContextMenu = null;
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}
