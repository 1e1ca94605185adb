' Reads one connection group's Connection_Name by GUID. It overrides the select list of the
' inherited scalar loader and converts the result with StringManip.ObjectToCStr.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Connection
Public Class ConnectionNameFieldLoader
    Inherits ScalarLoaderByGUID(Of ConnectionGroup)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

#Region "Public Methods"

    Public Function LoadConnectionName(ByVal connectionGuid As System.Guid) As String
        Dim rawName As Object = ExecuteScalar(connectionGuid)
        Return StringManip.ObjectToCStr(rawName)
    End Function

#End Region

#Region "Private Implementation"

    ''' <summary>
    ''' Limits the inherited query to the name column, so ExecuteScalar returns the name.
    ''' </summary>
    Protected Overrides Function SelectClauseFieldList() As String
        Return Sch.Fn(ConnectionGroup.Fields.Connection_Name, False)
    End Function

#End Region
End Class
End Namespace
