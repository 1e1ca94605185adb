' Describes the AuthorizationCode table to the schema framework: its columns, keys, indexes, links
' to parent tables, and the column names that the update views ask for. The column list is built
' once, when DBFields is first read, and then kept in m_DbFields. Fn, the constraint and index
' builders, and the IUpdateCalls members all get their names through DBFields, so the first of
' them to run is what fills the cache. CreateTableConstraints and CreateIndexes need the
' AuthorizationCode table to be in the DataSet already. CreateForeignKeyConstraints links only to
' parent tables that the DataSet contains.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
    Partial Public Class AuthorizationCode
        Inherits BaseSharedTable
        Implements IClsDatabaseSchema
        Implements IClsChangedSchema
        Implements IClsPrimaryRecord
        Implements View.IUpdateCalls

        ''' <summary>
        ''' Builds new meta properties on each call. The action classes are "BillingAccount" and the
        ''' plural "AuthorizationCodes", made by adding "s" to the type name, and work order
        ''' attachments are switched on for this table.
        ''' </summary>
        Public Overridable Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim table As New MetaSchemaProperties
            table.ActionClass.Add(NameOf(BillingAccount))
            table.ActionClass.Add(NameOf(AuthorizationCode) & "s")
            table.AllowWorkOrderAttachment = True
            Return table
        End Function

        ''' <summary>
        ''' Overridable instance wrapper over the shared TblName, so a subclass can report another
        ''' table or view name while code without an instance can still use TblName.
        ''' </summary>
        Public Overridable ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public Shared ReadOnly Property TblName() As String
            Get
                ' NameOf yields the literal "AuthorizationCode", so renaming the class also
                ' renames the table.
                Return NameOf(AuthorizationCode)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new list on each call, with items in the order added. The first item takes two
        ''' column names and the others take one.
        ''' </summary>
        Public Overridable Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim result As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
            result.Add(New Utility.ChangeSchemaItem("NCOS", "ClassOfServiceGUID", New Date(2009, 5, 20)))
            result.Add(New Utility.ChangeSchemaItem("ClassOfRestrictionGUID", New Date(2009, 5, 20)))
            result.Add(New Utility.ChangeSchemaItem("SwitchCOSGuid", New Date(2010, 6, 24)))
            result.Add(New Utility.ChangeSchemaItem("SwitchCORGuid", New Date(2010, 6, 24)))
            Return result
        End Function

        ''' <summary>
        ''' Always builds a new collection and stores it in m_DbFields before filling it, so calling
        ''' this directly replaces any cached list. DBFields calls it only when the cache is empty.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ''the m_DbFields is cached so multiple schemas instances (views) will be better performance wise
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Authorization_Code.ToString, True, GetType(String), 16, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Provides the Authorization Code relating to the Billing Account"))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, Switch.GUIDRelationship(Nothing), p_fieldDescription:="The switch where this auth code can be used."))
            m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, BillingAccount.GUIDRelationship(False, Nothing), p_fieldDescription:="The billing account that pays for the charges incurred by this auth code."))
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, OrgData.GUIDRelationship(Nothing), p_fieldDescription:="The authorization code organization."))
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, SubscriberMain.GUIDRelationship(Nothing), p_fieldDescription:="The subscriber who owns this account"))
            m_DbFields.Add(New DBField(TableName, Fields.ClassOfServiceGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, ClassOfServiceName.GUIDRelationship(), p_fieldDescription:="The number of months before this auth code can be reused."))
            m_DbFields.Add(New DBField(TableName, Fields.ClassOfRestrictionGUID.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, ClassOfRestrictionName.GUIDRelationship(), p_fieldDescription:="The number of months before this auth code can be reused."))

            ' The dropdown classes on the two switch class columns are built with Me, so each of
            ' those fields keeps a reference to this schema instance.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchCOSGuid.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, SwitchClassOfService.GUIDRelationship(""), p_fieldDescription:="", p_dropdownClass:=New SwitchClassOfService.DropdownCOS(Me)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchCORGuid.ToString, False, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, SwitchClassOfRestriction.GUIDRelationship(""), p_fieldDescription:="The number of months before this auth code can be reused.", p_dropdownClass:=New SwitchClassOfRestriction.DropdownCOR(Me)))

            m_DbFields.Add(New DBField(TableName, Fields.Months_Before_Reuse.ToString, False, GetType(Integer), 0, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="The number of months before this auth code can be reused."))
            m_DbFields.Add(New DBField(TableName, Fields.Expiration_Date.ToString, False, GetType(Date), 0, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="The expiration date."))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_1.ToString, False, GetType(String), 100, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Provides the miscellaneous stuff 1"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_2.ToString, False, GetType(String), 100, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Provides the miscellaneous stuff 2"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_3.ToString, False, GetType(String), 100, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Provides the miscellaneous stuff 3"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_4.ToString, False, GetType(String), 100, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Provides the miscellaneous stuff 4"))
            m_DbFields.Add(New DBField(TableName, Fields.Miscellaneous_5.ToString, False, GetType(String), 100, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Provides the miscellaneous stuff 5"))
            m_DbFields.Add(New DBField(TableName, Fields.Sent_To_Switch.ToString, False, GetType(Boolean), 0, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Determines whether or not this Auth Code has been assigned to a Switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Withdraw_From_Switch.ToString, False, GetType(Boolean), 0, Unique.Utilities.DbFieldDefault.DataEntry, p_fieldDescription:="Determines whether or not this Auth Code has been withdraw from the Switch."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Collection of db fields (columns in this case) for this table.
        ''' </summary>
        Public Overridable ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Lazy cache. The first read builds the columns through GetFields and every later
                ' read returns that same collection until m_DbFields is set to Nothing again.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Tables(TableName) gives Nothing when the table is missing from dsNew, so the table
            ' must be added before this runs.
            dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.GUID))
            ' Composite key: one authorization code may appear on several switches, but the same
            ' code cannot appear twice with the same SwitchGUID.
            dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.Authorization_Code), Fn(Fields.SwitchGUID))
        End Sub

        ''' <summary>
        ''' Maintains the relationships for the table.
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Each link is created only when its parent table is in dsNew, so a partial DataSet
            ' still builds. Rule.None on delete and update means that changes to a parent row are
            ' not carried down to these rows.
            If dsNew.Tables.Contains(BillingAccount.TblName) Then BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Data.Rule.None, Data.Rule.None)
            ' These checks use literal table names rather than TblName, so each literal must match
            ' the parent's actual table name, or the link is skipped without any error.
            If dsNew.Tables.Contains("OrgData") Then OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID), Data.Rule.None, Data.Rule.None)
            If dsNew.Tables.Contains("SubscriberMain") Then SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Data.Rule.None, Data.Rule.None)
            If dsNew.Tables.Contains("ClassOfServiceName") Then ClassOfServiceName.RelateToNameGuid(dsNew, TableName, Fn(Fields.ClassOfServiceGUID), Data.Rule.None, Data.Rule.None)
            If dsNew.Tables.Contains("Class_Of_Restriction_Name") Then ClassOfRestrictionName.RelateToNameGuid(dsNew, TableName, Fn(Fields.ClassOfRestrictionGUID), Data.Rule.None, Data.Rule.None)

            If dsNew.Tables.Contains("SwitchClassOfService") Then SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.SwitchCOSGuid), Data.Rule.None, Data.Rule.None)
            If dsNew.Tables.Contains("Switch_Class_Of_Restriction") Then SwitchClassOfRestriction.RelateToCORGuid(dsNew, TableName, Fn(Fields.SwitchCORGuid), Data.Rule.None, Data.Rule.None)

            ' Links SwitchGUID to the switch table through the method as it is named, with the
            ' same non-cascading rules.
            If dsNew.Tables.Contains(Switch.TblName) Then Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.None, Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Insert any automatic indexes here.
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique lookups on the two columns most used to find codes. SwitchGUID is also
            ' covered by the composite unique constraint above.
            dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.SwitchGUID))
            dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.BillingAccountGUID))
        End Sub

        ''' <summary>
        ''' Used by other schemas to declare a column that points at AuthorizationCode.GUID. In VB,
        ''' Nothing compares equal to String.Empty, so the default argument leaves the caption unset
        ''' and only a non-empty caption overrides it.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing) As DBField.SchemaRelationship
            Dim TableToRelate As New AuthorizationCode
            Dim result As New DBField.SchemaRelationship(TableToRelate, Fields.GUID.ToString)
            If customCaption <> String.Empty Then result.CustomTranslatedFieldName = customCaption
            Return result
        End Function

#Region "special methods"
        ''' <summary>
        ''' Returns the DBField of the given field to the calling procedure (if you need to change something specific to the field)
        ''' </summary>
        Default Public Overridable ReadOnly Property DBFieldItem(ByVal WhichField As AuthorizationCode.Fields) As DBField
            Get
                ' Looks the field up by the enum member's name, so each Fields member must match a
                ' column name added in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public Overridable ReadOnly Property Fn(ByVal WhichField As AuthorizationCode.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the field's PermName rather than the enum text, so reading it fills the
                ' DBFields cache. For example, Fn(Fields.SwitchGUID, True) gives
                ' "AuthorizationCode." followed by that PermName.
                Dim result As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Return String.Concat(TableName, ".", result)
                Return result
            End Get
        End Property

        Public Overridable Function SQLJoin(ByVal WhichField As AuthorizationCode.Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Joins with no spaces or quoting, so SQLJoin(Fields.SwitchGUID, "=", "@p") gives
            ' "AuthorizationCode.<PermName>=@p", and the caller must supply any spacing, quotes or
            ' parameter markers.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
#End Region

#Region "attributes of the table from IClsDBSchema"
        Public Overridable ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        Public Overridable ReadOnly Property Description() As String
            Get
                Return "Provides the Authorization Codes associated to the Billing Account and Subscribers."
            End Get
        End Property
#End Region

#Region "Relationships"
        ''' <summary>
        ''' Called from a child table's schema. It makes p_TableToRelate's column a foreign key to
        ''' AuthorizationCode.GUID and uses a temporary instance only to resolve the table and
        ''' column names.
        ''' </summary>
        Friend Shared Sub RelateToAuthorizationCode(ByVal p_dsNew As DataSet, _
                                             ByVal p_TableToRelate As String, _
                                             ByVal p_AuthorizationCodeGUIDFieldToRelate As String, _
                                             ByVal DeleteRule As Data.Rule, _
                                             ByVal UpdateRule As Data.Rule)

            Dim AUTH As New AuthorizationCode
            ' The delete rule comes before the empty string argument and the update rule comes
            ' after it, which is the reverse of this method's own parameter order.
            p_dsNew.CreateForeignKey(p_TableToRelate, AUTH.TableName, p_AuthorizationCodeGUIDFieldToRelate, AUTH.Fn(AuthorizationCode.Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
#End Region

        Public ReadOnly Property FnPrimaryRecordField As String Implements IClsPrimaryRecord.FnPrimaryRecordField
            Get
                ' The authorization code text, not the GUID, is reported as the record's main
                ' identifying field.
                Return Fn(Fields.Authorization_Code)
            End Get
        End Property

        Public ReadOnly Property FnBACGuid(Optional ByVal includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnBACGuid
            Get
                Return Fn(Fields.BillingAccountGUID, includeTableName)
            End Get
        End Property

        Public ReadOnly Property FnNumber(Optional ByVal includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnNumber
            Get
                Return Fn(Fields.Authorization_Code, includeTableName)
            End Get
        End Property

        Public ReadOnly Property FnOrganizationGUID(Optional ByVal includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnOrganizationGUID
            Get
                Return Fn(Fields.OrganizationGUID, includeTableName)
            End Get
        End Property

        Public ReadOnly Property FnSiteGUID(Optional ByVal includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnSiteGUID
            Get
                ' This table has no site column, so an empty name is returned whatever
                ' includeTableName is. HasSiteGuid reports False to match.
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property FnSubscriberGUID(Optional ByVal includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnSubscriberGUID
            Get
                Return Fn(Fields.SubscriberGUID, includeTableName)
            End Get
        End Property

        Public ReadOnly Property HasBACGuid As Boolean Implements View.IUpdateCalls.HasBACGuid
            Get
                ' Pairs with FnBACGuid. Every authorization code row carries a billing account
                ' column.
                Return True
            End Get
        End Property

        Public ReadOnly Property HasSiteGuid As Boolean Implements View.IUpdateCalls.HasSiteGuid
            Get
                Return False
            End Get
        End Property

        Public Function FnCustomerCodeGUID(Optional ByVal includeTableName As Boolean = False) As String Implements View.IUpdateCalls.FnCustomerCodeGUID
            ' Declared as a Function, unlike the other IUpdateCalls members. It returns an empty
            ' name because there is no customer code column, matching HasCustomerCodeGUID.
            Return String.Empty
        End Function

        Public ReadOnly Property HasCustomerCodeGUID As Boolean Implements View.IUpdateCalls.HasCustomerCodeGUID
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
