' Links one UltraWinDataSource row to the DataRow that supplies its values and to the grid row
' that displays it, and reads cell values according to the DataRow's state. The constructor stores
' the manager in the data row's Tag, which ParentRowManager later reads to walk up the hierarchy.
' Assigning RelatedDataRow snapshots the current values into a detached row so HasChanges can
' compare against them. A child band's record count must be recorded with InitializeChildRowData
' before ChildRowCount is read, and SetRelatedGridRow must be called before UnDeleteRow.
' FinalizeAdd commits the band's pending new row into the band's primary table.
Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.GridTreeController
Imports UltraWinGrid = Infragistics.Win.UltraWinGrid

Namespace ControlUtilities.GridTreeController
  ''' <summary>
  ''' Associates a specific row of a band with the datarow that it contains
  ''' </summary>
  ''' <remarks>One UniqueRowManager exists for each kind of display row.
  ''' In most cases there will be only one data row associated with a UniqueRowManager,
  ''' but there can be several.</remarks>
  Public Class UniqueRowManager
    Implements System.IConvertible

#Region " Members "

    Protected m_relatedDataRow As System.Data.DataRow
    ''' <summary>
    ''' Detached row made from the band's primary table that holds the values captured at the last
    ''' snapshot; Nothing while no DataRow is related.
    ''' </summary>
    Protected m_copyOfInitialValues As DataRow
    Protected m_relatedBand As ZenleMexBand
    Protected m_relatedUltraDataRow As UltraDataRow
    ''' <summary>
    ''' When this is not Nothing, the Item getters return Nothing for every column instead of
    ''' reading the DataRow.
    ''' </summary>
    Protected m_loadDataException As System.Exception
    ''' <summary>
    ''' Keyed by child ZenleMexBand, holding that band's expected record count. A band that is
    ''' absent from the table counts as not initialized.
    ''' </summary>
    Protected m_hstChildRowCount As Hashtable
    ''' <summary>
    ''' Assigned only through SetRelatedGridRow, after it checks that the grid row refers back to
    ''' this manager.
    ''' </summary>
    Private m_gridRow As UltraWinGrid.UltraGridRow

#End Region

    Public Sub New(ByVal p_relatedBand As ZenleMexBand, _
                    ByVal p_relatedUltraDataRow As UltraDataRow)

      m_relatedBand = p_relatedBand
      m_relatedUltraDataRow = p_relatedUltraDataRow
      If (Not m_relatedUltraDataRow Is Nothing) Then
        ' Storing the manager in Tag lets code that holds only the data row find its manager;
        ' ParentRowManager depends on this to reach the parent row's manager.
        m_relatedUltraDataRow.Tag = Me
      End If
    End Sub

#Region "Properties"

    ''' <summary>
    ''' Get the data stored in the specified Column for the data row
    ''' related to this manager.
    ''' </summary>
    ''' <param name="relatedUltraDataColumn"></param>
    Default Public Overloads ReadOnly Property Item(ByVal relatedUltraDataColumn As UltraDataColumn) As Object
      Get
        Dim strColumnName As String = relatedUltraDataColumn.Key
        Return Me.Item(strColumnName)
      End Get
    End Property
    ''' <summary>
    ''' Get the data stored in the specified Column for the data row
    ''' related to this manager.
    ''' </summary>
    ''' <param name="originalColumnName"></param>
    Default Public ReadOnly Overloads Property Item(ByVal originalColumnName As String) As Object
      Get
        ' The column is looked up by name in the band's primary table and its ordinal is applied
        ' to the related DataRow, so the name must exist in that table and both tables must share
        ' column order.
        Dim colIndex As Integer = Me.RelatedBand.PrimaryDataTable.Columns(originalColumnName).Ordinal
        Return Me.Item(colIndex)
      End Get
    End Property

    ''' <summary>
    ''' Get the data stored in the specified Column for the data row
    ''' related to this manager.
    ''' </summary>
    ''' <param name="columnIndex"></param>
    Default Friend ReadOnly Overloads Property Item(ByVal columnIndex As Integer) As Object
      Get
        Try
          If Me.LoadDataException IsNot Nothing Then Return Nothing

          'Retrieve the related DataRow object
          If Me.RelatedDataRow.RowState = Data.DataRowState.Deleted Then
            Dim o As Object
            o = Me.RelatedDataRow(columnIndex, Data.DataRowVersion.Original)
            Return o

          ElseIf Me.RelatedDataRow.RowState = Data.DataRowState.Detached Then
            If Me.RelatedDataRow.HasVersion(DataRowVersion.Proposed) = True Then
              Dim o As Object
              o = Me.RelatedDataRow(columnIndex, Data.DataRowVersion.Proposed)
              Return o
            Else
              Return Nothing
            End If

          Else
            ' Any other state reads the row's default version.
            Return Me.RelatedDataRow(columnIndex)
          End If

        Catch ex As System.Exception
          Throw ex
        End Try
      End Get
    End Property


    '''<summary>
    '''Return the number of child rows that are currently associated 
    '''with the UniqueManage
    '''</summary>
    '''<remarks></remarks>
    Public Overloads ReadOnly Property ChildRowCount(ByVal childBand As ZenleMexBand) As Integer
      Get
        ' An uninitialized band raises NullReferenceException instead of yielding zero, so callers
        ' should test IsChildRowDataInitialized first.
        If (Not Me.IsChildRowDataInitialized(childBand)) Then
          Throw New System.NullReferenceException("The child band has not been initialized for this parent row")
        End If
        Return CType(m_hstChildRowCount.Item(childBand), Integer)
      End Get
    End Property

    ''' <summary>
    ''' Does nothing unless counts exist and this band has one. Otherwise it empties the child
    ''' collection under this row, drops the band's count so IsChildRowDataInitialized turns False,
    ''' sets the collection count to one and raises a list reset so bound controls re-read it. The
    ''' count entry is removed before SetCount, so anything reacting to the count change already
    ''' sees the band as uninitialized.
    ''' </summary>
    Public Sub ClearChildRowData(ByVal childBand As ZenleMexBand)
      If Not (Me.m_hstChildRowCount Is Nothing) Then
        If Me.m_hstChildRowCount.Contains(childBand) Then
          With Me.RelatedUltraDataRow.GetChildRows(childBand.RelatedUltraDataBand)
            .Clear()
            Me.m_hstChildRowCount.Remove(childBand)
            .SetCount(1, True)
            .NotifyListReset()
          End With
        End If
      End If
    End Sub

    Public Function GetChildRowCollection(ByVal childBand As ZenleMexBand) As UltraDataRowsCollection
      Return Me.RelatedUltraDataRow.GetChildRows(childBand.RelatedUltraDataBand)
    End Function


    Public ReadOnly Property ColumnExists(ByVal columnName As String) As Boolean
      Get
        Return (Me.RelatedBand.PrimaryDataTable.Columns.Contains(columnName))
      End Get
    End Property

    ''' <summary>
    ''' Compares the snapshot taken by RememberCurrentValuesAsInitialValues with the row's present
    ''' values, column by column over the band's primary table, and stops at the first difference.
    ''' </summary>
    Public Function HasChanges() As Boolean
      If m_copyOfInitialValues Is Nothing OrElse _
         Me.RelatedDataRow Is Nothing Then Return False
      ' Rows with neither a Proposed nor a Current version, such as deleted rows that keep only
      ' the Original one, count as unchanged.
      If Not Me.RelatedDataRow.HasVersion(DataRowVersion.Proposed) AndAlso _
        Not Me.RelatedDataRow.HasVersion(DataRowVersion.Current) Then
        Return False
      End If

      Dim dtHost As DataTable = Me.RelatedBand.PrimaryDataTable
      For Each dc As DataColumn In dtHost.Columns
        ' Values are compared as text, so DBNull and an empty string both give empty text and
        ' count as equal, and 5 stored as an Integer matches "5" stored as a String.
        If m_copyOfInitialValues(dc).ToString <> RelatedDataRow(dc.Ordinal).ToString Then
          Return True
        End If
      Next
      Return False
    End Function

    Public Property LoadDataException() As Exception
      Get
        Return Me.m_loadDataException
      End Get
      Set(ByVal Value As Exception)
        m_loadDataException = Value
      End Set
    End Property

    Public Sub InitializeChildRowData(ByVal p_modelState As Unique.Utilities.ModelState, _
                                      ByVal childBand As ZenleMexBand)
      Dim ds As DataSet = p_modelState.HashTable("DataSet")

      Dim intTotalRecordCount As Integer
      ' The model state must hold the loaded DataSet under "DataSet"; the count comes from
      ' "LoadOnDemand_RecordCount" when that entry exists, otherwise from the first table's row
      ' count, so a 25-row table gives 25.
      If p_modelState.HashTable.Contains("LoadOnDemand_RecordCount") Then
        intTotalRecordCount = CType(p_modelState.HashTable("LoadOnDemand_RecordCount"), Integer)
      Else
        intTotalRecordCount = ds.Tables(0).Rows.Count
      End If

      Me.InitializeChildRowData(intTotalRecordCount, childBand)
    End Sub

    Public Sub InitializeChildRowData(ByVal newChildRecordCount As Integer, _
                                      ByVal childBand As ZenleMexBand)
      ' The table is created on first use; storing again for the same band replaces its earlier
      ' count.
      If m_hstChildRowCount Is Nothing Then
        m_hstChildRowCount = New Hashtable
      End If
      m_hstChildRowCount.Item(childBand) = newChildRecordCount
    End Sub

    Public ReadOnly Property IsChildRowDataInitialized(ByVal childBand As ZenleMexBand) As Boolean
      Get
        If m_hstChildRowCount Is Nothing Then
          Return False
        Else
          Return m_hstChildRowCount.Contains(childBand)
        End If
      End Get
    End Property

    ''' <summary>
    ''' The UniqueRowManager related to the row one level up
    ''' the hierarchy
    ''' </summary>
    Public ReadOnly Property ParentRowManager() As UniqueRowManager
      Get
        Dim ultParentDataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow
        ' A top-level row has no parent row and yields Nothing; otherwise the result is whatever
        ' manager that row's constructor stored in its Tag.
        ultParentDataRow = RelatedUltraDataRow.ParentRow
        If ultParentDataRow IsNot Nothing Then
          Return CType(ultParentDataRow.Tag, UniqueRowManager)
        Else
          Return Nothing
        End If
      End Get
    End Property

    Public ReadOnly Property RelatedBand() As ZenleMexBand
      Get
        Return m_relatedBand
      End Get
    End Property

    Public Property RelatedDataRow() As DataRow
      Get
        Return m_relatedDataRow
      End Get
      Set(ByVal Value As DataRow)
        ' Every assignment, including Nothing, retakes the snapshot, so HasChanges measures from
        ' the moment the row was attached.
        m_relatedDataRow = Value
        Me.RememberCurrentValuesAsInitialValues()
      End Set
    End Property

    ''' <summary>
    ''' If the row is deleted or removed, then return true
    ''' </summary>
    Public ReadOnly Property IsRowDeleted() As Boolean
      Get
        ' Detached rows count as deleted too, which includes new rows that FinalizeAdd has not yet
        ' added to the table.
        Return (m_relatedDataRow.RowState = DataRowState.Deleted) OrElse (m_relatedDataRow.RowState = DataRowState.Detached)
      End Get
    End Property

    Public ReadOnly Property RelatedGridRow() As UltraWinGrid.UltraGridRow
      Get
        Return m_gridRow
      End Get
    End Property


    Public ReadOnly Property RelatedUltraDataRow() As UltraDataRow
      Get
        Return m_relatedUltraDataRow
      End Get
    End Property

#End Region

#Region "Methods"


    ''' <summary>
    ''' Copies each column of the band's primary table, or of the row's own table when there is no
    ''' band, into a new row by ordinal position. NewRow only creates that row and it is never added
    ''' to the table, so it serves purely as a value holder. A Nothing DataRow clears the snapshot,
    ''' which makes HasChanges return False.
    ''' </summary>
    Friend Sub RememberCurrentValuesAsInitialValues()
      If m_relatedDataRow Is Nothing Then
        m_copyOfInitialValues = Nothing
        Return
      End If

      Dim dtHost As DataTable
      If Me.RelatedBand IsNot Nothing Then
        dtHost = Me.RelatedBand.PrimaryDataTable
      Else
        dtHost = m_relatedDataRow.Table
      End If

      m_copyOfInitialValues = dtHost.NewRow
      For Each dc As DataColumn In dtHost.Columns
        m_copyOfInitialValues(dc) = m_relatedDataRow(dc.Ordinal)
      Next
    End Sub
    ''' <summary>
    ''' Accepts the grid row only if it refers back to this manager through its Tag or through the
    ''' value of its "Unique.Row.Manager" cell; any other row raises ArgumentException and leaves
    ''' the stored association as it was. Passing the row already stored returns at once.
    ''' </summary>
    Friend Sub SetRelatedGridRow(ByVal gridRow As UltraWinGrid.UltraGridRow)
      If m_gridRow Is gridRow Then Return 'No change

      ' STEP 1
      '
      ' Verify that the Gridrow is associated with this UQRow.
      ' First try to verify using the Tag object;  if that fails
      ' then try the old approach.
      '
      If gridRow.Tag Is Me Then
        m_gridRow = gridRow
        Exit Sub

      ElseIf gridRow.Cells("Unique.Row.Manager").Value Is Me Then
        m_gridRow = gridRow
        Exit Sub

      Else
        Throw New System.ArgumentException("The grid row association for this data row is not valid")
      End If
    End Sub

    Public Sub UnDeleteRow()
      ' RejectChanges rolls the DataRow back to its last accepted values, which undoes a pending
      ' delete; the cached values are reset only afterwards so the UltraDataRow re-reads the
      ' restored values.
      Me.RelatedDataRow.RejectChanges()
      With Me.RelatedGridRow
        .Appearance.FontData.Strikeout = Infragistics.Win.DefaultableBoolean.False
      End With
      Me.RelatedUltraDataRow.ResetCachedValues()

    End Sub

    '''<summary>
    ''' Updates the field value if the table contains the field.
    ''' </summary>
    '''<remarks></remarks>
    Public Sub UpdateFieldIfFound(ByVal fieldName As String,
                                  ByVal newValue As Object)
      ' Columns missing from the band's primary table are skipped without error, so one call can
      ' serve bands with different schemas.
      If Me.RelatedBand.PrimaryDataTable.Columns.Contains(fieldName) = True Then
        Me.RelatedDataRow(fieldName) = newValue
      End If
    End Sub

    '''<summary>
    '''Any command related to the Tree, will connect to “BeforeCellActivate”. 
    '''In the past, the routine checked for the existence of a command on the cell being activated. 
    '''New code must check for the deletion state of the related dataRow.
    '''i.e. if the row is DataRowState.Deleted then the cell is inactive; otherwise, activation is
    '''determined by the column.
    '''this will cause that deleted dataRows do not draw a command and therefore, their linked fields
    ''' do not reflect their value!!!
    '''</summary>
    Friend Overridable Sub BeforeCellActivate(ByVal sender As System.Object, ByVal e As UltraWinGrid.CancelableCellEventArgs)
      ' Activation is reassigned on every activation rather than only disabled, so a cell in a row
      ' that has been undeleted gets its column's activation back.
      If (Me.RelatedDataRow.RowState = DataRowState.Deleted) Then
        e.Cell.Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled
      Else
        e.Cell.Activation = e.Cell.Column.CellActivation
      End If
    End Sub
    ''' <summary>
    ''' Only the band's pending add row is committed; for any other manager this returns True
    ''' without work. A still-detached row is added to the band's primary table: on success the
    ''' pending slot is cleared, the grid row's bold and italic go back to Default and True is
    ''' returned. On failure with showError False it returns False at once; otherwise a
    ''' unique-constraint message clears the grid row's Port_Group_Name cell, the row stays pending
    ''' and bold italic, and False is returned. A row already in a table just clears the pending
    ''' slot.
    ''' </summary>
    Public Function FinalizeAdd(Optional ByVal showError As Boolean = True) As Boolean
      If (Me.RelatedBand.PendingAddRow Is Me) Then
        With Me.RelatedDataRow
          If (.RowState = DataRowState.Detached) Then
            Dim db As Infragistics.Win.DefaultableBoolean = Infragistics.Win.DefaultableBoolean.True
            Try
              Me.RelatedBand.PrimaryDataTable.Rows.Add(Me.RelatedDataRow)
              db = Infragistics.Win.DefaultableBoolean.Default

              If (Me Is Me.RelatedBand.PendingAddRow) Then
                Me.RelatedBand.PendingAddRow = Nothing
              End If

            Catch ex As Exception
              If Not showError Then Return False
              If (ex.Message.Contains("constrained to be unique")) Then
                DisplayMessage.ShowMessage("The value entered already exists.", MsgBoxStyle.Information, Nothing)
                If Not Me.RelatedGridRow Is Nothing Then Me.RelatedGridRow.Cells(Unique.CAIRS.Common.Schema.PortGroup.Fields.Port_Group_Name.ToString).Value = DBNull.Value
              End If 'constrained to be unique
              db = Infragistics.Win.DefaultableBoolean.True

            End Try
            If Me.RelatedGridRow IsNot Nothing Then
              With Me.RelatedGridRow
                .Appearance.FontData.Bold = db
                .Appearance.FontData.Italic = db
              End With
            End If
            ' True exactly when Rows.Add succeeded, since db becomes Default only on that path.
            Return db = Infragistics.Win.DefaultableBoolean.Default
          Else
            Me.RelatedBand.PendingAddRow = Nothing
          End If
        End With
      End If
      Return True
    End Function


#End Region

#Region "IConvertible implementation"

    ''' <summary>
    ''' Always throws; the Object return type lets ToType return the call's result in its Else
    ''' branch.
    ''' </summary>
    Private Function ThrowInvalidCastException(ByVal conversionType As Type) As Object
      Throw New InvalidCastException("Object of type, " & GetType(UniqueRowManager).ToString & ", cannot be converted to " & conversionType.ToString)
    End Function

    Private Function GetTypeCode() As System.TypeCode Implements System.IConvertible.GetTypeCode
      Return TypeCode.Object
    End Function

    ''' <summary>
    ''' Each numeric, Boolean, Char and Date conversion below throws InvalidCastException through
    ''' ThrowInvalidCastException.
    ''' </summary>
    Private Function ToBoolean(ByVal provider As System.IFormatProvider) As Boolean Implements System.IConvertible.ToBoolean
      ThrowInvalidCastException(GetType(Boolean))
    End Function

    Private Function ToByte(ByVal provider As System.IFormatProvider) As Byte Implements System.IConvertible.ToByte
      ThrowInvalidCastException(GetType(Byte))
    End Function

    Private Function ToChar(ByVal provider As System.IFormatProvider) As Char Implements System.IConvertible.ToChar
      ThrowInvalidCastException(GetType(Char))
    End Function

    Private Function ToDateTime(ByVal provider As System.IFormatProvider) As Date Implements System.IConvertible.ToDateTime
      ThrowInvalidCastException(GetType(DateTime))
    End Function

    Private Function ToDecimal(ByVal provider As System.IFormatProvider) As Decimal Implements System.IConvertible.ToDecimal
      ThrowInvalidCastException(GetType(Decimal))
    End Function

    Private Function ToDouble(ByVal provider As System.IFormatProvider) As Double Implements System.IConvertible.ToDouble
      ThrowInvalidCastException(GetType(Double))
    End Function

    Private Function ToInt16(ByVal provider As System.IFormatProvider) As Short Implements System.IConvertible.ToInt16
      ThrowInvalidCastException(GetType(Int16))
    End Function

    Private Function ToInt32(ByVal provider As System.IFormatProvider) As Integer Implements System.IConvertible.ToInt32
      ThrowInvalidCastException(GetType(Int32))
    End Function

    Private Function ToInt64(ByVal provider As System.IFormatProvider) As Long Implements System.IConvertible.ToInt64
      ThrowInvalidCastException(GetType(Int64))
    End Function

    Private Function ToSByte(ByVal provider As System.IFormatProvider) As SByte Implements System.IConvertible.ToSByte
      ThrowInvalidCastException(GetType(SByte))
    End Function

    Private Function ToSingle(ByVal provider As System.IFormatProvider) As Single Implements System.IConvertible.ToSingle
      ThrowInvalidCastException(GetType(Single))
    End Function

    Private Overloads Function ToString(ByVal provider As System.IFormatProvider) As String Implements System.IConvertible.ToString
      Return MyBase.ToString
    End Function

    ''' <summary>
    ''' Converting to UniqueRowManager returns this instance and converting to String returns the
    ''' Object ToString text; any other target type throws InvalidCastException.
    ''' </summary>
    Private Function ToType(ByVal conversionType As System.Type, ByVal provider As System.IFormatProvider) As Object Implements System.IConvertible.ToType
      If conversionType Is GetType(UniqueRowManager) Then
        Return Me
      ElseIf conversionType Is GetType(String) Then
        Return MyBase.ToString
      Else
        Return ThrowInvalidCastException(conversionType)
      End If
    End Function

    Private Function ToUInt16(ByVal provider As System.IFormatProvider) As UInt16 Implements System.IConvertible.ToUInt16
      ThrowInvalidCastException(GetType(UInt16))
    End Function

    Private Function ToUInt32(ByVal provider As System.IFormatProvider) As UInt32 Implements System.IConvertible.ToUInt32
      ThrowInvalidCastException(GetType(UInt32))
    End Function

    Private Function ToUInt64(ByVal provider As System.IFormatProvider) As UInt64 Implements System.IConvertible.ToUInt64
      ThrowInvalidCastException(GetType(UInt64))
    End Function

#End Region

  End Class
End Namespace
