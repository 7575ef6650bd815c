/*
 * Reads and writes a customer's trading and delivery hours in tblCustomerTradingTimes, mostly
 * through stored procedures and once by a direct query. Every result table passes through Rows,
 * which turns each DataRow into an entity and reads the stored DateTime values back as times of
 * day. TimeOnDay turns those times into DateTime values on 1900-01-01 for storing.
 * AddCustomerTradingTimes inserts a whole list on one connection from Open(true) and commits it at
 * the end.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Palladium.Entities;

namespace Palladium.BusinessService
{
    /// <summary>A customer's trading and delivery hours, through the procedures clCustomerTradingTimes uses.</summary>
    public class CustomerTradingTimesService : ServiceBase
    {
        public IEnumerable<CustomerTradingTimesEntity> GetCustomerEnabledDaysByEnquiryType(string custName, string type) => Rows(Table("spCustomerTradingTimes_Search", new { SQstrCustName = custName, SQstrEnqType = type }));

        public IEnumerable<CustomerTradingTimesEntity> FindCustomerTradingTimes(string custName) => Rows(Table("spFindCustomerTradingTimes", new { SQstrCustName = custName }));

        /// <summary>A customer's trading (or delivery) hours on one day, the day numbered "1" for Sunday to "7" for Saturday; an empty entity where none are stored.</summary>
        public CustomerTradingTimesEntity GetCustomerTradingTimes(string custName, string day) => DayTimes(custName, day, "Trading");

        public CustomerTradingTimesEntity GetCustomerDelTimes(string custName, string day) => DayTimes(custName, day, "Delivery");

        private CustomerTradingTimesEntity DayTimes(string custName, string day, string enqType)
        {
            // int.Parse throws a FormatException on text that is not a number. A valid day is
            // shifted down by one before it is cast to EnquiryDays, so "1" becomes enum value 0,
            // whose name is then stored in strDay.
            string dayName = ((Palladium.Common.Enums.EnquiryDays)(int.Parse(day) - 1)).ToString();
            // When no row matches, a new entity is returned, and its null Day skips the conversion
            // below.
            var entity = Rows(Table("SELECT * FROM tblCustomerTradingTimes WHERE strCustName = @SQstrCustName AND strEnqType = @SQstrEnqType AND strDay = @SQstrDay", new { SQstrCustName = custName, SQstrEnqType = enqType, SQstrDay = dayName })).FirstOrDefault() ?? new CustomerTradingTimesEntity();
            if (entity.Day != null)
            {
                // Copies the times of day into DateTime values on 1900-01-01 for callers that need
                // a full date and time.
                entity.Tfrom = new DateTime(1900, 1, 1).Add(entity.FromTime);
                entity.Tto = new DateTime(1900, 1, 1).Add(entity.ToTime);
            }
            return entity;
        }

        public int DeleteCustomerTradingTimes(string customerName) => Execute("spDeleteCustomerTradingTimesByCustomer", new { SQstrCustName = customerName });

        /// <summary>Adds the rows in one transaction; the number added.</summary>
        public int AddCustomerTradingTimes(List<CustomerTradingTimesEntity> customerTradingTimesEntity)
        {
            int count = 0;
            using (var db = Open(true))
            {
                // Counts each row whose procedure call reported at least one affected row, so the
                // result is the number of rows added rather than the total rows affected.
                foreach (var row in customerTradingTimesEntity)
                    count += db.Execute("spAddCustomerTradingTimes", new { SQstrCustName = row.CustName, SQstrDay = row.Day, SQdteFromTime = TimeOnDay(row.FromTime), SQdteToTime = TimeOnDay(row.ToTime), SQstrEnqType = row.EnqType, SQbitEnabled = row.IsEnabled }) > 0 ? 1 : 0;
                db.Commit();
            }
            return count;
        }

        // The hours are kept as times of day on 1900-01-01 and carried back as times of day.
        private static DateTime TimeOnDay(TimeSpan time) => new DateTime(1900, 1, 1).Add(time);

        private static List<CustomerTradingTimesEntity> Rows(DataTable table)
        {
            // DBNull or any other value that is not a DateTime becomes a zero time of day.
            TimeSpan Time(object value) => value is DateTime date ? date.TimeOfDay : TimeSpan.Zero;
            return table.Rows.Cast<DataRow>().Select(r => new CustomerTradingTimesEntity
            {
                CustName = r["strCustName"] as string,
                Day = r["strDay"] as string,
                FromTime = Time(r["dteFromTime"]),
                ToTime = Time(r["dteToTime"]),
                EnqType = r["strEnqType"] as string,
                IsEnabled = r["bitEnabled"] is bool enabled && enabled
            }).ToList();
        }
    }
}
