' Defines the table whose rows each link one cross connect to one terminal at a Position, along
' with three optional display columns. DBFields builds the columns once per instance, and
' DBFieldItem, Fn and SQLJoin map Fields members to stored names through that collection.
' CreateForeignKeyConstraints needs the CrossConnect and Terminal tables already in the DataSet.
' RelateToCrossTerminalGUID and GUIDRelationship let other tables refer to a row by its GUID.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CoreBase.Root
Imports Unique.Meta.DBSchema

Namespace Global.Unique.CAIRS.Common.Schema

    Partial Public Class CrossTerminal
        Implements IClsDatabaseSchema, IClsDataDefinition

        Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret = New Meta.DBSchema.MetaSchemaProperties
            ret.ActionClass.Add("ConnectionGroup")
            Return ret
        End Function

#Region "CrossTerminal Schema"

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' A NewGUID default gives each row its own key. This column is the parent of
            ' RelateToCrossTerminalGUID and the only column with a unique constraint.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.NewGUID))

            ' Both links carry relationship metadata: CrossConnect.GUIDRelationship keys on the
            ' cross connect's GUID with Floor as its extra field, and Terminal.GUIDRelationship
            ' does the same for the terminal.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.CrossConnectGUID.ToString, True, GetType(System.Guid), , , CrossConnect.GUIDRelationship, , , "Identifies the Cross Connect."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.TerminalGUID.ToString, True, GetType(System.Guid), , , Terminal.GUIDRelationship, , , "Identifies the Terminal."))

            ' As an Int16, Position ranges from -32768 to 32767. CreateIndexes pairs it with
            ' CrossConnectGUID.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Position.ToString, True, GetType(System.Int16), , , , , , "Allows connectivity to sort in the order it was entered."))

            ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling; ConnectivityTerminalList selects them.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.DisplayPath.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The path shown for the terminal entry (named by the client's connectivity control)."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.DisplayPhysical.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The physical location shown for the terminal entry (named by the client's connectivity control)."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.UserComment.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The user comment on the terminal entry (named by the client's connectivity control)."))
            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Cascade on both rules, so deleting a cross connect removes its terminal entries and
            ' a changed GUID is copied in. Terminal uses Rule.None, so deleting or re-keying a
            ' terminal does not cascade into these rows.
            CrossConnect.RelateToCrossConnectGUID(dsNew, TableName, Fn(Fields.CrossConnectGUID), Rule.Cascade, Rule.Cascade)
            Terminal.RelateToTerminalGUID(dsNew, TableName, Fn(Fields.TerminalGUID, False), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' Because of the column order, one cross connect's entries sit together in the index,
            ' sorted by Position.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CrossConnectGUID, False), Fn(Fields.Position, False))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.TerminalGUID, False))

        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Only GUID is unique, so a terminal or a Position value may repeat under the same
            ' cross connect.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))

        End Sub

        Default ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim ret = Me.DBFieldItem(WhichField).PermName

                If IncludeTableInName Then ret = Me.TableName & "." & ret

                Return ret

            End Get
        End Property

        Function SQLJoin(WhichField As Fields,
                     ByVal [Operator] As String,
                     ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#End Region

#Region "Foreign Key Relationships"

        ''' <summary>
        ''' Builds a single-column foreign key from another table's column to this table's GUID. A
        ''' fresh instance supplies the table and column names, because Fn and TableName are
        ''' instance members.
        ''' </summary>
        Friend Shared Sub RelateToCrossTerminalGUID(ByVal p_dsNew As DataSet,
                                                    ByVal p_TableToRelate As String,
                                                    ByVal p_FieldToRelate As String,
                                                    ByVal DeleteRule As Rule,
                                                    ByVal UpdateRule As Rule
                                        )

            Dim tbl As New CrossTerminal
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew,
                                                     p_TableToRelate,
                                                     tbl.TableName,
                                                     p_FieldToRelate,
                                                     tbl.Fn(CrossTerminal.Fields.GUID, False),
                                                     DeleteRule,
                                                      ,
                                                     UpdateRule)
        End Sub

        ''' <summary>
        ''' Relationship metadata keyed on GUID, with Position as the single extra field.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tbl As New CrossTerminal
            Return New DBField.SchemaRelationship(tbl,
                                                  Fields.GUID.ToString,
                                                  New String() {Fields.Position.ToString})
        End Function
#End Region

#Region "Description (None)"
        ''' <summary>
        ''' Constant metadata: VisibleToUser always returns True, and Description never changes.
        ''' </summary>
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ReadOnly Property Description As String
            Get
                Return "Identifies the Cross Connect and the Terminal. Provides information about Position."
            End Get
        End Property
#End Region

        ''' <summary>
        ''' InTerminalGuid, PositionNumber, Frame and Sequence have no DBField because GetFields
        ''' never adds them. Renaming any member renames the column it defines, since GetFields uses
        ''' ToString of each member.
        ''' </summary>
        Public Enum Fields
            GUID
            CrossConnectGUID
            TerminalGUID
            Position
            InTerminalGuid
            PositionNumber
            Frame
            Sequence
            ' Columns the client's FacilitiesConnectivityControl names; nullable, session-8 ruling.
            DisplayPath
            DisplayPhysical
            UserComment
        End Enum
    End Class
End Namespace
