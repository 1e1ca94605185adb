Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions

''' <summary>
''' Menu for active-call reports. Its actions create new report templates or manage existing ones.
''' </summary>
Public Class FrmActiveCallReportMenu
    Inherits CAIRSMenuForm

    ''' <summary>
    ''' This is private, so callers must use the overload that takes NewCAIRSMenuFormEventArgs.
    ''' </summary>
    Private Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub


#Region "Class: View Item"

    Private Class ViewItem
        Public Property Key As String
        Public Property DisplayText As String
    End Class

#End Region

    Private m_lstViews As List(Of ViewItem)

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Properties "

    Private Shared Property ReportActionGroup() As Common.ActionSetBase

#End Region

    ''' <summary>
    '''     For the parent form that contains this form
    '''                     (Passed to the form sent to the editbox)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim actionSecurityGroup As New Common.Actions.ActionSecurityGroup(New Common.Actions.ActiveCallReport())
        Return actionSecurityGroup
    End Function


    ''' <summary>
    ''' This menu handles no custom action keys.
    ''' </summary>
    Public Overrides Sub DoAction(ByVal actionKey As String)

    End Sub

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        Return Nothing
    End Function

    ''' <summary>
    ''' Gets the grid
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    ''' <summary>
    ''' Loads the form. 
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub LoadData()
        Dim model As ModelState

        model = New ModelState("ActiveCallReport.LIST")
        ' The grid loads on demand in blocks of 35 rows. Both block-size keys are set so the
        ' overwrite value matches the block size.
        model.HashTable.Item("LoadOnDemand_Request") = True
        model.HashTable.Item("LoadOnDemand_BlockSizeOverwrite") = 35
        model.HashTable.Item("LoadOnDemand_BlockSize") = 35

        ' The model goes to the controller before the grid is bound to it.
        WinController.TransferControl(model)
        grdReport.InitControl(model, False, True, False)

    End Sub


    ''' <summary>
    ''' Printing is reported as unsupported, and PrintForm_DoPrint only defers to the base.
    ''' </summary>
    Public Overrides ReadOnly Property PrintingSupported() As Boolean
        Get
            Return False
        End Get

    End Property

    Protected Overrides Sub PrintForm_DoPrint()

        MyBase.PrintForm_DoPrint()

    End Sub


    ''' <summary>
    ''' Refreshes the grid data.
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub RefreshData()

        LoadData()

    End Sub

    Public Overrides Sub SetDefaultActions()

        Me.SetAction(New Common.ActionItem("ActiveCallReport.INSERT.BEGIN", True, "Create New Report", My.Resources.Images.Report_Template_Add_16))
        Me.SetAction(New Common.ActionItem("ActiveCallReport.UPDATE", True, "Manage Reports", My.Resources.Images.Report_Template_16))
    End Sub

    ''' <summary>
    ''' With testOnly set, this returns True without adding views. Otherwise it returns False and
    ''' adds nothing when no view list is set.
    ''' </summary>
    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean

        Dim viewList As List(Of ViewItem) = m_lstViews

        If testOnly Then
            Return True
        Else
            If viewList Is Nothing Then Return False

            For Each v As ViewItem In viewList
                Me.SetView(v.Key, v.DisplayText)
            Next

        End If
        Return True
    End Function

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property


    ''' <summary>
    ''' Gets the schema related to the records on the grid.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Should be overridden in each form.</remarks>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Schema.IClsDatabaseSchema
        Get
            Return New Schema.CallRecord()
        End Get
    End Property

End Class
