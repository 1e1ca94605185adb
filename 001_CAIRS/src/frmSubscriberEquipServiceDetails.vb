' Edits one subscriber billing-account record together with its equipment and services, notes and
' portal menu privileges. After a record loads, LoadDetails_AfterLoad fills the device list and
' equipment control, rebuilds the notes manager, starts an asynchronous menu-privilege load and
' attaches an email check to the grid. On save, SaveDetails_ValidateCustomData checks the username
' length and fills two null flags. SaveDetails_AfterSave then saves equipment, notes and menu
' security in turn before handing off to the base. HasChanges combines the grid's dirty state with
' that of the two child controls.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CoreBase.Exceptions
Imports Unique.SP.Security.Model
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities.Extension
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.WinFormUI

Public Class frmSubscriberEquipServiceDetails

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New("Subscribers.INSERT.BEGIN", _
                    "Subscribers.INSERT", _
                    "Subscribers.SELECT", _
                    "Subscribers.UPDATE", _
                    deleteFunction, _
                    False)

        InitializeComponent()

        ' amcDetails is set before anything else because every load, save and handler method below
        ' reads the record through it.
        amcDetails = amcSubFormDerived


        ' GetMinUserNameLength has an empty body, so m_minUserNameLength keeps its starting value
        ' of 6.
        GetMinUserNameLength()
        FormLayoutVersion = 4
        FormLayoutUltraDockManager = UltraDockManager1
        ForceLoadSync = True

    End Sub
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        'get billed assignment guid
        Dim bilAssignmentGuid As Guid = CType(amcDetails.CurrentFieldValue(SubscriberBillingAccountView.Fields.BillingAccountGUID.ToString, True), Guid)
        ShowSetDevicesControl1.LoadList(bilAssignmentGuid)

        cntEquipmentAndServices.LoadData(BilledAssignmentGUIDInModel)
        LoadNotes()

        'SPMenu Module
        LoadPortalMenuSecurityAsync()

        ' Removing before adding keeps exactly one handler attached, so the email check runs once
        ' per edit however many times a record is loaded.
        RemoveHandler amcDetails.TheGrid.AfterCellUpdate, AddressOf TemplateCellUpdated
        AddHandler amcDetails.TheGrid.AfterCellUpdate, AddressOf TemplateCellUpdated
        Return True
    End Function
    Private Sub TemplateCellUpdated(ByVal sender As Object, ByVal e As CellEventArgs)
        ' Only non-null Email_Address cells are checked. Setting the cell back to DBNull raises
        ' AfterCellUpdate again, but the DBNull test skips it, so the handler does not loop.
        If e.Cell.Column.Key = SubscriberBillingAccountView.Fields.Email_Address.ToString AndAlso e.Cell.Value IsNot DBNull.Value Then
            If Not StringManip.ValidateEmailAddress(e.Cell.Value.ToString) Then
                MsgBox("Email entered is invalid")
                e.Cell.Value = DBNull.Value
            End If
        End If
    End Sub

#Region " Menu Security "
    ''' <summary>
    ''' Stays Nothing until the asynchronous load succeeds; SaveMenuSecurity treats Nothing as
    ''' "nothing to save".
    ''' </summary>
    Private m_SubscriberMenuPrivilegesModel As SubscriberMenuPrivilegesModel


    Private Sub LoadPortalMenuSecurityAsync()
        ' Cleared first so that a save made while the new load is still pending cannot write the
        ' previous record's privileges.
        m_SubscriberMenuPrivilegesModel = Nothing
        'Key to Load Data
        SpMenuManagementControl1.LoadException = New InformationMessageException("Loading ...")
        SpMenuManagementControl1.ItemsSource = Nothing

        Dim ms As ModelState = New ModelState("SubscriberMenuSecurity.LIST")

        ms.HashTable("GUID") = GuidFieldValue
        ms.HashTable("Data") = amcDetails.IsNewRecord

        WinController.TransferControlAsync(ms, AddressOf Me.LoadPortalMenuSecurityAsyncCompleted)
    End Sub


    Private Sub LoadPortalMenuSecurityAsyncCompleted(ByVal sender As Object, _
                               ByVal modelLoad As ModelState)
        ' Assigned on every completion, so a successful load (no exception) clears the loading
        ' message. On failure the model stays Nothing and saving skips menu security.
        SpMenuManagementControl1.LoadException = modelLoad.Exception
        If modelLoad.Exception IsNot Nothing Then
            Exit Sub
        End If

        m_SubscriberMenuPrivilegesModel = CType(modelLoad.HashTable.Item("CustomDTOValue"),  _
                                                          SubscriberMenuPrivilegesModel)

        SpMenuManagementControl1.ItemsSource = m_SubscriberMenuPrivilegesModel.GetBindingList
        ' A new record is marked changed so that its loaded privileges are saved along with it,
        ' even if the user never touches them.
        If amcDetails.IsNewRecord Then
            SpMenuManagementControl1.HasChanges = True
        End If


    End Sub

#End Region

#Region " Notes "
    Private WithEvents NoteHelper As UIHelper.Note.NoteManager
    Private Sub LoadNotes()
        'Create helper object
        ObjectHelper.DisposeExistingObject(NoteHelper)

        'Need to recreate for new record
        NoteHelper = New UIHelper.Note.NoteManager(Me.NoteManagerControl1, amcDetails.TableName)
        NoteHelper.LoadNotesAsync(GuidFieldValue, Me.IsNewRecord)
    End Sub

    Private Function SaveNotes() As Boolean
        Return NoteHelper.SaveNotes
    End Function

   
#End Region


    ''' <summary>
    ''' Returns True when there is nothing to send: either the privileges never loaded or the
    ''' control is unchanged. After a successful update, HasChanges is cleared so the next save does
    ''' not send the same data again.
    ''' </summary>
    Private Function SaveMenuSecurity() As Boolean
        'occurs if record is loaded without menu transfercontrol saving
        If m_SubscriberMenuPrivilegesModel Is Nothing Then
            Return True
        End If

        If Not SpMenuManagementControl1.HasChanges Then
            Return True
        End If


        Dim ms As ModelState = New ModelState("SubscriberMenuSecurity.UPDATE")
        ms.HashTable("CustomDTOValue") = m_SubscriberMenuPrivilegesModel
        If WinController.TransferControl(ms, Me, True) Then
            SpMenuManagementControl1.HasChanges = False
            Return True
        Else
            Return False
        End If

    End Function

    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        ' Only row 0 is checked, and a null username skips the test. For example, "abc" has length
        ' 3, which is below 6, so the user sees the message and the save is stopped.
        If amcDetails.DisplayTable.Rows(0).Item(SubscriberBillingAccountView.Fields.User_Name.ToString) IsNot DBNull.Value Then
            If Len(amcDetails.DisplayTable.Rows(0).Item(SubscriberBillingAccountView.Fields.User_Name.ToString)) < m_minUserNameLength Then
                DisplayMessage.ShowMessage("The username does not meet this system's minimum length of " & m_minUserNameLength & " characters", , "Username too short")
                Return False
            End If
        End If

        ' Null flags get defaults before saving: Bolinvoice becomes True and BolStemSubscriber
        ' becomes False.
        If amcDetails.DisplayTable.Rows(0).Item(SubscriberBillingAccountView.Fields.Bolinvoice.ToString) Is DBNull.Value Then
            amcDetails.DisplayTable.Rows(0).Item(SubscriberBillingAccountView.Fields.Bolinvoice.ToString) = True
        End If
        If amcDetails.DisplayTable.Rows(0).Item(SubscriberBillingAccountView.Fields.BolStemSubscriber.ToString) Is DBNull.Value Then
            amcDetails.DisplayTable.Rows(0).Item(SubscriberBillingAccountView.Fields.BolStemSubscriber.ToString) = False
        End If
        Return True
    End Function


    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Set before SaveNotes runs, because the main record already exists at this point.
        NoteHelper.IsNewRecord = False

        ' The order is equipment, then notes, then menu security. The first failure returns False,
        ' so the later saves and the base AfterSave do not run.
        If Not SaveEquipmentAndServices() Then
            Return False
        End If

        If Not SaveNotes() Then
            Return False
        End If

        If Not SaveMenuSecurity() Then
            Return False
        End If
        Return MyBase.SaveDetails_AfterSave()
    End Function
    Private Function SaveEquipmentAndServices() As Boolean

        If cntEquipmentAndServices.HasChanges = False Then
            Return True
        End If

        Return cntEquipmentAndServices.SaveData()
    End Function

   
    Private m_minUserNameLength As Integer = 6
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' The first dirty source found returns True; it checks the base, then equipment, then
            ' menu security.
            If MyBase.HasChanges Then
                Return True
            End If
            If cntEquipmentAndServices.HasChanges Then
                Return True
            End If
            If SpMenuManagementControl1.HasChanges Then
                Return True
            End If
            Return False
        End Get
    End Property

    Private Sub GetMinUserNameLength()
    End Sub

    Protected Overrides Sub NullifyReferencesOnDispose()
        ' Detaches the validator added in LoadDetails_AfterLoad before the base releases its
        ' references.
        RemoveHandler amcDetails.TheGrid.AfterCellUpdate, AddressOf TemplateCellUpdated
        MyBase.NullifyReferencesOnDispose()
    End Sub
End Class
