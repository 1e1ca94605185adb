' Stores and retrieves JSON strings by key through the DAOBase select, update and delete hooks.
' Each hook reads the key from the model state entry "ValueKEY". Select returns the stored JSON in
' "ReturnValue", update writes "DataVALUE" under the key, and delete removes the key.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class ObjStorage
    Inherits DAOBase
    ''' <summary>
    ''' Shared field that is replaced each time Settings runs, so every instance sees the action
    ''' object built by the most recent constructor.
    ''' </summary>
    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.ObjStorage

    Public Sub New()
        ' Settings must build the helper before the base constructor runs, because the base class
        ' receives the action class and the ObjectStorage schema from it.
        MyBase.New(ObjStorage.Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.ObjStorage()
        Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Object Storage")
        helper.SourceSchema = New Common.Schema.ObjectStorage

        Return helper
    End Function

#Region "Data Access Methods"


#Region "Selection"

    Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)

        ' Get the parameters from the form fields.
        Dim key As String = p_modelState.GetValueFromHash(Of String)("ValueKEY")
        Dim json As String = Unique.Framework.Storage.ObjectStorage.GetJson(key)
        ' Add the data object to the model state hash, where the controller can get it.
        p_modelState.HashTable("ReturnValue") = json

    End Sub

#End Region

#Region "Update"

    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Dim key As String = p_modelState.GetValueFromHash(Of String)("ValueKEY")
        ' The JSON is stored exactly as it arrives from the model state.
        Dim json As String = p_modelState.GetValueFromHash(Of String)("DataVALUE")
        Unique.Framework.Storage.ObjectStorage.SetJson(key, json, Nothing)
    End Sub
#End Region

#Region "Delete"

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        ' Get the parameters from the form fields.
        Dim key As String = p_ModelState.GetValueFromHash(Of String)("ValueKEY")
        Unique.Framework.Storage.ObjectStorage.Remove(key)
    End Sub

#End Region

#End Region

End Class
