' Defines a table that attaches time frames to work flows. Each row holds a GUID, a WorkFlowGUID
' and a Byte Time_Frame. The (WorkFlowGUID, Time_Frame) pair is unique, and
' RelateToWorkFlowGUIDAndTimeFrame lets other tables point a two-column foreign key at exactly
' that pair. WorkFlowGUID is tied to the WorkFlows table with cascading delete and update, while
' its field definition carries the relationship from WorkFlowMain.GUIDRelationship. Fields are
' built lazily and cached through DBFields.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class WorkFlowTimeFrameAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition
        ''' <summary>
        ''' Tags the table with the single action class WorkOrder.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim o As New Meta.DBSchema.MetaSchemaProperties()
            o.ActionClass.Add("WorkOrder")
            Return o
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid)))
            ' Passes WorkFlowMain.GUIDRelationship() with no custom name, so the default
            ' translated field name is kept.
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString(), True, GetType(Guid), , DbFieldDefault.Empty, WorkFlowMain.GUIDRelationship()))
            ' The Byte type limits Time_Frame to values from 0 through 255.
            m_DbFields.Add(New DBField(TableName, Fields.Time_Frame.ToString(), True, GetType(Byte), , DbFieldDefault.Empty, , , , _
                                          "Provides the current Time Frame for the Work Flow selected."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read calls GetFields; later reads return the same cached collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules: deleting or re-keying a WorkFlows row deletes or updates its
            ' time-frame rows here.
            WorkFlows.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Allows one row per workflow and time frame. For example, a second row with the same
            ' WorkFlowGUID and Time_Frame 3 is rejected, while Time_Frame 4 for that workflow is
            ' accepted. This pair is also the parent key used by RelateToWorkFlowGUIDAndTimeFrame.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.WorkFlowGUID), Fn(Fields.Time_Frame))
        End Sub

        ''' <summary>
        ''' The lookup key is the enum member's name, which must match a name added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Gives the field's PermName, prefixed with TableName and a dot when IncludeTableInName is
        ''' True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = Me.DBFieldItem(WhichField).PermName
                If (IncludeTableInName) Then
                    strName = Me.TableName & "." & strName
                End If
                Return strName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the qualified column, operator and value exactly as given.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Child and parent columns are matched by array position: the workflow column pairs with
        ''' WorkFlowGUID and the time-frame column with Time_Frame. Swapping the arguments would
        ''' pair the wrong columns.
        ''' </summary>
        Friend Shared Sub RelateToWorkFlowGUIDAndTimeFrame(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String,
                                                           ByVal p_WorkFlowGUIDFieldToRelate As String,
                                                           ByVal p_TimeFrameFieldToRelate As String,
                                                           ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)

            Dim wft As New WorkFlowTimeFrameAssoc()
            ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, wft.TableName, New String() {p_WorkFlowGUIDFieldToRelate,
                                                                                                      p_TimeFrameFieldToRelate},
                                                                                        New String() {wft.Fn(Fields.WorkFlowGUID),
                                                                                                      wft.Fn(Fields.Time_Frame)},
                                                                                        DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Visible to users.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides a connection relating Work Flow to Time Frame"
            End Get
        End Property
        Public Enum Fields
            GUID
            WorkFlowGUID
            Time_Frame
        End Enum
    End Class
End Namespace
