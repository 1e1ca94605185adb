' Defines database views that join preventive maintenance jobs to their set devices and to their
' billing accounts, plus metadata for a subscribers view. Each view class builds a
' DBFieldCollection in GetFields that pairs source columns, taken from schema objects on a
' QuerySchema, with the view's own column names from its Fields enum. CreateViewSelectQueryText
' turns that collection into a select list, appends FROM, then lets DAOSqlJoin write the joins
' into the same StringBuilder. The collection is built lazily on the first ViewFields or
' ViewFieldItem access and cached per instance in m_DbFields.
Option Explicit On
Option Strict On
Imports Unique
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CUtil
Imports Unique.Utilities.ClassFactory
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.CoreBaseFields
Imports Unique.Meta

Namespace Schema

	Partial Public Class View

		Partial Public Class PreventiveMaintenanceJobSetDevices : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Column Name
			''' </summary>
			Public Enum Fields

				''' <summary>
				''' Member names double as the view's column aliases: GetFields registers each
				''' source column under Fields.X.ToString, and Fn and ViewFieldItem use the same
				''' string, so renaming a member renames the column and its lookups together.
				''' </summary>
				GUID
				PreventiveMaintenanceJobGUID
				Primary_Number
				Button_Number
				Port_Name
				Set_Name_In_Switch
				Site
				Organization_Name
				Switch_Name
				Primary_Number_Button

				''' <summary>
				''' Each Set_Misc_N is filled in GetFields from the SetMain column of the same name.
				''' </summary>
				Set_Misc_1
				Set_Misc_2
				Set_Misc_3
				Set_Misc_4
				Set_Misc_5
				Set_Misc_6
				Set_Misc_7
				Set_Misc_8
				Set_Misc_9
				Set_Misc_10
				Set_Misc_11
				Set_Misc_12
				Set_Misc_13
				Set_Misc_14
				Set_Misc_15
				Set_Misc_16
				Set_Misc_17
				Set_Misc_18
				Set_Misc_19
				Set_Misc_20

			End Enum

			''' <summary>
			''' Returns a collection of fields in this object
			''' </summary>
			''' <remarks>
			''' Add all fields that are included in this view
			''' </remarks>
			Private Function GetFields() As Utilities.DBFieldCollection
				' The second argument of each Add is the alias string by which ViewFieldItem later
				' finds the field, so it must stay equal to the enum member's name.
				Dim sch As New QuerySchema
				Dim flds As New Utilities.DBFieldCollection
				' The view's GUID column carries the association's SetGuid, so it identifies the
				' set rather than the association row.
				flds.Add(sch.schAssoc(PreventiveMaintenanceJobSetDeviceAssoc.Fields.SetGuid), Fields.GUID.ToString)
				flds.Add(sch.schAssoc(PreventiveMaintenanceJobSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString)
				' Primary number, button and port come from the PrimaryNumberOnSet view; its
				' Directory_Number appears here under the alias Primary_Number.
				flds.Add(sch.schPrim.ViewFieldItem(PrimaryNumberOnSet.Fields.Directory_Number), Fields.Primary_Number.ToString)
				flds.Add(sch.schPrim.ViewFieldItem(PrimaryNumberOnSet.Fields.Button_Number), Fields.Button_Number.ToString)
				flds.Add(sch.schPrim.ViewFieldItem(PrimaryNumberOnSet.Fields.Port_Name), Fields.Port_Name.ToString)
				' Site, organization and switch values arrive through left outer joins, so they
				' are null for a set with no matching row.
				flds.Add(sch.schSite(Site.Fields.Site), Fields.Site.ToString)
				flds.Add(sch.schOrg(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
				flds.Add(sch.schSwitch(Switch.Fields.Switch_Name), Fields.Switch_Name.ToString)
				' These two set columns are added after Switch_Name, not in enum order; lookups go
				' by name, so the enum's order does not decide the collection's order.
				flds.Add(sch.schSet(SetMain.Fields.Primary_Number_Button), Fields.Primary_Number_Button.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Name_In_Switch), Fields.Set_Name_In_Switch.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_1), Fields.Set_Misc_1.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_2), Fields.Set_Misc_2.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_3), Fields.Set_Misc_3.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_4), Fields.Set_Misc_4.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_5), Fields.Set_Misc_5.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_6), Fields.Set_Misc_6.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_7), Fields.Set_Misc_7.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_8), Fields.Set_Misc_8.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_9), Fields.Set_Misc_9.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_10), Fields.Set_Misc_10.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_11), Fields.Set_Misc_11.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_12), Fields.Set_Misc_12.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_13), Fields.Set_Misc_13.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_14), Fields.Set_Misc_14.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_15), Fields.Set_Misc_15.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_16), Fields.Set_Misc_16.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_17), Fields.Set_Misc_17.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_18), Fields.Set_Misc_18.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_19), Fields.Set_Misc_19.ToString)
				flds.Add(sch.schSet(SetMain.Fields.Set_Misc_20), Fields.Set_Misc_20.ToString)
				Return flds

			End Function

			''' <summary>
			''' Create View command
			''' </summary>
			''' <param name="databaseType">Pass the database type of the database on which this view is created</param>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					' The select list comes from ViewFields, so columns and aliases stay in step
					' with GetFields; FROM follows, and DAOSqlJoin appends to the same builder, so
					' the order of these appends is the order of the SQL text.
					Dim t As QuerySchema = New QuerySchema
					Dim selectText As New System.Text.StringBuilder(1024)

					selectText.Append(View.CreateSelectClause(ViewFields, databaseType))
					selectText.Append(FROM)
					Dim dj As New DAOSqlJoin(selectText)

					' The inner join keeps only sets that have a row in the job association table;
					' every schema used in GetFields must be joined below, or the select list
					' would name a table absent from FROM.
					dj.AddInnerJoin(t.schSet.TableName, t.schSet.Fn(SetMain.Fields.GUID), t.schAssoc.TableName, t.schAssoc.Fn(PreventiveMaintenanceJobSetDeviceAssoc.Fields.SetGuid))

					' Left outer joins keep a set row even when it has no primary number, site,
					' organization or switch; PrimaryNumberOnSet is matched on its GUID equal to
					' the set's GUID.
					dj.AddLeftOuterJoin(t.schSet.TableName, t.schSet.Fn(SetMain.Fields.GUID), t.schPrim.ViewName, t.schPrim.Fn(View.PrimaryNumberOnSet.Fields.GUID))
					dj.AddLeftOuterJoin(t.schSet.TableName, t.schSet.Fn(SetMain.Fields.SiteGUID), t.schSite.TableName, t.schSite.Fn(Site.Fields.GUID))
					dj.AddLeftOuterJoin(t.schSet.TableName, t.schSet.Fn(SetMain.Fields.SetTypeGUID), t.schSetType.TableName, t.schSetType.Fn(SetType.Fields.GUID))
					dj.AddLeftOuterJoin(t.schSet.TableName, t.schSet.Fn(SetMain.Fields.OrganizationGUID), t.schOrg.TableName, t.schOrg.Fn(OrgData.Fields.GUID))
					dj.AddLeftOuterJoin(t.schSet.TableName, t.schSet.Fn(SetMain.Fields.SwitchGUID), t.schSwitch.TableName, t.schSwitch.Fn(Switch.Fields.GUID))

					Return selectText.ToString
				End Get
			End Property

			''' <summary>
			''' Retrieves fully qualified field name
			''' </summary>
			''' <returns>Fully qualified field name</returns>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					' For example, Fn(Fields.Site, True) returns
					' "PreventiveMaintenanceJobSetDevices.Site" and Fn(Fields.Site) returns
					' "Site"; the prefix is a fixed literal, not the ViewName value.
					If includeViewName = True Then
						Return "PreventiveMaintenanceJobSetDevices." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Cache for the field collection, empty until the first ViewFields or ViewFieldItem
			''' call.
			''' </summary>
			Private m_DbFields As Utilities.DBFieldCollection

			Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' The first call builds the collection; later calls return that same object,
					' so any change made to it is seen by every later caller on this instance.
					If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' If you just need one field you can call this property by passing the Fields Enum
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Goes through ViewFields so the cache is filled the same way; every Fields
					' member of this view is registered in GetFields, so each lookup has a
					' matching key.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Name of the view or sub select SQL statement.
			''' </summary>
			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					' Every instance reports the same shared name.
					Return ViewNameShared
				End Get
			End Property

		End Class

		Partial Public Class PreventiveMaintenanceJobAccounts : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Each call returns a new MetaSchemaProperties whose ActionClass list holds the single
			''' entry "WorkOrder".
			''' </summary>
			Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim result As New DBSchema.MetaSchemaProperties
				result.ActionClass.Add("WorkOrder")

				Return result
			End Function

			''' <summary>
			''' Column Name
			''' </summary>
			Public Enum Fields

				''' <summary>
				''' As in the devices view, these names are the column aliases that GetFields, Fn
				''' and ViewFieldItem share.
				''' </summary>
				GUID
				ku_Account_GUID
				PreventiveMaintenanceJobGUID
				Account_Number
				Account_Type
				Allow_Call_Charges
				Allow_One_Time_Charges
				Allow_Recurring_Charges
				Mission_Funded
				Fiscal_Year
				Mail_Delivery_Preference
				EMail_Delivery_Preference
				Exclude_From_Financial_Summary
				Created_Date
				Exchange_Rate_Type
				Acct_Misc_01
				Acct_Misc_02
				Acct_Misc_03
				Acct_Misc_04
				Acct_Misc_05
				Acct_Misc_06
				Acct_Misc_07
				Acct_Misc_08
				Acct_Misc_09
				Acct_Misc_10

			End Enum

			''' <summary>
			''' Returns a collection of fields in this object
			''' </summary>
			''' <remarks>
			''' Add all fields that are included in this view
			''' </remarks>
			Private Function GetFields() As Utilities.DBFieldCollection
				' Account columns come from the billing account schema via DBFieldItem, while
				' exchange rate type and fiscal year come from their own tables joined in
				' CreateViewSelectQueryText.
				Dim sch As New QuerySchema
				Dim flds As New Utilities.DBFieldCollection
				' The view's GUID column holds the association's AccountGuid, so it identifies the
				' billing account.
				flds.Add(sch.schAssoc(PreventiveMaintenanceJobAccountAssoc.Fields.AccountGuid) _
				, Fields.GUID.ToString)
				flds.Add(sch.schAssoc(PreventiveMaintenanceJobAccountAssoc.Fields.PreventiveMaintenanceJobGUID) _
				, Fields.PreventiveMaintenanceJobGUID.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Account_Number) _
				, Fields.Account_Number.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Account_Type) _
				, Fields.Account_Type.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Allow_Call_Charges) _
				, Fields.Allow_Call_Charges.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Allow_One_Time_Charges) _
				, Fields.Allow_One_Time_Charges.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Allow_Recurring_Charges) _
				, Fields.Allow_Recurring_Charges.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Mission_Funded) _
				, Fields.Mission_Funded.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Mail_Delivery_Preference) _
				, Fields.Mail_Delivery_Preference.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.EMail_Delivery_Preference) _
				, Fields.EMail_Delivery_Preference.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Exclude_From_Financial_Summary) _
				, Fields.Exclude_From_Financial_Summary.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Created_Date) _
				, Fields.Created_Date.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_01) _
				, Fields.Acct_Misc_01.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_02) _
				, Fields.Acct_Misc_02.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_03) _
				, Fields.Acct_Misc_03.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_04) _
				, Fields.Acct_Misc_04.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_05) _
				, Fields.Acct_Misc_05.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_06) _
				, Fields.Acct_Misc_06.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_07) _
				, Fields.Acct_Misc_07.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_08) _
				, Fields.Acct_Misc_08.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_09) _
				, Fields.Acct_Misc_09.ToString)
				flds.Add(sch.schAcc.DBFieldItem(BillingAccount.Fields.Acct_Misc_10) _
				, Fields.Acct_Misc_10.ToString)
				flds.Add(sch.schExch(CurrencyExchangeRateType.Fields.Exchange_Rate_Type) _
				, Fields.Exchange_Rate_Type.ToString)
				' The alias differs from the source: Fiscal_Year carries
				' BillingFiscalYear.Fiscal_Year_Name.
				flds.Add(sch.schFiscal(BillingFiscalYear.Fields.Fiscal_Year_Name) _
				, Fields.Fiscal_Year.ToString)
				Return flds

			End Function

			''' <summary>
			''' Create View command
			''' </summary>
			''' <param name="databaseType">Pass the database type of the database on which this view is created</param>
			Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
				Get
					' Same build order as the devices view: select list from ViewFields, then
					' FROM, then joins appended by DAOSqlJoin into the same builder.
					Dim t As QuerySchema = New QuerySchema
					Dim selectText As New System.Text.StringBuilder(1024)

					selectText.Append(View.CreateSelectClause(ViewFields, databaseType))
					selectText.Append(FROM)
					Dim dj As New DAOSqlJoin(selectText)

					' The inner join limits rows to accounts linked to a job; the left outer joins
					' keep an account that has no fiscal year or exchange rate type, with nulls in
					' those columns.
					dj.AddInnerJoin(t.schAcc.TableName, t.schAcc.Fn(BillingAccount.Fields.GUID), t.schAssoc.TableName, t.schAssoc.Fn(PreventiveMaintenanceJobAccountAssoc.Fields.AccountGuid))
					dj.AddLeftOuterJoin(t.schAcc.TableName, t.schAcc.Fn(BillingAccount.Fields.FiscalYearGUID), t.schFiscal.TableName, t.schFiscal.Fn(BillingFiscalYear.Fields.GUID))
					dj.AddLeftOuterJoin(t.schAcc.TableName, t.schAcc.Fn(BillingAccount.Fields.CurrencyExchangeRateTypeGUID), t.schExch.TableName, t.schExch.Fn(CurrencyExchangeRateType.Fields.GUID))

					Return selectText.ToString
				End Get
			End Property

			''' <summary>
			''' Retrieves fully qualified field name
			''' </summary>
			''' <returns>Fully qualified field name</returns>
			Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
				Get
					If includeViewName = True Then
						' For example, Fn(Fields.Account_Number, True) returns
						' "PreventiveMaintenanceJobAccounts.Account_Number".
						Return "PreventiveMaintenanceJobAccounts." & whichField.ToString
					Else
						Return whichField.ToString
					End If
				End Get
			End Property

			''' <summary>
			''' Per-instance cache, filled lazily like the one in the devices view.
			''' </summary>
			Private m_DbFields As Utilities.DBFieldCollection

			Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
				Get
					' Built once per instance; the same collection object is returned on every
					' later call.
					If m_DbFields Is Nothing Then m_DbFields = Me.GetFields()
					Return m_DbFields
				End Get
			End Property

			''' <summary>
			''' If you just need one field you can call this property by passing the Fields Enum
			''' </summary>
			Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
				Get
					' Fills the cache through ViewFields, then looks the field up by the enum
					' member's name string.
					If IsNothing(m_DbFields) Then m_DbFields = ViewFields
					Return m_DbFields.Item(whichField.ToString)
				End Get
			End Property

			''' <summary>
			''' Name of the view or sub select SQL statement.
			''' </summary>
			Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
				Get
					' Every instance reports the same shared name.
					Return ViewNameShared
				End Get
			End Property

		End Class

		Partial Public Class PreventiveMaintenanceJobSubscribers : Implements IClsDatabaseView, IClsDataDefinition

			''' <summary>
			''' Same metadata as the accounts view: a new object each call, with "WorkOrder" as its
			''' only ActionClass entry.
			''' </summary>
			Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim result As New DBSchema.MetaSchemaProperties
				result.ActionClass.Add("WorkOrder")

				Return result
			End Function


		End Class


	End Class
End Namespace
