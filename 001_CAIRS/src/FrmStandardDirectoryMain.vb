' Edit window for standard directory records. The constructor first builds the ribbon settings
' through the shared GetSettings, then passes them to the base form with a new StandardDirectory
' record and the delete delegate. Tool clicks reach ManageCustomActions, which opens the details
' view for its own keys and passes every other key to the base. CreateDetailsForm supplies the
' detail form the base shows.
Imports Unique.Meta
Imports Unique.CAIRS.Common
Imports Unique.CUtil
Imports Unique.CoreBase.ActionBase
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.DAO
Imports Unique.CoreBase.DAOUtils
Imports Unique.UtilityBase

Public Class FrmStandardDirectoryMain
    Inherits FrmGenericEditMain



    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings has to be Shared because it runs inside the MyBase.New argument list, before
        ' this instance exists.
        MyBase.New(p_callBack, New StandardDirectory(), GetSettings(displayOption), deleteFunction)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' These are the tool keys matched in ManageCustomActions. ViewDetailsItem is matched there
    ''' even though only ViewDetails is added to the toolbar here.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Standard Directory", displayOption)

        ' Tools added between BeginNewGroup and FinishNewGroup form one ribbon group, captioned
        ' "Show" when FinishNewGroup closes it.
        settings.BeginNewGroup()

        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Directory_32,
                                             Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing,
                                             "StaySelected", False)


        AddHistoryStateButtonTool(settings)

        settings.FinishNewGroup("Show", "Show", False)

        AddMenuReportGroup(settings)
        AddFileAttachmentsGroup(settings, New StandardDirectory)

        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' Either key opens the details view through ShowDetails(True).
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case Else
                ' Any key not matched above goes to the base class handling.
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub


    Private m_frmDerived As FrmStandardDirectoryDetail 'needed so the designers can work on the correct file

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The field keeps a typed reference to the same instance the base receives.
        m_frmDerived = New FrmStandardDirectoryDetail()
        Return m_frmDerived
    End Function
End Class
