' Configures data access for the number plan range overview. It sets only the name and the
' insert/update display, so sorting, source schema and listing keep the helper's defaults.
Imports Unique.DTO.View

Public Class NumberPlanRangeOverview
    Inherits DAOBase

#Region "Settings"
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim actionClass As CAIRS.Common.Actions.NumberPlanRangeOverview = _
            New CAIRS.Common.Actions.NumberPlanRangeOverview

        Dim so As DAOBaseHelper = New DAOBaseHelper(actionClass, "NumberPlanRangeOverview")
        so.Displays.InsertUpdate = "NumberPlanRangeOverview.InsertUpdate"


        Settings = so
    End Function
#End Region

#Region "Custom Action Keys"

#End Region

End Class
