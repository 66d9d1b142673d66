Partial Public Class dsDrabeTra
    Inherits Global.System.Data.DataSet

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class AllocationModeRow
        Inherits Global.System.Data.DataRow

        Private tableAllocationMode As AllocationModeDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableAllocationMode = CType(Me.Table, AllocationModeDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AllocationModeKey() As Integer
            Get
                Return CType(Me(Me.tableAllocationMode.AllocationModeKeyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableAllocationMode.AllocationModeKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AllocationKey() As Integer
            Get
                Try
                    Return CType(Me(Me.tableAllocationMode.AllocationKeyColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AllocationKey' in table 'AllocationMode' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableAllocationMode.AllocationKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TYPE() As String
            Get
                Try
                    Return CType(Me(Me.tableAllocationMode.TYPEColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TYPE' in table 'AllocationMode' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableAllocationMode.TYPEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SKIPFLAG() As Boolean
            Get
                Try
                    Return CType(Me(Me.tableAllocationMode.SKIPFLAGColumn), Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SKIPFLAG' in table 'AllocationMode' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Boolean)
                Me(Me.tableAllocationMode.SKIPFLAGColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SKIPSTARTDT() As Date
            Get
                Try
                    Return CType(Me(Me.tableAllocationMode.SKIPSTARTDTColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SKIPSTARTDT' in table 'AllocationMode' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableAllocationMode.SKIPSTARTDTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property SKIPENDDT() As Date
            Get
                Try
                    Return CType(Me(Me.tableAllocationMode.SKIPENDDTColumn), Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SKIPENDDT' in table 'AllocationMode' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Date)
                Me(Me.tableAllocationMode.SKIPENDDTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AllocationRow() As AllocationRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Allocation_Mode")), AllocationRow)
            End Get
            Set(ByVal value As AllocationRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Allocation_Mode"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsAllocationKeyNull() As Boolean
            Return Me.IsNull(Me.tableAllocationMode.AllocationKeyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetAllocationKeyNull()
            Me(Me.tableAllocationMode.AllocationKeyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTYPENull() As Boolean
            Return Me.IsNull(Me.tableAllocationMode.TYPEColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTYPENull()
            Me(Me.tableAllocationMode.TYPEColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSKIPFLAGNull() As Boolean
            Return Me.IsNull(Me.tableAllocationMode.SKIPFLAGColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSKIPFLAGNull()
            Me(Me.tableAllocationMode.SKIPFLAGColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSKIPSTARTDTNull() As Boolean
            Return Me.IsNull(Me.tableAllocationMode.SKIPSTARTDTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSKIPSTARTDTNull()
            Me(Me.tableAllocationMode.SKIPSTARTDTColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsSKIPENDDTNull() As Boolean
            Return Me.IsNull(Me.tableAllocationMode.SKIPENDDTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetSKIPENDDTNull()
            Me(Me.tableAllocationMode.SKIPENDDTColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class MoneyRow
        Inherits Global.System.Data.DataRow

        Private tableMoney As MoneyDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableMoney = CType(Me.Table, MoneyDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property MoneyKey() As Integer
            Get
                Return CType(Me(Me.tableMoney.MoneyKeyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableMoney.MoneyKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AllocationKey() As Integer
            Get
                Return CType(Me(Me.tableMoney.AllocationKeyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableMoney.AllocationKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TYPE() As String
            Get
                Try
                    Return CType(Me(Me.tableMoney.TYPEColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TYPE' in table 'Money' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoney.TYPEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Total_Amt() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableMoney.Total_AmtColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOTAL_AMT' in table 'Money' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableMoney.Total_AmtColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ElementType() As String
            Get
                Try
                    Return CType(Me(Me.tableMoney.ElementTypeColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ElementType' in table 'Money' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableMoney.ElementTypeColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AllocationRow() As AllocationRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Allocation_Money")), AllocationRow)
            End Get
            Set(ByVal value As AllocationRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Allocation_Money"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTYPENull() As Boolean
            Return Me.IsNull(Me.tableMoney.TYPEColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTYPENull()
            Me(Me.tableMoney.TYPEColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTotal_AmtNull() As Boolean
            Return Me.IsNull(Me.tableMoney.Total_AmtColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTotal_AmtNull()
            Me(Me.tableMoney.Total_AmtColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsElementTypeNull() As Boolean
            Return Me.IsNull(Me.tableMoney.ElementTypeColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetElementTypeNull()
            Me(Me.tableMoney.ElementTypeColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function GetCarrierRows() As CarrierRow()
            If (Me.Table.ChildRelations("FK_Money_Carrier") Is Nothing) Then
                Return New CarrierRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Money_Carrier")), CarrierRow())
            End If
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class CarrierRow
        Inherits Global.System.Data.DataRow

        Private tableCarrier As CarrierDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCarrier = CType(Me.Table, CarrierDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property CarrierKey() As Integer
            Get
                Return CType(Me(Me.tableCarrier.CarrierKeyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableCarrier.CarrierKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property MoneyKey() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCarrier.MoneyKeyColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MoneyKey' in table 'Carrier' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableCarrier.MoneyKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ID() As String
            Get
                Try
                    Return CType(Me(Me.tableCarrier.IDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ID' in table 'Carrier' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableCarrier.IDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property AMT() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableCarrier.AMTColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AMT' in table 'Carrier' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableCarrier.AMTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ACCT() As String
            Get
                Try
                    Return CType(Me(Me.tableCarrier.ACCTColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ACCT' in table 'Carrier' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableCarrier.ACCTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property PRIORITY() As Integer
            Get
                Try
                    Return CType(Me(Me.tableCarrier.PRIORITYColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PRIORITY' in table 'Carrier' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableCarrier.PRIORITYColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property MoneyRow() As MoneyRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Money_Carrier")), MoneyRow)
            End Get
            Set(ByVal value As MoneyRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Money_Carrier"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsMoneyKeyNull() As Boolean
            Return Me.IsNull(Me.tableCarrier.MoneyKeyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetMoneyKeyNull()
            Me(Me.tableCarrier.MoneyKeyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsIDNull() As Boolean
            Return Me.IsNull(Me.tableCarrier.IDColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetIDNull()
            Me(Me.tableCarrier.IDColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsAMTNull() As Boolean
            Return Me.IsNull(Me.tableCarrier.AMTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetAMTNull()
            Me(Me.tableCarrier.AMTColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsACCTNull() As Boolean
            Return Me.IsNull(Me.tableCarrier.ACCTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetACCTNull()
            Me(Me.tableCarrier.ACCTColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsPRIORITYNull() As Boolean
            Return Me.IsNull(Me.tableCarrier.PRIORITYColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetPRIORITYNull()
            Me(Me.tableCarrier.PRIORITYColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class ContributionsRow
        Inherits Global.System.Data.DataRow

        Private tableContributions As ContributionsDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableContributions = CType(Me.Table, ContributionsDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ContributionsKey() As Integer
            Get
                Return CType(Me(Me.tableContributions.ContributionsKeyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableContributions.ContributionsKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BatchKey() As Integer
            Get
                Try
                    Return CType(Me(Me.tableContributions.BatchKeyColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BatchKey' in table 'Contributions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableContributions.BatchKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property Record_CNT() As Integer
            Get
                Try
                    Return CType(Me(Me.tableContributions.Record_CNTColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RECORD_CNT' in table 'Contributions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableContributions.Record_CNTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TOTAL_AMT() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContributions.TOTAL_AMTColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOTAL_AMT' in table 'Contributions' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContributions.TOTAL_AMTColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property BatchRow() As BatchRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Batch_Contributions")), BatchRow)
            End Get
            Set(ByVal value As BatchRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Batch_Contributions"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsBatchKeyNull() As Boolean
            Return Me.IsNull(Me.tableContributions.BatchKeyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetBatchKeyNull()
            Me(Me.tableContributions.BatchKeyColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsRecord_CNTNull() As Boolean
            Return Me.IsNull(Me.tableContributions.Record_CNTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetRecord_CNTNull()
            Me(Me.tableContributions.Record_CNTColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsTOTAL_AMTNull() As Boolean
            Return Me.IsNull(Me.tableContributions.TOTAL_AMTColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetTOTAL_AMTNull()
            Me(Me.tableContributions.TOTAL_AMTColumn) = Global.System.Convert.DBNull
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function GetContributionRows() As ContributionRow()
            If (Me.Table.ChildRelations("FK_Contributions_Contribution") Is Nothing) Then
                Return New ContributionRow(-1) {}
            Else
                Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Contributions_Contribution")), ContributionRow())
            End If
        End Function
    End Class

    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")> _
    Partial Public Class ContributionRow
        Inherits Global.System.Data.DataRow

        Private tableContribution As ContributionDataTable

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableContribution = CType(Me.Table, ContributionDataTable)
        End Sub

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ContributionKey() As Integer
            Get
                Return CType(Me(Me.tableContribution.ContributionKeyColumn), Integer)
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableContribution.ContributionKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ContributionsKey() As Integer
            Get
                Try
                    Return CType(Me(Me.tableContribution.ContributionsKeyColumn), Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContributionsKey' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Integer)
                Me(Me.tableContribution.ContributionsKeyColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EMPID() As String
            Get
                Try
                    Return CType(Me(Me.tableContribution.EMPIDColumn), String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EMPID' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As String)
                Me(Me.tableContribution.EMPIDColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property TOTAL() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.TOTALColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TOTAL' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.TOTALColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EE() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.EEColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EE' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.EEColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ER() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.ERColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ER' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.ERColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property IRA() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.IRAColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IRA' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.IRAColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property EE_MAN() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.EE_MANColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EE_MAN' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.EE_MANColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ER_MAN() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.ER_MANColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ER_MAN' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.ER_MANColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property LN() As Decimal
            Get
                Try
                    Return CType(Me(Me.tableContribution.LNColumn), Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LN' in table 'Contribution' is DBNull.", e)
                End Try
            End Get
            Set(ByVal value As Decimal)
                Me(Me.tableContribution.LNColumn) = value
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Property ContributionsRow() As ContributionsRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Contributions_Contribution")), ContributionsRow)
            End Get
            Set(ByVal value As ContributionsRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("FK_Contributions_Contribution"))
            End Set
        End Property

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Function IsContributionsKeyNull() As Boolean
            Return Me.IsNull(Me.tableContribution.ContributionsKeyColumn)
        End Function

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
        Public Sub SetContributionsKeyNull()
            Me(Me.tableContribution.ContributionsKeyColumn) = Global.System.Convert.DBNull
        End Sub
    End Class

End Class
