' Prepares the forms-setup window when it loads. It labels the voucher fields with the configured
' voucher name and calls LoadTheForm. It then hides printer tabs and selectors when global sets
' are loaded, and hides delivery-advice controls when delivery advices are not taken from sales
' orders. If a spell-check dictionary is configured, it turns on live spell checking for the
' document message boxes. Finally it measures the screen DPI and rescales fonts for one scaling
' range.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.Resources
Imports NorreLio.PalladiumEnterprise.Classes
Imports PalLockCL
Imports NorreLio.Palladium.Common.DataDefinitions
Imports System.Windows.Forms
Imports NorreLio.Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmFormsSetup
    Inherits System.Windows.Forms.Form

    Private Sub frmFormLocations_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Both labels use the configured voucher name plus a colon, so the captions follow the
        ' system's own term for vouchers.
        Me.Label23.Text = mSystemVariables.PL_NameVoucher & ":"
        Me.Label25.Text = mSystemVariables.PL_NameVoucher & ":"

        ' Runs before the tab and control hiding below. Removing a page from TabPages only takes
        ' it out of view, so LoadTheForm's work on those controls still happens.
        LoadTheForm()

        ' With global sets loaded, every printer tab is removed and the separate invoice,
        ' sales-order, label and collection printer selectors are hidden.
        If blnGlobalSetsLoaded = True Then
            Me.TabControl1.TabPages.Remove(Me.tpgPrintersREC)
            Me.TabControl1.TabPages.Remove(Me.tpgPrintersPay)
            Me.TabControl1.TabPages.Remove(Me.tpgWHPrinters)
            Me.TabControl1.TabPages.Remove(Me.tpgInventoryPrinters)
            Me.TabControl1.TabPages.Remove(Me.tpgManufacturingPrinters)
            Me.TabControl1.TabPages.Remove(Me.tpgPOSPrinters)
            Me.lblInvDocPrinter.Visible = False
            Me.cboInvDocPrinter.Visible = False
            Me.chkInvDocPrinterDefault.Visible = False

            Me.lblSODocPrinter.Visible = False
            Me.cboSODocPrinter.Visible = False
            Me.chkSODocPrinterDefault.Visible = False

            Me.gbxColPrinters.Visible = False

            Me.lblLabelDocPrinter.Visible = False
            Me.cboLabelDocPrinter.Visible = False
            Me.chkLabelDocPrinterDefault.Visible = False


        End If

        ' The empty Catch swallows any failure in spell-checker setup, including a bad dictionary
        ' path, so the form still opens, just without spell checking.
        Try
            If Settings.mSysVariables.PL_CurrentSpellCheckDictionary <> Settings.mEnums.PL_SpellCheckMode.None Then
                C1SpellChecker1.SetActiveSpellChecking(txtPayMessagePI, True)
                C1SpellChecker1.SetActiveSpellChecking(txtPayMessagePO, True)
                C1SpellChecker1.SetActiveSpellChecking(txtPayMessagePQ, True)

                C1SpellChecker1.SetActiveSpellChecking(txtPayMessageDN, True)

                C1SpellChecker1.SetActiveSpellChecking(txtPayMessagePY, True)
                C1SpellChecker1.SetActiveSpellChecking(txtPayMessagePYA, True)

                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageSI, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageDA, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageSO, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageSQ, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageFQ, True)

                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageCN, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageCR, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageRC, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageCL, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessagePL, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageST, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageOverdueInvoices, True)

                C1SpellChecker1.SetActiveSpellChecking(txtWHMessageGRV, True)
                C1SpellChecker1.SetActiveSpellChecking(txtWHMessageSP, True)
                C1SpellChecker1.SetActiveSpellChecking(txtWHMessagePS, True)
                C1SpellChecker1.SetActiveSpellChecking(txtWHMessageMF, True)
                C1SpellChecker1.SetActiveSpellChecking(txtWHMessageBL, True)
                C1SpellChecker1.SetActiveSpellChecking(txtRecMessageOSOS, True)

                ' The main dictionary is looked up in the application's startup folder, while
                ' custom words go to one CustomDict.dct file in the user's local application data.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & Settings.mSysFunctions.GetCurrentDictionaryFileName()

                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) _
                    & "\CustomDict.dct"
            End If
        Catch ex As Exception

        End Try

        ' When delivery advices are not created from sales orders, the delivery-advice tab and its
        ' document number, finder and printer controls are hidden together.
        If mSystemVariables.PL_DAFromSO = False Then
            Me.TabControl2.TabPages.Remove(Me.tpgDelAdvice)
            Me.lblDocDA.Visible = False
            Me.txtDA.Visible = False
            Me.cmdFindDA.Visible = False
            Me.lblPrinterDA.Visible = False
            Me.cboDA.Visible = False
            Me.chkDA.Visible = False
        End If

        Dim dpiX As Integer
        Dim dpiY As Integer
        ' With Option Strict Off, the Single DpiX and DpiY values are converted to Integer
        ' implicitly and rounded.
        Using g As Drawing.Graphics = Me.CreateGraphics
            dpiX = g.DpiX
            dpiY = g.DpiY
        End Using

        ' Only DPI strictly between 100 and 125 triggers resizing. For example, 120 (125% scaling)
        ' passes, while 96 and 144 are left unchanged.
        If 100 < dpiX And 125 > dpiX Then
            Dim preCach As New List(Of String)
            Dim resize As New FontResize
            ' A fresh empty list is passed on each load.
            FontResize.ChangeFontSize(Me, preCach)
        End If

    End Sub

End Class
End Namespace
