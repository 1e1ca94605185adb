' Defines the column layout, unique constraints, foreign keys and indexes of four tables for an
' ADO.NET DataSet: a field renaming table, a display key to GUID table, and two import detail
' tables for connectivity records. Each class builds its DBField list once, caches it in
' m_DbFields through DBFields, and then resolves column names from its own Fields enum through Fn.
' The constraint and index methods all read dsNew.Tables(TableName), so that table must already be
' in the DataSet. The foreign key methods also need the tables they point to. The two import
' classes share one import status dropdown, built from an enum type.
Namespace Schema
    Partial Public Class CoreFieldName
        Inherits BaseSecurityTable
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region "IClsDatabaseSchema Members"
        ''' <summary>
        ''' Tags the schema with the "Users" action class and returns a fresh MetaSchemaProperties
        ''' on every call, so nothing is cached here.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim mProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            mProperties.ActionClass.Add("Users") 'Used for new development only.
            Return mProperties
        End Function


        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list in the order the columns are added. It is reached through
        ''' DBFields, which caches the result. The same DisplayNameMaxLength value is passed for
        ''' both name columns, so a standard name and its custom replacement share one size limit.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            ' Assigns m_DbFields directly as well as returning it, so the cache is already set
            ' even before DBFields stores the return value.
            m_DbFields = New Unique.Utilities.DBFieldCollection

            'Standard Fields
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Standard_Name.ToString, True, GetType(String), DisplayNameMaxLength))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Custom_Name.ToString, True, GetType(String), DisplayNameMaxLength))

            ' The two columns added above are the only entries in the collection, one for each
            ' member of the Fields enum.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Builds the field list lazily on first access and reuses that same collection afterwards.
        ''' The DBFieldItem and Fn lookups all pass through here.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Puts a unique constraint on Standard_Name, so one standard name can be mapped to at most
        ''' one custom name in a DataSet. If the table is absent from dsNew, dsNew.Tables(TableName)
        ''' yields no table to constrain.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Standard_Name)})
        End Sub

        ''' <summary>
        ''' No foreign keys or indexes are defined for this table; the empty bodies only satisfy
        ''' IClsDatabaseSchema.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Default indexer, so schema(Fields.Custom_Name) returns the DBField whose name matches
        ''' the enum member's text.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Here the column name is simply the enum member's text, with no lookup in DBFields. For
        ''' example, Fn(Fields.Custom_Name, True) gives TableName &amp; ".Custom_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim lReturn As String = WhichField.ToString
                If IncludeTableInName Then
                    lReturn = TableName & "." & lReturn
                End If
                Return lReturn
            End Get
        End Property

        ''' <summary>
        ''' The three parts are joined with nothing added between them, so any spaces around
        ''' Operator must be part of the Operator string passed in.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Produces a table-qualified comparison, for example TableName & ".Custom_Name" &
            ' Operator & Value.
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Used for renaming fields - New development only"
            End Get
        End Property

#End Region

#Region "IClsDataDefinition Members"
        ''' <summary>
        ''' Returns True, which differs from CoreDisplayKey's False for the same property.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

        ''' <summary>
        ''' The member names double as the column names that GetFields registers, so renaming a
        ''' member renames the column.
        ''' </summary>
        Public Enum Fields
            Standard_Name
            Custom_Name
        End Enum
    End Class
    Partial Public Class CoreDisplayKey
        Inherits BaseSecurityTable
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region "IClsDatabaseSchema Members"
        ''' <summary>
        ''' Same meta properties as CoreFieldName: the "Users" action class, in a new object on
        ''' every call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim mProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            mProperties.ActionClass.Add("Users") 'Used for new development only.
            Return mProperties
        End Function


        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' The GUID column gets size 0 and DbFieldDefault.None. Display_Key gets 2000 and a
        ''' description, with the unused optional arguments in between left out.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            'Standard Fields
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.None))
            ' This is the only column here given an explicit description.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Display_Key.ToString, True, GetType(String), 2000, , , , , "The key for the core display field."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Two separate single-column unique constraints rather than one composite. A GUID can
        ''' appear once and a display key can appear once, so the pairing is one to one.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Display_Key)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks up the DBField by the enum member's text, for example "Display_Key".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Like CoreFieldName, this uses the enum text rather than the field's PermName.
        ''' RelateToGUID depends on it for the GUID column name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim lReturn As String = WhichField.ToString
                If IncludeTableInName Then
                    lReturn = TableName & "." & lReturn
                End If
                Return lReturn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Associates the display keys for display customization to guid values."
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Lets other schema classes point a GUID column at this table. It adds a foreign key from
        ''' p_GUIDFieldToRelate in p_TableToRelate to this table's GUID column, using the delete and
        ''' update rules the caller supplies.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' A throwaway instance is created only to read TableName and the GUID column name,
            ' since both are instance members.
            Dim mSchema As New CoreDisplayKey
            ' The empty string fills the argument between the delete rule and the update rule.
            ' Both p_TableToRelate and this table must already exist in p_dsNew.
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, mSchema.TableName, p_GUIDFieldToRelate, mSchema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

#Region "IClsDataDefinition Members"
        ''' <summary>
        ''' Returns False, unlike the other three tables here, which return True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

        Public Enum Fields
            GUID
            Display_Key
        End Enum
    End Class



    Partial Public Class CrossImportDetail
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region "IClsDatabaseSchema Members"
        ''' <summary>
        ''' Grouped under the "ConnectionGroup" action class, as is CrossImportRawDetail.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim mProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            mProperties.ActionClass.Add("ConnectionGroup")
            Return mProperties
        End Function


        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Registers the ten columns from GUID through Import_Notes, in enum order. The remaining
        ''' enum members get no DBField here, so DBFieldItem and Fn have a field definition only for
        ''' those ten. Cached via DBFields.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            'Standard Fields
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.None))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CrossConnectGUID.ToString, True, GetType(System.Guid), , , , , , "The main connectivity record that this relates to."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.TerminalGUID.ToString, True, GetType(System.Guid), , , , , , "The terminal that this connection is located in.  Through the terminal, the building can also be determined."))
            ' Terminal_Position and Path_Position together give the display order: terminals
            ' within a connectivity, then paths within a terminal. They are the second and third
            ' keys of the composite index in CreateIndexes.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Terminal_Position.ToString, False, GetType(Integer), , , , , , "The position of the terminal within the connectivity.  Allows the buildings and terminals to appear in the same order that they were entered within the connectivity."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.ConnectionPathGUID.ToString, False, GetType(System.Guid), , , , , , "The connection path that is used in this part of the connectivity.  Through the connection path, the connection can also be determined."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Path_Position.ToString, False, GetType(Integer), , , , , , "The position of the path within the current terminal.  Allows the paths to be shown in the order they were entered within a terminal."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Channel_Number.ToString, False, GetType(Integer), , , , , , "Defines which channel is being used on the specified path."))
            ' PathUsage.GUIDRelationship is passed in the relationship slot, and
            ' CreateForeignKeyConstraints adds the matching DataSet foreign key to PathUsage.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PathUsageGUID.ToString, False, GetType(System.Guid), , , Unique.CAIRS.Common.Schema.PathUsage.GUIDRelationship, , , "Identifies how the path is being used in the current connectivity."))
            ' Calls CrossImportRawDetail's shared dropdown builder, so both import tables show the
            ' same Import_Status choices from one enum type.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Status.ToString, False, GetType(Byte), , , , , , "Indicates whether this record has been imported or not.", , CrossImportRawDetail.GetImportStatusDropdown))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Notes.ToString, False, GetType(String), , , , , , "Information related to the import of this record provided by the system."))


            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily filled cache. Fn here calls DBFieldItem, which reads this property, so the first
        ''' Fn call also builds the field list.
        ''' </summary>
        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is unique. Several rows may share a CrossConnectGUID, one for each terminal or
        ''' path step.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Adds four foreign keys. The referenced CrossConnect, ConnectionPath, Terminal and
        ''' PathUsage tables must already be in dsNew.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both delete and update, so deleting a CrossConnect row or changing its
            ' key removes or rekeys its detail rows in the DataSet.
            CrossConnect.RelateToCrossConnectGUID(dsNew, Me.TableName, Fn(Fields.CrossConnectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            ' With Rule.None, no change is made to these rows when a connection path, terminal or
            ' path usage row is deleted or rekeyed.
            ConnectionPath.RelateToConnectionPathGUID(dsNew, Me.TableName, Me.Fn(Fields.ConnectionPathGUID), System.Data.Rule.None, System.Data.Rule.None)
            Terminal.RelateToTerminalGUID(dsNew, Me.TableName, Me.Fn(Fields.TerminalGUID), System.Data.Rule.None, System.Data.Rule.None)
            Schema.PathUsage.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.PathUsageGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The composite index (CrossConnectGUID, Terminal_Position, Path_Position) matches how
            ' rows are read back: all steps of one connectivity, ordered by terminal and then by
            ' path. It is non-unique, so repeated positions are allowed.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CrossConnectGUID), Fn(Fields.Terminal_Position), Fn(Fields.Path_Position)})
            ' Single-column indexes follow for each of the other three foreign key columns.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ConnectionPathGUID)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TerminalGUID)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PathUsageGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Core classes, the name comes from the registered DBField's PermName, so it
        ''' goes through DBFields. An enum member with no DBField added in GetFields has no PermName
        ''' to return.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim lReturn As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    lReturn = TableName & "." & lReturn
                End If
                Return lReturn
            End Get
        End Property

        ''' <summary>
        ''' As with the other SQLJoin, nothing is inserted between the name, Operator and Value, so
        ''' the caller supplies any spacing and quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Produces a table-qualified comparison built from the PermName, for example TableName &
            ' ".GUID" & Operator & Value.
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of connectivity that does not meet the validation rules of cairs.net"
            End Get
        End Property

#End Region

#Region "IClsDataDefinition Members"
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

#End Region

        ''' <summary>
        ''' The first ten members line up with the columns in GetFields. The later ones, from
        ''' CrossImportGuid onward, have no column registered in this class.
        ''' </summary>
        Public Enum Fields
            GUID
            CrossConnectGUID
            TerminalGUID
            Terminal_Position
            ConnectionPathGUID
            Path_Position
            Channel_Number
            PathUsageGUID
            Import_Status
            Import_Notes
            CrossImportGuid
            ID
            OfficialName
            Cross
            Comments
            Update
            Path
            CrossConnect
            ConnectedTerminal
            ConnectionPath
            ConnectionGUID
            BuildingSiteGUID
            BuildingGUID
            PathGuid
        End Enum
    End Class
    Partial Public Class CrossImportRawDetail
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

#Region "IClsDatabaseSchema Members"
        ''' <summary>
        ''' Same "ConnectionGroup" action class as CrossImportDetail.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim mProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            mProperties.ActionClass.Add("ConnectionGroup")
            Return mProperties
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Stores names instead of GUIDs for the building, terminal and connection, with sizes 50,
        ''' 30 and 50, plus Connection_Path_Number. SiteGUID is the only lookup GUID besides
        ''' CrossConnectGUID and PathUsageGUID.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            'Standard Fields
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Unique.Utilities.DbFieldDefault.None))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.CrossConnectGUID.ToString, True, GetType(System.Guid), , , , , , "The main connectivity record that this relates to."))
            ' SiteGUID uses DbFieldDefault.DbDefaultValue with size 0. It is tied to Site through
            ' Site.GUIDRelationship(Nothing, False) and backed by the Site foreign key and index
            ' added below.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.DbDefaultValue, Site.GUIDRelationship(Nothing, False), , , "The site that is related to this building and connection.")) 'Value was previously calculated but is now pulling from raw table.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Building_Name.ToString, True, GetType(String), 50, , , , , "The building that this connection is located in.  Through the terminal, the building can also be determined."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Terminal_Name.ToString, False, GetType(String), 30, , , , , "The terminal that this connection is located in."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Terminal_Position.ToString, False, GetType(Integer), , , , , , "The position of the terminal within the connectivity.  Allows the buildings and terminals to appear in the same order that they were entered within the connectivity."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Connection_Name.ToString, False, GetType(String), 50, , , , , "The connection path that is used in this part of the connectivity.  Through the connection path, the connection can also be determined."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Connection_Path_Number.ToString, False, GetType(Integer), , , , , , "Connection path number."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Path_Position.ToString, False, GetType(Integer), , , , , , "The position of the path within the current terminal.  Allows the paths to be shown in the order they were entered within a terminal."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Channel_Number.ToString, False, GetType(Integer), , , , , , "Defines which channel is being used on the specified path."))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.PathUsageGUID.ToString, False, GetType(System.Guid), , , Unique.CAIRS.Common.Schema.PathUsage.GUIDRelationship, , , "Identifies how the path is being used in the current connectivity."))
            ' Uses the shared GetImportStatusDropdown defined in this class, the same one
            ' CrossImportDetail uses.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Status.ToString, False, GetType(Byte), , , , , , "Indicates whether this record has been imported or not.", , GetImportStatusDropdown))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Notes.ToString, False, GetType(String), , , , , , "Information related to the import of this record provided by the system."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is unique, so many raw rows can belong to one CrossConnectGUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Adds three foreign keys: CrossConnect with cascade, then PathUsage and Site with
        ''' Rule.None. Each referenced table must already be in dsNew.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on delete and update, as in CrossImportDetail, so raw rows follow their
            ' CrossConnect row.
            CrossConnect.RelateToCrossConnectGUID(dsNew, Me.TableName, Fn(Fields.CrossConnectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            Schema.PathUsage.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.PathUsageGUID), System.Data.Rule.None, System.Data.Rule.None)

            'Value was previously calculated but is now pulling from raw table.
            Schema.Site.RelateToSiteGuid(dsNew, Me.TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Indexes match the foreign keys. They include the same composite ordering index as
        ''' CrossImportDetail, but no indexes on terminal or connection, because those are stored as
        ''' names.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Rows come back grouped by connectivity and ordered by terminal, then by path
            ' position.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CrossConnectGUID), Fn(Fields.Terminal_Position), Fn(Fields.Path_Position)})
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PathUsageGUID)})

            'Value was previously calculated but is now pulling from raw table.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Resolves the name through the DBField's PermName, so only members registered in
        ''' GetFields have a column behind them.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' For example, Fn(Fields.SiteGUID, True) gives TableName & "." followed by the
                ' SiteGUID field's PermName.
                Dim lReturn As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    lReturn = TableName & "." & lReturn
                End If
                Return lReturn
            End Get
        End Property

        ''' <summary>
        ''' The operator and value are appended unchanged to the qualified name, with no separator
        ''' added.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Produces a table-qualified comparison built from the PermName, for example TableName &
            ' ".GUID" & Operator & Value.
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of connectivity that does not meet the validation rules of cairs.net"
            End Get
        End Property

#End Region

#Region "IClsDataDefinition Members"
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


#End Region

        ''' <summary>
        ''' Friend Shared, so CrossImportDetail can call it without an instance. It returns a new
        ''' DropdownManagerClass on each call, built from the ImportStatus enum type of the DTO
        ''' table, whose values become the Import_Status choices.
        ''' </summary>
        Friend Shared Function GetImportStatusDropdown() As Unique.Utilities.DBField.DropdownManagerClass
            Return New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.CrossImportRawDetail.ImportStatus))
        End Function
        ''' <summary>
        ''' GUID through Import_Notes are the thirteen registered columns. Cross through ZCablePair
        ''' have no DBField in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            CrossConnectGUID
            SiteGUID
            Building_Name
            Terminal_Name
            Terminal_Position
            Connection_Name
            Connection_Path_Number
            Path_Position
            Channel_Number
            PathUsageGUID
            Import_Status
            Import_Notes
            Cross
            Handled
            Notes
            Site
            BuildingAddress
            Terminal
            ConnectionCable
            Pair
            ID
            CableEmployeeNumber
            Style
            LastUpdate
            ZCablePair
        End Enum
    End Class
End Namespace
