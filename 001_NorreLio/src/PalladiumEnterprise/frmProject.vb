' Holds one piece of a Windows Forms form, declaring only fields: grid and tab controls the form's
' code can handle events from, project and file state, and editing and loading flags.
Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmProject
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabPage19 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents flxStages As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxParentStages As C1.Win.C1FlexGrid.C1FlexGrid

    Dim strAutoSearch As String
    Dim strProjNumberInDB As String
    ''' <summary>
    ''' Declared with no As clause, so it is typed Object.
    ''' </summary>
    Friend CenterID

    'for mandatory fields
    Private dicMandatoryFields As Dictionary(Of String, Boolean)

    Friend oFileList As List(Of clFile)

    ''' <summary>
    ''' The single As clause applies to both names, so each is a Boolean.
    ''' </summary>
    Private blnFOEdit, blnFOFEdit As Boolean
    Friend dtFO As DataTable

    Friend blnIsloading As Boolean

End Class
End Namespace
