' Selects an external system client from a sync record held in the model state. GetAPI reads the
' first row of the DataSet, casts its system type field to the sync type enum and, for Remedy,
' builds a RemedyAPI from the three address lines. Every other type yields Nothing. API subclasses
' only report their field names.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace WorkOrderExternalSystem
    Public MustInherit Class API
        Public MustOverride Function GetFields() As IEnumerable(Of String)
    End Class

    Public Class APIUtil
        ''' <summary>
        ''' Only the first row is read, and Rows(0) throws if the table is empty.
        ''' </summary>
        Public Shared Function GetAPI(p_modelState As ModelState) As API
            Dim woessm As New WorkOrderExternalSystemSyncMain
            Dim dt As DataTable = p_modelState.GetValueFromHash(Of DataSet)("DataSet").Tables(0) 'We expect only one row
            Dim dr As DataRow = dt.Rows(0)
            Dim woesst = CType(dr(woessm.Fn(WorkOrderExternalSystemSyncMain.Fields.WorkOrderExternalSystemTypeGUID, False)), WorkOrderExternalSystemSyncMain.WorkOrderExternalSystemType)
            Select Case woesst
                Case WorkOrderExternalSystemSyncMain.WorkOrderExternalSystemType.Remedy


                    ' AddressLine1, AddressLine2 and AddressLine3 fill the URL, user name and
                    ' password parameters, in that order.
                    Return New RemedyAPI(
                        StringManip.ObjectToCStr(dr(woessm.Fn(WorkOrderExternalSystemSyncMain.Fields.AddressLine1, False))),
                        StringManip.ObjectToCStr(dr(woessm.Fn(WorkOrderExternalSystemSyncMain.Fields.AddressLine2, False))),
                        StringManip.ObjectToCStr(dr(woessm.Fn(WorkOrderExternalSystemSyncMain.Fields.AddressLine3, False))))
                Case Else
                    Return Nothing
            End Select
        End Function
    End Class

    Public Class RemedyAPI
        Inherits API

        Public Sub New(p_URL As String, p_UserName As String, p_password As String)
            m_URL = p_URL
            m_UserName = p_UserName
            m_password = p_password
        End Sub

        Dim m_URL As String
        Dim m_UserName As String
        Dim m_password As String

        Public Overrides Function GetFields() As IEnumerable(Of String)
            ' Returns a fixed list of six names.
            Return {"remedy field 1", "remedy field 2", "remedy field 3", "remedy field 4", "remedy field 5", "remedy field 6"}
        End Function
    End Class


End Namespace
