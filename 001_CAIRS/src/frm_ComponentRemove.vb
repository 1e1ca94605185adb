' Lets the user drop one component from the work order shown in the calling form. The constructor
' casts the caller to FrmParent_WorkOrderMain and reads its work order GUID.
' InitWorkOrderComponent then turns the component key into a label, a component name and the
' parent control's DataSource. SetupForm binds that data set to the grid and caches the position
' of its GUID column, so it must run after a known key was matched. On the drop click, a component
' the parent still lists as pending is deleted from the data set itself. Otherwise a delete
' request is handed to the controller.
Imports Unique.Utilities
Imports System.ComponentModel
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.Generic
Public Class frm_ComponentRemove
    Inherits CAIRSMainFormBase

    ''' <summary>
    ''' Set from the constructor's calling form with DirectCast, so any other form type throws
    ''' InvalidCastException before the rest of the setup runs.
    ''' </summary>
    Private frmParent As FrmParent_WorkOrderMain
    Private SelectedComponent As String
    Private actionSet As UniqueActionSet
    Private m_workOrderGUID As System.Guid
    Private m_dsComponent As DataSet
    ''' <summary>
    ''' Ordinal of the "GUID" column in the component's first table, used both to index grid cells
    ''' and to read data rows.
    ''' </summary>
    Private m_GUIDPos As Integer

    ''' <summary>
    ''' Stays False when the key given to the constructor matched no branch, because the grid is
    ''' then never bound and callers can choose not to show the form.
    ''' </summary>
    Public ReadOnly Property HasWorkOrderComponent() As Boolean
        Get
            If m_dsComponent IsNot Nothing Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Public Sub New(ByVal callingForm As System.Windows.Forms.Form, Optional ByVal ComponentKey As String = "")
        '--- Perform standard initializations ----------------------------------------------
        MyBase.New()
        InitializeComponent()

        '--- Do the calling form as the Parent.
        frmParent = DirectCast(callingForm, FrmParent_WorkOrderMain)
        m_workOrderGUID = frmParent.WorkOrderGUID

        '--- Set the form title appropriately.
        Me.Text = "Drop Component"

        '--- Get the component relevant to this call.
        InitWorkOrderComponent(ComponentKey)

        '--- If the component is valid, then finish form setup.
        If (m_dsComponent IsNot Nothing) Then SetupForm()
    End Sub

    ''' <summary>
    ''' Keys are matched exactly, case included, and some branches accept two spellings, e.g.
    ''' "DropDevice" and "DropEWSD". "DropGeneralTask" and "Drop Land Radio" both set
    ''' SelectedComponent to "General" but read different parent data sources.
    ''' </summary>
    Private Sub InitWorkOrderComponent(ByVal componentKey As String)

        '--- Initialize the relevant from objectes based on the provided component key.
        Select Case componentKey
            Case "DropAccount"
                SelectedComponent = "BillingAccounts"
                Me.lblComponentAction.Text = "Drop Account"
                m_dsComponent = frmParent.dcAccount.DataSource

            Case "DropDevice", "DropEWSD"
                SelectedComponent = "SetDevices"
                Me.lblComponentAction.Text = "Drop Device"
                m_dsComponent = frmParent.dcSetDevice.DataSource

            Case "DropCircuit"
                SelectedComponent = "Circuits"
                Me.lblComponentAction.Text = "Drop Circuit"
                m_dsComponent = frmParent.dcCircuit.DataSource

            Case "Subscribers", "Drop Subscriber"
                SelectedComponent = "Subscribers"
                Me.lblComponentAction.Text = "Drop Subscriber"
                m_dsComponent = frmParent.dcSubscriber.DataSource

            Case "Hardware", "Drop Hardware"
                SelectedComponent = "Hardware"
                Me.lblComponentAction.Text = "Drop Hardware"
                m_dsComponent = frmParent.dcHardware.DataSource

            Case "StandardSetDevice", "Drop Standard Set Device"
                SelectedComponent = "StandardSetDevice"
                Me.lblComponentAction.Text = "Drop Standard Set Device"
                m_dsComponent = frmParent.dcStandardSetDevice.DataSource

            Case "BulkImportProject", "Drop Bulk Import Project"
                SelectedComponent = "BulkImportProject"
                Me.lblComponentAction.Text = "Drop Bulk Import Project"
                m_dsComponent = frmParent.dcBulkImportProject.DataSource

            Case "DropCellPhone"
                SelectedComponent = "CellPhones"
                Me.lblComponentAction.Text = "Drop Cell Phone"
                m_dsComponent = frmParent.dcCellPhone.DataSource

            Case "DropAuthCode"
                SelectedComponent = "AuthCodes"
                Me.lblComponentAction.Text = "Drop Authorization Code"
                m_dsComponent = frmParent.dcAuthCode.DataSource

            Case "DropGeneralTask"
                SelectedComponent = "General"
                Me.lblComponentAction.Text = "Drop General Task"
                m_dsComponent = frmParent.dcGeneral.DataSource

            Case "Drop Land Radio"
                SelectedComponent = "General"
                Me.lblComponentAction.Text = "Drop Land Radio"
                m_dsComponent = frmParent.dcLandRadio.DataSource

            Case "Drop AS5300 Set"
                SelectedComponent = "AS5300Sets"
                Me.lblComponentAction.Text = "Drop AS5300 Set"
                m_dsComponent = frmParent.dcAS5300Set.DataSource

            Case "Drop Cisco Set"
                SelectedComponent = "CiscoSets"
                Me.lblComponentAction.Text = "Drop Cisco Set"
                m_dsComponent = frmParent.dcCiscoSet.DataSource

            ' Only a message here: m_dsComponent stays Nothing, so the constructor skips
            ' SetupForm.
            Case Else
                DisplayMessage.ShowMessage("Unknown Component: " & componentKey, MsgBoxStyle.OkOnly, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' The first table must have a column named "GUID"; otherwise Columns returns Nothing and
    ''' reading Ordinal throws.
    ''' </summary>
    Private Sub SetupForm()

        '--- Initialize the grid, and pull the component data source for display.
        grdObjectList.InitControl(m_dsComponent, False, 0, False)

        m_GUIDPos = Me.m_dsComponent.Tables(0).Columns("GUID").Ordinal
    End Sub

    Private Sub btnDropComponent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDropComponent.Click
        Try
            '--- Perform a quick validation to ensure we have a row selected in the grid.
            Dim selRow As UltraGridRow
            Dim componentGUID As Guid

            '--- Ensure there is one row in the grid selected.
            If Me.grdObjectList.uGrid.Selected.Rows.Count = 1 Then
                selRow = Me.grdObjectList.uGrid.Selected.Rows(0)
                ' Grid cells are indexed with the table's ordinal, so this relies on the grid
                ' listing columns in the same order as the table.
                componentGUID = GuidHelper.ObjectToGuid(selRow.Cells(m_GUIDPos).Value)

                '--- To allow for removal of pending changes on the form's data set, we will
                '    have to remove pending components, as well as the actual record in the 
                '    database.
                Dim dtComponent As DataTable = Me.m_dsComponent.Tables(0).Clone
                ' Constraints are switched off on this new data set so that importing the matching
                ' rows into the schema clone cannot break a key rule.
                Dim dsComponent As New DataSet
                dsComponent.EnforceConstraints = False
                dsComponent.Tables.Add(dtComponent)

                For Each dr As DataRow In Me.m_dsComponent.Tables(0).Rows
                    Dim id As Guid = GuidHelper.ObjectToGuid(dr(Me.m_GUIDPos))

                    If id = componentGUID Then
                        dtComponent.ImportRow(dr)
                    End If
                Next

                ' When the parent has any pending components, the selected GUID must be among
                ' them; if it is not, the exception below reaches the Catch and the form stays
                ' open.
                If frmParent.HasPendingComponents Then
                    If frmParent.PendingComponentList.ContainsKey(componentGUID) Then
                        frmParent.PendingComponentList.Remove(componentGUID)

                        ' Matching rows are collected first and deleted afterwards because Delete
                        ' on a row that was added but not yet accepted removes it from Rows, which
                        ' would break the For Each.
                        Dim rowList As New List(Of DataRow)
                        For Each dr As DataRow In Me.m_dsComponent.Tables(0).Rows
                            Dim id As Guid = GuidHelper.ObjectToGuid(dr(Me.m_GUIDPos))

                            If id = componentGUID Then
                                rowList.Add(dr)
                            End If
                        Next

                        For Each dr As DataRow In rowList
                            dr.Delete()
                        Next
                        ' Makes the deletions final, so the rows no longer appear as deleted
                        ' changes; it also accepts every other pending change in the whole data
                        ' set.
                        Me.m_dsComponent.AcceptChanges()
                    Else
                        Throw New System.ApplicationException("Failed to remove pending component.  Reference not found.")
                    End If
                Else
                    '--- Put in the required Model State Code.
                    Dim model As New ModelState("WorkOrder.DELETE.DROPCOMPONENT")

                    '--- Load the selected row Guid.
                    model.HashTable.Add("WorkOrderGUID", Me.m_workOrderGUID)
                    ' The work order GUID and the selected component GUID travel in the model's
                    ' hash table under these exact keys. TransferControl below then hands the
                    ' model and this form to the controller.
                    model.HashTable.Add("ComponentRecordGUID", componentGUID)

                    '--- Transfer control to the Controller to train the Model/View.
                    WinController.TransferControl(model, Me, True)
                End If

                '--- Since we successfully removed the object, close this form.
                Me.Close()

            ElseIf Me.grdObjectList.uGrid.Selected.Rows.Count = 0 Then
                DisplayMessage.ShowMessage("You have not selected any rows for deletion.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf Me.grdObjectList.uGrid.Selected.Rows.Count > 1 Then
                DisplayMessage.ShowMessage("You may only delete one component at a time.", MsgBoxStyle.OkOnly, Nothing)
            End If
        Catch ex As Exception
            ' Every failure lands here before Me.Close, including an invalid GUID cell or a
            ' missing pending reference, so the user can correct the selection and retry.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

End Class
