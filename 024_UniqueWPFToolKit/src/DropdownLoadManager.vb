' Fetches one page of dropdown items for a combo box in the background, then runs a second
' background pass to work out the page count, and feeds both results into a paged list. LoadAsync
' records the combo text and the list's current page. The item worker uses that snapshot for its
' query. Its results are applied, and the total-pages worker started, only while the snapshot
' still matches the live text and page. Each helper property stays set until its completion
' handler clears it, so starting the same loader again before then throws. The class is also the
' progress view for both workers and drives the list's progress label.
Imports Unique.Base
Imports Unique.CoreBase.MVPBase
Imports Unique.Utilities
Imports W = System.Windows

Friend Class DropdownLoadManager
    Implements IProgressView

    ''' <summary>
    ''' One string serves as both the lookup key for the list query and the header caption shown
    ''' once items arrive.
    ''' </summary>
    Public Sub New(p_cboInput As BOUserComboBox, p_pagedList As PagedList, p_keyAndCaption As String, p_translatedValue As ITranslatedPropertyDetail, p_isSuggested As Boolean)
        CboInput = p_cboInput
        LstPaged = p_pagedList
        FinalCaption = p_keyAndCaption
        ListKey = p_keyAndCaption
        TranslatedValue = p_translatedValue
        IsSuggested = p_isSuggested
    End Sub
    Private Property CboInput As BOUserComboBox
    Private Property LstPaged As PagedList
    Private Property FinalCaption As String
    Private Property ListKey As String
    Private Property TranslatedValue As ITranslatedPropertyDetail
    Private Property SearchText As String
    Private Property IsSuggested As Boolean
    Private Property PageNumber As Integer
    ''' <summary>
    ''' Sent to both the item query and the page-count query, so changing it between calls changes
    ''' both consistently.
    ''' </summary>
    Public Property PageSize As Short = 5
    Public Sub LoadAsync()
        'copy these over so we can see when something weird happens. We'll also know the intentions of the load
        SearchText = CboInput.Text 'need to send these over
        PageNumber = LstPaged.PageNumber
        LoadDropdownAsync()
    End Sub
#Region "Load Dropdown"
    Private Sub LoadDropdownAsync()
        CreateDropHelper()
        DropLoader.BeginProcess(Nothing, True)
    End Sub

#Region "drop loader"
    Private Property DropLoader As AsyncPresenterHelper
    Private Sub CreateDropHelper()
        ' DropLoader is cleared only in DropLoader_AfterRunWorkerCompleted, so a second LoadAsync
        ' while an item load is running lands here.
        If DropLoader IsNot Nothing Then Throw New ApplicationException("Cannot start the same async process multiple times before completion.")
        DropLoader = New AsyncPresenterHelper(Me)
        AddHandler DropLoader.DoWork, AddressOf DropLoader_DoWork
        AddHandler DropLoader.RunWorkerCompletedSuccessfully, AddressOf DropLoader_RunWorkerCompletedSuccessfully
        AddHandler DropLoader.AfterRunWorkerCompleted, AddressOf DropLoader_AfterRunWorkerCompleted
    End Sub

    Private Sub DropLoader_DoWork(sender As Object, e As AsyncDoWorkEventArgs)
        e.AsyncHelper.ReportProgress("Loading ...")
        Dim coll As IEnumerable(Of Base.IKeyValue) = Nothing
        Dim success As Boolean = False
        success = TranslatedValue.GetListIfNeeded(coll, ListKey, PageNumber, PageSize, SearchText, IsSuggested)
        e.Result = coll 'always set this
    End Sub

    Private Sub DropLoader_RunWorkerCompletedSuccessfully(sender As Object, e As AsyncCompletedEventArgs)
        ' A null result leaves the list showing whatever it had before.
        Dim coll As IEnumerable(Of Base.IKeyValue) = DirectCast(e.Result, IEnumerable(Of Base.IKeyValue))
        If coll Is Nothing Then Return
        'only set the list if this load is still current
        If SearchResultsInvalidated() Then Return
        LstPaged.DataSource = coll
        LstPaged.HeaderCaption = FinalCaption
    End Sub

    ''' <summary>
    ''' Runs whether or not the work succeeded. If the text or page has moved on, the helper is
    ''' released and no page total is computed for stale terms.
    ''' </summary>
    Private Sub DropLoader_AfterRunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If SearchResultsInvalidated() Then
            DropLoader = Nothing
            Return
        End If
        CreateTotalHelper()
        ' DropLoader is released before the total worker starts, so a new item load may begin
        ' while totals are still being calculated.
        DropLoader = Nothing
        Me.TotalLoader.BeginProcess(Nothing, True)
    End Sub

    ''' <summary>
    ''' For example, with a snapshot of "ab" on page 2, a combo now reading "abc" or a list now on
    ''' page 3 returns True.
    ''' </summary>
    Private Function SearchResultsInvalidated() As Boolean
        If CboInput.Text <> SearchText Then Return True 'search terms are different
        If LstPaged.PageNumber <> PageNumber Then Return True 'they are paging so do not set
        Return False 'we can proceed to set the list
    End Function
#End Region

#Region "Total Helper"
    Private Property TotalLoader As AsyncPresenterHelper
    Private Sub CreateTotalHelper()
        If TotalLoader IsNot Nothing Then Throw New ApplicationException("Cannot start the same async process multiple times before completion.")
        TotalLoader = New AsyncPresenterHelper(Me)
        AddHandler TotalLoader.DoWork, AddressOf TotalLoader_DoWork
        AddHandler TotalLoader.RunWorkerCompletedSuccessfully, AddressOf TotalLoader_RunWorkerCompletedSuccessfully
        AddHandler TotalLoader.AfterRunWorkerCompleted, AddressOf TotalLoader_AfterRunWorkerCompleted
    End Sub

    Private Sub TotalLoader_DoWork(sender As Object, e As AsyncDoWorkEventArgs)
        e.AsyncHelper.ReportProgress("Calculating total pages ...")
        Dim coll As IEnumerable(Of Base.IKeyValue) = Nothing
        Dim totpag As Integer = TranslatedValue.GetTotalPages(PageSize, SearchText, IsSuggested)
        e.Result = totpag 'always set this
    End Sub

    Private Sub TotalLoader_RunWorkerCompletedSuccessfully(sender As Object, e As AsyncCompletedEventArgs)
        ' Only the search text is compared here, because the total depends on the text and page
        ' size, not on which page is showing.
        If CboInput.Text <> SearchText Then Return
        LstPaged.TotalPages = ConvHelper.TryInteger(e.Result)
    End Sub

    Private Sub TotalLoader_AfterRunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        TotalLoader = Nothing
    End Sub

#End Region

    ''' <summary>
    ''' The four IProgressView members route worker progress to the paged list's progress label.
    ''' </summary>
    Private Sub BeginProcess() Implements IProgressView.BeginProcess
        LstPaged.lblProgress.Visibility = W.Visibility.Visible
    End Sub
    Private Sub EndProcess() Implements IProgressView.EndProcess
        LstPaged.lblProgress.Visibility = W.Visibility.Hidden
    End Sub

    ''' <summary>
    ''' The label is made visible here as well, so the message shows even if the label was hidden.
    ''' </summary>
    Private Sub ShowError(ex As Exception) Implements IProgressView.ShowError
        LstPaged.lblProgress.Visibility = W.Visibility.Visible
        LstPaged.lblProgress.Text = $"Error loading dropdown: {ex.Message}"
    End Sub

    Private Sub UpdateProgress(progressText As String) Implements IProgressView.UpdateProgress
        LstPaged.lblProgress.Text = progressText
    End Sub

#End Region


End Class
