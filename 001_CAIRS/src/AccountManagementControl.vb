' A user control that shows and edits billed-assignment account (charge) rows in a wrapped
' Infragistics grid, handing loading, change tracking and validation to a BindAccountManagement
' binder. LoadData replaces the binder with a new one built from the control's current settings
' and starts the load. When the binder reports success, the control adjusts the charge-type
' drop-down when IncludeAllChargeTypes is set, applies display properties and creates a grid
' context menu. SaveData checks ranges and required fields, sends the data set as a
' BilledAssignmentAccount.UPDATE model state, and reloads on success.
Imports Unique.CoreBase.Binding
Imports Unique.CoreBase.Binding.General

Public Class AccountManagementControl
    Implements IStandardDataForm, Unique.Utilities.BaseClass.IWaitConfigCustom

    Public Property SkipLoadIndicator As Boolean Implements Unique.Utilities.BaseClass.IWaitConfigCustom.SkipLoadIndicator
    Public Sub TurnOnWait() Implements Unique.Utilities.BaseClass.IWaitConfigCustom.TurnOnWait
        ' The flag only stops the indicator from being turned on; TurnOffWait does not check it.
        If SkipLoadIndicator Then Exit Sub
        grdEquipmentAndServiceAccountHistory.TurnOnWait()
    End Sub
    Public Sub TurnOffWait() Implements Unique.Utilities.BaseClass.IWaitConfigCustom.TurnOffWait
        grdEquipmentAndServiceAccountHistory.TurnOffWait()
    End Sub

    ''' <summary>
    ''' The wrapper's inner UltraGrid is captured once in the constructor. It is then used for
    ''' display properties, required-field checks and the context menu.
    ''' </summary>
    Private WithEvents m_grdCalls As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_manageGrid As UIHelper.Account.Binding.BindAccountManagement
    Private WithEvents m_contextManager As ControlUtilities.WinGridUtility.GridContextMenu.Manager
    Private m_WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo

    Public ReadOnly Property HasChanges() As Boolean Implements IStandardDataForm.HasChanges
        Get
            ' Before the first LoadData there is no binder, so the control reports no changes.
            If m_manageGrid Is Nothing Then Return False
            Return m_manageGrid.HasChanges()
        End Get
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' This has to follow InitializeComponent, which is where the wrapper grid is created.
        Me.m_grdCalls = Me.grdEquipmentAndServiceAccountHistory.UltraGrid
    End Sub

    Public Function LoadData(ByVal recordGuid As Guid) As Boolean Implements IStandardDataForm.LoadData
        LoadAccountData(recordGuid)
        ' This returns True whatever the outcome of the load it starts.
        Return True
    End Function
    Public Sub SetException(ByVal ex As System.Exception)
        grdEquipmentAndServiceAccountHistory.LoadException = ex
    End Sub


    Private Sub LoadAccountData(ByVal billedAssignmentGuid As Guid)
        ' The order matters: BeginLoad reads BilledAssignmentGuid back from the binder that Reset
        ' has just built.
        Me.LoadAccountData_Reset(billedAssignmentGuid)
        Me.LoadAccountData_BeginLoad()
    End Sub

    Private Sub LoadAccountData_Reset(ByVal billedAssignmentGuid As Guid)
        ' Each load gets a fresh binder that copies the control's current settings. Assigning the
        ' WithEvents field moves the Handles subscriptions over to the new instance.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_manageGrid)
        Me.m_manageGrid = New Cairs.UIHelper.Account.Binding.BindAccountManagement
        Me.m_manageGrid.DefaultChargeType = DefaultChargeType
        Me.m_manageGrid.BilledAssignmentGuid = billedAssignmentGuid
        Me.m_manageGrid.FrmMain = Me.FrmMain
        Me.m_manageGrid.WorkOrderInfo = WorkOrderInfo
        Me.m_manageGrid.AllChargesCaption = Me.AllChargesCaption
        Me.m_manageGrid.IncludeAllChargeTypes = Me.IncludeAllChargeTypes
        Me.m_manageGrid.DefaultChargeType = Me.DefaultChargeType
    End Sub

    Public Property WorkOrderInfo As Unique.CAIRS.Common.WorkOrderInfo
        Get
            Return Me.m_WorkOrderInfo
        End Get
        Set(value As Unique.CAIRS.Common.WorkOrderInfo)
            Me.m_WorkOrderInfo = value

            ' If no binder exists yet, the value is picked up by the next Reset.
            If Not m_manageGrid Is Nothing Then
                Me.m_manageGrid.WorkOrderInfo = m_WorkOrderInfo
            End If
        End Set
    End Property

    Private Sub LoadAccountData_BeginLoad()
        Dim loadParams As New Dictionary(Of String, Object)
        loadParams.Add("GUID", m_manageGrid.BilledAssignmentGuid)

        ' The menu manager is cleared so that GetLoadedData returns an empty Account until this
        ' load completes successfully.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_contextManager)
        m_contextManager = Nothing

        m_manageGrid.InitializeAndLoadAsync(Me.grdEquipmentAndServiceAccountHistory, _
                                          New Unique.CAIRS.Common.Actions.BilledAssignmentAccount, _
                                          loadParams, _
                                          "BilledAssignmentAccount.LIST", _
                                          False)
    End Sub

    Public Event AfterAccountManagementTargetCellUpdate(ByVal sender As Object, ByVal e As TargetCellUpdatedEventArgs)
    Private Sub m_manageGrid_AfterAccountManagementTargetCellUpdate(ByVal sender As Object, ByVal e As TargetCellUpdatedEventArgs) Handles m_manageGrid.AfterAccountManagementTargetCellUpdate
        ' The event is re-raised with this control as the sender instead of the binder.
        RaiseEvent AfterAccountManagementTargetCellUpdate(Me, e)
    End Sub

    Private Sub m_manageGrid_AfterLoadCompletedSuccessfully(sender As Object, e As Unique.Utilities.ModelState) Handles m_manageGrid.AfterLoadCompletedSuccessfully
        Dim dataSet = m_manageGrid.PrimaryDataTable.DataSet

        If IncludeAllChargeTypes Then

            ' The loop relabels any All_Charges row when a caption is set, and notes whether a
            ' Call_Charges row exists. For example, if the table holds only All_Charges and the
            ' caption is "Everything", that row's text becomes "Everything" and a Call_Charges row
            ' is appended.
            Dim dt = dataSet.Tables(Unique.CAIRS.Common.Display.Properties.DropDownTableName(Unique.CAIRS.Common.Schema.BilledAssignmentAccounts.Fields.ChargeType.ToString))
            Dim addedAllChargesKey As Boolean = False
            For Each dr As DataRow In dt.Rows
                Dim chargeKey = CType(dr("ValueKEY"), Unique.DTO.Table.BilledAssignmentAccounts.ChargeType)
                If chargeKey = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges Then
                    addedAllChargesKey = True
                ElseIf (chargeKey = Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges) Then

                    If Not String.IsNullOrEmpty(AllChargesCaption) Then
                        dr!DataVALUE = AllChargesCaption
                    End If
                End If
            Next

            If Not addedAllChargesKey Then
                Dim allChargesRow As DataRow = dt.NewRow
                ' The key is written as a Byte, and it is cast back to the ChargeType enum when
                ' read in the loop above.
                allChargesRow("ValueKEY") = CByte(Unique.DTO.Table.BilledAssignmentAccounts.ChargeType.Call_Charges)
                allChargesRow("DataVALUE") = "Call Charges"
                dt.Rows.Add(allChargesRow)
            End If

            ' This marks the relabelled and added lookup rows as Unchanged, so they are not held
            ' as pending edits in the data set.
            dt.AcceptChanges()
        End If

        Dim displays As New Displays
        displays.SetExtendedProperties(dataSet, m_grdCalls, False, 0, False, Nothing, 0)


        ' This disposes any manager left from an earlier completed load before the new one is
        ' attached.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_contextManager)
        m_contextManager = New ControlUtilities.WinGridUtility.GridContextMenu.Manager(m_grdCalls, Me.m_manageGrid.ModelInitialLoad)
    End Sub

    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        Return SaveAccountData()
    End Function

    Private Function SaveAccountData() As Boolean
        ' Range validation runs first, so required fields are only checked on data the binder
        ' accepts.
        If Not ValidateAccountRanges() Then Return False
        Dim dataSet = m_manageGrid.PrimaryDataTable.DataSet

        Dim displays As New Displays
        Dim errorFields = displays.VerifyRequiredFields( _
            dataSet.Tables(0).DefaultView, _
            m_manageGrid.ModelInitialLoad, _
            m_grdCalls.Rows.Band)
        ' All missing fields are reported together in one message, and the save stops.
        If errorFields.Count > 0 Then
            displays.ShowRequiredFieldsMissingError( _
                "Accounting entry has not been completely filled out.  Details:  ", _
                errorFields)
            Return False
        End If

        Dim ms As New Unique.Utilities.ModelState("BilledAssignmentAccount.UPDATE")
        ms.HashTable("DataSet") = dataSet
        ' On success the control reloads from the same guid, so the grid and a fresh binder
        ' reflect the saved state with no pending changes.
        If WinController.TransferControl(ms, Me.FindForm, True) Then
            LoadAccountData(m_manageGrid.BilledAssignmentGuid)
            Return True
        Else
            Return False
        End If
    End Function
    Private Function ValidateAccountRanges() As Boolean
        ' Validation is skipped when nothing has changed. ValidateData signals a failure by
        ' throwing.
        If Not HasChanges Then Return True

        Try
            m_manageGrid.ValidateData()
            Return True
        Catch ex As System.Exception
            ' After the warning the function ends without a Return, so Visual Basic returns the
            ' default False.
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
        End Try
    End Function

    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property FillAccountingEntryInfo As UIHelper.Account.Binding.FillFromAccountValues

    Private m_frmMain As UIHelper.AssignedEquipment.IRelatedInfo
    ''' <summary>
    ''' These attributes hide the property from the designer's property grid and keep it out of
    ''' designer-generated code.
    ''' </summary>
    <ComponentModel.Browsable(False), ComponentModel.DesignerSerializationVisibility(ComponentModel.DesignerSerializationVisibility.Hidden)> Public Property FrmMain As UIHelper.AssignedEquipment.IRelatedInfo
        Get
            Return m_frmMain
        End Get
        Set(ByVal value As UIHelper.AssignedEquipment.IRelatedInfo)
            m_frmMain = value
            ' The value is forwarded to a binder that already exists; otherwise it is applied at
            ' the next Reset.
            If Not m_manageGrid Is Nothing Then
                m_manageGrid.FrmMain = m_frmMain
            End If
        End Set
    End Property

    Friend Function GetLoadedData() As Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account
        ' A context manager exists only after a load has completed successfully, so it serves as
        ' the marker that data is loaded.
        If m_contextManager Is Nothing Then Return New Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account
        Return New Unique.CAIRS.Common.Helpers.Table.BilledAssignment.Account(m_manageGrid.PrimaryDataTable)
    End Function

    ''' <summary>
    ''' The next three settings are copied into the binder only during Reset, so changes made after
    ''' a load take effect on the next LoadData.
    ''' </summary>
    Public Property AllChargesCaption As String
    Public Property IncludeAllChargeTypes As Boolean
    Public Property DefaultChargeType As Unique.DTO.Table.BilledAssignmentAccounts.ChargeType?
End Class
