' Shows the attachments of one logged email in a grid tree: after the base edit-details form loads
' a record, that record's key drives the attachment list load into GridControl1.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase

Public Class FrmEmailAttachmentDetail
    Inherits FrmGenericEditDetails

    Private m_emailLoggingGuid As System.Guid
    Private m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_menuItem As Menu.MenuItem

    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(New Actions.EmailLogging(), deleteFunction, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        amcDetails = amcSubFormDerived
    End Sub

    Public Sub New()
        MyBase.New(New ActionSetBase(New Actions.EmailLogging), Nothing, False)
        InitializeComponent()
        amcDetails = amcSubFormDerived
    End Sub


    ''' <summary>
    ''' Keeps the email log key, builds a tree controller over the grid with the
    ''' EmailAttachment.LIST action, and returns whether loading that key's attachments succeeded.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal emailLogGuid As System.Guid) As Boolean

        Me.m_emailLoggingGuid = emailLogGuid

        Me.m_treeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(GridControl1.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("EmailAttachment.LIST", Nothing, Nothing, Nothing, Nothing, Nothing))
        Me.m_treeController.PrimaryBand.BandCaption = "Attachments"

        Return Me.m_treeController.LoadData(Me.m_emailLoggingGuid)
    End Function


End Class
