' Edit window for one call pickup group, built on the generic edit main form with an extra "Run
' Time" toolbar group that holds one large Go button. Tool clicks pass through
' ManageCustomActions: "General" brings the details form forward, "RunTime.Go" runs
' BuildNewCpuGroup, and any other key goes to the base handler. BuildNewCpuGroup checks permission
' and that the record exists, then reads the group's Guid from the details form. It opens a switch
' script dialog seeded with an Added script for the group table and fills each script parameter
' from the displayed data. It saves everything when the dialog returns Yes or No.
Option Strict On
Option Explicit On
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.CAIRS.Common

Partial Public Class FrmCallPickupGroupMain
    Inherits FrmGenericEditMain

#Region "Declarations"
    ''' <summary>
    ''' Guid of the current group, read from the details form each time Go is pressed and used as
    ''' the record id for the script.
    ''' </summary>
    Dim m_switchGUID As Guid
    Dim m_SchCpu As New Schema.CallPickUpGroup
    Private Shared m_subMemberMenu As Infragistics.Win.UltraWinToolbars.PopupMenuTool
    Private m_frmMemberList As FrmCallPickupGroupDetail
#End Region

#Region "Constructor"
    Public Sub New(ByVal p_callBack As Callback, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, Optional ByVal goVisible As Boolean = False)
        ' GetSettings is Shared so the toolbar description exists before the base constructor
        ' builds the toolbar.
        MyBase.New(p_callBack, New Common.Actions.CallPickUpGroup, GetSettings, deleteFunction)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.ToolBar.UltraToolbarsManager1.Tools("RunTime.Go").SharedProps.Visible = goVisible
    End Sub

    Private Shared Function GetSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim tmpToolbar As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Call Pickup Group", 0L)

        SetUpRunTimeGroup(tmpToolbar)

        Return tmpToolbar
    End Function

    Private Shared Sub SetUpRunTimeGroup(ByRef settings As CAIRS.ControlUtilities.UltraToolbar.ToolHelper)
        settings.BeginNewGroup()


        ' The key "RunTime.Go" must match the key the constructor shows or hides and the one
        ' ManageCustomActions checks.
        settings.AddButtonTool("RunTime.Go", "Go",
            Global.CAIRS.My.Resources.Images.Go_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)

        settings.FinishNewGroup("Run Time", "Run Time", False)
    End Sub
#End Region

#Region "CreateDetailsForm"
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmCallPickupGroupDetail()
    End Function
#End Region

#Region "ActionIntercept"
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Keys not handled here fall through to the base class, so standard toolbar actions keep
        ' working.
        Select Case e.Tool.Key
            Case ("General")
                m_frmDetails.Activate()
            Case ("RunTime.Go")
                BuildNewCpuGroup()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

        'Force repaint of scroll bars
        Me.Size = New Size(Me.Width - 1, Me.Height - 1)
        ' Shrinking by one pixel and growing back forces a layout pass that repaints the scroll
        ' bars; the net size is unchanged, e.g. 800x600 -> 799x599 -> 800x600.
        Me.Size = New Size(Me.Width + 1, Me.Height + 1)
    End Sub
#End Region

#Region "Call Pickup Group"
    Private Sub BuildNewCpuGroup()
        ' Installing a group needs the switch request update right, not a call pickup group right;
        ' without it the method returns and nothing changes.
        If Not UICore.PermissionHelper.ActionAllowed("SwitchRequest.UPDATE", True) Then Exit Sub
        ' The record must already exist before a script can be built for it.
        If Not MyBase.RecordExistsVerification() Then Exit Sub

        m_switchGUID = GuidHelper.ObjectToGuid(m_frmDetails(m_SchCpu.Fn(Schema.CallPickUpGroup.Fields.Guid, False), True, False))

        ' Using disposes the dialog on every exit, including the early Exit Sub when no script is
        ' found.
        Using tmp As New FrmSwitchScriptDialog(DataSetInModel, m_switchGUID, Guid.Empty, False)
        ' Registers an Added-state script for the call pickup group table, keyed by the group's
        ' Guid, with Call_Pickup_Name as the display field.
        tmp.ScriptParameters1.AddScriptToCollection(Schema.CallPickUpGroup.TblName, Schema.SwitchScriptTableAssoc.DataRowState.Added, m_switchGUID,
                                                    0, 0, Unique.DTO.Table.SetTypeButton.ButtonType.Standard,
                                                    Schema.CallPickUpGroup.TblName,
                                                    Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString(),
                                                    True, Nothing, 0)

        ' Nothing means no script matched, so an error is shown and nothing is saved.
        If tmp.ScriptParameters1.ScriptsAndParams Is Nothing Then
            DisplayMessage.ShowMessage(Me, "Unable to locate script to install call pickup group.", My.Resources.Messages.ErrorMessageTitle,
                                       Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error,
                                       Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Exit Sub
        Else
            Dim param As New Schema.SwitchScriptParameter
            ' Select() with no filter returns every row of the parameter table.
            Dim rows = From p As DataRow In tmp.ScriptParameters1.ScriptsAndParams.Tables(param.TableName).Select()
             Select p

            ' Each parameter row names a table and field; argumentValues looks that pair up in
            ' AMC.DisplayData, using row 0 and the Current version, and the result is written into
            ' the row's "Value" column.
            Dim argumentValues As New SwitchArgumentIndex(AMC.DisplayData)
            For Each r In rows
                Dim ta As String = Convert.ToString(r.Item(param.Fn(Schema.SwitchScriptParameter.Fields.TableName, False)))
                Dim fa As String = Convert.ToString(r.Item(param.Fn(Schema.SwitchScriptParameter.Fields.FieldName, False)))
                r.Item("Value") = argumentValues.GetValue(ta, fa, 0, DataRowVersion.Current)
            Next
            Dim dResult As DialogResult = tmp.ShowDialog()
            ' Both Yes and No save the form; Cancel or any other result leaves the data unsaved.
            If dResult = DialogResult.No OrElse dResult = DialogResult.Yes Then
                SaveAll(False)
            End If
        End If
        End Using
    End Sub
#End Region

#Region "Action Classes"
    ''' <summary>
    ''' Key strings for toolbar tools; Go becomes "RunTime.Go", the same key the toolbar button
    ''' uses.
    ''' </summary>
    Friend Class RunTime
        Friend Const ClassName As String = "RunTime"
        Friend Const Go As String = ClassName & ".Go"
    End Class

    Friend Class CpuMembers
        Friend Const ClassName As String = "CPU"
        ''' <summary>
        ''' Keys are built from ClassName, giving "CPU.Members", "CPU.Members.Add" and
        ''' "CPU.Members.Delete".
        ''' </summary>
        Friend Const Members As String = ClassName & ".Members"
        Friend Const AddMembers As String = ClassName & ".Members.Add"
        Friend Const DeleteMembers As String = ClassName & ".Members.Delete"
    End Class
#End Region

End Class
