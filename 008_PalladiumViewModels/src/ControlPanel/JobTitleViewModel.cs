/*
 * Maintains the list of job titles for an add form. The constructor wires four commands and starts
 * loading the titles from JobTitleDB into JobTitleEntities. Saving writes the whole list in one
 * repository call, sets IsOk and raises eventCloseAddForm. Deleting removes the entries in
 * SelectedJobTitleEntities and calls the repository only for entries already stored. ID and
 * JobTitle read and write through the private JobTitleEntity, which the constructor creates so
 * those properties have an instance to use.
 */
using DevExpress.Xpf.Core.Native;
using GalaSoft.MvvmLight.CommandWpf;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using Palladium.Entities;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;

namespace Palladium.ViewModels.ControlPanel
{
    public class JobTitleViewModel : BaseViewModel
    {
        /// <summary>
        /// Becomes true once the repository save completes; nothing shown here resets it.
        /// </summary>
        public bool IsOk;
        public event dlgtCloseAddForm eventCloseAddForm;
        ObservableCollection<JobTitleEntity> _jobTitleEntities { get; set; }
        /// <summary>
        /// The setter replaces the whole collection and raises PropertyChanged. GetJobTitles relies
        /// on this when it swaps in freshly loaded data.
        /// </summary>
        public ObservableCollection<JobTitleEntity> JobTitleEntities
        {
            get
            {
                return _jobTitleEntities;
            }
            set
            {
                _jobTitleEntities = value;
                RaisePropertyChanged(() => JobTitleEntities);
            }
        }

        JobTitleEntity _jobTitleEntity;
        JobTitleEntity JobTitleEntity
        {
            get
            {
                return _jobTitleEntity;
            }
            set
            {
                _jobTitleEntity = value;
                RaisePropertyChanged(() => JobTitleEntity);
            }
        }

        ObservableCollection<JobTitleEntity> _selectedJobTitleEntities { get; set; }
        public ObservableCollection<JobTitleEntity> SelectedJobTitleEntities
        {
            get
            {
                return _selectedJobTitleEntities;
            }
            set
            {
                _selectedJobTitleEntities = value;
                RaisePropertyChanged(() => SelectedJobTitleEntities);
            }
        }

        JobTitleEntity _selectedJobTitle;
        public JobTitleEntity SelectedJobTitle
        {
            get
            {
                return _selectedJobTitle;
            }
            set
            {
                _selectedJobTitle = value;
                RaisePropertyChanged(() => SelectedJobTitle);
            }

        }

        /// <summary>
        /// ID and JobTitle pass straight through to JobTitleEntity and raise their own change
        /// notification.
        /// </summary>
        public long ID
        {
            get
            {
                return JobTitleEntity.ID;
            }
            set
            {
                JobTitleEntity.ID = value;
                RaisePropertyChanged(() => ID);
            }
        }

        public string JobTitle
        {
            get
            {
                return JobTitleEntity.JobTitle;
            }
            set
            {
                JobTitleEntity.JobTitle = value;
                RaisePropertyChanged(() => JobTitle);
            }
        }
        public RelayCommand ReadAllCommand
        {
            get;
            set;
        }

        public RelayCommand SaveCommand
        {
            get;
            set;
        }

        public RelayCommand DeleteCommand
        {
            get;
            set;
        }

        public RelayCommand CloseAddFormCommand
        {
            get;
            set;
        }

        JobTitleDB _jobTitledb;

        public JobTitleViewModel()
        {
            _jobTitledb = new JobTitleDB();
            JobTitleEntities = new ObservableCollection<JobTitleEntity>();
            SelectedJobTitleEntities = new ObservableCollection<JobTitleEntity>();
            // Each change to the selection asks DeleteCommand to re-query whether it can run.
            SelectedJobTitleEntities.CollectionChanged += SelectedJobTitleEntities_CollectionChanged;
            JobTitleEntity = new JobTitleEntity();
            ReadAllCommand = new RelayCommand(GetJobTitles);
            SaveCommand = new RelayCommand(SaveJobTitles);
            CloseAddFormCommand = new RelayCommand(CloseAddForm);
            DeleteCommand = new RelayCommand(DeleteJobTitles);
            // GetJobTitles is async void, so the constructor returns before the titles arrive.
            // Errors during the load are shown through ErrorDialog.
            GetJobTitles();
        }

        private async void SaveJobTitles()
        {
            try
            {
                // An empty list skips the repository, but the form still closes. When the save
                // succeeds and nothing is selected, the first title becomes the selection.
                if (JobTitleEntities != null && JobTitleEntities.Count > 0)
                {
                    await _jobTitledb.SaveJobTitles(JobTitleEntities);
                    IsOk = true;
                    if (SelectedJobTitle == null)
                    {
                        SelectedJobTitle = JobTitleEntities[0];
                    }
                }
                // This is reached only if the save did not throw; on failure the error is shown
                // and the form stays open.
                CloseAddForm();
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        private async void DeleteJobTitles()
        {
            try
            {
                if (SelectedJobTitleEntities != null && SelectedJobTitleEntities.Count > 0)
                {
                    // Iterates a copy, so changes to SelectedJobTitleEntities while the loop
                    // awaits cannot break the enumeration.
                    ObservableCollection<JobTitleEntity> tempJobTitleEntities = new ObservableCollection<JobTitleEntity>(SelectedJobTitleEntities);
                    foreach (JobTitleEntity item in tempJobTitleEntities)
                    {
                        // An ID above zero marks a stored title, which is deleted from the
                        // database before it leaves the list. Other titles exist only in memory
                        // and are just removed. If a delete throws, the titles handled before it
                        // are already gone.
                        if (item.ID > 0)
                        {
                            await _jobTitledb.DeleteJobTitle(item.ID);
                            JobTitleEntities.Remove(item);
                        }
                        else
                        {
                            JobTitleEntities.Remove(item);
                        }
                    }
                }
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        private void SelectedJobTitleEntities_CollectionChanged(object sender, NotifyCollectionChangedEventArgs e)
        {
            DeleteCommand.RaiseCanExecuteChanged();
        }

        public async void GetJobTitles()
        {
            try
            {
                var _jobtitles = await _jobTitledb.GetJobTitlesList();
                JobTitleEntities = new ObservableCollection<JobTitleEntity>(_jobtitles);
            }
            catch (Exception _Ex)
            {
                ErrorDialog.ShowDialog(_Ex);
            }
        }

        public delegate void dlgtCloseAddForm();
        /// <summary>
        /// Invokes eventCloseAddForm when something is subscribed; otherwise the call does nothing.
        /// </summary>
        public void CloseAddForm()
        {
            if (eventCloseAddForm != null)
            {
                eventCloseAddForm.Invoke();
            }
        }
    }
}
