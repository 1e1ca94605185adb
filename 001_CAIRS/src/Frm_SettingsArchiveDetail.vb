' Shows the detail of one archive record. The constructor stores a close callback and the archive
' GUID. On Load, InitForm builds an "ArchiveHistory.SELECT" ModelState keyed by that GUID, passes
' it to WinController.TransferControl, then hands the same state to amcArchive. The toolbar's
' close tool runs the callback before closing the form.
Imports Infragistics.Win.AppStyling
Imports Infragistics.Win.AppStyling.Runtime
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities

Public Class Frm_SettingsArchiveDetail
    Inherits CAIRSMainFormBase

#Region " Declarations "

    Public Delegate Sub CloseCallback()
    ''' <summary>
    ''' Set once by the constructor; Nothing is allowed and is then skipped on close.
    ''' </summary>
    Private m_CloseCallBack As CloseCallback
    Private m_ArchiveGUID As Guid
    Private formInitialized As Boolean = False

#End Region

#Region " Constructors "

    Public Sub New(ByVal p_CloseCallBack As CloseCallback, ByVal p_ArchiveGUID As Guid)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_CloseCallBack = p_CloseCallBack
        m_ArchiveGUID = p_ArchiveGUID
        formInitialized = True
    End Sub

#End Region

#Region " Toolstrip Event Handlers "

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Select Case e.Tool.Key
            Case "ArchiveDetail.Close"
                CallBack()
        End Select
    End Sub

#End Region

#Region "Overrides Methods"

    Protected Sub InitForm()
        Try
            Dim lState As New ModelState("ArchiveHistory.SELECT")
            ' Relies on the constructor having stored the GUID, which happens before Load fires.
            lState.HashTable.Add("GUID", m_ArchiveGUID)
            WinController.TransferControl(lState)
            amcArchive.Initialize(lState, 0, Nothing)
        Catch ex As Exception
            ' A failure in either call lands here, so amcArchive may be left uninitialized while
            ' the form stays open.
            DisplayMessage.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    Private Sub CallBack()
        If m_CloseCallBack IsNot Nothing Then
            m_CloseCallBack.Invoke()
        End If

        ' Closing follows the callback, so the caller is notified first.
        Me.Close()
    End Sub

#End Region

    Private Sub Frm_SettingsArchiveDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub
End Class
