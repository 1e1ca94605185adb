' Drives a grid of billed-assignment account rows. InitializeForAccount stores the parent form,
' the organization record GUID, the grid and the assignment type, and the grid event handlers
' depend on that state. On each edit they fill defaults into new rows, clear dependent cells when
' account, organization, sub-account or pay term change, and block other cells until an account is
' chosen. They also reload cascading dropdowns through a model-state request, caching a key in
' each cell's Tag. The "Filter Organizations By Account" system setting decides whether the
' organization list depends on the account and pay term, or the pay term list on the organization.
Imports Unique.CAIRS.Common
Imports Unique.DTO.Table

Namespace UIHelper.Account
Public Class AccountHelper
    Inherits Unique.Utilities.BaseClass.DisposableBase

#Region " class specific variables "
    ''' <summary>
    ''' Read once in InitializeForAccount and used by ManageBeforeCellDropdown; AfterCellUpdate
    ''' reads the setting again instead of using this value.
    ''' </summary>
    Private m_IsFilterOrgByAccount As Boolean
    ''' <summary>
    ''' Used as the organization filter in place of the row's own organization cell when the
    ''' assignment type is Organization.
    ''' </summary>
    Private m_relatedRecordGUIDForOrgType As Guid
    Private m_frmParent As Form
    Private m_assignmentType As BilledAssignment.ItemType
#End Region

#Region " declarations "
    ''' <summary>
    ''' Declared WithEvents so the keyboard handlers below attach as soon as InitializeForAccount
    ''' assigns the grid.
    ''' </summary>
    Private WithEvents m_grdAccounts As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' When False, both keyboard handlers return at once and the grid keeps its default key
    ''' behaviour.
    ''' </summary>
    Private m_manageKeyboardEvents As Boolean ' added 13209-1

#End Region

    Public Sub New(ByVal p_manageKeyboardEvents As Boolean)
        MyBase.New()
        Me.m_manageKeyboardEvents = p_manageKeyboardEvents
    End Sub

    Public Sub New()
        Me.New(False)
    End Sub

#Region " Initialization "
    ''' <summary>
    ''' The AssnType value in the model state is converted to Byte and then to the enum, so it must
    ''' hold a byte-convertible value.
    ''' </summary>
    Friend Sub InitializeForAccount(ByVal frmParent As Form, ByVal relatedRecordGUIDForOrgType As Guid, ByVal grdAccounts As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal msAccount As Unique.Utilities.ModelState)
        ' added for Task ID 16514
        '- if the AssignmentType is 'Organization' we set the AssnType in Account ModelState to 6
        InitializeForAccount(frmParent, _
                             relatedRecordGUIDForOrgType, _
                             grdAccounts, _
                             CType(CByte(msAccount.HashTable(Schema.BilledAssignment.Fields.AssnType.ToString)), BilledAssignment.ItemType))
    End Sub


    ''' <summary>
    ''' Must run before any grid handler, since they all read the parent form, grid and assignment
    ''' type stored here.
    ''' </summary>
    Friend Sub InitializeForAccount(ByVal frmParent As Form, ByVal relatedRecordGUIDForOrgType As Guid, ByVal grdAccounts As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_assnType As BilledAssignment.ItemType)
        m_frmParent = frmParent
        m_IsFilterOrgByAccount = IsOrganizationFilteredByAccount()
        m_relatedRecordGUIDForOrgType = relatedRecordGUIDForOrgType
        m_grdAccounts = grdAccounts
        m_assignmentType = p_assnType
    End Sub
    Private Function IsOrganizationFilteredByAccount() As Boolean
        Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False)
    End Function

    ''' <summary>
    ''' Must be set to a non-empty GUID before rows are added, or AfterRowAdded reports an error
    ''' instead of filling defaults.
    ''' </summary>
    Public Property BilledAssignmentGuid As Guid

    ''' <summary>
    ''' Fills default values into a newly added row: the owning billed assignment, the site when one
    ''' is known, and today's start date.
    ''' </summary>
    Friend Sub AfterRowAdded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs)
        Try
            ' Throwing here lands in the Catch below, so the user sees the error form and the row
            ' keeps none of the defaults.
            If Me.BilledAssignmentGuid = Guid.Empty Then Throw New ApplicationException("BilledAssignmentGUID reference not set.")
            e.rowManagerForNewRow.UpdateFieldIfFound(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID.ToString, Me.BilledAssignmentGuid)
            'v2.0 task 12469
            Dim siteGUID As Guid
            If (TypeOf (m_frmParent.MdiParent) Is FrmGenericEditMain) Then
                Dim frmGeneric As FrmGenericEditMain = DirectCast(m_frmParent.MdiParent, FrmGenericEditMain)
                siteGUID = frmGeneric.SiteGuidSelected
                If siteGUID = Guid.Empty Then
                    'If parent form is a site form its SiteGUIDSelected = Guid.Empty
                    siteGUID = frmGeneric.ParentSiteGUID
                End If
            Else
                siteGUID = Guid.Empty
            End If

            ' The site column is written only when a site was found; an empty GUID leaves that
            ' field as it is.
            If siteGUID <> Guid.Empty Then
                e.rowManagerForNewRow.UpdateFieldIfFound(Schema.View.EquipmentServiceItemAssignedList.AdditionalFields.SITEGUID.ToString, siteGUID)
            End If
            ' Now.Date drops the time part, so the start date is midnight of the current day.
            e.rowManagerForNewRow.UpdateFieldIfFound(Schema.BilledAssignmentAccounts.Fields.ActiveStartDate.ToString, Now.Date)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(m_frmParent, New Exception("Failed to set default field values after row added.  Data may not save.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub


    ''' <summary>
    ''' Applies the dependency cascade between account, organization, sub-account and pay term. For
    ''' example, a new account clears organization and sub-account, resets pay term and reloads its
    ''' dropdown.
    ''' </summary>
    Friend Sub AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs)
        Dim newCellValue As String = e.Cell.Column.Key
        Dim rowCurrent As Infragistics.Win.UltraWinGrid.UltraGridRow = e.Cell.Row
        Dim colls As New Schema.BilledAssignmentAccounts
        Dim fnAcct As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.AccountGUID, False)
        Dim fnOrg As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID, False)
        Dim fnSubAcct As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.SubAcctGUID, False)
        Dim fnPayTerm As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.PayorTermGUID, False)

        Dim requiresRefreshAcctData, requiresRefreshOrgData, requiresClearSubAcct As Boolean
        Select Case newCellValue

            Case fnAcct
                requiresRefreshAcctData = True
                requiresRefreshOrgData = True
                requiresClearSubAcct = True

            Case fnOrg
                ' With the filter off, the pay term list depends on the organization, so a new
                ' organization invalidates the pay term.
                requiresRefreshOrgData = Not IsOrganizationFilteredByAccount()

            Case fnPayTerm
                ' With the filter on, the organization list is keyed by account and pay term, so a
                ' new pay term must clear the organization.
                requiresRefreshAcctData = IsOrganizationFilteredByAccount()

            Case fnSubAcct
                requiresRefreshOrgData = True

            Case Else

                Exit Sub
        End Select

        'updating the grid for appropriate fields
        If requiresRefreshAcctData Then
            ' Clears the organization cell; this flag is set by an account change or by a pay term
            ' change when the filter is on.
            rowCurrent.Cells(fnOrg).Value = DBNull.Value
        End If

        If requiresClearSubAcct Then
            rowCurrent.Cells(fnSubAcct).Value = DBNull.Value
        End If

        If requiresRefreshOrgData Then
            'with changes for task ID: 13250, reset guid row function
            Dim myHelper As ControlUtilities.WinGridUtility.UltraGridHelper = New ControlUtilities.WinGridUtility.UltraGridHelper
            ' A row not yet attached to its DataTable gets DBNull as its pay term, while an
            ' attached row gets Guid.Empty instead.
            Dim dtRowCheck As DataRow = ControlUtilities.WinGridUtility.UltraGridHelper.GridRowRelatedDataRow(rowCurrent, True)
            If dtRowCheck.RowState = DataRowState.Detached Then
                rowCurrent.Cells(fnPayTerm).Value = DBNull.Value
            Else
                rowCurrent.Cells(fnPayTerm).Value = Guid.Empty
            End If
            ' Reloads the pay term dropdown right away so it matches the new organization or
            ' sub-account values.
            ManageBeforeCellDropdown(e.Cell.Row.Cells(fnPayTerm))
        End If

    End Sub

    Friend Sub ManageBeforeCellDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs)
        ManageBeforeCellDropdown(e.Cell)
    End Sub


    ''' <summary>
    ''' Until a row has an account, any cell other than ID, the two dates and the account itself
    ''' cannot be activated, which forces the account to be chosen first.
    ''' </summary>
    Friend Sub BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs)
        Dim newCellValue As String = e.Cell.Column.Key
        Dim colls As New Schema.BilledAssignmentAccounts
        Dim fnLocID As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.ID, False)
        Dim fnEDate As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.ActiveStartDate, False)
        Dim fnIDate As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.ActiveEndDate, False)
        Dim fnAcct As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.AccountGUID, False)
        Select Case newCellValue
            Case fnLocID, fnEDate, fnIDate
                Exit Sub
            Case fnAcct : 'allow additions
            Case Else
                Dim acctValue As Object = e.Cell.Row.Cells(fnAcct).Value
                If Unique.Utilities.GuidHelper.IsGuidValueEmpty(acctValue) Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Builds a dropdown request for the cell's column and reloads its list only when the values
    ''' the list depends on have changed since the last successful load.
    ''' </summary>
    Friend Sub ManageBeforeCellDropdown(ByVal cell As Infragistics.Win.UltraWinGrid.UltraGridCell)
        Dim newCellValue As String = cell.Column.Key
        Dim rowCurrent As Infragistics.Win.UltraWinGrid.UltraGridRow = cell.Row
        Dim colls As New Schema.BilledAssignmentAccounts
        Dim fnLocID As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.ID, False)
        Dim fnAcct As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.AccountGUID, False)
        Dim fnOrg As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID, False)
        Dim fnSubAcct As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.SubAcctGUID, False)
        Dim fnPayTerm As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.PayorTermGUID, False)
        Dim fnBaaid As String = colls.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False)

        ' For Organization-type assignments this is the related record GUID rather than the row's
        ' organization cell.
        Dim varOrgDefault As Object = GetORGGuidForRow(rowCurrent)
        ' The model-state name selects the dropdown request; the row's current account,
        ' organization, sub-account, pay term and ID travel with it as filters.
        Dim msToMail As New Unique.Utilities.ModelState("BilledAssignmentAccount.LIST.GetDropdown")
        With msToMail
            .HashTable("DropdownField") = newCellValue
            Dim varAcct As Object = rowCurrent.Cells(fnAcct).Value
            .HashTable(fnAcct) = varAcct
            .HashTable(fnOrg) = varOrgDefault
            Dim varSubAcct As Object = rowCurrent.Cells(fnSubAcct).Value
            .HashTable(fnSubAcct) = varSubAcct
            Dim varPayTerm As Object = rowCurrent.Cells(fnPayTerm).Value
            .HashTable(fnPayTerm) = varPayTerm

            Dim varLocID As Object = rowCurrent.Cells(fnLocID).Value
            .HashTable(fnLocID) = varLocID

            ' The Tag holds the key string of the last successful load for this cell, or nothing
            ' if none succeeded.
            Dim currentDropdownValue As String
            If rowCurrent.Cells(newCellValue).Tag Is Nothing Then
                currentDropdownValue = String.Empty
            Else
                currentDropdownValue = rowCurrent.Cells(newCellValue).Tag.ToString
            End If

            ' The key starts with the account. Example: for pay term with the filter off it is
            ' account, organization, sub-account and ID joined, so changing any of them forces a
            ' reload.
            Dim newDropdownValue As String = varAcct.ToString
            Select Case newCellValue

                ' The sub-account list depends only on the account, so the key stays as the
                ' account alone.
                Case fnSubAcct

                    'account call is same regardless of OrgByAcct
                Case fnPayTerm

                    If m_IsFilterOrgByAccount Then ' changed for Task ID:15781, which has no dependency on OrganizationRelatedTo on Facility 
                        newDropdownValue &= varSubAcct.ToString & varLocID.ToString
                    Else
                        newDropdownValue &= varOrgDefault.ToString & varSubAcct.ToString & varLocID.ToString
                    End If

                Case fnOrg

                    ' The organization dropdown is loaded here only when the filter is on;
                    ' otherwise its list is left untouched.
                    If m_IsFilterOrgByAccount Then
                        .HashTable("Filter Organizations By Account") = IsOrganizationFilteredByAccount()
                        ' The organization list is keyed by the account and the pay term.
                        newDropdownValue &= varPayTerm.ToString
                    Else
                        'do not need to call Account Management PROC to get Account Management dropdowns, since filter not active
                        Exit Sub
                    End If

                Case Else
                    Exit Sub
            End Select

            'Now perform the Dropdown filter if the last value needed is a change
            If currentDropdownValue = newDropdownValue Then
                Exit Sub
            Else
                ' The Tag is updated only after a successful load, so a failed or empty load is
                ' retried on the next dropdown.
                If GridLoadAndApplyDropdown(msToMail, rowCurrent, newCellValue) Then
                    rowCurrent.Cells(newCellValue).Tag = newDropdownValue
                End If
            End If

        End With
    End Sub

    ''' <summary>
    ''' Chooses the organization used to filter dropdowns: the related record for Organization-type
    ''' assignments, otherwise the row's own organization cell.
    ''' </summary>
    Private Function GetORGGuidForRow(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As Object
        'BilledAssignments - Account Management - we need to do cascading filters
        If (Me.m_assignmentType = BilledAssignment.ItemType.Organization) Then
            'Filter by Organization
            Return (m_relatedRecordGUIDForOrgType)
        Else
            'Filter by the rowGUID
            Return (gridRow.Cells(Schema.BilledAssignmentAccounts.Fields.OrganizationGUID.ToString).Value)
        End If
    End Function

    ''' <summary>
    ''' Sends the request and applies the returned list to the cell; returns True only when the
    ''' request succeeded and the DataSet holds the table named for that column.
    ''' </summary>
    Private Function GridLoadAndApplyDropdown(ByVal modelDropdown As Unique.Utilities.ModelState, ByVal rowUpdated As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal fnDropdown As String) As Boolean
        Dim noDataReturned As Boolean
        ' TransferControl is expected to place a "DataSet" entry in the model state; a failed
        ' transfer or a missing entry both count as no data.
        If Not WinController.TransferControl(modelDropdown, m_frmParent, True) Then
            noDataReturned = True
        ElseIf Not modelDropdown.HashTable.Contains("DataSet") Then
            noDataReturned = True
        End If

        Dim ds As DataSet
        Dim tableName As String
        Dim dt As DataTable
        Dim columnStyle As Infragistics.Win.UltraWinGrid.ColumnStyle
        If noDataReturned Then
            ds = New DataSet
            ' With no data the cell gets an empty dropdown and its value is reset to Guid.Empty.
            Displays.BuildEmptyDropdownForCell(m_grdAccounts, rowUpdated.Cells(fnDropdown), True)
            rowUpdated.Cells(fnDropdown).Value = Guid.Empty
            Return False
        Else
            ds = CType(modelDropdown.HashTable("DataSet"), DataSet)
            tableName = Displays.DropDownTableName(fnDropdown)
            If ds.Tables.Contains(tableName) Then
                dt = ds.Tables(tableName)
                ' The value column caption is taken from the grid header with the " *" marker
                ' removed.
                dt.Columns("DataVALUE").Caption = Replace(rowUpdated.Cells(fnDropdown).Column.Header.Caption, " *", String.Empty)
                Dim objVL As Infragistics.Win.IValueList
                objVL = Displays.BuildDropdownFromDataTable(dt, Nothing, columnStyle)
                rowUpdated.Cells(fnDropdown).ValueList = objVL

                'Select an automatic selection if there is only one combo item returned
                If dt.Rows.Count = 1 Then
                    ' A single returned item is selected automatically.
                    rowUpdated.Cells(fnDropdown).Value = dt.Rows(0)("ValueKEY")
                ElseIf dt.Rows.Count = 2 Then
                    ' Two items where the first key is Guid.Empty means a blank entry plus one
                    ' real choice, so the second is selected; with any other key type or first key
                    ' nothing is chosen.
                    If dt.Columns("ValueKEY").DataType Is GetType(Guid) Then
                        'if column is UniqueIdentifier type
                        If CType(dt.Rows(0)("ValueKEY"), Guid) = Guid.Empty Then
                            rowUpdated.Cells(fnDropdown).Value = dt.Rows(1)("ValueKEY")
                        End If
                    End If
                End If
                Return True

            Else
                Displays.BuildEmptyDropdownForCell(m_grdAccounts, rowUpdated.Cells(fnDropdown), True)
                rowUpdated.Cells(fnDropdown).Value = Guid.Empty
                Return False
            End If
        End If

    End Function
#End Region

#Region " data validation "
    ''' <summary>
    ''' Copies every row's field values from the table and passes them to the account-management
    ''' validator, which reports problems by throwing.
    ''' </summary>
    Public Sub ValidateData(ByVal dtAcctManagement As DataTable)
        Dim manager As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account = New Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account(dtAcctManagement)
        Dim validationEntity As List(Of Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account.FieldValueClass) = manager.GetAllRowValues

        Dim helper As Unique.CAIRS.Common.Helpers.Utility.Billing.AccountManagementValidation(Of Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account.FieldValueClass) = New Unique.CAIRS.Common.Helpers.Utility.Billing.AccountManagementValidation(Of Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account.FieldValueClass)
        helper.ValidateData(validationEntity)

    End Sub

    ''' <summary>
    ''' Turns a validation exception into an error form on the parent and a False result, so callers
    ''' can stop a save without handling exceptions.
    ''' </summary>
    Public Function ValidateDataWithErrorManagement(ByVal dtAcctManagement As DataTable) As Boolean
        Try
            ValidateData(dtAcctManagement)
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(m_frmParent, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function
#End Region

#Region " Dispose "
    ''' <summary>
    ''' Dropping the WithEvents grid reference also detaches the keyboard handlers, and releasing
    ''' the form lets it be collected.
    ''' </summary>
    Protected Overrides Sub DoDispose()
        m_frmParent = Nothing
        m_grdAccounts = Nothing
    End Sub
#End Region

#Region " Handle Keyboard events "
    Private Sub m_grdAccounts_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_grdAccounts.KeyDown
        If Not m_manageKeyboardEvents Then Exit Sub
        ' Forwards the key to the shared grid key handler, with False as its last argument.
        Displays.ManageGridKeyDownEvent(m_grdAccounts, sender, e, False)
    End Sub

    Private Sub m_grdAccounts_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles m_grdAccounts.KeyPress
        If Not m_manageKeyboardEvents Then Exit Sub
        ' Forwards the key press to the shared grid key-press handler along with the grid and
        ' sender.
        Displays.ManageGridKeyPressEvent(m_grdAccounts, sender, e)
    End Sub
#End Region

End Class
End Namespace
