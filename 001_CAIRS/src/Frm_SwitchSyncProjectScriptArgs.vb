Public Class Frm_SwitchSyncProjectScriptArgs
    Inherits CAIRS.FrmGenericEditDetails

#Region "Implementation of Load and Saving"
    Public Sub New()

        MyBase.New(New Unique.CAIRS.Common.Actions.SwitchSyncScriptArgs, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Load action which retrieves related data that will be displayed in the forms
    ''' details grid.
    ''' 
    ''' LoadDetails is now called for each row in the details.  The ModelState is NOT 
    ''' a copy of the MainForm's ModelState.  rather it is just a copy of the task name
    ''' and the new guid.
    ''' 
    ''' Other data can be accessed by calling DirectCast(Me.MdiParent, Frm_SwitchSyncProjectMain).FrmDetailsValueInModelState here.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	11/10/2010	Created
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal parentRecord As Guid) As Boolean
        ' The parent record is not used; both overloads load the same list.
        Return LoadDetails(detailRecordGuid)
    End Function
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As Guid) As Boolean
        'Setup the infastructure for getting the selected item from list
        m_modelState = New Unique.Utilities.ModelState("SwitchSyncScriptArgs.LIST")
        ' This runs outside the Try, so a parent that is not Frm_SwitchSyncProjectMain, a missing
        ' "DataSet" entry or an empty first table throws to the caller. The GUID key carries the
        ' TaskName of row 0.
        m_modelState.HashTable.Add("GUID", CType(DirectCast(MdiParent, Frm_SwitchSyncProjectMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchSyncProject.Fields.TaskName.ToString))

        Dim errorCode As Boolean

        Try
            'Load any of the displayed information
            errorCode = WinController.TransferControl(m_modelState, Me, False)
        Catch err As Exception
            DisplayMessage.ShowErrorForm(Me, err, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            ' On failure the grid keeps its old source and m_isLoaded is not set.
            Return False
        End Try

        ' Attach the dataset to the data source of the grid
        ugrDisplay.DataSource = CType(m_modelState.HashTable("DataSet"), DataSet)

        'Setup extened properties
        Dim display As New Displays
        display.SetExtendedProperties(CType(m_modelState.HashTable("DataSet"), DataSet), ugrDisplay, False, 0, False, Nothing, 0)

        'Update
        m_isLoaded = True
        ' A False result from TransferControl still comes back after the grid was bound and
        ' m_isLoaded set.
        Return errorCode
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Called when the form becomes inactive.  It should return true if the form needs
    ''' to be save.  This will mark the form as being dirty.  If this is not part of 
    ''' the base business rule, then a flag is required.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	11/16/2010	Created
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Protected Overrides Function SaveDetails_NeedToSave() As Boolean

        ' makes sure it is up to date
        ugrDisplay.UpdateData()

        ' HasChanges counts added, deleted and modified rows in every table of the bound DataSet.
        If CType(ugrDisplay.DataSource, DataSet).HasChanges() Then
            Return True
        End If

        Return False
    End Function

    ''' --------------------------------------------------------------------------------
    ''' <summary>
    ''' Called when the form is to be saved.  Since the business layer only supports 
    ''' the update of single records, each record in the grid must be saved individually.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	11/16/2010	Created
    ''' </history>
    ''' --------------------------------------------------------------------------------
    Protected Overrides Function NonAmcSave(ByVal saveAction As String) As Boolean
        Dim ds As DataSet = CType(ugrDisplay.DataSource, DataSet)

        'Create a modelstate for a save
        Dim modelState As New Unique.Utilities.ModelState(saveAction)
        'Pass in the desired data to be saved
        modelState.HashTable.Add("DataSet", ds)

        ' The whole DataSet goes to the save, unchanged rows included. A failed save returns False
        ' and skips AcceptChanges, so the edits stay pending.
        If Not WinController.TransferControl(modelState) Then Return False
        ' This must follow the transfer, since clearing row states first would hand the save no
        ' pending changes. Afterwards SaveDetails_NeedToSave returns False until the next edit.
        ds.AcceptChanges()

        Return True

    End Function
#End Region


End Class
