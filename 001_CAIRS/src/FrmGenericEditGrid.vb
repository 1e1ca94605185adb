' The form edits one detail record, optionally tied to a parent record, through a ModelState whose
' action keys come from EditGridSettings. The constructor calls LoadDetails. LoadDetails builds an
' insert model for an empty GUID or selects an existing record, adds the parent keys, raises
' BeforeLoadDetails and hands the model to WinController. Only when that transfer succeeds does it
' hide fields, filter drop-down rows, initialize AMC and mark the form loaded. SaveDetails
' requires that loaded flag, saves through AMC, and rebuilds the model around the same DataSet. OK
' and Cancel both run the optional close callback before closing, but OK does so only after a
' successful save.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Partial Public Class FrmGenericEditGrid

    ''' <summary>
    ''' Action keys that choose which operation each model state runs; SendToSwitch decides which
    ''' AMC.Initialize call InitializeAMC makes.
    ''' </summary>
    Public Class EditGridSettings
        Friend ActionKeyInsertBegin As String
        Friend ActionKeyInsert As String
        Friend ActionKeySelect As String
        Friend ActionKeyUpdate As String
        Friend ActionKeyDelete As String
        Friend SendToSwitch As Boolean
    End Class

    ''' <summary>
    ''' Names a drop-down field and the GUIDs whose rows are removed from that field's "DropDown_"
    ''' table after loading.
    ''' </summary>
    Public Class DropDownFilter
        Private m_dropDownFieldName As String
        Private m_MatchingValues As List(Of Guid)

        Public Sub New(dropDownFieldName As String, matchingValues As List(Of Guid))
            m_dropDownFieldName = dropDownFieldName
            m_MatchingValues = matchingValues
        End Sub

        Public Property DropDownFieldName() As String
            Get
                Return m_dropDownFieldName
            End Get
            Set(ByVal value As String)
                m_dropDownFieldName = value
            End Set
        End Property

        Public ReadOnly Property ColumnToFilter() As String
            Get
                Return "ValueKEY"
            End Get
        End Property

        Public Property MatchingValues() As List(Of Guid)
            Get
                Return m_MatchingValues
            End Get
            Set(ByVal value As List(Of Guid))
                m_MatchingValues = value
            End Set
        End Property

    End Class

    Delegate Sub CloseCallback()
    ''' <summary>
    ''' Replaced on every LoadDetails and SaveDetails; DataSetInModel reads its "DataSet" entry.
    ''' </summary>
    Protected m_modelState As ModelState
    Private m_closeCallBack As CloseCallback
    ''' <summary>
    ''' Set only at the end of a successful LoadDetails; SaveDetails refuses to run while it is
    ''' False.
    ''' </summary>
    Private m_isLoaded As Boolean
    Private m_editGridSettings As EditGridSettings
    Private m_parentRecordGUID As Guid
    Private m_detailRecordGUID As Guid
    Private m_dropDownFilter As DropDownFilter
    Private m_hiddenFieldList As List(Of String)

    Delegate Sub BeforeRowUpateEventHandler(ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs)
    Public Event BeforeRowUpate As BeforeRowUpateEventHandler

    Delegate Sub BeforeLoadDetailsEventHandler()
    Public Event BeforeLoadDetails As BeforeLoadDetailsEventHandler

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Loads at once, and LoadDetails reads Settings, so the settings must be supplied here; the
    ''' parameterless constructor sets none.
    ''' </summary>
    Public Sub New(ByVal detailRecordGuid As Guid, ByVal parentRecordGUID As Guid, ByVal settings As EditGridSettings, Optional ByVal closeCallBack As CloseCallback = Nothing, Optional ByVal hiddenFieldList As List(Of String) = Nothing, Optional ByVal dropDownFilter As DropDownFilter = Nothing)
        InitializeComponent()
        m_detailRecordGUID = detailRecordGuid
        m_parentRecordGUID = parentRecordGUID
        m_editGridSettings = settings
        m_closeCallBack = closeCallBack
        m_dropDownFilter = dropDownFilter
        m_hiddenFieldList = hiddenFieldList

        LoadDetails(m_detailRecordGUID)
    End Sub

    Protected ReadOnly Property Settings As EditGridSettings
        Get
            Return m_editGridSettings
        End Get
    End Property

    ''' <summary>
    ''' An empty GUID makes LoadDetails start an insert instead of selecting a record.
    ''' </summary>
    Public Function NewRecord() As Boolean
        Return LoadDetails(Guid.Empty)
    End Function

    Public Function LoadDetails(ByVal detailRecordGuid As Guid) As Boolean
        ' Cleared first so that a failed load leaves the form unsaveable.
        m_isLoaded = False
        m_detailRecordGUID = detailRecordGuid

        If m_detailRecordGUID = Guid.Empty Then
            m_modelState = New ModelState(Settings.ActionKeyInsertBegin)
        Else
            m_modelState = ModelBuilder.User.BuildModelByAnyGUID(Settings.ActionKeySelect, m_detailRecordGUID)
        End If

        ' Both keys carry the same parent GUID and are added only when a parent was given.
        If m_parentRecordGUID <> Guid.Empty Then
            m_modelState.HashTable.Add("Parent_GUID", m_parentRecordGUID)
            m_modelState.HashTable.Add("Ambiguous_GUID", m_parentRecordGUID)
        End If

        ' Raised after the model is built but before it is transferred to the form.
        RaiseEvent BeforeLoadDetails()

        If WinController.TransferControl(m_modelState, Me, True) Then
            If Not m_hiddenFieldList Is Nothing AndAlso m_hiddenFieldList.Count > 0 Then
                HideGridFields()
            End If
            If Not m_dropDownFilter Is Nothing Then
                ApplyDropDownFilterAsGUID()
            End If
            InitializeAMC(m_modelState)
            ' In insert mode the new record's GUID is read back from the form's "GUID" field.
            If m_modelState.ActionKey = Settings.ActionKeyInsertBegin Then
                m_detailRecordGUID = GuidFieldValue
            End If
            m_isLoaded = True
        End If
        Return m_isLoaded
    End Function

    ''' <summary>
    ''' The only call passes m_modelState, so the parameter and the field refer to the same object
    ''' there.
    ''' </summary>
    Protected Overridable Sub InitializeAMC(ByVal modelState As ModelState)
        If Settings.SendToSwitch Then
            AMC.Initialize(m_modelState, Settings.ActionKeyDelete)
        Else
            AMC.Initialize(m_modelState, 0, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Each matching GUID is compared against every live row's "ValueKEY" value as a string. For
    ''' example, with GUID A and rows [A, B], row B is kept and row A is deleted. Any exception,
    ''' such as a missing table entry or column, ends the filtering without notice.
    ''' </summary>
    Private Sub ApplyDropDownFilterAsGUID()
        Try
            Dim DropDownFieldName As String = m_dropDownFilter.DropDownFieldName
            Dim columnToFilter As String = m_dropDownFilter.ColumnToFilter
            Dim matchingValues As List(Of Guid) = m_dropDownFilter.MatchingValues
            Dim dataSet As DataSet = DirectCast(m_modelState.HashTable("DataSet"), DataSet)
            Dim dropDownTable As DataTable = dataSet.Tables("DropDown_" & DropDownFieldName)
            If Not dropDownTable Is Nothing Then
                For Each guidValue As Guid In matchingValues
                    ' Walks backward because deleting a newly added row removes it from the
                    ' collection and would shift later indexes.
                    For i As Integer = dropDownTable.Rows.Count - 1 To 0 Step -1
                        ' Reading a field of a deleted row throws, so rows already deleted are
                        ' skipped.
                        If dropDownTable.Rows(i).RowState = DataRowState.Deleted Then
                            Continue For
                        End If
                        If dropDownTable.Rows(i)(columnToFilter).ToString = guidValue.ToString Then
                            dropDownTable.Rows(i).Delete()
                        End If
                    Next
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only the first table's columns are checked; each column whose name appears in the hidden
    ''' list is made invisible, and errors are ignored.
    ''' </summary>
    Private Sub HideGridFields()
        Try
            Dim dataSet As DataSet = DirectCast(m_modelState.HashTable("DataSet"), DataSet)
            If dataSet.Tables.Count > 0 Then
                For Each column As DataColumn In dataSet.Tables(0).Columns
                    For Each columnName As String In m_hiddenFieldList
                        If column.ColumnName = columnName Then
                            Display.Properties.ColumnVisible(column, True) = False
                        End If
                    Next
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Public Function SaveDetails() As Boolean

        If Not m_isLoaded Then
            DisplayMessage.ShowMessage("The record was not successfully loaded previously and can not be saved.", MsgBoxStyle.Information, Nothing)
            Return False
        End If

        ' The action key before saving decides whether this save is an insert or an update.
        Dim oldActionKey As String = m_modelState.ActionKey
        Dim actionKey As String 'if the user begin to add new row
        If oldActionKey = Settings.ActionKeyInsertBegin Then
            actionKey = Settings.ActionKeyInsert
        Else
            actionKey = Settings.ActionKeyUpdate
        End If

        ' Captured before m_modelState is replaced, because the new ModelState does not carry the
        ' DataSet.
        Dim dataSet As DataSet = DataSetInModel
        Dim ret As Boolean = AMC.Save(actionKey, True, True)
        If ret Then
            dataSet.AcceptChanges() 'so that next time everything will be reloaded
            ' Switching to the select key means the next save no longer matches InsertBegin, so it
            ' runs as an update.
            m_modelState = New ModelState(Settings.ActionKeySelect)
        Else
            ' On failure the old action key is kept, so a retry repeats the same insert or update.
            m_modelState = New ModelState(oldActionKey)
        End If

        ' The same DataSet is reattached and handed to AMC so the grid keeps showing its rows.
        m_modelState.HashTable.Add("DataSet", dataSet)
        AMC.ModelState = m_modelState

        Return ret
    End Function

    ''' <summary>
    ''' Runs the callback only when one was given to the constructor.
    ''' </summary>
    Protected Sub InitCloseCallBack()
        If Not (m_closeCallBack Is Nothing) Then
            m_closeCallBack()
        End If
    End Sub

    Public ReadOnly Property ParentGUIDRecord() As Guid
        Get
            Return m_parentRecordGUID
        End Get
    End Property


    ''' <summary>
    ''' Reads through the default property; DirectCast throws if the field holds anything other than
    ''' a Guid, such as DBNull.
    ''' </summary>
    Public ReadOnly Property GuidFieldValue() As Guid
        Get
            Return DirectCast((Me("GUID".ToString)), Guid)
        End Get
    End Property

    Public ReadOnly Property HasChanges() As Boolean
        Get
            Return AMC.HasChanges
        End Get
    End Property

    Protected ReadOnly Property DataSetInModel() As DataSet
        Get
            Return DirectCast(m_modelState.HashTable("DataSet"), DataSet)
        End Get
    End Property

    ''' <summary>
    ''' The flag and its negation are passed as AMC's two arguments; by default, setting a value
    ''' marks the form as changed.
    ''' </summary>
    Default Public Property CurrentFieldValue(ByVal fieldName As String, Optional ByVal setHasChangesOnSet As Boolean = True) As Object
        Get
            Return AMC.CurrentFieldValue(fieldName)
        End Get
        Set(ByVal Value As Object)
            AMC.CurrentFieldValue(fieldName, setHasChangesOnSet, Not setHasChangesOnSet) = Value
        End Set
    End Property


    ''' <summary>
    ''' On a failed save or an exception the message is shown and the form stays open with its
    ''' edits.
    ''' </summary>
    Protected Overridable Sub OKClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If SaveDetails() Then
                InitCloseCallBack()
                Me.Close()
            Else
                DisplayMessage.Show("The information was not saved.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            DisplayMessage.Show("Error saving the record." & ControlChars.NewLine & ControlChars.NewLine & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        OKClick(sender, e)
    End Sub

    ''' <summary>
    ''' Closes without saving but still runs the close callback.
    ''' </summary>
    Protected Overridable Sub CancelClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        InitCloseCallBack()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelClick(sender, e)
    End Sub

    ''' <summary>
    ''' Forwards AMC's row-update event so outside handlers can cancel it through the event
    ''' arguments.
    ''' </summary>
    Private Sub AMCHuntGroup_GridBeforeRowUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CancelableRowEventArgs) Handles AMC.GridBeforeRowUpdate
        RaiseEvent BeforeRowUpate(e)
    End Sub
End Class
