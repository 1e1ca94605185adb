' Runs segment editing as a ribbon-driven main form on top of the generic edit frame. The
' constructor gives the base a Segment action and a toolbar built from the display option, then
' stores the work order info. CreateDetailsForm later passes that info to the segment details
' form. The custom General button opens the details view, and every other tool click goes to the
' base handler. Showing the form waits when the details load asynchronously, and otherwise
' finishes straight away.
Option Explicit On
Option Strict On


Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports System.ComponentModel

Public Class Frm_SettingsSegmentMain
    Inherits FrmGenericEditMain


#Region " Windows Form Designer generated code "

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal p_WorkOrderInfo As WorkOrderInfo)
        ' GetSettings has to be Shared because it runs inside the MyBase.New argument list, before
        ' this instance exists.
        MyBase.New(p_callBack, New Actions.Segment, GetSettings(displayOption), deleteFunction)

        InitializeComponent()

        Me.WorkOrderInfo = p_WorkOrderInfo
    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
    End Class

    ''' <summary>
    ''' Builds one "Show" group holding the General state button and the history button, then adds a
    ''' file attachments group; display option 1 also hides save-and-new.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        GetSettings = New ControlUtilities.UltraToolbar.ToolHelper("Segment", 0L)
        GetSettings.FormDisplayOptions = displayOption

        GetSettings.BeginNewGroup()
        GetSettings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Circuit_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(GetSettings)
        GetSettings.FinishNewGroup("Show", "Show", False)
        AddFileAttachmentsGroup(GetSettings, New Actions.Segment)

        'Forms opened in detail mode should not need the save button.
        If displayOption = 1L Then
            GetSettings.HideDefaultSaveAndNewAction = True
        End If
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim key As String = e.Tool.Key

        Select Case key
            ' Exit Sub stops the base handler from also processing the ViewDetails key.
            Case CustomKeys.ViewDetails
                ShowDetailsFromRibbon()
                Exit Sub
        End Select

        MyBase.ManageCustomActions(sender, e)
    End Sub

    Protected Overrides Function ShowForm_LoadData(detailRecordGuid As Guid, parentRecordGuid As Guid, parentFieldName As String, Optional allowEditParent As Boolean = False) As Boolean
        If MyBase.ShowForm_LoadData(detailRecordGuid, parentRecordGuid, parentFieldName, allowEditParent) Then
            ' When loading is asynchronous, True is returned without running the remaining show
            ' step here.
            If m_frmDetails.IsLoadingAsync Then
                Return True  'just return for now and we'll exit
            Else
                ShowFormAfterDetailsLoadedSuccessfully()
                Return True
            End If
        Else
            Return False
        End If
    End Function

    Protected Overrides Sub ShowFormAfterDetailsLoadedSuccessfully()
        MyBase.ShowFormAfterDetailsLoadedSuccessfully()
        ' Runs only for a record that has its own GUID and no parent, so child records opened
        ' under a parent are left alone.
        If DetailRecordGUID <> Guid.Empty AndAlso m_parentRecordGuid = Guid.Empty Then

            'CMaster/Master Edit
            Dim fn As String = Schema.Segment.Fields.SegmentTitle.ToString
            ' Re-assigns the segment title through the details indexer, using the stored
            ' m_allowEditParent flag for the write.
            m_frmDetails(fn, False, m_allowEditParent) = m_frmDetails(fn, True, False)

        End If
    End Sub
    Protected Overrides Sub UpdatingFormCaption(e As FrmGenericEditDetails.UpdateFormCaptionEventArgs)
        Dim s As New Schema.Segment
        ' The caption comes from the segment title column, and Handled reflects whether that
        ' update succeeded.
        e.Handled = e.UpdateCaptionByColumnName(s.Fn(Schema.Segment.Fields.SegmentTitle, False), False, False)
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Dim o As New FrmSegmentDetails(Me.m_deleteFunction, Me.WorkOrderInfo)
        ' The details form gets the same parent site this form holds.
        o.ParentSiteGUID = Me.ParentSiteGUID
        Return o
    End Function

    Friend Overrides ReadOnly Property SiteGuidSelected As System.Guid
        Get
            Return ParentSiteGUID
        End Get
    End Property
#End Region
End Class

Public Class ReloadEventArgs
    Inherits System.EventArgs
    Public Property IsReloaded As Boolean
End Class
