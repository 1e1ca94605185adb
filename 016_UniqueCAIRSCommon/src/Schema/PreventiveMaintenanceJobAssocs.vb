' Defines five association tables, each linking a preventive maintenance job row by GUID to one
' other record, so one job can be tied to many land radios, accounts, sets, subscribers or
' authorization codes. Every class describes its table the same way. A Fields enum names the
' columns, and DBFields builds the column list lazily on first read. The three Create... methods
' then add unique constraints, foreign key relations and indexes to a DataSet that must already
' hold a table named TableName. Column names all come from the enum through Fn, so the enum
' members, the DBField names and the constraint column lists stay in step.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.APIBase

Namespace Schema
Partial Public Class PreventiveMaintenanceJobLandRadioAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Member names double as column names, because GetFields and Fn both use ToString, so renaming
    ''' a member renames the column. The member order matches the order in which GetFields adds the
    ''' columns.
    ''' </summary>
    <CreationSequence()>
    Public Enum Fields
        GUID
        PreventiveMaintenanceJobGUID
        LandRadioGuid
    End Enum


    ''' <summary>
    ''' Tags the table with the single action class "WorkOrder". A new MetaSchemaProperties is built
    ''' on every call, so a caller that changes the result does not affect later calls.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Result As New MetaSchemaProperties()
        Result.ActionClass.Add("WorkOrder")
        Return Result
    End Function

    ''' <summary>
    ''' Exposes TblName as the interface's TableOrViewName. Every DBField, constraint and index
    ''' below uses this value, so the DataSet table must carry exactly this name.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Cached column list, Nothing until DBFields is first read.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Builds a fresh collection of three Guid columns in enum order and also stores it in
    ''' m_DbFields, so a second call would replace the cached list with new DBField objects. Only
    ''' the GUID column gets a default, a newly generated Guid; the two link columns carry only a
    ''' description.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(
            New DBField(
                TableName,
                Fields.GUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDefaultValue:=DbFieldDefault.GenerateNewGuid)
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.PreventiveMaintenanceJobGUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the PreventiveMaintenanceJob table.")
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.LandRadioGuid.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the LandRadio table.")
        )
        Return m_DbFields
    End Function

    ''' <summary>
    ''' On the first read the list is built through GetFields; later reads return that same
    ''' instance, so changes made to it persist for the life of this object.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Adds two unique constraints. GUID alone identifies a row, and the (job, land radio) pair may
    ''' appear only once, so linking the same radio to the same job twice is rejected. Fn is called
    ''' without the table prefix, which gives bare names such as "LandRadioGuid" that match the
    ''' DBField names.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.LandRadioGuid)})
    End Sub

    ''' <summary>
    ''' Relates each link column to its parent's GUID, with Rule.Cascade passed for both rule
    ''' arguments. The job side goes through PreventiveMaintenanceJobMain and the radio side through
    ''' LandRadio.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), Rule.Cascade, Rule.Cascade)
        LandRadio.RelateToGUID(dsNew, TableName, Fn(Fields.LandRadioGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Only LandRadioGuid gets a separate non-unique index. PreventiveMaintenanceJobGUID appears
    ''' only as the first column of the composite unique constraint above.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.LandRadioGuid)})
    End Sub

    'Access one of the fields by passing the above enum as an indexer, e.g. dbFields(PreventiveMaintenanceJobLandRadioAssoc.Fields.MyField)
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the field up by the enum member's name, which is the same name GetFields gave
            ' the DBField. A first access here triggers the lazy build.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the column name for a Fields member, optionally qualified. For example,
    ''' Fn(Fields.LandRadioGuid) gives "LandRadioGuid", and Fn(Fields.LandRadioGuid, True) gives
    ''' TableName followed by ".LandRadioGuid".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then Result = TableName & "." & Result
            Return Result
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Association between a Preventive Maintenance Job and a Cell Phone component"
        End Get
    End Property

    ''' <summary>
    ''' Fixed at True, as it is for every table in this file.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class

Partial Public Class PreventiveMaintenanceJobAccountAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' The third member, AccountGuid, is the link column. Its name must stay as it is, because
    ''' GetFields, the constraints and the index all refer to it through this enum.
    ''' </summary>
    <CreationSequence()>
    Public Enum Fields
        GUID
        PreventiveMaintenanceJobGUID
        AccountGuid
    End Enum


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Result As New MetaSchemaProperties()
        Result.ActionClass.Add("WorkOrder")
        Return Result
    End Function

    ''' <summary>
    ''' Same role as in the land radio table: all lookups in this class use this name.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Same three-column layout as the land radio table, with AccountGuid as the second link column
    ''' and no default on either link.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(
            New DBField(
                TableName,
                Fields.GUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDefaultValue:=DbFieldDefault.GenerateNewGuid)
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.PreventiveMaintenanceJobGUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the PreventiveMaintenanceJob table.")
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.AccountGuid.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the BillingAccount table.")
        )
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Lazy and cached, as above. Each instance of this class builds its own list on first access.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The second constraint makes (job, account) unique, so one account can be attached to a given
    ''' job only once, while many accounts may share a job.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.AccountGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The account column is related through BillingAccount.RelateToBillingAccount rather than
        ' a GUID-named helper. Both rule arguments are again Rule.Cascade.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), Rule.Cascade, Rule.Cascade)
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique index on AccountGuid, the column not leading the composite unique constraint.
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.AccountGuid)})
    End Sub

    'Access one of the fields by passing the above enum as an indexer, e.g. dbFields(PreventiveMaintenanceJobAccountAssoc.Fields.MyField)
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.AccountGuid) gives "AccountGuid", and with IncludeTableInName set it
    ''' gives TableName &amp; ".AccountGuid".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then Result = TableName & "." & Result
            Return Result
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Association between a Preventive Maintenance Job and an Account component"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class

Partial Public Class PreventiveMaintenanceJobSetDeviceAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' SetGuid is the link column; the member order fixes the column order built in GetFields.
    ''' </summary>
    <CreationSequence()>
    Public Enum Fields
        GUID
        PreventiveMaintenanceJobGUID
        SetGuid
    End Enum


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Result As New MetaSchemaProperties()
        Result.ActionClass.Add("WorkOrder")
        Return Result
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Builds GUID with a generated default, then the job and set link columns, each with a
    ''' description and no default.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(
            New DBField(
                TableName,
                Fields.GUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDefaultValue:=DbFieldDefault.GenerateNewGuid)
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.PreventiveMaintenanceJobGUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the PreventiveMaintenanceJob table.")
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.SetGuid.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the SetMain table.")
        )
        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read creates the list, and later reads reuse it.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Rows are unique by GUID and by the (job, set) pair. Inserting a second row with the same job
    ''' and set values violates the second constraint.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.SetGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links the set column through SetMain.RelateToSetMainGuid. Both rule arguments are
        ' Rule.Cascade, as with the job relation.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), Rule.Cascade, Rule.Cascade)
        SetMain.RelateToSetMainGuid(dsNew, TableName, Fn(Fields.SetGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Index on SetGuid alone, the same pattern as the other tables in this file.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SetGuid)})
    End Sub

    'Access one of the fields by passing the above enum as an indexer, e.g. dbFields(PreventiveMaintenanceJobSetDeviceAssoc.Fields.MyField)
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.SetGuid, True) gives TableName &amp; ".SetGuid", and without the flag
    ''' it gives just "SetGuid".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then Result = TableName & "." & Result
            Return Result
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Association between a Preventive Maintenance Job and a Set Device component"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class

Partial Public Class PreventiveMaintenanceJobSubscriberAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' SubscriberGuid is the link column; GUID and PreventiveMaintenanceJobGUID repeat the layout
    ''' of the other tables.
    ''' </summary>
    <CreationSequence()>
    Public Enum Fields
        GUID
        PreventiveMaintenanceJobGUID
        SubscriberGuid
    End Enum


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Result As New MetaSchemaProperties()
        Result.ActionClass.Add("WorkOrder")
        Return Result
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Builds the same three Guid columns; only GUID receives DbFieldDefault.GenerateNewGuid.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(
            New DBField(
                TableName,
                Fields.GUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDefaultValue:=DbFieldDefault.GenerateNewGuid)
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.PreventiveMaintenanceJobGUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the PreventiveMaintenanceJob table.")
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.SubscriberGuid.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the Subscriber table.")
        )
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Cached after the first call, so GetFields runs at most once through this getter.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The (job, subscriber) pair is unique, so each subscriber appears at most once per job.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.SubscriberGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The subscriber column relates through SubscriberMain.RelateToSubscriberMainGuid, with
        ' Rule.Cascade for both rule arguments.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), Rule.Cascade, Rule.Cascade)
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Non-unique index on SubscriberGuid, the second column of the pair.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.SubscriberGuid)})
    End Sub

    'Access one of the fields by passing the above enum as an indexer, e.g. dbFields(PreventiveMaintenanceJobSubscriberAssoc.Fields.MyField)
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.SubscriberGuid) gives "SubscriberGuid", and the qualified form
    ''' prefixes TableName and a dot.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then Result = TableName & "." & Result
            Return Result
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Association between a Preventive Maintenance Job and a Subscriber component"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class

Partial Public Class PreventiveMaintenanceJobAuthCodeAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' AuthorizationCodeGuid is the link column; its name becomes both the column name and the
    ''' constraint column.
    ''' </summary>
    <CreationSequence()>
    Public Enum Fields
        GUID
        PreventiveMaintenanceJobGUID
        AuthorizationCodeGuid
    End Enum


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Result As New MetaSchemaProperties()
        Result.ActionClass.Add("WorkOrder")
        Return Result
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Same layout again: a generated GUID key followed by the job and authorization code link
    ''' columns.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(
            New DBField(
                TableName,
                Fields.GUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDefaultValue:=DbFieldDefault.GenerateNewGuid)
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.PreventiveMaintenanceJobGUID.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the PreventiveMaintenanceJob table.")
        )
        m_DbFields.Add(
             New DBField(
                TableName,
                Fields.AuthorizationCodeGuid.ToString(),
                True,
                GetType(Guid),
                p_fieldDescription:="Relates to the AuthorizationCode table.")
        )
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the list on the first read and returns the cached instance after that.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The (job, authorization code) pair is unique, so repeating an existing pair fails the second
    ''' constraint.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.PreventiveMaintenanceJobGUID), Fn(Fields.AuthorizationCodeGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The authorization code column relates through
        ' AuthorizationCode.RelateToAuthorizationCode. Both rule arguments are Rule.Cascade.
        PreventiveMaintenanceJobMain.RelateToGUID(dsNew, TableName, Fn(Fields.PreventiveMaintenanceJobGUID), Rule.Cascade, Rule.Cascade)
        AuthorizationCode.RelateToAuthorizationCode(dsNew, TableName, Fn(Fields.AuthorizationCodeGuid), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Non-unique index on AuthorizationCodeGuid alone.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.AuthorizationCodeGuid)})
    End Sub

    'Access one of the fields by passing the above enum as an indexer, e.g. dbFields(PreventiveMaintenanceJobAuthCodeAssoc.Fields.MyField)
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.AuthorizationCodeGuid, True) gives TableName &amp;
    ''' ".AuthorizationCodeGuid".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then Result = TableName & "." & Result
            Return Result
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Association between a Preventive Maintenance Job and an Authorization Code component"
        End Get
    End Property

    ''' <summary>
    ''' Fixed at True, as in the other four tables.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
End Class

End Namespace
