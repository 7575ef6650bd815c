/*
 * Converts an Excel, CSV or TXT import file into a DataTable with one column per fixed system
 * field, ordered by FieldIndex. Each mapping copies one source value into the system column named
 * by its DestField; Excel values are found by column name and text values by position. System
 * columns that no mapping fills stay DBNull. An unknown file type yields an empty table with no
 * columns.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using Palladium.Common.Helpers;
using Palladium.Common.Shared;
using Palladium.Entities;
using Palladium.Entities.Business;

namespace Palladium.ViewModels.HelperClasses
{
    public class CustomLayoutHelper
    {
        public CustomLayoutHelper()
        {
        }

        public DataTable GetMappedImportLayout(int FileType, string SourceFilePath, List<ImportLayoutMapping> ImportExportFieldMappingList)
        {
            var systemFieldValueList = GetImportExportSystemFieldEntityList();
            DataTable returnResult = new DataTable();

            switch (FileType)
            {
                case (int)TransactionFileTypes.Excel:
                case (int)TransactionFileTypes.ExcelXlsx:
                    foreach (var systemField in systemFieldValueList.OrderBy(x => x.FieldIndex))
                    {
                        returnResult.Columns.Add(new DataColumn(systemField.FieldName));
                    }

                    // The second argument is true for both Excel types; the third is true only for
                    // TransactionFileTypes.Excel and false for ExcelXlsx.
                    DataTable sourceFileData = CommonFunctions.GetDataTableFromExcel(SourceFilePath, true, FileType == (int)TransactionFileTypes.Excel ? true : false);

                    if (sourceFileData != null && sourceFileData.Rows.Count > 0)
                    {
                        foreach (DataRow dRow in sourceFileData.Rows)
                        {
                            DataRow newDataRow = returnResult.NewRow();

                            foreach (var maapingField in ImportExportFieldMappingList)
                            {
                                // Mappings with a blank DestField are skipped. System field names
                                // are unique, so the inner loop fills at most one column per
                                // mapping, and a later mapping to the same DestField overwrites an
                                // earlier one.
                                if (!String.IsNullOrWhiteSpace(maapingField.DestField))
                                {
                                    foreach (var systemField in systemFieldValueList.Where(x => x.FieldName == maapingField.DestField).OrderBy(x => x.FieldIndex))
                                    {
                                        // The DataRow indexer throws ArgumentException when the
                                        // sheet has no column named SourceField.
                                        newDataRow[systemField.FieldName] = dRow[maapingField.SourceField];
                                    }
                                }
                            }

                            returnResult.Rows.Add(newDataRow);
                        }
                    }
                    break;
                case (int)TransactionFileTypes.CSV:
                case (int)TransactionFileTypes.TXT:

                    foreach (var systemField in systemFieldValueList.OrderBy(x => x.FieldIndex))
                    {
                        returnResult.Columns.Add(new DataColumn(systemField.FieldName));
                    }

                    var adta = File.ReadAllLines(SourceFilePath);
                    // An empty file gives a table with columns but no rows.
                    if (adta.Length > 0)
                    {
                        for (int i = (FileType == (int)TransactionFileTypes.CSV) ? 1 : 0; i < adta.Count(); i++)
                        {
                            // Values are picked by SourceFieldId after a plain split on commas,
                            // and an index past a line's last value throws
                            // IndexOutOfRangeException. Mappings with a blank DestField match no
                            // column here and add nothing.
                            var rowdata = adta[i].Split(',');
                            DataRow newDataRow = returnResult.NewRow();

                            foreach (var maapingField in ImportExportFieldMappingList)
                            {
                                foreach (var systemField in systemFieldValueList.Where(x => x.FieldName == maapingField.DestField).OrderBy(x => x.FieldIndex))
                                {
                                    newDataRow[systemField.FieldName] = (string)rowdata[maapingField.SourceFieldId];
                                }
                            }

                            returnResult.Rows.Add(newDataRow);
                        }
                    }
                    break;

                default:
                    return new DataTable();
            }

            return returnResult;
        }

        public List<ImportExportSystemFieldEntity> GetImportExportSystemFieldEntityList()
        {
            // A fresh list is built on every call. FieldName is both the DataTable column name and
            // the key matched against DestField. Date, Statement Description and Amount are the
            // only entries with IsOptional false.
            List<ImportExportSystemFieldEntity> systemFieldValueList = new List<ImportExportSystemFieldEntity>()
            {
                new ImportExportSystemFieldEntity { FieldIndex = 1, FieldName = "Date", IsOptional = false },
                new ImportExportSystemFieldEntity { FieldIndex = 2, FieldName = "Statement Description", IsOptional = false },
                new ImportExportSystemFieldEntity { FieldIndex = 3, FieldName = "Comment", IsOptional = true },
                new ImportExportSystemFieldEntity { FieldIndex = 4, FieldName = "Amount", IsOptional = false },
                new ImportExportSystemFieldEntity { FieldIndex = 5, FieldName = "Transaction Type", IsOptional = true },
                new ImportExportSystemFieldEntity { FieldIndex = 6, FieldName = "Account Type", IsOptional = true },
                new ImportExportSystemFieldEntity { FieldIndex = 7, FieldName = "Account Number", IsOptional = true },
                new ImportExportSystemFieldEntity { FieldIndex = 8, FieldName = "Tax Code", IsOptional = true },
                new ImportExportSystemFieldEntity { FieldIndex = 9, FieldName = "Reference", IsOptional = true }
            };

            return systemFieldValueList;
        }
    }
}
