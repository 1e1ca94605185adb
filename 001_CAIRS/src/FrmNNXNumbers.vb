' Two list forms show the numbers of one number plan: FrmNumberPlanAssignedNumbers in a single
' grid band, and FrmNumberPlanAvailableNumbers as number ranges with their available numbers in a
' child band. Each is a FrmGenericListDetails built from an action set key and caption, and each
' keeps a NumberPlanHelper made from the plan's main table, which the caller passes in.
' CreateTreeController shapes the grid bands. Once data has loaded, LoadList_AfterDataLoaded looks
' up the number columns by field name and has the helper apply its mask to them, then hands back
' to the base.
Imports Unique
Imports Unique.DTO
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports CAIRS.My.Resources
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports RefreshHandler = CAIRS.FrmGenericEditMain.RefreshHandler


Public Class FrmNumberPlanAssignedNumbers
  Inherits FrmGenericListDetails
  Private m_helper As NumberPlanHelper
  Public Sub New(ByVal displayOptions As Long, ByVal dtDialPlanMain As DataTable)
    MyBase.New(New UniqueActionSet("NumberPlanListing.LIST.Assigned", Nothing, Nothing, Nothing, Nothing, "Assigned Numbers"), True, True)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    ' The helper is used by LoadList_AfterDataLoaded, so it must be set here, in the constructor,
    ' before any list load finishes.
    m_helper = New NumberPlanHelper(dtDialPlanMain)
  End Sub
  Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
    Dim treeController = MyBase.CreateTreeController(grid, p_actionSet)

    treeController.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True
    Return treeController
  End Function
  Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
    ' Masking runs after every load and before the base's own after-load step, so each reload of
    ' the grid gets the mask again.
    m_helper.ApplyMaskToGridCol(Me.GridColInNumbers(Table.DirectoryNumberAssigned.AdditionalFields.Directory_Number))

    Return MyBase.LoadList_AfterDataLoaded()
  End Function
#Region "Grid"
  ''' <summary>
  ''' Grid band with for Number Ranges still unaccessed
  ''' </summary>
  Private ReadOnly Property GridRangeBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
    Get
      Return m_treeController.PrimaryBand.GridBand
    End Get
  End Property
  ''' <summary>
  ''' Grid band for Numbers opened
  ''' </summary>
  Private ReadOnly Property GridNumberBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
    Get
      Return Me.m_treeController.PrimaryBand.GridBand
    End Get
  End Property
  Private ReadOnly Property GridColInNumbers(ByVal whichField As Table.DirectoryNumberAssigned.AdditionalFields) As Infragistics.Win.UltraWinGrid.UltraGridColumn
    Get
      ' Columns are found by the enum member's name, so Directory_Number looks up the column keyed
      ' "Directory_Number". The enum names must therefore match the grid column keys.
      Return Me.GridNumberBand.Columns.Item(whichField.ToString)
    End Get
  End Property

#End Region
End Class


Public Class FrmNumberPlanAvailableNumbers
  Inherits FrmGenericListDetails
  Private m_helper As NumberPlanHelper
  Public Sub New(ByVal displayOptions As Long, ByVal dtDialPlanMain As DataTable)
    MyBase.New(New UniqueActionSet("NumberPlanListing.LIST.Range", Nothing, Nothing, Nothing, Nothing, "Available Numbers"), True, True)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    m_helper = New NumberPlanHelper(dtDialPlanMain)
  End Sub
  Private m_childBandNumbers As ZenleMexBand
  Protected Overrides Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
    Dim treeController = MyBase.CreateTreeController(grid, p_actionSet)

    treeController.PrimaryBand.BandCaption = "Number Ranges"
    treeController.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True
    ' The primary band holds the number ranges. Setting SearchByChildBand on it and adding the
    ' child band below puts the available numbers as a second level under each range row.
    treeController.PrimaryBand.SearchByChildBand = True

    Dim actionSet = New UniqueActionSet("NumberPlanListing.LIST", Nothing, Nothing, Nothing, Nothing, Nothing)
    ' The child band gets its own action set key and is kept in m_childBandNumbers, which
    ' GridNumberBand reads. Until this method has run, that property has no band to return.
    m_childBandNumbers = treeController.PrimaryBand.AddChildBand(New UniqueActionSet("NumberPlanListing.LIST.Available", Nothing, Nothing, Nothing, Nothing, Nothing), False)
    m_childBandNumbers.BandCaption = "Available Numbers"
    ' Four columns of the range row become the child band's parent-row search columns: the plan
    ' GUID (given the extra name "GUID"), start number, end number and number type.
    m_childBandNumbers.ParentRowSearchColumns.Add(New UniqueModelStateItem(Schema.NumberPlanRangeOverview.Fields.NumberPlanGUID.ToString, "GUID"))
    m_childBandNumbers.ParentRowSearchColumns.Add(New UniqueModelStateItem(Schema.NumberPlanRangeOverview.Fields.Start_Number.ToString))
    m_childBandNumbers.ParentRowSearchColumns.Add(New UniqueModelStateItem(Schema.NumberPlanRangeOverview.Fields.End_Number.ToString))
    m_childBandNumbers.ParentRowSearchColumns.Add(New UniqueModelStateItem(Schema.NumberPlanRangeOverview.Fields.Number_Type.ToString))

    Return treeController
  End Function
  Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
    ' Directory_Number lives in the child band, while start and end numbers come from the range
    ' band. The two range columns pass True as the helper's second argument; the number column
    ' does not.
    Me.m_helper.ApplyMaskToGridCol(Me.GridColInNumbers(Schema.NumberPlanListing.Fields.Directory_Number))
    Me.m_helper.ApplyMaskToGridCol(Me.GridColInRange(Schema.NumberPlanRangeOverview.Fields.start_number), True)
    Me.m_helper.ApplyMaskToGridCol(Me.GridColInRange(Schema.NumberPlanRangeOverview.Fields.end_number), True)

    Return MyBase.LoadList_AfterDataLoaded()
  End Function
#Region " Grid "

  Private ReadOnly Property GridRangeBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
    Get
      Return m_treeController.PrimaryBand.GridBand
    End Get
  End Property
  Private ReadOnly Property GridNumberBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
    Get
      ' Unlike the assigned form, the numbers band here is the child band made in
      ' CreateTreeController, not the primary band.
      Return Me.m_childBandNumbers.GridBand
    End Get
  End Property
  Private ReadOnly Property GridColInNumbers(ByVal whichField As Schema.NumberPlanListing.Fields) As Infragistics.Win.UltraWinGrid.UltraGridColumn
    Get
      Return Me.GridNumberBand.Columns.Item(whichField.ToString)
    End Get
  End Property
  Private ReadOnly Property GridColInRange(ByVal whichField As Schema.NumberPlanRangeOverview.Fields) As Infragistics.Win.UltraWinGrid.UltraGridColumn
    Get
      Return Me.GridRangeBand.Columns.Item(whichField.ToString)
    End Get
  End Property

#End Region
End Class
