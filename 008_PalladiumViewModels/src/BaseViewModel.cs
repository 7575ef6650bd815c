using GalaSoft.MvvmLight;
using Palladium.Common;
using Palladium.DataAccess.Repository;
using Palladium.Entities;
using System;
using System.Data.SqlClient;
using System.ComponentModel;
using Palladium.Model;

namespace Palladium.ViewModels
{
    /// <summary>
    /// Базовый класс для всех моделей данных.
    /// </summary>
    public abstract class BaseViewModel : ViewModelBase, INotifyPropertyChanged, IDataErrorInfo
    {
        /// <summary>
        /// Делегат для отправки на представление события для установки фокуса в таблице.
        /// </summary>
        public delegate void dlgtFocusGrid();

        /// <summary>
        /// SqlConnection.
        /// </summary>
        public SqlConnection connect;       // подключение к БД

        /// <summary>
        /// Error.
        /// </summary>
        public String Error
        {
            // Nothing in this class assigns error, so this is always empty here.
            get
            {
                return error;
            }
        }

        /// <summary>
        /// Error.
        /// </summary>
        private String error = string.Empty;

        /// <summary>
        /// Метод Get connection string.
        /// </summary>
        public String GetConnectionString()
        {
			try
			{
				// A database connection string is read only when no remote service is available;
				// otherwise an empty string comes back.
				if (!SharedConstants.IsApiAvail)
				{
					return new BaseViewModelDB().GetConnectionString();
				}
				else
				{
					return "";
				}
			}
			catch (Exception)
			{
				throw;
			}            
        }

        /// <summary>
        /// Событие для отправки на представление запроса об установки фокуса в таблице.
        /// </summary>
        public event dlgtFocusGrid eventFocusGrid;

        /// <summary>
        /// Метод get connection.
        /// </summary>
        public void GetConnection()
        {
			try
			{
				// The connection is created once and then reused. Later calls only reopen it when
				// its state is Closed, so any other state is left as it is.
				if (connect == null)
				{
                    connect = new SqlConnection(GetConnectionString());
					connect.Open();
				}
				else
				{
					if (connect.State == System.Data.ConnectionState.Closed)
						connect.Open();
				}
			}
			catch (Exception)
			{
				throw;
			}          
        }

        /// <summary>
        /// Метод Set focus grid.
        /// </summary>
        public virtual void SetFocusGrid()
        {
            // The event is null until the view subscribes, so this check keeps the call from
            // throwing NullReferenceException.
            if (eventFocusGrid != null)
                eventFocusGrid();
        }

        /// <summary>
        /// Indexer.
        /// </summary>
        /// <param name="columnName">Column name.</param>
        public virtual string this[string columnName]
        {
            // Returning an empty message for every column tells data binding that no property has
            // a validation error.
            get { return string.Empty; }
        }
    }
}
