/*
 * Saves the form setup screen in a fixed order. It first tests each template path on
 * CurrentFormsSets for a file on disk and asks the user whether to go on whenever one is missing.
 * It then stores the form set and rewrites the sales order, invoice and receipt document rows and
 * the label rows from the lists shown on screen. Last it calls SavePTBLSettings and closes the
 * window. Each save is awaited before the next starts, and SaveSet runs before both stores are
 * rewritten. The document store and the label store each get a delete call with false before their
 * rows are added and one with true afterwards.
 */
using Palladium.Entities;
using Palladium.ViewModels.HelperClasses;
using Palladium.Common.Shared;
using System;
using Microsoft.VisualBasic;
using Constants = Microsoft.VisualBasic.Constants;
using Palladium.CustomControls;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using System.IO;
using System.Windows.Controls;


namespace Palladium.ViewModels.ControlPanel
{
    public partial class FormSetupViewModel : BaseViewModel
    {
        #region Save Data
        /// <summary>
        /// Runs on the UI thread as an async void handler, so the try block must cover every await
        /// below. Otherwise a failing save would escape to the dispatcher instead of reaching the
        /// error dialog.
        /// </summary>
        public async void SaveData()
        {
            //Check Files Separatly
            try
            {
                // Each template path is checked the same way. A null or zero-length path means no
                // template is set and is skipped without a prompt. A non-empty path that does not
                // exist on disk raises a Yes/No warning.
                if (CurrentFormsSets.PO != null && CurrentFormsSets.PO.Length > 0)
                {
                    // File.Exists returns false for paths the process cannot read or that are
                    // malformed, so those also trigger the warning rather than an exception.
                    if (!System.IO.File.Exists(CurrentFormsSets.PO))
                    {
                        // Every prompt in this sequence has the same layout: the message for that
                        // path, then Environment.NewLine, then a fixed question, with the
                        // application product name as the title.
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            // Answering No stops the whole save before anything is written,
                            // because all file checks run ahead of SaveSet. Answering Yes moves on
                            // to the next check, so several missing files produce several prompts
                            // in this fixed order.
                            return;
                        }
                    }
                }
                // PI is tested only after PO has passed or been accepted. Each later block has
                // this same shape with its own path property and its own message, so the order of
                // the blocks is the order in which the user sees the prompts.
                if (CurrentFormsSets.PI != null && CurrentFormsSets.PI.Length > 0)
                {
                    // File.Exists also returns false when the path names a directory. A relative
                    // path is resolved against the process's current directory, so a relative
                    // template path can pass or fail depending on where the application was
                    // started.
                    if (!System.IO.File.Exists(CurrentFormsSets.PI))
                    {
                        // MessageBox.Show is modal and returns only once the user answers, so no
                        // later check and no save runs while this prompt is open.
                        if (MessageBox.Show(ExceptionMessage.FormSetupPIFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            // Returning here also skips SetPrinterData, every save and
                            // eventCloseWindow. The window stays open with the edited values still
                            // in place, so the user can correct the path and save again.
                            return;
                        }
                    }
                }
                // A path made only of spaces has a non-zero Length and so is not skipped. No file
                // is found for it, and the prompt appears.
                if (CurrentFormsSets.DN != null && CurrentFormsSets.DN.Length > 0)
                {
                    // A check never changes CurrentFormsSets. When the user accepts a missing
                    // file, the path is saved exactly as entered.
                    if (!System.IO.File.Exists(CurrentFormsSets.DN))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupDNFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.DA != null && CurrentFormsSets.DA.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.DA))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupDAFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // HP here and HPCS further down are separate properties with separate checks and
                // messages, so a problem with one says nothing about the other.
                if (CurrentFormsSets.HP != null && CurrentFormsSets.HP.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.HP))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupHPFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // ST is tested before STBBF and STSLS. If all three are missing, the ST prompt
                // comes first, and a No there means the other two are never checked in that run.
                if (CurrentFormsSets.ST != null && CurrentFormsSets.ST.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.ST))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupSTFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.STBBF != null && CurrentFormsSets.STBBF.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.STBBF))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupSTBBFFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // STSLS is checked on its own, after ST and STBBF, and has its own message.
                if (CurrentFormsSets.STSLS != null && CurrentFormsSets.STSLS.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.STSLS))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupSTSLSFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // OSOS sits between STSLS and RC. Its position affects only the order of the
                // prompts.
                if (CurrentFormsSets.OSOS != null && CurrentFormsSets.OSOS.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.OSOS))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupOSOSFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.RC != null && CurrentFormsSets.RC.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.RC))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupRCFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // RM is tested here and RMApproved much later. If both files are missing, the user
                // answers two prompts at different points in the sequence.
                if (CurrentFormsSets.RM != null && CurrentFormsSets.RM.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.RM))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupRMFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // The POS-prefixed paths follow one after another, from POS to POSMR, each with
                // its own message.
                if (CurrentFormsSets.POS != null && CurrentFormsSets.POS.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POS))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSSO != null && CurrentFormsSets.POSSO.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSSO))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSSOFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSSQ != null && CurrentFormsSets.POSSQ.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSSQ))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSSQFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSLB != null && CurrentFormsSets.POSLB.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSLB))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSLBFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSVP != null && CurrentFormsSets.POSVP.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSVP))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSVPFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSRC != null && CurrentFormsSets.POSRC.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSRC))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSRCFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // POSRCCopy has its own path and message apart from POSRC. A missing copy template
                // is therefore reported even when the POSRC file exists.
                if (CurrentFormsSets.POSRCCopy != null && CurrentFormsSets.POSRCCopy.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSRCCopy))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSRCCopyFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSDE != null && CurrentFormsSets.POSDE.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSDE))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSDEFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSCD != null && CurrentFormsSets.POSCD.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSCD))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSCDFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.POSMR != null && CurrentFormsSets.POSMR.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.POSMR))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupPOSMRFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.RQ != null && CurrentFormsSets.RQ.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.RQ))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupRQFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.RQ != null && CurrentFormsSets.RQ.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.RQ))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupRFQFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.GR != null && CurrentFormsSets.GR.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.GR))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupGRFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // LBL is a path on CurrentFormsSets. It is distinct from the label document rows
                // in LblDocList, which are written to their own store further down.
                if (CurrentFormsSets.LBL != null && CurrentFormsSets.LBL.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.LBL))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupLBLFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.TK != null && CurrentFormsSets.TK.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.TK))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupTKFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.SP != null && CurrentFormsSets.SP.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.SP))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupSPFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.SH != null && CurrentFormsSets.SH.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.SH))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupSHFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // MS and MSLBL are separate paths. MSLBL is tested only after MS has passed or
                // been accepted.
                if (CurrentFormsSets.MS != null && CurrentFormsSets.MS.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.MS))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupMSFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.MSLBL != null && CurrentFormsSets.MSLBL.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.MSLBL))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupMSLBLFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // Collection1, Collection2 and Collection3 each have their own path and message
                // and are tested in numeric order.
                if (CurrentFormsSets.Collection1 != null && CurrentFormsSets.Collection1.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.Collection1))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupCol1FileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.Collection2 != null && CurrentFormsSets.Collection2.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.Collection2))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupCol2FileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.Collection3 != null && CurrentFormsSets.Collection3.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.Collection3))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupCol3FileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // The Inv-prefixed paths, from InvPL through InvBRC, are checked one after
                // another, each with its own message.
                if (CurrentFormsSets.InvPL != null && CurrentFormsSets.InvPL.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvPL))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvPLFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvADJ != null && CurrentFormsSets.InvADJ.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvADJ))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvAdjFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvIntReq != null && CurrentFormsSets.InvIntReq.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvIntReq))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvIntReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }

                // InvIssReq is tested after InvIntReq. A No on the earlier prompt means this path
                // is not tested in that run.
                if (CurrentFormsSets.InvIssReq != null && CurrentFormsSets.InvIssReq.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvIssReq))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvIssReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvTRF != null && CurrentFormsSets.InvTRF.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvTRF))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvTRFReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvWO != null && CurrentFormsSets.InvWO.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvWO))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvWOReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvBTO != null && CurrentFormsSets.InvBTO.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvBTO))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvBTOReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvBT != null && CurrentFormsSets.InvBT.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvBT))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvBTReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.InvBRC != null && CurrentFormsSets.InvBRC.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.InvBRC))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupInvBRCReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // RMApproved is tested apart from RM, which was checked much earlier. Accepting
                // one missing file does not cover the other.
                if (CurrentFormsSets.RMApproved != null && CurrentFormsSets.RMApproved.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.RMApproved))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupRMApprovedReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.Voucher != null && CurrentFormsSets.Voucher.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.Voucher))
                    {
                        // This message is a format string filled with the configured voucher name,
                        // unlike the other messages, which are used as they are.
                        if (MessageBox.Show(string.Format(ExceptionMessage.FormSetupAirReqFileNotFound, SystemVariables.PL_NameVoucher) + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // HPCS is tested well after HP, so the two prompts never appear together.
                if (CurrentFormsSets.HPCS != null && CurrentFormsSets.HPCS.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.HPCS))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupHPCSReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // ManJob and ManWIP are the last two paths tested. Once ManWIP passes or is
                // accepted, no further file prompt can appear and the saving steps begin.
                if (CurrentFormsSets.ManJob != null && CurrentFormsSets.ManJob.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.ManJob))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupManJobReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                if (CurrentFormsSets.ManWIP != null && CurrentFormsSets.ManWIP.Length > 0)
                {
                    if (!System.IO.File.Exists(CurrentFormsSets.ManWIP))
                    {
                        if (MessageBox.Show(ExceptionMessage.FormSetupManWipReqFileNotFound + Environment.NewLine + "Would you like to Continue?", SystemVariables.ApplicationProductName, MessageBoxButton.YesNo, MessageBoxImage.Warning) == MessageBoxResult.No)
                        {
                            return;
                        }
                    }
                }
                // Printer data is only applied from the screen when the global sets are not
                // loaded. When they are loaded, the set is saved with whatever printer values it
                // already holds.
                if (!IsGlobalSetsLoaded) SetPrinterData();

                // The main form set is stored first. If this await throws, none of the document
                // lists below are touched, and the window stays open via the catch.
                await _CurrentFormsSets.SaveSet();
                // The delete with false and the later delete with true bracket the re-adding of
                // the sales order, invoice and receipt documents. Keep both calls and this order
                // around the three loops, or the stored rows will not match the lists shown on
                // screen.
                await _CurrentFormDocSets.DeleteFormDocs(false, IsGlobalSetsLoaded, false);
                // One variable is reused across all three loops. Each iteration assigns a new
                // FormDocsEntity, so no values carry over from the previous row.
                FormDocsEntity entity;
                // A fresh entity is built from each screen row instead of passing the row on, so
                // only the fields copied here are stored. Empty lists simply add nothing.
                foreach (FormDocsEntity SOentity in SODocList)
                {
                    // The loop only reads SOentity and assigns everything to the fresh entity. The
                    // rows bound to the screen are not changed by the save, so a row showing
                    // DEFAULT as its printer still shows it afterwards.
                    entity = new FormDocsEntity();
                    // DocDefault is copied without any check here. SaveSalesOrderDoc and
                    // SalesOrderDocDefaultEntityChanged keep one default per type while the list
                    // is edited, and the stored flags are exactly those on screen.
                    entity.DocDefault = SOentity.DocDefault;
                    // Null Form and Name are stored as empty strings, so the saved row never holds
                    // null in these fields.
                    entity.Form = (SOentity.Form == null) ? string.Empty : SOentity.Form;
                    // GlobalDoc comes from the row, not from IsGlobalSetsLoaded. SaveSalesOrderDoc
                    // gives each new row the global flag that was in force when the row was added.
                    entity.GlobalDoc = SOentity.GlobalDoc;
                    // An empty name does not cause the row to be skipped. The row is written like
                    // any other.
                    entity.Name = (SOentity.Name == null) ? string.Empty : SOentity.Name;
                    // Only the listed descriptions set Type. Any other text, including null,
                    // leaves Type at whatever a new FormDocsEntity starts with, and the row is
                    // still added.
                    switch (SOentity.TypeDescription)
                    {
                        // A C# string switch compares whole strings, ordinally and
                        // case-sensitively. SaveSalesOrderDoc copies TypeDescription from
                        // SalesOrderDocTypeList, so these labels must equal that list's entries
                        // exactly. A text such as "sales order", or one with a trailing space,
                        // would not set Type.
                        case "Sales Order":
                            // The description text itself is not copied to the new entity. Type is
                            // the only thing this loop sets from it.
                            entity.Type = PL_INV_SO_DocType.SalesOrder;
                            break;
                        // The hyphen and capital B of Lay-By must match exactly. Any other
                        // spelling leaves the switch without assigning Type.
                        case "Lay-By":
                            entity.Type = PL_INV_SO_DocType.LayBy;
                            break;
                        case "Sales Quote":
                            entity.Type = PL_INV_SO_DocType.SalesQuote;
                            break;
                        // Credit Request rows are saved from SODocList with the CreditRequest
                        // member. That is a different member from the CREDIT value that
                        // SalesOrderDocNameChange looks for.
                        case "Credit Request":
                            entity.Type = PL_INV_SO_DocType.CreditRequest;
                            break;
                        // Each case sets Type once and leaves the switch. The labels are all
                        // different, so the order of the cases has no effect.
                        case "Freehand Quote":
                            entity.Type = PL_INV_SO_DocType.FreeHandQuote;
                            break;
                    }
                    // vbTextCompare makes this a case-insensitive match, so "DEFAULT", "Default"
                    // and "default" all mean no explicit printer and are stored as an empty
                    // string.
                    if (Strings.StrComp(SOentity.Printer, "DEFAULT", Constants.vbTextCompare) == 0)
                    {
                        entity.Printer = string.Empty;
                    }
                    else
                    {
                        // A null Printer does not equal "DEFAULT" under StrComp, so it lands here
                        // and is also stored as an empty string. Both routes therefore give empty
                        // for the default printer.
                        entity.Printer = (SOentity.Printer == null) ? string.Empty : SOentity.Printer;
                    }
                    // Each add is awaited in turn, so rows are written in list order. A failure
                    // part way through leaves earlier rows written and jumps to the catch.
                    await _CurrentFormDocSets.AddFormDocSet(entity);
                }
                // Invoice documents follow the same copy, type-mapping and printer rules as the
                // sales order loop, but with their own set of descriptions.
                foreach (FormDocsEntity InvEntity in InvDocList)
                {
                    // Invoice rows are built only after every sales order row has been awaited,
                    // and still inside the same delete pair. Both lists therefore reach the
                    // document store before its closing delete.
                    entity = new FormDocsEntity();
                    // As with sales orders, the invoice default flag is stored as it stands on
                    // screen. Nothing here checks that each invoice type has a default.
                    entity.DocDefault = InvEntity.DocDefault;
                    entity.Form = (InvEntity.Form == null) ? string.Empty : InvEntity.Form;
                    entity.GlobalDoc = InvEntity.GlobalDoc;
                    entity.Name = (InvEntity.Name == null) ? string.Empty : InvEntity.Name;
                    // The descriptions recognised here are disjoint from those in the other loops.
                    // A row whose text is not listed keeps the default Type.
                    switch (InvEntity.TypeDescription)
                    {
                        // Sales Invoice and Sales Invoice Copy are separate labels. The switch
                        // compares whole strings, so the shorter text never matches a copy row and
                        // each kind gets its own member.
                        case "Sales Invoice":
                            entity.Type = PL_INV_SO_DocType.SalesInvoice;
                            break;
                        case "Sales Invoice Copy":
                            entity.Type = PL_INV_SO_DocType.SalesInvoiceCopy;
                            break;
                        case "Mobile Sales Invoice":
                            entity.Type = PL_INV_SO_DocType.MobileSalesInvoice;
                            break;
                    }
                    // The same case-insensitive "DEFAULT" rule applies, so a default printer is
                    // stored as an empty string.
                    if (Strings.StrComp(InvEntity.Printer, "DEFAULT", Constants.vbTextCompare) == 0)
                    {
                        entity.Printer = string.Empty;
                    }
                    else
                    {
                        // Any other printer text is stored unchanged. The name is not checked
                        // against the installed printers.
                        entity.Printer = (InvEntity.Printer == null) ? string.Empty : InvEntity.Printer;
                    }
                    // A failing invoice add jumps straight to the catch. It skips the receipt
                    // loop, both closing deletes, the label rows and SavePTBLSettings.
                    await _CurrentFormDocSets.AddFormDocSet(entity);
                }
                // Receipt documents use the same rules. Only the two receipt descriptions set
                // Type.
                foreach (FormDocsEntity ReceiptEntity in ReceiptDocList)
                {
                    // Receipt rows come last of the three document lists and are copied from
                    // ReceiptDocList into fresh entities in the same way.
                    entity = new FormDocsEntity();
                    entity.DocDefault = ReceiptEntity.DocDefault;
                    entity.Form = (ReceiptEntity.Form == null) ? string.Empty : ReceiptEntity.Form;
                    entity.GlobalDoc = ReceiptEntity.GlobalDoc;
                    entity.Name = (ReceiptEntity.Name == null) ? string.Empty : ReceiptEntity.Name;
                    // Only the exact texts "Receipt" and "Receipt Copy", with that case, set a
                    // receipt Type.
                    switch (ReceiptEntity.TypeDescription)
                    {
                        case "Receipt":
                            entity.Type = PL_INV_SO_DocType.Receipt;
                            break;
                        case "Receipt Copy":
                            entity.Type = PL_INV_SO_DocType.ReceiptCopy;
                            break;
                    }
                    // The same case-insensitive "DEFAULT" rule applies. Null also ends up as an
                    // empty string.
                    if (Strings.StrComp(ReceiptEntity.Printer, "DEFAULT", Constants.vbTextCompare) == 0)
                    {
                        entity.Printer = string.Empty;
                    }
                    else
                    {
                        // A named receipt printer is kept exactly as the screen row holds it.
                        entity.Printer = (ReceiptEntity.Printer == null) ? string.Empty : ReceiptEntity.Printer;
                    }
                    // This is the last add before the closing delete. Once it completes, every row
                    // from all three lists has been handed to the document store.
                    await _CurrentFormDocSets.AddFormDocSet(entity);
                }
                // This is the closing call of the pair opened before the sales order loop. It must
                // run after all three lists have been added.
                await _CurrentFormDocSets.DeleteFormDocs(true, IsGlobalSetsLoaded, false);


                // Label documents are kept in a separate store and use a delete pair of their own,
                // which takes one fewer argument than the document store's pair.
                await _CurrentLabelFormDocSets.DeleteFormDocs(false, IsGlobalSetsLoaded);
                // Label rows carry no type, so there is no description mapping here. Only default
                // flag, form, global flag, name and printer are copied.
                FormLabelDocsEntity lblEntity;
                // The label loop starts only after the document store's closing delete has
                // completed. The two stores are rewritten one after the other and never overlap.
                foreach (FormLabelDocsEntity PLentity in LblDocList)
                {
                    // Label rows use FormLabelDocsEntity, a separate type from FormDocsEntity.
                    // lblEntity gets a new instance for each row, so no values carry over between
                    // rows.
                    lblEntity = new FormLabelDocsEntity();
                    // DocDefault is copied as it stands. Nothing in this loop checks that any
                    // label row is marked as the default.
                    lblEntity.DocDefault = PLentity.DocDefault;
                    // Null Form and Name become empty strings, matching the document rows.
                    lblEntity.Form = (PLentity.Form == null) ? string.Empty : PLentity.Form;
                    // GlobalDoc is taken from each label row, as with the document rows.
                    // IsGlobalSetsLoaded reaches the label store only through the two delete
                    // calls.
                    lblEntity.GlobalDoc = PLentity.GlobalDoc;
                    lblEntity.Name = (PLentity.Name == null) ? string.Empty : PLentity.Name;
                    // A printer written as any case of "DEFAULT", or left null, is stored as an
                    // empty string.
                    if (Strings.StrComp(PLentity.Printer, "DEFAULT", Constants.vbTextCompare) == 0)
                    {
                        lblEntity.Printer = string.Empty;
                    }
                    else
                    {
                        // A named label printer is stored exactly as the screen row holds it, with
                        // no check against the installed printers.
                        lblEntity.Printer = (PLentity.Printer == null) ? string.Empty : PLentity.Printer;
                    }
                    // Adds are awaited one by one in list order.
                    await _CurrentLabelFormDocSets.AddFormDocSet(lblEntity);
                }
                // This closing call must follow the label adds, just as the document pair does.
                await _CurrentLabelFormDocSets.DeleteFormDocs(true, IsGlobalSetsLoaded);

                // These settings are saved last, after both document stores. An exception here
                // leaves the form set and document rows already written.
                await SavePTBLSettings();

                // The window closes only when every check passed or was accepted and every awaited
                // save completed. Both an early No and any exception leave it open.
                eventCloseWindow(true);
            }
            catch (Exception ex)
            {
                // Any exception from the checks or saves ends up here. Writes already awaited
                // before the failure are not undone by this handler.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
        #endregion
    }
}
