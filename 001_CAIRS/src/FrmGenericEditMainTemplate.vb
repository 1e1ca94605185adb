Option Strict On
Imports Unique.CAIRS.Common
''' <summary>
''' Must be used when working with the tables that don't inherit from Assignment (but:
'''       -inherit from Army object, 
'''       -have history (have SecatYtlk)
''' on the top of that.
''' If Assignment is parent table, use CommandingOfficer_Template instead.
''' </summary>
''' <remarks></remarks>
Public Class FrmGenericEditMainTemplate
    Inherits FrmGenericEditMain

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
    End Class

    ''' <summary>
    ''' Public construction always takes a callback. Settings() runs before InitializeComponent and
    ''' before this constructor's body.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.CommandingOfficer, Settings(), Nothing)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Private, so code outside this class cannot create the form without a callback. Passes no
    ''' toolbar settings and a plain ActionSetBase.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New ActionSetBase, Nothing, Nothing)
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Must be Shared because it is evaluated inside the MyBase.New arguments, where instance
    ''' members cannot be used yet.
    ''' </summary>
    Private Shared Function Settings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim helper = New ControlUtilities.UltraToolbar.ToolHelper("Form Title", 0L)
        
        With helper
            'Note: Key can take more then 1 charachters but start key must be different from other to pick the correct setting of tool
            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Subscriber_Information_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
            AddHistoryStateButtonTool(helper)
            .FinishNewGroup("Show", "Show", False)

            'Make sure any added buttons have codes in FrmGEneralsEditDetails Manage Custom Actions
            'Make Sure To Change FrmGenericEditMain.ToolKeyToTab To Include The Detail Page Key You Choose
            .ViewDetailsStateToolKey = CustomKeys.ViewDetails

        End With
        Return helper
    End Function
    ''' <summary>
    ''' Keys not matched here, such as the history tool added by AddHistoryStateButtonTool, go to
    ''' the base handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

End Class
