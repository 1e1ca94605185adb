' Modal picker for a switch, filled from the "Switch.LIST.DropDown" service result and preselected
' with the GUID given to the constructor. Callers must open it through ShowDialog(Boolean), which
' stores the warning flag and loads the combo before the dialog appears. On OK, a changed
' selection raises SwitchChanged and then updates SwitchGuid and SwitchType. When
' warnForSetManagement is True, the user must first confirm a Yes/No warning. Cancel, or declining
' the warning, leaves both properties at their initial values.
Imports System.Windows.Forms
Imports System.Data
Imports Unique
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports GN.WizardFramework

Public Class FrmSwitchDropDown

    ''' <summary>
    ''' This flag is True only while LoadAvailableSwitches runs. It is reset after the Try block, so
    ''' it is cleared even when loading fails.
    ''' </summary>
    Dim m_loading As Boolean
    Dim m_warnForSetManagement As Boolean

    Private m_switchGuid As Guid
    ''' <summary>
    ''' Holds -1 for an empty GUID and the matched row's Switch_Type otherwise. If no row matches,
    ''' it keeps its previous value, which is 0 on a new form.
    ''' </summary>
    Private m_switchType As Integer
#Region " Exposed Interface "


    Public Sub New(ByVal switchGuid As Guid)

        Me.m_switchGuid = switchGuid
        ' This call is required by the Windows Form Designer.
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' This overload returns nothing, so callers read DialogResult, SwitchGuid and SwitchType once
    ''' it returns.
    ''' </summary>
    Public Overloads Sub ShowDialog(ByVal warnForSetManagement As Boolean)
        m_warnForSetManagement = warnForSetManagement
        LoadAvailableSwitches()
        MyBase.ShowDialog()
    End Sub

#End Region

    Private Sub LoadAvailableSwitches()

        m_loading = True
        ' get the data from the service
        Try
            Dim state As ModelState
            state = New ModelState("Switch.LIST.DropDown")
            WinController.TransferControl(state)
            Dim ds As DataSet
            ds = state.HashTable("DataSet")
            ' the DS has the table as a member of the Dataset
            Dim dt As DataTable
            dt = ds.Tables(New Unique.CAIRS.Common.Schema.View.SwitchList().ViewName)
            ' pick out the available switches and put in the list
            cmbSwitches.DataSource = dt
            cmbSwitches.DisplayMember = Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Name.ToString
            ' Selection must come after DataSource is set, because SelectSwitch scans the combo's
            ' bound items.
            SelectSwitch(m_switchGuid)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
        m_loading = False

    End Sub

    Private Sub SelectSwitch(ByVal switchGuid As Guid)

        ' select the relevant Switch
        If switchGuid = Guid.Empty Then
            ' NO DEVICE
            m_switchType = -1
            Exit Sub
        End If

        ' Each item is a DataRowView of the bound table. For example, with rows whose GUIDs are A,
        ' B and C and a target of B, the loop stops at index 1, selects it and takes B's
        ' Switch_Type.
        For index As Integer = 0 To (cmbSwitches.Items.Count - 1)
            Dim drv As DataRowView
            drv = cmbSwitches.Items(index)
            If GetSwitchGuid(drv) = switchGuid Then
                ' we have found the one we're interested in so set the SW type
                m_switchType = GetSwitchType(drv)
                cmbSwitches.SelectedIndex = index
                Exit For
            End If
        Next

    End Sub

    Private Function GetSwitchGuid(ByVal drv As DataRowView) As Guid

        ' The Guid column is read as text and parsed, so a value that is not in Guid format throws
        ' FormatException.
        Dim result As New Guid(drv(Unique.CAIRS.Common.Schema.Switch.Fields.Guid.ToString).ToString)
        Return result

    End Function
    Private Function GetSwitchType(ByVal drv As DataRowView) As Integer

        Dim result As Integer
        ' Late-bound implicit conversion of the column value to Integer.
        result = drv(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type.ToString)
        Return result

    End Function

    Public ReadOnly Property SwitchGuid() As Guid
        Get
            Return m_switchGuid
        End Get
    End Property

    Public ReadOnly Property SwitchType() As Integer
        Get
            Return m_switchType
        End Get
    End Property


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try

            Dim newValue As DataRowView
            ' With no ValueMember set, SelectedValue returns the selected DataRowView itself.
            newValue = cmbSwitches.SelectedValue

            ' Only a switch different from the current one raises SwitchChanged and closes the
            ' dialog. Choosing the current switch does nothing.
            If m_switchGuid <> GetSwitchGuid(newValue) Then
                If m_warnForSetManagement Then
                    ' warn the user to reselect the related set device
                    Dim msg As String
                    msg = "Changing the switch will force a change to the set device and other switch related fields" & Environment.NewLine
                    msg &= "Do you want to continue?"
                    Dim buttonClicked As Windows.Forms.DialogResult
                    buttonClicked = DisplayMessage.Show(msg, "Question", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    If buttonClicked = DialogResult.Yes Then
                        ' reset it
                        RaiseEvent SwitchChanged(GetSwitchGuid(newValue), GetSwitchType(newValue), True)
                        m_switchGuid = GetSwitchGuid(newValue)
                        m_switchType = GetSwitchType(newValue)
                        Me.DialogResult = DialogResult.OK
                        Me.Close()
                    Else
                        ' Declining closes with Cancel without raising the event, so the original
                        ' switch is kept.
                        Me.DialogResult = DialogResult.Cancel
                        Me.Close()
                    End If
                Else
                    ' reset it
                    RaiseEvent SwitchChanged(GetSwitchGuid(newValue), GetSwitchType(newValue), False)
                    m_switchGuid = GetSwitchGuid(newValue)
                    m_switchType = GetSwitchType(newValue)
                    Me.DialogResult = DialogResult.OK
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            ' Any failure is reported here, for example no selection leaving newValue as Nothing.
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' resetSwitchRelatedFields is True only when the warning was shown and the user answered Yes.
    ''' </summary>
    Public Event SwitchChanged(ByVal newSwitchGuid As Guid, ByVal newSwitchType As Integer, ByVal resetSwitchRelatedFields As Boolean)


End Class
