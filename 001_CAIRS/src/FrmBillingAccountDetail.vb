' Drives the edit form for one billing account, official or unofficial, choosing at construction
' which dock panes stay open from the account type and the "Use Funded Program" system setting.
' Loading runs through LoadDetails_AfterLoad: it writes the account type into the grid, fills auto
' numbering and bill history, then loads either the billing address or the subscriber, followed by
' equipment, notes and, asynchronously, funded program rows. Saving runs through
' SaveDetails_AfterSave in a fixed order of subscriber, equipment and services, then funded
' program. HasChanges combines those same parts. m_accountType, m_newSubscriber and
' amcSubscriberInfo carry state between the load and save paths.
Imports System.Windows

Imports DK = Unique.DTO.Kind
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.DTO.Table
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Forms.Dialogs
Imports Unique.CAIRS
Imports Unique.Utilities

Public Class FrmBillingAccountDetail
    Inherits CAIRS.FrmGenericEditDetails

    ''' <summary>
    ''' Alias of amcOtherData, assigned only for non-official accounts; for Official it stays
    ''' Nothing, so the subscriber save and subscriber unlock steps do nothing.
    ''' </summary>
    Dim amcSubscriberInfo As AddModifyDisplayControl
    Dim m_accountType As Common.Schema.BillingAccount.Account_Type
    Dim m_schAddress As New Common.Schema.Address
    ''' <summary>
    ''' Filled once on load, only for official accounts, from the BillingAddressGUID field; the
    ''' AddressGUID property reads the live grid value instead.
    ''' </summary>
    Dim m_AddressGUID As Guid
    Dim m_schSubscriber As New Common.Schema.SubscriberMain
    ''' <summary>
    ''' True when InitSubscriberAMC started a fresh subscriber insert; SaveSubscriberInfo uses it to
    ''' choose INSERT over UPDATE and clears it after a successful insert.
    ''' </summary>
    Dim m_newSubscriber As Boolean
    ''' <summary>
    ''' Set only by the second constructor; Guid.Empty otherwise, which lets InitSubscriberAMC look
    ''' the subscriber up from the account instead.
    ''' </summary>
    Dim m_subscriberGUID As Guid
    ''' <summary>
    ''' These three are copied on load from the PhoneNumber, Building and Room keys of the incoming
    ''' model state, when present.
    ''' </summary>
    Friend m_topPhoneNumber As String
    Friend m_bldgNumber As String
    Friend m_roomNumber As String

    Dim schBillAcct As New Common.Schema.BillingAccount

    ''' <summary>
    ''' Passes False to the base constructor and sets up panes and the saved-layout key. For
    ''' example, Official with the funded program setting on gives the key "Official-FundedProgram",
    ''' so each pane arrangement keeps its own stored layout.
    ''' </summary>
    Sub New(ByVal deleteFunction As DeleteRecordDelegate, ByVal accountType As Common.Schema.BillingAccount.Account_Type)
        MyBase.New(New Common.Actions.BillingAccount(), deleteFunction, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_accountType = accountType
        ' Points the base class's detail grid at the billing account grid, so base load, save and
        ' change tracking act on it.
        amcDetails = amcBillingAccount
        Dim strLayoutKey As String = accountType.ToString
        ' Official accounts hide the subscriber pane; unofficial accounts keep it as the
        ' subscriber editor and lose the funded program pane.
        If m_accountType = Common.Schema.BillingAccount.Account_Type.Official Then
            Dim blnUseFundedProgram As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Funded Program", False)
            Me.SetupOtherInfoPaneForOfficial(blnUseFundedProgram)
            If blnUseFundedProgram Then
                strLayoutKey &= "-FundedProgram"
            End If
        Else
            amcSubscriberInfo = amcOtherData
            SetupOtherInfoPaneForUnofficial()
        End If
        Me.FormLayoutConfigKey = strLayoutKey
        Me.FormLayoutVersion = 3
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    ''' <summary>
    ''' Both lookups return the dock pane hosting the given control, so panes can be closed by their
    ''' content.
    ''' </summary>
    Private Function GetOtherInfoPane() As Infragistics.Win.UltraWinDock.DockableControlPane
        Dim objDockPane As Infragistics.Win.UltraWinDock.DockableControlPane =
            Me.UltraDockManager1.ControlPanes(Me.amcOtherData)
        Return objDockPane
    End Function

    Private Function GetFundedProgramPane() As Infragistics.Win.UltraWinDock.DockableControlPane
        Dim objDockPane As Infragistics.Win.UltraWinDock.DockableControlPane =
            Me.UltraDockManager1.ControlPanes(Me.grpFundedProgram)
        Return objDockPane
    End Function

    ''' <summary>
    ''' The other-info pane is always closed here; the funded program pane survives only when the
    ''' setting is on.
    ''' </summary>
    Private Sub SetupOtherInfoPaneForOfficial(ByVal useFundedProgram As Boolean)
        Dim objPane As Infragistics.Win.UltraWinDock.DockableControlPane = Me.GetOtherInfoPane
        objPane.Close()

        If Not useFundedProgram Then
            Me.CloseFundedProgramPane()
        End If
    End Sub

    Private Sub CloseFundedProgramPane()
        Dim objPane As Infragistics.Win.UltraWinDock.DockableControlPane = Me.GetFundedProgramPane
        objPane.Close()
    End Sub

    ''' <summary>
    ''' Unofficial accounts never show the funded program pane, whatever the setting says.
    ''' </summary>
    Private Sub SetupOtherInfoPaneForUnofficial()
        Me.CloseFundedProgramPane()
    End Sub

    ''' <summary>
    ''' Passes True to the base and records the subscriber to attach. Unlike the first constructor,
    ''' it closes no panes and sets no layout key.
    ''' </summary>
    Sub New(ByVal deleteFunction As DeleteRecordDelegate, ByVal accountTYpe As Common.Schema.BillingAccount.Account_Type, ByVal subscriberGUID As Guid)
        MyBase.New(New Common.Actions.BillingAccount(), deleteFunction, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_accountType = accountTYpe
        amcDetails = amcBillingAccount
        m_subscriberGUID = subscriberGUID

        If m_accountType = Common.Schema.BillingAccount.Account_Type.Official Then

        Else
            amcSubscriberInfo = amcOtherData
        End If
    End Sub

    ''' <summary>
    ''' Runs after the base save. It stops at the first failing step, so any steps that already ran
    ''' stay saved. The record's own GUID is used as the account GUID for linking the subscriber.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' The base record now exists, so notes must no longer be treated as belonging to a new
        ' record.
        Me.NoteHelper.IsNewRecord = False
        Dim result As Boolean = SaveSubscriberInfo(MyBase.m_guidDetails)
        If result = False Then
            Return False
        End If

        result = Me.SaveEquipmentAndServices()
        If result = False Then
            Return False
        End If

        result = Me.SaveFundedProgramRelatedData
        If Not result Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' With nothing changed it reports success without calling the control's save.
    ''' </summary>
    Private Function SaveEquipmentAndServices() As Boolean
        If Me.cntEquipmentAndServices.HasChanges = False Then
            Return True
        End If

        Dim blnSuccess As Boolean = cntEquipmentAndServices.SaveData
        Return blnSuccess
    End Function

    ''' <summary>
    ''' Releases the note manager when the form closes; LoadNotes also disposes any earlier one
    ''' before making a new one.
    ''' </summary>
    Private Sub FrmBillingAccountDetail_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Utilities.ObjectHelper.DisposeExistingObject(Me.NoteHelper)
        Me.NoteHelper = Nothing
    End Sub

    Private Sub Form_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        ' TryCast yields Nothing when the form is not hosted in a FrmGenericEditMain, and that
        ' Nothing is passed to the control as is.
        Me.cntEquipmentAndServices.FrmMain = TryCast(Me.ParentForm, FrmGenericEditMain)
    End Sub

#Region "Common - Loading"

    ''' <summary>
    ''' The order matters: the account type is written into the grid before SetAutoNumber(-1), which
    ''' reads the type back from that grid to pick the numbering component.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Excludes the billing address column from drop-down retrieval on the billing account
        ' grid.
        Dim strDontRetrieveDropDown As New List(Of String)
        strDontRetrieveDropDown.Add(Common.Schema.BillingAccount.Fields.BillingAddressGUID.ToString)
        amcBillingAccount.DontRetrieveDropDown = strDontRetrieveDropDown

        'set the account type for the billing account
        Me(Me.schBillAcct.Fn(Common.Schema.BillingAccount.Fields.Account_Type, False), False, False) = CByte(m_accountType)

        ' Each value is copied only when its key exists, so missing keys leave the earlier field
        ' values untouched.
        If m_modelState.HashTable.Contains("PhoneNumber") Then
            m_topPhoneNumber = CStr(m_modelState.HashTable("PhoneNumber"))
        End If

        If m_modelState.HashTable.Contains("Building") Then
            m_bldgNumber = CStr(m_modelState.HashTable("Building"))
        End If

        If m_modelState.HashTable.Contains("Room") Then
            m_roomNumber = CStr(m_modelState.HashTable("Room"))
        End If
        Me.SetAutoNumber(-1)
        ' Loads bill history for this account's GUID and type into the bill details control.
        Me.ReloadBillingData()

        ' Official accounts track a billing address; unofficial accounts load or begin a
        ' subscriber record instead.
        If m_accountType = Common.Schema.BillingAccount.Account_Type.Official Then
            m_AddressGUID = Utilities.GuidHelper.ObjectToGuid(Me(schBillAcct.Fn(Common.Schema.BillingAccount.Fields.BillingAddressGUID, False), True, False))
        Else
            InitSubscriberAMC()
        End If

        ' Equipment and services are keyed by the billed assignment GUID from the model, not by
        ' the account GUID.
        Me.cntEquipmentAndServices.LoadData(Me.BilledAssignmentGUIDInModel)

        Me.LoadNotes(detailRecordGuid)

        ' Starts an asynchronous load, so funded program rows may arrive after this method has
        ' returned.
        Me.LoadFundedProgramRelatedData(detailRecordGuid)

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

#End Region

#Region " Common - Funded Program "

    ''' <summary>
    ''' Does nothing when the setting is off, which leaves amcFundedProgram uninitialized; the save
    ''' and change checks then skip it.
    ''' </summary>
    Private Sub LoadFundedProgramRelatedData(ByVal detailRecordGuid As Guid)
        Dim blnUseFundedProgram As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Funded Program", False)
        If blnUseFundedProgram = False Then
            Exit Sub
        End If

        Dim objModel As New ModelState("BillingFundedProgramAccountAssoc.SELECT")
        objModel.HashTable.Item("GUID") = detailRecordGuid
        ' The SELECT result is handed to LoadFundedProgramRelatedDataCompleted, which initializes
        ' the grid from it.
        WinController.TransferControlAsync(objModel, AddressOf Me.LoadFundedProgramRelatedDataCompleted)
    End Sub

    Private Sub LoadFundedProgramRelatedDataCompleted(sender As Object, modelLoad As Unique.Utilities.ModelState)
        Me.amcFundedProgram.Initialize(modelLoad, 0, Nothing)
    End Sub

    ''' <summary>
    ''' Returns True for every skip case: setting off, grid not loaded, empty association GUID, or
    ''' no changes. It returns False only when validation or the transfer fails.
    ''' </summary>
    Private Function SaveFundedProgramRelatedData() As Boolean
        Dim blnUseFundedProgram As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Funded Program", False)

        If blnUseFundedProgram = False Then
            Return True
        End If

        If Me.amcFundedProgram.DataInitialized = False Then
            Return True
        End If

        ' An empty GUID means no association row has been filled in yet, so there is nothing to
        ' save.
        Dim recordGUID As Guid = Utilities.GuidHelper.ObjectToGuid(Me.amcFundedProgram.CurrentFieldValue(Common.Schema.BillingFundedProgramAccountAssoc.Fields.GUID.ToString, True, False, False))
        If recordGUID = Guid.Empty Then
            Return True
        End If

        If Me.HasChangesFundedProgramRelatedData = False Then
            Return True
        End If

        Dim blnValid As Boolean = Me.amcFundedProgram.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.")
        If blnValid = False Then
            Return False
        End If

        ' The grid's new-record flag decides between the INSERT and UPDATE states.
        Dim blnIsNew As Boolean = Me.amcFundedProgram.IsNewRecord
        Dim strState As String
        If blnIsNew Then
            strState = "BillingFundedProgramAccountAssoc.INSERT"
        Else
            strState = "BillingFundedProgramAccountAssoc.UPDATE"
        End If

        Dim objModel As New ModelState(strState)
        objModel.HashTable.Item("DataSet") = Me.amcFundedProgram.DisplayData

        Dim blnSuccess As Boolean = WinController.TransferControl(objModel, Me, True)
        If blnSuccess = False Then
            Return False
        End If

        ' Reinitializing from the model returned by the save makes the grid show the stored data
        ' and clears its changes.
        Me.amcFundedProgram.Initialize(objModel, 0, Nothing) : Return True
    End Function

    ''' <summary>
    ''' Uses the same guards as the save, so the two agree on when funded program data counts as
    ''' changed.
    ''' </summary>
    Private Function HasChangesFundedProgramRelatedData() As Boolean
        Dim blnUseFundedProgram As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Funded Program", False)

        If blnUseFundedProgram = False Then
            Return False
        End If

        If Me.amcFundedProgram.DataInitialized = False Then
            Return False
        End If

        Dim recordGUID As Guid = Utilities.GuidHelper.ObjectToGuid(Me.amcFundedProgram.CurrentFieldValue(Common.Schema.BillingFundedProgramAccountAssoc.Fields.GUID.ToString, True, False, False))
        If recordGUID = Guid.Empty Then
            Return False
        End If

        Dim blnHasChanges As Boolean = Me.amcFundedProgram.HasChanges
        Return blnHasChanges
    End Function

    ''' <summary>
    ''' After any cell edit, an empty association GUID is filled with this form's GuidFieldValue.
    ''' That makes the row non-empty, so the save and change checks pick it up.
    ''' </summary>
    Private Sub amcFundedProgram_GridAfterCellUpdate(e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcFundedProgram.GridAfterCellUpdate
        If Utilities.GuidHelper.ObjectToGuid(Me.amcFundedProgram.CurrentCellValue(Common.Schema.BillingFundedProgramAccountAssoc.Fields.GUID.ToString)) = Guid.Empty Then
            Me.amcFundedProgram.CurrentCellValue(Common.Schema.BillingFundedProgramAccountAssoc.Fields.GUID.ToString) = Me.GuidFieldValue
        End If
    End Sub

    ''' <summary>
    ''' Public entry for reloading funded program rows, for example after funding was changed
    ''' elsewhere.
    ''' </summary>
    Public Sub FundingUpdated(ByVal detailRecordGuid As System.Guid)
        Me.LoadFundedProgramRelatedData(detailRecordGuid)
    End Sub

#End Region

#Region " Common - Notes "

    Private Property NoteHelper As UIHelper.Note.NoteManager

    ''' <summary>
    ''' The previous manager is disposed first, so reloading notes replaces it instead of keeping
    ''' two attached to NoteManagerControl1.
    ''' </summary>
    Private Sub LoadNotes(ByVal detailRecordGuid As Guid)
        ObjectHelper.DisposeExistingObject(Me.NoteHelper)
        Me.NoteHelper = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, Me.amcDetails.TableName)
        Me.NoteHelper.LoadNotesAsync(detailRecordGuid, Me.IsNewRecord)
    End Sub

    Private Function SaveNotes() As Boolean
        Dim blnResult As Boolean = Me.NoteHelper.SaveNotes
        Return blnResult
    End Function

#End Region

    '------------------------------------------------------------------
    '               ADDRESS
    '------------------------------------------------------------------
#Region "ADDRESS"

#Region "Properties"


    ''' <summary>
    ''' Reads the current grid value each time, so it reflects address changes made after load.
    ''' </summary>
    Public ReadOnly Property AddressGUID() As Guid
        Get
            Return Utilities.GuidHelper.ObjectToGuid(Me(schBillAcct.Fn(Common.Schema.BillingAccount.Fields.BillingAddressGUID, False), True, False))
        End Get
    End Property

#End Region

#End Region
    ''' <summary>
    ''' All four checks are evaluated every time. The result is True if any of the base grid,
    ''' amcOtherData, equipment or funded program data has changes.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim blnResult As Boolean = MyBase.HasChanges

            'begin - subscriber info save
            Dim blnBaseSubscriberResult As Boolean = Me.amcOtherData.HasChanges(True)
            'end - subscriber info save
            Dim blnHasChangesEquipmentAndServices As Boolean = Me.cntEquipmentAndServices.HasChanges
            Dim blnFundedProgram As Boolean = Me.HasChangesFundedProgramRelatedData

            If blnResult OrElse blnBaseSubscriberResult OrElse blnHasChangesEquipmentAndServices Then
                Return True
            Else
                Return blnFundedProgram
            End If
        End Get
    End Property

    '------------------------------------------------------------------
    '     BILLING ACCOUNT BILLED ADDRESS UPDATE
    '------------------------------------------------------------------
    Sub ResetDefaultBillingAddress(ByVal p_acctGUId As Guid, ByVal p_addressGUID As Guid)
        ' UpdateBillingAccountWithAddress also refreshes the account grid.
        Me.UpdateBillingAccountWithAddress(p_acctGUId, p_addressGUID)
        'Update the account UI
        Me.amcBillingAccount.Refresh()
    End Sub

    ''' <summary>
    ''' Sends the account as BACGUID and the address as GUID with record locking turned off. The
    ''' transfer result is not checked.
    ''' </summary>
    Private Sub UpdateBillingAccountWithAddress(ByVal p_accountGUID As Guid, ByVal p_AddressGUID As Guid)
        Dim objModel As New ModelState("BillingAccount.UPDATE.UpdateAddress")
        objModel.HashTable("RecordLocking_DontLockRecord") = True
        objModel.HashTable.Add("BACGUID", p_accountGUID)
        objModel.HashTable.Add("GUID", p_AddressGUID)
        WinController.TransferControl(objModel)
        Me.amcBillingAccount.Refresh()
    End Sub

    '------------------------------------------------------------------
    '         BILLING ACCOUNT ADDRESS ASSIGNMENT CREATION
    '------------------------------------------------------------------
    Friend Sub AssignAddressToMe(ByVal addressGUID As Guid)
        ' Any exception from the transfer or the refresh is rethrown as a UniqueException with a
        ' fixed message.
        Dim objModelState As ModelState
        Try
            objModelState = New ModelState("Address.INSERT.ASSIGNTOACCOUNT")
            objModelState.HashTable.Add("AddressGUID", addressGUID)
            objModelState.HashTable.Add("BillingAccountGUID", Me.GuidFieldValue)
            WinController.TransferControl(objModelState)
            Me.amcBillingAccount.Refresh()
        Catch
            Throw New UniqueException("DAO Failure to create address assignment, please contact support.")
        End Try
    End Sub

    '-------------------------------------------------------------------------
    '                   SUBSCRIBER INFO CODE BEGIN
    '-------------------------------------------------------------------------

    Private Sub InitSubscriberAMC()
        ' Sets the banner text and image on the subscriber pane before loading its data.
        amcSubscriberInfo.BannerLabelText = "Subscriber"
        amcSubscriberInfo.BannerImage = My.Resources.Images.Subscriber_16
        Dim objModelState As ModelState
        ' An existing account with no given subscriber asks the server which subscriber belongs to
        ' it. Otherwise a new-subscriber insert is begun.
        If Me.m_guidDetails <> Guid.Empty And Me.m_subscriberGUID = Guid.Empty Then 'subscriber GUID=guid.empty for new subscribers, otherwise is set to guid of subscriber we're adding for
            objModelState = New ModelState("BillingAccount.LIST.GetSubscriberForAccount")
            objModelState.HashTable.Add("AccountGUID", Me.m_guidDetails)
        Else
            objModelState = New ModelState("Subscribers.INSERT.BEGIN")
        End If
        WinController.TransferControl(objModelState)

        Dim objModelState2 As ModelState
        ' A subscriber passed to the second constructor is added to the result, so it is selected
        ' even when the first call returned none.
        If Me.m_subscriberGUID <> Guid.Empty Then
            objModelState.HashTable.Add("SubscriberGUID", Me.m_subscriberGUID)
        End If

        ' With a SubscriberGUID, the existing subscriber is selected for editing. Without one, a
        ' new insert model fills the grid and m_newSubscriber becomes True.
        If objModelState.HashTable.Contains("SubscriberGUID") Then
            Dim subscriberGuid As Guid = CType(objModelState.HashTable("SubscriberGUID"), Guid)

            objModelState2 = New ModelState("Subscribers.SELECT")
            objModelState2.HashTable.Add("GUID", subscriberGuid)
            Me.m_newSubscriber = False
        Else
            objModelState2 = New ModelState("Subscribers.INSERT.BEGIN")
            Me.m_newSubscriber = True

        End If
        objModelState2.HashTable("RecordLocking_DontLockRecord") = True
        WinController.TransferControl(objModelState2)
        amcSubscriberInfo.Initialize(objModelState2, 0, Nothing)
        ' Clears the change flag so that loading the grid does not count as a user edit.
        amcSubscriberInfo.HasChanges = False
    End Sub

    ''' <summary>
    ''' A new subscriber is inserted only when the form is not blank. A blank one returns True
    ''' without saving, so the account save can still succeed without a subscriber.
    ''' </summary>
    Public Function SaveSubscriberInfo(ByVal accountGUID As Guid) As Boolean
        If Me.m_newSubscriber Then
            If amcSubscriberInfo_isNot_Clear() Then
                ' Links the new subscriber to the account by writing the account GUID into row 0
                ' before the insert.
                amcSubscriberInfo.TheGrid.Rows(0).Cells(Common.Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString).Value = accountGUID
                Dim result As Boolean = amcSubscriberInfo.Save("Subscribers.INSERT", True, True)
                If result Then
                    Me.m_newSubscriber = False
                    Return True
                End If
                Return False
            End If
        Else
            'existing subscriber Being updated.ALSO we need to check to make sure the associatoin to the account didn't change. if it did, we'l probably want to modify it here
            If amcSubscriberInfo_isNot_Clear() Then
                ' An existing subscriber is written back only when edited, with its account link
                ' set to the given GUID first.
                If amcSubscriberInfo.HasChanges = True Then
                    amcSubscriberInfo.CurrentFieldValue(Common.Schema.View.SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString, False, False, False) = accountGUID
                    Dim result As Boolean = amcSubscriberInfo.Save("Subscribers.UPDATE", True, True)
                    Return result
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True when at least one of first name, last name, contact phone or email in row 0 is
    ''' non-blank after trimming; a value of only spaces counts as blank.
    ''' </summary>
    Private Function amcSubscriberInfo_isNot_Clear() As Boolean
        If amcSubscriberInfo Is Nothing Then
            Return False
        End If
        If amcSubscriberInfo.TheGrid Is Nothing Then
            Return False
        End If
        ' Commits the cell being edited first, so text typed but not yet committed is seen by the
        ' checks below.
        If amcSubscriberInfo.TheGrid.ActiveCell IsNot Nothing Then
            amcSubscriberInfo.TheGrid.ActiveCell.Row.Update()
        End If
        If amcSubscriberInfo.TheGrid.Rows(0).Cells(m_schSubscriber.Fn(Common.Schema.SubscriberMain.Fields.First_Name, False)).Value.ToString.Trim.Length > 0 Then
            Return True
        ElseIf amcSubscriberInfo.TheGrid.Rows(0).Cells(m_schSubscriber.Fn(Common.Schema.SubscriberMain.Fields.Last_Name, False)).Value.ToString.Trim.Length > 0 Then
            Return True
        ElseIf amcSubscriberInfo.TheGrid.Rows(0).Cells(m_schSubscriber.Fn(Common.Schema.SubscriberMain.Fields.Contact_Phone_Number, False)).Value.ToString.Trim.Length > 0 Then
            Return True
        ElseIf amcSubscriberInfo.TheGrid.Rows(0).Cells(m_schSubscriber.Fn(Common.Schema.SubscriberMain.Fields.Email_Address, False)).Value.ToString.Trim.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    '-------------------------------------------------------------------------
    '                   SUBSCRIBER INFO CODE END
    '-------------------------------------------------------------------------

    '-------------------------------------------------------------------------
    '                   BILLING INFO CODE BEGIN
    '-------------------------------------------------------------------------

    Friend Function ReloadBillingData() As Boolean
        ' Passes the account type so the bill control loads the right kind of bills.
        Return cntBillDetails.LoadData(GuidFieldValue, m_accountType)
    End Function

    Friend Function SelectBillByGuid(ByVal billedHistoryGuid As Guid) As Boolean
        Return cntBillDetails.SelectBillByGuid(billedHistoryGuid)
    End Function
    '-------------------------------------------------------------------------
    '                   BILLING INFO CODE END
    '-------------------------------------------------------------------------


    Private Sub SetAutoNumber(Optional ByVal currentCellValue As Integer = -1)
        'autofill account number if the automatic account number setting is used
        Dim sch As New Common.Schema.BillingAccount
        ' Acts only when the account number is blank or already shows "Automatic By Setting". An
        ' argument of -1 means the type is read from the grid; any other value is compared with
        ' the Official type value.
        Dim objModelState As New ModelState("Maintenance.GetAutoNumberSetting")

        Dim strAcctTypeSetting As String = MyBase.amcDetails.CurrentFieldValue(sch.Fn(Common.Schema.BillingAccount.Fields.Account_Number, False), True, False, False).ToString.Trim
        If strAcctTypeSetting = String.Empty OrElse strAcctTypeSetting = "Automatic By Setting" Then
            If currentCellValue = -1 Then 'initial load, no change in value'
                If CInt(MyBase.amcDetails.CurrentFieldValue(sch.Fn(Common.Schema.BillingAccount.Fields.Account_Type, False), True, False, False)) = CInt(Common.Schema.BillingAccount.Account_Type.Official) Then
                    objModelState.HashTable.Add("AutoNumberType", AutoNumberSchema.Component.Official_Account)
                Else
                    objModelState.HashTable.Add("AutoNumberType", AutoNumberSchema.Component.UnOfficial_Account)
                End If
            Else
                If currentCellValue = Common.Schema.BillingAccount.Account_Type.Official Then
                    objModelState.HashTable.Add("AutoNumberType", AutoNumberSchema.Component.Official_Account)
                Else
                    objModelState.HashTable.Add("AutoNumberType", AutoNumberSchema.Component.UnOfficial_Account)
                End If
            End If
            WinController.TransferControl(objModelState)
            ' Example: a new official account with a blank number and a setting that returns True
            ' shows "Automatic By Setting" in a locked cell; if the setting returns False, it gets
            ' a single space in an editable cell.
            If CBool(objModelState.HashTable("ReturnValue")) Then 'Automatic account number, so the cell is not editable
                MyBase.amcDetails.CurrentFieldValue(sch.Fn(Common.Schema.BillingAccount.Fields.Account_Number, False), True, False, False) = "Automatic By Setting"
                MyBase.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(sch.Fn(Common.Schema.BillingAccount.Fields.Account_Number, False)).CellActivation = Infragistics.Win.UltraWinGrid.Activation.Disabled
            Else
                MyBase.amcDetails.CurrentFieldValue(sch.Fn(Common.Schema.BillingAccount.Fields.Account_Number, False), True, False, False) = " "
                MyBase.amcDetails.TheGrid.DisplayLayout.Bands(0).Columns(sch.Fn(Common.Schema.BillingAccount.Fields.Account_Number, False)).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            End If
        End If

    End Sub

    '-------------------------------------------------------------------------
    '                   BILLING INFO EXPORT
    '-------------------------------------------------------------------------
    Friend Overrides Sub ExportToPDF(ByVal exportOption As UniqueExportBase.ExportOption)
        ' Offers three choices. An empty result means the dialog was dismissed. Routing compares
        ' the exact option text, so a changed label must also be changed in the tests below.
        Dim showOpt As New FrmOptionSet
        showOpt.Text = "Export Options"
        Dim strType As String = showOpt.ShowSelectOption(Me, "Export report for selected bill", "Export mailed report for selected bill", "Export account information")
        showOpt.Dispose()

        If strType = String.Empty Then
            Exit Sub
        End If
        If strType = "Export mailed report for selected bill" Then
            Me.cntBillDetails.ExportSelectedBillPDF()
        ElseIf strType = "Export report for selected bill" Then
            Me.cntBillDetails.ExportAlternateBill(m_accountType)
        Else
            ' "Export account information" falls through to the base PDF export.
            MyBase.ExportToPDF(exportOption)
        End If
    End Sub

    ''' <summary>
    ''' Bill detail exportables are appended after the base ones.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        Me.cntBillDetails.GetExportObjects_AddObjects(lstExport)
    End Sub

    '-------------------------------------------------------------------------
    '                   DOCHANGELOG
    '-------------------------------------------------------------------------
    Friend Overrides Function UnlockRecord() As System.Windows.Forms.DialogResult
        ' Unlocks the base record first, then passes the subscriber's model state to the
        ' UnlockRecord overload with the same result. This is skipped for official accounts and
        ' when the subscriber has no model state.
        Dim result As Windows.Forms.DialogResult = MyBase.UnlockRecord
        If amcSubscriberInfo IsNot Nothing Then
            If amcSubscriberInfo.ModelState Is Nothing Then

            Else
                UnlockRecord(amcSubscriberInfo.ModelState, result)
            End If
        End If
        Return result
    End Function
End Class
