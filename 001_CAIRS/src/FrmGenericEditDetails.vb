Imports Unique.CoreBase.Helpers
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root.Interfaces
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.SwitchAPI.Foundation.Switch.Voip
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
Imports Infragistics.Shared
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.CoreBusiness

Partial Public Class FrmGenericEditDetails
    Inherits CAIRSDetailsFormBase

    Protected m_basicActions As ActionSetBase
    Private m_deleteFunction As DeleteRecordDelegate
    Protected m_modelState As ModelState
    Protected m_guidDetails As Guid = Guid.Empty
    Protected m_detailRecordValue As Object
    Protected m_detailRecordStateKey As String
    ''' <summary>
    ''' Set only when LoadDetails_DataLoaded completes. SaveDetails refuses to run while it is
    ''' False.
    ''' </summary>
    Protected m_isLoaded As Boolean

    ' This parameterless constructor is present for the Windows Forms designer.
    Private Sub New()
        InitializeComponent()
        New_InitCommon()
    End Sub

    Public Delegate Function DeleteRecordDelegate(ByVal recordGuid As Guid, ByVal ownerForm As Form, ByVal showWarningMessage As Boolean) As Boolean

    Public Event GridOverrideCellEditMode(ByVal columnName As String, ByRef cellEditMode As Activation)
    Public Event GridAfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs)
    Public Event GridBeforeRowUpdate(ByVal e As CancelableRowEventArgs)
    Public Event DoubleClickColumnHeader(ByVal sender As Object, ByVal e As DoubleClickColumnEventArgs)
    Public Event UpdateFormCaption(ByVal e As UpdateFormCaptionEventArgs)
    Public Event AfterDetailsLoaded(ByVal sender As Object, ByVal e As AfterDetailsLoadedEventArgs)
    Public Event AfterDetailsSave(ByVal sender As Object, ByVal e As AfterDetailsSavedEventArgs)
    Public Event GridBeforeCellUpdate(ByVal sender As Object, ByVal e As BeforeCellUpdateEventArgs)
    Public Event DataFillLastValuesSaved(ByVal sender As Object, ByVal e As System.EventArgs)

    Friend WithEvents amcDetails As AddModifyDisplayControl
    Friend WithEvents ultraGrid As UltraGrid

    Protected MetaEditManager As New Unique.Framework.MetaAssoc.Client.MetaFormEditManager()


    Public ReadOnly Property IsLoaded() As Boolean
        Get
            Return m_isLoaded
        End Get
    End Property

    Public ReadOnly Property ParentEditForm() As FrmGenericEditMain
        Get
            Return TryCast(Me.ParentForm, FrmGenericEditMain)
        End Get
    End Property

    ''' <summary>
    ''' Shows text in the status panel of key on the window that hosts this details form (the key
    ''' is also the panel's tool tip); nothing happens while the form is not hosted in one.
    ''' </summary>
    Public Sub UpdateStatusPanelText(ByVal key As String, ByVal text As String)
        Dim main As FrmGenericEditMain = ParentEditForm
        If main IsNot Nothing Then main.StatusUpdateKey(key, text, key)
    End Sub

#Region "Constructors"
    ''' <summary>
    ''' The action keys are set before InitializeComponent, and the amc is created after it so it
    ''' docks into the finished form. New_InitCommon runs last in every constructor.
    ''' </summary>
    Public Sub New(ByVal actionKeyInsertBegin As String, ByVal actionKeyInsert As String, ByVal actionKeySelect As String, ByVal actionKeyUpdate As String, Optional ByVal deleteFunction As DeleteRecordDelegate = Nothing, Optional ByVal createAmcDetails As Boolean = True)
        MyBase.New()

        'set actions
        m_basicActions = New ActionSetBase()
        m_basicActions.AddBeginActionKey = actionKeyInsertBegin
        m_basicActions.AddActionKey = actionKeyInsert
        m_basicActions.SelectActionKey = actionKeySelect
        m_basicActions.ModifyActionKey = actionKeyUpdate

        'set delete function
        m_deleteFunction = deleteFunction

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'create the AMC Details if requested
        If createAmcDetails Then
            CreateAmcDetailsControl()
        End If
        'Put any initialization after InitializeComponent() call.
        New_InitCommon()
    End Sub

    Public Sub New(ByVal p_basicActions As ActionSetBase, Optional ByVal deleteFunction As DeleteRecordDelegate = Nothing, Optional ByVal createAmcDetails As Boolean = True)
        MyBase.New()

        'set actions
        m_basicActions = p_basicActions

        'set delete function
        m_deleteFunction = deleteFunction

        'This call is required by the Windows Form Designer.
        InitializeComponent()


        'create the AMC Details if requested
        If createAmcDetails Then
            CreateAmcDetailsControl()
        End If
        'Put any initialization after InitializeComponent() call.
        New_InitCommon()
    End Sub

    Public Sub New(ByVal p_basicActions As IActionBasic, Optional ByVal deleteFunction As DeleteRecordDelegate = Nothing, Optional ByVal createAmcDetails As Boolean = True)
        ' Wraps the basic action set in an ActionSetBase and otherwise builds the form the same
        ' way.
        Me.New(New ActionSetBase(p_basicActions), deleteFunction, createAmcDetails)
    End Sub

#End Region

    Private Sub New_InitCommon()
        ' By default the waiting circles cover every control on the form, not only the amc.
        ShowAllLoadIndicators = True
    End Sub

    Private Sub CreateAmcDetailsControl()
        Me.SuspendLayout()
        'amcDetails
        amcDetails = New AddModifyDisplayControl
        amcDetails.BackColor = System.Drawing.Color.White
        amcDetails.Caption = Nothing
        amcDetails.DisplayData = Nothing
        amcDetails.Dock = System.Windows.Forms.DockStyle.Fill
        amcDetails.HasChanges = False
        amcDetails.Location = New System.Drawing.Point(0, 0)
        amcDetails.ModelState = Nothing
        amcDetails.Name = "amcDetails"
        ' Dock Fill resizes the control after it is added, so the initial size only matters before
        ' layout.
        amcDetails.Size = New System.Drawing.Size(Size.Width, Size.Height)
        amcDetails.TabIndex = 0
        Controls.Add(Me.amcDetails)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Save, delete and IsNewRecord read these keys when called, so a replacement affects the next
    ''' operation on the current record.
    ''' </summary>
    Friend Overloads Sub ChangeBasicActions(ByVal newActions As ActionSetBase)
        m_basicActions = newActions
    End Sub

#Region "Load Data"

    Public Event LoadDetails_BuildingModelState(ByVal sender As Object, ByVal e As BuildModelStateEventArgs)

    Friend m_parentSearchGuid As Guid
    Protected m_skipRecordLockChecked As Boolean
    Protected m_skipRecordLockEnabled As Boolean
    Private m_isLoading As Boolean

    Public Overridable Function LoadDetails(ByVal detailRecordGuid As Guid) As Boolean
        Return LoadDetails(detailRecordGuid, Guid.Empty)
    End Function

    Public Overridable Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal parentSearchGuid As Guid) As Boolean
        'set record guid
        m_guidDetails = detailRecordGuid
        m_parentSearchGuid = parentSearchGuid


        'load the details
        Return LoadDetails(detailRecordGuid, "GUID")

    End Function

    Public ReadOnly Property SkipRecordLockEnabled() As Boolean
        Get
            Return m_skipRecordLockEnabled
        End Get
    End Property

    Public ReadOnly Property IsLoading() As Boolean
        Get
            Return m_isLoading
        End Get
    End Property

    Public Property ForceLoadSync As Boolean

    Public Overridable Function LoadDetails(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String) As Boolean
        Dim blnLoadAsync As Boolean = Not ForceLoadSync
        If blnLoadAsync Then
            ' True here means only that the load started. The result arrives through
            ' AfterDataLoadedAsync.
            LoadDetailsAsync(detailRecordValue, detailRecordStateKey)
            Return True
        Else
            Return LoadDetailsSync(detailRecordValue, detailRecordStateKey)
        End If
    End Function

    Private Function LoadDetailsSync(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String) As Boolean
        Dim blnSkipRecordLock As Boolean

        'set state
        m_isLoaded = False
        m_detailRecordValue = detailRecordValue
        m_detailRecordStateKey = detailRecordStateKey

        'build model state
        LoadDetails_BuildModel()

        'check skip record lock
        blnSkipRecordLock = LoadDetails_CheckSkipRecordLock()

        'do load
        If LoadDetails_DoLoad() Then
            'check if record was not loaded
            If Not LoadData_ExistingRowLoaded() Then
                DisplayMessage.ShowMessage("This record was not found. User may not have permission or the record may have been deleted by another user.", MsgBoxStyle.Information, Nothing)
                ' Returns without completing the record-lock step, so a DontLockRecord entry added
                ' for this load stays in the model state.
                Return False
            End If
            Try
                ' Try/Finally clears IsLoading even when LoadDetails_DataLoaded throws.
                m_isLoading = True
                m_isLoaded = LoadDetails_DataLoaded(detailRecordStateKey)
            Finally
                m_isLoading = False
            End Try
            If m_isLoaded Then
                amcDetails.AutofillFieldsFromWorkPackage()
            End If
        End If

        'complete record lock
        LoadDetails_CompleteSkipRecordLock(blnSkipRecordLock)


        Return m_isLoaded
    End Function

    Protected m_isLoadingAsync As Boolean
    Private m_skipRecordLock As Boolean

    Public ReadOnly Property IsLoadingAsync() As Boolean
        Get
            Return m_isLoadingAsync
        End Get
    End Property

    Private Sub LoadDetailsAsync(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String)
        ' LoadDetailsAsyncCompleted sets this back to False. NewRecord reads it to return before the
        ' record is read.
        m_isLoadingAsync = True

        'set state
        m_isLoaded = False
        m_detailRecordValue = detailRecordValue
        m_detailRecordStateKey = detailRecordStateKey

        'build model state
        LoadDetails_BuildModel()

        'check skip record lock
        m_skipRecordLock = LoadDetails_CheckSkipRecordLock()

        'do load
        WinController.TransferControlAsync(m_modelState, New TransferControlAsyncCompleted(AddressOf LoadDetailsAsyncCompleted))
        ShowAsyncLoadIndicator()

        LoadDetailsAsync_LoadStarted(detailRecordValue, detailRecordStateKey)
    End Sub

    Protected Overridable Sub LoadDetailsAsync_LoadStarted(ByVal detailRecordValue As Object, ByVal detailRecordStateKey As String)
    End Sub


    Protected Property ShowAllLoadIndicators() As Boolean
    Protected Sub ShowAsyncLoadIndicator()
        ' A form without the amc shows no load indicator.
        If amcDetails Is Nothing Then
            Exit Sub
        End If

        If ShowAllLoadIndicators Then
            RotatingCircleManager.TurnOnWaitingCircles(Me.Controls)
        Else
            RotatingCircleManager.TurnOnWaitingCircles(amcDetails.Controls)
        End If
    End Sub

    Protected Sub OnAfterDataLoadedAsync(ByVal e As AfterDataLoadedAsyncEventArgs)
        RaiseEvent AfterDataLoadedAsync(Me, e)
    End Sub

    Public Event AfterDataLoadedAsync(ByVal sender As Object, ByVal e As AfterDataLoadedAsyncEventArgs)

    ''' <summary>
    ''' This runs as the completion callback of TransferControlAsync and may arrive after the user
    ''' closed the form. Hence the IsDisposed check, which also skips FinalizeAfterLoad.
    ''' </summary>
    Private Sub LoadDetailsAsyncCompleted(ByVal sender As Object, ByVal modelLoaded As ModelState)
        Try
            'don't do anything if the form has already been disposed
            If Me.IsDisposed Then
                Exit Sub
            End If


            Try
                'verify success
                If ShowAllLoadIndicators Then
                    RotatingCircleManager.TurnOffWaitingCircles(Me.Controls)
                Else
                    RotatingCircleManager.TurnOffWaitingCircles(amcDetails.Controls)
                End If
                ' The model returned by the transfer replaces the one built in LoadDetailsAsync.
                ' Later saves, deletes and unlocks use this instance.
                m_modelState = modelLoaded
                ' On a load exception m_isLoaded stays False, so AfterDataLoadedAsync reports
                ' Successful = False and SaveDetails refuses to save.
                If m_modelState.Exception IsNot Nothing Then
                    amcDetails.LoadException = m_modelState.Exception
                Else
                    amcDetails.LoadException = Nothing
                End If

                'Set the modelstate, and actionkey to be correct for save
                If amcDetails.LoadException Is Nothing Then
                    WinController.ShowUserLockMessageIfNeeded(modelLoaded)

                    'check if record was not loaded
                    If Not LoadData_ExistingRowLoaded() Then
                        Dim errmsg As String = "This record" & " was not found. User may not have permission or the record may have been deleted by another user."
                        DisplayMessage.ShowMessage(errmsg, MsgBoxStyle.Information, Nothing)
                        ' This early exit still runs FinalizeAfterLoad through the Finally. It
                        ' skips LoadDetails_CompleteSkipRecordLock and the AfterDataLoadedAsync
                        ' event.
                        Exit Sub
                    End If

                    Try
                        m_isLoading = True
                        m_isLoaded = LoadDetails_DataLoaded(m_detailRecordStateKey)
                    Finally
                        m_isLoading = False
                    End Try
                    If m_isLoaded Then
                        amcDetails.AutofillFieldsFromWorkPackage()
                    End If
                End If


                'complete record lock
                LoadDetails_CompleteSkipRecordLock(m_skipRecordLock)

                'Raise our event
                Dim evArgs = New AfterDataLoadedAsyncEventArgs
                evArgs.Successful = m_isLoaded
                evArgs.ModelState = m_modelState
                OnAfterDataLoadedAsync(evArgs)
            Finally
                m_isLoadingAsync = False
                'Show the message if needed
                FinalizeAfterLoad(sender, modelLoaded)

            End Try
        Catch ex As Exception
            ' Any failure in completion is reported to the user here and not rethrown into the
            ' async callback.
            DisplayMessage.ShowErrorForm(Nothing, New Exception("An error occurred while completing the load data process.  The data did not load successfully.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub


    Protected Overridable Sub FinalizeAfterLoad(ByVal sender As Object, ByVal modelLoaded As ModelState)
    End Sub

    Protected Overridable Function LoadData_ExistingRowLoaded() As Boolean
        'only verify this for guid detail record
        Dim sDetailRecordValue As String = m_detailRecordValue.ToString
        Dim edSet As DataSet

        'does record exist in grid
        If sDetailRecordValue = Guid.Empty.ToString Then
            'new record always OK
            Return True
        Else
            edSet = CType(m_modelState.HashTable("DataSet"), DataSet)
            If ADOMod.IsDatasetWithRows(edSet) Then
                'record exists in grid
                Return True
            Else
                ' A missing DataSet or one with no tables counts as not found.
                If edSet IsNot Nothing AndAlso edSet.Tables.Count > 0 Then
                    Dim dt As DataTable = edSet.Tables(0)
                    Dim address As New Unique.CAIRS.Common.Schema.Address
                    ' A primary table without a GUID column, or the Address table, counts as
                    ' loaded even with no rows.
                    If Not dt.Columns.Contains("GUID") OrElse dt.TableName = address.TableName Then
                        Return True
                    End If
                End If
                'record doesn't exist in grid
                Return False
            End If
        End If

    End Function

    Protected Overridable Function LoadDetails_DoLoad() As Boolean
        Return WinController.TransferControl(m_modelState, Me, True)
    End Function

    Protected Function LoadDetails_CheckSkipRecordLock() As Boolean
        'do not get read secure data and lock (add begin), and do not lock if already locked by another user
        Dim blnSkipRecordLock As Boolean = False
        ' An existing DontLockRecord entry is left alone and the method returns False.
        ' LoadDetails_CompleteSkipRecordLock therefore removes only an entry that this method
        ' added.
        If Not m_modelState.HashTable.Contains("RecordLocking_DontLockRecord") Then
            If m_modelState.HashTable.Contains("RecordLocking_IsLockedByAnotherUser") Then
                'send lock information from current record to destination object
                Dim blnDestinationIsLocked As Boolean = CBool(m_modelState.HashTable("RecordLocking_IsLockedByAnotherUser"))
                ' The flag is added only when the model explicitly says False. A missing key means
                ' the form does not use record locking.
                If Not blnDestinationIsLocked Then
                    blnSkipRecordLock = True
                End If
            Else
                'no lock information in model state.  form must not have record locking.  do nothing.
            End If

            'if skipping record lock, then must lock the record for this form
            If blnSkipRecordLock Then
                'skip lock
                m_modelState.HashTable("RecordLocking_DontLockRecord") = True
            End If
        End If
        Return blnSkipRecordLock
    End Function

    ''' <summary>
    ''' Undoes LoadDetails_CheckSkipRecordLock after the load, so later transfers with this model
    ''' state lock normally. Both load paths skip this call when the record is not found.
    ''' </summary>
    Protected Sub LoadDetails_CompleteSkipRecordLock(ByVal skipRecordLock As Boolean)
        'if skipping record lock, then must lock the record for this form
        If skipRecordLock Then
            'then remove the skip lock that was added during screen load
            m_modelState.HashTable.Remove("RecordLocking_DontLockRecord")
        End If

        ' SkipRecordLockEnabled is published only here, at the end of a load.
        m_skipRecordLockEnabled = m_skipRecordLockChecked
    End Sub


    Protected Overridable Function LoadDetails_DataLoaded(ByVal detailRecordStateKey As String) As Boolean
        'init amc
        If Not LoadDetails_DataLoaded_InitAmc() Then
            Return False
        End If

        'set detail record guid based on record key
        If m_modelState.ActionKey = m_basicActions.AddBeginActionKey Then
            ' After an add-begin load m_guidDetails is still empty. The GUID the server put in the
            ' new row becomes the record GUID.
            If detailRecordStateKey = "GUID" Then
                m_guidDetails = GuidFieldValue
            End If
        End If

        'after load
        If Not LoadDetails_AfterLoad(m_guidDetails) Then
            Return False
        End If

        'update form caption
        UpdateFormCaptionFromLoadedData()

        'complete
        Return True
    End Function

    Protected Overridable Function LoadDetails_DataLoaded_InitAmc() As Boolean
        'init amc
        amcDetails.Initialize(m_modelState, 0, Nothing)
        ' ultraGrid is WithEvents, so this assignment moves the Handles-clause handlers
        ' (BeforeCellDeactivate, DoubleClickCell, DoubleClickHeader) onto the amc grid.
        Me.ultraGrid = amcDetails.TheGrid

        Return True
    End Function


    Protected Overridable Sub UpdateFormCaptionFromLoadedData()
        If Me.ultraGrid Is Nothing Then
            Exit Sub
        End If
        If Me.ultraGrid.Rows Is Nothing Then
            Exit Sub
        End If
        If Me.ultraGrid.Rows.Count = 0 Then
            Exit Sub
        End If

        'raise event to get the form caption
        Dim e As New UpdateFormCaptionEventArgs(Me.ultraGrid)
        RaiseEvent UpdateFormCaption(e)
        If e.Handled Then
            UpdateFormCaptionFromLoadedData_SetCaptionText(e.NewCaption)
        Else
            'set the current row based on the first not-hidden string data type column
            For Each col As UltraGridColumn In Me.ultraGrid.DisplayLayout.Bands(0).Columns
                If Not col.Hidden AndAlso col.DataType Is GetType(String) Then
                    Dim value As String = Me.ultraGrid.Rows(0).Cells(col).Text
                    UpdateFormCaptionFromLoadedData_SetCaptionText(value)
                    Exit For
                End If
            Next
        End If


    End Sub

    Protected Sub UpdateFormCaptionFromLoadedData_SetCaptionText(ByVal newText As String)
        'put value in form title
        If Me.Text <> newText Then
            ' Whitespace-only text falls back to the designer's default caption.
            If Trim(newText) = String.Empty Then
                Me.Text = "General"
            Else
                Me.Text = newText
            End If
        End If

        If Me.MdiParent Is Nothing Then
            Exit Sub
        End If

        If TypeOf Me.MdiParent Is ControlUtilities.IUniqueToolbarProvider Then
            Dim mdiForm As ControlUtilities.IUniqueToolbarProvider = ParentToolbar
            Dim captionToUse As String
            Dim newCaption As String

            ' For example, form text "A100" with toolbar caption "Sites" gives "A100 - Sites".
            captionToUse = Me.Text + " - " + ParentFormToolbarCaption
            If mdiForm.ToolHelper.UltraToolbarsManager1.Ribbon.Caption <> captionToUse Then mdiForm.ToolHelper.UltraToolbarsManager1.Ribbon.Caption = captionToUse

            If mdiForm.ToolHelper.FormCaption <> String.Empty Then

                'get the form caption for children
                newCaption = mdiForm.ToolHelper.FormCaption + " - [" + Me.Text + "]"

                'replace form title
                If Me.MdiParent.Text <> newCaption Then
                    Me.MdiParent.Text = newCaption
                End If
            End If
        End If
    End Sub


    Protected Overridable Sub LoadDetails_BuildModel()
        'defaults
        If m_detailRecordValue Is Nothing Then
            m_detailRecordValue = m_guidDetails
        End If
        If m_detailRecordStateKey = String.Empty Then
            m_detailRecordStateKey = "GUID"
        End If

        'check skip record lock
        Dim blnSkipRecordLock As Boolean = LoadDetails_BuildModel_DontRelockRecordCheck()

        'set load protocol
        If TypeOf m_detailRecordValue Is Guid AndAlso (CType(CType(m_detailRecordValue, Object), Guid) = Guid.Empty) Then
            'an empty guid starts a new record
            m_modelState = New Unique.Utilities.ModelState(m_basicActions.AddBeginActionKey)
        ElseIf m_detailRecordValue Is Nothing Then
            'add begin record
            m_modelState = New Unique.Utilities.ModelState(m_basicActions.AddBeginActionKey)
        Else
            'select record
            m_modelState = New Unique.Utilities.ModelState(m_basicActions.SelectActionKey)
            m_modelState.HashTable(m_detailRecordStateKey) = m_detailRecordValue
        End If
        ' Every load asks for record locking, and the lock-related keys below adjust how it
        ' applies.
        m_modelState.HashTable("RecordLocking_UseRecordLocking") = True

        If blnSkipRecordLock Then
            m_modelState.HashTable("RecordLocking_IsLockedByAnotherUser") = False
        End If
        ' Guid.Empty when LoadDetails was not given a parent search.
        m_modelState.HashTable("Ambiguous_GUID") = m_parentSearchGuid

        'let users add new states
        Dim e As New BuildModelStateEventArgs(m_modelState)
        RaiseEvent LoadDetails_BuildingModelState(Me, e)


    End Sub

    ''' <summary>
    ''' This reads the model state from the previous load, because LoadDetails_BuildModel replaces
    ''' m_modelState only after calling it. It must run before the new ModelState is created, or the
    ''' previous lock information is lost.
    ''' </summary>
    Protected Function LoadDetails_BuildModel_DontRelockRecordCheck() As Boolean
        Dim blnRelock As Boolean = False
        Dim blnRecordAlreadyLocked As Boolean = False
        'do not get read secure data and lock record (add begin), and do not lock if already locked by another user
        m_skipRecordLockChecked = True
        If Not m_modelState Is Nothing Then
            'send lock information from parent form to current record
            If m_modelState.HashTable.Contains("RecordLocking_IsLockedByAnotherUser") Then
                blnRecordAlreadyLocked = CType(m_modelState.HashTable("RecordLocking_IsLockedByAnotherUser"), Boolean)
                'only lock the record if destination form is not already locked by another user
                If Not blnRecordAlreadyLocked Then
                    ' The previous model said no other user held the lock. The caller then marks
                    ' the new model as not locked by another user, and
                    ' LoadDetails_CheckSkipRecordLock turns that into a one-load DontLockRecord
                    ' entry.
                    blnRelock = True
                End If
            End If
        End If
        Return blnRelock
    End Function

    Protected Overridable Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        Dim e As New AfterDetailsLoadedEventArgs(detailRecordGuid)
        RaiseEvent AfterDetailsLoaded(Me, e)
        Return Not e.Cancel
    End Function

#End Region 'Load Data

#Region "New Record"

    Public Overridable Function NewRecord(ByVal parentSearchGuid As Guid) As Boolean
        'display the form with a null guid
        If Not LoadDetails(Guid.Empty, parentSearchGuid) Then
            Return False
        End If

        'If we still loading quietly
        If Me.IsLoadingAsync Then
            Return True
        End If

        'read the details and set the current guid to the new record
        Return LoadDetails_AfterLoad(GuidFieldValue)
    End Function

#End Region 'New Record

#Region "Get/set data"

    Private m_SiteGUIDSelected As Guid

    Default Public Overloads Property CurrentFieldValue(ByVal fieldName As String, Optional ByVal setHasChangesOnSet As Boolean = True, Optional ByVal allowEditDefaultValue As Boolean = False) As Object
        Get
            Return amcDetails.CurrentFieldValue(fieldName, True, False, False)
        End Get
        Set(ByVal value As Object)
            ' The setHasChangesOnSet flag is passed as given and also negated into the next
            ' argument.
            amcDetails.CurrentFieldValue(fieldName, setHasChangesOnSet, Not setHasChangesOnSet, allowEditDefaultValue) = value
        End Set
    End Property

    Public ReadOnly Property FieldMaxLength(ByVal fieldName As String) As Integer?
        Get
            Return amcDetails.FieldMaxLength(fieldName)
        End Get
    End Property

    Public ReadOnly Property FieldExistsInPrimaryTable(ByVal fieldName As String) As Boolean
        Get
            Return amcDetails.FieldExistsInPrimaryTable(fieldName)
        End Get
    End Property

    Public ReadOnly Property CurrentTranslatedFieldText(ByVal fieldName As String) As String
        Get
            ' Cell.Text is the displayed text of row 0, so a grid with no rows throws here.
            Return amcDetails.TheGrid.Rows(0).Cells(fieldName).Text
        End Get
    End Property

    Public ReadOnly Property GuidFieldValue() As Guid
        Get
            ' A Nothing value converts to Guid.Empty. A DBNull value throws InvalidCastException.
            Return CType(CurrentFieldValue("GUID"), Guid)
        End Get
    End Property

    Friend ReadOnly Property Grid() As UltraGrid
        Get
            Return amcDetails.TheGrid
        End Get
    End Property


    Public Overridable ReadOnly Property HasChanges() As Boolean
        Get
            If amcDetails IsNot Nothing Then
                Return amcDetails.HasChanges
            Else
                Return False
            End If
        End Get
    End Property

    Friend Property SiteGUIDSelected() As Guid
        Get
            Return m_SiteGUIDSelected
        End Get
        Set(ByVal value As Guid)
            m_SiteGUIDSelected = value
        End Set
    End Property

    Friend ReadOnly Property DataSetInModel() As DataSet
        Get
            Return CType(m_modelState.HashTable("DataSet"), DataSet)
        End Get
    End Property

    Friend ReadOnly Property ValueInModelState(ByVal stateKey As String) As Object
        Get
            Return m_modelState.HashTable(stateKey)
        End Get
    End Property

    Friend ReadOnly Property ValueExistsInModelState(ByVal stateKey As String) As Boolean
        Get
            Return m_modelState.HashTable.ContainsKey(stateKey)
        End Get
    End Property

    Friend ReadOnly Property BilledAssignmentGUIDInModel() As Guid
        Get
            ' A missing key gives Guid.Empty.
            If ValueExistsInModelState("BilledAssignment_GUID") Then
                Return GuidHelper.ObjectToGuid(ValueInModelState("BilledAssignment_GUID"))
            End If
            Return Guid.Empty
        End Get
    End Property

    Friend Property ModelState() As ModelState
        Get
            Return m_modelState
        End Get
        Set(ByVal value As ModelState)
            m_modelState = value
        End Set
    End Property

    Public Overridable ReadOnly Property IsNewRecord() As Boolean
        Get
            ' True from an add-begin load until the first successful save switches the action to
            ' select.
            Return (m_modelState.ActionKey = m_basicActions.AddBeginActionKey)
        End Get
    End Property

#End Region 'Get/set data


#Region "Save"

    Public Overridable Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        Dim blnAmcSaveSuccess As Boolean

        'verify loaded
        If Not m_isLoaded Then
            'loading failed - can't save!
            DisplayMessage.ShowMessage("The record was not successfully loaded previously and can not be saved.", MsgBoxStyle.Information, Nothing)
            Return False
        End If

        'only save if required
        If Not SaveDetails_NeedToSave() Then
            blnAmcSaveSuccess = True
        Else
            'save amc - only save if required
            If SaveDetails_NeedToSaveAMCData() AndAlso Not m_modelState Is Nothing Then
                Dim origAction As String = m_modelState.ActionKey
                Dim actionToUse As String = SaveDetails_ReturnSaveActionKey(origAction)
                'save

                If Not SaveDetails_ValidateCustomData() Then
                    Return False
                End If

                ' Captured before the save because the save may leave a different DataSet in the
                ' model. It is put back below whether or not the save succeeds.
                Dim oldDataset As DataSet = DataSetInModel

                'save data
                If Not amcDetails Is Nothing Then
                    blnAmcSaveSuccess = amcDetails.Save(actionToUse, manageErrorsInternally, validateData)
                Else
                    'This should be overridden if we are not using the AMC
                    blnAmcSaveSuccess = NonAmcSave(actionToUse)
                End If
                'if add begin, change to select
                'also remove ReturnValue from Hash to prevent clashing if multiple AMCs saved
                SaveDetails_UpdateModelStateAfterSave()

                If blnAmcSaveSuccess Then
                    'accept changes
                    If oldDataset IsNot Nothing Then
                        oldDataset.AcceptChanges()
                    End If

                    'update model state
                    m_modelState.ActionKey = m_basicActions.SelectActionKey

                    'Update the Form Caption
                    UpdateFormCaptionFromLoadedData()
                Else
                    'revert action
                    m_modelState.ActionKey = origAction
                End If

                'well, sometimes... dataset doesn't get passed back correctly on save e.g.,
                'this happened when account executive was added and dataset was being
                'merged the second time - keeping old state info
                'reintroduced for v2.6.7.14906 - datasets are only getting passed back up some of the time
                m_modelState.HashTable("DataSet") = oldDataset

                'hash table is a reference type object - so be sure to set it back
                If Not amcDetails Is Nothing Then
                    ' Hands the updated model state back to the amc so both refer to the same
                    ' instance.
                    amcDetails.ModelState = m_modelState
                End If
            Else
                'no save necessary
                blnAmcSaveSuccess = True
            End If
        End If

        'call saved
        If blnAmcSaveSuccess Then
            ' A handler that cancels AfterDetailsSave makes this return False even though the data
            ' was already stored.
            blnAmcSaveSuccess = SaveDetails_AfterSave()
        End If


        'exit
        Return blnAmcSaveSuccess
    End Function

    Protected Overridable Function NonAmcSave(ByVal saveAction As String) As Boolean
        ' Forms built without the amc control must override this, because SaveDetails calls it
        ' whenever amcDetails is Nothing.
        Throw New InvalidOperationException
    End Function

    Protected Overridable Function SaveDetails_ReturnSaveActionKey(ByVal originalAction As String) As String
        'return insert
        If originalAction = m_basicActions.AddBeginActionKey Then
            ' Add-begin records are inserted, and every other record is updated.
            Return m_basicActions.AddActionKey
        Else
            Return m_basicActions.ModifyActionKey
        End If

    End Function

    Protected Sub SaveDetails_UpdateModelStateAfterSave()
        'if add begin, change to select
        'also remove ReturnValue from Hash to prevent clashing if multiple AMCs saved
        If m_modelState.HashTable.Contains("ReturnValue") Then
            ' Removed so that a ReturnValue left by this save is not read by a later save of
            ' another amc sharing the model state.
            m_modelState.HashTable.Remove("ReturnValue")
        End If
    End Sub

    Protected Overridable Function SaveDetails_NeedToSave() As Boolean
        ' A set WorkOrderGUID forces a save even when no field was edited.
        Return Me.HasChanges OrElse (Me.amcDetails IsNot Nothing AndAlso Me.amcDetails.WorkOrderGUID <> Guid.Empty)
    End Function

    Protected Overridable Function SaveDetails_NeedToSaveAMCData() As Boolean
        Return True
    End Function

    Protected Overridable Function SaveDetails_ValidateCustomData() As Boolean
        Return True
    End Function

    Protected Overridable Function SaveDetails_AfterSave() As Boolean
        Dim e As New FrmGenericEditDetails.AfterDetailsSavedEventArgs
        RaiseEvent AfterDetailsSave(Me, e)

        Return Not e.Cancel
    End Function


#End Region 'Save

#Region "Delete"

    Protected Overridable Function VerifyDelete() As Boolean
        'ask the user if he/she wants to delete this record
        If DisplayMessage.Show("Are you sure you want to delete the selected record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Overridable Function DeleteRecord() As Boolean
        'check for add begin action key
        If m_modelState.ActionKey = m_basicActions.AddBeginActionKey Then
            Return VerifyAbandonNewRecord()
        ElseIf m_deleteFunction Is Nothing Then
            Return DeleteRecord_WithoutDelegate(True)
        Else
            ' The delegate gets m_guidDetails, which is set by LoadDetails(Guid, Guid) or taken
            ' from the grid after an add-begin load.
            Return m_deleteFunction(m_guidDetails, Me, True)
        End If
    End Function

    Protected Function VerifyAbandonNewRecord() As Boolean
        'ask the user if he/she wants to abandon this record
        If DisplayMessage.Show("This record has not yet been added to the database.  Would you like to abandon this new record without adding it?", "Abandon New Record?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Return True
        Else
            Return False
        End If
    End Function

    Protected Overridable Sub BeforeDeleteModelTransfer(ByVal modState As ModelState)
    End Sub

    Protected Function DeleteRecord_WithoutDelegate(ByVal showWarning As Boolean) As Boolean
        'abort if there is no delete action
        If m_basicActions.DeleteActionKey = String.Empty Then
            DisplayMessage.ShowMessage("The delete option is not available from this form.", MsgBoxStyle.Information, Nothing)
            Return False
        End If

        'ask the user if he/she wants to delete this record
        If showWarning Then
            If Not VerifyDelete() Then
                Return False
            End If
        End If

        'build modelstate
        Dim deleteModelState As Unique.Utilities.ModelState = DeleteRecord_BuildModelState()
        If deleteModelState Is Nothing Then
            Return False
        End If

        'Send request to server
        If WinController.TransferControl(deleteModelState, Me, True) Then
            Return True
        End If

        Return False
    End Function

    Protected Function DeleteRecord_BuildModelState() As Unique.Utilities.ModelState
        'set delete protocol
        Dim deleteModelState As New Unique.Utilities.ModelState(m_basicActions.DeleteActionKey)

        'make copy of existing dataset and delete
        Dim deleteRecordSet As DataSet = DataSetInModel.Copy()
        Dim deleteTbl As DataTable = deleteRecordSet.Tables(0)
        If deleteTbl.Rows.Count > 0 Then
            ' Only the first row of the first table is marked deleted.
            deleteTbl.Rows(0).Delete()
        Else
            Dim msg As String = "No data found to delete."
            DisplayMessage.ShowMessage(msg, MsgBoxStyle.Exclamation, "Delete Error")
            Return Nothing
        End If

        'check for changes
        deleteRecordSet = deleteRecordSet.GetChanges()
        If deleteRecordSet Is Nothing Then
            Dim msg As String = "An error occurred while attempting to get changes for delete."
            DisplayMessage.ShowMessage(msg, MsgBoxStyle.Exclamation, "Delete Error")
            Return Nothing
        End If

        'add deleted data to modelstate
        deleteModelState.HashTable("DataSet") = deleteRecordSet


        'If we know which fields to reset, set reset fields
        BeforeDeleteModelTransfer(deleteModelState)


        'return state
        Return deleteModelState
    End Function

#End Region

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)

        ' Base export objects come first, then the amc grid under ExportCaption.
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(amcDetails, ExportCaption))
    End Sub

#Region "Metafocus Events"

    Public Event FocusChanged As Unique.Framework.MetaAssoc.Client.FocusChangedEventHandler


    Protected Sub OnFocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs)
        RaiseEvent FocusChanged(sender, e)
    End Sub

#End Region

#Region "Events"

    Private Sub amcDetails_DataFillLastValuesSaved(ByVal sender As Object, ByVal e As System.EventArgs) Handles amcDetails.DataFillLastValuesSaved
        RaiseEvent DataFillLastValuesSaved(sender, e)
    End Sub

    Private Sub amcDetails_GridAfterCellUpdate(ByVal e As CellEventArgs) Handles amcDetails.GridAfterCellUpdate
        RaiseEvent GridAfterCellUpdate(amcDetails, e)
    End Sub

    Private Sub amcDetails_GridBeforeCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles amcDetails.GridBeforeCellUpdate
        RaiseEvent GridBeforeCellUpdate(amcDetails, e)
    End Sub

    Private Sub amcDetails_GridBeforeRowUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles amcDetails.GridBeforeRowUpdate
        RaiseEvent GridBeforeRowUpdate(e)
    End Sub

    Private Sub amcDetails_FocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs) Handles amcDetails.FocusChanged
        RaiseEvent FocusChanged(sender, e)
    End Sub

    ''' <summary>
    ''' cellEditMode is ByRef, so a subscriber's change flows back to the amc.
    ''' </summary>
    Private Sub amcDetails_GridOverrideCellEditMode(ByVal columnName As String, ByRef cellEditMode As Activation) Handles amcDetails.GridOverrideCellEditMode
        'raise event for data to override cell edit mode
        RaiseEvent GridOverrideCellEditMode(columnName, cellEditMode)
    End Sub

    Private Sub ultraGrid_BeforeCellDeactivate(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ultraGrid.BeforeCellDeactivate
        ' Refreshes the caption when leaving a cell, so an edited caption column shows at once.
        UpdateFormCaptionFromLoadedData()
    End Sub

    Private Sub FrmGenericEditDetails_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ParentChanged
        ' Refreshes the caption when the form moves to a new parent, so the MDI ribbon caption
        ' follows it.
        UpdateFormCaptionFromLoadedData()
    End Sub

    Private Sub ultraGrid_DoubleClickCell(ByVal sender As Object, ByVal e As DoubleClickCellEventArgs) Handles ultraGrid.DoubleClickCell
        ' Cell double-clicks raise the same event, with DoubleClickedOnHeader set to False.
        Dim eb As New FrmGenericEditDetails.DoubleClickColumnEventArgs(e.Cell.Column, False)
        RaiseEvent DoubleClickColumnHeader(sender, eb)
    End Sub

    Private Sub ultraGrid_DoubleClickHeader(ByVal sender As Object, ByVal e As DoubleClickHeaderEventArgs) Handles ultraGrid.DoubleClickHeader
        ' Uses the column of the header that was clicked. Nothing is raised for a header without a
        ' column.
        If e.Header Is Nothing OrElse e.Header.Column Is Nothing Then Exit Sub
        Dim eb As New DoubleClickColumnEventArgs(e.Header.Column, True)
        RaiseEvent DoubleClickColumnHeader(sender, eb)
    End Sub

#End Region

#Region "New Record Locking - to be overridden by sub forms"

    Friend Overridable Function UnlockRecord() As DialogResult
        Dim currentModelState As ModelState = Me.ModelState
        Return UnlockRecord(currentModelState, DialogResult.Ignore)
    End Function

    Friend Overridable Function UnlockRecord(ByVal modelWithRecord As ModelState, ByVal previousResult As DialogResult) As DialogResult
        If modelWithRecord Is Nothing Then
            ' Returning Nothing from a DialogResult function gives DialogResult.None. The Exit
            ' Function below also returns None.
            Return Nothing
        End If

        With modelWithRecord.HashTable
            Dim recordExists As Boolean = .Contains("RecordLocking_IsLockedByAnotherUser")
            If Not recordExists Then
                Exit Function
            End If

            'handle "remember my dialog settings"
            Dim answer As DialogResult = DialogResult.Ignore
            ' A Yes or No passed in from an earlier call is reused, so a series of records asks
            ' once. Ignore means no answer yet.
            If previousResult = DialogResult.Yes OrElse previousResult = DialogResult.No Then
                answer = previousResult
            End If

            Dim isLockedByAnother As Boolean = CBool(.Item("RecordLocking_IsLockedByAnotherUser"))

            If isLockedByAnother Then
                Dim lockingUserGuid As Guid = GuidHelper.ObjectToGuid(.Item("RecordLocking_LockingUserGuid"))
                Dim currentUserGuid As Guid = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.UserGUID

                'there are only two options in this case
                If currentUserGuid = lockingUserGuid Then
                    'if there is no answer yet present a message
                    If answer = DialogResult.Ignore Then
                        'if current user locked it then ask the user whether to release it
                        Dim msg As String = "This record was opened under your user account during a separate session.  "
                        msg += "Would you like to release this open record notification?"
                        Const dialogTitle As String = "Remove open record notification prompt"

                        ' The default button is No, and the answer can be remembered through the
                        ' user setting.
                        Dim newAnswer As DialogResult = FrmRememberDialog.ShowForm(Me, StateItems.UserSetting.Show_Locked_Record_Message, msg, dialogTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                        answer = newAnswer
                    End If
                    'if we got a remembered answer "no"
                    If answer = DialogResult.No Then
                        Return answer
                    End If
                Else
                    'don't try on record locked by other user
                    Return DialogResult.Ignore
                End If
            End If

            ' When no other user holds the lock, the record is unlocked without a prompt. A record
            ' with an empty GUID is not unlocked and the call returns None.
            Dim activeRecGuid As Guid = GuidHelper.ObjectToGuid(.Item("GUID"))

            If activeRecGuid <> Guid.Empty Then

                'finally - call unlock on the current record
                'unlock
                If WinController.UnlockRecord(activeRecGuid, Me, True) Then
                    'just kill the flag as we are not switching back to the master form
                    If modelWithRecord.HashTable.Contains("RecordLocking_IsLockedByAnotherUser") Then
                        ' The key is dropped after a successful unlock, so a later call on this
                        ' model exits early.
                        modelWithRecord.HashTable.Remove("RecordLocking_IsLockedByAnotherUser")
                    End If
                End If
                Return answer
            End If
        End With

    End Function


    Friend Overridable Sub DataFillBeginFillEmptyValues(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Friend Overridable Sub DataFillEndFillEmptyValues(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region

    Private Sub FrmGenericEditDetails_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        HandleFormClosed()
    End Sub

    ''' <summary>Releases the form's objects and handlers when it closes; a form that holds more releases them first, then calls this.</summary>
    Protected Overridable Sub HandleFormClosed()


        'Needed to destroy the object
        ObjectHelper.DestroyObject(MetaEditManager)

        '****FROM BASEFORM****
        If amcDetails IsNot Nothing Then
            ' Handles-clause handlers are detached explicitly so the amc and grid no longer hold
            ' references to this form after it closes.
            RemoveHandler amcDetails.DataFillLastValuesSaved, AddressOf amcDetails_DataFillLastValuesSaved
            RemoveHandler amcDetails.GridAfterCellUpdate, AddressOf amcDetails_GridAfterCellUpdate
            RemoveHandler amcDetails.GridBeforeCellUpdate, AddressOf amcDetails_GridBeforeCellUpdate
            RemoveHandler amcDetails.GridBeforeRowUpdate, AddressOf amcDetails_GridBeforeRowUpdate
            RemoveHandler amcDetails.FocusChanged, AddressOf amcDetails_FocusChanged
            RemoveHandler amcDetails.GridOverrideCellEditMode, AddressOf amcDetails_GridOverrideCellEditMode
        End If

        RemoveHandler Me.ParentChanged, AddressOf FrmGenericEditDetails_ParentChanged

        If ultraGrid IsNot Nothing Then
            RemoveHandler ultraGrid.BeforeCellDeactivate, AddressOf ultraGrid_BeforeCellDeactivate
            RemoveHandler ultraGrid.DoubleClickCell, AddressOf ultraGrid_DoubleClickCell
            RemoveHandler ultraGrid.DoubleClickHeader, AddressOf ultraGrid_DoubleClickHeader
        End If
        '****END FROM BASEFORM****

        'always must be last
        RemoveHandler Me.FormClosed, AddressOf FrmGenericEditDetails_FormClosed
    End Sub



#Region "NullifyReferencesOnDispose"

    ''' <summary>
    ''' Evaluated once while the form is constructed; later changes to the setting do not affect an
    ''' existing form.
    ''' </summary>
    Protected Property EnableNullifyMembersOnDispose() As Boolean = GetEnableNullifyMembersSetting()
    Private Function GetEnableNullifyMembersSetting() As Boolean
        ' If Settings is Nothing, the null-conditional gives Nothing and the If falls back to
        ' False, so the reflection clearing stays off unless the setting is present and true.
        Return If(Unique.Framework.SystemSetting.Data.ApplicationData.Settings?.GetBool("Enable Global Memory Leak Fix", False), False)
    End Function

    Private Sub FrmGenericEditDetails_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If EnableNullifyMembersOnDispose Then
            Try
                'backup destroy (bulletproof against use in ancestors)
                NullifyReferencesOnDispose()
            Catch ex As Exception
                ' A failure while clearing is swallowed so that disposal completes. It is shown
                ' only in debug mode.
                If Main.DebugMode Then DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try
        End If
        ' Detaches its own handler once disposal is done.
        RemoveHandler Me.Disposed, AddressOf FrmGenericEditDetails_Disposed
    End Sub

    Protected Overridable Sub NullifyReferencesOnDispose()
        ' Me.GetType() is the most-derived form type, so each subclass is walked at its own level.
        Dim theTypeInfo As Reflection.TypeInfo = CType(Me.GetType(), Reflection.TypeInfo)
        For Each objField As Reflection.FieldInfo In theTypeInfo.DeclaredFields
            ' Const fields are literal and cannot be assigned, so they are skipped.
            If objField.IsLiteral Then Continue For
            ' DeclaredFields lists only fields declared on the runtime type, so a derived form
            ' clears its own fields and not the ones declared here. It includes private and Shared
            ' fields, and a Shared field cleared here is cleared for every instance. Value-type
            ' fields are reset to their default.
            objField.SetValue(Me, Nothing)
        Next
    End Sub
#End Region

#Region "Tdm To Voip Logic"

    Protected m_OldAssignmentGuid As Guid = Guid.Empty

    Protected Sub LoadInitialNonSwitchRelatedValuesForTdmToVoip(ByVal tdmToVoipDetails As TdmToVoipBase)
        'load assignment data
        If tdmToVoipDetails.UpdateAssignmentRecord Then
            'record existing assignment guid - this is a flag that have assignment was updated
            'done here to make sure on load and not in the AfterLoad
            If tdmToVoipDetails.UpdateExistingSet Then
                m_OldAssignmentGuid = GuidHelper.ObjectToGuid(ModelState.HashTable("AssignmentGUID"))
            End If

            'reset guid to the appropriate guid
            ModelState.HashTable("AssignmentGUID") = tdmToVoipDetails.TdmData.Assignment.GUID
        End If

        'manually load tdm data into voip form
        If tdmToVoipDetails.CopyAccountingInfo AndAlso tdmToVoipDetails.VoipNumberDiffThanTdm Then
            '**AccntData**
            'determine if accnt data to load
            SaveTdmToVoipAccounting = True
            SetAccountingAndEquipmentInformationMessagesForTdmToVoip()
        End If

    End Sub

    ''' <summary>
    ''' Overridden by inherited forms which handle copying AccountInfo from Tdm Data
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overridable Sub SetAccountingAndEquipmentInformationMessagesForTdmToVoip()
    End Sub


    ''' <summary>
    ''' This property determines if any field value changed between TDM and VOIP from loading in the form.
    ''' </summary>
    Friend Property HasTdmToVoipChanges As Boolean

    ''' <summary>The display option of the window that shows this form (its ribbon's FormDisplayOptions).</summary>
    Public Property FormDisplayOption As Long


    ''' <summary>
    ''' This property is used to determine if we should be saving the AccountInfo data.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Property SaveTdmToVoipAccounting As Boolean
    ''' <summary>
    ''' Equipment and services data are loaded unless a subclass turns this off.
    ''' </summary>
    Friend Property m_LoadEquipmentAndServicesData As Boolean = True

    Protected Sub LoadLinkedAssociationSetOnNewVoIPBuild(ByVal switchGuid As Guid, assocAction As String)
        Dim AddGenericAssociationModelState As New ModelState(assocAction)
        AddGenericAssociationModelState.HashTable("GUID") = switchGuid
        ' This is a synchronous transfer without an owner form. The result is read back from the
        ' same model state.
        WinController.TransferControl(AddGenericAssociationModelState)
        ' Without a DTOList nothing is mapped. A list of any other type makes the CType throw.
        If AddGenericAssociationModelState.HashTable("DTOList") IsNot Nothing Then
            'dto classes
            Dim assocCol = CType(AddGenericAssociationModelState.HashTable("DTOList"), List(Of Unique.[Lib].Model.Display.TDMToVoipAssociationItem))

            HandleAutoPopNewVoipSetFromAssocationSet(New AssociationSet() With {.AssociationItems = assocCol, .SpreadsheetLookupItems = Nothing}, switchGuid)
        End If

    End Sub

    ''' <summary>
    ''' Overridden by inherited forms to map an association set onto a new VoIP set.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overridable Sub HandleAutoPopNewVoipSetFromAssocationSet(ByVal assocProj As AssociationSet, ByVal switchGuid As Guid)

    End Sub
#End Region

#Region "Event Args"

    ''' <summary>
    ''' Carries the model state being built, so LoadDetails_BuildingModelState handlers can add or
    ''' change keys before the transfer.
    ''' </summary>
    Public Class BuildModelStateEventArgs
        Inherits System.EventArgs

        Private m_modelState As Unique.Utilities.ModelState

        Public Sub New(ByVal p_modelState As Unique.Utilities.ModelState)
            m_modelState = p_modelState
        End Sub

        Public ReadOnly Property ModelState() As Unique.Utilities.ModelState
            Get
                Return m_modelState
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Reports a double-clicked column and whether the click came from a header.
    ''' </summary>
    Public Class DoubleClickColumnEventArgs
        Private m_column As UltraGridColumn
        Private m_doubleClickedOnHeader As Boolean

        Friend Sub New(ByVal p_column As UltraGridColumn, ByVal p_doubleClickedOnHeader As Boolean)
            m_column = p_column
            m_doubleClickedOnHeader = p_doubleClickedOnHeader
        End Sub

        Public ReadOnly Property Column() As UltraGridColumn
            Get
                Return m_column
            End Get
        End Property

        Public ReadOnly Property DoubleClickedOnHeader() As Boolean
            Get
                Return m_doubleClickedOnHeader
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Lets handlers supply the form caption. They set NewCaption and Handled, and the grid is
    ''' given for reading row values.
    ''' </summary>
    Public Class UpdateFormCaptionEventArgs
        Private m_grid As UltraGrid
        Private m_NewCaption As String
        Public Handled As Boolean

        Friend Sub New(ByVal p_grid As UltraGrid)
            m_grid = p_grid
        End Sub

        Public Property NewCaption() As String
            Get
                Return m_NewCaption
            End Get
            Set(ByVal value As String)
                m_NewCaption = value
            End Set
        End Property

        Public ReadOnly Property Grid() As UltraGrid
            Get
                Return m_grid
            End Get
        End Property

        Public ReadOnly Property GridColumns() As ColumnsCollection
            Get
                Return m_grid.DisplayLayout.Bands(0).Columns
            End Get
        End Property

        ''' <summary>
        ''' For example, NewCaption "A100", appendValue True, includeColumnCaption True, header
        ''' "*Status" and cell "Active" give "A100 - Status, Active". If appendValue is False,
        ''' existing text is cleared first. A missing column returns False and leaves the caption
        ''' unchanged.
        ''' </summary>
        Public Function UpdateCaptionByColumnName(ByVal columnName As String, Optional ByVal appendValue As Boolean = False, Optional ByVal includeColumnCaption As Boolean = False) As Boolean
            If GridColumns.Exists(columnName) Then
                If NewCaption <> String.Empty Then
                    If appendValue Then
                        NewCaption += " - "
                    Else
                        NewCaption = String.Empty
                    End If
                End If
                If includeColumnCaption Then
                    ' Asterisks are removed from the header caption before it is used.
                    NewCaption += Trim(Replace(GridColumns(columnName).Header.Caption, "*", String.Empty))
                    NewCaption += ", "
                End If
                NewCaption += Grid.Rows(0).Cells(columnName).Text
                Return True
            Else
                Return False
            End If
        End Function
    End Class

    ''' <summary>
    ''' Cancel makes the load count as failed.
    ''' </summary>
    Public Class AfterDetailsLoadedEventArgs
        Private m_detailRecordGuid As Guid
        Private m_cancel As Boolean

        Public Sub New(ByVal p_detailRecordGuid As Guid)
            m_detailRecordGuid = p_detailRecordGuid
        End Sub

        Public ReadOnly Property DetailRecordGuid() As Guid
            Get
                Return m_detailRecordGuid
            End Get
        End Property

        Public Property Cancel() As Boolean
            Get
                Return m_cancel
            End Get
            Set(ByVal value As Boolean)
                m_cancel = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Cancel makes SaveDetails return False after the data is already stored.
    ''' </summary>
    Public Class AfterDetailsSavedEventArgs
        Private m_cancel As Boolean

        Public Sub New()
        End Sub

        Public Property Cancel() As Boolean
            Get
                Return m_cancel
            End Get
            Set(ByVal value As Boolean)
                m_cancel = value
            End Set
        End Property
    End Class

#End Region

End Class
