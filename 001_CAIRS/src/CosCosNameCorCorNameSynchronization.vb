''' <summary>
''' Keeps a code column and its name column in step on the first row of an AddModifyDisplayControl
''' grid, once for the COS pair and once for the COR pair. The constructor maps four logical keys to
''' grid column keys and subscribes to the grid's AfterCellUpdate. When one of those columns
''' changes, the handler looks up the edited value in the drop-down table of the pair's code column
''' and writes the matching value, or DBNull, into the partner cell. A flag stops the handler from
''' reacting to its own write. Dispose removes the subscription, so until it runs the grid keeps
''' calling this object.
''' </summary>
Friend Class CosCosNameCorCorNameSynchronization
    Implements IDisposable
    ''' <summary>
    ''' These four keys are fixed and distinct, so the Add calls in the constructor cannot hit a
    ''' duplicate key; only the values, which are grid column keys, come from the caller.
    ''' </summary>
    Private Const COS As String = "COS"
    Private Const COSNAME As String = "COSNAME"
    Private Const COR As String = "COR"
    Private Const CORNAME As String = "CORNAME"
    ''' <summary>
    ''' True while the handler writes the partner cell. That write raises AfterCellUpdate again, and
    ''' without the flag the code and name cells would keep rewriting each other.
    ''' </summary>
    Private m_processingUpdate As Boolean = False
    ''' <summary>
    ''' Uses Guid.Empty as the switch and no grid table.
    ''' </summary>
    Public Sub New(amc As AddModifyDisplayControl, cosColKey As String, cosNameColKey As String, corColKey As String, corNameColKey As String)
        Me.New(amc, cosColKey, cosNameColKey, corColKey, corNameColKey, Guid.Empty)
    End Sub

    Public Sub New(amc As AddModifyDisplayControl, cosColKey As String, cosNameColKey As String, corColKey As String, corNameColKey As String, switchGuid As Guid)
        Me.New(amc, cosColKey, cosNameColKey, corColKey, corNameColKey, switchGuid, Nothing)
    End Sub

    ''' <summary>
    ''' Setting SwitchGuid runs HandleSwitchChanged before the grid handler is attached.
    ''' </summary>
    Public Sub New(amc As AddModifyDisplayControl, cosColKey As String, cosNameColKey As String, corColKey As String, corNameColKey As String, switchGuid As Guid, gridTable As DataTable)
        Me.SwitchGuid = switchGuid
        Me.m_managedAmc = amc
        AddHandler ManagedAmc.TheGrid.AfterCellUpdate, AddressOf ManagedAmc_AfterCellUpdate
        Me.m_updatableFlds = New Dictionary(Of String, String)()
        Me.UpdateDatableFields.Add(COS, cosColKey)
        Me.UpdateDatableFields.Add(COSNAME, cosNameColKey)
        Me.UpdateDatableFields.Add(COR, corColKey)
        Me.UpdateDatableFields.Add(CORNAME, corNameColKey)
        Me.m_managedGridTable = gridTable
    End Sub

    Private Sub HandleSwitchChanged()
        'Nothing
    End Sub

    ''' <summary>
    ''' Runs after any grid cell update but acts only on the four mapped columns, and always on grid
    ''' row 0. Example: editing the COS name cell filters the COS drop-down table on the schema
    ''' ValueKey column and copies that row's "ValueKEY" into the COS cell. Editing the COS cell
    ''' does the reverse lookup.
    ''' </summary>
    Private Sub ManagedAmc_AfterCellUpdate(ByVal sender As [Object], ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs)
        Dim colKey As String = e.Cell.Column.Key
        ' Because the column is one of the four mapped values, exactly one branch below assigns
        ' the lookup columns.
        If Not UpdateDatableFields.ContainsValue(colKey) Then 'Not a field for which we should do the processing
            Return
        End If
        If m_processingUpdate = True Then 'prevent reentrant updates
            Return
        End If
        ' Cleared in Finally, so an early Return or an exception still lets later edits be
        ' processed.
        m_processingUpdate = True
        Try
            Dim value As Object = e.Cell.Value
            Dim destField As String = String.Empty
            Dim drMatches As DataRow() = Nothing

            Dim uniqueIdColKey As String = String.Empty
            Dim differentIdColKey As String = String.Empty
            Dim dropDownTableName As String = String.Empty

            ' Both directions of a pair search the drop-down table of the code column; only the
            ' filter column and the read column swap.
            If colKey = UpdateDatableFields(COSNAME) Then
                dropDownTableName = Displays.DropDownTableName(UpdateDatableFields(COS))
                differentIdColKey = Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.ValueKey.ToString() 'The COS key col from the COS table
                destField = UpdateDatableFields(COS) 'the COS col in the set.
                uniqueIdColKey = "ValueKEY" 'The name of the ID col in the underlying COS-Name table.
            ElseIf colKey = UpdateDatableFields(CORNAME) Then
                dropDownTableName = Displays.DropDownTableName(UpdateDatableFields(COR))
                differentIdColKey = Unique.CAIRS.Common.Schema.SwitchClassOfRestriction.Fields.ValueKey.ToString() 'The COR key col from the COR table
                destField = UpdateDatableFields(COR)
                uniqueIdColKey = "ValueKEY"
            ElseIf colKey = UpdateDatableFields(COS) Then
                dropDownTableName = Displays.DropDownTableName(UpdateDatableFields(COS))
                differentIdColKey = "ValueKEY"
                destField = UpdateDatableFields(COSNAME)
                uniqueIdColKey = Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.ValueKey.ToString()
            ElseIf colKey = UpdateDatableFields(COR) Then
                dropDownTableName = Displays.DropDownTableName(UpdateDatableFields(COR))
                differentIdColKey = "ValueKEY"
                destField = UpdateDatableFields(CORNAME)
                uniqueIdColKey = Unique.CAIRS.Common.Schema.SwitchClassOfRestriction.Fields.ValueKey.ToString()
            End If
            Try
                ' The partner's drop-down is loaded first so that its table is present in
                ' DisplayData for the Select below. On failure an error form is shown and the
                ' partner cell is left unchanged.
                ManagedAmc.LoadDropDown(ManagedAmc.TheGrid.Rows(0).Cells(destField), False)
            Catch ex As System.Exception
                Dim uabel As New Exception(String.Format("Upable to load drop-down for {0}.", destField), ex)
                DisplayMessage.ShowErrorForm(Nothing, uabel)
                Return
            End Try
            Try
                ' Builds a filter such as Col='a''b' for the value a'b. Single quotes are doubled
                ' so the literal stays closed.
                drMatches = m_managedAmc.DisplayData.Tables(dropDownTableName).Select(Convert.ToString(differentIdColKey & "='") & Convert.ToString(value).Replace("'", "''") & "'")
            Catch ex As System.Data.InvalidExpressionException
                drMatches = Nothing
            Catch ex As System.FormatException
                drMatches = Nothing
            End Try

            ' When several rows match, only the first is used; when none match, the partner is set
            ' to DBNull.
            If Not drMatches Is Nothing AndAlso drMatches.Length > 0 Then
                ManagedAmc.TheGrid.Rows(0).Cells(destField).Value = drMatches(0)(uniqueIdColKey)
            Else
                ManagedAmc.TheGrid.Rows(0).Cells(destField).Value = System.DBNull.Value
            End If
            ' Returns focus to the edited cell after the partner cell has been written.
            ManagedAmc.TheGrid.ActiveCell = ManagedAmc.TheGrid.Rows(0).Cells(colKey)
        Finally
            m_processingUpdate = False
        End Try
    End Sub


    ''' <summary>
    ''' Set by the constructor; Nothing when one of the shorter constructors is used.
    ''' </summary>
    Public ReadOnly Property ManagedGridTable As DataTable
        Get
            Return m_managedGridTable
        End Get
    End Property


    Public ReadOnly Property ManagedAmc As AddModifyDisplayControl
        Get
            Return m_managedAmc
        End Get
    End Property

    ''' <summary>
    ''' Every assignment, including the one in the constructor, calls HandleSwitchChanged.
    ''' </summary>
    Public Property SwitchGuid As Guid
        Get
            Return m_switchGuid
        End Get
        Set(ByVal value As Guid)
            m_switchGuid = value
            HandleSwitchChanged()
        End Set
    End Property

    ''' <summary>
    ''' Maps COS, COSNAME, COR and CORNAME to grid column keys; Nothing after Dispose.
    ''' </summary>
    Public ReadOnly Property UpdateDatableFields As Dictionary(Of String, String)
        Get
            Return m_updatableFlds
        End Get
    End Property
#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag is set before cleanup, so repeated Dispose calls do nothing.
        If Not Me.disposedValue Then
            Me.disposedValue = True
            If disposing Then
                ' Detaching the handler stops the grid from calling into this object after
                ' disposal.
                RemoveHandler ManagedAmc.TheGrid.AfterCellUpdate, AddressOf ManagedAmc_AfterCellUpdate
                If UpdateDatableFields IsNot Nothing Then
                    UpdateDatableFields.Clear()
                    m_updatableFlds = Nothing
                End If
            End If
        End If
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
    Private m_managedGridTable As DataTable
    Private m_managedAmc As AddModifyDisplayControl
    Private m_switchGuid As Guid
    Private m_updatableFlds As Dictionary(Of String, String)
End Class
