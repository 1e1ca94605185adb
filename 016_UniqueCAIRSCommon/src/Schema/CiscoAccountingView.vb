' Builds a read-only database view that pairs each Cisco phone button's directory number with its
' current billing account, organization and site. GetFields maps source columns from a ViewSchema
' instance to keys taken from the Fields enum, and ViewFields caches that collection in a Shared
' field on first use, so all instances share it. CreateViewSelectQueryText writes the SELECT list
' from that cache, then the joins, then a WHERE clause, all into one StringBuilder, so statement
' order is text order. Fn, ViewFieldItem and the name properties are thin lookups over the cache
' and ViewNameShared, and both classes here report "Switch" as their action class.
Option Strict On

Imports System.Text
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class View

   ''' <summary>
   ''' Added 02/17/2010
   ''' </summary>
   ''' <remarks>
   ''' This view combines Cisco (Phone, Button, Directory) tables with 
   ''' Accounting (Organization Data, Billing Account, Site) tables. (SHALL-3-7C)
   ''' </remarks>
   Partial Public Class CiscoAccountingView

      Implements IClsDatabaseView, IClsDataDefinition ' 11/02/2012 -- Added IClsDataDefinition interface

#Region "Field Definitions"
      ''' <summary>
      ''' Each member's ToString text is the key under which GetFields stores its column, and
      ''' ViewFieldItem looks fields up by that same text, so renaming a member changes the key.
      ''' </summary>
      Public Enum Fields
         GUID                  'GUID
         Directory_Number      'Directory Number
         Organization_Name         'Organization Name
         Account_Number 'Account Number
         Site           'Site
         Billing_Start_Date 'Billing Start Date
         Billing_End_Date 'Billing End Date
         MAC_Address '11/12/07 -- Added Mac_Address field
         Phone_Model
         Phone_Template
         End_User          ' CR 16005 display end_user in RPT-SWC-119)
         Button_Number
         Switch_Name
      End Enum

#End Region 'Field Definitions

#Region "Properties & Methods"

#Region " DB Field Declaration "

      '    Date:        02/17/2010
      Private Function GetFields() As Utilities.DBFieldCollection

         ' A fresh ViewSchema is created for each build; its members supply the source column
         ' definitions for every table the view reads.
         With New CiscoAccountingView.ViewSchema
            ' This local shadows the Shared m_DbFields cache of the same name; the cache is only
            ' set when ViewFields stores the returned collection.
            Dim m_DbFields As New Utilities.DBFieldCollection

            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.GUID), CiscoAccountingView.Fields.GUID.ToString)
            m_DbFields.Add(.Directory.DBFieldItem(CiscoDirectory.Fields.Directory_Number), CiscoAccountingView.Fields.Directory_Number.ToString)
            m_DbFields.Add(.OrgData.DBFieldItem(Schema.OrgData.Fields.Organization_Name), CiscoAccountingView.Fields.Organization_Name.ToString)
            m_DbFields.Add(.BillingAccount.DBFieldItem(Schema.BillingAccount.Fields.Account_Number), CiscoAccountingView.Fields.Account_Number.ToString)
            m_DbFields.Add(.Site.DBFieldItem(Schema.Site.Fields.Site), CiscoAccountingView.Fields.Site.ToString)
            ' Both billing dates come from BilledAssignmentAccounts, the table the WHERE clause
            ' filters by date, so a returned row either has dates covering today or, when no
            ' accounts row matched, null dates.
            m_DbFields.Add(.BilledAssignmentAccounts.DBFieldItem(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date), CiscoAccountingView.Fields.Billing_Start_Date.ToString)
            m_DbFields.Add(.BilledAssignmentAccounts.DBFieldItem(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date), CiscoAccountingView.Fields.Billing_End_Date.ToString)
            ' Switch_Name is added eighth here though it is last in the enum; lookups go by key,
            ' so the position does not change them.
            m_DbFields.Add(.Switch.DBFieldItem(Schema.Switch.Fields.Switch_Name), CiscoAccountingView.Fields.Switch_Name.ToString) ' CR9713
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.MAC_Address), CiscoAccountingView.Fields.MAC_Address.ToString) ' CR 17376
            m_DbFields.Add(.schPhoneMod.DBFieldItem(CiscoPhoneModel.Fields.Phone_Model_Name), CiscoAccountingView.Fields.Phone_Model.ToString) ' CR 17376
            m_DbFields.Add(.schPhoneTemp.DBFieldItem(CiscoPhoneTemplate.Fields.Phone_Template_Name), CiscoAccountingView.Fields.Phone_Template.ToString) ' CR 17376
            m_DbFields.Add(.CiscoPhone.DBFieldItem(CiscoPhone.Fields.End_User), CiscoAccountingView.Fields.End_User.ToString) ' CR 16005 display end_user in RPT-SWC-119)
            m_DbFields.Add(.Button.DBFieldItem(CiscoButton.Fields.Button_Number), CiscoAccountingView.Fields.Button_Number.ToString)
            Return m_DbFields
         End With
      End Function

#End Region ' DB Field Declaration

      ''' <summary>
      ''' Creates the SQL select text for the view
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
         Get
            'Union Cisco (Phone, Button, Directory) tables with Accounting (Organization Data, Billing Account, Site) tables 
            Dim returnValue As New StringBuilder(1024)

            ' The select list is generated from the cached ViewFields for the given databaseType.
            returnValue.Append(CreateSelectClause(ViewFields, databaseType))
            returnValue.Append(FROM)
            With New CiscoAccountingView.ViewSchema
               ' dao is constructed over returnValue, and the code below mixes dao calls with
               ' direct Appends, so reordering these statements reorders the join text.
               Dim dao As New Root.DAOCore.DAOSqlJoin(returnValue)

               ' Join Criteria - Cisco (Phone, Button, Directory)
               dao.AddInnerJoin(.CiscoPhone.TableName, .CiscoPhone.Fn(CiscoPhone.Fields.GUID), _
                                .Button.TableName, .Button.Fn(CiscoButton.Fields.CiscoPhoneGUID), True)
               ' Inner joins drop any phone without a button, any button without a directory, and
               ' (next) any phone whose SwitchGUID has no Switch row.
               dao.AddInnerJoin(.Button.TableName, .Button.Fn(CiscoButton.Fields.CiscoDirectoryGUID), _
                                .Directory.TableName, .Directory.Fn(CiscoDirectory.Fields.GUID))
               ' This join names both tables by their shared TblName rather than the schema
               ' instances' TableName.
               dao.AddInnerJoin(Schema.CiscoPhone.TblName, .CiscoPhone.Fn(Schema.CiscoPhone.Fields.SwitchGUID), _
                                Switch.TblName, .Switch.Fn(Schema.Switch.Fields.GUID))

               ' Billing is matched by value: the directory number text against
               ' Item_Number_or_Name, not by GUID; the outer join keeps numbers with no billed
               ' assignment, leaving billing columns null.
               dao.AddLeftOuterJoin(.Directory.TableName, .Directory.Fn(Schema.CiscoDirectory.Fields.Directory_Number), _
                                    .BilledAssignment.TableName, .BilledAssignment.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name))
               dao.AddLeftOuterJoin(.BilledAssignment.TableName, .BilledAssignment.Fn(Schema.BilledAssignment.Fields.GUID), _
                                    .BilledAssignmentAccounts.TableName, .BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID))
               ' Billing account, organization and site all hang off BilledAssignmentAccounts, so
               ' when that row is missing all three come back null.
               dao.AddLeftOuterJoin(.BilledAssignmentAccounts.TableName, .BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID), _
                                    .BillingAccount.TableName, .BillingAccount.Fn(Schema.BillingAccount.Fields.GUID))
               dao.AddLeftOuterJoin(.BilledAssignmentAccounts.TableName, .BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID), _
                                    .OrgData.TableName, .OrgData.Fn(Schema.OrgData.Fields.GUID))
               dao.AddLeftOuterJoin(.BilledAssignmentAccounts.TableName, .BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.SiteGUID), _
                                    .Site.TableName, .Site.Fn(Schema.Site.Fields.GUID))

               ' Phone model and template are appended directly from schCisco instead of through
               ' dao; as outer joins, a phone lacking either keeps its row with that column null.
               returnValue.Append(SQLLeftOuterJoin(.schCisco.TableName, .schCisco.Fn(Schema.CiscoPhone.Fields.PhoneModelGUID), _
                                                    .schPhoneMod.TableName, .schPhoneMod.Fn(Schema.CiscoPhoneModel.Fields.GUID)))
               returnValue.Append(SQLLeftOuterJoin(.schCisco.TableName, .schCisco.Fn(Schema.CiscoPhone.Fields.PhoneTemplateGUID), _
                                                    .schPhoneTemp.TableName, .schPhoneTemp.Fn(Schema.CiscoPhoneTemplate.Fields.GUID)))

               ' The WHERE turns the outer join to BilledAssignment into a filter: a number
               ' matching only assignments whose Item_Type is not 12 is dropped entirely, while a
               ' number with no match (Item_Type NULL) stays.
               returnValue.Append(WHERE)
               '(Item_Type = 12 OR Item_Type IS NULL)

               returnValue.Append("(")
               ' Item_Type is written without its table prefix here, while the IS NULL test below
               ' prefixes it with the table name.
               returnValue.Append(SQLExpr(.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type, False), "=", CByte(12), GetType(Byte)))
               returnValue.Append([OR])
               returnValue.Append(.BilledAssignment.TableName & ".")
               returnValue.Append(.BilledAssignment.Fn(BilledAssignment.Fields.Item_Type, False))
               returnValue.Append(" IS NULL)")

               '((Billing_Start_Date <= getdate()) AND ((Billing_End_Date IS NULL) OR (Billing_End_Date >= getdate())))

               returnValue.Append(" AND (")
               ' The text built here is Start <= GETDATE() AND (End IS NULL OR End >= GETDATE())
               ' OR Accounts.GUID IS NULL inside one pair of parentheses; AND binds tighter than
               ' OR, so a row passes when its window covers the server's current date or no
               ' accounts row matched. Example: start yesterday, end null passes; start tomorrow
               ' fails unless the accounts join found nothing.
               returnValue.Append(.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_Start_Date, False))
               returnValue.Append("<= GETDATE()")
               returnValue.Append(" AND (")
               returnValue.Append(.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, False))
               returnValue.Append(" IS NULL ")
               returnValue.Append([OR])
               returnValue.Append(.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.Billing_End_Date, False))
               returnValue.Append(">= GETDATE())")
               ' This OR lies outside the inner parentheses, so it applies to the whole date test
               ' and keeps numbers with no billing account.
               returnValue.Append([OR])
               returnValue.Append(.BilledAssignmentAccounts.TableName & ".")
               returnValue.Append(.BilledAssignmentAccounts.Fn(Schema.BilledAssignmentAccounts.Fields.GUID, False))
               returnValue.Append(" IS NULL")
               returnValue.Append(")")

               Return returnValue.ToString
            End With
         End Get
      End Property

      ''' <summary>
      ''' Returns a field name with option view name prefix
      ''' </summary>
      ''' <param name="whichField">The field</param>
      ''' <param name="includeViewName">Whether or not to include the view name</param>
      ''' <returns>The field name</returns>
      Public ReadOnly Property Fn(ByVal whichField As CiscoAccountingView.Fields, Optional ByVal includeViewName As Boolean = False) As String
         Get
            ' With includeViewName True, Fields.Site gives "CiscoAccountingView.Site", otherwise
            ' "Site"; the prefix is a fixed literal, not read from ViewName.
            If includeViewName Then
               Return String.Concat("CiscoAccountingView.", whichField.ToString)
            Else
               Return whichField.ToString
            End If
         End Get
      End Property

#Region " Interface Implementations "

      ''' <summary>
      ''' ViewName and TableOrViewName both return ViewNameShared, so the two interface names always
      ''' agree.
      ''' </summary>
      Public ReadOnly Property ViewName() As String Implements IClsDatabaseView.ViewName
         Get
            Return ViewNameShared()
         End Get
      End Property

      ''' <summary>
      ''' Shared, so the collection built on the first request serves every instance and is never
      ''' rebuilt afterwards.
      ''' </summary>
      Private Shared m_DbFields As Utilities.DBFieldCollection
      ''' <summary>
      ''' Serves both the DataFields and ViewFields interface members from the one lazily filled
      ''' cache.
      ''' </summary>
      Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
         Get
            If m_DbFields Is Nothing Then
               m_DbFields = Me.GetFields
            End If
            Return m_DbFields
         End Get
      End Property

      ''' <summary>
      ''' Returns the cached field stored under the enum name, e.g. Fields.Account_Number reads key
      ''' "Account_Number"; an empty cache is filled through ViewFields first.
      ''' </summary>
      Public ReadOnly Property ViewFieldItem(ByVal whichField As CiscoAccountingView.Fields) As Utilities.DBField
         Get
            If IsNothing(m_DbFields) Then
               m_DbFields = Me.ViewFields
            End If
            Return m_DbFields(whichField.ToString)
         End Get
      End Property

      Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
         Get
            Return ViewNameShared()
         End Get
      End Property

#End Region ' Interface Implementations

#End Region 'Properties & Methods

      ''' <summary>
      ''' Each call returns a new MetaSchemaProperties whose only added action class is "Switch".
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
         Dim metaProperties As New MetaSchemaProperties
         metaProperties.ActionClass.Add("Switch") ' CR9713
         Return metaProperties
      End Function

   End Class

   '    Date:        02/19/2010
   Partial Public Class CiscoEquipmentServicesView
      Implements IClsDatabaseView, IClsDataDefinition ' 11/02/2012 -- Added IClsDataDefinition interface

   ''' <summary>
   ''' Same as CiscoAccountingView: a new MetaSchemaProperties per call with "Switch" as its one
   ''' added action class.
   ''' </summary>
   Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim metaProperties As New MetaSchemaProperties
      metaProperties.ActionClass.Add("Switch") ' CR9713
      Return metaProperties
   End Function
   End Class

End Class
End Namespace
