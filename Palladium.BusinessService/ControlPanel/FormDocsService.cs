using System;
using System.Collections.Generic;
using Palladium.Entities;

namespace Palladium.BusinessService.ControlPanel
{
    /// <summary>
    /// The forms each document type prints with (tblFormsDocs; label forms in tblFormsLabelDocs):
    /// global sets for every machine, local ones for this machine (clFormDocSets in 001).
    /// </summary>
    public class FormDocsService : ServiceBase
    {
        private const string Map = "bitGlobal=GlobalDoc";

        /// <summary>
        /// With pIsDisplayAll the global and this machine's forms of the type (None = 0: every type;
        /// from 5 on: that type and the ones after it); else the global or this machine's set.
        /// </summary>
        public IEnumerable<FormDocsEntity> GetFormDocs(bool pGlobalDoc, PL_INV_SO_DocType pType, bool pIsDisplayAll)
        {
            int type = (int)pType;
            string where;
            if (pIsDisplayAll)
                where = (type == 0 ? "" : type >= 5 ? "intType >= @SQType AND " : "intType = @SQType AND ") + "(strMachine = @SQMachName OR (strMachine IS NULL OR strMachine = '')) ORDER BY intType, bitGlobal, strName";
            else
                where = "bitGlobal = @SQbitGlobal" + (pGlobalDoc ? "" : " AND strMachine = @SQMachName") + " ORDER BY intType, strName";
            return Query<FormDocsEntity>("SELECT * FROM tblFormsDocs WHERE " + where, new { SQType = type, SQMachName = Environment.MachineName, SQbitGlobal = pGlobalDoc }, Map);
        }

        public string AddFormDocSet(FormDocsEntity pRequestEntity)
        {
            Execute("INSERT INTO tblFormsDocs (bitGlobal, strMachine, strName, intType, strForm, strPrinter, bitDocDefault) VALUES (@SQbitGlobal, @SQMachName, @SQstrName, @SQintType, @SQstrForm, @SQstrPrinter, @SQbitDocDefault)",
                new { SQbitGlobal = pRequestEntity.GlobalDoc, SQMachName = pRequestEntity.GlobalDoc ? null : Environment.MachineName, SQstrName = pRequestEntity.Name, SQintType = pRequestEntity.Type, SQstrForm = pRequestEntity.Form, SQstrPrinter = pRequestEntity.Printer, SQbitDocDefault = pRequestEntity.DocDefault });
            return Success;
        }

        public string AddLabelDocSet(FormDocsEntity pRequestEntity)
        {
            Execute("INSERT INTO tblFormsLabelDocs (bitGlobal, strMachine, strName, strForm, strPrinter, bitDocDefault) VALUES (@SQbitGlobal, @SQMachName, @SQstrName, @SQstrForm, @SQstrPrinter, @SQbitDocDefault)",
                new { SQbitGlobal = pRequestEntity.GlobalDoc, SQMachName = pRequestEntity.GlobalDoc ? null : Environment.MachineName, SQstrName = pRequestEntity.Name, SQstrForm = pRequestEntity.Form, SQstrPrinter = pRequestEntity.Printer, SQbitDocDefault = pRequestEntity.DocDefault });
            return Success;
        }

        /// <summary>
        /// The dirty case drops the local forms whose name has no global form; else the global set
        /// or this machine's local set goes.
        /// </summary>
        public string DeleteFormDocsSet(bool pIsDirtyFormDocsSet, bool pIsGlobalDoc, bool isLabelDocs = false)
        {
            string table = isLabelDocs ? "tblFormsLabelDocs" : "tblFormsDocs";
            if (pIsDirtyFormDocsSet)
                Execute("DELETE FROM " + table + " WHERE bitGlobal = 0 AND strName NOT IN (SELECT strName FROM " + table + " WHERE bitGlobal = 1)");
            else
                Execute("DELETE FROM " + table + " WHERE bitGlobal = @SQbitGlobal" + (pIsGlobalDoc ? "" : " AND strMachine = @SQMachName"), new { SQbitGlobal = pIsGlobalDoc, SQMachName = Environment.MachineName });
            return Success;
        }
    }
}
