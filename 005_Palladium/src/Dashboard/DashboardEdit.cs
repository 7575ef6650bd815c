/*
 * Hosts a DevExpress dashboard designer for editing one dashboard, either loaded from a stream or
 * created blank with a data source on the application's current SQL Server connection. The
 * constructor trims the ribbon so users cannot open files or manage data sources, and hides Save
 * and Save As according to its flags. While the designer runs, its handlers point every MS SQL
 * connection at the current connection string, supply a fixed colour palette, and take over
 * saving. On save, the dashboard is written as XML to a memory stream and passed to the view
 * model, either under the view name or under a name typed into a dialog.
 */
#region Using
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Windows.Media;
using DevExpress.DashboardCommon;
using DevExpress.DataAccess;

using DevExpress.DataAccess.ConnectionParameters;
using DevExpress.DataAccess.Excel;
using DevExpress.DataAccess.Sql;

using DevExpress.XtraBars.Ribbon;
using DevExpress.DashboardWin;
using DevExpress.XtraBars;
using DevExpress.DashboardWin.Bars;
using System.ComponentModel;
using Palladium.CustomControls;
using Palladium.ViewModels.Dashboard;
using Palladium.Views.Dashboard;
using NorreLio.Palladium.Common.Settings;
using System.Data.SqlClient;

#endregion Using

namespace Palladium.Dashboard
{
    public partial class DashboardEdit : Form
    {
        #region Designer Methods
        #region Constructor Methods
        /// <summary>
        /// The two save flags decide which save buttons stay on the ribbon, and isnewDashboard
        /// later decides whether a plain Save asks for a name.
        /// </summary>
        public DashboardEdit(Stream stream, bool isnewDashboard, bool issaveDashboard, bool issaveAsDashboard, DashboardViewViewModel dashboardViewViewModel, string viewName)
        {
            // Any failure during setup is shown in an error dialog instead of being thrown, so the
            // form is still created, possibly with an empty designer.
            try
            {
                InitializeComponent();
                this._viewName = viewName;
                _isNewDashboard = isnewDashboard;
                // Removing these ribbon items means the user cannot start or open another
                // dashboard, or add, edit, rename or delete data sources, from this editor.
                ribbonControl1.Items.Remove(fileNewBarItem1);
                ribbonControl1.Items.Remove(fileOpenBarItem1);
                ribbonControl1.Items.Remove(editSqlConnectionBarItem1);
                ribbonControl1.Items.Remove(editOlapConnectionBarItem1);
                ribbonControl1.Items.Remove(newDataSourceBarItem1);
                ribbonControl1.Items.Remove(editObjectDataSourceBarItem1);
                ribbonControl1.Items.Remove(editExcelDataSourceBarItem1);
                ribbonControl1.Items.Remove(editEFDataSourceBarItem1);
                ribbonControl1.Items.Remove(renameDataSourceBarItem1);
                ribbonControl1.Items.Remove(deleteDataSourceBarItem1);
                ribbonControl1.Items.Remove(editExtractSourceConnectionBarItem1);
                ribbonControl1.Items.Remove(editExtractSourceBarItem1);
                // Turns off the designer's wait form while a dashboard loads or its data is
                // fetched.
                dashDesigner.EnableWaitForm = false;
                _dashboardViewViewModel = dashboardViewViewModel;
                // A supplied stream is loaded as it is; a null stream means a brand-new dashboard.
                if (stream != null)
                {
                    streamDashboard = new MemoryStream();
                    stream.Flush();
                    stream.Position = 0;
                    // The field now refers to the caller's stream itself, which is rewound so
                    // LoadDashboard reads the dashboard XML from its start.
                    streamDashboard = stream;
                    streamDashboard.Flush();
                    streamDashboard.Position = 0;
                    dashDesigner.LoadDashboard(streamDashboard);
                }
                else
                {
                    DevExpress.DashboardCommon.Dashboard _dashboard = new DevExpress.DashboardCommon.Dashboard();
                    // The server, database, user and password are split out of the application's
                    // current connection string and reused in the typed MS SQL parameters.
                    SqlConnectionStringBuilder parts = new SqlConnectionStringBuilder(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString);
                    DashboardSqlDataSource dashboardSqlDataSource = new DashboardSqlDataSource("Palladium Data Source", new MsSqlConnectionParameters { ServerName = parts.DataSource, DatabaseName = parts.InitialCatalog, Password = parts.Password, UserName = parts.UserID })
                    { Name = "Default" };
                    // Fill queries the source before the dashboard is given to the designer.
                    dashboardSqlDataSource.Fill();
                    _dashboard.DataSources.Add(dashboardSqlDataSource);

                    dashDesigner.Dashboard = _dashboard;
                }
                // With issaveDashboard false only Save is removed; Save As stays unless
                // issaveAsDashboard is also false.
                if (issaveDashboard == false)
                {
                    ribbonControl1.Items.Remove(fileSaveBarItem1);
                }
                if(issaveAsDashboard == false)
                {
                    ribbonControl1.Items.Remove(fileSaveAsBarItem1);
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        ///  Override dispose to clean up the component list.
        /// </summary>
        /// <param name="disposing"></param>
        protected override void Dispose(bool disposing)
        {
            // The designer-generated components are disposed only on an explicit Dispose, not
            // during finalization.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }
        #endregion Constructor

        /// <summary>
        /// ConfigureDataConnection.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashDesigner_ConfigureDataConnection(object sender, DashboardConfigureDataConnectionEventArgs e)
        {
            try
            {
                // The match is on the exact type name, so only MsSqlConnectionParameters itself is
                // rewritten; other connection types keep their stored settings.
                if (e.ConnectionParameters.GetType().Name == "MsSqlConnectionParameters")
                {
                    // Whatever server and credentials the dashboard was saved with, the connection
                    // is redirected to the current connection string's server, database, user and
                    // password.
                    SqlConnectionStringBuilder parts = new SqlConnectionStringBuilder(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString);
                    MsSqlConnectionParameters msSqlConnectionParameters = ((MsSqlConnectionParameters)(e.ConnectionParameters));
                    msSqlConnectionParameters.DatabaseName = parts.InitialCatalog;
                    msSqlConnectionParameters.ServerName = parts.DataSource;
                    msSqlConnectionParameters.Password = parts.Password;
                    msSqlConnectionParameters.UserName = parts.UserID;
                    try
                    {
                        // Every SQL data source in the current dashboard gets the same command
                        // timeout, and failures while doing so are ignored so the connection still
                        // opens.
                        foreach (IDashboardDataSource ds in dashDesigner.Dashboard.DataSources)
                        {
                            if (ds is DevExpress.DataAccess.Sql.SqlDataSource)
                            {
                                (ds as SqlDataSource).ConnectionOptions.CommandTimeout = 6000;
                            }
                        }
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// dashDesigner_DashboardSaving.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashDesigner_DashboardSaving(object sender, DashboardSavingEventArgs e)
        {
            try
            {
                // Save and SaveAs each serialize the dashboard afresh into a new memory stream and
                // rewind it, so the view model reads the XML from the start.
                if (e.Command == DevExpress.DashboardWin.DashboardSaveCommand.Save)
                {
                    streamDashboard = new MemoryStream();
                    dashDesigner.Dashboard.SaveToXml(streamDashboard);
                    streamDashboard.Flush();
                    streamDashboard.Position = 0;
                    // A dashboard that has never been stored has no view name yet, so Save behaves
                    // like Save As and asks for a name.
                    if (_isNewDashboard)
                    {
                        DashboardNewDailog _dashboardNewDailog = new DashboardNewDailog();
                        var result = _dashboardNewDailog.ShowDialog();
                        // ShowDialog returns a nullable bool, so a cancelled or closed dialog
                        // (false or null) skips the save.
                        if (result == true)
                        {
                            _dashboardViewViewModel.SaveAsDashboard(_dashboardNewDailog.txtNewSaveFileName.Text, streamDashboard);
                        }
                    }
                    else
                    {
                        // An existing dashboard is written back under the view name passed to the
                        // constructor.
                        _dashboardViewViewModel.SaveDashboard(streamDashboard, _viewName);
                    }
                }
                // Save As always asks for a new name, even for a dashboard that already has one.
                if (e.Command == DevExpress.DashboardWin.DashboardSaveCommand.SaveAs)
                {
                    streamDashboard = new MemoryStream();
                    dashDesigner.Dashboard.SaveToXml(streamDashboard);
                    streamDashboard.Flush();
                    streamDashboard.Position = 0;
                    DashboardNewDailog _dashboardNewDailog = new DashboardNewDailog();
                    var result = _dashboardNewDailog.ShowDialog();
                    if (result == true)
                    {
                        _dashboardViewViewModel.SaveAsDashboard(_dashboardNewDailog.txtNewSaveFileName.Text, streamDashboard);
                    }
                }
                // Set whenever neither branch threw, whether or not a name dialog was confirmed.
                this._isSaved = true;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
            finally
            {
                // Marking the event handled in finally stops the designer from running its own
                // save, even when saving here failed.
                e.Handled = true;
            }
        }

        /// <summary>
        /// dashDesigner_CustomPalette.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashDesigner_CustomPalette(object sender, CustomPaletteEventArgs e)
        {
            try
            {
                // Charts that use the palette take its twenty colours in this order.
                DashboardPalette dashboardPalette = new DashboardPalette(new System.Drawing.Color[] {
                    System.Drawing.ColorTranslator.FromHtml("#0078D7"),
                    System.Drawing.ColorTranslator.FromHtml("#FEB837"),
                    System.Drawing.ColorTranslator.FromHtml("#16A4F8"),
                    System.Drawing.ColorTranslator.FromHtml("#E8756B"),
                    System.Drawing.ColorTranslator.FromHtml("#77ACD1"),
                    System.Drawing.ColorTranslator.FromHtml("#1F77B4"),
                    System.Drawing.ColorTranslator.FromHtml("#E67C7C"),
                    System.Drawing.ColorTranslator.FromHtml("#7FC57F"),
                    System.Drawing.ColorTranslator.FromHtml("#7753DB"),
                    System.Drawing.ColorTranslator.FromHtml("#349933"),
                    System.Drawing.ColorTranslator.FromHtml("#D8D8D8"),
                    System.Drawing.ColorTranslator.FromHtml("#2CA02C"),
                    System.Drawing.ColorTranslator.FromHtml("#FF7F0E"),
                    System.Drawing.ColorTranslator.FromHtml("#D62728"),
                    System.Drawing.ColorTranslator.FromHtml("#7C85C7"),
                    System.Drawing.ColorTranslator.FromHtml("#7E858B"),
                    System.Drawing.ColorTranslator.FromHtml("#FFB16D"),
                    System.Drawing.ColorTranslator.FromHtml("#9F5499"),
                    System.Drawing.ColorTranslator.FromHtml("#E3631C"),
                    System.Drawing.ColorTranslator.FromHtml("#53C04F")});
                // Replaces the designer's default palette with the one built above.
                e.Palette = dashboardPalette;
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// dashDesigner_DashboardClosing.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void dashDesigner_DashboardClosing(object sender, DashboardClosingEventArgs e)
        {
            // ..Just do the operation. Don't ask the user.
            e.IsDashboardModified = false;
        }
        #endregion Designer Methods
    }
}
