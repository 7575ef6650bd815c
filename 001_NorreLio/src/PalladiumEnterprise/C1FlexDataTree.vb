Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The FlexGrid that shows a bound data set's table for the approval set-up screens: bound through
''' DataSource/DataMember or SetDataBinding, it raises SetupColumns after each binding so the form
''' can arrange, caption and map the bound columns. Child tables are not nested under their rows.
''' </summary>
Public Class C1FlexDataTree
    Inherits C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>Raised after the grid is bound, with its columns in place.</summary>
    Public Event SetupColumns As EventHandler

    Public Shadows Property DataSource As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)
            MyBase.DataSource = value
            RaiseEvent SetupColumns(Me, EventArgs.Empty)
        End Set
    End Property

    Public Shadows Property DataMember As String
        Get
            Return MyBase.DataMember
        End Get
        Set(ByVal value As String)
            MyBase.DataMember = value
            RaiseEvent SetupColumns(Me, EventArgs.Empty)
        End Set
    End Property

    Public Shadows Sub SetDataBinding(ByVal dataSource As Object, ByVal dataMember As String)
        MyBase.SetDataBinding(dataSource, dataMember)
        RaiseEvent SetupColumns(Me, EventArgs.Empty)
    End Sub

End Class
End Namespace
