' Drives a multi-page wizard that creates a new work order project, or reuses an existing one, and
' attaches configuration packages with custom field values for each package. The pages run in
' order: order information, package type and action (with existing services to act on), package
' selection, and package field details. Each move forward first validates the page being left
' through ProcessCurrentPage, then prepares the page being entered through ManageWizardMoveNext.
' State flows between pages through the chosen type and action, the component list,
' m_dtSelectedPackages and m_hstSelectedPackages, whose helpers carry the package rows and the
' field model state. On Finish, SaveAll saves the project, then the package rows, then the field
' rows, and stops if the project or package save fails.
Imports Unique.Utilities

Public Class FrmCreateNewOrderByPackageWizard
    ''' <summary>
    ''' Points at the UltraGrid inside grdPackageFields, assigned in the constructor, so that
    ''' WithEvents can hook that grid's cell-update, row-initialize and key events.
    ''' </summary>
    Private WithEvents m_grdFields As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Created only in the new-project path of ShowCreateNewOrder; the existing-project path leaves
    ''' it Nothing.
    ''' </summary>
    Private m_WorkOrderDropdownManager As WorkOrderAMCDropdownManager
    ''' <summary>
    ''' Project model state, either created and filled through PortalRequest.INSERT.BEGIN for a new
    ''' project or supplied by the caller for an existing one. It is bound to amcWorkOrder1 in both
    ''' cases.
    ''' </summary>
    Private m_ModelState As Unique.Utilities.ModelState
    ''' <summary>
    ''' True when an existing project model was passed in; SaveAll_SaveProject then skips the
    ''' project save and only packages and fields are written.
    ''' </summary>
    Private m_isExistingProject As Boolean
    ''' <summary>
    ''' Tree controller over grdPackageSelection, rebuilt by ManageWizardMoveNext_PackageSelection
    ''' whenever site, organization, type or action change. Its primary band's dataset supplies both
    ''' the selectable packages and the WorkPackage table schema used for new package rows.
    ''' </summary>
    Private m_treePackageSelection As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' For a new service it holds only rows with a positive Quantity_To_Create; for an existing
    ''' service it holds only the grid's active row. It is Nothing after a failed selection check.
    ''' </summary>
    Private m_dtSelectedPackages As DataTable  'Contains the selected packages to be saved (used for both new service and existing service)
    ''' <summary>
    ''' Rebuilt from scratch each time the selection page is left, so any field model states loaded
    ''' for earlier helpers are dropped with them.
    ''' </summary>
    Private m_hstSelectedPackages As Hashtable  'KEY = PackageSelectionGUID, VALUE = PackageFieldHelper
    ''' <summary>
    ''' Site and organization that the package tree was last loaded for. They are compared with the
    ''' project's current values to decide whether the tree can be reused.
    ''' </summary>
    Private m_loadedSiteGuid As Guid
    Private m_loadedOrgGuid As Guid
    Private _buildingGuid As Guid
    ''' <summary>
    ''' Committed type and action that the package tree was loaded with. They are copied from the
    ''' m_new pair only when the tree is reloaded, and they drive row building and selection checks.
    ''' </summary>
    Private m_packageType As Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType
    Private m_packageAction As Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction
    ''' <summary>
    ''' Type and action currently chosen in the combos, written only by IsPackageAndActionSelected.
    ''' They can differ from the committed pair until the selection page reloads.
    ''' </summary>
    Private m_newPackageType As Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType
    Private m_newPackageAction As Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction
    ''' <summary>
    ''' Existing services picked on the type page, in grid order, or Nothing for New_Service.
    ''' Package row N (1-based) of each package table is linked to item N-1.
    ''' </summary>
    Private m_lstComponent As List(Of ComponentInfo)
    ''' <summary>
    ''' Read-only label column placed first in the package field grid; it and GUID are skipped when
    ''' field rows are gathered for saving.
    ''' </summary>
    Const mc_ColNamePackageNumber As String = "Package ID"

    ''' <summary>
    ''' m_grdFields is assigned after InitializeComponent has created grdPackageFields; assigning
    ''' through WithEvents attaches the Handles clauses below to that inner grid.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        m_grdFields = grdPackageFields.UltraGrid
    End Sub

#Region "Infrastructure"

    ''' <summary>
    ''' Opens the wizard for a brand-new project. It shows the form with a loading caption, fetches
    ''' a blank project model through PortalRequest.INSERT.BEGIN, and binds that model to
    ''' amcWorkOrder1 together with a dropdown manager. If any step throws, it reports the error,
    ''' closes the form and returns False.
    ''' </summary>
    Public Function ShowCreateNewOrder() As Boolean
        m_isExistingProject = False
        Main.PositionToMainForm(Me, True)
        Me.Show()
        Dim currentHeaderCaption As String = pageOrderInformation.HeaderCaption
        Try
            ' Refresh paints the temporary caption before the blocking TransferControl call below.
            pageOrderInformation.HeaderCaption = "Loading data . . .  Please wait."
            Me.Refresh()
            m_ModelState = New Unique.Utilities.ModelState("PortalRequest.INSERT.BEGIN")
            WinController.TransferControl(m_ModelState)
            ' The caption is restored only on success; when an exception occurs the form closes
            ' instead.
            pageOrderInformation.HeaderCaption = currentHeaderCaption
            amcWorkOrder1.Initialize(m_ModelState, 0, Nothing)
            m_WorkOrderDropdownManager = New WorkOrderAMCDropdownManager(amcWorkOrder1, Me, amcWorkOrder1.DisplayData, True)
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Me.Close()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the wizard for a project that already exists. The caller's model state is shown
    ''' read-only, and the wizard jumps straight to the page after order information.
    ''' </summary>
    Public Function ShowCreateNewOrder(ByVal existingProjectModel As Unique.Utilities.ModelState) As Boolean
        Try
            m_isExistingProject = True
            m_ModelState = existingProjectModel
            ' Set before Initialize, since this model state comes from the caller rather than
            ' being created here.
            amcWorkOrder1.ProtectModelStateFromDispose = True
            amcWorkOrder1.Initialize(m_ModelState, 0, Nothing)

            amcWorkOrder1.MakeReadOnly(Infragistics.Win.UltraWinGrid.Activation.ActivateOnly)
            ' Target is the page after order information. Its previous button is hidden so the
            ' user cannot go back to the read-only project page.
            Dim iPage As Integer = GetPageIndex(Me.pageOrderInformation) + 1
            Dim wpg As MivaVik.WizardPage = WizardTemplate1.Pages.Item(iPage)
            wpg.HasPreviousButton = False
            WizardTemplate1.GotoPage(iPage)
            Main.PositionToMainForm(Me, True)
            Me.Show()
            ' ManageWizardMoveNext is called directly so the order page is validated and the
            ' target page is prepared as it would be on a normal Next. If that fails, the form
            ' closes and False is returned.
            If ManageWizardMoveNext(wpg) = False Then
                Close()
                Return False
            End If
            Return True
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function
#End Region

#Region "Events"

    ''' <summary>
    ''' Closes only after a Yes confirmation, and nothing is saved.
    ''' </summary>
    Private Sub WizardTemplate1_CancelClick() Handles WizardTemplate1.CancelClick
        If DisplayMessage.ShowMessage("Are you sure you want to cancel?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Nothing) = MsgBoxResult.Yes Then
            Me.Close()
        End If
    End Sub

    Private Sub WizardTemplate1_FinishClick() Handles WizardTemplate1.FinishClick
        SaveAll()
    End Sub

    ''' <summary>
    ''' Saves project, packages and package fields.  Saves nothing if an error prevents a save.
    ''' If no errors occur and all data has been saved successfully, closes the window.
    ''' </summary>
    Private Sub SaveAll()
        ' The project is saved first, because each package row carries the project GUID read from
        ' amcWorkOrder1.
        If SaveAll_SaveProject() = False Then
            Return
        End If
        If SaveAll_SavePackagesAndFields() = False Then
            Return
        End If
        ' Reached only when both steps return True, so a failed save leaves the wizard open for
        ' another attempt.
        Me.Close()
    End Sub

    ''' <summary>
    ''' For an existing project nothing is saved here and the step counts as a success; a new
    ''' project is saved through the PortalRequest.INSERT action.
    ''' </summary>
    Private Function SaveAll_SaveProject() As Boolean
        If m_isExistingProject = True Then
            Return True
        Else
            Return amcWorkOrder1.Save("PortalRequest.INSERT", True, True)
        End If
    End Function

    ''' <summary>
    ''' Builds two datasets and saves them in order: every real package row into a clone of the
    ''' WorkPackage table, then the gathered field rows. If the field save fails, the user gets
    ''' Retry/Cancel in a loop. Cancel still returns True, so the packages stay saved and the form
    ''' closes.
    ''' </summary>
    Private Function SaveAll_SavePackagesAndFields() As Boolean
        Dim schemaPkg As Unique.CAIRS.Common.Schema.WorkPackage = New Unique.CAIRS.Common.Schema.WorkPackage
        ' Clone copies only the schema. It matches the package tables built from the same band
        ' table, so ImportRow in the gather step lines up column for column.
        Dim dtInsertMain As DataTable = Me.m_treePackageSelection.PrimaryBand.BandDataSet.Tables(schemaPkg.TableName).Clone  'table to be used for the new WorkOrderProjectPackage data when saving packages
        Dim dsOrderPkg As DataSet = New DataSet
        dsOrderPkg.Tables.Add(dtInsertMain)
        Dim dsOrderPkgFields As DataSet = SaveAll_SavePackagesAndFields_GatherData(dtInsertMain)

        'Setup and populate two model state's to save packages table and the package fields table
        Dim modelOrderPackageInsert As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("WorkOrderProjectPackage.INSERT")
        modelOrderPackageInsert.HashTable.Item("DataSet") = dsOrderPkg
        Dim modelOrderPkgFieldInsert As Unique.Utilities.ModelState = Nothing
        ' The dataset is Nothing when no package had its field page opened, and then only packages
        ' are saved.
        If dsOrderPkgFields IsNot Nothing AndAlso dsOrderPkgFields.Tables(0).Rows.Count > 0 Then
            modelOrderPkgFieldInsert = New Unique.Utilities.ModelState("WorkProjectPackageFields.INSERT")
            modelOrderPkgFieldInsert.HashTable.Item("DataSet") = dsOrderPkgFields
        End If

        'Save the packages to the database
        If WinController.TransferControl(modelOrderPackageInsert, Me, True) = True Then
            'Save package fields
            If modelOrderPkgFieldInsert IsNot Nothing Then
                ' Repeats the field save until it succeeds or the user picks Cancel.
                While WinController.TransferControl(modelOrderPkgFieldInsert, Me, True) = False
                    If DisplayMessage.Show("An error occurred while saving package fields.  The saved packages have not been updated with related field values.", "Error saving field values", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Cancel Then
                        Exit While
                    End If
                End While
            End If

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Fills dtInsertMain with every package row that has a real GUID, and returns a dataset of
    ''' field rows with one row per package per value column. It returns Nothing if no helper has a
    ''' field model state. The '(Update All)' summary row has Guid.Empty, so it is skipped both as a
    ''' package and as a field source; its edits reach the real rows through
    ''' m_grdFields_AfterCellUpdate.
    ''' </summary>
    Private Function SaveAll_SavePackagesAndFields_GatherData(ByVal dtInsertMain As DataTable) As DataSet
        Dim dsPackageFields As DataSet = Nothing
        Dim dtPackageFields As DataTable = Nothing

        'dtInsertMain contains all of the packages; dsPackageFields will contain all of the fields (if applicable)
        For Each hlpPackage As PackageFieldHelper In m_hstSelectedPackages.Values
            'collect packages
            For Each drTemp As DataRow In hlpPackage.dtPackages.Rows()
                ' Skips the summary row that FillInsertBeginData creates with Guid.Empty.
                If GuidHelper.IsGuidValueEmpty(drTemp.Item(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Guid.ToString)) = False Then
                    dtInsertMain.ImportRow(drTemp)
                End If
            Next

            'collect fields (for this package)
            If hlpPackage.modelFieldInsert IsNot Nothing Then
                ' SecondaryDataset holds the values edited in the grid, one row per package.
                ' DataSet holds the ConfigurationPackageFields definitions and the schema of the
                ' field table to insert into.
                Dim dsTemp As DataSet = CType(hlpPackage.modelFieldInsert.HashTable.Item("SecondaryDataset"), DataSet)
                Dim ds As DataSet = CType(hlpPackage.modelFieldInsert.HashTable.Item("DataSet"), DataSet)
                Dim dtCaptionsAndDatatypes As DataTable = ds.Tables.Item("ConfigurationPackageFields")
                ' The first package with fields supplies the schema clone, and later packages
                ' append their rows to the same table.
                If dsPackageFields Is Nothing Then
                    dsPackageFields = ds.Clone
                    dtPackageFields = dsPackageFields.Tables.Item(0)
                End If
                Dim dtPackageFieldsValues As DataTable = dsTemp.Tables.Item(0)
                'collect specific package fields
                For Each drTemp As DataRow In dtPackageFieldsValues.Rows
                    Dim packageDisplay As String = String.Empty
                    Dim packageGUID As Guid = drTemp.Item("GUID")
                    ' Comparing a Guid with Nothing tests for Guid.Empty, so the summary row is
                    ' skipped here as well.
                    If packageGUID = Nothing Then
                        Continue For
                    End If
                    Dim pkgField As String = Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_Group.ToString
                    ' Indexes dtCaptionsAndDatatypes in step with the value columns. It advances
                    ' only for columns that are neither GUID nor Package ID, so with columns
                    ' Package ID, A, B, GUID, column A reads definition row 0 and B reads row 1.
                    Dim ordinal As Integer = 0
                    For Each col As DataColumn In dtPackageFieldsValues.Columns
                        Select Case col.ColumnName
                            Case "GUID"
                            Case mc_ColNamePackageNumber
                            Case Else
                                Dim dr As DataRow = dtPackageFields.NewRow
                                dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Guid.ToString) = Guid.NewGuid
                                dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Guid.ToString) = packageGUID
                                ' Additional_Request_Notes has no group of its own. It is stored
                                ' under group '(none)' with the fixed name Additional_Req_From_SP,
                                ' yet it still advances ordinal.
                                If col.ColumnName = "Additional_Request_Notes" Then
                                    dr.Item(pkgField) = "(none)"
                                    packageDisplay = "Additional_Req_From_SP"
                                Else
                                    dr.Item(pkgField) = dtCaptionsAndDatatypes.Rows(ordinal).Item(pkgField).ToString
                                    packageDisplay = col.ColumnName
                                End If
                                dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_Name.ToString) = packageDisplay
                                dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_Display.ToString) = col.Caption
                                dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_DataType.ToString) = col.DataType.ToString
                                ' Guid-typed values are also stored in the dedicated GUID column,
                                ' in addition to the text copy below.
                                If col.DataType Is GetType(Guid) Then
                                    dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_Value_Guid.ToString) = drTemp.Item(col.ColumnName)
                                End If
                                Dim strPackageFieldValue As String = drTemp.Item(col.ColumnName).ToString
                                Dim strFieldNamePackFieldValue As String = Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_Value.ToString
                                ' Values longer than the short value column keep their full text
                                ' in Package_Field_Value_Long and a trimmed prefix in
                                ' Package_Field_Value. For example, with MaxLength 100, a
                                ' 150-character value is stored whole in the long column, and its
                                ' first 100 characters, trimmed, go into the short one.
                                Dim iSizeToHoldValue As Integer = dtPackageFields.Columns(strFieldNamePackFieldValue).MaxLength
                                If strPackageFieldValue.Length > iSizeToHoldValue Then
                                    dr.Item(Unique.CAIRS.Common.Schema.WorkPackageFields.Fields.Package_Field_Value_Long.ToString) = strPackageFieldValue
                                    strPackageFieldValue = Strings.Left(strPackageFieldValue, iSizeToHoldValue).Trim
                                End If
                                dr.Item(strFieldNamePackFieldValue) = strPackageFieldValue
                                dtPackageFields.Rows.Add(dr)
                                ordinal += 1
                        End Select
                    Next
                Next
            End If
        Next
        Return dsPackageFields
    End Function

    ''' <summary>
    ''' Validates the page the wizard is leaving. Nothing, meaning there is no previous page,
    ''' passes. Order information uses the control's required-field check, package type and
    ''' selection run their own checks, details needs no check, and any other page fails.
    ''' </summary>
    Private Shadows Function ProcessCurrentPage(ByVal CurrentWizardPage As MivaVik.WizardPage) As Boolean
        If CurrentWizardPage Is Nothing Then
            Return True
        ElseIf CurrentWizardPage Is Me.pageOrderInformation Then
            Return amcWorkOrder1.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.")
        ElseIf CurrentWizardPage Is Me.pagePackageType Then
            Return ProcessCurrentPage_PackageType()
        ElseIf CurrentWizardPage Is Me.pagePackageSelection Then
            Return ProcessCurrentPage_PackageSelection()
        ElseIf CurrentWizardPage Is Me.pagePackageDetails Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Dispatches on the committed action, which ManageWizardMoveNext_PackageSelection set when it
    ''' loaded the grid.
    ''' </summary>
    Private Function ProcessCurrentPage_PackageSelection() As Boolean
        If m_packageAction = Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
            Return ProcessCurrentPage_PackageSelection_NewService()
        Else
            Return ProcessCurrentPage_PackageSelection_ExistingService()
        End If
    End Function

    ''' <summary>
    ''' For change or disconnect, only the grid's active row is used. It is copied into a clone of
    ''' the band table, marked Added, and expanded into package rows. With no active row, or no row
    ''' manager for it, m_dtSelectedPackages becomes Nothing and the function returns False, the
    ''' Boolean default.
    ''' </summary>
    Private Function ProcessCurrentPage_PackageSelection_ExistingService() As Boolean
        Dim dsChanges As DataSet = Me.m_treePackageSelection.PrimaryBand.BandDataSet
        If dsChanges IsNot Nothing Then
            m_dtSelectedPackages = dsChanges.Tables(0).Clone
            If grdPackageSelection.UltraGrid.ActiveRow Is Nothing = False Then
                Dim treeManagerForRow As ControlUtilities.GridTreeController.UniqueRowManager = Me.m_treePackageSelection.RowManagerForGridRow(grdPackageSelection.UltraGrid.ActiveRow)
                If treeManagerForRow Is Nothing Then
                    m_dtSelectedPackages = Nothing
                Else
                    m_dtSelectedPackages.ImportRow(treeManagerForRow.RelatedDataRow)
                    m_dtSelectedPackages.Rows(0).SetAdded()
                    Return ProcessCurrentPage_PackageSelection_FillInsertBeginData()
                End If
            Else
                m_dtSelectedPackages = Nothing
            End If
        Else
            m_dtSelectedPackages = Nothing
        End If
    End Function

    ''' <summary>
    ''' GetChanges returns only the rows the user edited, or Nothing when nothing changed. Rows with
    ''' a null or non-positive Quantity_To_Create are then removed. For example, edited rows with
    ''' quantities 2, 0 and null leave one row and iNumberOfPackages = 1. When no rows remain, a
    ''' warning is shown and the move is blocked.
    ''' </summary>
    Private Function ProcessCurrentPage_PackageSelection_NewService() As Boolean
        Dim iNumberOfPackages As Integer = 0
        Dim dsChanges As DataSet = Me.m_treePackageSelection.PrimaryBand.BandDataSet.GetChanges

        If dsChanges IsNot Nothing Then
            'Get the package that is being requested
            m_dtSelectedPackages = dsChanges.Tables(0)

            'Determine if at least one of the packages has been specified to be selected, and prompt if one has not been selected.

            Dim strColName As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Quantity_To_Create.ToString
            Dim iOrdinal As Integer = m_dtSelectedPackages.Columns(strColName).Ordinal
            Dim lstRowsToRemove As List(Of DataRow) = New List(Of DataRow)

            For Each dr As DataRow In m_dtSelectedPackages.Rows
                Dim isNonZeroQuantity As Boolean = False
                Dim objPackageCount As Object = dr.Item(iOrdinal)
                If objPackageCount Is Convert.DBNull = False Then
                    Dim iPackageCount As Integer = CType(objPackageCount, Integer)
                    If iPackageCount > 0 Then
                        isNonZeroQuantity = True
                        iNumberOfPackages += 1
                    End If
                End If
                If Not isNonZeroQuantity Then
                    lstRowsToRemove.Add(dr)
                End If
            Next
            ' Rows are removed after the loop, because removing them inside a For Each over Rows
            ' would break the enumeration.
            For Each dr As DataRow In lstRowsToRemove
                m_dtSelectedPackages.Rows.Remove(dr)
            Next
        End If

        If iNumberOfPackages > 0 Then
            Return ProcessCurrentPage_PackageSelection_FillInsertBeginData()
        Else
            m_dtSelectedPackages = Nothing
            DisplayMessage.ShowMessage(Me, "No packages have been selected.  Please enter the number of each package to create for at least one available package before proceeding.", "No packages selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Records the chosen type and action. For change or disconnect, it also collects every
    ''' selected or active row of the assignment grid as a ComponentInfo, and refuses to continue
    ''' when none is found.
    ''' </summary>
    Private Function ProcessCurrentPage_PackageType() As Boolean
        If IsPackageAndActionSelected(True) = False Then
            Return False
        Else
            If m_newPackageAction = Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                m_lstComponent = Nothing
            Else
                m_lstComponent = New List(Of ComponentInfo)
                For Each ugr As Infragistics.Win.UltraWinGrid.UltraGridRow In grdAssignmentList.UltraGrid.Rows
                    If ugr.Selected OrElse ugr.IsActiveRow Then
                        Dim gdCompoonentGUID As Guid = CType(ugr.Cells.Item("GUID").Value, Guid)
                        Dim ptCompoonentType As Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType
                        ' Only Set_Device needs a component type for each row, read from
                        ' Phone_Type: AS5300 and Cisco get their own types, and anything else is a
                        ' generic set device. For other package types ptCompoonentType is never
                        ' assigned, and FillInsertBeginData picks the column from the package type
                        ' alone.
                        If m_newPackageType = Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Set_Device Then
                            Dim strDevtype As String = ugr.Cells.Item(Unique.CAIRS.Common.Schema.View.ListAllDeviceNumbers.Fields.Phone_Type.ToString).Value
                            Select Case strDevtype
                                Case Is = "AS5300"
                                    ptCompoonentType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.AS5300Set
                                Case Is = "Cisco"
                                    ptCompoonentType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.CiscoSet
                                Case Else
                                    strDevtype = "Set Device"
                                    ptCompoonentType = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.Set_Device
                            End Select
                        End If
                        Dim objCompony As ComponentInfo = New ComponentInfo
                        objCompony.ComponentGUID = gdCompoonentGUID
                        objCompony.ComponentType = ptCompoonentType
                        If m_lstComponent.Contains(objCompony) = False Then
                            m_lstComponent.Add(objCompony)
                        End If
                    End If
                Next
                If m_lstComponent.Count = 0 Then
                    DisplayMessage.ShowMessage(Me, "No assignments have been selected.  Please select an assignment from the items listed.", "No assignments selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                    Return False
                End If
            End If
            Return True
        End If
    End Function

    ''' <summary>
    ''' Turns m_dtSelectedPackages into one PackageFieldHelper per selected package, each with its
    ''' own table of WorkPackage rows. The row count N is the quantity for a new service, or the
    ''' component count otherwise. When N is above 1, an extra '(Update All)' row with Guid.Empty
    ''' comes first. For N = 3 the loop runs from 0 to 3 and builds four rows; for N = 1, index 0 is
    ''' skipped and one row remains.
    ''' </summary>
    Private Function ProcessCurrentPage_PackageSelection_FillInsertBeginData() As Boolean
        Dim schemaPkg As Unique.CAIRS.Common.Schema.WorkPackage = New Unique.CAIRS.Common.Schema.WorkPackage
        Dim hlpPackage As PackageFieldHelper
        Dim dtBase As DataTable = Me.m_treePackageSelection.PrimaryBand.BandDataSet.Tables(schemaPkg.TableName)
        Dim iRowCount As Integer

        ' Both branches start a new Hashtable, so every call discards earlier helpers and any
        ' field values entered for them.
        If m_hstSelectedPackages Is Nothing = False Then
            m_hstSelectedPackages = New Hashtable
        Else
            m_hstSelectedPackages = New Hashtable
        End If

        'KEY = PackageSelectionGUID, VALUE = PackageFieldHelper
        Dim strPackageCountFieldName As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Quantity_To_Create.ToString
        Dim iPackageCountFieldOrdinal As Integer = m_dtSelectedPackages.Columns(strPackageCountFieldName).Ordinal
        Dim strColNamePkgSelectID As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.GUID.ToString
        Dim iOrdinalPkgSelectID As Integer = m_dtSelectedPackages.Columns(strColNamePkgSelectID).Ordinal
        For Each drPackageSelection As DataRow In m_dtSelectedPackages.Rows
            If m_packageAction = Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                iRowCount = CType(drPackageSelection(iPackageCountFieldOrdinal), Integer)
            Else
                iRowCount = m_lstComponent.Count
            End If
            ' This GUID becomes the hashtable key; Hashtable.Add throws if two selection rows
            ' share it.
            Dim ConfigurationPackageGUID As Guid = CType(drPackageSelection(iOrdinalPkgSelectID), Guid)
            Dim dtPackages As DataTable = dtBase.Clone
            For iRowIndex As Integer = 0 To iRowCount
                Dim newRow As DataRow = dtPackages.NewRow
                If iRowIndex = 0 Then
                    If iRowCount = 1 Then
                        Continue For
                    End If
                    newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Guid, False)) = Guid.Empty
                Else
                    newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Guid, False)) = Guid.NewGuid
                End If
                newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.ConfigurationPackage_GUID, False)) = ConfigurationPackageGUID
                ' Every row, the summary row included, carries the configuration package GUID and
                ' the current project GUID.
                newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Project_Guid, False)) = amcWorkOrder1.CurrentFieldValue(Unique.CAIRS.Common.Schema.WorkProject.Fields.Guid.ToString, True, False, False)
                'component GUID
                If iRowIndex > 0 AndAlso m_packageAction <> Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                    Dim objcomponentInfo As ComponentInfo = m_lstComponent.Item(iRowIndex - 1)
                    Dim gdcomponentGUID As Guid = objcomponentInfo.ComponentGUID
                    Dim ptcomponent As Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType = objcomponentInfo.ComponentType
                    Select Case m_packageType
                        Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Set_Device
                            If ptcomponent = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.AS5300Set Then
                                newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.AS5300_Guid, False)) = gdcomponentGUID
                            ElseIf ptcomponent = Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType.CiscoSet Then
                                newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Cisco_Device_Guid, False)) = gdcomponentGUID
                            Else
                                newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Set_Device_Guid, False)) = gdcomponentGUID
                            End If
                        Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Circuit
                            newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Circuit_Guid, False)) = gdcomponentGUID
                        Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Authorization_Code
                            newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Authorization_Code_Guid, False)) = gdcomponentGUID
                        Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Cell_Phone
                            newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Cell_Phone_Guid, False)) = gdcomponentGUID
                        Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.General_Task 'Case 4421: Added case GeneralTask Partner Action and type
                            newRow.Item(schemaPkg.Fn(Unique.CAIRS.Common.Schema.WorkPackage.Fields.General_Task_GUID, False)) = gdcomponentGUID
                        Case Else
                            ' A package type with no case here stops the whole build and returns
                            ' False.
                            DisplayMessage.ShowErrorForm(Me, New Exception("Unable to associate existing record to package.  Missing case for " & m_packageType.ToString), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
                            Return False
                    End Select
                End If
                dtPackages.Rows.Add(newRow)
            Next
            hlpPackage = New PackageFieldHelper
            hlpPackage.drPackageSelection = drPackageSelection
            hlpPackage.dtPackages = dtPackages
            m_hstSelectedPackages.Add(ConfigurationPackageGUID, hlpPackage)
        Next
        Return True
    End Function

    ''' <summary>
    ''' The result is not used here; on a validation or load failure, ManageWizardMoveNext moves the
    ''' wizard back itself.
    ''' </summary>
    Private Sub WizardTemplate1_OnMoveNext(ByVal NextWizPanel As MivaVik.WizardPage) Handles WizardTemplate1.OnMoveNext
        ManageWizardMoveNext(NextWizPanel)
    End Sub

    ''' <summary>
    ''' Treats NextWizPanel as the page being entered. It validates the page just before it and
    ''' moves back there on failure. On success it prepares the page being entered: resetting the
    ''' type page, loading the selection grid, or listing packages on the details page.
    ''' </summary>
    Private Function ManageWizardMoveNext(ByVal NextWizPanel As MivaVik.WizardPage) As Boolean
        Dim wpgPrevious As MivaVik.WizardPage = GetPreviousPage(NextWizPanel)
        If ProcessCurrentPage(wpgPrevious) = False Then
            GoToPreviousPage(NextWizPanel)
            Return False
        End If
        If NextWizPanel Is pageOrderInformation Then
            'do nothing
        ElseIf NextWizPanel Is pagePackageType Then
            'Reset fields
            If ManageWizardMoveNext_PackageType(NextWizPanel) = False Then
                Return False
            End If
        ElseIf NextWizPanel Is pagePackageSelection Then
            If ManageWizardMoveNext_PackageSelection(NextWizPanel) = False Then
                Return False
            End If
        ElseIf NextWizPanel Is pagePackageDetails Then
            ManageWizardMoveNext_PackageFields(NextWizPanel)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Lists every helper in the package combo, shown by package name through ToString. Selecting
    ''' index 0 raises SelectedIndexChanged, which loads that package's field grid.
    ''' </summary>
    Private Sub ManageWizardMoveNext_PackageFields(ByVal NextWizPanel As MivaVik.WizardPage)
        cboSelectPackage.Items.Clear()
        For Each hlpPackage As PackageFieldHelper In m_hstSelectedPackages.Values
            cboSelectPackage.Items.Add(hlpPackage)
        Next
        If cboSelectPackage.Items.Count > 0 Then
            cboSelectPackage.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Reuses the existing tree when site, organization, type and action all match the last load.
    ''' Otherwise it disposes the tree, commits the new type and action, and queries the packages
    ''' that match them. If the load fails, the tree is discarded and the wizard goes back.
    ''' </summary>
    Private Function ManageWizardMoveNext_PackageSelection(ByVal NextWizPanel As MivaVik.WizardPage) As Boolean
        Dim siteGUID As Guid = CType(amcWorkOrder1.CurrentFieldValue(Unique.CAIRS.Common.Schema.WorkProject.Fields.SiteGUID.ToString, True, False, False), Guid)
        Dim orgGUID As Guid = GuidHelper.ObjectToGuid(amcWorkOrder1.CurrentFieldValue(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID.ToString, True, False, False))
        If m_treePackageSelection Is Nothing = False AndAlso m_loadedSiteGuid = siteGUID AndAlso m_loadedOrgGuid = orgGUID AndAlso m_newPackageAction = m_packageAction AndAlso m_newPackageType = m_packageType Then	'Already loaded
            Return True
        End If

        If m_treePackageSelection Is Nothing = False Then
            m_treePackageSelection.Dispose()
            m_treePackageSelection = Nothing
        End If

        m_loadedOrgGuid = orgGUID
        m_loadedSiteGuid = siteGUID
        ' Only here do the combo choices become the committed m_packageType and m_packageAction
        ' used later for validation and row building.
        m_packageType = m_newPackageType
        m_packageAction = m_newPackageAction
        'Finds all packages associated with the current Site GUID and Organization Guid
        m_treePackageSelection = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdPackageSelection.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet("WorkOrderProjectPackage.INSERT.BEGIN", Nothing, Nothing, "WorkOrderProjectPackage.INSERT.BEGIN", Nothing, Nothing))
        ' The child band lists package details under each selectable package, matched on the
        ' parent's GUID column.
        Dim pkgTable As ControlUtilities.GridTreeController.ZenleMexBand = m_treePackageSelection.PrimaryBand.AddChildBand(New CAIRS.ControlUtilities.Generic.UniqueActionSet("WorkOrderProjectPackage.LIST.Details", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        pkgTable.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID"))

        'Get all packages with order by package workflow/partner action type
        Dim GroupPackageType As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[AND])
        Dim GroupPackageSiteOrOrg As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[OR])
        'View fields collection for this grid
        Dim strViewFieldsCollection As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.SiteGUID.ToString
        Dim strAllOrgFieldsCollection1 As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Limit_By_Site.ToString
        Dim strViewFieldsCollection1 As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.OrganizationGUID.ToString
        Dim strAllSiteFieldsCollection As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Limit_By_Organization.ToString
        Dim PackageGUIDPackageType As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Package_Type.ToString
        Dim PackageTypeParticularAction As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Package_Action.ToString
        Dim strViewFieldPackagesRequested As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Quantity_To_Create.ToString

        ' The filter built is: action AND type AND (site = project site OR site IS NULL OR
        ' Limit_By_Site = False). When the project has an organization, it also adds AND
        ' (organization = project organization OR organization IS NULL OR Limit_By_Organization =
        ' False).
        GroupPackageType.AddItemToSearch(New Unique.Utilities.Search.Item(PackageTypeParticularAction, "=", m_packageAction, System.Data.DbType.Byte, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        GroupPackageType.AddItemToSearch(New Unique.Utilities.Search.Item(PackageGUIDPackageType, "=", m_packageType, System.Data.DbType.Byte, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        GroupPackageSiteOrOrg.AddItemToSearch(New Unique.Utilities.Search.Item(strViewFieldsCollection, "=", m_loadedSiteGuid, System.Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        GroupPackageSiteOrOrg.AddItemToSearch(New Unique.Utilities.Search.Item(strViewFieldsCollection, " IS ", DBNull.Value, System.Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        GroupPackageSiteOrOrg.AddItemToSearch(New Unique.Utilities.Search.Item(strAllOrgFieldsCollection1, "=", False, System.Data.DbType.Boolean, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        GroupPackageType.AddGroupToSearch(GroupPackageSiteOrOrg)
        ' With an empty organization GUID no organization condition is added, so packages for any
        ' organization match.
        If m_loadedOrgGuid <> Guid.Empty Then
            Dim GroupPackageOrgGUID As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[OR])
            GroupPackageOrgGUID.AddItemToSearch(New Unique.Utilities.Search.Item(strViewFieldsCollection1, "=", m_loadedOrgGuid, System.Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            GroupPackageOrgGUID.AddItemToSearch(New Unique.Utilities.Search.Item(strViewFieldsCollection1, " IS ", DBNull.Value, System.Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            GroupPackageOrgGUID.AddItemToSearch(New Unique.Utilities.Search.Item(strAllSiteFieldsCollection, "=", False, System.Data.DbType.Boolean, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
            GroupPackageType.AddGroupToSearch(GroupPackageOrgGUID)
        End If
        Dim modelParams As List(Of Unique.Utilities.UniqueModelStateItem) = New List(Of Unique.Utilities.UniqueModelStateItem)
        modelParams.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", GroupPackageType, System.Data.DbType.Object, False))
        If m_treePackageSelection.LoadData(modelParams) = True Then
            ' The quantity column is shown only for New_Service; other actions create one package
            ' per selected service.
            grdPackageSelection.UltraGrid.DisplayLayout.Bands(0).Columns.Item(strViewFieldPackagesRequested).Hidden = (m_packageAction <> Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service)
            searchPackageSelection.InitControl(m_treePackageSelection, False)
        Else
            ' Dropping the tree means the next visit fails the reuse check and reloads it.
            m_treePackageSelection.Dispose()
            m_treePackageSelection = Nothing
            GoToPreviousPage(NextWizPanel)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Refills both combos every time the page is entered, defaulting to General_Task and
    ''' New_Service, so earlier choices on this page are reset. The assignment grid is cleared last.
    ''' </summary>
    Private Function ManageWizardMoveNext_PackageType(ByVal NextWizPanel As MivaVik.WizardPage) As Boolean
        Dim ptype As CAIRS.ControlUtilities.Generic.ListItem
        Dim pAction As CAIRS.ControlUtilities.Generic.ListItem
        cboPackageType.Items.Clear()
        ManageWizardMoveNext_PackageType_AddPackageTypeItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Set_Device)
        ManageWizardMoveNext_PackageType_AddPackageTypeItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Circuit)
        ManageWizardMoveNext_PackageType_AddPackageTypeItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Authorization_Code)
        ManageWizardMoveNext_PackageType_AddPackageTypeItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Cell_Phone)
        ptype = ManageWizardMoveNext_PackageType_AddPackageTypeItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.General_Task)
        cboPackageType.SelectedItem = ptype

        cboAction.Items.Clear()
        pAction = ManageWizardMoveNext_PackageType_AddPackageActionItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service)
        ManageWizardMoveNext_PackageType_AddPackageActionItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.Change_Existing_Service)
        ManageWizardMoveNext_PackageType_AddPackageActionItem(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.Disconnect_Service)
        cboAction.SelectedItem = pAction
        searchAssignmentList.BannerLabelText = "Select existing services"
        searchAssignmentList.ShowSearchOptions = False
        grdAssignmentList.ClearGridContents("(no data loaded)", True)
        Return True
    End Function

    Private Function ManageWizardMoveNext_PackageType_AddPackageTypeItem(ByVal whichMember As Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType) As CAIRS.ControlUtilities.Generic.ListItem
        ' Display text is the enum name with underscores turned into spaces, so Authorization_Code
        ' becomes 'Authorization Code'. The enum member itself is the item value read back by
        ' IsPackageAndActionSelected.
        Dim lstItem As CAIRS.ControlUtilities.Generic.ListItem = New CAIRS.ControlUtilities.Generic.ListItem(Replace(whichMember.ToString, "_", Space(1)), whichMember)
        cboPackageType.Items.Add(lstItem)
        Return lstItem
    End Function

    Private Function ManageWizardMoveNext_PackageType_AddPackageActionItem(ByVal whichMember As Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction) As CAIRS.ControlUtilities.Generic.ListItem
        Dim lstItem As CAIRS.ControlUtilities.Generic.ListItem = New CAIRS.ControlUtilities.Generic.ListItem(Replace(whichMember.ToString, "_", Space(1)), whichMember)
        cboAction.Items.Add(lstItem)
        Return lstItem
    End Function

    ''' <summary>
    ''' Searches by reference. If the page is not in the collection, the loop ends and the function
    ''' returns 0, the Integer default.
    ''' </summary>
    Private Shadows Function GetPageIndex(ByVal page As MivaVik.WizardPage) As Integer
        Dim iPage As Integer
        For iPage = 0 To WizardTemplate1.Pages.Count - 1
            If page Is WizardTemplate1.Pages.Item(iPage) Then
                Return iPage
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns Nothing for the first page, which ProcessCurrentPage treats as valid.
    ''' </summary>
    Private Shadows Function GetPreviousPage(ByVal NextWizPanel As MivaVik.WizardPage) As MivaVik.WizardPage
        Dim pageIndex As Integer = GetPageIndex(NextWizPanel) - 1
        If pageIndex < 0 Then
            Return Nothing
        Else
            Return WizardTemplate1.Pages.Item(pageIndex)
        End If
    End Function

    ''' <summary>
    ''' Moves to the page whose index is one below thisPage.
    ''' </summary>
    Private Sub GoToPreviousPage(ByVal thisPage As MivaVik.WizardPage)
        Dim wpg As MivaVik.WizardPage = GetPreviousPage(thisPage)
        WizardTemplate1.GotoPage(GetPageIndex(thisPage) - 1)
    End Sub

    ''' <summary>
    ''' Reads a project field's current value from amcWorkOrder1, using the enum member's name as
    ''' the field name.
    ''' </summary>
    Private ReadOnly Property FieldValueInProject(ByVal whichField As Unique.CAIRS.Common.Schema.WorkProject.Fields) As Object
        Get
            Return amcWorkOrder1.CurrentFieldValue(whichField.ToString, True, False, False)
        End Get
    End Property

    Private Sub cboSelectPackage_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelectPackage.SelectedIndexChanged
        LoadPackageFieldsForSelectedPackage()
    End Sub

    ''' <summary>
    ''' Shows the editable field grid for the package selected in the combo. The field model state
    ''' is fetched once per helper through WorkProjectPackageFields.INSERT.BEGIN and then cached, so
    ''' switching between packages keeps entered values. A failed fetch clears the grid and leaves
    ''' the helper uncached, so the next selection tries again.
    ''' </summary>
    Private Sub LoadPackageFieldsForSelectedPackage()
        Try
            If cboSelectPackage.SelectedItem Is Nothing = False Then
                Dim hlpPackage As PackageFieldHelper = CType(cboSelectPackage.SelectedItem, PackageFieldHelper)
                If hlpPackage.modelFieldInsert Is Nothing Then
                    Dim modelFields As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("WorkProjectPackageFields.INSERT.BEGIN")
                    modelFields.HashTable.Item("GUID") = hlpPackage.PackageGUID
                    modelFields.HashTable.Item("CustomDropDown") = True
                    If WinController.TransferControl(modelFields, Me, True) = True Then
                        hlpPackage.modelFieldInsert = modelFields
                    Else
                        grdPackageFields.ClearGridContents("(no data loaded)", True)
                        Return
                    End If
                End If
                Dim dsFields As DataSet = CType(hlpPackage.modelFieldInsert.HashTable.Item("SecondaryDataset"), DataSet)
                Dim dtFields As DataTable = dsFields.Tables(0)
                ' Columns come from the package's field definitions; having no columns means the
                ' package has no custom fields.
                If dtFields.Columns.Count > 0 Then
                    'Add GUID field in dtFields datatable (it is hidden when displayed in the grid)
                    Dim colGuid As DataColumn
                    ' GUID and Package ID are added only if missing, because the cached table is
                    ' reused on later visits.
                    If dtFields.Columns.Contains("GUID") = False Then
                        colGuid = New DataColumn("GUID", GetType(Guid))
                        dtFields.Columns.Add(colGuid)
                    Else
                        colGuid = dtFields.Columns.Item("GUID")
                    End If

                    Dim PackageNumberColumn As DataColumn
                    If dtFields.Columns.Contains(mc_ColNamePackageNumber) = False Then
                        PackageNumberColumn = New DataColumn(mc_ColNamePackageNumber, GetType(String))
                        Unique.CAIRS.Common.Display.Properties.ColumnReadOnly(PackageNumberColumn) = True
                        dtFields.Columns.Add(PackageNumberColumn)
                        PackageNumberColumn.SetOrdinal(0)
                    Else
                        PackageNumberColumn = dtFields.Columns.Item(mc_ColNamePackageNumber)
                    End If

                    ' Rows are rebuilt only when their count differs from the number of package
                    ' rows, for example when the table is empty. Otherwise the user's values are
                    ' kept. A rebuild clears any values entered before it.
                    If dtFields.Rows.Count <> hlpPackage.RowCount Then
                        dtFields.Rows.Clear()
                        For Each pkgRow As DataRow In hlpPackage.dtPackages.Rows
                            Dim row As DataRow = dtFields.NewRow
                            Dim packageGuid As Guid = CType(pkgRow.Item(Unique.CAIRS.Common.Schema.WorkPackage.Fields.Guid.ToString), Guid)
                            row.Item(colGuid) = packageGuid
                            If GuidHelper.IsGuidValueEmpty(packageGuid) Then
                                row.Item(PackageNumberColumn) = "(Update All)"
                            Else
                                ' Labels count only real packages. With a summary row, that row is
                                ' added first, so later rows see counts 1, 2, 3 and become Package
                                ' 1 to 3. Without one, the first row sees 0 and Math.Max turns it
                                ' into Package 1.
                                row.Item(PackageNumberColumn) = "Package " & Math.Max(dtFields.Rows.Count, 1)
                            End If
                            dtFields.Rows.Add(row)
                        Next
                    End If
                    grdPackageFields.ClearGridContents(String.Empty, True)
                    grdPackageFields.InitControl(dsFields, True, 0, True)
                Else
                    grdPackageFields.ClearGridContents("(There are no custom fields for the selected package)", True)

                End If
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' An edit on the '(Update All)' row is copied into the same column of every other row. Those
    ''' copies raise this event again, but their GUIDs are not empty, so no further copying happens.
    ''' </summary>
    Private Sub m_grdFields_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_grdFields.AfterCellUpdate
        Dim updatedRow As Infragistics.Win.UltraWinGrid.UltraGridRow = e.Cell.Row
        If GuidHelper.IsGuidValueEmpty(updatedRow.Cells.Item("GUID").Value) Then
            m_grdFields.SuspendLayout()
            For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In m_grdFields.Rows
                If row Is updatedRow = False Then
                    row.Cells(e.Cell.Column).Value = e.Cell.Value
                End If
            Next
            m_grdFields.ResumeLayout(True)
        End If
    End Sub

    ''' <summary>
    ''' Adds spacing under the summary row to set it apart from the individual packages.
    ''' </summary>
    Private Sub m_grdFields_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_grdFields.InitializeRow
        If GuidHelper.IsGuidValueEmpty(e.Row.GetCellValue(e.Row.Band.Columns.Item("GUID"))) Then
            e.Row.RowSpacingAfter = 5
        End If
    End Sub

    ''' <summary>
    ''' Key handling for the field grid is passed to the shared Displays helpers.
    ''' </summary>
    Private Sub m_grdFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_grdFields.KeyDown
        Displays.ManageGridKeyDownEvent(m_grdFields, sender, e, False)
    End Sub

    Private Sub m_grdFields_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_grdFields.KeyPress
        Displays.ManageGridKeyPressEvent(m_grdFields, sender, e)
    End Sub

    Private Sub cboAction_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAction.SelectedIndexChanged
        PackageActionOrTypeUpdated()
    End Sub

    Private Sub cboPackageType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPackageType.SelectedIndexChanged
        PackageActionOrTypeUpdated()
    End Sub

    ''' <summary>
    ''' The only writer of m_newPackageType and m_newPackageAction. It returns False when either
    ''' combo has no selection, and shows a warning only when asked. The combo change path passes
    ''' False, so no message appears while the user is still choosing.
    ''' </summary>
    Private Function IsPackageAndActionSelected(ByVal showErrorMessage As Boolean) As Boolean
        Dim typeItem As CAIRS.ControlUtilities.Generic.ListItem = CType(cboPackageType.SelectedItem, CAIRS.ControlUtilities.Generic.ListItem)
        Dim actionItem As CAIRS.ControlUtilities.Generic.ListItem = CType(cboAction.SelectedItem, CAIRS.ControlUtilities.Generic.ListItem)
        If typeItem Is Nothing Then
            If showErrorMessage Then DisplayMessage.ShowMessage(Me, "Please select a package type before proceeding", "Package type not selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return False
        ElseIf actionItem Is Nothing Then
            If showErrorMessage Then DisplayMessage.ShowMessage(Me, "Please select a package action before proceeding", "Package type not selected", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return False
        Else
            m_newPackageType = CType(typeItem.Value, Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType)
            m_newPackageAction = CType(actionItem.Value, Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Refreshes the list of existing services for the chosen type. New_Service needs none, so the
    ''' grid only shows a note; other actions load the matching list, filtered by the project's
    ''' values.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated()
        If IsPackageAndActionSelected(False) = False Then
            grdAssignmentList.ClearGridContents("(no data loaded)", True)
            Return
        Else
            If m_newPackageAction = Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageAction.New_Service Then
                grdAssignmentList.ClearGridContents("This action does not require existing service", True)
            Else
                Select Case m_newPackageType
                    Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Set_Device
                        PackageActionOrTypeUpdated_SetDevice()
                    Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Circuit
                        PackageActionOrTypeUpdated_Circuit()
                    Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Authorization_Code
                        PackageActionOrTypeUpdated_AuthCode()
                    Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.Cell_Phone
                        PackageActionOrTypeUpdated_CellPhone()
                    Case Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.General_Task 'Case 4421: Added case GeneralTask Partner Action and type
                        PackageActionOrTypeUpdated_GeneralTask()
                    Case Else
                        grdAssignmentList.ClearGridContents("This action type does not have associated data.", True)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Authorization codes are filtered by organization and subscriber only when those project
    ''' fields are not empty; no site filter is added.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated_AuthCode()
        Dim actionAuthCodes As Unique.CAIRS.Common.Actions.AuthorizationCodes = New Unique.CAIRS.Common.Actions.AuthorizationCodes
        Dim modelDataRequest As Unique.Utilities.ModelState = New Unique.Utilities.ModelState(actionAuthCodes.ListKey)
        Dim schemaAuthCode As Unique.CAIRS.Common.Schema.AuthorizationCode = New Unique.CAIRS.Common.Schema.AuthorizationCode
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)) = False Then
            modelDataRequest.HashTable.Item(schemaAuthCode.Fn(Unique.CAIRS.Common.Schema.AuthorizationCode.Fields.OrganizationGUID, False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)
        End If
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)) = False Then
            modelDataRequest.HashTable.Item(schemaAuthCode.Fn(Unique.CAIRS.Common.Schema.AuthorizationCode.Fields.SubscriberGUID, False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)
        End If
        PackageActionOrTypeUpdated__LoadData(modelDataRequest)
    End Sub

    ''' <summary>
    ''' Cell phones are always filtered by the project site; organization and subscriber are added
    ''' only when they are set.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated_CellPhone()
        Dim actionCellPhone As Unique.CAIRS.Common.Actions.CellPhone = New Unique.CAIRS.Common.Actions.CellPhone
        Dim modelDataRequest As Unique.Utilities.ModelState = New Unique.Utilities.ModelState(actionCellPhone.ListKey)
        Dim displayData As Unique.DTO.View.CellPhoneList.SchemaName = actionCellPhone.DisplayList
        modelDataRequest.HashTable.Item(displayData.FnSiteGUID(False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SiteGUID)
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)) = False Then
            modelDataRequest.HashTable.Item(displayData.FnOrganizationGUID(False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)
        End If
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)) = False Then
            modelDataRequest.HashTable.Item(displayData.FnSubscriberGUID(False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)
        End If
        PackageActionOrTypeUpdated__LoadData(modelDataRequest)
    End Sub

    ''' <summary>
    ''' Same filter pattern as cell phones: the site is always set, while organization and
    ''' subscriber are set only when not empty.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated_GeneralTask()
        'Set initial search parameters for Partner Action GeneralTask DisplayList
        Dim actionGeneralTask As Unique.CAIRS.Common.Actions.GeneralTask = New Unique.CAIRS.Common.Actions.GeneralTask
        Dim modelDataRequest As Unique.Utilities.ModelState = New Unique.Utilities.ModelState(actionGeneralTask.ListKey)
        Dim DisplayData As Unique.CAIRS.Common.Schema.GeneralTaskMain = New Unique.CAIRS.Common.Display.Keys.GeneralTask.DisplayList().SchemaRef
        modelDataRequest.HashTable.Item(DisplayData.Fn(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.SiteGUID, False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SiteGUID)
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)) = False Then
            modelDataRequest.HashTable.Item(DisplayData.Fn(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.OrganizationGUID, False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)
        End If
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)) = False Then
            modelDataRequest.HashTable.Item(DisplayData.Fn(Unique.CAIRS.Common.Schema.GeneralTaskMain.Fields.SubscriberGUID, False)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)
        End If
        PackageActionOrTypeUpdated__LoadData(modelDataRequest)
    End Sub

    ''' <summary>
    ''' Circuits use the same pattern, with keys taken from the Circuit field names through the
    ''' CircuitList schema.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated_Circuit()
        Dim modelDataRequestCirc As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("Circuit.LIST")
        Dim schemaCirc As Unique.CAIRS.Common.Schema.View.CircuitList = New Unique.CAIRS.Common.Schema.View.CircuitList
        modelDataRequestCirc.HashTable.Item(schemaCirc.Fn(Unique.CAIRS.Common.Schema.Circuit.Fields.Site_Guid)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SiteGUID)
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)) = False Then
            modelDataRequestCirc.HashTable.Item(schemaCirc.Fn(Unique.CAIRS.Common.Schema.Circuit.Fields.Organization_GUID)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.OrganizationGUID)
        End If
        If GuidHelper.IsGuidValueEmpty(Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)) = False Then
            modelDataRequestCirc.HashTable.Item(schemaCirc.Fn(Unique.CAIRS.Common.Schema.Circuit.Fields.Subscriber_Profile_Guid)) = Me.FieldValueInProject(Unique.CAIRS.Common.Schema.WorkProject.Fields.SubscriberGUID)
        End If
        PackageActionOrTypeUpdated__LoadData(modelDataRequestCirc)
    End Sub

    ''' <summary>
    ''' Set devices are requested with no filter values.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated_SetDevice()
        Dim modelDataRequestDev As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SetMain.LIST.AllDeviceNumbers")
        Dim schemaDev As Unique.CAIRS.Common.Schema.View.ListAllDeviceNumbers = New Unique.CAIRS.Common.Schema.View.ListAllDeviceNumbers
        PackageActionOrTypeUpdated__LoadData(modelDataRequestDev)
    End Sub

    ''' <summary>
    ''' Shows a loading note, which Refresh paints before the blocking call, then runs the list
    ''' request. On success it binds the results to the grid and turns on the search options; on
    ''' failure the grid shows an error text.
    ''' </summary>
    Private Sub PackageActionOrTypeUpdated__LoadData(ByVal modelData As Unique.Utilities.ModelState)
        grdAssignmentList.ClearGridContents("Loading data . . .", True)
        grdAssignmentList.Refresh()
        If WinController.TransferControl(modelData, Me, True) = True Then
            grdAssignmentList.ClearGridContents(String.Empty, True)
            grdAssignmentList.InitControl(modelData, False, True, False)
            searchAssignmentList.ShowSearchOptions = True
            searchAssignmentList.InitControl(grdAssignmentList, "", True, False)
        Else
            grdAssignmentList.ClearGridContents("Error:  Data failed to load.", True)
        End If
    End Sub
#End Region

#Region "Helper Classes"
    ''' <summary>
    ''' State for one selected package, shared by the selection, details and save steps.
    ''' </summary>
    Private Class PackageFieldHelper
        Public drPackageSelection As DataRow 'DataRow from the initial package selection
        Public dtPackages As DataTable 'Table containing all of the packages for this particular drPackage (summary and detail packages)
        Public modelFieldInsert As Unique.Utilities.ModelState 'ModelState for saving package fields

        ''' <summary>
        ''' The selection row's GUID. It is the configuration package GUID also used as the
        ''' hashtable key, and it is sent when the field definitions are loaded.
        ''' </summary>
        ReadOnly Property PackageGUID() As Guid
            Get
                Dim obj As Object = drPackageSelection.Item(Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.GUID.ToString)
                Return CType(obj, Guid)
            End Get
        End Property

        ''' <summary>
        ''' Compared with the field grid's row count to decide whether that grid must be rebuilt.
        ''' </summary>
        ReadOnly Property RowCount() As Integer
            Get
                Return dtPackages.Rows.Count
            End Get
        End Property
        ''' <summary>
        ''' Lets the package combo display the package name.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strFieldName As String = Unique.CAIRS.Common.Schema.View.PackageOrderSelectionList.Fields.Package_Name.ToString
            Return drPackageSelection.Item(strFieldName).ToString
        End Function
    End Class
    ''' <summary>
    ''' One selected existing service: its row GUID and, for set devices, the kind of device.
    ''' </summary>
    Private Class ComponentInfo

        Property ComponentGUID As Guid
        Property ComponentType As Unique.CAIRS.Common.WorkOrders.woDataComponents.componentType

    End Class
#End Region

End Class
