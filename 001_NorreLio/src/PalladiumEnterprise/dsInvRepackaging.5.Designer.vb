Namespace NorreLio.PalladiumEnterprise
Partial Public Class dsInvRepackaging
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblInvRepackDocDTRow
        Inherits Global.System.Data.DataRow
        
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalWeightNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDocDT.decTotalWeightColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalWeightNull()
            Me(Me.tabletblInvRepackDocDT.decTotalWeightColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrLocNameNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDocDT.strLocNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrLocNameNull()
            Me(Me.tabletblInvRepackDocDT.strLocNameColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblInvRepackDocRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblInvRepackDoc As tblInvRepackDocDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvRepackDoc = CType(Me.Table,tblInvRepackDocDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strRepackDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.strRepackDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strRepackDocID' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.strRepackDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intRepackDocID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.intRepackDocIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intRepackDocID' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.intRepackDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngInvTrackID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.lngInvTrackIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngInvTrackID' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.lngInvTrackIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngJourID() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.lngJourIDColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngJourID' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.lngJourIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteSystemDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.dteSystemDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteSystemDate' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.dteSystemDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dteJournalDate() As Date
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.dteJournalDateColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dteJournalDate' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.dteJournalDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strUserName() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.strUserNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strUserName' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.strUserNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strComment() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.strCommentColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strComment' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.strCommentColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalWeightOriginal() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.decTotalWeightOriginalColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotalWeightOriginal' in table 'tblInvRepackDoc' is DBNull.",  _
                            e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.decTotalWeightOriginalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property decTotalWeightRepackaged() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.decTotalWeightRepackagedColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'decTotalWeightRepackaged' in table 'tblInvRepackDoc' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.decTotalWeightRepackagedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intDept() As Long
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDoc.intDeptColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intDept' in table 'tblInvRepackDoc' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDoc.intDeptColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrRepackDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.strRepackDocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrRepackDocIDNull()
            Me(Me.tabletblInvRepackDoc.strRepackDocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintRepackDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.intRepackDocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintRepackDocIDNull()
            Me(Me.tabletblInvRepackDoc.intRepackDocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngInvTrackIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.lngInvTrackIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngInvTrackIDNull()
            Me(Me.tabletblInvRepackDoc.lngInvTrackIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngJourIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.lngJourIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngJourIDNull()
            Me(Me.tabletblInvRepackDoc.lngJourIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteSystemDateNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.dteSystemDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteSystemDateNull()
            Me(Me.tabletblInvRepackDoc.dteSystemDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdteJournalDateNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.dteJournalDateColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdteJournalDateNull()
            Me(Me.tabletblInvRepackDoc.dteJournalDateColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrUserNameNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.strUserNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrUserNameNull()
            Me(Me.tabletblInvRepackDoc.strUserNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrCommentNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.strCommentColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrCommentNull()
            Me(Me.tabletblInvRepackDoc.strCommentColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalWeightOriginalNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.decTotalWeightOriginalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalWeightOriginalNull()
            Me(Me.tabletblInvRepackDoc.decTotalWeightOriginalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsdecTotalWeightRepackagedNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.decTotalWeightRepackagedColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetdecTotalWeightRepackagedNull()
            Me(Me.tabletblInvRepackDoc.decTotalWeightRepackagedColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintDeptNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDoc.intDeptColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintDeptNull()
            Me(Me.tabletblInvRepackDoc.intDeptColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Public Class tblInvRepackDocDTPrjRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblInvRepackDocDTPrj As tblInvRepackDocDTPrjDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvRepackDocDTPrj = CType(Me.Table,tblInvRepackDocDTPrjDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strRepackDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTPrj.strRepackDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strRepackDocID' in table 'tblInvRepackDocDTPrj' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTPrj.strRepackDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As ULong
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTPrj.intLineNoColumn),ULong)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intLineNo' in table 'tblInvRepackDocDTPrj' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTPrj.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strProjNumber() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTPrj.strProjNumberColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strProjNumber' in table 'tblInvRepackDocDTPrj' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTPrj.strProjNumberColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngID() As ULong
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTPrj.lngIDColumn),ULong)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngID' in table 'tblInvRepackDocDTPrj' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTPrj.lngIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrRepackDocIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDocDTPrj.strRepackDocIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrRepackDocIDNull()
            Me(Me.tabletblInvRepackDocDTPrj.strRepackDocIDColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsintLineNoNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDocDTPrj.intLineNoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetintLineNoNull()
            Me(Me.tabletblInvRepackDocDTPrj.intLineNoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsstrProjNumberNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDocDTPrj.strProjNumberColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetstrProjNumberNull()
            Me(Me.tabletblInvRepackDocDTPrj.strProjNumberColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IslngIDNull() As Boolean
            Return Me.IsNull(Me.tabletblInvRepackDocDTPrj.lngIDColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetlngIDNull()
            Me(Me.tabletblInvRepackDocDTPrj.lngIDColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblInvRepackDocDTSerialRow
        Inherits Global.System.Data.DataRow
        
        Private tabletblInvRepackDocDTSerial As tblInvRepackDocDTSerialDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvRepackDocDTSerial = CType(Me.Table,tblInvRepackDocDTSerialDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property lngID() As ULong
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTSerial.lngIDColumn),ULong)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'lngID' in table 'tblInvRepackDocDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTSerial.lngIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property strRepackDocID() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTSerial.strRepackDocIDColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'strRepackDocID' in table 'tblInvRepackDocDTSerial' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTSerial.strRepackDocIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property intLineNo() As ULong
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTSerial.intLineNoColumn),ULong)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'intLineNo' in table 'tblInvRepackDocDTSerial' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTSerial.intLineNoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property bitOriginalItem() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblInvRepackDocDTSerial.bitOriginalItemColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bitOriginalItem' in table 'tblInvRepackDocDTSerial' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblInvRepackDocDTSerial.bitOriginalItemColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
End Namespace
