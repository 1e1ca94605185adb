''' <summary>
''' Declares what a form supplies to code that drives it: view setup, its Infragistics grid, icons
''' for action items, actions run by key, data loading and refreshing, and two capability flags.
''' </summary>
Public Interface IMenuForm
    ''' <summary>
    ''' testOnly defaults to False when omitted.
    ''' </summary>
    Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
    Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
    Function GetImageListForActionItems() As System.Windows.Forms.ImageList
    Sub DoAction(ByVal actionKey As String)
    Sub SetDefaultActions()
    Sub LoadData()
    Sub RefreshData()
    ReadOnly Property LoadDataOnFormLoad() As Boolean
    ReadOnly Property PrintingSupported() As Boolean
End Interface
