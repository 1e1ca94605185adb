' Filters the account rows of the DataSet by billed assignment by scanning them directly.
' FilterDisplay refills the bound list itself while list-changed events are suppressed and then
' raises one filter change. ReturnRowsForBilledAssignment runs the same scan into a new list.
' BuildAccountHelperByBilledAssnGuid returns an account helper whose table is a clone holding only
' the matching rows.
Imports Unique.Utilities
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Binding.ADONet.Tools
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CoreBase.Binding.ADONet.Tools.ChangeManager
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Schema.Function
Imports Unique.CoreBase.Binding.ADONet.DropdownBase
Imports Unique.Tools.Extensions
Imports Unique.CAIRS.Common.Display
Imports Unique.CoreBase.Binding.General
Imports Unique.CAIRS.UIHelper
Imports Unique.Framework

Namespace UIHelper.Account.Binding

    Public Class CallNumberFilteredDataSet
        Inherits AccountManagementFilteredDataSet

        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub FilterDisplay(ByVal p_billedAssignmentGuid As Guid)

            Me.BilledAssignmentGuid = p_billedAssignmentGuid

            ' Events stay off during the refill, so bound controls see no per-row Clear or Add
            ' changes; Finally restores them and raises one filter-changed notification even if
            ' the refill throws.
            RaiseListChangedEvents = False

            Try
                FillBindingListByBilledAssignmentGuid(Me, p_billedAssignmentGuid)
            Finally
                RaiseListChangedEvents = True
                MyBase.OnBindingFilterChanged()
            End Try

        End Sub

        Public Function ReturnRowsForBilledAssignment(ByVal p_billedAssignmentGuid As Guid) As IList(Of FilteredRow)

            Dim ret As New List(Of FilteredRow)

            FillBindingListByBilledAssignmentGuid(ret, p_billedAssignmentGuid)

            Return ret

        End Function

        Private Sub FillBindingListByBilledAssignmentGuid(ByVal lst As IList(Of FilteredRow), ByVal billedAssignmentGuid As Guid)


            ' The list is cleared first, so rows from an earlier filter never remain, and a Guid
            ' that matches no row leaves it empty.
            lst.Clear()

            ' Rows are visited through the primary table's default view, so that view's sort order
            ' and row filter carry into the result.
            For Each view As DataRowView In Me.PrimaryDataTable.DefaultView

                Dim rowBilledAssnGuid As Guid = GuidHelper.ObjectToGuid(view.Item(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID.ToString))

                If (rowBilledAssnGuid = billedAssignmentGuid) Then
                    ' if it matches, manually add to the biding list.
                    '  Do not use AddBinding, as it filters out for us

                    lst.Add(New FilteredRow() With {.ViewRow = view})

                End If

            Next

        End Sub

        Public Function BuildAccountHelperByBilledAssnGuid(ByVal billedAssnGuid As Guid) As BilledAssignment.Account

            ' Each row is made current in turn so its typed values can be compared; Clone copies
            ' only the schema, and matching rows are then imported.
            Dim helper As New BilledAssignment.Account(Me.DsBinding)
            Dim clone As DataTable = helper.Table.Clone()

            'this is really bad!
            For Each row As DataRow In helper.Table.Rows

                helper.CurrentRow = row

                If (helper.Values.BilledAssignmentGUID = billedAssnGuid) Then
                    ' ImportRow copies the row with its values and row state, leaving the source
                    ' table unchanged.
                    clone.ImportRow(row)
                End If

            Next

            helper.Table = clone

            Return helper

        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            If (Not DsBinding Is Nothing) Then DsBinding.Dispose()

            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
