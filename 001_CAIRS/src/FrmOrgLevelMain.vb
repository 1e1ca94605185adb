Imports Unique.CAIRS
''' <summary>
''' Detail form for one organization level. The record is keyed by the numeric LevelNumber rather than a
''' GUID.
''' </summary>
Public Class FrmOrgLevelMain

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long)
        MyBase.New(p_callBack, New Common.Actions.OrgLevel, GetSettings(displayOption), Nothing)

        'Add any code below this line
        Me.InitializeComponent()

        '-- Used For Adding Actions At The Detail Screen! --
        EnableToolItemInGroup("Action", "Delete", True)
    End Sub

    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase, Nothing, Nothing)
        Me.InitializeComponent()
    End Sub


#Region "Settings"

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim rtn As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Org Level", displayOption)

        'Set this form's attributes.
        rtn.HideDefaultSaveAndNewAction = True
        rtn.HideRefreshAction = True

        Return rtn
    End Function
#End Region

#Region "Show From & Save"

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        If m_frmDetails.ValueExistsInModelState("NextOrgLevel") Then
            ' Values outside 0 to 255 make this Byte conversion throw an OverflowException.
            Dim nextOrgLevel As Byte = CType(m_frmDetails.ValueInModelState("NextOrgLevel"), Byte)
            m_frmDetails(Common.Schema.OrgLevel.Fields.LevelNumber.ToString, False, False) = nextOrgLevel
        Else
            m_frmDetails(Common.Schema.OrgLevel.Fields.LevelNumber.ToString, False, False) = m_frmDetails(Common.Schema.OrgLevel.Fields.LevelNumber.ToString, True, False)
        End If
        MyBase.ShowForm_SetOtherDefaultFieldValues()
    End Sub

#End Region

#Region "Delete"

    'This is an abstract method that all classes that inherit from this base class must implement.
    Friend Overrides Sub Delete()
        '1. Create the model state.
        Dim ms As New Unique.Utilities.ModelState("OrgLevel.DELETE")

        '2. Add parameters to the hash table of the model state.
        '   Review the parameters required by the stored procedure.
        'NOTE:  Be sure to get the value from the database column name.  The screen fields do not
        '       necessarily match the physical database columns exactly.
        Dim fldValue As String

        fldValue = Common.Schema.OrgLevel.Fields.LevelNumber.ToString

        ' The parameter is keyed by the database column name, which the delete call reads.
        ms.HashTable(fldValue) = m_frmDetails(fldValue, True, False)

        '3. Ask the user if they are sure they want to delete the record.
        If DisplayMessage.ShowMessage("Do want to delete this organization level?", MsgBoxStyle.YesNo, "Delete") = MsgBoxResult.Yes Then
            '4. If yes, then call the model class to delete the record.
            If WinController.TransferControl(ms, Me, True) Then
                'Refresh the list and close the detail form
                Me.InitCallBack()
                ' The list is refreshed and the form closed only after a confirmed, successful
                ' delete. On No or on failure, the form stays open.
                Me.Close()
            End If
        End If
    End Sub

#End Region

End Class
