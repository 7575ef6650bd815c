Imports System.Threading
Imports NorreLio.Palladium.Common.Database

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Reinstalls the company's views, functions and stored procedures from the program's database
''' script (frmDataCheck's "Reinstall Stored Procedures"), on the company connection, on the thread
''' that calls DoUpdate. The status goes to the progress dialog; a failure is kept in
''' LastException; UpdateFinishedEvent is set either way.
''' </summary>
Public Class RunOCXUpdateScripts

    Public ParentForm As Form
    Public lblErrorHolder As frmProgressDialog
    Public UpdateFinishedEvent As ManualResetEvent
    Public LastException As Exception

    Public Sub DoUpdate()
        Try
            Dim oDBOpts As New clDBOpts(mSystemVariables.cn, clDBOpts.PalladiumApplication.Enterprise)
            SetStatus("Running Script Views")
            oDBOpts.RunScriptViews()
            SetStatus("Running Script Functions")
            oDBOpts.RunScriptFunctions()
            SetStatus("Running Script Stored Procedures")
            oDBOpts.RunScriptSPs()
        Catch ex As Exception
            LastException = ex
        Finally
            If UpdateFinishedEvent IsNot Nothing Then UpdateFinishedEvent.Set()
        End Try
    End Sub

    Private Sub SetStatus(ByVal strText As String)
        If lblErrorHolder Is Nothing Then Return
        If lblErrorHolder.InvokeRequired Then
            lblErrorHolder.BeginInvoke(New Action(Sub() lblErrorHolder.lblStatus.Text = strText))
        Else
            lblErrorHolder.lblStatus.Text = strText
        End If
    End Sub

End Class
End Namespace
