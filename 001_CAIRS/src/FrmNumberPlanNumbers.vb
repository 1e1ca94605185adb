' List form that shows a number plan's ranges and, under each range, the numbers it holds. The
' generic base loads the ranges through the NumberPlanListing.LIST.Range action.
' CreateTreeController adds a child band driven by NumberPlanListing.LIST and searched with values
' from the parent range row. After data loads, plans of the Standard dial plan type get the
' display form of the directory mask on their number columns, so DialPlanType has to be set before
' the list loads.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class FrmNumberPlanNumbers
    Inherits CAIRS.FrmGenericListDetails

    Private m_helper As NumberPlanHelper
    Private m_childBandNumbers As CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
    Private m_dialPlanType As Unique.DTO.Table.NumberPlanMain.DialPlanType

    ''' <summary>
    ''' The plan table only feeds the helper, which reads the directory mask from its first row when
    ''' masks are applied after loading.
    ''' </summary>
    Public Sub New(ByVal displayOptions As Long, ByVal dtNumberPlanMain As DataTable)
        MyBase.New(New CAIRS.ControlUtilities.Generic.UniqueActionSet("NumberPlanListing.LIST.Range", Nothing, Nothing, Nothing, Nothing, "All Numbers"), True, True)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.m_helper = New NumberPlanHelper(dtNumberPlanMain)
    End Sub

    Protected Overrides Function CreateTreeController( _
                                    ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                    ByVal p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

        Dim treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController = _
            MyBase.CreateTreeController(grid, p_actionSet)

        treeController.PrimaryBand.BandCaption = "Number Ranges"
        treeController.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True
        treeController.PrimaryBand.SearchByChildBand = True

        With New CAIRS.ControlUtilities.Generic.UniqueActionSet("NumberPlanListing.LIST", Nothing, Nothing, Nothing, Nothing, Nothing)
            ' Child rows are looked up with the parent range row's NumberPlanGUID, passed as GUID,
            ' plus its Start_Number and End_Number, tying each lookup to that range's plan and
            ' bounds.
            Me.m_childBandNumbers = treeController.PrimaryBand.AddChildBand( _
                New CAIRS.ControlUtilities.Generic.UniqueActionSet("NumberPlanListing.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), False)

            With Me.m_childBandNumbers
                .BandCaption = "Numbers In Number Plan"
                .ParentRowSearchColumns.Add(New UniqueModelStateItem(NumberPlanRangeOverview.Fields.NumberPlanGUID.ToString, "GUID"))
                .ParentRowSearchColumns.Add( _
                    New UniqueModelStateItem(NumberPlanRangeOverview.Fields.Start_Number.ToString))
                .ParentRowSearchColumns.Add( _
                                New UniqueModelStateItem(NumberPlanRangeOverview.Fields.End_Number.ToString))
            End With
        End With

        Return treeController

    End Function

    ''' <summary>
    ''' Masks are applied only for the Standard type; any other type keeps unmasked columns. Both
    ''' paths return True, so this step never fails the load. The default mask form shows every mask
    ''' digit as #.
    ''' </summary>
    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        'check the dialpan type to work out which numbers to display
        If Me.m_dialPlanType = Unique.DTO.Table.NumberPlanMain.DialPlanType.Standard Then
            m_helper.ApplyMaskToGridCol(Me.GridColInNumbers(NumberPlanListing.Fields.Directory_Number))
            m_helper.ApplyMaskToGridCol(Me.GridColInRange(NumberPlanRangeOverview.Fields.Start_Number))
            m_helper.ApplyMaskToGridCol(Me.GridColInRange(NumberPlanRangeOverview.Fields.End_Number))

            Return True
        End If

        Return True
    End Function

    ''' <summary>
    ''' Write-only and must be set before the list loads, because LoadList_AfterDataLoaded reads it
    ''' to decide on masking.
    ''' </summary>
    Protected Friend WriteOnly Property DialPlanType() As Unique.DTO.Table.NumberPlanMain.DialPlanType
        Set(ByVal value As Unique.DTO.Table.NumberPlanMain.DialPlanType)
            Me.m_dialPlanType = value
        End Set
    End Property

    Private ReadOnly Property GridRangeBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
        Get
            Return Me.m_treeController.PrimaryBand.GridBand
        End Get
    End Property

    Private ReadOnly Property GridNumberBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
        Get
            Return Me.m_childBandNumbers.GridBand
        End Get
    End Property

    ''' <summary>
    ''' Looks up columns by enum member name in the child numbers band; GridColInRange does the same
    ''' in the primary range band.
    ''' </summary>
    Private ReadOnly Property GridColInNumbers(ByVal whichField As NumberPlanListing.Fields) As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Get
            Return Me.GridNumberBand.Columns(whichField.ToString)
        End Get
    End Property

    Private ReadOnly Property GridColInRange(ByVal whichField As NumberPlanRangeOverview.Fields) As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Get
            Return Me.GridRangeBand.Columns(whichField.ToString)
        End Get
    End Property

End Class
