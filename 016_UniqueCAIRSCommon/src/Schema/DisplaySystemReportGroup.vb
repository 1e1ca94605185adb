' Defines the schema for named report groups, each tied to a display key, that
' DisplaySystemReportField rows belong to. Columns are built once through GetFields and cached by
' DBFields, and DBFieldItem and Fn resolve column names from that cache. CreateTableConstraints
' makes GUID unique and each report name unique per display key. RelateToGUID lets other tables
' point a foreign key at this table's GUID.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Partial Public Class DisplaySystemReportGroup : Implements IClsDatabaseSchema, IClsDataDefinition

        Public Enum Fields
            GUID
            Display_Key
            Report_Name
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p As New Meta.DBSchema.MetaSchemaProperties
            With p
                .ActionClass.Add("SystemSettings")
            End With
            Return p
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            With m_DbFields
                .Add(New Utilities.DBField(TableName, DisplaySystemReportGroup.Fields.GUID.ToString, True, GetType(Guid)))
                .Add(New Utilities.DBField(TableName, DisplaySystemReportGroup.Fields.Display_Key.ToString, True, GetType(String), 100, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "The display that this report is for."))
                .Add(New Utilities.DBField(TableName, DisplaySystemReportGroup.Fields.Report_Name.ToString, True, GetType(String), 50, Utilities.DbFieldDefault.Null, Nothing, Nothing, Utilities.DBField.SqlAggregateType.None, "The name of the report."))
            End With
            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the collection on the first read only; later reads reuse the same
                ' instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(DisplaySystemReportGroup.Fields.GUID)})
            ' A report name may occur only once per display key. Two Monthly reports for the same
            ' key violate this rule, but the same name under two different keys is allowed.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(DisplaySystemReportGroup.Fields.Display_Key), Fn(DisplaySystemReportGroup.Fields.Report_Name)})
        End Sub

        ''' <summary>
        ''' Left empty because this table references no other table; incoming links, such as the one
        ''' from DisplaySystemReportField, are made through RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As DisplaySystemReportGroup.Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)

            End Get
        End Property

        Public Overloads Function Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Dim ReturnValue As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                ReturnValue = TableName & "." & ReturnValue
            End If
            Return ReturnValue
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Reports that are available for all users that have access to data for a given display key within the system."
            End Get
        End Property

        ''' <summary>
        ''' Returns False, whereas DisplaySystemReportField returns True for the same property.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Shared, so callers need no instance. It creates a temporary instance only to read this
        ''' table's name and the GUID column name through Fn. It then asks ADOMod to create a key
        ''' from the caller's table and column to that GUID, using the delete and update rules the
        ''' caller passes.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim sg As New DisplaySystemReportGroup
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sg.TableName, p_GUIDFieldToRelate, sg.Fn(DisplaySystemReportGroup.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

    End Class

End Namespace
