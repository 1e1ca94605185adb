' Provides the main edit form for a funded program billing import template, built on the generic
' edit form with two extra ribbon groups. One group lets the user pick an .xlsx model file; the
' other opens a list of the last import errors for the current record. Opening a new record, or
' clicking the model-file button, runs the same two steps in order. First,
' ShowForm_SelectTemplateFile stores the chosen path in m_templateFile. Then
' ShowForm_ManageNewTemplateDefaults asks for a sheet and passes the path and sheet to the details
' form that CreateDetailsForm kept in m_frmImportBillingFundedProgramDetail.
Imports Unique.Utilities
Imports Unique.CoreBase
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.Machines
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic.UniqueControlAdditions
Imports CAIRS.ControlUtilities.GenericMultiCriteriaSelection
Imports CAIRS.ControlUtilities.GenericListControl
Imports CAIRS.ControlUtilities.Columns
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmImportBillingFundedProgramMain
    Inherits FrmGenericEditMain

    Public Property InitialModelFilePath As String

    Public Property SheetNumber As Short

    ''' <summary>
    ''' Path chosen in the file dialog. It is set only when the dialog returns OK, and read by
    ''' ShowForm_ManageNewTemplateDefaults.
    ''' </summary>
    Private m_templateFile As String

    ''' <summary>
    ''' Reference kept by CreateDetailsForm so the model-file steps can push the path and sheet into
    ''' the details form.
    ''' </summary>
    Private m_frmImportBillingFundedProgramDetail As FrmImportBillingFundedProgramDetail

    Private Class CustomKeys
        Public Const ShowGroup As String = "Show"
        Public Const ActionSelectModelFile As String = "ActionSelectModelFile"
        ''' <summary>
        ''' The key is also used as the button caption, so changing it changes the visible text too.
        ''' </summary>
        Public Const ShowRecentImportErrors As String = "Review Last Import Errors"
    End Class

    Public Sub New(p_callBack As Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New BillingFundedProgramImportTemplateMain(), GetSettings(displayOption), deleteFunction)

        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New()
        MyBase.New(Nothing, New FundedProgram(), GetSettings(0), Nothing)
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New argument list, before the instance
    ''' exists.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long) As ToolHelper
        Dim ret As New ToolHelper("Funded Program Import Template", displayOption)

        ret.HideDefaultSaveAndNewAction = True

        ret.BeginNewGroup()
        ret.AddButtonTool(CustomKeys.ActionSelectModelFile, "Select Model File", My.Resources.Images.Bill_Setup_32, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ret.FinishNewGroup("Template Actions", "Template Actions", False)

        ret.BeginNewGroup()
        ret.AddButtonTool(CustomKeys.ShowRecentImportErrors, CustomKeys.ShowRecentImportErrors, My.Resources.Images.History_32_Error, RibbonToolSize.Large, False, Nothing, False, True, -1)
        ret.FinishNewGroup(CustomKeys.ShowGroup, CustomKeys.ShowGroup, False)

        Return ret
    End Function

    ''' <summary>
    ''' Custom keys are handled here and return at once; any other tool falls through to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)

        Select Case e.Tool.Key

            Case CustomKeys.ActionSelectModelFile
                ' Sheet selection and preview only run when the user confirmed a file; a cancelled
                ' dialog leaves the form unchanged.
                If ShowForm_SelectTemplateFile() Then
                    ShowForm_ManageNewTemplateDefaults()
                End If
                Return

            Case CustomKeys.ShowRecentImportErrors
                ShowRecentImportErrors()
                Return

        End Select

        MyBase.ManageCustomActions(sender, e)

    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        m_frmImportBillingFundedProgramDetail = New FrmImportBillingFundedProgramDetail

        Return m_frmImportBillingFundedProgramDetail

    End Function

    Public Overrides Function ShowForm(detailRecordGuid As Guid, parentRecordGuid As Guid, parentFieldName As String, Optional ByVal allowEditParent As Boolean = False) As Boolean
        ' allowEditParent is always passed to the base as False, whatever the caller supplied.
        If MyBase.ShowForm(detailRecordGuid, parentRecordGuid, parentFieldName, False) Then
            ' An empty GUID means a new record. It returns True only if a model file is chosen, so
            ' cancelling the dialog makes ShowForm return False.
            If detailRecordGuid = Guid.Empty Then
                If ShowForm_SelectTemplateFile() Then
                    ShowForm_ManageNewTemplateDefaults()
                    Return True
                End If
            Else
                Return True
            End If
        End If

        Return False
    End Function

    Private Sub ShowRecentImportErrors()

        ' The list content comes from the action set named by this key; editing actions are
        ' hidden, so the list is read-only.
        Dim p_settings As New UniqueActionSet("BillingFundedProgramImportTemplateMain.LIST.RecentErrors", Nothing, Nothing, Nothing, Nothing, "Last Import Errors")
        Dim tips As New ToolHelper("Last Import Errors", 0)
        tips.HideDefaultDeleteAction = True
        tips.HideDefaultSaveAndCloseAction = True
        tips.HideDefaultSaveAndNewAction = True
        Dim defaultForm As New FrmGenericListMain(tips, p_settings)

        Dim modelState As New List(Of UniqueModelStateItem)
        ' Restricts the error list to entries whose GUID equals the record currently open in this
        ' form.
        modelState.Add(UniqueModelStateItem.CreateForConstant("GUID", GuidFieldValue))
        defaultForm.ShowFormAsync(modelState)

    End Sub

    Private Function ShowForm_SelectTemplateFile() As Boolean

        Using fDlg As New OpenFileDialog
            fDlg.AddExtension = True
            fDlg.CheckFileExists = True
            fDlg.Multiselect = False
            fDlg.Filter = "Microsoft Excel Files (New format only - *.xlsx)|*.xlsx"
            fDlg.Title = "Select file to model the template after"

            Dim result As DialogResult = fDlg.ShowDialog(Me)

            If result = DialogResult.OK Then
                m_templateFile = fDlg.FileName
                Return True
            Else
                Return False
            End If
        End Using

    End Function

    Private Sub ShowForm_ManageNewTemplateDefaults()
        ' Guards against a path that is present but empty before the details form is touched.
        If m_templateFile.Length = 0 Then Return

        m_frmImportBillingFundedProgramDetail.InitialModelFilePath = m_templateFile
        ' Steps run in a fixed order: the path and sheet must be set on the details form before
        ' InitializeDataPreviews reads them.
        Dim sheetNumber As Nullable(Of Short) = 0
        Dim p_excelSheetSelector As New ExcelSheetSelector()
        sheetNumber = p_excelSheetSelector.GetSheetNumberFromUser(m_templateFile)

        ' The user's possibly null sheet choice is converted to a Short, with 0 passed as the
        ' second argument.
        m_frmImportBillingFundedProgramDetail.SheetNumber = ConvHelper.TryShort(sheetNumber, 0)
        m_frmImportBillingFundedProgramDetail.InitializeDataPreviews()

    End Sub

End Class
