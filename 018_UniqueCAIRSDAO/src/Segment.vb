' Data access for segments. Its settings tie each segment to a parent circuit and to the
' billed-assignment schemas for segments and circuits. The assignment-name lookup goes through the
' parent circuit. Insert-begin can add one circuit to the circuit dropdown by running a nested
' Circuit select. Delete clears the billed-assignment records before the base delete.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Cairs.BusinessEntity

''' <summary>
''' A segment belongs to a circuit through CircuitGUID. Its billed assignment association has
''' the circuit association as its parent.
''' </summary>
Public Class Segment
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

#Region " Settings "

    Private Shared Function Settings() As DAOBaseHelper
        Dim daoSettings As New DAOBaseHelper(New Common.Actions.Segment, "Segment")

        ' Sorted by circuit, then by Segment_Number.
        daoSettings.PrimarySortField = Common.Schema.Segment.Fields.CircuitGUID.ToString
        daoSettings.SecondarySortField = Common.Schema.Segment.Fields.Segment_Number.ToString

        daoSettings.SourceSchema = New Common.Schema.Segment
        ' Assignments point at segments through their SegmentGUID column.
        daoSettings.AssignmentGUIDFieldName = Common.Schema.Assignment.Fields.SegmentGUID.ToString
        daoSettings.ParentGuidFieldName = Common.Schema.Segment.Fields.CircuitGUID.ToString

        daoSettings.BilledAssignmentAssocSchema = New Common.Schema.BilledAssignmentSegmentAssoc
        daoSettings.BilledAssignmentParentAssocSchema = New Common.Schema.BilledAssignmentCircuitAssoc

        daoSettings.Displays.InsertUpdate = "Segment.InsertUpdate"
        daoSettings.Displays.List = "Segment.List"

        Return daoSettings
    End Function

#End Region

#Region " Public Methods "

    Public Function GetSegmentAssignmentName(ByVal segmentGuid As System.Guid, ByVal daoHelper As DAOHelper) As String
        ' Two lookups: the segment's CircuitGUID, then that circuit's Name. A segment's
        ' assignment name is its parent circuit's name.
        Dim circuitGuid As Guid = ExecuteScalarByRecord(daoHelper, m_settings.SourceSchema.TableOrViewName, Common.Schema.Segment.Fields.CircuitGUID.ToString(), segmentGuid, "GUID")
        Dim circuitSchema As New Common.Schema.Circuit
        ' The second lookup reads the circuit table directly, using the GUID found by the first
        ' lookup.
        Return ExecuteScalarByRecord(daoHelper, circuitSchema.TableName, Common.Schema.Circuit.Fields.Circuit_Name.ToString(), circuitGuid, "GUID")
    End Function

#End Region

#Region " p_modelState shared with specified process and associated dataset gets the additional key guid "

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsertBegin(p_modelState)

        ' When Ambiguous_GUID is present, that circuit is loaded and added as a row in the
        ' CircuitGUID dropdown table. The model state must already hold the DataSet
        ' containing that table.
        If p_modelState.HashTable.ContainsKey("Ambiguous_GUID") Then

            Dim ds As DataSet = DirectCast(p_modelState.HashTable("DataSet"), DataSet)

            ' A separate ModelState with action key "Circuit.SELECT" and a GUID entry drives a
            ' nested Circuit request, run with this DAO's privileges; the result is read back from
            ' that model state's DataSet.
            Dim ticketModelState As New Utilities.ModelState("Circuit.SELECT")
            ticketModelState.HashTable.Add("GUID", p_modelState.HashTable("Ambiguous_GUID"))

            Dim dao As New Circuit
            dao.ProcessRequest(ticketModelState, Me.m_UserPrivs)

            Dim circuitDS As DataSet = DirectCast(ticketModelState.HashTable("DataSet"), DataSet)

            Dim circuitSchema As New Common.Schema.Circuit

            ' Takes the name from the first row of the circuit table. If no circuit has that GUID,
            ' Rows(0) throws.
            Dim segmentText As String = circuitDS.Tables(circuitSchema.TableName).Rows(0).Item(circuitSchema.Fn(Common.Schema.Circuit.Fields.Circuit_Name)).ToString

            Dim s As New Common.Schema.Segment

            ' The dropdown table name comes from the CircuitGUID field, and the new row uses the
            ' ValueKEY/DataVALUE pair that dropdown tables use. For example, the value is the
            ' Ambiguous_GUID and the text is that circuit's name.
            Dim row As DataRow = ds.Tables(Common.Display.Properties.DropDownTableName(s.Fn(Common.Schema.Segment.Fields.CircuitGUID))).NewRow
            row.Item("ValueKEY") = p_modelState.HashTable("Ambiguous_GUID")
            row.Item("DataVALUE") = segmentText

            ds.Tables(Common.Display.Properties.DropDownTableName(s.Fn(Common.Schema.Segment.Fields.CircuitGUID))).Rows.Add(row)
        End If

    End Sub

#End Region

#Region " Delete associated billed assignment "
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)

        ' This follows the same pattern as the circuit delete, with segment types:
        ' billed-assignment records are cleared before the base delete runs.
        Dim componentDTOList As New List(Of DTO.Table.Segment.DTOBasic)
        Dim assoc As New DTO.Table.BilledAssignmentSegmentAssoc.SchemaCustom
        Framework.BilledAssignment.Data.BillingEndDateManager.DeleteGenericTypeItem(Of DTO.Table.Segment.DTOBasic, DTO.Table.BilledAssignmentSegmentAssoc.SchemaCustom)(p_ModelState, componentDTOList, assoc)

        MyBase.DoDelete(p_ModelState)
    End Sub
#End Region


End Class
