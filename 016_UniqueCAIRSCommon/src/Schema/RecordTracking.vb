' Describes the RecordTracking table to the schema framework as two columns, a GUID key and a Byte
' RepairType with a dropdown, and places it in the SystemSettings action class. DBFields builds
' the column definitions on first access and caches them in m_DbFields. DBFieldItem, Fn and
' SQLJoin all read names through that cache. When a DataSet is built, CreateTableConstraints adds
' a unique constraint on GUID; no foreign keys or indexes are added.
Imports Unique.Meta.DBSchema

Namespace Schema
	Partial Public Class RecordTracking
		Implements IClsDatabaseSchema
		Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds new metadata on every call and sets only the action class, with no field locks or
        ''' custom relationships.
        ''' </summary>
        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret = New MetaSchemaProperties()

            ret.ActionClass.Add("SystemSettings")

            Return ret
        End Function
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return RecordTracking.TblName
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection on every call, so callers go through DBFields,
        ''' which calls it only while the cache is empty.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, RecordTracking.Fields.GUID.ToString(), True, GetType(System.Guid), 0))

            ' The column is held in a variable rather than added inline so that a dropdown manager
            ' can be attached before it joins the collection.
            Dim fld = New Unique.Utilities.DBField(Me.TableName, RecordTracking.Fields.RepairType.ToString(), True, GetType(Byte), 0, Unique.Utilities.DbFieldDefault.SystemDefined, , , , "Provides the Repair that the record is related to")

            fld.DropdownManager = New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CESRepairQueue.RepairType))
            m_DbFields.Add(fld)

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The first access builds the definitions, and later accesses return the same
                ' collection instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' dsNew must already hold a table named TableName. The column name is passed without
			' the table prefix because DataTable columns carry bare names.
			Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(RecordTracking.Fields.GUID, IncludeTableInName:=False)})
		End Sub
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As RecordTracking.Fields) As Unique.Utilities.DBField
			Get
				Return Me.DBFields(WhichField.ToString)
			End Get
		End Property

        ''' <summary>
        ''' Goes through DBFieldItem, so the first call builds the field cache if needed. Returns
        ''' the stored PermName, with TableName and a dot in front when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As RecordTracking.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Fn = Me.TableName & "." & Fn
                End If
            End Get
        End Property
        Function SQLJoin(ByVal WhichField As RecordTracking.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return ""
            End Get
        End Property

    End Class
End Namespace
