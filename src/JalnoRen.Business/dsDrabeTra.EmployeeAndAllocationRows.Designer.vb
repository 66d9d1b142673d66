Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
Partial Public Class dsDrabeTra
	Inherits Global.System.Data.DataSet
	
	Partial Public Class BatchRow
		Inherits Global.System.Data.DataRow
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetContributionsRows() As ContributionsRow()
			If (Me.Table.ChildRelations("FK_Batch_Contributions") Is Nothing) Then
				Return New ContributionsRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Batch_Contributions")),ContributionsRow())
			End If
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetAllocationsRows() As AllocationsRow()
			If (Me.Table.ChildRelations("FK_Batch_Allocations") Is Nothing) Then
				Return New AllocationsRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Batch_Allocations")),AllocationsRow())
			End If
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetEmployeesRows() As EmployeesRow()
			If (Me.Table.ChildRelations("FK_Batch_Employees") Is Nothing) Then
				Return New EmployeesRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Batch_Employees")),EmployeesRow())
			End If
		End Function
	End Class
	
	'''<summary>
	'''Represents strongly named DataRow class.
	'''</summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
	Public Class EmployeesRow
		Inherits Global.System.Data.DataRow
		
		Private tableEmployees As EmployeesDataTable
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
			MyBase.New(rb)
			Me.tableEmployees = CType(Me.Table,EmployeesDataTable)
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property EmployeesKey() As Integer
			Get
				Return CType(Me(Me.tableEmployees.EmployeesKeyColumn),Integer)
			End Get
			Set
				Me(Me.tableEmployees.EmployeesKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property BatchKey() As Integer
			Get
				Try 
					Return CType(Me(Me.tableEmployees.BatchKeyColumn),Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'BatchKey' in table 'Employees' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableEmployees.BatchKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Record_CNT() As Integer
			Get
				Try 
					Return CType(Me(Me.tableEmployees.Record_CNTColumn),Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'RECORD_CNT' in table 'Employees' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableEmployees.Record_CNTColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property BatchRow() As BatchRow
			Get
				Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Batch_Employees")),BatchRow)
			End Get
			Set
				Me.SetParentRow(value, Me.Table.ParentRelations("FK_Batch_Employees"))
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsBatchKeyNull() As Boolean
			Return Me.IsNull(Me.tableEmployees.BatchKeyColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetBatchKeyNull()
			Me(Me.tableEmployees.BatchKeyColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsRecord_CNTNull() As Boolean
			Return Me.IsNull(Me.tableEmployees.Record_CNTColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetRecord_CNTNull()
			Me(Me.tableEmployees.Record_CNTColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetEmployeeRows() As EmployeeRow()
			If (Me.Table.ChildRelations("FK_Employees_Employee") Is Nothing) Then
				Return New EmployeeRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Employees_Employee")),EmployeeRow())
			End If
		End Function
	End Class
	
	'''<summary>
	'''Represents strongly named DataRow class.
	'''</summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
	Public Class EmployeeRow
		Inherits Global.System.Data.DataRow
		
		Private tableEmployee As EmployeeDataTable
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
			MyBase.New(rb)
			Me.tableEmployee = CType(Me.Table,EmployeeDataTable)
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property EmployeeKey() As Integer
			Get
				Return CType(Me(Me.tableEmployee.EmployeeKeyColumn),Integer)
			End Get
			Set
				Me(Me.tableEmployee.EmployeeKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property EmployeesKey() As Integer
			Get
				Try 
					Return CType(Me(Me.tableEmployee.EmployeesKeyColumn),Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'EmployeesKey' in table 'Employee' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableEmployee.EmployeesKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property EMPID() As String
			Get
				If Me.IsEMPIDNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.EMPIDColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.EMPIDColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property SSN() As String
			Get
				If Me.IsSSNNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.SSNColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.SSNColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property LNAME() As String
			Get
				If Me.IsLNAMENull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.LNAMEColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.LNAMEColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property FNAME() As String
			Get
				If Me.IsFNAMENull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.FNAMEColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.FNAMEColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property MI() As String
			Get
				If Me.IsMINull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.MIColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.MIColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property DOB() As Date
			Get
				Try 
					Return CType(Me(Me.tableEmployee.DOBColumn),Date)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'DOB' in table 'Employee' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableEmployee.DOBColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property HireDT() As Date
			Get
				Try 
					Return CType(Me(Me.tableEmployee.HireDTColumn),Date)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'HIREDT' in table 'Employee' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableEmployee.HireDTColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Phone() As String
			Get
				If Me.IsPhoneNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.PhoneColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.PhoneColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Addr1() As String
			Get
				If Me.IsAddr1Null Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.Addr1Column),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.Addr1Column) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Addr2() As String
			Get
				If Me.IsAddr2Null Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.Addr2Column),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.Addr2Column) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Addr3() As String
			Get
				If Me.IsAddr3Null Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.Addr3Column),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.Addr3Column) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property City() As String
			Get
				If Me.IsCityNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.CityColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.CityColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property State() As String
			Get
				If Me.IsStateNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.StateColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.StateColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Zip() As String
			Get
				If Me.IsZipNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.ZipColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.ZipColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Comments() As String
			Get
				If Me.IsCommentsNull Then
					Return String.Empty
				Else
					Return CType(Me(Me.tableEmployee.CommentsColumn),String)
				End If
			End Get
			Set
				Me(Me.tableEmployee.CommentsColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property EmployeesRow() As EmployeesRow
			Get
				Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Employees_Employee")),EmployeesRow)
			End Get
			Set
				Me.SetParentRow(value, Me.Table.ParentRelations("FK_Employees_Employee"))
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsEmployeesKeyNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.EmployeesKeyColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetEmployeesKeyNull()
			Me(Me.tableEmployee.EmployeesKeyColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsEMPIDNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.EMPIDColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetEMPIDNull()
			Me(Me.tableEmployee.EMPIDColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsSSNNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.SSNColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetSSNNull()
			Me(Me.tableEmployee.SSNColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsLNAMENull() As Boolean
			Return Me.IsNull(Me.tableEmployee.LNAMEColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetLNAMENull()
			Me(Me.tableEmployee.LNAMEColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsFNAMENull() As Boolean
			Return Me.IsNull(Me.tableEmployee.FNAMEColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetFNAMENull()
			Me(Me.tableEmployee.FNAMEColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsMINull() As Boolean
			Return Me.IsNull(Me.tableEmployee.MIColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetMINull()
			Me(Me.tableEmployee.MIColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsDOBNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.DOBColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetDOBNull()
			Me(Me.tableEmployee.DOBColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsHireDTNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.HireDTColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetHireDTNull()
			Me(Me.tableEmployee.HireDTColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsPhoneNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.PhoneColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetPhoneNull()
			Me(Me.tableEmployee.PhoneColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAddr1Null() As Boolean
			Return Me.IsNull(Me.tableEmployee.Addr1Column)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAddr1Null()
			Me(Me.tableEmployee.Addr1Column) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAddr2Null() As Boolean
			Return Me.IsNull(Me.tableEmployee.Addr2Column)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAddr2Null()
			Me(Me.tableEmployee.Addr2Column) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAddr3Null() As Boolean
			Return Me.IsNull(Me.tableEmployee.Addr3Column)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAddr3Null()
			Me(Me.tableEmployee.Addr3Column) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsCityNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.CityColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetCityNull()
			Me(Me.tableEmployee.CityColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsStateNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.StateColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetStateNull()
			Me(Me.tableEmployee.StateColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsZipNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.ZipColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetZipNull()
			Me(Me.tableEmployee.ZipColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsCommentsNull() As Boolean
			Return Me.IsNull(Me.tableEmployee.CommentsColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetCommentsNull()
			Me(Me.tableEmployee.CommentsColumn) = Global.System.Convert.DBNull
		End Sub
	End Class
	
	'''<summary>
	'''Represents strongly named DataRow class.
	'''</summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
	Public Class AllocationsRow
		Inherits Global.System.Data.DataRow
		
		Private tableAllocations As AllocationsDataTable
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
			MyBase.New(rb)
			Me.tableAllocations = CType(Me.Table,AllocationsDataTable)
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AllocationsKey() As Integer
			Get
				Return CType(Me(Me.tableAllocations.AllocationsKeyColumn),Integer)
			End Get
			Set
				Me(Me.tableAllocations.AllocationsKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property BatchKey() As Integer
			Get
				Try 
					Return CType(Me(Me.tableAllocations.BatchKeyColumn),Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'BatchKey' in table 'Allocations' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocations.BatchKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property Record_CNT() As Integer
			Get
				Try 
					Return CType(Me(Me.tableAllocations.Record_CNTColumn),Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'RECORD_CNT' in table 'Allocations' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocations.Record_CNTColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property BatchRow() As BatchRow
			Get
				Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Batch_Allocations")),BatchRow)
			End Get
			Set
				Me.SetParentRow(value, Me.Table.ParentRelations("FK_Batch_Allocations"))
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsBatchKeyNull() As Boolean
			Return Me.IsNull(Me.tableAllocations.BatchKeyColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetBatchKeyNull()
			Me(Me.tableAllocations.BatchKeyColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsRecord_CNTNull() As Boolean
			Return Me.IsNull(Me.tableAllocations.Record_CNTColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetRecord_CNTNull()
			Me(Me.tableAllocations.Record_CNTColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetAllocationRows() As AllocationRow()
			If (Me.Table.ChildRelations("FK_Allocations_Allocation") Is Nothing) Then
				Return New AllocationRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Allocations_Allocation")),AllocationRow())
			End If
		End Function
	End Class
	
	'''<summary>
	'''Represents strongly named DataRow class.
	'''</summary>
	<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
	Public Class AllocationRow
		Inherits Global.System.Data.DataRow
		
		Private tableAllocation As AllocationDataTable
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
			MyBase.New(rb)
			Me.tableAllocation = CType(Me.Table,AllocationDataTable)
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AllocationKey() As Integer
			Get
				Return CType(Me(Me.tableAllocation.AllocationKeyColumn),Integer)
			End Get
			Set
				Me(Me.tableAllocation.AllocationKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AllocationsKey() As Integer
			Get
				Try 
					Return CType(Me(Me.tableAllocation.AllocationsKeyColumn),Integer)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'AllocationsKey' in table 'Allocation' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocation.AllocationsKeyColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property EMPID() As String
			Get
				Try 
					Return CType(Me(Me.tableAllocation.EMPIDColumn),String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'EMPID' in table 'Allocation' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocation.EMPIDColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AgentID() As String
			Get
				Try 
					Return CType(Me(Me.tableAllocation.AgentIDColumn),String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'AGENTID' in table 'Allocation' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocation.AgentIDColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AGENT_FNAME() As String
			Get
				Try 
					Return CType(Me(Me.tableAllocation.AGENT_FNAMEColumn),String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'AGENT_FNAME' in table 'Allocation' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocation.AGENT_FNAMEColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AGENT_LNAME() As String
			Get
				Try 
					Return CType(Me(Me.tableAllocation.AGENT_LNAMEColumn),String)
				Catch e As Global.System.InvalidCastException
					Throw New Global.System.Data.StrongTypingException("The value for column 'AGENT_LNAME' in table 'Allocation' is DBNull.", e)
				End Try
			End Get
			Set
				Me(Me.tableAllocation.AGENT_LNAMEColumn) = value
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Property AllocationsRow() As AllocationsRow
			Get
				Return CType(Me.GetParentRow(Me.Table.ParentRelations("FK_Allocations_Allocation")),AllocationsRow)
			End Get
			Set
				Me.SetParentRow(value, Me.Table.ParentRelations("FK_Allocations_Allocation"))
			End Set
		End Property
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAllocationsKeyNull() As Boolean
			Return Me.IsNull(Me.tableAllocation.AllocationsKeyColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAllocationsKeyNull()
			Me(Me.tableAllocation.AllocationsKeyColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsEMPIDNull() As Boolean
			Return Me.IsNull(Me.tableAllocation.EMPIDColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetEMPIDNull()
			Me(Me.tableAllocation.EMPIDColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAgentIDNull() As Boolean
			Return Me.IsNull(Me.tableAllocation.AgentIDColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAgentIDNull()
			Me(Me.tableAllocation.AgentIDColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAGENT_FNAMENull() As Boolean
			Return Me.IsNull(Me.tableAllocation.AGENT_FNAMEColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAGENT_FNAMENull()
			Me(Me.tableAllocation.AGENT_FNAMEColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function IsAGENT_LNAMENull() As Boolean
			Return Me.IsNull(Me.tableAllocation.AGENT_LNAMEColumn)
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Sub SetAGENT_LNAMENull()
			Me(Me.tableAllocation.AGENT_LNAMEColumn) = Global.System.Convert.DBNull
		End Sub
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetMoneyRows() As MoneyRow()
			If (Me.Table.ChildRelations("FK_Allocation_Money") Is Nothing) Then
				Return New MoneyRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Allocation_Money")),MoneyRow())
			End If
		End Function
		
		<Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
		Public Function GetAllocationModeRows() As AllocationModeRow()
			If (Me.Table.ChildRelations("FK_Allocation_Mode") Is Nothing) Then
				Return New AllocationModeRow(-1) {}
			Else
				Return CType(MyBase.GetChildRows(Me.Table.ChildRelations("FK_Allocation_Mode")),AllocationModeRow())
			End If
		End Function
	End Class
	
End Class
