' Describes the SpeedDialGroupMember table, whose rows hang off SpeedDialGroup through
' SpeedDialGroupGUID and carry a byte Position and a Number string. GetFields builds the column
' list once into a field shared by all instances. DBFields, the default indexer, Fn and SQLJoin
' all resolve names through that shared list. Only GUID is made unique and no index is created.
' The foreign key is added through SpeedDialGroup.RelateToSpeedDialGroupGuid, so both tables have
' to be present in the DataSet first.
Imports Unique.Utilities
Imports System.Data
Imports Unique.Meta

Namespace Schema
    Public Class SpeedDialGroupMember
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim DBSchemaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties

            DBSchemaProperties.ActionClass.Add("Switch")

            Return DBSchemaProperties
        End Function

        Public Shared ReadOnly Property TblName() As String
            Get
                Return "SpeedDialGroupMember"
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SpeedDialGroupMember.TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            ' The local collection shadows the shared m_DbFields; it is stored only by DBFields,
            ' keyed by each Fields member name.
            Dim m_DbFields As New DBFieldCollection
            '========================================================================================
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' SpeedDialGroup.GUIDRelationship ties this column to SpeedDialGroup.GUID at the
            ' metadata level; the DataSet constraint is created separately in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SpeedDialGroupGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ContextDependant, SpeedDialGroup.GUIDRelationship, , , ""))
            ' Position is typed as Byte, so it can only hold 0 through 255.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Position.ToString, True, GetType(Byte), , Utilities.DbFieldDefault.ContextDependant, , , , ""))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Number.ToString, True, GetType(System.String), 50, Utilities.DbFieldDefault.ContextDependant, , , , ""))
            ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.RequestId.ToString, False, GetType(Guid), p_fieldDescription:="The Request Id of the speed dial group member (named by the client's set management)."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Once filled on first access, the shared list is reused by every instance and is never
        ''' rebuilt here.
        ''' </summary>
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is unique; unlike SpeedDialGroup there is no composite constraint, so Position
        ''' and Number are not constrained within a group.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))

        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Delete and update rules stay at their Rule.None defaults, so removing a group does
            ' not cascade to its members.
            SpeedDialGroup.RelateToSpeedDialGroupGuid(dsNew, Me.TableName, Fn(Fields.SpeedDialGroupGUID))
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            '===========================================================================================================
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Field Name
        ''' </summary>
        Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.Position, True) yields "SpeedDialGroupMember." followed by
                ' the Position field's PermName.
                Dim fld_name As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    Return TableName & "." & fld_name
                Else
                    Return fld_name
                End If
            End Get
        End Property


        ''' <summary>
        ''' Nothing is inserted between the parts, so the Operator string carries any spacing the
        ''' SQL needs.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds a comparison with Operator, with Value appended as given.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Both properties are constants: visibility is always True and the description is always
        ''' empty.
        ''' </summary>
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

        '========================================================================================
        Private Shared m_DbFields As DBFieldCollection
        '========================================================================================
        ''' <summary>
        ''' Technical Description
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Each member name is the key GetFields registers, so the enum and the field list
            ''' change together.
            ''' </summary>
            GUID
            SpeedDialGroupGUID
            Position
            Number
            ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
            RequestId
        End Enum

    End Class
End Namespace
