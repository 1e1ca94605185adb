Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta
Namespace Schema


    Partial Public Class TDMToVoipTranslationItems

        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

#Region "Table Declarations"
        ''' <summary>
        ''' Member names become field names and DBFieldItem keys through ToString, so renaming a
        ''' member renames the field.
        ''' </summary>
        Public Enum Fields
            GUID
            TDMToVoipTranslationMainGuid
            OriginalValue
            TranslatedValue
        End Enum
#End Region

#Region "Table Definition"


        ''' <summary>
        ''' This function gets the Extended Properties for the table
        ''' </summary>
        ''' <returns>MetaSchemaProperties object</returns>
        ''' <remarks>This function is called automatically, and hands the routine defined Extended Properties.</remarks>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New DBSchema.MetaSchemaProperties
            p.ActionClass.Add("Switch")

            Return p
        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Holds the GUID of the owning set in TDMToVoipTranslationMain;
            ' CreateForeignKeyConstraints links this field to that table.
            m_DbFields.Add(New DBField(TableName, Fields.TDMToVoipTranslationMainGuid.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.OriginalValue.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.TranslatedValue.ToString, True, GetType(String), 250))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' Built once on first access and reused afterwards.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' This function sets up any type of table constraint
        ''' where the functionality is not exposed to the UI.
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks>This is automatically called when a new table is being created</remarks>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so the same OriginalValue may appear more than once, even
            ' within one set.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub


#End Region

#Region "Simple Field Functions"


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                ' Assigning to the property name sets the return value, so the bare PermName is
                ' returned unless IncludeTableInName adds TableName and a dot.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Return TableName & "." & Fn
                End If

            End Get

        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            ' Returns the qualified field name, Operator and Value as passed. For
            ' "T.OriginalValue", "=" and "@v" the result is "T.OriginalValue=@v".
            Return Fn(WhichField, True) & [Operator] & Value

        End Function

#End Region

#Region "Table Relationships"

        Public ReadOnly Property Description() As String
            Get
                Return "Table for storing translated items associated to TDM to Voip Association Sets"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' This function sets up any foreign key constraints
        ''' where the functionality is not exposed to the UI.
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks>This is automatically called when a new table is being created</remarks>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links each pair to its owning set through TDMToVoipTranslationMainGuid, using the
            ' default Rule.None for delete and update.
            TDMToVoipTranslationMain.RelateToTdmTranslationMain(dsNew, TableName, Fn(Fields.TDMToVoipTranslationMainGuid))
        End Sub

        ''' <summary>
        ''' A set owns many pairs, so the owner key gets a non-unique index.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Add any non-unique indexes for the table here.
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.TDMToVoipTranslationMainGuid)})
        End Sub

#End Region

    End Class


End Namespace
