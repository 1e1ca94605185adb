' Builds a filtered, bindable list of assigned billable equipment and service rows from the
' primary table of a supplied DataSet, for choices such as active charges or deleted items.
' ListShowOptions supplies the display strings for the ShowOption values. FilterDisplay accepts
' one of those strings back, rebuilds the list by wrapping each passing DataRowView in a
' FilteredRow, and then signals a single filter change. The two private predicates make the charge
' and deletion tests from a row's field values. The DataSet passed to the constructor is disposed
' together with this object, so the caller must not use it afterwards.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Adapter
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Binding.General
Imports System.Data
Imports System.Collections.Generic
Imports System.ComponentModel.Design
Imports Microsoft.VisualBasic.DateAndTime
Imports Unique.CAIRS.Common.Helpers.Table.Billing
Namespace UIHelper.AssignedEquipment
	Public Class EquipmentFilteredDataSet

		Inherits Unique.CoreBase.Binding.ADONet.FilteredDatasetBase(Of FilteredRow)
#Region "Constructor"
		Public Sub New(ByVal p_ds As System.Data.DataSet)
			MyBase.New()
			Me.DsBinding = p_ds
			Me.SchEquipment = New EquipmentServiceItemAssignedList
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			If Me.DsBinding IsNot Nothing Then Me.DsBinding.Dispose()

			MyBase.Dispose(disposing)
		End Sub
#End Region

#Region "Public Methods"
		Public Shared Function ListShowOptions() As List(Of String)
			Dim retlist As New List(Of String)
			' Underscores become spaces for display, and FilterDisplay reverses this, so "Active
			' Charges" maps back to Active_Charges.
			retlist.Add(ShowOption.Active_Charges.ToString.Replace("_", " "))
			retlist.Add(ShowOption.Inactive_Charges.ToString.Replace("_", " "))
			retlist.Add(ShowOption.Installed.ToString)
			retlist.Add(ShowOption.Deleted.ToString)
			retlist.Add(ShowOption.All.ToString)
			Return retlist
		End Function

		''' <summary>
		''' A non-empty activeBilledAssn is stored in BilledAssignmentGuid and also narrows the
		''' result to rows billed under that assignment. Guid.Empty leaves the stored value as it
		''' was and applies no such narrowing.
		''' </summary>
		Public Sub FilterDisplay(ByVal selectedShowOption As String, ByVal showEquipment As Boolean, ByVal showServices As Boolean, ByVal activeBilledAssn As Guid)
			If activeBilledAssn <> Guid.Empty Then
				Me.BilledAssignmentGuid = activeBilledAssn
			End If
			' List-change notifications stay off during the rebuild so bound controls are not
			' refreshed once per row. The Finally block turns them back on and raises one
			' filter-changed notification even if the loop throws.
			Me.RaiseListChangedEvents = False
			Try
				Dim assn As New BillableItemAssignedList(Me.PrimaryDataTable)

				Me.Clear()
        ' Iterates the default view, so its current sort and row filter decide which rows are
        ' considered and in what order.
        For Each dr As DataRowView In PrimaryDataTable.DefaultView
            Dim drdetached As Boolean = False
            ' A detached row whose EndEdit throws is left out of the list. A detached row whose
            ' EndEdit succeeds goes on to the normal tests.
            If dr.Row.RowState = DataRowState.Detached Then
                ' I don't like this, but cannot work out the delete from a date picker causing issues.
                ' This is a workaround.
                Try
                    dr.EndEdit()
                Catch ex As Exception
                    drdetached = True
                End Try
            End If
            ' From here on, drdetached means "include this row", not detachment.
            If Not drdetached Then
                Dim fields As BillableItemAssignedList.FieldValueClass = assn.GetRowValues(dr.Row)
                ' Rows are first skipped by type: services when showServices is False, and
                ' equipment when showEquipment is False.
                If fields.IsServiceType AndAlso Not showServices Then Continue For
                If Not fields.IsServiceType AndAlso Not showEquipment Then Continue For

                Select Case selectedShowOption.Replace(" ", "_")
                    Case ShowOption.Active_Charges.ToString
                        drdetached = FilterDisplay_IsActiveCharge(fields)
                    Case ShowOption.Inactive_Charges.ToString
                        drdetached = Not FilterDisplay_IsActiveCharge(fields)
                    Case ShowOption.Installed.ToString
                        drdetached = Not FilterDisplay_IsDeleted(fields)
                    Case ShowOption.Deleted.ToString
                        drdetached = FilterDisplay_IsDeleted(fields)
                    Case ShowOption.All.ToString
                        drdetached = True
                    ' An unrecognised option string includes nothing.
                    Case Else
                        drdetached = False
                End Select
                ' When an assignment filter is given, a row that passed the option test is kept
                ' only if its billed assignment GUID matches.
                If drdetached AndAlso activeBilledAssn <> Guid.Empty Then
                    drdetached = fields.BilledAssignmentGUID = activeBilledAssn
                End If
            End If
            If drdetached Then
                Dim fRow As FilteredRow = Nothing
                fRow = New FilteredRow()
                fRow.ViewRow = dr
                Me.Add(fRow)
            End If
        Next


			Finally
				Me.RaiseListChangedEvents = True
				Me.OnBindingFilterChanged()
			End Try
		End Sub
#End Region
#Region "Private methods"
		''' <summary>
		''' A nonzero recurring cost takes priority. That charge stays active until it has been
		''' billed on or after its delete date: last billed on the 1st and deleted on the 15th is
		''' active, but last billed on the 20th is not. A nonzero one-time charge is active only
		''' while it has no billed history GUID. With neither cost set, the item is active unless
		''' its delete date is already before the current date and time.
		''' </summary>
		Private Function FilterDisplay_IsActiveCharge(ByVal item As BillableItemAssignedList.FieldValueClass) As Boolean
			If item.RecurringCost IsNot Nothing AndAlso item.RecurringCost.Value <> 0 Then
				If Not item.DeleteDate.HasValue Then
					Return True
				Else
					If item.LastRecurringBillDate.HasValue Then
						If item.LastRecurringBillDate.Value < item.DeleteDate.Value Then
							Return True
						End If
					Else
						Return True
					End If
				End If
			ElseIf item.OneTimeCost IsNot Nothing AndAlso item.OneTimeCost.Value <> 0 Then
				If item.BilledHistoryGUID = Guid.Empty Then
					Return True
				End If
			Else
				If item.DeleteDate.HasValue AndAlso item.DeleteDate < Date.Now Then
					Return False
				Else
					Return True
				End If
			End If

			Return False
		End Function

		''' <summary>
		''' Deleted means a delete date at or before midnight today. A delete date later today or in
		''' the future counts as installed, and a missing date means not deleted.
		''' </summary>
		Private Function FilterDisplay_IsDeleted(ByVal item As BillableItemAssignedList.FieldValueClass) As Boolean
			If item.DeleteDate.HasValue Then
				Return item.DeleteDate.Value <= Now.Date
			End If
			Return False
		End Function
#End Region
		Public Enum ShowOption
			Active_Charges
			Inactive_Charges
			Installed
			Deleted
			All
		End Enum
		''' <summary>
		''' Set by FilterDisplay only when a non-empty assignment is passed; the filtering itself
		''' uses the argument, not this property.
		''' </summary>
		Public Property BilledAssignmentGuid As Guid
		Private Property SchEquipment As EquipmentServiceItemAssignedList
	End Class

End Namespace
