Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta
Namespace Schema


    Partial Public Class TDMToVoipLookupItems
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

#Region "Table Declarations"
        ''' <summary>
        ''' Member names are passed through ToString as the field names and as the lookup keys used
        ''' by DBFieldItem, so renaming a member renames the field.
        ''' </summary>
        Public Enum Fields
            GUID
            TDMToVoipLookupMainGuid
            DN
            MACAddress
            SetType
            ''' <summary>
            ''' The brackets only escape the name; the member is used as Fields.Switch and the field
            ''' is named Switch.
            ''' </summary>
            [Switch]
            IPAddress
            Features
            Description
            Misc1
            Misc2
            Misc3
            Misc4
            Misc5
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
            ' Holds the GUID of the owning set in TDMToVoipLookupMain; CreateForeignKeyConstraints
            ' links this field to that table.
            m_DbFields.Add(New DBField(TableName, Fields.TDMToVoipLookupMainGuid.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.DN.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.MACAddress.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.SetType.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Switch.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.IPAddress.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Features.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Misc1.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Misc2.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Misc3.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Misc4.ToString, True, GetType(String), 250))
            m_DbFields.Add(New DBField(TableName, Fields.Misc5.ToString, True, GetType(String), 250))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The collection is built once on first access and reused afterwards.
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

            ' Only GUID is unique here, so the same DN or MACAddress may appear more than once,
            ' within one set or across sets.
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

                ' Assigning to the property name sets the return value, so without
                ' IncludeTableInName the bare PermName is returned. With it, the result is
                ' TableName, a dot, then that name.
                Fn = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    Return TableName & "." & Fn
                End If

            End Get

        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            ' Returns the qualified field name, Operator and Value as passed. For "T.DN" and
            ' "=" and "@dn" the result is "T.DN=@dn".
            Return Fn(WhichField, True) & [Operator] & Value

        End Function

#End Region

#Region "Table Relationships"

        Public ReadOnly Property Description() As String
            Get
                Return "Table for storing spreadsheet rows associated to TDM to Voip Association Sets"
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
            ' Links each row to its owning set through TDMToVoipLookupMainGuid, using the default
            ' Rule.None for both delete and update.
            TDMToVoipLookupMain.RelateToTdmLookupMain(dsNew, TableName, Fn(Fields.TDMToVoipLookupMainGuid))
        End Sub

        ''' <summary>
        ''' A set owns many rows, so the owner key gets a non-unique index rather than a unique
        ''' constraint.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Add any non-unique indexes for the table here.
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.TDMToVoipLookupMainGuid)})
        End Sub

#End Region

    End Class


End Namespace
