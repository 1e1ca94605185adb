' Menu list form for work centers: Settings supplies the banner, caption and WorkCenter actions.
' RelatedActions ties WorkCenter security to the Profiles actions, shown as "Profile
' Associations".
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common

Public Class frmWorkCenterMenu
    Inherits CAIRSMenuListForm

#Region " Management "
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
    ''' <summary>
    ''' Shared because it is evaluated as the MyBase.New argument, before the instance exists.
    ''' </summary>
    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim hlpr As New CAIRSMenuListForm.MenuListHelper(New Actions.WorkCenter)
        hlpr.BannerImage = My.Resources.Images.Work_Center_32
        hlpr.Caption = "Work Centers"
        Return hlpr
    End Function
#End Region

    Public Overloads Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim sg As New ActionSecurityGroup(New Actions.WorkCenter)
        sg.AddActionClass(New Actions.Profiles(), "Profile Associations")
        Return sg
    End Function
End Class
