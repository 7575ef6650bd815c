using GrapeCity.ActiveReports.Extensibility;
using GrapeCity.ActiveReports;
using System;
using System.IO;
using Palladium.Common;
using System.Xml;
using System.Reflection;

namespace Palladium.ViewModels.HelperClasses
{
    public class CustomSubreportLocator : ResourceLocator
    {
        public override Resource GetResource(ResourceInfo resourceInfo)
        {
            Resource resource = null;

            //Gets the name of the subreport
            string resourceName = resourceInfo.Name;
            //If the name of the subreport starts with SubReport_ we recognize it by this name (you can version this to name subreports otherweise this part can be quite redundent.
            if (resourceName.ToLower().StartsWith("subreport_"))
            {
                //Example where you saved the subreport in the following directory \Reports\SubReport_ {subreport name}.rdlx
                //You can include the complete directory path in the name if you wish

                string subReportPath = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location) + @"\Reports\" + resourceName + ".rdlx";

                //Make sure it exists and if it does return the subreport as a resource object, something like a stream.
                if (File.Exists(subReportPath))//not needed but good in case someone renamed the subreport path 
                {
                    Uri resourceUri = new Uri(subReportPath);

                    PageReport pageReport = new PageReport(new FileInfo(subReportPath));
                        

                    if (pageReport != null)
                    {
                        //MODIFY FILE AS Needed for DataSource
                        //(string locally loaded report) Report only has connection string, loading it via xml memorystream the 1st RDLX item is always the DataSet connection
                        pageReport.Report.DataSources[0].ConnectionProperties.ConnectString = Settings.mSysVariables.PL_CurrentConnectionString;                        
                                              
                        MemoryStream sprms = new MemoryStream();
                        using (XmlWriter writer = XmlWriter.Create(sprms))
                        {
                            pageReport.Save(writer);
                        }
                        sprms.Position = 0L;
                        resource = new Resource(sprms, resourceUri);
                    }
                }
            }

            return resource;
        }

    }
}
