' Keeps the site, billing account, subscriber and organization fields on the grid row of an
' add/modify display control consistent as the user edits them. InitializeForAccount must run
' first. It stores the control and the account-user schema that names the fields, caches the
' organization-by-account setting, records the starting site and subscriber, and by default
' subscribes to the display table's ColumnChanged event. ColumnChanged routes each edit to a
' handler. The handlers request fresh dropdown lists through WinController model states, then keep
' or clear the current selection depending on whether it is still offered. The
' m_dontResetDropdowns flag suppresses dropdown resets while subscriber defaults are being
' written, and Dispose unhooks the event.
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Adapter
Imports Unique.Framework
Imports Infragistics.Win.UltraWinGrid

Namespace UIHelper.General
	Public Class ColumnChangeHelper
		Implements IDisposable


		Public Sub New()
			disposedValue = False
		End Sub

		''' <summary>
		''' Throws if called after Dispose. Passing manageEvents as False skips the event
		''' subscription, so the Friend handlers then run only when called directly.
		''' </summary>
		Public Sub InitializeForAccount(ByVal amc As AddModifyDisplayControl, ByVal schAccountUser As Unique.CAIRS.Common.Schema.IClsAccountUserSchema, Optional ByVal manageEvents As Boolean = True)
			If Me.disposedValue = True Then
				Throw New System.InvalidOperationException("Cannot reinitialize a disposed object")
			End If
			m_amcDetails = amc
			m_schAccountUser = schAccountUser
			' The setting is read once here; a later change to it has no effect until the next
			' initialization.
			m_IsOrgFilteredByAcct = Me.IsOrganizationFilteredByAccount

			m_OldSiteGuid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnSiteGUID))
			m_OldSubscriberGuid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnSubscriberGUID))
			If manageEvents Then
				Me.InitializeEvents()
			End If
		End Sub

		Private Sub InitializeEvents()
			' Removing before adding means repeated initialization against the same control leaves
			' a single subscription.
			RemoveEvents()
			AddEvents()
		End Sub

		Private Sub AddEvents()
			If m_amcDetails IsNot Nothing AndAlso m_amcDetails.DisplayTable IsNot Nothing Then
				AddHandler m_amcDetails.DisplayTable.ColumnChanged, AddressOf ColumnChanged
			End If
		End Sub

		Private Sub RemoveEvents()
			If m_amcDetails IsNot Nothing AndAlso m_amcDetails.DisplayTable IsNot Nothing Then
				RemoveHandler m_amcDetails.DisplayTable.ColumnChanged, AddressOf ColumnChanged
			End If
		End Sub

		Private Sub ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
			' Edits made while the control is validating, or before it has a grid, are ignored.
			' Columns other than the four account fields fall through.
			If m_amcDetails IsNot Nothing AndAlso m_amcDetails.TheGrid IsNot Nothing AndAlso m_amcDetails.IsValidating = False Then
				Select Case e.Column.ColumnName
					Case m_schAccountUser.FnSiteGUID
						SiteChanged(sender, e)
					Case m_schAccountUser.FnBillingAccountGUID
						AccountChanged(sender, e)
					Case m_schAccountUser.FnSubscriberGUID
						SubscriberChanged(sender, e)
					Case m_schAccountUser.FnOrganizationGUID
						OrganizationChanged(sender, e)
				End Select
			End If
		End Sub

		Friend Sub SiteChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
			Dim curSiteGuid As Guid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnSiteGUID))
			Dim newSiteGuid As Guid = GuidHelper.ObjectToGuid(e.ProposedValue)
			' Writes the proposed value through the control only when the row still reports a
			' different site. It then records the proposed site as the old site and refreshes the
			' account and subscriber lists for it.
			If curSiteGuid <> newSiteGuid Then
				Me.CurrentFieldValue(m_schAccountUser.FnSiteGUID) = e.ProposedValue
			End If
			m_OldSiteGuid = newSiteGuid

			Me.ResetSubscriberAndAccountDropdownsIfNecessary()
		End Sub

		Friend Sub AccountChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
			Dim newaccount As Guid = GuidHelper.ObjectToGuid(e.ProposedValue)
			' An empty account GUID is ignored, leaving the stored account and the dropdowns
			' unchanged.
			If newaccount <> Guid.Empty Then
				m_billingAccountGUID = CType(e.ProposedValue, Guid)
				Me.UpdateFieldsFromNewAccount(m_billingAccountGUID, True)
			End If
		End Sub

		''' <summary>
		''' Re-applies the account rules to the value already in the row, without reloading the
		''' billing account dropdown.
		''' </summary>
		Public Sub UpdateFieldsFromCurrentAccount()
			Me.UpdateFieldsFromNewAccount(GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnBillingAccountGUID)), False)
		End Sub

		Private Sub UpdateFieldsFromNewAccount(ByVal accountGuid As Guid, ByVal reloadAccountDropdown As Boolean)
			' When organizations are filtered by account, the organization list depends on the
			' account. That list is reloaded, and an organization no longer offered (shown as
			' "<<Invalid selection>>") is cleared. Otherwise only the billing account cell is
			' checked, and it is reloaded first when asked.
			If Me.IsOrgFilteredByAcct Then
				m_amcDetails.ResetDropdown(m_schAccountUser.FnOrganizationGUID)
				' The fields are read from the grid's first row, as everywhere in this class.
				Dim cel As UltraGridCell = m_amcDetails.TheGrid.Rows(0).Cells(m_schAccountUser.FnOrganizationGUID)
				m_amcDetails.LoadDropDown(cel, False)
				If cel.Text = "<<Invalid selection>>" Then
					cel.Value = DBNull.Value
				End If
			Else
				If reloadAccountDropdown Then
					m_amcDetails.ResetDropdown(m_schAccountUser.FnBillingAccountGUID)
				End If
				Dim cel As UltraGridCell = m_amcDetails.TheGrid.Rows(0).Cells(m_schAccountUser.FnBillingAccountGUID)
				If reloadAccountDropdown Then
					m_amcDetails.LoadDropDown(cel, False)
				End If
				If cel.Text = "<<Invalid selection>>" Then
					cel.Value = DBNull.Value
				End If
			End If
		End Sub

		''' <summary>
		''' Flush the DropDown for Organization (and later others)
		''' </summary>
		Private Sub FlushOrganizationDropDown()
			' Empties, without removing, the dropdown table that holds organization choices, if
			' the display data has one.
			Dim ds As DataSet = m_amcDetails.DisplayData

			Dim org As New WorkOrderMain
			Dim dropdownName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(org.Fn(WorkOrderMain.Fields.OrganizationGUID, False))
			If ds.Tables.Contains(dropdownName) Then
				ds.Tables(dropdownName).Rows.Clear()
			End If
		End Sub

		''' <summary>
		''' Get an Organization dropdown that relies on Account and Subscriber.
		''' </summary>
		''' <param name="bacGuid"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Private Function GetOrganizationDropDownWithAccount(ByVal bacGuid As Guid) As DataTable
			' Sends the account GUID under the "GUID" key and returns the first table of the
			' DataSet the action puts back.
			Dim ms As New ModelState("BillingAccount.LIST.GetOrgDropDownTableWithAccountGuid")
			ms.HashTable.Add("GUID", bacGuid)
			WinController.TransferControl(ms)

			Dim ds As System.Data.DataSet = CType(ms.HashTable("DataSet"), DataSet)
			Return ds.Tables(0)
		End Function

		''' <summary>
		''' Load the passed DropDown Table to Organization
		''' </summary>
		''' <param name="dtOrgDrop"></param>
		''' <remarks></remarks>
		Private Sub LoadDropDownToOrganization(ByVal dtOrgDrop As DataTable)
			Dim ds As DataSet = m_amcDetails.DisplayData
			Dim dropdownName As String = dtOrgDrop.TableName
			' Rows are appended to an existing table of the same name, and the rows already there
			' are kept. Nothing happens when the display data has no such table.
			If ds.Tables.Contains(dropdownName) Then
				Dim asc As New AccountConsolidatedList
				Dim fn As String = asc.Fn(AccountConsolidatedList.Fields.Account_Number, False)
				' Ensures the target table has the account number column before rows are copied in
				' by item array.
				If ds.Tables(dropdownName).Columns.Contains(fn) = False Then
					ds.Tables(dropdownName).Columns.Add(fn)
				End If
				For Each r As DataRow In dtOrgDrop.Rows
					Dim drDropDown As DataRow = ds.Tables(dropdownName).NewRow()
					drDropDown.ItemArray = r.ItemArray
					ds.Tables(dropdownName).Rows.Add(drDropDown)
				Next
			End If
		End Sub


		''' <summary>
		''' Returns an empty string when the display table has no TCO column; callers treat that as
		''' "no TCO field on this form".
		''' </summary>
		Private Function ResolveTCOFieldName() As String
			Dim str As String = Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.TCOGuid.ToString
			Dim dt As DataTable = m_amcDetails.DisplayTable
			If dt.Columns.Contains(str) Then
				Return str
			End If
			Return String.Empty
		End Function

		Private Function ResolveTCOFieldValue() As Guid
			Dim field As String = ResolveTCOFieldName()
			If String.IsNullOrEmpty(field) Then
				Return Guid.Empty
			Else
				Return GuidHelper.ObjectToGuid(m_amcDetails.CurrentFieldValue(field, True, False, False))
			End If
		End Function

		Friend Sub SubscriberChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
			' Records the proposed subscriber, then clears the billing account dropdown before any
			' early return.
			m_OldSubscriberGuid = GuidHelper.ObjectToGuid(e.ProposedValue)
			Dim ms As New ModelState("DropDownList.LIST")
			' Pull the BillingAccount, Organization and Subscriber drop downs
			Dim fieldName As String = m_schAccountUser.FnBillingAccountGUID
			m_billingAccountGUID = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(fieldName))
			m_amcDetails.ResetDropdown(fieldName)

			Dim curSubscrGuid As Guid = GuidHelper.ObjectToGuid(e.ProposedValue)
			' With no subscriber and no account there is nothing to look up or validate.
			If curSubscrGuid = Guid.Empty AndAlso m_billingAccountGUID = Guid.Empty Then
				Return
			End If
			' Subscriber defaults are filled before the request, so the organization sent below
			' can be the one just copied from the subscriber.
			Me.UpdateFieldsFromNewSubscriber(curSubscrGuid)

			Dim orgGuid As Guid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnOrganizationGUID))
			ms.HashTable("Field_Name") = fieldName
			ms.HashTable("SchemaName") = m_schAccountUser.TableName
			ms.HashTable(m_schAccountUser.FnSiteGUID) = GuidHelper.GuidToDbObject(GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnSiteGUID)))
			ms.HashTable(m_schAccountUser.FnOrganizationGUID) = GuidHelper.GuidToDbObject(orgGuid)
			ms.HashTable(m_schAccountUser.FnSubscriberGUID) = GuidHelper.GuidToDbObject(curSubscrGuid)
			' If the transfer reports failure, the account is left as it is.
			If WinController.TransferControl(ms, Nothing, True) = False Then
				Return
			End If
			Dim fullDropDown As DataTable = CType(ms.HashTable("DropDownSet"), DataTable)
			' Example: the current account is A, but the list returned for the new site,
			' organization and subscriber holds only B and C, so the account field is set to
			' DBNull.
			Dim filter As String = ("ValueKEY" & "='" & m_billingAccountGUID.ToString & "'")
			Dim drarr() As DataRow = fullDropDown.Select(filter)
			If drarr Is Nothing OrElse drarr.Length = 0 Then
				' If the account for the current subscriber doesnt exist on the drop down
				' set field to null.
				m_amcDetails.CurrentFieldValue(fieldName, True, False, False) = DBNull.Value
			End If
		End Sub

		Public Sub UpdateFieldsFromCurrentSubscriber()
			Me.UpdateFieldsFromNewSubscriber(GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnSubscriberGUID)))
		End Sub

		''' <summary>
		''' Looks up the subscriber's row in its dropdown table by ValueKEY. No table or no matching
		''' row means nothing is changed.
		''' </summary>
		Private Sub UpdateFieldsFromNewSubscriber(ByVal newSubGuid As Guid)
			Dim tcoFieldName As String = Me.ResolveTCOFieldName()

			Dim dropdownName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(m_schAccountUser.FnSubscriberGUID)
			Dim dropdownTable As DataTable = m_amcDetails.DisplayData.Tables(dropdownName)
			If dropdownTable Is Nothing Then
				Return
			End If
			Dim drArr() As DataRow = dropdownTable.Select("ValueKEY" & "='" & newSubGuid.ToString & "'")
			If drArr Is Nothing OrElse drArr.Length = 0 Then
				Return
			End If
			Dim dr As DataRow = drArr(0)

			Try
				' While this flag is set, ResetSubscriberAndAccountDropdownsIfNecessary returns
				' immediately, so writing the organization and TCO here does not start a dropdown
				' reset. Finally clears the flag even on error.
				m_dontResetDropdowns = True
				'Set the organization (again)
				Dim currentOrgGuid As Guid = GuidHelper.ObjectToGuid(Me.CurrentFieldValue(m_schAccountUser.FnOrganizationGUID))
				' The organization is filled only when it is empty, so an existing choice is not
				' replaced by the subscriber's.
				If currentOrgGuid = Guid.Empty Then
					Dim fnSubOrg As String = Unique.CAIRS.Common.Schema.View.ComponentSubscriberView.Fields.OrganizationGUID.ToString
					If dropdownTable.Columns.Contains(fnSubOrg) Then
						Dim subOrgGuid As Guid = GuidHelper.ObjectToGuid(dr(fnSubOrg))
						If subOrgGuid <> Guid.Empty Then
							m_amcDetails.UpdateReferenceFieldValue(m_schAccountUser.FnOrganizationGUID, subOrgGuid)
						End If
					End If
				End If

				'Set the TechnicianClientOwned (again)
				If tcoFieldName <> String.Empty Then
					' The TCO field follows the same rule: it is filled from the subscriber only
					' when the form has the column and the field is still empty.
					Dim curTcoGuid As Guid = Me.ResolveTCOFieldValue()
					If curTcoGuid = Guid.Empty Then
						Dim fnTechClientOwned As String = Unique.CAIRS.Common.Schema.View.ComponentSubscriberView.Fields.TCOGuid.ToString
						If dropdownTable.Columns.Contains(fnTechClientOwned) Then
							Dim tcoGuid As Guid = GuidHelper.ObjectToGuid(dr(fnTechClientOwned))
							If tcoGuid <> Guid.Empty Then
								m_amcDetails.UpdateReferenceFieldValue(tcoFieldName, tcoGuid)
							End If
						End If
					End If
				End If
			Finally
				m_dontResetDropdowns = False
			End Try
		End Sub

		Friend Sub OrganizationChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
			' When organizations are filtered by account, the organization choices are driven by
			' the account (see UpdateFieldsFromNewAccount), so an organization edit does not reset
			' the account or subscriber lists.
			If Not Me.IsOrgFilteredByAcct Then
				Me.ResetSubscriberAndAccountDropdownsIfNecessary()
			End If
		End Sub

		''' <summary>
		''' Re-requests the billing account list and then the subscriber list for the current site
		''' and organization, keeping each current value only if it is still offered. An exception
		''' from either request shows a warning and stops, so a failure on the account step leaves
		''' the subscriber untouched.
		''' </summary>
		Friend Sub ResetSubscriberAndAccountDropdownsIfNecessary()
			If m_dontResetDropdowns Then
				Return
			End If
			Dim ms As New ModelState("DropDownList.LIST")
			' Pull the BillingAccount, Organization and Subscriber drop downs
			Dim siteFieldName As String = m_schAccountUser.FnSiteGUID
			Dim baFieldName As String = m_schAccountUser.FnBillingAccountGUID
			Dim subFieldName As String = m_schAccountUser.FnSubscriberGUID
			Dim accFieldName As String
			Dim ourTitlebarMessage As String = "An error occurred while trying to validate the Billing Account"
			Dim bacDropDown As System.Data.DataTable
			Dim dr() As System.Data.DataRow = Nothing
			ms.HashTable("Field_Name") = baFieldName
			ms.HashTable("SchemaName") = m_schAccountUser.TableName
			ms.HashTable(siteFieldName) = IsItDBNull.GetObject(Me.CurrentFieldValue(siteFieldName))

			' First Load Account Drop Down
			accFieldName = m_schAccountUser.FnOrganizationGUID
			' accFieldName holds the organization field name, so both requests are filtered by
			' site and organization.
			ms.HashTable(accFieldName) = IsItDBNull.GetObject(Me.CurrentFieldValue(accFieldName))


			' The request receives a copy of the display data with every table but the first
			' emptied. The model therefore sees the current record without the control's dropdown
			' rows, and the control's own data is not altered.
			Dim newDs As DataSet = m_amcDetails.DisplayData.Copy

			For Each dt As DataTable In newDs.Tables
				If dt IsNot newDs.Tables(0) Then
					dt.Clear()
				End If
			Next

			ms.HashTable("DataSet") = newDs



			' The account dropdown is reset before the request so it is rebuilt from the new list.
			m_amcDetails.ResetDropdown(baFieldName)

			Try
				WinController.TransferControl(ms)
			Catch accException As Exception
				DisplayMessage.ShowErrorForm(m_amcDetails.FindForm, New Exception(ourTitlebarMessage, accException), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
				Return
			End Try

			'Now find the account guid in the returned billing account dropdown and set it
			bacDropDown = CType(ms.HashTable("DropDownSet"), System.Data.DataTable)
			dr = bacDropDown.Select("ValueKEY" & "='" & Me.CurrentFieldValue(baFieldName).ToString & "'")
			' If the current account is not in the list but the list has exactly one entry, that
			' entry is chosen. For example, a list holding only account B sets the field to B.
			If bacDropDown.Rows.Count = 1 AndAlso dr.Length = 0 Then
				dr = bacDropDown.Select("ValueKEY" & "='" & bacDropDown.Rows(0)("ValueKEY").ToString & "'")
			End If

			Dim flagsetter As Boolean = False
			If dr IsNot Nothing AndAlso dr.Length > 0 Then
				m_amcDetails.CurrentFieldValue(baFieldName, True, False, False) = CType(dr(0)("ValueKEY"), Guid)
				flagsetter = True
			Else
				m_amcDetails.CurrentFieldValue(baFieldName, True, False, False) = DBNull.Value
			End If

			' The cell's dropdown is reloaded only when an account was set; no match leaves the
			' field as DBNull.
			If flagsetter Then
				m_amcDetails.LoadDropDown(m_amcDetails.TheGrid.Rows(0).Cells(baFieldName), False)
			End If

			' The second request reuses the model state with an emptied hashtable and no DataSet
			' copy.
			ms.HashTable.Clear()

			ms.HashTable("Field_Name") = subFieldName
			ms.HashTable("SchemaName") = m_schAccountUser.TableName
			ms.HashTable(siteFieldName) = IsItDBNull.GetObject(Me.CurrentFieldValue(siteFieldName))
			ms.HashTable(accFieldName) = IsItDBNull.GetObject(Me.CurrentFieldValue(accFieldName))


			'Need to make sure we don't clear the tablemember's account drop down too
			'When resetting the subscriber's.
			m_amcDetails.ResetDropdown(subFieldName)
			Try
				WinController.TransferControl(ms)
			Catch accException As Exception
				DisplayMessage.ShowMessage(m_amcDetails.FindForm, ourTitlebarMessage, "Error", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
				Return
			End Try

			bacDropDown = CType(ms.HashTable("DropDownSet"), System.Data.DataTable)
			' The subscriber step has no single-entry fallback, so an unmatched subscriber is
			' always cleared.
			dr = bacDropDown.Select("ValueKEY" & "='" & Me.CurrentFieldValue(subFieldName).ToString & "'")

			Dim setval As Boolean = False
			If dr IsNot Nothing AndAlso dr.Length > 0 Then
				m_amcDetails.CurrentFieldValue(subFieldName, True, False, False) = CType(dr(0)("ValueKEY"), Guid)
				setval = True
			Else
				m_amcDetails.CurrentFieldValue(subFieldName, True, False, False) = DBNull.Value
			End If
			If setval Then
				m_amcDetails.LoadDropDown(m_amcDetails.TheGrid.Rows(0).Cells(subFieldName), False)
			End If
		End Sub

		Private Function IsOrganizationFilteredByAccount() As Boolean
			Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False)
		End Function

		''' <summary>
		''' Default indexed property, so Me(fieldName) reads or writes a field through the control.
		''' The getter always uses fixed flags and ignores both optional arguments. The setter
		''' passes setHasChangesOnSet, its opposite, and allowEditDefaultValue.
		''' </summary>
		<System.Runtime.CompilerServices.IndexerName("CurrentFieldValue")> _
		Friend Default Property CurrentFieldValue(ByVal fieldName As String, _
										   Optional ByVal setHasChangesOnSet As Boolean = True, _
										   Optional ByVal allowEditDefaultValue As Boolean = False) As Object
			Get
				Return m_amcDetails.CurrentFieldValue(fieldName, True, False, False)
			End Get
			Set(ByVal value As Object)
				m_amcDetails.CurrentFieldValue(fieldName, setHasChangesOnSet, Not setHasChangesOnSet, allowEditDefaultValue) = value
			End Set
		End Property

		#Region "Properties"
		Public Property OldSiteGuid() As Guid
			Get
				Return Me.m_OldSiteGuid
			End Get
			Set(ByVal value As Guid)
				Me.m_OldSiteGuid = value
			End Set
		End Property

		Public Property OldSubscriberGuid() As Guid
			Get
				Return Me.m_OldSubscriberGuid
			End Get
			Set(ByVal value As Guid)
				Me.m_OldSubscriberGuid = value
			End Set
		End Property

		Private ReadOnly Property IsOrgFilteredByAcct() As Boolean
			Get
				Return Me.m_IsOrgFilteredByAcct
			End Get
		End Property



		#End Region

		''' <summary>
		''' Last site seen, set at initialization and by SiteChanged.
		''' </summary>
		Private m_OldSiteGuid As Guid
		Private m_OldSubscriberGuid As Guid
		''' <summary>
		''' Account GUID last read or received by AccountChanged and SubscriberChanged.
		''' </summary>
		Private m_billingAccountGUID As Guid
		''' <summary>
		''' Set only for the duration of UpdateFieldsFromNewSubscriber.
		''' </summary>
		Private m_dontResetDropdowns As Boolean
		Private m_IsOrgFilteredByAcct As Boolean
		Private m_amcDetails As AddModifyDisplayControl
		Private m_schAccountUser As Unique.CAIRS.Common.Schema.IClsAccountUserSchema


		' IDisposable
		Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
			' The flag is set first so a second call does nothing, and the event is unhooked only
			' when disposing is True.
			If Not Me.disposedValue Then
				Me.disposedValue = True
				If disposing Then
					' free other state (managed objects).
					Me.RemoveEvents()
				End If
			End If
		End Sub

		#Region " IDisposable Support "
		' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
		Public Overloads Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub

		Private disposedValue As Boolean = False		' To detect redundant calls
		#End Region

	End Class
End Namespace
