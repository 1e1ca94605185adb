' Menu list of training links read from the XML file; choosing a row opens its URL in the shell
' instead of an edit form. When Main.DebugMode is set, the menu adds an action that opens the
' global management editor. If the file cannot be read, the error is shown, and a developer
' running under a debugger is offered the option of overwriting the file with a blank one and
' reloading.
Imports System.IO
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS
Public Class Frm_TrainingLinksMenu
    Inherits CAIRSMenuListForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

#Region "Menu setttings"

    ''' <summary>
    ''' Returns default menu settings; the constructor passes them to the base class.
    ''' </summary>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim p_obj As New CAIRSMenuListForm.MenuListHelper
        Return p_obj
    End Function


    ''' <summary>
    ''' The enum name, converted with ToString, serves as the action key, so SetDefaultActions and
    ''' DoAction_ManageCustomActionKey must use the same member.
    ''' </summary>
    Private Enum ViewKeys
        TrainingLinksGlobalManagement
    End Enum


    Public Overrides Sub SetDefaultActions()

        If Main.DebugMode Then 'limits the menu item only to the developers
            ' The action is registered only in debug mode, so in other sessions the management
            ' form cannot be reached from this menu.
            Me.SetAction(Frm_TrainingLinksMenu.ViewKeys.TrainingLinksGlobalManagement.ToString, True, 0, "Training Links Global Management (Debug only)")
        End If

    End Sub

    ''' <summary>
    ''' Call the global management form if the user has that action
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(actionKey As String)
        Select Case actionKey
            Case Frm_TrainingLinksMenu.ViewKeys.TrainingLinksGlobalManagement.ToString
                ShowTrainingLinksGlobalManagement()
            Case Else
                ' Keys that this form does not define are passed to the base handler.
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select
    End Sub

#End Region

#Region "Menu load methods"

    Protected Overrides Function InitForm() As Boolean
        LoadData()
        Return True
    End Function

    Public Overrides Sub LoadData()
        Try
            grdPickList.InitControl(TrainingLinksUtility.GetDataSetFromXML, False, 0, True)
            GridSearchControl1.InitControl(grdPickList, "", True, False)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Exception("Unable to load the training links XML file.", ex), ExceptionMessageBoxSymbol.Error, "")
            ' The blank-file offer appears only after the load error has been shown.
            CreateBlankXML()
        End Try
    End Sub

    ''' <summary>
    ''' Overridden so that opening a row launches its URL through OpenHelpLink, which validates it
    ''' first, instead of showing an edit form.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim dummyInmem As New Common.Schema.InMemory.TrainingLinks
        Dim helpURLColName As String = dummyInmem.Fn(Common.Schema.InMemory.TrainingLinks.Fields.URL, False)
        TrainingLinksUtility.OpenHelpLink(Unique.Utilities.StringManip.ObjectToCStr(row.Cells(helpURLColName).Value), Me)
    End Sub

    Private Sub CreateBlankXML()
        ' Nothing happens unless a debugger is attached, so ordinary users never see the overwrite
        ' prompt.
        If Debugger.IsAttached Then
            If DisplayMessage.ShowMessage(Me, "Creating or recreating a blank training links XML file could possibly fix the error. This operation needs to be done only once. Any existing data will be deleted. Be very careful before answering this question." & vbCrLf &
                                          "Do you want to create the blank training links XML file ?", "Create Blank Training Links XML (Developer only)", ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' Overwrites the existing file with an empty table; all current links are lost.
                TrainingLinksUtility.CreateBlankXML()
                DisplayMessage.ShowMessage(Me, "Blank XML file successfully created.", "Success", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
                ' Reloads the grid from the newly written file.
                LoadData()
            End If
        End If
    End Sub

#End Region

#Region "Show forms for the menu keys"

    Private Sub ShowTrainingLinksGlobalManagement()
        ' CallBack is handed to the main form so that this menu is notified by the editor.
        Dim frm As New Frm_TrainingLinksGlobalManagementMain(AddressOf CallBack)
        frm.ShowForm()
    End Sub

#End Region

End Class
