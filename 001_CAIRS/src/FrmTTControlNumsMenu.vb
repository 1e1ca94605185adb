Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Menu list of TCO Groups' Control Numbers: the list of Common.Actions.TollTicketControlNumbersTCO, whose only keys are its lists (as FrmTCOSeesControlNumsMenu), so it offers no new, open or delete.
''' </summary>
Public Class FrmTTControlNumsMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
    End Sub

    ''' <summary>Shared because its result is passed to MyBase.New.</summary>
    Public Shared Function GetSettings() As MenuListHelper
        Dim settings As New MenuListHelper(New Common.Actions.TollTicketControlNumbersTCO)
        settings.Caption = "TCO Groups' Control Numbers"
        settings.BannerImage = My.Resources.Images.Toll_Tickets_Control___32
        Return settings
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmTTControlNumsMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>The actions the menu entry's privileges are checked against.</summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.TollTicketControlNumbersTCO)
    End Function

End Class
