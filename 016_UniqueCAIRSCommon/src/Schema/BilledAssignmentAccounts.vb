' Defines the billed-assignment accounts table: the columns each row carries, with their defaults
' and relationships, plus the unique key, foreign keys and indexes added to a DataSet table.
' DBFields builds the field collection on first use and caches it in m_DbFields. DBFieldItem reads
' from that collection, while Fn and SQLJoin work from Fields enum names alone and never touch it.
' Each Create method expects dsNew to already hold a table named TableName. The
' IClsPrimaryRecordInExternalTable members tie each row back to its BilledAssignment for
' primary-record lookups.
Imports Unique.CoreBase
Imports Unique.CoreBase.QueryConstructor
Imports Unique.Utilities

Namespace Schema


  Partial Public Class BilledAssignmentAccounts
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema, IClsPrimaryRecordInExternalTable


#Region " Table Definition Class "

    ''' <summary>
    ''' Lists the two action class names for this table and marks BilledAssignmentGUID and
    ''' BillingAccountGUID as needed by sync. Fn is called without a table prefix, so the sync list
    ''' holds bare column names such as "BillingAccountGUID".
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim ThisTable As New Unique.Meta.DBSchema.MetaSchemaProperties
      ThisTable.ActionClass.Add("BillingAccount")
      ThisTable.ActionClass.Add("BilledAssignmentAccount")
      ThisTable.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.BilledAssignmentGUID))
      ThisTable.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.BillingAccountGUID))
      Return ThisTable
    End Function

    Public ReadOnly Overloads Property TableName As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Returns a new dropdown over the ChargeType enum that hides CCA_Equip. ChargeTypeDropDown and
    ''' the ChargeType column itself list every value.
    ''' </summary>
    Public Function DropdownChargeTypeNoCallCharge() As DBField.DropdownManagerClass
      Return New DropdownChargeTypeWithoutCallCharge
    End Function

    ''' <summary>
    ''' Builds nine column definitions, one for each of the first nine Fields members. It stores the
    ''' collection in m_DbFields as well as returning it; the other Fields members get no DBField.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      ' GUID is the only column here that defaults to a new GUID; every later column passes
      ' DbFieldDefault.ZeroGuid.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID, , , , , , , , , ))
      m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.ZeroGuid, BilledAssignment.GUIDRelationship, , , ""))
      Dim ChargeTypeDb As New DBField(TableName, Fields.ChargeType.ToString, True, GetType(Byte), , DbFieldDefault.ZeroGuid, , , , "")
      ' ChargeType is stored as a Byte, and its dropdown lists the DTO ChargeType enum with no
      ' value excluded.
      ChargeTypeDb.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType))
      m_DbFields.Add(ChargeTypeDb)
      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.ZeroGuid, Site.GUIDRelationship(, True), ,
                                 , "Identifies the Site."))
      ' SubscriberGUID and OrganizationGUID pass False as the third constructor argument, as
      ' Billing_End_Date does. GUID, the assignment, charge type, site, billing account and start
      ' date columns pass True.
      m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.ZeroGuid, SubscriberMain.GUIDRelationship(), , , ""))
      m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.ZeroGuid, OrgData.GUIDRelationship(),
                                 ,
                                 , "Identifies the Organization."))
      ' The relationship for this column comes from the BilledAssnBillingAccountDrop view, while
      ' CreateForeignKeyConstraints ties the same column to the BillingAccount table.
      m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.ZeroGuid,
                                                     View.BilledAssnBillingAccountDrop.GUIDRelationship(True), , , ""))
      m_DbFields.Add(New DBField(TableName, Fields.Billing_Start_Date.ToString, True, GetType(System.DateTime), , DbFieldDefault.ZeroGuid, , , , ""))
      m_DbFields.Add(New DBField(TableName, Fields.Billing_End_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.ZeroGuid, , , , ""))
      Return m_DbFields
    End Function

#End Region

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The first read calls GetFields; later reads return the same cached collection, so
        ' changes made to a DBField taken from it last for this instance.
        If IsNothing(m_DbFields) Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Adds a unique constraint on GUID, placed in the Billing file group with the
    ''' Optional_Use_IdentityGUID clustering option.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      Dim args As New ADOMod.BuildConstraintArgs With {
        .Table = dsNew.Tables(TableName)
        }
      args.ClusteringOption = ADOMod.ClusterType.Optional_Use_IdentityGUID
      args.FileGroup = "Billing"
      args.SetFieldsToIndex(New String() {Fn(Fields.GUID)})

      ADOMod.CreateUNIQUEConstraint(args)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      'Set deletion cascade so if we delete the assignment it deletes all assignment records.
      BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BilledAssignmentGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
      ' The subscriber, billing account and organization keys use the callees' default delete and
      ' update rules, unlike the cascading assignment link above.
      SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID))
      BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID))
      OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrganizationGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Non-unique index on BilledAssignmentGUID, the column used by both the cascading foreign
      ' key and the primary-record join.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BilledAssignmentGUID)})
      'Index for upgrade 70810 (Single Item Billing Period Change)
      Dim args As New ADOMod.BuildIndexArgs
      args.Table = dsNew.Tables(TableName)
      ' The second index is keyed on BillingAccountGUID and carries BilledAssignmentGUID as an
      ' additional include field.
      args.SetFieldsToIndex(New String() {Fn(Fields.BillingAccountGUID)})
      args.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.BilledAssignmentGUID)})
      ADOMod.CreateIndexNonUnique(args)
    End Sub


    ''' <summary>
    ''' Looks up the DBField by the enum member's name, so it finds one only for the nine members
    ''' GetFields registers. The first read builds the collection.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    '''   Returns a Fully Qualified Field Name 
    ''' </summary>
    ''' <param name="WhichField">The field, in a list of fields.</param>
    ''' <returns>String fully qualifed field name.. example:  TableName.Fieldname</returns>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Uses only the enum name. For example, Fn(Fields.ChargeType) gives "ChargeType", and
        ' Fn(Fields.ChargeType, True) gives TableName followed by ".ChargeType".
        If IncludeTableInName Then
          Return TableName + "." + WhichField.ToString
        Else
          Return WhichField.ToString
        End If
      End Get
    End Property


    ''' <summary>
    '''   Returns a SQL Join between 2 tables.
    ''' </summary>
    ''' <param name="WhichField">The field, in a list of fields.</param>
    ''' <param name="Operator">Join Operator</param>
    ''' <param name="Value">Value</param>
    ''' <returns>String fully qualifed field name.. example:  TableName.Fieldname</returns>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal [Value] As String) As String
      ' Adds no spaces between the parts, so the caller supplies them. For example,
      ' SQLJoin(Fields.GUID, " = ", "x.ID") yields TableName followed by ".GUID = x.ID"; Value is
      ' inserted as given.
      Return Fn(WhichField, True) + [Operator] + [Value]
    End Function


    ''' <summary>
    ''' Lets another table point at this one by creating a foreign key from p_FieldToRelate in
    ''' p_TableToRelate to this table's GUID column. It builds a new instance only to read the table
    ''' and column names, and both rules default to Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToBilledAssignmentAccountGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String,
                    Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
      Dim NewTable As New BilledAssignmentAccounts
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, NewTable.TableName,
                              p_FieldToRelate, NewTable.Fn(Fields.GUID),
                              DeleteRule, "", UpdateRule)
    End Sub

    Friend Shared Function ChargeTypeDropDown() As DBField.DropdownManagerClass
      ' Unfiltered dropdown over the ChargeType enum, the same kind GetFields attaches to the
      ' ChargeType column.
      Return New DBField.DropdownManagerClass(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType))
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Accounting Entries for all item types that have accounts for equipment and services or accounts for calls."
      End Get
    End Property

    Private Class DropdownChargeTypeWithoutCallCharge
      Inherits DBField.DropdownManagerClass

      Sub New()
        MyBase.New(GetType(DTO.Table.BilledAssignmentAccounts.ChargeType))
        ' Assigns a new list, replacing any exclusion list the base constructor set, so CCA_Equip
        ' is the only value hidden.
        LstEnumExcludedValues = New List(Of Object)
        LstEnumExcludedValues.Add(DTO.Table.BilledAssignmentAccounts.ChargeType.CCA_Equip)
      End Sub

    End Class

    ''' <summary>
    ''' Reports one schema change entry pairing the old name AccountType with the current ChargeType
    ''' column. Using Fields.ChargeType.ToString keeps the entry in step with the enum member name.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim lstReturn As New List(Of Utility.ChangeSchemaItem)

      lstReturn.Add(New Utility.ChangeSchemaItem("AccountType", Fields.ChargeType.ToString, New DateTime(2009, 8, 19)))

      Return lstReturn
    End Function


    Public ReadOnly Property FnExternalPrimaryRecordField As String Implements IClsPrimaryRecordInExternalTable.FnExternalPrimaryRecordField
      Get
        ' The identifying column of the primary record is in BilledAssignment, not this table.
        ' Each read builds a new BilledAssignment just to call its Fn.
        Return New BilledAssignment().Fn(BilledAssignment.Fields.Item_Number_or_Name)
      End Get
    End Property

    Public ReadOnly Property PrimaryRecordFieldLookupQuery As QueryConstructor Implements IClsPrimaryRecordInExternalTable.PrimaryRecordFieldLookupQuery
      Get
        Dim BilledAssign As New BilledAssignment
        Dim q As New QueryConstructor
        ' Starts from the shared default settings, then assigns a new JoinList, which discards any
        ' joins the defaults may have set.
        Utility.SetPrimaryRecordQuery_DefaultProperties(q, Me, True, True)
        q.JoinList = New List(Of QueryConstructor.JoinWrapper)
        ' Inner join on BilledAssignmentGUID = BilledAssignment.GUID, so only account rows whose
        ' assignment exists are returned.
        q.JoinList.Add(New QueryConstructor.JoinWrapper(QueryConstructor.JoinWrapper.JoinTypeEnum.INNER_JOIN,
                                                        New QueryConstructor.TableWrapper(BilledAssign.TableName),
                                                        New QueryConstructor.FieldWrapper(Fn(Fields.BilledAssignmentGUID), TableName),
                                                        New QueryConstructor.FieldWrapper(BilledAssign.Fn(BilledAssignment.Fields.GUID), BilledAssign.TableName), "="))

        Return q

      End Get
    End Property

    Public ReadOnly Property FnGUIDField As String Implements IClsPrimaryRecordInExternalTable.FnGUIDField
      Get
        Return Fn(Fields.GUID)
      End Get
    End Property
      ''' <summary>
      ''' Only the first nine members, BilledAssignmentGUID through Billing_End_Date, have column
      ''' definitions in GetFields. The rest still work with Fn, which uses only the name, but no
      ''' DBField stands behind them.
      ''' </summary>
      Public Enum Fields
          BilledAssignmentGUID
          BillingAccountGUID
          GUID
          ChargeType
          SiteGUID
          SubscriberGUID
          OrganizationGUID
          Billing_Start_Date
          Billing_End_Date
          THRU_DATE
          ChangeType
          EndDate
          StartDate
          ActiveStartDate
          AccountGUID
          SubAcctGUID
          PayorTermGUID
          ID
          ActiveEndDate
          BilledAssignAcctId
          BillingAcctGuid
          DtcBilledAccountState
          DtcBilledAccountActivityStartDt
          DtcBilledAccountActivityEndDt
          PercentOneTimeCharge
          ItemAssociatedGuid
          ItemAssociatedType
          BilledAssAcctsAssBAGuid
          BilledAssAcctsAssBillAfterGuid
          BilledAssAcctsAssEntityGuid
          BilledAssAcctAverable
          NumberGuid
          AssignmentGuid
          AccountUseType
          sGuid
          Billed_Assignment_GUID
          Acct_Remarks_1
          Acct_Remarks_2
      End Enum
  End Class

End Namespace
