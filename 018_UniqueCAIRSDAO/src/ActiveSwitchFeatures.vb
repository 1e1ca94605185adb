' Configures a DAOBase data-access class for the ActiveSwitchFeatures view. The shared settings
' builder supplies the action class, the view schema, a list display and a default sort on
' Feature_Name, and the constructor hands these settings to the base class.
Imports Microsoft.VisualBasic
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.DAO.DAOBase

Public Class ActiveSwitchFeatures
    Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings)
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim schema As New Common.Schema.View.ActiveSwitchFeatures
        Dim settingsTmp As New DAOBaseHelper(New Common.Actions.ActiveSwitchFeatures, "ActiveSwitchFeatures")
        settingsTmp.SourceSchema = schema
        settingsTmp.PrimarySortField = schema.Fn(Common.Schema.View.ActiveSwitchFeatures.Fields.Feature_Name)
        settingsTmp.Displays.List = "ActiveSwitchFeatures.List"
        Return settingsTmp
    End Function
End Class
