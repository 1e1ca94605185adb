' Data-access class for vendors. Shared settings bind the vendor action set, schema and display
' names. Custom action handling adds a detail list on top of the base behaviour.
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.DTO
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class Vendor : Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim f As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.Vendor, "Vendor")
        f.SourceSchema = New Unique.CAIRS.Common.Schema.Vendor
        f.Displays.InsertUpdate = "Vendor.InsertUpdate"
        f.Displays.List = "Vendor.List"
        Return f
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        ' Only the key "Vendor.LIST.Detail", matched as written, goes to the detail list; every
        ' other key falls back to the base handler.
        Select Case p_modelState.ActionKey
            Case "Vendor.LIST.Detail"
                DoDetailList(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoDetailList(p_modelState As ModelState)
        ' Reuses the base list with the detail display name, passing Nothing for both remaining
        ' arguments.
        MyBase.DoList(p_modelState, "Vendor.List.Detail", Nothing, Nothing)
    End Sub

End Class
