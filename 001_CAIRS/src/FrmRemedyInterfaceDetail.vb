' Edits one Remedy interface record in a single-row detail grid, with a second grid that maps the
' interface's fields. After the record loads, the field grid is filled in the background, and each
' load or change of the selected Remedy method reconciles its rows against that method's input and
' output parameters. The method list reaches the form either from a server request when an
' existing record loads or from the method dropdown's own load. Cell edit events keep the selected
' method and workflow in form fields, which feed dropdown refreshes in both grids. Saving writes
' the main record first and then the field rows.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.Cairs
Imports CAIRS.ClientFacade
Imports Unique
Imports Unique.Utilities
Imports Unique.Framework.SystemSetting.Remedy
Imports Unique.CAIRS.Common.Schema

Public Class FrmRemedyInterfaceDetail
    Inherits FrmGenericEditDetails
    ''' <summary>
    ''' Compared with the m_Previous pair in ResetRemedyMethodList to tell when the method dropdown
    ''' must be reset.
    ''' </summary>
    Dim m_Remedy_Service_Name As String
    Dim m_Remedy_Service_Method As String
    Dim m_PreviousRemedy_Service_Name As String
    Dim m_PreviousRemedy_Service_Method As String

    Public m_WorkFlowGuid As Guid
    ''' <summary>
    ''' Available method calls, each with named input and output parameters; UpdateFieldRecords
    ''' looks up the selected one here by CallName.
    ''' </summary>
    Public m_RemedyMethodCalls As List(Of WebServiceCall)
    Public m_RemedyMethodCall As WebServiceCall
    Public m_RemedyMethodSelected As String
    ''' <summary>
    ''' Method name that the field rows were last reconciled for, so an edit that leaves the name
    ''' unchanged does not reconcile again.
    ''' </summary>
    Private m_RemedyMethodToPreviousFields As String
    Private m_Status As String
    ''' <summary>
    ''' Field names whose rows the latest reconciliation deleted; rebuilt on every run and handed to
    ''' the field-name dropdown.
    ''' </summary>
    Public m_PendingDeletedFields As List(Of String)
    Private m_IsOrder As Boolean

    Private Shared m_actionGroup As Unique.CAIRS.Common.Actions.RemedyInterface
    ''' <summary>
    ''' Created on first use and then shared by every instance of this form.
    ''' </summary>
    Private Shared Function GetActionGroup() As Unique.CAIRS.Common.Actions.RemedyInterface
        If m_actionGroup Is Nothing Then m_actionGroup = New Unique.CAIRS.Common.Actions.RemedyInterface()
        Return m_actionGroup
    End Function

    Private Sub New()
        MyBase.New(GetActionGroup, Nothing, False)

        InitializeComponent()
    End Sub

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)

        ' This call is required by the Windows Form Designer.
        MyBase.New(GetActionGroup, deleteFunction, False)
        InitializeComponent()

        ' Points the base class's detail control at this form's grid, which every amcDetails call
        ' below relies on.
        amcDetails = amcMain

    End Sub

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        LoadFieldsAsync()
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private WithEvents m_treeFields As UniqueGridTreeController
    Private Sub LoadFieldsAsync()
        ' Destroys any earlier controller before the new one is assigned, so its events stop
        ' reaching this form.
        ObjectHelper.DestroyObject(m_treeFields)

        Dim action As New UniqueActionSet(New Unique.CAIRS.Common.Actions.RemedyInterfaceFields(), "Field Mapping")

        m_treeFields = New UniqueGridTreeController(grdFields.UltraGrid, action)
        ' Load on demand is off, so all mapping rows for the record are fetched at once.
        m_treeFields.UseLoadOnDemand = False
        m_treeFields.PreventUserDelete = False
        m_treeFields.LoadDataAsync(Me.GuidFieldValue)

    End Sub
    Private Function HasChangesFields() As Boolean
        ' Gives False while the field controller has not been created yet.
        Return (m_treeFields?.HasChanges).GetValueOrDefault
    End Function
    Private Sub m_treeFields_AfterDataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeFields.AfterDataLoaded
        UpdateFieldRecords()
    End Sub

    Private Sub m_treeFields_AfterRowAdded(sender As Object, e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeFields.AfterRowAdded
        ' Links each new mapping row to the interface record by setting its InterfaceGUID.
        e.rowManagerForNewRow.UpdateFieldIfFound(RemedyInterfaceFields.Fields.InterfaceGUID.ToString, m_guidDetails)
    End Sub

    Private Sub UpdateFieldRecords()
        Try
            ' The method list is missing until FinalizeAfterLoad or the method dropdown supplies
            ' it, so nothing is reconciled before that.
            If m_RemedyMethodCalls Is Nothing Then Exit Sub

            Dim rcSchema As New RemedyInterface
            Dim rcFields As New RemedyInterfaceFields

            'Build field names from selected method
            Dim fieldList As New List(Of String)
            Dim allFields As New HashSet(Of String)
            Dim methodDeleteField As New HashSet(Of String)
            ' Find gives the first call whose CallName equals the selected method, or Nothing,
            ' which is reported below.
            m_RemedyMethodCall = m_RemedyMethodCalls.Find(Function(r) r.CallName = m_RemedyMethodSelected)

            If m_RemedyMethodCall Is Nothing Then
                DisplayMessage.ShowMessage(Me, "Remedy Method selected cannot be loaded.", "Error", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Exit Sub
            End If
            Dim rfSchema As New RemedyInterfaceFields

            For Each field As KeyValuePair(Of String, String) In m_RemedyMethodCall.InputParameters
                fieldList.Add(field.Key)
                ' The set drops a name that is both an input and an output, so membership tests
                ' treat it once.
                allFields.Add(field.Key)
            Next
            For Each field As KeyValuePair(Of String, String) In m_RemedyMethodCall.OutputParameters
                fieldList.Add(field.Key)
                allFields.Add(field.Key)
            Next

            Dim rowList As List(Of UltraWinGrid.UltraGridRow) = grdFields.UltraGrid.Rows.ToList

            Dim rowsToDelete As New List(Of UltraWinGrid.UltraGridRow)
            m_PendingDeletedFields = New List(Of String)
            ' Example: with inputs A and B and output C, rows named A, D and blank give D deleted
            ' and listed as pending, A undeleted if it had been marked deleted, and the blank row
            ' left untouched.
            For Each row As UltraWinGrid.UltraGridRow In rowList
                Dim fieldName As String = Utilities.StringManip.ObjectToString(row.Cells(rfSchema.Fn(RemedyInterfaceFields.Fields.Remedy_Field_Name, False)).Value)
                If fieldName <> "" Then
                    If Not allFields.Contains(fieldName) Then
                        rowsToDelete.Add(row)
                        m_PendingDeletedFields.Add(fieldName)
                    Else
                        If ControlUtilities.WinGridUtility.DeleteRowManager.UndeleteRow(row) Then
                            methodDeleteField.Add(fieldName)
                        End If
                    End If
                End If
            Next

            ' Rows are deleted only after the scan, and Delete(False) removes each without asking
            ' the user to confirm.
            For Each rowDelete In rowsToDelete
                rowDelete.Delete(False)
            Next

            Dim lstModelstate As New List(Of UniqueModelStateItem)
            lstModelstate.Add(New UniqueModelStateItem(rcSchema.Fn(RemedyInterface.Fields.RemedyMethod, False), m_RemedyMethodCall, DbType.Object, False))
            lstModelstate.Add(New UniqueModelStateItem("ListOfSomeType", m_PendingDeletedFields, DbType.Object, False))

            ' Passes the selected method call and the pending deletions so the Remedy field name
            ' dropdown can rebuild its choices from them.
            m_treeFields.PrimaryBand.DropdownNeedsRefresh(rcFields.Fn(RemedyInterfaceFields.Fields.Remedy_Field_Name, False), lstModelstate, Nothing)

        Catch ex As Exception
            CAIRS.DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub


    Private Function SaveFields() As Boolean
        ' Nothing to write, so the save counts as a success.
        If Not HasChangesFields() Then Return True
        Return m_treeFields.SaveData
    End Function

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            If MyBase.HasChanges Then
                Return True
            End If

            If HasChangesFields() Then Return True

            Return False
        End Get
    End Property

    Protected Overrides Sub FinalizeAfterLoad(ByVal sender As Object, ByVal modelLoaded As Utilities.ModelState)
        Dim rc As New QuerySchema

        ' Records the loaded method as already reconciled, so the first AfterCellUpdate only
        ' reconciles when the user actually picks another method.
        m_RemedyMethodSelected = amcDetails.CurrentFieldValue(rc.RemedyInterface.FnRemedyMethod(False), True, False, False).ToString()
        m_RemedyMethodToPreviousFields = m_RemedyMethodSelected

        Try
            m_WorkFlowGuid = GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue(rc.RemedyInterface.FnWorkFlowGUID(False), True, False, False))

        Catch ex As Exception
            ' Assigning Nothing to a Guid in VB gives Guid.Empty.
            m_WorkFlowGuid = Nothing
        End Try


        If IsNewRecord Then

            ' New records start with a MaxLimit of 5000 and a RunInterval of 5.
            amcDetails.CurrentFieldValue(rc.RemedyInterface.FnMaxLimit(False), True, False, False) = 5000
            amcDetails.CurrentFieldValue(rc.RemedyInterface.FnRunInterval(False), True, False, False) = 5


        Else

            Try

                ' For an existing record, asks the controller for the method list by the record's
                ' GUID and reads it back from the same model state under the RemedyMethod key.
                Dim ms As New Utilities.ModelState("RemedyInterfaceFields.LIST.GetRemedyMethodFields")
                ms.HashTable("GUID") = m_guidDetails
                WinController.TransferControl(ms)

                m_RemedyMethodCalls = ms.HashTable(rc.RemedyInterface.FnRemedyMethod(False))

            Catch ex As Exception
                DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End Try

        End If

        SetUpAccessCodeColumn("Update")
        SetGridDatafilter()
        ' Removing before adding means repeated loads attach the double-click handler only once.
        RemoveHandler amcDetails.TheGrid.DoubleClickCell, AddressOf TemplateCellClicked
        AddHandler amcDetails.TheGrid.DoubleClickCell, AddressOf TemplateCellClicked

    End Sub
    Private Sub TemplateCellClicked(sender As Object, e As Infragistics.Win.UltraWinGrid.DoubleClickCellEventArgs)

        Dim rc As New QuerySchema
        ' Only the WSDL template column opens the file picker.
        If e.Cell.Column.Key <> rc.RemedyInterface.FnWSDLTemplateClientPathandFile(False) Then Exit Sub


        Using fileDialog As New OpenFileDialog

        With fileDialog
            .DefaultExt = "XML"
            .Filter = "XML Files|*.xml"
            .Title = "Select a XML File"
        End With


        ' Any result other than Cancel writes the chosen file path into the record.
        If fileDialog.ShowDialog() <> DialogResult.Cancel Then
            amcDetails.CurrentFieldValue(rc.RemedyInterface.FnWSDLTemplateClientPathandFile(False), True, False, False) = fileDialog.FileName
        End If
        End Using

    End Sub
    Private Sub ResetRemedyMethodList(ByVal forcedReload As Boolean, Optional ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs = Nothing)

        ' A forced call passes no cell, and OrElse stops before e.Cell is read; otherwise only
        ' these four columns continue.
        If forcedReload OrElse
            e.Cell.Column.Key = RemedyInterface.Fields.RemedyUserName.ToString OrElse
            e.Cell.Column.Key = RemedyInterface.Fields.RemedyMethod.ToString OrElse
            e.Cell.Column.Key = RemedyInterface.Fields.WsEndPoint.ToString OrElse
            e.Cell.Column.Key = RemedyInterface.Fields.RemedyPassWord.ToString Then


            Dim endPoint As String = amcDetails.CurrentFieldValue(RemedyInterface.Fields.WsEndPoint.ToString(), True, False, False).ToString
            Dim isPassWordPopulated As Boolean = Not IsDBNull(amcDetails.CurrentFieldValue(RemedyInterface.Fields.RemedyPassWord.ToString(), True, False, False))

            ' True only when both the WSDL template flag and the SOAP encoded flag convert to
            ' False.
            Dim isWsdlTemplateAndSoapEncodedDisabled As Boolean = Not ConvHelper.TryBoolean(amcDetails.CurrentFieldValue(RemedyInterface.Fields.IsWebServiceWsdlTemplateEnabled.ToString(), True, False, False), True) AndAlso
                                                                  Not ConvHelper.TryBoolean(amcDetails.CurrentFieldValue(RemedyInterface.Fields.IsSoapEncoded.ToString(), True, False, False), True)

            ' All of service name, service method and endpoint must be non-blank, the password
            ' must not be DBNull, and both flags above must be off.
            Dim hasAllNEnableData As Boolean = (Not String.IsNullOrWhiteSpace(m_Remedy_Service_Name)) AndAlso
                                                (Not String.IsNullOrWhiteSpace(m_Remedy_Service_Method)) AndAlso
                                                (Not String.IsNullOrWhiteSpace(endPoint)) AndAlso
                                             isPassWordPopulated <> False AndAlso
                                             isWsdlTemplateAndSoapEncodedDisabled

            If hasAllNEnableData Then

                ' The dropdown is reset only when the service name or method differs from the last
                ' pair seen, and the new pair is stored first so a repeat call does nothing.
                If m_PreviousRemedy_Service_Name <> m_Remedy_Service_Name OrElse m_PreviousRemedy_Service_Method <> m_Remedy_Service_Method Then
                    m_PreviousRemedy_Service_Name = m_Remedy_Service_Name
                    m_PreviousRemedy_Service_Method = m_Remedy_Service_Method
                    Dim p As String = RemedyInterface.Fields.RemedyMethod.ToString()

                    amcDetails.ResetDropdown(p)

                    ' Clears the chosen method so a value from the old list is not kept.
                    amcDetails.CurrentCellValue(p) = DBNull.Value

                End If

            End If

        End If


    End Sub

    Private Sub SetUpAccessCodeColumn(ByVal actionKey As String)

        ' The detail data set is single-row, so the first row of its first table is the record.
        Dim ds = CType(m_modelState.HashTable("DataSet"), DataSet)
        Dim column = ds.Tables(0).Columns(RemedyInterface.Fields.RemedyPassWord.ToString)
        Dim fieldDisplays As New Displays
        ' The password column gets a popup editor that hands the entered value, as bytes, to
        ' SetPassword.
        fieldDisplays(column) = New AccessCodePopupForm(AddressOf SetPassword, ds, actionKey, False, RemedyInterface.Fields.RemedyPassWord.ToString, Unique.CAIRS.Common.StateItems.EncryptedPassword.EncryptedType.Remedy)

        amcDetails.TheGrid.Rows(0).Cells(RemedyInterface.Fields.RemedyPassWord.ToString).Appearance.Image = My.Resources.Images.Accounts_16
        ' ActivateOnly lets the cell be selected without typing into it, so the password changes
        ' only through the popup.
        amcDetails.TheGrid.Rows.Band.Columns(RemedyInterface.Fields.RemedyPassWord.ToString).CellActivation =
            Infragistics.Win.UltraWinGrid.Activation.ActivateOnly


    End Sub
    Public Sub SetGridDatafilter()


        Dim field = RemedyInterface.Fields.RemedyPassWord.ToString()
        Dim sysByteToPassword As New SystemByteToPasswordDataFilter

        Me.Grid.DisplayLayout.Bands(0).Columns(field).Editor = New Infragistics.Win.EditorWithText

        ' Values in the password column go through this byte-to-password filter for the cell
        ' editor.
        Me.Grid.DisplayLayout.Bands(0).Columns(field).Editor.DataFilter = sysByteToPassword

    End Sub
    Private Sub SetPassword(ByVal password As Byte())

        Dim key = RemedyInterface.Fields.RemedyPassWord.ToString()

        Dim ds = CType(m_modelState.HashTable("DataSet"), DataSet)
        ' Writes straight into the data set row, so the change is flagged by hand below.
        ds.Tables(0).Rows(0).Item(key) = password

        ' A new password can complete the data that ResetRemedyMethodList checks, so it runs
        ' forced without a cell.
        ResetRemedyMethodList(True, Nothing)
        Me.amcDetails.HasChanges = True

    End Sub
    Protected Sub amcDetails_AfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) _
        Handles amcDetails.GridAfterCellUpdate

        Dim rc As New QuerySchema
        ResetRemedyMethodList(False, e)

        Select Case e.Cell.Column.Key

            Case rc.RemedyInterface.FnRemedyMethod(False)
                ' Reconciles the field rows only when the method name differs from the last one
                ' reconciled.
                m_RemedyMethodSelected = amcDetails.CurrentFieldValue(rc.RemedyInterface.FnRemedyMethod(False), True, False, False).ToString()
                If m_RemedyMethodToPreviousFields <> m_RemedyMethodSelected Then
                    m_RemedyMethodToPreviousFields = m_RemedyMethodSelected
                    UpdateFieldRecords()
                End If

            Case rc.RemedyInterface.FnActionType(False)
                ' Changing the action type clears the workflow and reloads its dropdown, so a
                ' workflow picked under the old action type is not kept.
                amcDetails.CurrentFieldValue(rc.RemedyInterface.FnWorkFlowGUID(False), True, False, False) = Guid.Empty
                m_WorkFlowGuid = Nothing
                amcDetails.ResetDropdown(rc.RemedyInterface.FnWorkFlowGUID(False))

            Case rc.RemedyInterface.FnWorkFlowGUID(False)
                Try
                    ' A value that cannot be converted to a Guid, such as DBNull, falls to the
                    ' Catch and leaves Guid.Empty.
                    m_WorkFlowGuid = amcDetails.CurrentFieldValue(RemedyInterface.Fields.WorkFlowGUID.ToString, True, False, False)
                Catch ex As Exception
                    m_WorkFlowGuid = Nothing
                End Try

        End Select

    End Sub

    Private Sub amcDetail_GridCellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcDetails.GridCellChange
        Dim rc As New QuerySchema

        Select Case e.Cell.Column.Key

            Case rc.RemedyInterface.FnRemedyMethod(False)
                ' Commits the edit to the row at once for these three columns instead of waiting
                ' for the user to leave the row.
                e.Cell.Row.Update()
            Case rc.RemedyInterface.FnActionType(False)
                e.Cell.Row.Update()
            Case rc.RemedyInterface.FnWorkFlowGUID(False)
                e.Cell.Row.Update()

                Dim lstModelstate As New List(Of UniqueModelStateItem)
                lstModelstate.Add(New UniqueModelStateItem(rc.RemedyInterface.FnWorkFlowGUID(False), m_WorkFlowGuid, DbType.Guid, False))

                ' Refreshes the workflow custom field dropdown of the mapping grid using whatever
                ' m_WorkFlowGuid holds at this moment.
                m_treeFields.PrimaryBand.DropdownNeedsRefresh(rc.RemedyInterfaceFields.FnWorkFlowCustomField(False), lstModelstate, Nothing)

        End Select

    End Sub

    Protected Sub amcDetails_AfterDropdownLoaded(ByVal sender As Object, ByVal e As AddModifyDisplayControl.AfterDropdownLoadedEventArgs) _
       Handles amcDetails.AfterDropdownLoaded

        Dim rc As New QuerySchema

        If e.ColumnName = rc.RemedyInterface.FnRemedyMethod(False) Then
            ' Keeps the call list that came with the method dropdown, which UpdateFieldRecords
            ' searches.
            m_RemedyMethodCalls = e.ModelState.HashTable(rc.RemedyInterface.FnRemedyMethod(False))
        End If

    End Sub

    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        ' Treats the current method as reconciled before the base save runs.
        m_RemedyMethodToPreviousFields = m_RemedyMethodSelected
        Return MyBase.SaveDetails(manageErrorsInternally, validateData)
    End Function
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        ' Mapping rows are saved only after the main record, and a failure there stops the base
        ' after-save step and fails the save.
        If Not SaveFields() Then Return False
        Return MyBase.SaveDetails_AfterSave
    End Function

    ''' <summary>
    ''' Holds schema name objects whose Fn methods give the column keys compared with grid column
    ''' keys above.
    ''' </summary>
    Private Class QuerySchema
        Public RemedyInterface As New Unique.DTO.Table.RemedyInterface.SchemaName
        Public RemedyInterfaceFields As New Unique.DTO.Table.RemedyInterfaceFields.SchemaName
    End Class

End Class
