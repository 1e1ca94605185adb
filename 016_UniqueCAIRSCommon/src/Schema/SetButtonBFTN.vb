' Defines a two-column table that links a set button to a BFTN string of up to 15 characters, with
' sync metadata for set management. DBFields builds the columns on first read into m_DbFields, and
' Fn resolves them through that cache. The table has no GUID column of its own, so the composite
' unique constraint on both columns is its only key, and SetButtonGUID is a foreign key to
' SetButton.
Imports Unique.Meta
Imports Unique.DTO.Table.SetButtonBFTN
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
Partial Public Class SetButtonBFTN
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Sync carries both columns, since together they are the table's unique key.
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim returnObject = New DBSchema.MetaSchemaProperties

        returnObject.ActionClass.Add("SetManagement")
        returnObject.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetButtonGUID))
        returnObject.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.BFTN))
        Return returnObject
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property 'IClsDatabaseSchema.TableName ReadOnly Property

    ''' <summary>
    ''' Both columns get True as the third argument and neither has a default, so both values come
    ''' from the caller.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.SetButtonGUID.ToString,
                                            True, GetType(Guid),,
                                            DbFieldDefault.NoDefault))
        m_DbFields.Add(New DBField(TableName, Fields.BFTN.ToString,
                                            True, GetType(String), 15, DbFieldDefault.NoDefault))
        Return m_DbFields

    End Function 'GetFields

    ''' <summary>
    ''' Pairs SetGUID with the current SetButtonGUID column and a change date, for the
    ''' changed-schema interface.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim ChangesList = New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        Dim temp1 As New Utility.ChangeSchemaItem("SetGUID", SetButtonBFTN.Fields.SetButtonGUID.ToString, New Date(2010, 12, 20))
        ChangesList.Add(temp1)

        Return ChangesList
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields

        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property 'IClsDatabaseSchema.DBFields ReadOnly Property

    ''' <summary>
    ''' Unique on the pair, so one button can hold several BFTNs but never the same one twice; the
    ''' constraint is placed in the Sets filegroup.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim constraintArgs As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
        constraintArgs.SetFieldsToIndex({Fn(Fields.SetButtonGUID), Fn(Fields.BFTN)})
        constraintArgs.FileGroup = "Sets"
        CreateUNIQUEConstraint(constraintArgs)


    End Sub

    ''' <summary>
    ''' The only foreign key points SetButtonGUID at SetButton, using that helper's default rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SetButton.RelateToSetButtonGuid(dsNew, TableName, Fn(Fields.SetButtonGUID))

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property 'DBField(WhichField)  ReadOnly Property

    ''' <summary>
    ''' Uses TblName directly where the other members use TableName; both give the same text, since
    ''' TableName returns TblName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim FieldName As String
            FieldName = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then FieldName = TblName & "." & FieldName
            Return FieldName
        End Get
    End Property 'PermName

    ''' <summary>
    ''' Concatenates the qualified column, the operator and the value exactly as given, adding no
    ''' spacing or quoting.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Table to manage CS1000 BFTNs on Sets"
        End Get

    End Property 'IClsDataDefinition.Description ReadOnly Property

    ''' <summary>
    ''' Returns False, so this table is marked as not visible to users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get

    End Property 'IClsDataDefinition.VisibleToUser ReadOnly Property

End Class 'BFTN
End Namespace
