// A delivery route saved with a file attached, without the window: the route and the file's bytes
// and type go through 012 to the stand-in, and opening the route for editing brings the file back.
using System;
using System.Data.SqlClient;
using System.Linq;
using Palladium.Entities;
using Palladium.Tests.Repository;
using Palladium.ViewModels;
using Xunit;

namespace Palladium.Tests.ViewModels.Warehouse
{
    [Collection("SqlServer")]
    public class DeliveryRoutesViewModelTests
    {
        private readonly string _connection;

        public DeliveryRoutesViewModelTests(SqlServerFixture server)
        {
            _connection = RepositoryDatabase.Open(server);
        }

        /// <summary>
        /// Opens a fresh connection on each call and returns the first column of the first row, or
        /// null when there are no rows.
        /// </summary>
        private object Value(string sql)
        {
            using (var cn = new SqlConnection(_connection))
            using (var cmd = new SqlCommand(sql, cn))
            {
                cn.Open();
                return cmd.ExecuteScalar();
            }
        }

        [Fact]
        public void RouteSavedWithAFileKeepsTheFile()
        {
            // The bytes are compared whole, so any change made in storage fails the equality
            // checks.
            var file = new byte[] { 37, 80, 68, 70, 0, 255 };
            var vm = new DeliveryRoutesViewModel();
            vm.TextDeliveryRouteCode = "NORTH";
            vm.TextDeliveryRouteDesc = "North run";
            // The attachment goes into the view model's file list before saving and carries the
            // route code NORTH.
            vm.DeliveryRoutesFEntity.Add(new DeliveryRoutesFEntity { FileName = "map.pdf", Type = "PDF", ImgFile = file, Size = file.Length, UserName = "Admin", DateModified = new DateTime(2026, 5, 4), DelRouteCode = "NORTH" });
            // The checks follow straight after Execute with no wait, so the test depends on the
            // save finishing before the command returns.
            vm.SaveDeliveryRouteCommand.Execute(null);

            Assert.Equal("North run", Value("SELECT strDelRouteDesc FROM tblDeliveryRoutes WHERE strDelRouteCode = 'NORTH'"));
            Assert.Equal("PDF", Value("SELECT strType FROM tblDeliveryRoutesF WHERE strDelRouteCode = 'NORTH'"));
            // Assert.Equal on byte arrays compares their contents, so the stored file must come
            // back byte for byte.
            Assert.Equal(file, (byte[])Value("SELECT imgFile FROM tblDeliveryRoutesF WHERE strDelRouteCode = 'NORTH'"));

            // A second view model lists the routes when it is built; selecting NORTH and opening
            // the form with true loads its attachments for editing.
            var edit = new DeliveryRoutesViewModel();
            edit.SelectedDeliveryRouteEntity = edit.DeliveryRoutesEntity.Single(r => r.DelRouteCode == "NORTH");
            edit.OpenAddFormDeliveryRoutesCommand.Execute(true);
            // The one attachment comes back with identical bytes.
            Assert.Equal(file, edit.DeliveryRoutesFEntity.Single().ImgFile);
        }
    }
}
