' Data-access object for configured set locations, sorted by site. Beyond the standard settings,
' it returns the set-device menu as its basic display. It routes two extra action keys itself:
' ListAll goes to a named DoList call and ListSummary to the base summary list. Every other key
' goes back to the base dispatcher.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.Utilities


Public Class ConfiguredSetsLocation
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Dim s As New DAOBaseHelper("Configured Sets Location", DAOBaseHelper.Options.None)
        Dim locationView As New View.ConfiguredSetsLocation

        s.PrimarySortField = locationView.Fn(View.ConfiguredSetsLocation.Fields.Site)
        s.SourceSchema = locationView
        s.Actions.ListKey = Common.Actions.ConfiguredSetsLocation.List
        s.Displays.List = Common.Display.Keys.ConfiguredSetsLocation.List

        Return s

    End Function

    ''' <summary>
    ''' Ignores the model state and always returns a new set-device menu display.
    ''' </summary>
    Protected Overrides Function GetBasicDisplay(p_modelState As ModelState) As Common.Display.Interfaces.DisplayItemBase
        Return New DisplayBasicMenuView.DisplaySetDevice
    End Function

    ''' <summary>
    ''' Action keys other than ListAll and ListSummary fall through to the base handler, so standard
    ''' actions still work.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        Select Case p_modelState.ActionKey

            Case Common.Actions.ConfiguredSetsLocation.ListAll
                Do_ListAll(p_modelState)


            Case Common.Actions.ConfiguredSetsLocation.ListSummary
                DoSummaryList(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub


    Private Sub Do_ListAll(p_modelState As ModelState)
        ' Reuses the generic list with the named key "ConfiguredSetsLocation.ListAll" and Nothing
        ' for both remaining arguments.
        DoList(p_modelState, "ConfiguredSetsLocation.ListAll", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Adds nothing and defers wholly to the base summary list; it exists only as an override
    ''' point.
    ''' </summary>
    Protected Overrides Sub DoSummaryList(p_modelState As ModelState)

        MyBase.DoSummaryList(p_modelState)

    End Sub


End Class
