/*
 * Builds a workshop schedule of jobs filtered by technician and job status. The constructor fills
 * the fixed status list, starts loading technicians and starts the first data load. Both loads are
 * async void and are not awaited, so construction returns before they finish.
 * FilterScheduleDataCommand reruns the same data load, which reads SelectedTechnician and
 * SelectedJobStatus at call time and refills JobDetails with one schedule entry per job.
 */
using GalaSoft.MvvmLight;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.Workshop;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;

namespace Palladium.ViewModels
{
    public class WorkshopScheduleViewModel : BaseViewModel
    {
        #region Access Database
        CreateQuotationDB _createQuotationDB;
        WorkshopScheduleDB _workshopScheduleDB;
        #endregion


        #region Bind Properties
        private List<string> _technicianList;
        public List<string> TechnicianList
        {
            get { return _technicianList; }
            set { _technicianList = value; RaisePropertyChanged(() => TechnicianList); }
        }

        private string _selectedTechnician;
        public string SelectedTechnician
        {
            get { return _selectedTechnician; }
            set { _selectedTechnician = value; RaisePropertyChanged(() => SelectedTechnician); }
        }


        private ObservableCollection<WSJobStatus> _jobStatus;
        public ObservableCollection<WSJobStatus> JobStatus
        {
            get { return _jobStatus; }
            set { _jobStatus = value; RaisePropertyChanged(() => JobStatus); }
        }

        /// <summary>
        /// Stored as an int rather than a WSJobStatus and passed unchanged to
        /// GetSelectedTechnicianData; it stays 0 until something sets it.
        /// </summary>
        private int _selectedJobStatus;
        public int SelectedJobStatus
        {
            get { return _selectedJobStatus; }
            set { _selectedJobStatus = value; RaisePropertyChanged(() => SelectedJobStatus); }
        }

        private ObservableCollection<ProcessDocEntity> _jobDetails;
        public ObservableCollection<ProcessDocEntity> JobDetails
        {
            get { return _jobDetails; }
            set { _jobDetails = value; RaisePropertyChanged(() => JobDetails); }
        }

        private DateTime _startDate;
        public DateTime StartDate
        {
            get { return _startDate; }
            set
            {
                _startDate = value;
                RaisePropertyChanged(() => StartDate);
            }
        }

        #endregion

        #region Commands

        public RelayCommand FilterScheduleDataCommand { get; set; }

        #endregion

        #region Constructor
        public WorkshopScheduleViewModel()
        {
            _createQuotationDB = new CreateQuotationDB();
            _workshopScheduleDB = new WorkshopScheduleDB();
            FilterScheduleDataCommand = new RelayCommand(FilterScheduleData);
            LoadStatus();
            LoadTechnicians();
            // JobDetails must exist before AddData runs, because AddData clears it and adds to it
            // in place.
            JobDetails = new ObservableCollection<ProcessDocEntity>();
            AddData();
        }
        #endregion

        #region Methods

        /// <summary>
        /// Fixed list of five statuses in display order; no database call is made.
        /// </summary>
        private void LoadStatus()
        {
            try
            {
                JobStatus = new ObservableCollection<WSJobStatus>(new List<WSJobStatus>()
                {
                    WSJobStatus.All,
                    WSJobStatus.New,
                    WSJobStatus.WIP,
                    WSJobStatus.Outstanding,
                    WSJobStatus.Complete
                });
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void LoadTechnicians()
        {
            try
            {
                var technicians = await _createQuotationDB.GetTechnicians();
                TechnicianList = new List<string>(technicians);
                // "All" is inserted ahead of the loaded names and then selected, so the first
                // entry is the default filter.
                TechnicianList.Insert(0, "All");
                SelectedTechnician = TechnicianList.FirstOrDefault();

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        /// <summary>
        /// AddData shows its own errors; this catch only sees exceptions thrown before AddData
        /// reaches its first await.
        /// </summary>
        private void FilterScheduleData()
        {
            try
            {
                AddData();
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }

        private async void AddData()
        {
            try
            {
                // The query uses the filter values current at this moment, and StartDate is reset
                // to the session date on every load.
                var jobDetail = new ObservableCollection<ProcessDocEntity>(await _workshopScheduleDB.GetSelectedTechnicianData(SelectedTechnician, SelectedJobStatus));
                StartDate = NorreLio.Palladium.Common.Settings.mSysVariables.dteSessionDate;
                if (JobDetails != null)
                {
                    // The existing collection is cleared rather than replaced, so views bound to
                    // JobDetails keep the same instance.
                    JobDetails.Clear();
                }
                if (jobDetail != null && jobDetail.Count > 0)
                {
                    foreach (var result in jobDetail)
                    {
                        var date = new ProcessDocEntity();
                        // Each job becomes a new entry. StartTime and EndTime are DocumentDate and
                        // RequiredDate shifted forward one hour, so a document dated 09:00 starts
                        // at 10:00. Subject is the ProcessDocID and Location is the CustomerCode.
                        date.StartTime = result.DocumentDate.AddHours(1);
                        date.EndTime = result.RequiredDate.AddHours(1);
                        date.Subject = result.ProcessDocID;
                        date.Location = result.CustomerCode;
                        JobDetails.Add(date);
                    }
                }

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
