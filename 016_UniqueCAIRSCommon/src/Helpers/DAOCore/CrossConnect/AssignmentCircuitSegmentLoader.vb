' Finds the GUID of an Assignment whose SegmentGUID matches a given segment by changing both the
' selected column and the search column of the inherited scalar loader.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.DAOCore.CrossConnect
Public Class AssignmentCircuitSegmentLoader
    Inherits ScalarLoaderByGUID(Of Assignment)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

#Region "Override Selct/Where"

    Protected Overrides Function SelectClauseFieldList() As String
        Return Sch.Fn(Assignment.Fields.GUID, False)
    End Function

    ''' <summary>
    ''' Moves the filter from the row's own key to SegmentGUID, so LoadAssignmentGuid takes a
    ''' segment GUID.
    ''' </summary>
    Protected Overrides ReadOnly Property FnSearchGuid As String
        Get
            Return Sch.Fn(Assignment.Fields.SegmentGUID, False)
        End Get
    End Property

#End Region

    Public Function LoadAssignmentGuid(ByVal segmentGuid As System.Guid) As System.Guid
        Dim val As Object = ExecuteScalar(segmentGuid)
        Return GuidHelper.ObjectToGuid(val)
    End Function

End Class
End Namespace
