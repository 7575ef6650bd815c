using System;
using System.IO;
using System.Linq;
using System.Reflection;
using Xunit;

namespace Palladium.Tests.GrantPermissions
{
    public class ProgramTests
    {
        // Runs the installer helper's Main as the installer does. There is no cmd.exe here, so the
        // run ends in its own Win32Exception branch: the log records the folder and the error, and
        // the extracted batch file stays in the temp folder.
        [Fact]
        public void Run_LogsItsFolder_AndExtractsTheBatchFile()
        {
            string temp = Path.GetTempPath();
            string log = Path.Combine(temp, "grant_permission_log.log");
            long logStart = File.Exists(log) ? new FileInfo(log).Length : 0;
            var before = Directory.GetFiles(temp, "GrantPermission_*.bat");

            var main = Assembly.Load("GrantPermissions").GetType("GrantPermissions.Program")
                .GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static);
            main.Invoke(null, new object[] { new string[0] });

            string written;
            using (var fs = new FileStream(log, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            {
                fs.Seek(logStart, SeekOrigin.Begin);
                written = new StreamReader(fs).ReadToEnd();
            }
            string folder = AppDomain.CurrentDomain.BaseDirectory.TrimEnd('\\');
            Assert.Contains("Install logic ran at: " + folder, written);
            Assert.Contains("Error Message:", written);

            var extracted = Directory.GetFiles(temp, "GrantPermission_*.bat").Except(before).ToList();
            Assert.Single(extracted);
            Assert.Contains("icacls \"%~1\"", File.ReadAllText(extracted[0]));
            File.Delete(extracted[0]);
        }
    }
}
