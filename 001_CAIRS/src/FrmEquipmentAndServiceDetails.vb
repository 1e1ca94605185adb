' Edits an equipment or service record on top of the generic edit-details form, adding an image
' strip and a pricing-history grid. Loading goes through LoadDetails_AfterLoad, which rebuilds the
' image control and starts an asynchronous load of the pricing-history grid tree for the record's
' GUID. Saving runs the base save, then sends new and deleted images through WinController as
' separate insert and delete model states, and saves pricing history only when its sorted date
' ranges do not overlap. HasChanges combines pending images, pricing-history edits and the base
' form's changes, and SaveDetails_NeedToSave relies on it.
Imports Unique
Imports Unique.CAIRS
Imports Unique.DTO
''' <summary>
''' Form used to modify equipment and service record.
''' </summary>
Public Class FrmEquipmentAndServiceDetails
    Inherits FrmGenericEditDetails

#Region "Auto Form Layout"

    ''' <summary>
    ''' Stores the menu item that IsServiceType reads later and points amcDetails at the derived
    ''' sub-form; SetupFormLayout runs only after InitializeComponent because it uses the dock
    ''' manager and the pricing grid.
    ''' </summary>
    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate, ByVal menuItem As Utilities.Menu.MenuItem)
        MyBase.New(New Unique.CAIRS.Common.Actions.EquipmentServiceMain, deleteFunction, False)
        Me.InitializeComponent()
        Me.m_menuItem = menuItem
        Me.amcDetails = Me.amcSubFormDerived

        Me.SetupFormLayout()
    End Sub

    ''' <summary>
    ''' When dynamic billing menus are not shown, switches to a separate layout key and closes the
    ''' dock pane holding the pricing grid; in both cases the layout version is 3 and the dock
    ''' manager is handed to the base form.
    ''' </summary>
    Private Sub SetupFormLayout()
        If Not Me.UsingDynamicBilling Then
            Me.FormLayoutConfigKey = "DynamicPricingHistory"

            Dim DockableControlPane As Infragistics.Win.UltraWinDock.DockableControlPane = Me.UltraDockManager1. _
                                                      PaneFromControl(Me.grdPricing)
            DockableControlPane.Close()
        End If
        Me.FormLayoutVersion = 3


        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    ''' <summary>
    ''' Evaluated on every access by asking the official billing system settings helper whether
    ''' dynamic menus are shown.
    ''' </summary>
    Private ReadOnly Property UsingDynamicBilling As Boolean
        Get
            Dim IFinancialSystem As New Unique.CAIRS.Common.SysSettings.ValueHelper.OfficialBillingSystem
            Return IFinancialSystem.ShowDynamicMenus()
        End Get
    End Property
#End Region


    ''' <summary>
    ''' Parameterless constructor with no delete function; m_menuItem stays unset and
    ''' SetupFormLayout is not called here.
    ''' </summary>
    Private Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.EquipmentServiceMain, Nothing, False)
        Me.InitializeComponent()
        Me.amcDetails = amcSubFormDerived



    End Sub

    ''' <summary>
    ''' After the base builds the model, adds the service-type flag under the Is_Service_Type field
    ''' name so it travels with the model state.
    ''' </summary>
    Protected Overrides Sub LoadDetails_BuildModel()
        MyBase.LoadDetails_BuildModel()
        Me.m_modelState.HashTable.Add(Common.Schema.EquipmentServiceType.Fields.Is_Service_Type.ToString, Me.IsServiceType)
    End Sub

    ''' <summary>
    ''' Replaced on every load by LoadBillableCost; SaveImages and HasChanges read it, so they
    ''' expect a load to have run first.
    ''' </summary>
    Private m_ImageControl As EquipmentImageControl
    ''' <summary>
    ''' Images load synchronously, while pricing history only starts loading and may still be
    ''' filling when the base result is returned.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        Me.LoadBillableCost(detailRecordGuid)
        Me.LoadBillableCostPricingHistory(detailRecordGuid)
        Me.m_isLoaded = True

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function


    ''' <summary>
    ''' Removes image controls from any earlier load before adding a fresh 80-pixel control docked
    ''' at the bottom. WinForms docks controls in reverse z-order, so bringing the sub-form to the
    ''' front after the image control makes it dock after the image strip.
    ''' </summary>
    Private Sub LoadBillableCost(ByVal detailRecordGuid As System.Guid)

        Me.DisposeEquipmentImageControls()
        Me.m_ImageControl = New EquipmentImageControl
        Me.m_ImageControl.Height = 80

        Me.m_ImageControl.LoadData(detailRecordGuid)

        Me.m_ImageControl.Dock = DockStyle.Bottom

        MyBase.Controls.Add(Me.m_ImageControl)
        Me.m_ImageControl.BringToFront()
        Me.amcSubFormDerived.BringToFront()
    End Sub
#Region "Pricing History"
    ''' <summary>
    ''' Declared WithEvents so the AfterRowAdded and AfterCellDataUpdated handlers follow whichever
    ''' controller instance is assigned here.
    ''' </summary>
    Private WithEvents m_treePricingHistory As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Sub LoadBillableCostPricingHistory(ByVal detailRecordGuid As System.Guid)
        Dim ActionSetPricingHistory As ControlUtilities.Generic.UniqueActionSet

        ' The old controller goes through a local and is written back, so whatever DestroyObject
        ' leaves in the local becomes the field value before the new controller replaces it.
        Dim TempDisposableObject As ControlUtilities.GridTreeController.UniqueGridTreeController = Me.m_treePricingHistory
        Utilities.ObjectHelper.DestroyObject(Of ControlUtilities.GridTreeController.UniqueGridTreeController)(TempDisposableObject)
        Me.m_treePricingHistory = TempDisposableObject

        ActionSetPricingHistory = New ControlUtilities.Generic.UniqueActionSet( _
                      New Unique.CAIRS.Common.Actions.EquipmentServicePricingHistory, "Related Pricing History")
        Me.m_treePricingHistory = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController( _
               grdPricing.UltraGrid, ActionSetPricingHistory)
        Me.m_treePricingHistory.UseLoadOnDemand = False

        ' Loads the pricing rows for this record asynchronously into the pricing grid.
        Me.m_treePricingHistory.LoadDataAsync(detailRecordGuid)

    End Sub

    ''' <summary>
    ''' Every new pricing row is tied to the controller's primary search GUID and starts with zero
    ''' one-time and recurring costs and today's date, with the time part removed, as its start
    ''' date.
    ''' </summary>
    Private Sub m_treePricingHistory_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treePricingHistory.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.EquipmentServicePricingHistory.Fields.BillableCostGUID.ToString, Me.m_treePricingHistory.PrimarySearchGuid)

        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.EquipmentServicePricingHistory.Fields.One_Time_Cost.ToString, 0)
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.EquipmentServicePricingHistory.Fields.Recurring_Cost.ToString, 0)
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.EquipmentServicePricingHistory.Fields.Cost_Start_Date.ToString, Date.Now.Date)
    End Sub

    ''' <summary>
    ''' Runs after any cell edit, not only date cells. If both dates convert and the start is later,
    ''' a warning is shown and the end is set to the start; for example start on day 10 and end on
    ''' day 3 becomes an end on day 10. If that assignment raises this event again, the dates are
    ''' equal and no warning follows.
    ''' </summary>
    Private Sub m_treePricingHistory_AfterDataChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treePricingHistory.AfterCellDataUpdated

        Dim SchemaEquipmentServicePricing As New DTO.Table.EquipmentServicePricingHistory.SchemaName
        Dim StartDate As Date? = Utilities.ConvHelper.TryDate( _
            Me.m_treePricingHistory.ActiveRow.Cells(SchemaEquipmentServicePricing.FnCostStartDate(False)).Value)
        Dim EndDate As Date? = Utilities.ConvHelper.TryDate( _
        Me.m_treePricingHistory.ActiveRow.Cells(SchemaEquipmentServicePricing.FnCostEndDate(False)).Value)

        If EndDate.HasValue AndAlso StartDate.HasValue AndAlso StartDate.Value > EndDate.Value Then
            ' Date greater than Expiration Date
            DisplayMessage.ShowMessage(Me, _
               "The " & _
             SchemaEquipmentServicePricing.FnCostStartDate(False) & _
               " is a later date than the " & SchemaEquipmentServicePricing.FnCostEndDate(False).ToString, _
             "Date selection invalid", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Me.m_treePricingHistory.ActiveRow.Cells(SchemaEquipmentServicePricing.FnCostEndDate(False)).Value = Me.m_treePricingHistory.ActiveRow.Cells(SchemaEquipmentServicePricing.FnCostStartDate(False)).Value
            Return
        End If

    End Sub
#End Region
    ''' <summary>
    ''' Compares the exact runtime type, so only EquipmentImageControl instances themselves, not
    ''' subclasses, are removed and disposed.
    ''' </summary>
    Private Sub DisposeEquipmentImageControls()
        Dim TempControl As Object

        For Each TempControl In Me.Controls
            If TempControl.GetType Is GetType(EquipmentImageControl) Then
                Dim EquipmentControl As EquipmentImageControl = DirectCast(TempControl, EquipmentImageControl)
                Me.Controls.Remove(EquipmentControl)
                EquipmentControl.Dispose()
            End If
        Next

    End Sub

    ''' <summary>
    ''' Releases the image controls and the pricing controller before the base closing logic runs.
    ''' </summary>
    Protected Overrides Sub HandleFormClosed()
        DisposeEquipmentImageControls()

        Utilities.ObjectHelper.DisposeExistingObject(Me.m_treePricingHistory)

        MyBase.HandleFormClosed()
    End Sub

    ''' <summary>
    ''' A missing row gives False; otherwise the Return_Policy value is converted with CByte and
    ''' compared with ReturnPolicy.Set, so a DBNull there would make CByte throw.
    ''' </summary>
    Private ReadOnly Property BillableCostTypeIsSetType(ByVal drCostType As System.Data.DataRow) As Boolean
        Get
            If drCostType Is Nothing Then Return False

            Dim ethisRet As Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy
            ethisRet = CByte(drCostType.Item(Common.Schema.EquipmentServiceType.Fields.Return_Policy.ToString))
            Return ethisRet = Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy.Set

        End Get
    End Property

    ''' <summary>
    ''' Looks up the EquipmentServiceType row whose GUID matches the main record's type GUID and
    ''' returns the first match, or Nothing when there is none.
    ''' </summary>
    Private Function GetBillableCostTypeRecord() As System.Data.DataRow

        Dim BillableCostTypeTable As DataTable = Me.PrimaryDataset.Tables("EquipmentServiceType")

        Dim DataRows() As DataRow = BillableCostTypeTable.Select( _
                            Utilities.ADOMod.SQLExpr(Common.Schema.EquipmentServiceType.Fields.GUID.ToString, BillableCostTypeGUID.ToString, True))

        If DataRows.Length > 0 Then
            Return DataRows(0)
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the dataset the base model stores under the "DataSet" key.
    ''' </summary>
    Private ReadOnly Property PrimaryDataset() As System.Data.DataSet
        Get
            Return DirectCast(Me.m_modelState.HashTable.Item("DataSet"), System.Data.DataSet)
        End Get
    End Property

    Private ReadOnly Property BillableCostTypeGUID() As Guid
        Get
            ' DBNull and blank text both become empty after ToString and Trim, so those cases
            ' return Nothing instead of reaching the cast below.
            If Me.PrimaryDataset.Tables(0).Rows(0).Item(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString).ToString.Trim.Equals("") Then
                Return Nothing
            End If

            Return DirectCast(Me.PrimaryDataset.Tables(0).Rows(0).Item(Common.Schema.EquipmentServiceMain.Fields.EquipmentServiceTypeGUID.ToString), System.Guid)
        End Get
    End Property

#Region "Handles designer editing errors"
    Private WithEvents m_grdAssoc As Infragistics.Win.UltraWinGrid.UltraGrid
#End Region

    Dim m_menuItem As Utilities.Menu.MenuItem

    ''' <summary>
    ''' Needs m_menuItem, which only the public constructor sets; True when the menu item's display
    ''' option is ShowForServices.
    ''' </summary>
    Public ReadOnly Property IsServiceType As Boolean
        Get
            Return Me.m_menuItem.FormDisplayOption = FrmEquipmentAndServicesMenu.FormDisplayOption.ShowForServices
        End Get
    End Property

    ''' <summary>
    ''' Images are saved only when the base save succeeded, but pricing history is checked
    ''' regardless of that result. Overlapping ranges skip the history save and return the base
    ''' result; a failed history save returns False.
    ''' </summary>
    Public Overrides Function SaveDetails(Optional ByVal manageErrorsInternally As Boolean = True, Optional ByVal validateData As Boolean = True) As Boolean
        Dim Success As Boolean = MyBase.SaveDetails(manageErrorsInternally, validateData)

        If Success Then
            Me.SaveImages()
        End If

        If Me.IsDateValid Then
            If Not Me.m_treePricingHistory.SaveData() Then
                Return False
            End If
        End If

        Return Success
    End Function

    ''' <summary>
    ''' New images go as one insert model carrying the record GUID and the image list; deletions
    ''' become one DTO per image GUID in a single delete model. Both lists are cleared afterwards so
    ''' a later save or HasChanges does not see them again.
    ''' </summary>
    Private Sub SaveImages()
        Dim ImagesTransfer As List(Of Drawing.Image) = Me.m_ImageControl.GetNewImages
        Dim ImagesForDeletion As List(Of Guid)
        Dim ModelEquipImage As Utilities.ModelState

        If ImagesTransfer IsNot Nothing Then
            'transfer new images
            ModelEquipImage = New Utilities.ModelState("EquipmentImage.INSERT")
            ModelEquipImage.HashTable.Item("GUID") = Me.m_guidDetails
            ModelEquipImage.HashTable.Item("images") = ImagesTransfer
            WinController.TransferControl(ModelEquipImage)
            Me.m_ImageControl.GetNewImages = Nothing
        End If

        ImagesForDeletion = Me.m_ImageControl.GetDeleteImages
        If ImagesForDeletion IsNot Nothing Then
            Dim DTOList As New List(Of DTO.Table.EquipmentImages.DTOBasic)
            Dim DTOs As DTO.Table.EquipmentImages.DTOBasic

            'handle images for deletion
            ModelEquipImage = New Utilities.ModelState("EquipmentImage.DELETE")
            For Each GuidImage As Guid In ImagesForDeletion
                DTOs = New DTO.Table.EquipmentImages.DTOBasic
                DTOs.GUID = Utilities.GuidHelper.ObjectToGuid(GuidImage)
                DTOList.Add(DTOs)
            Next
            ModelEquipImage.HashTable.Item("DTOList") = DTOList
            WinController.TransferControl(ModelEquipImage)
            Me.m_ImageControl.GetDeleteImages = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Handle date checking of pricing history
    ''' </summary>
    Private Function IsDateValid() As Boolean
        ' Converts the grid's dataset to DTOs, sorts them by start date through IDateRange and
        ' compares each range only with the one before it. For example, ranges day 1–10 and day
        ' 5–20 sort in that order, the second overlaps the first, the message names both and False
        ' is returned.
        Dim DTOPricingHistory As List(Of DTO.Table.EquipmentServicePricingHistory.DTOBasic) = _
            Unique.CoreBase.DTO.Transfer.From.DataSet(Of DTO.Table.EquipmentServicePricingHistory.DTOBasic)(Me.m_treePricingHistory.PrimaryDataSet)

        Dim SortedDTOPricingHistory = From x In DTOPricingHistory
                                      Order By CType(x, CoreBase.DateRange.IDateRange).StartDate

        Dim LastDTOPricingHistory As DTO.Table.EquipmentServicePricingHistory.DTOBasic = Nothing

        ' Do our own range manager since we need to check the
        ' current record unsaved change (if the current record is unsaved, the 
        ' dto will not have the guid the dataset has)
        Dim RangeManager As New CoreBase.DateRange.RangeManager(Of DTO.Table.EquipmentServicePricingHistory.DTOBasic)
        For Each dtoDateRange In SortedDTOPricingHistory
            If Not LastDTOPricingHistory Is Nothing AndAlso RangeManager.RangeOverlaps(dtoDateRange, LastDTOPricingHistory) Then
                ' We have overlapping dates. Raise an error
                Dim ErrorMessage As String = String.Format("The date range, {0} overlaps with the date range, {1} in Pricing History.", _
                                                                   Me.BuildRangeString(dtoDateRange), Me.BuildRangeString(LastDTOPricingHistory))
                DisplayMessage.ShowMessage(ErrorMessage, MsgBoxStyle.Exclamation, Nothing)

                Return False
            End If

            LastDTOPricingHistory = dtoDateRange
        Next

        Return True
    End Function

    ''' <summary>
    ''' Formats dates with the current culture's short date pattern.
    ''' </summary>
    Private Function BuildRangeString(ByVal dtoData As DTO.Table.EquipmentServicePricingHistory.DTOBasic) As String
        Return Me.BuildRangeString(dtoData.CostStartDate, dtoData.CostEndDate)
    End Function

    Private Function BuildRangeString(ByVal startDate As System.DateTime, ByVal endDate As System.DateTime?) As String
        Dim strRangeString As String = String.Empty
        strRangeString &= startDate.ToString("d") & " to "

        If endDate.HasValue Then
            strRangeString &= endDate.Value.ToString("d")
        Else
            ' Open-ended ranges read, for example, "day 5 to (no end date)" in the message.
            strRangeString &= "(no end date)"
        End If

        Return strRangeString
    End Function

    ''' <summary>
    ''' Pending new or deleted images or any pricing-history edit count as changes before the base
    ''' form's own check is consulted; m_ImageControl must already exist.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If Me.m_ImageControl.GetNewImages IsNot Nothing Then
                If Me.m_ImageControl.GetNewImages.Count > 0 Then Return True
            End If
            If Me.m_ImageControl.GetDeleteImages IsNot Nothing Then
                If Me.m_ImageControl.GetDeleteImages.Count > 0 Then Return True
            End If

            If Me.HasChangesPricingHistory Then
                Return True
            End If

            Return MyBase.HasChanges
        End Get
    End Property

    ''' <summary>
    ''' False until the pricing controller has been created by a load.
    ''' </summary>
    Private ReadOnly Property HasChangesPricingHistory As Boolean
        Get
            If Me.m_treePricingHistory IsNot Nothing AndAlso Me.m_treePricingHistory.HasChanges Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property
    ''' <summary>
    ''' Including HasChanges lets edits to only images or pricing history still trigger a save.
    ''' </summary>
    Protected Overrides Function SaveDetails_NeedToSave() As Boolean
        Return MyBase.SaveDetails_NeedToSave() OrElse Me.HasChanges
    End Function
    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        Return MyBase.SaveDetails_ValidateCustomData()
    End Function

    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        Return MyBase.SaveDetails_AfterSave()
    End Function


End Class
