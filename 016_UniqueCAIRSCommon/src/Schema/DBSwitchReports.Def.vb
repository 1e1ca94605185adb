' Defines the "Switch Reports" table, which stores named, dated binary report contents for a
' switch together with a size value. Each row points at a switch through SwitchGUID, and
' CreateForeignKeyConstraints adds that link via the Switch class. Only GUID is constrained
' unique, so one switch may hold many reports, even under the same name. DBFields is built on
' first access and backs Fn, DBFieldItem and SQLJoin.
Imports Unique.CUtil
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta.DBSchema

Namespace Schema
Public Class SwitchReports
	Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Fields Definition"
    Public Const TblName As String = "Switch Reports"
    Public Enum Fields
        GUID
        SwitchGUID
        Report_Name
        Report_Date
        Report_Data
        Report_Data_Size
    End Enum
#End Region
#Region "DBFields"
    ''' <summary>
    ''' Cache set by the DBFields getter on first access. GetFields overwrites it each time it runs.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New MetaSchemaProperties
        ret.ActionClass.Add("Switch")
        Return ret
    End Function

    ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, False, p_fieldDefaultValue:=DbFieldDefault.NoDefault, p_dataType:=GetType(Guid)))
		m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:="Identifies the Switch."))
		m_DbFields.Add(New DBField(TableName, Fields.Report_Name.ToString, True, GetType(String), 30, DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:=""))
		' Report_Date is the only column here given DbFieldDefault.CurrentDate. The other columns
		' after GUID use NoDefaultRequired.
		m_DbFields.Add(New DBField(TableName, Fields.Report_Date.ToString, True, GetType(Date), , DbFieldDefault.CurrentDate, bLogChanges:=True, p_fieldDescription:=""))
		' Contents are stored as SqlBinary and the size sits in a separate Integer column. Nothing
		' in this class ties the two together, so writers must keep Report_Data_Size in step with
		' Report_Data.
		m_DbFields.Add(New DBField(TableName, Fields.Report_Data.ToString, False, GetType(System.Data.SqlTypes.SqlBinary), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:=""))
		m_DbFields.Add(New DBField(TableName, Fields.Report_Data_Size.ToString, False, GetType(Integer), , DbFieldDefault.NoDefaultRequired, bLogChanges:=True, p_fieldDescription:=""))
		Return m_DbFields
    End Function
    ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique. SwitchGUID with Report_Name is not constrained, so repeat reports
        ' for one switch are allowed.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Links SwitchGUID to the switch table with Rule.None for both delete and update, so
        ' deleting or rekeying a switch does not cascade to its reports.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)

	End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
		End Get
    End Property
	'''<summary> Returns the PermName for this field (SWNumber) or Table.Field</summary>
	Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			' Goes through DBFields, so this call builds the field collection if it is not yet
			' cached. IncludeTableInName adds "Switch Reports" and a dot in front.
			Fn = DBFields(WhichField.ToString).PermName
			If IncludeTableInName Then Fn = TableName & "." & Fn
		End Get
	End Property
	Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
		' Returns the qualified column name, Operator and Value joined with no separators.
		' Operator must therefore include any spaces the SQL needs.
		SQLJoin = Fn(WhichField, True) & [Operator] & Value
		End Function

    ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property
#End Region
End Class

End Namespace
