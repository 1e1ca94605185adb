' Specializes account management binding for accounts shown by call number. The filtered data
' source is created in CreateAccountBaseDataSource and kept in m_dataSource, so FilterDisplay,
' ReturnRowsForBilledAssignment and the account-helper builders work only after that creation.
' After each successful load, the charge-type dropdown table is rewritten so call charges appear.
' New rows get call-oriented charge types and, when calls are included in the main form's fill
' settings, its billing account. Two command classes supply only the action keys for the dropdown
' refresh and new-row value resolution requests.
Imports System.Collections.Generic
Imports Unique.Utilities
Imports Unique.CoreBase.Binding.BaseClasses
Imports Unique.CoreBase.Binding.General.ADONet
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Helpers.DTOBasic
Imports Unique.CAIRS.Common.Schema.Function
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CoreBase.Binding.ADONet.DropdownBase
Imports Unique.Tools.Extensions
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Binding.ADONet.Tools
Imports Unique.CAIRS.UIHelper
Imports Unique.CoreBase.Binding.General
Imports Unique.Enums

Namespace UIHelper.Account.Binding

    Public Class BindAccountManagementByCallNumber
        Inherits BindAccountManagement

        ''' <summary>
        ''' Datasource to be bound.
        ''' </summary>
        Private WithEvents m_dataSource As CallNumberFilteredDataSet

        ''' <summary> Name so we know what type of BindinSource this is.</summary>
        Public Sub New()
            MyBase.New("Accounts by Call Number")
        End Sub

        ''' <inheritdoc/>
        Protected Overrides Function CreateAccountBaseDataSource() As AccountManagementFilteredDataSet
            ' create a new boundrows
            m_dataSource = New CallNumberFilteredDataSet(DsData)

            ' The same instance is returned to the base and kept here with its specific type, so
            ' the call-number methods below can reach it.
            Return m_dataSource

        End Function

        ''' <summary>
        ''' Only displays row for the specific billed assignment with this guid.
        ''' <para>Only needs to be called once. Once the datasource has been 
        ''' filtered, it stays filtered unless the method is called with a different filter value.</para>
        ''' </summary>
        Public Sub FilterDisplay(ByVal p_billedAssignmentGuid As Guid)

            ' The data source replaces the bound list contents with the rows whose billed
            ' assignment matches, then raises one filter-changed notification.
            m_dataSource.FilterDisplay(p_billedAssignmentGuid)

        End Sub

        Public Function ReturnRowsForBilledAssignment(ByVal p_billedAssignmentGuid As Guid) As IList(Of FilteredRow)

            ' A separate list is built, so the bound list and its current filter stay untouched.
            Return m_dataSource.ReturnRowsForBilledAssignment(p_billedAssignmentGuid)

        End Function

        ''' <inheritdoc/>
        Protected Overrides Sub OnAfterLoadCompletedSuccessfully_BeforeEventRaised(ByVal args As ModelState)

            MyBase.OnAfterLoadCompletedSuccessfully_BeforeEventRaised(args)

            ' need to alter the charge types to include "call charges"

            Dim key As String = Display.Properties.DropDownTableName(Schema.BilledAssignmentAccounts.Fields.ChargeType.ToString)

            ' The dropdown table is taken from the DataSet stored under the "DataSet" key of args
            ' and is named after the ChargeType field's dropdown table name.
            Dim dt As DataTable = CType(args.HashTable("DataSet"), DataSet).Tables(key)

            Dim table As New DropdownTableStandard(key, GetType(Byte))

            ' Without all charge types, the list is emptied and holds only value 3 captioned "Call
            ' Charges". With them, the value-0 row is recaptioned when AllChargesCaption is set,
            ' and value 3 is appended only if missing; for example, rows 0, 1 and 2 become 0
            ' (renamed), 1, 2 and 3.
            If (Not Me.IncludeAllChargeTypes) Then
                dt.Clear()
                table.AddToTable(dt, CByte(3), "Call Charges")
            Else
                If (Not String.IsNullOrEmpty(Me.AllChargesCaption)) Then
                    Dim foundCalls As Boolean = False

                    For Each origRow As DataRow In dt.Rows

                        ' Rows whose key does not convert to a byte are skipped.
                        Dim chargeType As Byte? = ConvHelper.TryByte(origRow(table.FnValueKey))

                        If (chargeType.HasValue) Then
                            If chargeType.Value = Byte.MinValue Then
                                origRow(table.FnDataValue) = Me.AllChargesCaption
                            ElseIf (chargeType.Value = 3) Then
                                foundCalls = True
                            End If
                        End If
                    Next

                    If (Not foundCalls) Then table.AddToTable(dt, CByte(3), "Call Charges")

                End If

            End If

            ' Accepting changes leaves the rewritten lookup table with no pending row states.
            dt.AcceptChanges()

        End Sub

        ''' <inheritdoc/>
        Protected Overrides Sub AfterRowInsert_SetDefaultValues(ByVal sender As Object, ByVal newRow As ITargetRow)

            With CType(newRow, IUpdatableRow)

                ' This assignment runs before the base defaults, so any ChargeType value the base
                ' sets replaces it.
                .Value(Schema.BilledAssignmentAccounts.Fields.ChargeType.ToString) = Byte.MinValue

            End With

            MyBase.AfterRowInsert_SetDefaultValues(sender, newRow)

        End Sub

        Protected Overrides Function GetDefaultChargeType() As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType?

            Return Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges

        End Function

        ''' <inheritdoc/>
        Protected Overrides Sub AfterRowInsert__SetAccountingEntryInfo(ByVal sender As Object, ByVal newRow As IUpdatableRow)

            ' Nothing is filled unless the main form's fill settings include calls; even then only
            ' the billing account is copied.
            If (Not FrmMain.FillAccountingEntryInfo.IncludeCalls) Then Exit Sub

            Dim sch As New Schema.BilledAssignmentAccounts

            newRow.Value(sch.Fn(Schema.BilledAssignmentAccounts.Fields.BillingAccountGUID, False)) = FrmMain.FillAccountingEntryInfo.BillingAccountGuid

        End Sub

        Protected Overrides Sub ResolveNewAccountingEntry_UpdateChargeTypeIfNeeded(ByVal sch As Schema.BilledAssignmentAccounts, ByVal cmd As ResolveNewRowValuesCommand)

            ' When only call charges are offered, an empty or non-byte ChargeType becomes 3 and an
            ' existing value is kept; otherwise the base decides.
            If (Not Me.IncludeAllChargeTypes) Then

                Dim val As Byte? = ConvHelper.TryByte(CType(cmd.TargetRow, IUpdatableRow).Value(Schema.BilledAssignmentAccounts.Fields.ChargeType.ToString))

                If (Not val.HasValue) Then
                    CType(cmd.TargetRow, IUpdatableRow).Value(Schema.BilledAssignmentAccounts.Fields.ChargeType.ToString) = CByte(3)
                End If
            Else
                MyBase.ResolveNewAccountingEntry_UpdateChargeTypeIfNeeded(sch, cmd)
            End If

        End Sub

        Public Function BuildAccountHelperForPrimaryNumber(ByVal dictLoadNumbers As Dictionary(Of String, Billing.CalledNumberAppearanceInfo)) As BilledAssignment.Account

            ' The first primary listing in dictionary order supplies the billed assignment; if no
            ' listing is primary, Guid.Empty is passed on.
            Dim billedAssnGuid As Guid = Guid.Empty

            For Each kp As KeyValuePair(Of String, Billing.CalledNumberAppearanceInfo) In dictLoadNumbers
                If (kp.Value.IsPrimaryListing) Then
                    billedAssnGuid = kp.Value.DirectoryInfo.BilledAssignmentGuid
                    Exit For
                End If
            Next

            Return BuildAccountHelperByBilledAssnGuid(billedAssnGuid)

        End Function

        Public Function BuildAccountHelperByBilledAssnGuid(ByVal billedAssnGuid As Guid) As BilledAssignment.Account

            ' The data source returns a helper over a copy of the table that holds only this
            ' assignment's rows.
            Return m_dataSource.BuildAccountHelperByBilledAssnGuid(billedAssnGuid)

        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            ' Disposing the data source also disposes the DataSet it was built on, which is
            ' DsData.
            If (Not m_dataSource Is Nothing) Then m_dataSource.Dispose()
            MyBase.Dispose(disposing)

        End Sub

    End Class

    '------------------
    '
    ' UPDATE DROPDOWN COMMAND
    ' 
    '------------------
    Public Class UpdateDropdownCommand
        Inherits UpdateDropdownTableCommandBase

        Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_friendlyDataName As String)
            MyBase.New(p_targetRow, p_friendlyDataName)
        End Sub

        ''' <inheritdoc/>
        Public Overrides ReadOnly Property ActionKey() As String
            Get
                ' Key that identifies the dropdown refresh request.
                Return "BilledAssignmentAccount.LIST.GetDropdown"
            End Get
        End Property

    End Class

    '------------------
    '
    ' RESOLVE NEW ROW VALUES COMMAND 
    ' 
    '------------------
    Public Class ResolveNewRowValuesCommand
        Inherits UpdateDropdownTableCommandBase

        Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_friendlyDataName As String)
            MyBase.New(p_targetRow, p_friendlyDataName)
        End Sub

        ''' <inheritdoc/>
        Public Overrides ReadOnly Property ActionKey() As String
            Get
                ' Key that identifies the new-row value resolution request.
                Return "BilledAssignmentAccount.LIST.ResolveNewRowValues"
            End Get
        End Property

    End Class

End Namespace
