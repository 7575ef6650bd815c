using System;
using System.IO;
using System.Diagnostics;
using System.Reflection;
using System.ComponentModel;
using System.Threading.Tasks;

namespace GrantPermissions
{
    class Program
    {
        static void Main(string[] args)
        {

            // BaseDirectory ends with a backslash. Left in place, that backslash would sit before
            // the closing quote in the arguments and escape it.
            string exeLocationPath = AppDomain.CurrentDomain.BaseDirectory;
            // Trim any trailing backslashes from the exeLocationPath
            exeLocationPath = exeLocationPath.TrimEnd('\\');
            File.AppendAllText(Path.Combine(Path.GetTempPath(), "grant_permission_log.log"), $"{DateTime.Now} Install logic ran at: {exeLocationPath}" + Environment.NewLine);

            // Load the embedded bat file from the assembly resources
            string embeddedFilePath = "GrantPermissions.GrantPermissions.bat";
            string tempDir = Path.GetTempPath();
            // The random name keeps runs apart, and CreateNew throws rather than overwrite a file
            // that already exists.
            string tempFilePath = Path.Combine(tempDir, "GrantPermission_" + Path.GetRandomFileName() + ".bat");

            using (Stream stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(embeddedFilePath))
            using (StreamReader reader = new StreamReader(stream))
            using (StreamWriter writer = new StreamWriter(new FileStream(tempFilePath, FileMode.CreateNew, FileAccess.Write, FileShare.None)))
            {
                // Write the embedded bat file contents to the temp file
                writer.Write(reader.ReadToEnd());
            }

            // Build the arguments string with the temp file path and the executable location enclosed in double quotes
            string arguments = $"/c \"\"{tempFilePath}\" \"{exeLocationPath}\"\"";

            // Start the bat file as a new hidden process
            ProcessStartInfo startInfo = new ProcessStartInfo();
            // cmd /c strips the outermost pair of quotes, so the whole command is wrapped in an
            // extra pair. This keeps the quotes around the script path and the folder argument.
            startInfo.FileName = "cmd.exe";
            startInfo.Arguments = arguments;
            // Redirecting output and error requires UseShellExecute to be false.
            startInfo.UseShellExecute = false;
            startInfo.CreateNoWindow = true;
            startInfo.WindowStyle = ProcessWindowStyle.Hidden;
            startInfo.RedirectStandardOutput = true;
            startInfo.RedirectStandardError = true;

            try
            {
                // Start the process and wait for it to exit
                Process process = Process.Start(startInfo);
                // Both streams are read to the end before waiting, so the captured text is
                // complete when the log is written.
                Task<string> errorTask = process.StandardError.ReadToEndAsync();
                string output = process.StandardOutput.ReadToEnd();
                string error = errorTask.Result;
                process.WaitForExit();

                // Delete the temp file
                File.Delete(tempFilePath);

                // Log the output and error
                File.AppendAllText(Path.Combine(Path.GetTempPath(), "grant_permission_log.log"), $"{DateTime.Now} {output}{Environment.NewLine}{error}{Environment.NewLine}");
            }
            catch (Win32Exception ex)
            {
                // Only start failures of cmd.exe land here, such as a missing executable.
                File.AppendAllText(Path.Combine(Path.GetTempPath(), "grant_permission_log.log"), $"{DateTime.Now} Error Message: {ex.Message}{DateTime.Now}{Environment.NewLine}");

            }
        }
    }
}
