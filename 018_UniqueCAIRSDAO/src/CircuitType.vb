' Data access for circuit types, set up with its schema and display keys. When a delete fails with
' a database exception, it checks whether any circuit still references the type and raises an
' in-use error if so; otherwise it rethrows the original exception.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema.CircuitType.Fields


Public Class CircuitType : Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim settings As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.CircuitType, "Circuit Type")

        settings.SourceSchema = New Common.Schema.CircuitType

        settings.Displays.InsertUpdate = "CircuitType.InsertUpdate"
        settings.Displays.ListClass = New Common.Display.Keys.CircuitType.DisplayList

        Return settings

    End Function

    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As System.Guid)
        If CircuitTypeInUse(daoHelper, deleteRecordGuid) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Looks for circuits whose CircuitType_GUID column equals the given type GUID.
    ''' </summary>
    Private Function CircuitTypeInUse(ByVal daoHelper As DAOHelper, ByVal CircuitTypeGuid As Guid) As Boolean
        Dim circuitSchema As New Common.Schema.Circuit

        Return Me.RecordInUse(daoHelper, CircuitTypeGuid, circuitSchema.TableName, circuitSchema.Fn(Common.Schema.Circuit.Fields.CircuitType_GUID))

    End Function


End Class
