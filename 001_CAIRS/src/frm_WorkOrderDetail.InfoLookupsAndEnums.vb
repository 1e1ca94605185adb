' Supplies the work order detail form with lookup helpers, enums, delegates, the component list
' view toggle and cleanup on close. Each data loader sends a ModelState, named by an action key
' and carrying a record GUID, through WinController.TransferControl, then reads the result from
' the "DataSet" entry of its HashTable. GetSetNumber reads a set device's number from an already
' loaded DataSet by following button, directory line and dropdown tables. The list view checkbox
' state is saved through a Boolean setting manager and pushed to every component control. On
' closing, the form detaches its handlers from the work center field controls.
Imports System.Windows.Forms
Imports Infragistics.Shared
Imports Infragistics.Win.UltraWinEditors
Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.WPF
Imports Unique.Cairs

Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails


#Region "'/////Private Shared Readonly String Definitions//////////////////////////////////////////////////////////////////////////////////////////////////////////////////"

    'Setting key for the Use Component List option

#End Region
    
#Region "GetSetNumberFromDS"
    ''' <summary>
    ''' The name of the first table picks the path. For "SetMain", it takes the first button row
    ''' with ButtonType 1, or ButtonType 0 if there is none. It then finds the DirectoryLine row for
    ''' that button and the dropdown row matching that line's number plan listing GUID, and returns
    ''' the dropdown's second column. A miss at any step returns "Unknown Primary". The other two
    ''' shapes read the Number column of the first row, so they expect at least one row.
    ''' </summary>
    Private Function GetSetNumber(ByVal dsDevice As DataSet) As String
        If dsDevice.Tables(0).TableName = "SetMain" Then
            Dim objDLinetbl As DataTable = dsDevice.Tables(Schema.SetButton.TblName)
            Dim objLinefilter As String = Schema.SetButton.Fields.ButtonType.ToString & " = 1"
            Dim objLinearr() As DataRow = objDLinetbl.Select(objLinefilter)

            'use 0 as button type for phones
            If objLinearr.Length = 0 Then
                objLinefilter = Schema.SetButton.Fields.ButtonType.ToString & " = 0"
                objLinearr = objDLinetbl.Select(objLinefilter)
            End If
            If objLinearr.Length = 0 Then
                Return "Unknown Primary"
            End If
            ' Column 0 is read by position and must hold GUID text, or the Guid constructor
            ' throws.
            Dim primarylineId As Guid = New Guid(objLinearr(0).Item(0).ToString)
            Dim objDirectoryLineTbl As DataTable = dsDevice.Tables(Schema.DirectoryLine.TblName)
            ' The GUID is wrapped in single quotes so DataTable.Select compares it as a string
            ' literal.
            Dim objDirFilter As String = Schema.DirectoryLine.Fields.SetButtonGUID.ToString & " = '" & primarylineId.ToString & "'"
            Dim objDirarr() As DataRow = objDirectoryLineTbl.Select(objDirFilter)
            If objDirarr.Length = 0 Then
                Return "Unknown Primary"
            End If
            ' Column 1 of the directory line row is read by position as the number plan listing
            ' GUID, which is the ValueKEY used in the dropdown lookup below.
            Dim NPLId As Guid = New Guid(objDirarr(0).Item(1).ToString)
            Dim objddTbl As DataTable = dsDevice.Tables("Dropdown_NumberPlanListingGUID")
            Dim objddFilter As String = "ValueKEY = '" & NPLId.ToString & "'"
            Dim objddarr() As DataRow = objddTbl.Select(objddFilter)
            If objddarr.Length = 0 Then
                Return "Unknown Primary"
            End If
            Return objddarr(0).Item(1).ToString
        ElseIf dsDevice.Tables(0).TableName = "SetManagementList" Then
            Dim objModel As DataTable = dsDevice.Tables(0)
            Return objModel.Rows(0).Item(Unique.CAIRS.Common.Schema.View.SetManagementList.Fields.Number.ToString).ToString
        Else
            Dim objModel As DataTable = dsDevice.Tables(0)
            Return objModel.Rows(0).Item(Unique.CAIRS.Common.Schema.View.SetManagement.Fields.Number.ToString).ToString
        End If

    End Function
#End Region


#Region "Obsolete"
#Region "GetSetDeviceModelStateInfo"

    Private Function GetSetDeviceModelStateInfo(ByVal recordGUID As Guid) As DataSet
        ' This action takes its key as "RelatedRecordGUID", while the other loaders here pass
        ' "GUID".
        Dim objms As New Utilities.ModelState("WorkOrder.SELECT.GETRELATEDMODELSTATE")
        objms.HashTable.Add("RelatedRecordGUID", recordGUID)
        Try
            WinController.TransferControl(objms)
        Catch ex As Exception
            ' The original exception is dropped, so the caller sees only this message.
            Throw New Utilities.UniqueException("Set Device information not loaded.")
        End Try
        Return CType(objms.HashTable("DataSet"), DataSet)
    End Function
#End Region

#Region "GetSetDeviceInfo"

    Private Function GetSetDeviceInfo(ByVal setGUID As Guid) As DataSet
        Dim objms As New Utilities.ModelState("SetManagement.SELECT")
        objms.HashTable.Add("GUID", setGUID)
        Try
            WinController.TransferControl(objms)
        Catch ex As Exception
            Throw New Utilities.UniqueException("Set Device information not loaded.")
        End Try
        Return CType(objms.HashTable("DataSet"), DataSet)
    End Function
#End Region

#Region "GetCircuitSegmentConnectionInfo"
    ''' <summary>
    ''' load connection data by circuit segment GUID
    ''' </summary>
    ''' <param name="segmentGUID"></param>
    ''' <returns></returns>

    Private Function GetCircuitSegmentConnectionInfo(ByVal segmentGUID As Guid) As DataSet
        ' The four connectivity loaders differ only in the action key passed to the shared helper.
        Return GetConnectionByRecordAndAction(segmentGUID, "Circuit.LIST.GetConnectivityBySegmentGUID")
    End Function
#End Region

#Region "GetSetConnectionInfo"

    ''' <summary>
    ''' Load connection data by Set GUID
    ''' </summary>
    ''' <param name="setGUID"></param>
    ''' <returns></returns>

    Private Function GetSetConnectionInfo(ByVal setGUID As Guid) As DataSet
        Return GetConnectionByRecordAndAction(setGUID, "SetManagement.SELECT.GetConnectivityBySetGUID")
    End Function
#End Region

#Region "GetCiscoConnectionInfo"

    Private Function GetCiscoConnectionInfo(ByVal setGUID As Guid) As DataSet
        Return GetConnectionByRecordAndAction(setGUID, "CiscoPhone.SELECT.GetConnectivityBySetGUID")
    End Function
#End Region

#Region "GetAS5300ConnectionInfo"

    Private Function GetAS5300ConnectionInfo(ByVal setGUID As Guid) As DataSet
        Return GetConnectionByRecordAndAction(setGUID, "AS5300Phone.SELECT.GetConnectivityBySetGUID")
    End Function
#End Region

#Region "GetConnectionByRecordAndAction"

    ''' <summary>
    ''' Unlike the other loaders, a failed transfer returns Nothing instead of throwing, so callers
    ''' must check for Nothing.
    ''' </summary>
    Private Function GetConnectionByRecordAndAction(ByVal recordGuid As Guid, ByVal actionKey As String) As DataSet
        Dim objms As New Utilities.ModelState(actionKey)
        objms.HashTable.Add("GUID", recordGuid)
        Try
            WinController.TransferControl(objms)
        Catch ex As Exception
            Return Nothing
        End Try
        Return CType(objms.HashTable("DataSet"), DataSet)
    End Function

#End Region

#Region "GetButtonInfo"

    Private Function GetButtonInfo(ByVal setGUID As Guid) As DataSet
        Dim objms As New Utilities.ModelState("SetManagement.SELECT.GetButtonsBySetGUID")
        objms.HashTable.Add("GUID", setGUID)
        Try
            WinController.TransferControl(objms)
        Catch ex As Exception
            ' The cause of the failure is replaced by a fixed message, as in the set device
            ' loaders.
            Throw New Utilities.UniqueException("Button information not loaded.")
        End Try
        Return CType(objms.HashTable("DataSet"), DataSet)
    End Function

#End Region
#End Region


#Region "Enums and Events"

	''' <summary>
	''' No values are given, so members number from 0 in declaration order, and inserting a member
	''' shifts the values of every member after it.
	''' </summary>
	Public Enum ComponentTabs
        SetDevice
		Subscriber
		Circuit
		Account
		CellPhone
		AuthCode
		General
		LandRadio
		AS5300Set
		CiscoSet
		Hardware
        StandardSetDevice
        BulkImportProject
	End Enum

    ''' <summary>
    ''' Explicit values 0 to 7 fix each state's number regardless of the declaration order.
    ''' </summary>
    Public Enum btnStates
        create = 0
        close = 1
        starting = 2
        finish = 3
        complete = 4
        hold = 5
        reopen = 6
        cancelled = 7
    End Enum
#End Region

#Region "Delegates"
    ''' <summary>
    ''' Plain EventArgs handler for the notification after a work order is created.
    ''' </summary>
    Public Delegate Sub AfterWorkOrderCreatedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Carries AfterDataLoadedAsyncEventArgs for the notification after asynchronous data loading.
    ''' </summary>
    Public Delegate Sub AfterWorkOrderDataLoadedAsyncEventHandler(ByVal sender As Object, ByVal e As AfterDataLoadedAsyncEventArgs)
#End Region


#Region "Component List View Settings"

    ''' <summary>
    ''' Initialize the Component List view settings manager
    ''' </summary>
    Private Function InitComponentListViewSettingsManager() As ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)
        ' A new manager is built on every call with False as its constructor argument, so callers
        ' share no manager instance.
        Return New ControlUtilities.Storage.SimpleSetting.SimpleSettingManager(Of Boolean)(False)
    End Function

    ''' <summary>
    ''' A checked box means list view, so each control gets the negation; for example, Checked =
    ''' True passes False to SetCardView.
    ''' </summary>
    Private Sub chkComponentListView_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkComponentListView.CheckedChanged
        'save the checked state
        Dim objCheckState As Boolean = chkComponentListView.Checked
        Dim objSettingsMgr = InitComponentListViewSettingsManager()
        ' The new state is saved under mc_useComponentListView before the views change, so the
        ' saved value and the screen agree.
        objSettingsMgr.SaveSetting(mc_useComponentListView, objCheckState)

        'set all controls to use either list view or card view
        amcSetDevice.SetCardView(objCheckState = False)
        amcCellPhone.SetCardView(objCheckState = False)
        amcGeneralTask.SetCardView(objCheckState = False)
        amcAccount.SetCardView(objCheckState = False)
        amcAuthCode.SetCardView(objCheckState = False)
        amcCircuit.SetCardView(objCheckState = False)
        amcSubscriber.SetCardView(objCheckState = False)
        amcLandRadio.SetCardView(objCheckState = False)
        amcAS5300Set.SetCardView(objCheckState = False)
        amcCiscoSet.SetCardView(objCheckState = False)
        amcHardware.SetCardView(objCheckState = False)
        amcStandardSetDevice.SetCardView(objCheckState = False)
        amcBulkImportProject.SetCardView(objCheckState = False)
    End Sub

    Private Sub InitComponentListView()
        Dim objSettingsMgr = InitComponentListViewSettingsManager()
        Dim objCheckState As Boolean = objSettingsMgr.LoadSetting(mc_useComponentListView)
        ' Assigning Checked only when it differs raises CheckedChanged, which saves the value and
        ' applies the views. When the stored value already matches, no event fires and the
        ' controls keep their current view.
        If objCheckState <> chkComponentListView.Checked Then
            ' The setting is read a second time with the same key instead of reusing
            ' objCheckState.
            chkComponentListView.Checked = objSettingsMgr.LoadSetting(mc_useComponentListView)
        End If
    End Sub
#End Region


#Region "WorkCenterFieldControl"
    Private Sub UnbindWorkCenterFieldControlEvents()
        ' The three handlers are detached from each work center control found in the panel, so
        ' those controls keep no delegates pointing back at this form.
        For Each objWorkcenterFieldControl As WorkCenterFieldControl In GetWorkCenterFieldControlFromPanel()
            RemoveHandler objWorkcenterFieldControl.CellChange, AddressOf Data_Changed
            RemoveHandler objWorkcenterFieldControl.GridClick, AddressOf GridClick
            RemoveHandler objWorkcenterFieldControl.RemoveWorkCenter, AddressOf RemoveWorkCenter
        Next
    End Sub

    Private Sub frm_WorkOrderDetail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on FormClosing, before the form is disposed, while the work center controls can
        ' still be found in the panel.
        UnbindWorkCenterFieldControlEvents()
    End Sub
#End Region
End Class
