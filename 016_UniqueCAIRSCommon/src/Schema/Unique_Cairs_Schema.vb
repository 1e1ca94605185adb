' Defines the database schema for five tables. Three association tables link a TCO record to
' billing accounts, customer codes or users. A resource manager table holds names and job titles,
' and a fifth table ties subscribers to resource manager records. Every class follows one pattern:
' a Fields enum names the columns, GetFields builds a DBFieldCollection that DBFields caches in
' m_DbFields, and Fn turns an enum member into the column name used by the constraint, foreign key
' and index builders. Each Create method receives the DataSet being assembled and looks up its own
' table there by TableName, and foreign keys also need the referenced tables in that DataSet.
' ResourceManagerMain offers shared helpers that RMSubscribers calls to relate its RMGuid column
' to the manager table.
Imports Unique.CoreBase.ApplicationMeta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.Interfaces
Imports Unique.UtilityBase.Interfaces
Imports Unique.UtilityBase.Markup
Imports System.ComponentModel

Namespace Schema


#Region "Assoc Tables"

    Partial Public Class TCODirectAccountAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, so a caller that edits the returned
        ''' ActionClass list does not change what later callers get.
        ''' </summary>
        Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties

            ret.ActionClass.Add("Subscribers")
            ret.ActionClass.Add("BillingAccount")

            Return ret
        End Function

        ''' <summary>
        ''' The member names are also the column names given to DBField in GetFields, and
        ''' DBFieldItem finds fields by these names, so renaming a member renames the column.
        ''' </summary>
        Public Enum Fields
            GUID
            TCOGUID
            AccountGUID
        End Enum

        ''' <summary>
        ''' Maps the account-association interface onto this table's account column, so generic
        ''' account code can query the table without knowing this enum.
        ''' </summary>
        Public ReadOnly Property AccountGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.AccountGuidFieldName
            Get
                Return Fn(Fields.AccountGUID)
            End Get
        End Property

        ''' <summary>
        ''' In this association the record side is the TCO column, so generic code treats TCOGUID as
        ''' the owning record.
        ''' </summary>
        Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.RecordGuidFieldName
            Get
                Return Fn(Fields.TCOGUID)
            End Get
        End Property

        ''' <summary>
        ''' A single property satisfies the table name member of both interfaces, so every consumer
        ''' sees the same TblName.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsAccountAssociationSchema.TableName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Also assigns the new collection to m_DbFields, so each call replaces the cache. Columns
        ''' are named from the enum directly rather than through Fn, because Fn reads DBFields,
        ''' which at this point would find an empty collection and miss the field.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' TCOGUID carries no relationship metadata. Its link to the TCO table exists only as
            ' the foreign key added in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.TCOGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, , , , "Reference to the Supervising Manager that an account is being related to."))
            m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, BillingAccount.GUIDRelationship(False, Nothing), , , "Reference to the account that this TCO has permission to view."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read builds the collection, and later reads return that same instance, so all
        ''' Fn and DBFieldItem calls share one set of DBField objects.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' A unique GUID per row, plus a composite unique key on the TCO and account pair. One TCO
        ''' may have many accounts and one account many TCOs, but the same pair cannot appear twice.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.TCOGUID), Fn(Fields.AccountGUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' The account link passes Rule.None for both the delete and update rules, so changes
            ' to an account are not carried into these rows. The TCO link passes Cascade for both,
            ' so deleting or rekeying a TCO carries through to its association rows.
            BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.AccountGUID), Rule.None, Rule.None)
            TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Adds no indexes for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.AccountGUID) returns that DBField. Reading it goes
        ''' through DBFields and builds the collection on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName rather than the enum name, so the column name comes from
        ''' the DBField. With IncludeTableInName it becomes TableName &amp; "." &amp; PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ret As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' Joins the qualified column, the operator and the value with no added spaces or quoting.
        ''' For example, SQLJoin(Fields.TCOGUID, " = ", "TCOMain.GUID") gives the qualified TCO
        ''' column followed by " = TCOMain.GUID", so the caller supplies spacing and any quotes.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Keeps track of the accounts that supervising managers have permission to."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

    Partial Public Class TCOCustomerCodeAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Registers this table under "Subscribers" and "BillingCustomerCode" and returns a new
        ''' object on every call.
        ''' </summary>
        Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties

            ret.ActionClass.Add("Subscribers")
            ret.ActionClass.Add("BillingCustomerCode")

            Return ret
        End Function

        Public Enum Fields
            GUID
            TCOGUID
            CustomerCodeGUID
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Both foreign-key columns carry relationship metadata here. TCOMain's relationship is
            ' given the custom name "TCO".
            m_DbFields.Add(New DBField(TableName, Fields.TCOGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, TCOMain.GUIDRelationship("TCO"), , , "Relates to the TCO."))
            m_DbFields.Add(New DBField(TableName, Fields.CustomerCodeGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, BillingCustomerCode.GUIDRelationship(), , , "Relates to the customer code."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The composite unique key blocks a repeated TCO and customer code pair, while still
        ''' allowing many customer codes per TCO.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.TCOGUID), Fn(Fields.CustomerCodeGUID))
        End Sub

        ''' <summary>
        ''' Both links pass Cascade for delete and update, so removing either a TCO or a customer
        ''' code takes its association rows with it.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGUID), Rule.Cascade, Rule.Cascade)
            BillingCustomerCode.RelateToGUID(dsNew, TableName, Fn(Fields.CustomerCodeGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A non-unique index on CustomerCodeGUID alone, since one customer code may appear
            ' under many TCOs.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CustomerCodeGUID))
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the Fn of TCODirectAccountAssoc, this returns the enum member name itself and
        ''' never reads DBFields, so it does not build the field collection. It agrees with the
        ''' columns because GetFields names them the same way. For example,
        ''' Fn(Fields.CustomerCodeGUID, True) gives TblName &amp; ".CustomerCodeGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim ret As String = WhichField.ToString
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Relates TCO's to customer codes"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Partial Public Class TCOGroupUserAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition

        Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties

            ret.ActionClass.Add("Subscribers")
            ret.ActionClass.Add("Users")

            Return ret
        End Function

        Public Enum Fields
            GUID
            TCOGUID
            UserGUID
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.TCOGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, TCOMain.GUIDRelationship("TCO"), , , "Relates to the TCO."))
            ' The user column's relationship metadata points at the View.ActiveCairsUsers view
            ' rather than at a table.
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, View.ActiveCairsUsers.GUIDRelationship(), , , "Relates to the User."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' The composite unique key keeps each TCO and user pair to a single row.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.TCOGUID), Fn(Fields.UserGUID))
        End Sub

        ''' <summary>
        ''' Only the TCO column gets a foreign key, with Cascade for both rules. UserGUID has
        ''' relationship metadata and an index but no foreign key from this method.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            TCOMain.RelateToTCOGuid(dsNew, TableName, Fn(Fields.TCOGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A non-unique index on UserGUID, since a user may be linked to several TCOs.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.UserGUID))
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the enum name without touching DBFields, in the same way as
                ' TCOCustomerCodeAssoc.Fn.
                Dim ret As String = WhichField.ToString
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Relates TCO's to Users"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

#End Region

#Region "Resource Manager Schemas"

    Partial Public Class ResourceManagerMain
        Implements ISchemaManagerMain, IClsDatabaseSchema, IClsDataDefinition

        Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties

            ' Registers this table under the "Subscribers" action class only.
            ret.ActionClass.Add("Subscribers")

            Return ret
        End Function

        Public Enum Fields
            GUID
            Resource_Manager
            Job_Title
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' A fixed shared name, so TableName and every table-qualified Fn result on this class use
        ''' "ResourceManagerMain". For example, Fn(Fields.Job_Title, True) gives
        ''' "ResourceManagerMain." &amp; the field's PermName.
        ''' </summary>
        Public Shared ReadOnly Property TblName As String
            Get
                Return "ResourceManagerMain"
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' GUID is the key that RelateToResourceManagerGuid and GUIDRelationship point other
            ' tables at.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Resource_Manager.ToString, True, GetType(System.String), 50, DbFieldDefault.Forced, , , , "Provides Resource Manager Name.  This is the name that is displayed when selecting a resource manager from a dropdown."))
            m_DbFields.Add(New DBField(TableName, Fields.Job_Title.ToString, False, GetType(System.String), 50, DbFieldDefault.Forced, , , , "Provides Resource Manager Job Title."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Besides the unique GUID, each Resource_Manager name may appear only once, which
            ' keeps the name distinct when GUIDRelationship presents this column.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Resource_Manager))
        End Sub

        ''' <summary>
        ''' Adds no foreign keys, because this is the parent table that RMSubscribers references.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary>
        ''' Adds no indexes beyond the two unique constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Reading PermName goes through DBFieldItem, so the first Fn call also builds the
                ' cached field collection.
                Dim ret As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property

        ''' <summary>
        ''' Same concatenation as the other SQLJoin: for example, (Fields.GUID, "=",
        ''' "RMSubscribers.RMGuid") gives "ResourceManagerMain." &amp; PermName &amp;
        ''' "=RMSubscribers.RMGuid", with no spaces added.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Creates a short-lived instance only to read this table's name and GUID column, then adds
        ''' a foreign key from the caller's table and column to that GUID. Both rules default to
        ''' Rule.None when omitted. RMSubscribers passes Cascade for both.
        ''' </summary>
        Friend Shared Sub RelateToResourceManagerGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_ResourceManagerGUIDFieldToRelate As String, Optional ByVal deleteRule As Data.Rule = Data.Rule.None, Optional ByVal updateRule As Data.Rule = Data.Rule.None)
            Dim rm As New ResourceManagerMain
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, rm.TableName, p_ResourceManagerGUIDFieldToRelate, rm.Fn(ResourceManagerMain.Fields.GUID), deleteRule, "", updateRule)
        End Sub

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Subscriber and provides a Job Description."
            End Get
        End Property

        ''' <summary>
        ''' Builds relationship metadata keyed on this table's GUID and carrying the
        ''' Resource_Manager and Job_Title columns. Its CustomTranslatedFieldName is
        ''' "Resource_Manager" unless the caller passes another name.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal customName As String = "Resource_Manager") As DBField.SchemaRelationship
            Dim oSchema As New ResourceManagerMain
            Dim ret As New DBField.SchemaRelationship(oSchema, oSchema.Fn(Fields.GUID), oSchema.Fn(Fields.Resource_Manager), oSchema.Fn(Fields.Job_Title))
            ret.CustomTranslatedFieldName = customName
            Return ret
        End Function

        ''' <summary>
        ''' FnGuid, FnName and FnTitle map ISchemaManagerMain onto this table's GUID, name and title
        ''' columns, so code written against that interface needs no knowledge of this enum.
        ''' </summary>
        Public ReadOnly Property FnGuid As String Implements ISchemaManagerMain.FnGuid
            Get
                Return Fn(Fields.GUID)
            End Get
        End Property

        Public ReadOnly Property FnName As String Implements ISchemaManagerMain.FnName
            Get
                Return Fn(Fields.Resource_Manager)
            End Get
        End Property

        Public ReadOnly Property FnTitle As String Implements ISchemaManagerMain.FnTitle
            Get
                Return Fn(Fields.Job_Title)
            End Get
        End Property
    End Class

    Partial Public Class RMSubscribers
        Implements ISchemaManagerAssoc, IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Registers this table under the "Subscribers" action class only.
        ''' </summary>
        Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties

            ret.ActionClass.Add("Subscribers")

            Return ret
        End Function

        Public Enum Fields
            GUID
            RMGuid
            SubscriberGUID
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' RMGuid and SubscriberGUID carry no relationship metadata. Their links exist only as
            ' the foreign keys made in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.RMGuid.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, , , , "The RM record that the associated subscriber is overseeing."))
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Forced, , , , "The subscriber that is associated to the RM record."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Unique on SubscriberGUID alone, not on the pair, so a subscriber belongs to at most
            ' one RM record. An RM record can still have many subscribers, and the index on RMGuid
            ' in CreateIndexes serves that side.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SubscriberGUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both links pass Cascade for delete and update, so deleting a resource manager or a
            ' subscriber removes the rows that tie them together.
            ResourceManagerMain.RelateToResourceManagerGuid(dsNew, TableName, Fn(Fields.RMGuid), Rule.Cascade, Rule.Cascade)
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' A non-unique index on RMGuid, because many subscribers may share one resource
            ' manager record.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.RMGuid))
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Resolves the column through the field's PermName, as in ResourceManagerMain.Fn.
                Dim ret As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then ret = TableName & "." & ret
                Return ret
            End Get
        End Property

        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Determines which subscribers are subscriber managers (TCO's), and which TCO record they relate to."
            End Get
        End Property

        ''' <summary>
        ''' Returns False, like TCODirectAccountAssoc, while the other three tables here return
        ''' True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' FnGuid, FnManagerGuid and FnSubscriberGUID map ISchemaManagerAssoc onto this table's
        ''' key, RMGuid and SubscriberGUID columns for interface-based callers.
        ''' </summary>
        Public ReadOnly Property FnGuid As String Implements ISchemaManagerAssoc.FnGuid
            Get
                Return Fn(Fields.GUID)
            End Get
        End Property

        Public ReadOnly Property FnManagerGuid As String Implements ISchemaManagerAssoc.FnManagerGuid
            Get
                Return Fn(Fields.RMGuid)
            End Get
        End Property

        Public ReadOnly Property FnSubscriberGUID As String Implements ISchemaManagerAssoc.FnSubscriberGUID
            Get
                Return Fn(Fields.SubscriberGUID)
            End Get
        End Property
    End Class

#End Region

End Namespace
