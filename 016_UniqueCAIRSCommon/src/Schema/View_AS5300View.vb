' Describes database views over funded-program billing data and AS5300 phone records, each as a
' nested view class that names its columns and produces its own SELECT statement. A view's
' GetFields maps source-table columns to view column names taken from its Fields enum.
' CreateViewSelectQueryText turns that collection into a select list through CreateSelectClause,
' then chains joins onto the same StringBuilder with DAOSqlJoin. ViewFields builds the collection
' on first access and caches it in m_DbFields, so the query builder, ViewFieldItem and both
' interface members share one instance per view object. GetMetaProperties attaches action-class
' names to each view.
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.UserSessionData

Namespace Schema

  Partial Public Class View

    Partial Public Class FundedProgramResolvedTransferSummary
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' The field list is built by GetFields only on first access and is then kept in m_DbFields.
      ''' Later calls return that same collection, so a change made to it lasts for the life of this
      ''' instance. Both DataFields and ViewFields are served by this one property, so the two
      ''' interfaces always see the same collection.
      ''' </summary>
      ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If (m_DbFields Is Nothing) Then
            m_DbFields = GetFields()
          End If

          Return (m_DbFields)
        End Get
      End Property

      ''' <summary>
      ''' Looks a field up by the enum member's name used as the key; for example, Fields.GUID looks
      ''' up "GUID". The key matches only when the name passed to Add in GetFields is the same
      ''' Fields member.
      ''' </summary>
      ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

      ''' <summary>
      ''' Serves both TableOrViewName and ViewName from ViewNameShared, so the instance and the
      ''' interfaces report one name.
      ''' </summary>
      ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class
    Partial Public Class FundedProgramByAccount
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Builds a new MetaSchemaProperties on each call holding the BillingAccount and
      ''' BillingAccountFunding action classes. Changing the returned object does not affect later
      ''' calls.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
        metaProperties.ActionClass.Add("BillingAccount")
        metaProperties.ActionClass.Add("BillingAccountFunding")
        Return metaProperties
      End Function

      ''' <summary>
      ''' Each Add pairs a column from one of the joined tables with a view column name from
      ''' Fields.ToString. Every exposed name here matches its source column name, so renaming a
      ''' Fields member renames the column the view exposes.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim v As New FundedProgramByAccount.ViewSchema
        Dim fieldList As New DBFieldCollection

        ' GUID is taken from the funded-program table, not the association. Under the outer join
        ' below, a program linked to three accounts gives three rows that share one GUID, and a
        ' program with no accounts gives one row.
        fieldList.Add(v.Funded(BillingFundedProgram.Fields.GUID), Fields.GUID.ToString)
        fieldList.Add(v.Funded(BillingFundedProgram.Fields.Funded_Program), Fields.Funded_Program.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Allotment), Fields.Allotment.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fields.Available_Allotment.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Funding_Updated_Date), Fields.Funding_Updated_Date.ToString)
        ' Account_Number comes from the billing account, which is reached through the association.
        ' It is null for a program that has no association row.
        fieldList.Add(v.Billing.DBFieldItem(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund_Status_Information), Fields.Fund_Status_Information.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)
        Return fieldList
      End Function

      ''' <summary>
      ''' The steps are: select list from ViewFields (which builds the field list if needed), then
      ''' the FROM text, then the join chain that DAOSqlJoin appends to the same builder.
      ''' databaseType reaches only CreateSelectClause, so the join text does not vary by database
      ''' type here.
      ''' </summary>
      ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim queryText As New System.Text.StringBuilder(1024)
          queryText.Append(CreateSelectClause(ViewFields, databaseType))
          queryText.Append(FROM)

          Dim v As New FundedProgramByAccount.ViewSchema

          ' The join helper writes into queryText itself. It must be created after FROM has been
          ' appended so that the join text follows it.
          Dim join As New DAOSqlJoin(queryText)
          ' Funded program LEFT OUTER JOIN association on the funded GUID matching
          ' FundedProgramGUID, so a program with no association still yields one row with null
          ' association columns. Only this first join of the chain passes True.
          join.AddLeftOuterJoin(v.Funded.TableName, v.Funded.Fn(BillingFundedProgram.Fields.GUID), v.Assoc.TableName, v.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), True)
          ' Hangs the billing account off the association table already in the FROM, so this join
          ' must come after the previous one. As an outer join it keeps association rows whose
          ' account is missing.
          join.AddLeftOuterJoin(v.Assoc.TableName, v.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), v.Billing.TableName, v.Billing.Fn(BillingAccount.Fields.GUID))
          Return queryText.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the view column name, qualified on request: Fn(Fields.Fund) gives "Fund" and
      ''' Fn(Fields.Fund, True) gives "FundedProgramByAccount.Fund". The qualifier is a literal, not
      ''' ViewName.
      ''' </summary>
      ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "FundedProgramByAccount." & whichField.ToString
          End If
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' Caches the field list on first use, as in the other views; DataFields and ViewFields share
      ''' this collection.
      ''' </summary>
      ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If (m_DbFields Is Nothing) Then
            m_DbFields = GetFields()
          End If

          Return (m_DbFields)
        End Get
      End Property

      ''' <summary>
      ''' Key is the enum member name; the member must have been added in GetFields under that name.
      ''' </summary>
      ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

      ''' <summary>
      ''' Both interface names return ViewNameShared.
      ''' </summary>
      ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

        ''' <summary>
        ''' Member names are both the exposed column names and the lookup keys. Each of the eleven
        ''' members is added in GetFields, so ViewFieldItem finds every one.
        ''' </summary>
        Public Enum Fields
            GUID
            Funded_Program
            Allotment
            Available_Allotment
            Funding_Updated_Date
            Account_Number
            Funds_Center
            Fund
            Functional_Area
            Fund_Status_Information
            Additional_Fund_Information
        End Enum
    End Class
    Partial Public Class BillingFundedAccountYear
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Same two action classes as FundedProgramByAccount; a fresh object is returned per call.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
        metaProperties.ActionClass.Add("BillingAccount")
        metaProperties.ActionClass.Add("BillingAccountFunding")
        Return metaProperties
      End Function

      ''' <summary>
      ''' Rows centre on the association. GUID is the association's own key, so each row is one
      ''' program-account link, and both foreign keys are exposed as raw values. Fiscal_Year_Name is
      ''' the only column not taken from the association.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim v As New BillingFundedAccountYear.ViewSchema
        Dim fieldList As New DBFieldCollection

        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.GUID), Fields.GUID.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.FundedProgramGUID), Fields.FundedProgramGUID.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), Fields.BillingAccountGUID.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Funds_Center), Fields.Funds_Center.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund), Fields.Fund.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Functional_Area), Fields.Functional_Area.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Fund_Status_Information), Fields.Fund_Status_Information.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Additional_Fund_Information), Fields.Additional_Fund_Information.ToString)
        ' Fiscal_Year_Name is reached through the billing account's FiscalYearGUID in the join
        ' chain. It is null when the account has no matching fiscal year.
        fieldList.Add(v.Year(BillingFiscalYear.Fields.Fiscal_Year_Name), Fields.Fiscal_Year_Name.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Distribution_FA), Fields.Distribution_FA.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Allotment), Fields.Allotment.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Available_Allotment), Fields.Available_Allotment.ToString)
        fieldList.Add(v.Assoc(BillingFundedProgramAccountAssoc.Fields.Funding_Updated_Date), Fields.Funding_Updated_Date.ToString)
        Return fieldList
      End Function

      ''' <summary>
      ''' No funded-program table is joined, so FundedProgramGUID is returned as stored. The inner
      ''' join drops associations whose BillingAccountGUID matches no account. The outer join keeps
      ''' accounts that lack a fiscal year.
      ''' </summary>
      ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim queryText As New System.Text.StringBuilder(1024)
          queryText.Append(CreateSelectClause(ViewFields, databaseType))
          queryText.Append(FROM)

          Dim v As New BillingFundedAccountYear.ViewSchema

          Dim join As New DAOSqlJoin(queryText)
          ' Association INNER JOIN billing account: an association with no account row disappears
          ' from the view instead of showing nulls.
          join.AddInnerJoin(v.Assoc.TableName, v.Assoc.Fn(BillingFundedProgramAccountAssoc.Fields.BillingAccountGUID), v.Billing.TableName, v.Billing.Fn(BillingAccount.Fields.GUID))
          ' Joins from the billing table introduced by the previous join, so this step must stay
          ' after it.
          join.AddLeftOuterJoin(v.Billing.TableName, v.Billing.Fn(BillingAccount.Fields.FiscalYearGUID), v.Year.TableName, v.Year.Fn(BillingFiscalYear.Fields.GUID))
          Return queryText.ToString
        End Get
      End Property

      ''' <summary>
      ''' Fn(Fields.Fund, True) gives "BillingFundedAccountYear.Fund"; without the flag it gives
      ''' "Fund".
      ''' </summary>
      ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "BillingFundedAccountYear." & whichField.ToString
          End If
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' Lazy build of the field list via GetFields on first access; later calls reuse m_DbFields.
      ''' </summary>
      ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If (m_DbFields Is Nothing) Then
            m_DbFields = GetFields()
          End If

          Return (m_DbFields)
        End Get
      End Property

      ''' <summary>
      ''' Looks the field up under the enum member's name in the cached collection.
      ''' </summary>
      ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

      ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

        ''' <summary>
        ''' Each of these thirteen members is added by GetFields under its own name.
        ''' </summary>
        Public Enum Fields
            GUID
            FundedProgramGUID
            BillingAccountGUID
            Funds_Center
            Fund
            Functional_Area
            Fund_Status_Information
            Additional_Fund_Information
            Fiscal_Year_Name
            Distribution_FA
            Allotment
            Available_Allotment
            Funding_Updated_Date
        End Enum
    End Class
    Partial Public Class AS5300MenuList
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Builds phone directory rows enriched with switch name, organisation name and path, and
      ''' number plan name. Domain and Type are added with AddWithoutRelationship while the rest use
      ''' Add, so that distinction should be kept if these fields move.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim v As New AS5300MenuList.ViewSchema
        Dim fieldList As New DBFieldCollection

        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.GUID), Fields.GUID.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.SwitchGUID), Fields.SwitchGUID.ToString)
        fieldList.Add(v.Switch.DBFieldItem(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
        fieldList.Add(v.OrganizationPath.DBFieldItem(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
        fieldList.Add(v.OrganizationPath.DBFieldItem(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.User_Directory_Number), Fields.User_Directory_Number.ToString)
        ' The source column Number_Plan_Name is exposed as NumberPlan, so lookups must use
        ' Fields.NumberPlan. The value is reached through two outer joins (listing, then plan), so
        ' it is null when either link is missing.
        fieldList.Add(v.NPM.DBFieldItem(NumberPlanMain.Fields.Number_Plan_Name), Fields.NumberPlan.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.First_Name), Fields.First_Name.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.Last_Name), Fields.Last_Name.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.EMail_Address), Fields.EMail_Address.ToString)
        fieldList.AddWithoutRelationship(v.Directory.DBFieldItem(AS5300Phone.Fields.Domain), Fields.Domain.ToString)
        fieldList.AddWithoutRelationship(v.Directory.DBFieldItem(AS5300Phone.Fields.Type), Fields.Type.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Port), Fields.AS5300_Port.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Call_Pickup_Group), Fields.AS5300_Call_Pickup_Group.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Misc_1), Fields.AS5300_Misc_1.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Misc_2), Fields.AS5300_Misc_2.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Misc_3), Fields.AS5300_Misc_3.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Misc_4), Fields.AS5300_Misc_4.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.AS5300_Misc_5), Fields.AS5300_Misc_5.ToString)
        fieldList.Add(v.Directory.DBFieldItem(AS5300Phone.Fields.Publishing), Fields.Publishing.ToString)

        Return fieldList
      End Function

      ''' <summary>
      ''' Phone INNER JOIN switch keeps only phones whose SwitchGUID matches a switch. Organisation,
      ''' number plan listing and number plan are outer joins, so missing links leave those columns
      ''' null rather than dropping the phone.
      ''' </summary>
      ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim queryText As New System.Text.StringBuilder(1024)
          queryText.Append(CreateSelectClause(ViewFields, databaseType))
          queryText.Append(FROM)

          Dim v As New AS5300MenuList.ViewSchema

          Dim join As New DAOSqlJoin(queryText)
          join.AddInnerJoin(v.Directory.TableName, v.Directory.Fn(AS5300Phone.Fields.SwitchGUID), v.Switch.TableName, v.Switch.Fn(Switch.Fields.GUID))
          join.AddLeftOuterJoin(v.Directory.TableName, v.Directory.Fn(AS5300Phone.Fields.OrganizationGUID), v.OrganizationPath.TableName, v.OrganizationPath.Fn(OrgData.Fields.GUID))
          ' The join uses NumberPlanListingGuid, which is not itself exposed as a view column.
          join.AddLeftOuterJoin(v.Directory.TableName, v.Directory.Fn(AS5300Phone.Fields.NumberPlanListingGuid), v.NPL.TableName, v.NPL.Fn(NumberPlanListing.Fields.GUID))
          ' The ON clause refers to the listing table, so this join must follow the listing join
          ' above or the SQL would reference a table not yet in the FROM.
          join.AddLeftOuterJoin(v.NPL.TableName, v.NPL.Fn(NumberPlanListing.Fields.NumberPlanGUID), v.NPM.TableName, v.NPM.Fn(NumberPlanMain.Fields.GUID))
          Return queryText.ToString
        End Get
      End Property

      ''' <summary>
      ''' Fn(Fields.Type, True) gives "AS5300MenuList.Type"; without the flag it gives "Type".
      ''' </summary>
      ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AS5300MenuList." & whichField.ToString
          End If
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' Builds the field list once and caches it in m_DbFields for this instance.
      ''' </summary>
      ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If (m_DbFields Is Nothing) Then
            m_DbFields = GetFields()
          End If

          Return (m_DbFields)
        End Get
      End Property

      ''' <summary>
      ''' Lookup key is the enum member name, matching the name given to Add in GetFields.
      ''' </summary>
      ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

      ''' <summary>
      ''' ViewName and TableOrViewName both return ViewNameShared.
      ''' </summary>
      ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Tags this view with the SetManagement action class; a new object is returned per call.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
        metaProperties.ActionClass.Add("SetManagement")
        Return metaProperties
      End Function

        ''' <summary>
        ''' Member names double as view column names and lookup keys. NumberPlan is the one whose
        ''' name differs from its source column.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Switch_Name
            OrganizationGUID
            Organization_Name
            Organization_Path
            User_Directory_Number
            NumberPlan
            First_Name
            Last_Name
            EMail_Address
            Domain
            Type
            AS5300_Port
            AS5300_Call_Pickup_Group
            AS5300_Misc_1
            AS5300_Misc_2
            AS5300_Misc_3
            AS5300_Misc_4
            AS5300_Misc_5
            Publishing
            Number
            TelephoneNumber
            extension
            Set_Number
        End Enum
    End Class
    Partial Public Class AS5300ConnectivityView
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Combines each phone with its switch, cross-connect location, jack and building. The
      ''' phone's User_Directory_Number is exposed as Directory_Number; every other column keeps its
      ''' source name.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
        Dim v As New AS5300ConnectivityView.ViewSchema
        Dim fieldList As New DBFieldCollection

        fieldList.Add(v.AS5300Phone(AS5300Phone.Fields.GUID), Fields.GUID.ToString)
        ' The lookup key is Fields.Directory_Number even though the source column is
        ' User_Directory_Number.
        fieldList.Add(v.AS5300Phone(AS5300Phone.Fields.User_Directory_Number), Fields.Directory_Number.ToString)
        fieldList.Add(v.Building(Building.Fields.Building_Name), Fields.Building_Name.ToString)
        fieldList.Add(v.Building(Building.Fields.Directory_Building_Name), Fields.Directory_Building_Name.ToString)
        fieldList.Add(v.CrossConnect(CrossConnect.Fields.Alternate_Location), Fields.Alternate_Location.ToString)
        fieldList.Add(v.CrossConnect(CrossConnect.Fields.Floor), Fields.Floor.ToString)
        fieldList.Add(v.CrossConnect(CrossConnect.Fields.Room), Fields.Room.ToString)
        fieldList.Add(v.CrossJack(CrossJack.Fields.Jack), Fields.Jack.ToString)
        fieldList.Add(v.CrossConnect(CrossConnect.Fields.Connectivity_Misc_1), Fields.Connectivity_Misc_1.ToString)
        fieldList.Add(v.CrossConnect(CrossConnect.Fields.Connectivity_Misc_2), Fields.Connectivity_Misc_2.ToString)
        fieldList.Add(v.CrossConnect(CrossConnect.Fields.Connectivity_Misc_3), Fields.Connectivity_Misc_3.ToString)
        fieldList.Add(v.AS5300Phone(AS5300Phone.Fields.Domain), Fields.Domain.ToString)
        fieldList.Add(v.AS5300Phone(AS5300Phone.Fields.Type), Fields.Type.ToString)
        fieldList.Add(v.AS5300Phone(AS5300Phone.Fields.First_Name), Fields.First_Name.ToString)
        fieldList.Add(v.AS5300Phone(AS5300Phone.Fields.Last_Name), Fields.Last_Name.ToString)
        fieldList.Add(v.Switch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
        Return fieldList
      End Function

      ''' <summary>
      ''' The chain runs phone INNER JOIN switch, then outer joins to assignment on AS5300SetGUID,
      ''' to cross-connect on AssignmentGUID, to jack on CrossConnectGUID, and to building on the
      ''' cross-connect's BuildingGUID. Each join refers to a table added earlier, so the order
      ''' matters. A phone with two assignments, or a cross-connect with two jacks, yields two rows
      ''' sharing the phone GUID.
      ''' </summary>
      ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get
          Dim queryText As New System.Text.StringBuilder(1024)
          queryText.Append(CreateSelectClause(ViewFields, databaseType))
          queryText.Append(FROM)

          Dim v As New AS5300ConnectivityView.ViewSchema

          Dim join As New DAOSqlJoin(queryText)
          ' Only phones whose SwitchGUID matches a switch appear; every later join is outer.
          join.AddInnerJoin("AS5300Phone", v.AS5300Phone.Fn(AS5300Phone.Fields.SwitchGUID), Switch.TblName, v.Switch.Fn(Switch.Fields.GUID))
          join.AddLeftOuterJoin("AS5300Phone", v.AS5300Phone.Fn(AS5300Phone.Fields.GUID), v.Assignment.TableName, v.Assignment.Fn(Assignment.Fields.AS5300SetGUID))
          join.AddLeftOuterJoin(v.Assignment.TableName, v.Assignment.Fn(Assignment.Fields.GUID), v.CrossConnect.TableName, v.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID))
          join.AddLeftOuterJoin(v.CrossConnect.TableName, v.CrossConnect.Fn(CrossConnect.Fields.GUID), v.CrossJack.TableName, v.CrossJack.Fn(CrossJack.Fields.CrossConnectGUID))
          ' Building is reached only through a cross-connect, so a phone with no assignment or
          ' cross-connect shows null building columns.
          join.AddLeftOuterJoin("CrossConnect", v.CrossConnect.Fn(CrossConnect.Fields.BuildingGUID), v.Building.TableName, v.Building.Fn(Building.Fields.GUID))

          Return queryText.ToString
        End Get
      End Property

      ''' <summary>
      ''' Fn(Fields.Room, True) gives "AS5300ConnectivityView.Room"; without the flag it gives
      ''' "Room".
      ''' </summary>
      ReadOnly Property Fn(whichField As Fields, Optional includeViewName As Boolean = False) As String
        Get
          If includeViewName Then
            Return "AS5300ConnectivityView." & whichField.ToString
          End If
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' This view implements ViewName and TableOrViewName as two properties, and both return
      ''' ViewNameShared, so they stay equal.
      ''' </summary>
      ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Builds the field list on first use and reuses m_DbFields afterwards; it serves both
      ''' DataFields and ViewFields.
      ''' </summary>
      ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          If (m_DbFields Is Nothing) Then
            m_DbFields = GetFields()
          End If

          Return (m_DbFields)
        End Get
      End Property

      ''' <summary>
      ''' Looks the field up under the enum member's name in the cached collection.
      ''' </summary>
      ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
        Get
          If IsNothing(m_DbFields) Then
            m_DbFields = ViewFields
          End If
          Return m_DbFields(whichField.ToString)
        End Get
      End Property

      ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
        Get
          Return ViewNameShared
        End Get
      End Property

      ''' <summary>
      ''' Tags this view with the SetManagement action class.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
        metaProperties.ActionClass.Add("SetManagement")
        Return metaProperties
      End Function

        ''' <summary>
        ''' Each of these sixteen members is added by GetFields under its own name.
        ''' </summary>
        Public Enum Fields
            GUID
            Directory_Number
            Building_Name
            Directory_Building_Name
            Alternate_Location
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
            Domain
            Type
            First_Name
            Last_Name
            Switch_Name
        End Enum
    End Class
    Partial Public Class AS5300AccountingView
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Returns a new metadata object tagged with SetManagement, the same action class as the
      ''' other AS5300 views.
      ''' </summary>
      Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim metaProperties As New Meta.DBSchema.MetaSchemaProperties
        metaProperties.ActionClass.Add("SetManagement")
        Return metaProperties
      End Function

    End Class
  End Class
End Namespace
