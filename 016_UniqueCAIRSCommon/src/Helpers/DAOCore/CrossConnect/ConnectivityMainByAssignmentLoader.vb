' Loads CrossConnect rows by AssignmentGUID. The inherited GUID loader is unchanged except that
' its search column now points to AssignmentGUID.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.CrossConnect
Public Class ConnectivityMainByAssignmentLoader
    Inherits DataLoaderByGUID(Of Unique.CAIRS.Common.Schema.CrossConnect)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

    Protected Overrides ReadOnly Property FnSearchGuid As String
        Get
            Return Sch.Fn(Unique.CAIRS.Common.Schema.CrossConnect.Fields.AssignmentGUID, False)
        End Get
    End Property
End Class
End Namespace
