' Defines the CiscoMobilityUserId table for the schema framework, with a GUID key, the owning
' SwitchGUID and one Mobility_User_Id string per row. The field list is built lazily by DBFields.
' The two constraint methods run against a DataSet that already contains the TblName table.
Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Store a user mobilityUserID list for use in the Cisco SyncWrapper
    ''' </summary>
    Public Class CiscoMobilityUserId

        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        Public Enum Fields
            GUID
            SwitchGUID
            Mobility_User_Id

        End Enum


        ''' <summary>Changes Prior to description.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim col As New List(Of Utility.ChangeSchemaItem)
            ' Records "User_Id" against the current Mobility_User_Id column name, with a date
            ' attached.
            col.Add(New Utility.ChangeSchemaItem("User_Id", Fields.Mobility_User_Id.ToString, #5/28/2020#))
            Return col
        End Function


        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Built fresh on each call, with SetManagement as the only ActionClass entry.
            Dim col As New Unique.Meta.DBSchema.MetaSchemaProperties
            col.ActionClass.Add("SetManagement")
            Return col

        End Function
        Private Function GetFields() As DBFieldCollection

            ' Sets the backing field directly as well as returning it, so the DBFields getter
            ' stores the same collection.
            m_DbFields = New DBFieldCollection

            ' Set Table Relationship
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Hidden, , , , "Relates to the switch that this relates to."))
            ' Mobility_User_Id is the only String column and the only one given 64 after its type.
            m_DbFields.Add(New DBField(TableName, Fields.Mobility_User_Id.ToString, True, GetType(String), 64, DbFieldDefault.Hidden, , , , "Name for Standard Sets"))

            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' The second unique constraint covers SwitchGUID and Mobility_User_Id together: one id
            ' per switch, though the same id may appear under another switch.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Mobility_User_Id))

        End Sub

        ''' <summary>
        ''' Passes Rule.Cascade then Rule.None to Switch.RelateToGroupGUID for the SwitchGUID
        ''' column.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relationship with Switch
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Goes through DBFields, so reading an item builds the collection if needed.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Description() As String
            Get
                Return "Mobility User ID used for the Cisco Sync."
            End Get
        End Property

        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.SwitchGUID, True) returns "CiscoMobilityUserId.SwitchGUID"; the default
        ''' returns "SwitchGUID".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim p_Str As String

                p_Str = WhichField.ToString
                If IncludeTableInName = True Then
                    p_Str = TableName & "." & p_Str
                End If

                Return p_Str

            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Cached per instance after the first read.
        ''' </summary>
        ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public Const TblName As String = "CiscoMobilityUserId"
    End Class

End Namespace
