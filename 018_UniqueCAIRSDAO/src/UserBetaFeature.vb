' Handles per-user beta feature settings, with the parent GUID field name taken from the list
' display. Listing is limited to the current user by putting that user's GUID in the model state
' before the base list runs.
Imports Unique.CAIRS.Common.Display.Keys.UserBetaFeature
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Public Class UserBetaFeature
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub


    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.UserBetaFeature()
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "User Beta Features")
        helper.ParentGuidFieldName = (New DisplayList()).ParentGUIDFieldName
        helper.SourceSchema = New CAIRS.Common.Schema.UserBetaFeature
        helper.Displays.InsertUpdate = "UserBetaFeature.InsertUpdate"
        helper.Displays.ListClass = New DisplayList

        Return helper
    End Function


    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        ' Set before calling the base list so the value is there when it runs; it overwrites any
        ' "GUID" the caller supplied, and m_UserPrivs must already be populated.
        p_modelState.HashTable("GUID") = m_UserPrivs.UserGUID
        MyBase.DoList(p_modelState)
    End Sub


    Private Shared m_actionClass As Common.Actions.UserBetaFeature
End Class
