' Defines the parent table for duplicate-call searches, one row per project with a GUID key and a
' start time, and exposes a shared helper that other schema classes use to point a column at that
' key. Columns are built lazily into m_DbFields on first use of DBFields, and Fn reads stored
' names from there. CreateTableConstraints makes GUID unique, which gives the foreign keys created
' through RelateToDuplicateProject a unique parent column; both tables must be in the DataSet when
' the helper runs.
Imports Unique.Cairs.APIBase
Imports Unique.Utilities

Namespace Schema
    Partial Public Class DuplicateCallProject
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition


        Public Sub New()
        End Sub


        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("ActiveCalls")
        End Function

        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property


        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' GUID gets length 0 and an explicit Field_Has_No_Default_Value setting, while
            ' Project_Start_Date is Date typed with a description and no length; both are passed
            ' True as the third argument.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.Field_Has_No_Default_Value))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Project_Start_Date.ToString(), True, GetType(Date), , , , , , "The project start date and time."))
            GetFields = m_DbFields

        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Requires dsNew to already contain this table under TableName.
            Utilities.ADOMod.CreateUniqueConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Creates a temporary instance only to read this table's name and the GUID column's stored
        ''' name, which builds that instance's column list. The caller's table and column, this
        ''' table and column, the two rules and an empty string are then passed to CreateForeignKey;
        ''' DuplicateCall calls this with Cascade for both rules.
        ''' </summary>
        Friend Shared Sub RelateToDuplicateProject(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_duplicatePrjGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim schema As New DuplicateCallProject
            Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, schema.TableName, p_duplicatePrjGUIDFieldToRelate, schema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' The result is the qualified column, Operator, then Value exactly as passed, so the caller
        ''' supplies any quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Description = "This table is for detecting any duplicate project remain in DuplicateCall table which should be erased."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' PrjGUID and PrjStart are not registered by GetFields, so only GUID and
        ''' Project_Start_Date resolve through DBFieldItem and Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            Project_Start_Date
            PrjGUID
            PrjStart
        End Enum
    End Class
End Namespace
