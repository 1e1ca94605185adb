Imports Unique.CAIRS.Common.Display.Interfaces
Namespace ControlUtilities.Storage.DataFill
Public Class DataFillManager
  Implements IDisposable

#Region " Data Members "

  Private m_storage As StorageManager                   ' Object used to store the data fill data.

  Private m_modelState As Unique.Utilities.ModelState     ' Model state for the Incident or Adjudication form.
  Private m_relatedDataContainer As Object              ' Related control (such as AMC) that data fill has been applied to.
  ''' <summary>
  ''' These are keyed by grid column key. A column missing here is never saved or filled.
  ''' </summary>
  Private m_dictAutoFill As Dictionary(Of String, DisplayItemBase.AutoFillField)
  Private m_dataFillFile As DataFillFile
  Private WithEvents m_dataFillDisplay As DataFillDisplay
  Private m_loadDataException As Exception
  Private m_inProcess As Boolean
  Private m_inFillEmpty As Boolean

#End Region

#Region " Constructors "


  ''' <summary>
  ''' Any container other than an AddModifyDisplayControl leaves every field unset. Supported is
  ''' then False and DisplayGroup is Nothing.
  ''' </summary>
  Public Sub New(ByVal p_relatedDataContainer As Object)

    'AMC window for mass update?
    If TypeOf p_relatedDataContainer Is AddModifyDisplayControl Then
      Dim amc As AddModifyDisplayControl = DirectCast(p_relatedDataContainer, AddModifyDisplayControl)
      New_Initialize(amc.ModelState, p_relatedDataContainer)
      Exit Sub
    End If

  End Sub

  Public Sub New(ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_relatedDataContainer As Object)
    New_Initialize(p_modelState, p_relatedDataContainer)
  End Sub

  Private Sub New_Initialize(ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_relatedControl As Object)

    m_modelState = p_modelState
    m_relatedDataContainer = p_relatedControl
    ' m_modelState must be assigned first, because DisplayKey, and so the settings lookup, reads
    ' it.
    m_dictAutoFill = GetAutoFillFieldSettings()

    ' Storage is only created when at least one field allows fill, and Supported is simply Storage
    ' IsNot Nothing. Every later save or fill checks Supported.
    If Me.TestIfSupported() Then
      Me.Storage = New StorageManager(Me.FileName)
      Me.LoadDataFillFile()
      Me.GetDataFillDisplayClass()
    End If

  End Sub

  Public Sub ReloadFromFile()
    Me.LoadDataFillFile()
    Me.GetDataFillDisplayClass()
  End Sub

  Private Sub LoadDataFillFile()
    ' Save and restore the flag rather than clearing it, because SaveDataFillFile calls this while
    ' a caller already has InProcess set.
    Dim saveInProcess As Boolean = m_inProcess

    Try
      m_inProcess = True

      If Me.Storage.FileExists Then
        Try
          m_dataFillFile = DirectCast(Me.Storage.DeserializeFromFile, DataFillFile)
        Catch ex As System.Exception
          ' A file that cannot be read is replaced by an empty DataFillFile in memory and the
          ' error is kept in LoadDataException. SaveDataFillFile does not write while reading
          ' fails with an I/O error; a file that reads but does not deserialize is replaced.
          m_loadDataException = ex
          If Main.DebugMode Then
            DisplayMessage.ShowErrorForm(Main.MenuFormMonitor.ActiveNavBar.FindForm(), New Exception("(Debug mode error)", ex))
          End If
          m_dataFillFile = New DataFillFile
        End Try
      Else
        m_dataFillFile = New DataFillFile
      End If

    Finally
      m_inProcess = saveInProcess
    End Try

  End Sub

  Private Sub GetDataFillDisplayClass()

    m_dataFillDisplay = Nothing
    Me.m_dataFillFile.DictDisplayKey.TryGetValue(Me.DisplayKey, m_dataFillDisplay)

    ' The new group is only written to the file by a later save.
    If m_dataFillDisplay Is Nothing Then
      m_dataFillDisplay = New DataFillDisplay
    End If

  End Sub

#End Region

#Region " Properties "

  Private Property Storage() As StorageManager
    Get
      Return m_storage
    End Get
    Set(ByVal value As StorageManager)
      m_storage = value
    End Set
  End Property

  Private ReadOnly Property FileName() As String
    Get
      ' One file is shared by all screens. Each screen's group is stored under its DisplayKey.
      Return "DataFill.bin"
    End Get
  End Property

  Private Function GetAutoFillFieldSettings() As Dictionary(Of String, DisplayItemBase.AutoFillField)

    Select Case Me.DisplayKey
      ' With no key, fill is not supported for this screen.
      Case String.Empty
        Return Nothing
      Case Else
        Dim di As DisplayItemBase
        Dim dictFillFields As Dictionary(Of String, DisplayItemBase.AutoFillField)

        ' Try and retrieve the display object that uses the key.
        di = Unique.CAIRS.Common.Display.Utilities.TryGetDisplayItem(Me.DisplayKey)
        If (di Is Nothing) Then
          ' Not found, do not try and perform data fill for this control.
          Return Nothing
        Else
          ' Display object found, return a dictionary containing the data fill field information.
          dictFillFields = di.GetAutoFillFields()
          Return dictFillFields
        End If

    End Select

  End Function

  Private Function TestIfSupported() As Boolean

    If (m_dictAutoFill Is Nothing) Then
      Return False
    ElseIf (m_dictAutoFill.Count = 0) Then
      Return False
    Else

      Dim enumerator As Dictionary(Of String, DisplayItemBase.AutoFillField).Enumerator = m_dictAutoFill.GetEnumerator()

      Using (enumerator)
        While (enumerator.MoveNext())
          ' Only FillAllowed makes the screen supported. FillWhenEmpty or EmptyOnly fields on
          ' their own do not.
          If (enumerator.Current.Value.AllowFill = DisplayItemBase.AutoFillField.FillOption.Always) Then Return True
        End While
      End Using

      Return False

    End If

  End Function

  Private Function ModelDataSet() As DataSet
    If m_modelState Is Nothing Then
      Return Nothing
    Else
      ' The "DataSet" entry must hold a DataSet or be Nothing, or the cast throws.
      Return CType(m_modelState.HashTable("DataSet"), DataSet)
    End If
  End Function

  Private Function ModelDataTable(ByVal tableName As String) As DataTable
    Dim ds As DataSet = ModelDataSet()
    If ds Is Nothing Then
      Return Nothing
    Else
      Return ds.Tables(tableName)
    End If
  End Function

  Public ReadOnly Property LoadDataException() As Exception
    Get
      Return m_loadDataException
    End Get
  End Property

  Public ReadOnly Property Supported() As Boolean
    Get
      Return Not Storage Is Nothing
    End Get
  End Property

  Public ReadOnly Property DisplayKey() As String
    Get

      If m_modelState Is Nothing Then
        Return String.Empty
      Else

        ' The data fill key is preferred over the save key when both are present.
        If m_modelState.HashTable.Contains("LoadOnDemand_DisplayKeyForDataFill") Then
          Return m_modelState.HashTable("LoadOnDemand_DisplayKeyForDataFill").ToString
        ElseIf m_modelState.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
          Return m_modelState.HashTable("LoadOnDemand_DisplayKeyForSave").ToString
        Else
          Return String.Empty
        End If

      End If

    End Get
  End Property

  Public ReadOnly Property DisplayGroup() As DataFillDisplay
    Get
      Return Me.m_dataFillDisplay
    End Get

  End Property

  Public ReadOnly Property InProcess() As Boolean
    Get
      Return m_inProcess
    End Get
  End Property

  ''' <summary>
  ''' This is the name the custom-template save refuses for user templates.
  ''' </summary>
  Public ReadOnly Property SaveDataFillKey() As String
    'This name should not be used as a user defined data fill name
    Get
      Return "SaveCustomDataFillTemplate"
    End Get
  End Property

#End Region

#Region " Save Last Data Fill "

  Private Sub SaveDataFillFile()
    If Not Me.Supported Then
      Exit Sub
    End If

    ' Reload the file before writing so that groups other screens saved since construction are
    ' kept. Only this DisplayKey's entry is replaced, and m_dataFillDisplay is not reloaded, so
    ' the in-memory group wins for this screen.
    m_loadDataException = Nothing
    LoadDataFillFile()
    If TypeOf m_loadDataException Is System.IO.IOException Then
      Throw New ApplicationException("The data fill file could not be read, so it was not saved.", m_loadDataException)
    End If

    m_dataFillFile.DictDisplayKey(Me.DisplayKey) = m_dataFillDisplay
    Storage.SerializeToFile(m_dataFillFile)
  End Sub

  Public Function SaveLastFillData(ByVal ownerForm As Form) As Boolean

    If m_dataFillDisplay Is Nothing Then Return Me.SaveFillData_DoSave(ownerForm, Nothing)

    ' The group exists from here on even if the save finds nothing to keep.
    If (m_dataFillDisplay.LastFill Is Nothing) Then
      ' Create the DataFillGroup object.
      m_dataFillDisplay.LastFill = New DataFillGroup()
    End If

    Return Me.SaveFillData_DoSave(ownerForm, m_dataFillDisplay.LastFill)

  End Function

  Public Function SaveDefaultFillData(ByVal ownerForm As Form) As Boolean

    If Me.m_dataFillDisplay Is Nothing Then Return Me.SaveFillData_DoSave(ownerForm, Nothing)

    ' Create the DefaultFill object if it does not already exist.
    If (Me.m_dataFillDisplay.DefaultFill Is Nothing) Then
      Me.m_dataFillDisplay.DefaultFill = New DataFillGroup()
    End If

    Return Me.SaveFillData_DoSave(ownerForm, Me.m_dataFillDisplay.DefaultFill)

  End Function

  Private Function SaveFillData_DoSave(ByVal ownerForm As Form, ByVal fillGroup As DataFillGroup) As Boolean

    Dim displayMsg As String

    Try

      If (Not Me.Supported) Then
        Throw New ApplicationException("Save last data fill data failed.  Data fill is not supported for this control.")
      End If

      If (Me.m_relatedDataContainer Is Nothing) Then
        Throw New ApplicationException("Save last data fill data failed.  No control type was specified.")
      End If

      If TypeOf m_relatedDataContainer Is AddModifyDisplayControl Then
        Return Me.SaveFillData_AMC(CType(m_relatedDataContainer, AddModifyDisplayControl), fillGroup)
      Else
        displayMsg = m_relatedDataContainer.GetType.ToString
        Throw New ApplicationException("Data fill is not supported for this control type.  Type = " & displayMsg)
      End If

    Catch ex As System.Exception
      ' The error is shown and the function returns False.
      DisplayMessage.ShowErrorForm(ownerForm, New ApplicationException("Failed to save data for data fill", ex), CType(4, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")
    End Try

  End Function

  ''' <summary>
  ''' Method used to add data fill information to the template.
  ''' </summary>
  Private Sub DoFill(ByVal gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn,
  ByVal fillGroup As DataFillGroup, ByVal colName As String)

    Dim df As DataFillField
    Dim gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell
    Dim cellValue As Object
    Dim cellText As String

    df = New DataFillField
    gridCell = gridRow.Cells(gridCol)
    cellValue = gridCell.Value
    ' Empty values are not stored. DBNull, blank or whitespace strings and Guid.Empty leave any
    ' earlier entry for this column out of the template.
    If cellValue Is DBNull.Value Then Exit Sub
    cellText = gridCell.Text

    If (gridCol.DataType Is GetType(String)) Then
      If (cellText.Trim = String.Empty) Then Exit Sub
    ElseIf (gridCol.DataType Is GetType(Guid)) Then
      If (CType(cellValue, Guid) = Guid.Empty) Then Exit Sub
    End If

    ' Both the display text and the value are kept, so a later fill can rebuild a missing dropdown
    ' entry.
    df.FieldText = cellText
    df.FieldValue = cellValue
    fillGroup.DataFillFields(colName) = df

  End Sub

  ''' <summary>
  ''' Method used to save the data fill data for AMC.
  ''' </summary>
  Private Function SaveFillData_AMC(ByVal amc As AddModifyDisplayControl, ByVal fillGroup As DataFillGroup) As Boolean

    Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow
    Dim ugb As Infragistics.Win.UltraWinGrid.UltraGridBand

    ' Is there only one record?
    If (amc.TheGrid.Rows.Count <> 1) Then
      Exit Function
    End If

    ' Clear the fill data to prepare for the new information.
    fillGroup.DataFillFields.Clear()

    ugr = amc.TheGrid.Rows(0)             ' Get the one and only row from the grid.
    ugb = amc.TheGrid.Rows.Band
    For Each gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn In ugb.Columns()

      ' Dimension the necessary variables.
      Dim colName As String
      Dim column As DisplayItemBase.AutoFillField

      ' Is the column hidden?
      If (gridCol.Hidden) Then
        Continue For
      End If

      ' Get the column name and then determine if the column has data fill options.
      colName = gridCol.Key
      column = Nothing
      If Not Me.m_dictAutoFill.TryGetValue(colName, column) Then
        ' Column was not found and so there is no data fill information.
        Continue For
      End If

      Select Case column.AllowFill()

        Case DisplayItemBase.AutoFillField.FillOption.Always
          ' This column can have the related data populated, so fill the data fill template.
          DoFill(ugr, gridCol, fillGroup, colName)
        Case DisplayItemBase.AutoFillField.FillOption.IfParentIsBlank
          ' Check the parent column.  If the parent is empty, add this column to the template.
          If (ugr.Cells(column.ParentField).Value Is DBNull.Value) Then
            DoFill(ugr, gridCol, fillGroup, colName)
          End If

      End Select

    Next

    ' Update the custom form
    If fillGroup.DataFillFields.Count() = 0 Then
      ' No data to fill, exit.
      Return False
    Else
      Me.SaveDataFillFile()
      Return True
    End If

  End Function

#End Region

#Region " Save Custom Fill "

  ''' <summary>
  ''' Method used to save the custom data fill template.
  ''' </summary>
  Public Function SaveCustomFillData(ByVal ownerForm As Form) As Boolean

    Dim replyForm As frmReplyBox
    Dim nameOfTemplate As String
    Dim dialogResp As DialogResult

    Try
      m_inProcess = True

      ' Create the name entry form.
      replyForm = CreateCustomDataFillNameInputForm()

      Using (replyForm)

        ' No reopens the name dialog and Cancel closes it. Either a closed dialog or Cancel
        ' returns False.
        While (replyForm.ShowDialog() = DialogResult.OK)

          ' Get the name of the template.
          nameOfTemplate = replyForm.InputText()

          ' Check if the name is already in use.  If it is ask for overwrite permission.
          If (m_dataFillDisplay.CustomFill IsNot Nothing) Then
            If (m_dataFillDisplay.CustomFill.ContainsKey(nameOfTemplate)) Then
              ' Ask the user if the template should be overwritten.
              dialogResp = DisplayMessage.Show("Overwrite existing template?", "Data Fill template overwrite warning",
               MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

              Select Case (dialogResp)
                Case DialogResult.Yes
                  ' Proceed with the template save method and overwite the existing template.

                Case DialogResult.No
                  ' Try to save under a different name.
                  Continue While

                Case DialogResult.Cancel
                  ' Quit.
                  Exit While
              End Select

            End If
          End If

          ' Save the template.
          Return Me.SaveCustomFillData(ownerForm, nameOfTemplate)

        End While

      End Using

      Return False

    Catch ex As System.Exception
      DisplayMessage.ShowErrorForm(ownerForm, New ApplicationException("Failed to save custom template data for data fill", ex), CType(4, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")

    Finally
      ' Unlike LoadDataFillFile, the flag is cleared here rather than restored.
      m_inProcess = False
    End Try

  End Function

  ''' <summary>
  ''' Method used to save the custom data fill template.
  ''' </summary>
  Private Function SaveCustomFillData(ByVal ownerForm As Form, ByVal nameOfTemplate As String) As Boolean

    Dim df As DataFillGroup

    ' Is the save name valid?
    If nameOfTemplate = Me.SaveDataFillKey Then
      DisplayMessage.ShowMessage(ownerForm, Me.SaveDataFillKey & " is a reserved name and cannot be used.", "Save Template Failed", CType(4, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol))
      Return False
    End If

    ' Create the FillData object used to store information.
    If (m_dataFillDisplay.CustomFill Is Nothing) Then
      Me.m_dataFillDisplay.InitializeCustomFillDictionary()
    End If
    df = New DataFillGroup()

    Dim previous As DataFillGroup = Nothing
    If Me.m_dataFillDisplay.CustomFill.ContainsKey(nameOfTemplate) Then
      previous = Me.m_dataFillDisplay.CustomFill(nameOfTemplate)
    End If

    ' Create or overwrite custom template.
    Me.m_dataFillDisplay.CustomFill(nameOfTemplate) = df

    ' Perform the template save.
    If Me.SaveFillData_DoSave(ownerForm, df) Then Return True

    If previous Is Nothing Then
      Me.m_dataFillDisplay.CustomFill.Remove(nameOfTemplate)
    Else
      Me.m_dataFillDisplay.CustomFill(nameOfTemplate) = previous
    End If
    Return False

  End Function

  ''' <summary>
  ''' Method used to create the name input form.
  ''' </summary>
  Private Function CreateCustomDataFillNameInputForm() As frmReplyBox

    Dim replyForm As frmReplyBox

    ' Create the input form and display.
    replyForm = New frmReplyBox
    replyForm.DisplayMsg = "Please enter a name for the custom data fill."
    ' Template names are at most 40 characters.
    replyForm.MaxLength = 40
    replyForm.FormCaption = "Save Custom Data Fill"
    replyForm.ResponseRequired = True
    replyForm.RequiredMsg = "The name of the custom data fill template may not be blank."

    Return replyForm

  End Function

  Public Function DeleteCustomDataFill(ByVal ownerForm As Form, ByVal key As String) As Boolean

    'Delete the custom template with the corresponding key.

    Try
      m_dataFillDisplay.CustomFill.Remove(key)
      SaveDataFillFile()

      Return True
    Catch ex As System.Exception
      DisplayMessage.ShowErrorForm(ownerForm, ex)
    End Try

  End Function

  Public Function RenameCustomDataFill(ByVal ownerForm As Form, ByVal key As String) As Boolean

    'Rename the custom template with the corresponding key.

    Try
      m_inProcess = True

      Dim replyForm As frmReplyBox
      Dim nameOfTemplate As String
      Dim df As DataFillGroup

      ' Create the name entry form.
      replyForm = CreateCustomDataFillNameInputForm()
      replyForm.InputText = key

      Using (replyForm)

        While True

          If replyForm.ShowDialog() <> DialogResult.OK Then Return False

          ' Get the name of the template.
          nameOfTemplate = replyForm.InputText()

          ' An unchanged name counts as no rename and returns False.
          If nameOfTemplate = key Then Return False 'Saving the template under the same exact name

          If (Not m_dataFillDisplay.CustomFill.ContainsKey(nameOfTemplate)) Then Exit While

          'The template name is in use already. Check if they want to use a different name.
          If DisplayMessage.Show("The name selected is already in use.  Please select a different name.", "Name in use", MessageBoxButtons.OKCancel) = Windows.Forms.DialogResult.Cancel Then
            Return False
          End If
        End While

      End Using

      ' Remove and then Add moves the same template object under the new key.
      df = m_dataFillDisplay.CustomFill(key)
      m_dataFillDisplay.CustomFill.Remove(key)
      m_dataFillDisplay.CustomFill.Add(nameOfTemplate, df)
      SaveDataFillFile()

      Return True
    Catch ex As System.Exception
      DisplayMessage.ShowErrorForm(ownerForm, ex)
    Finally
      m_inProcess = False
    End Try

  End Function

  Public Function OverwriteCustomDataFill(ByVal ownerForm As Form, ByVal key As String) As Boolean

    'Overwrite the custom template with the corresponding key.

    Try
      m_inProcess = True

      Return SaveCustomFillData(ownerForm, key)

    Catch ex As System.Exception
      DisplayMessage.ShowErrorForm(ownerForm, ex)
    Finally
      m_inProcess = False
    End Try

  End Function

#End Region

#Region "Automatic Fill Option"

  Public Function SetAutoFillOption(ByVal ownerForm As Form, ByVal whichValue As DataFillDisplay.AutomaticFillSetting) As Boolean

    Try
      m_inProcess = True

      ' The setting is stored as a Byte and cast back in AutoFillOption.
      DisplayGroup.AutomaticFillOption = CType(whichValue, Byte)
      Me.SaveDataFillFile()

      If whichValue = DataFillDisplay.AutomaticFillSetting.Off Then
        DisplayMessage.ShowMessage("Automatic fill preference set for this data.  Automatic fill has been turned off.", MsgBoxStyle.Information)
      Else
        DisplayMessage.ShowMessage("Automatic fill preference set for this data.  New records will fill automatically with the specified values.", MsgBoxStyle.Information)
      End If

      Return True
    Catch ex As Exception
      DisplayMessage.ShowErrorForm(ownerForm, ex)
    Finally
      m_inProcess = False
    End Try


  End Function

  Public Function AutoFillOption() As DataFillDisplay.AutomaticFillSetting

    Return CType(Me.DisplayGroup.AutomaticFillOption, DataFillDisplay.AutomaticFillSetting)

  End Function

#End Region

#Region " Fill Default Fill Data "

  Public ReadOnly Property HasDefaultFill() As Boolean
    Get
      If (Me.m_dataFillDisplay Is Nothing) Then
        Return False
      Else
        Return (Me.m_dataFillDisplay.DefaultFill IsNot Nothing)
      End If
    End Get
  End Property

  ''' <summary>
  ''' Method used to fill the data in order to fill the default template.
  ''' </summary>
  Public Sub FillDefaultData(ByVal ownerForm As Form, ByVal showOverwritePrompt As Boolean)

    If (Not Me.HasDefaultFill) Then
      DisplayMessage.ShowMessage("There is no default data fill data available.", MsgBoxStyle.Information)
      Exit Sub
    End If

    Me.FillData_DoFill(ownerForm, m_dataFillDisplay.DefaultFill, showOverwritePrompt)

  End Sub

#End Region

#Region " Fill Last Fill Data "

  Public ReadOnly Property HasLastFill() As Boolean
    Get
      If (Me.m_dataFillDisplay Is Nothing) Then
        Return False
      Else
        Return (Me.m_dataFillDisplay.LastFill IsNot Nothing)
      End If
    End Get
  End Property

  ''' <summary>
  ''' Method used to fill the data in order to fill a custom template.
  ''' </summary>
  Public Sub FillCustomData(ByVal ownerForm As Form, ByVal key As String, ByVal showOverwritePrompt As Boolean)

    Try
      Dim df = m_dataFillDisplay.CustomFill(key)
      Me.FillData_DoFill(ownerForm, df, showOverwritePrompt)
    Catch ex As System.Exception
      DisplayMessage.ShowErrorForm(ownerForm, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Method used to fill the data in order to fill the last template data.
  ''' </summary>
  Public Sub FillLastData(ByVal ownerForm As Form, ByVal showOverwritePrompt As Boolean)

    If (Not Me.HasLastFill) Then
      DisplayMessage.ShowMessage("There are no previous data fill values available.", MsgBoxStyle.Information)
      Exit Sub
    End If

    Me.FillData_DoFill(ownerForm, m_dataFillDisplay.LastFill, showOverwritePrompt)

  End Sub

#End Region

#Region " Fill Empty Fields "

  Public ReadOnly Property InFillEmpty() As Boolean
    Get
      Return m_inFillEmpty
    End Get
  End Property

  Public Event BeginFillEmptyValues(ByVal sender As Object, ByVal e As EventArgs)
  Public Event EndFillEmptyValues(ByVal sender As Object, ByVal e As EventArgs)

  ''' <summary>
  ''' Begin and End are raised around the whole clear. End is raised from Finally, so it fires even
  ''' when the fill fails.
  ''' </summary>
  Public Sub FillEmptyValues(ByVal ownerForm As Form)
    Try
      m_inFillEmpty = True
      RaiseEvent BeginFillEmptyValues(Me, New EventArgs)

      Dim df As DataFillGroup

      df = New DataFillGroup
      For Each itm As KeyValuePair(Of String, DisplayItemBase.AutoFillField) In Me.m_dictAutoFill
        ' DBNull is queued for every column that allows any kind of fill, including EmptyOnly and
        ' FillWhenEmpty.
        If itm.Value.AllowFill <> DisplayItemBase.AutoFillField.FillOption.Never Then
          Dim dff As DataFillField = New DataFillField
          dff.FieldValue = DBNull.Value
          df.DataFillFields.Add(itm.Key, dff)
        End If
      Next

      ' With no prompt, overwriteExisting starts as True, so existing values are cleared without
      ' asking. Clearing also skips the FieldMustBeEmpty check.
      Me.FillData_DoFill(ownerForm, df, False, True)
    Finally
      m_inFillEmpty = False
      RaiseEvent EndFillEmptyValues(Me, New EventArgs)
    End Try

  End Sub

#End Region

#Region " Do Fill "

  ''' <summary>
  ''' Method used to fill data from a data fill template.
  ''' </summary>
  Private Sub FillData_DoFill(ByVal ownerForm As Form, ByVal fillGroup As DataFillGroup, ByVal showOverwritePrompt As Boolean, Optional ByVal isClearingData As Boolean = False)

    Try
      m_inProcess = True

      ' The wait cursor is set before the checks. Finally restores the default cursor on every
      ' path.
      SetOwnerFormCursor(ownerForm, Cursors.WaitCursor)

      If (Not Me.Supported) Then
        Throw New ApplicationException("Data fill is not supported for this control.")
      End If

      If (Me.m_relatedDataContainer Is Nothing) Then
        Throw New ApplicationException("No control type was specified for data fill.")
      End If

      ' AMC window for mass update?
      If TypeOf m_relatedDataContainer Is AddModifyDisplayControl Then
        Me.FillData_DoFill_AMC(CType(m_relatedDataContainer, AddModifyDisplayControl), fillGroup, showOverwritePrompt, isClearingData)
        Exit Sub
      Else
        Dim cntrl As String = m_relatedDataContainer.GetType.ToString
        Throw New ApplicationException("Data fill is not supported for this control type.  Type = " & cntrl)
      End If

    Catch ex As System.Exception
      DisplayMessage.ShowErrorForm(ownerForm, New ApplicationException("Failed to save data for data fill", ex), CType(4, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")
    Finally
      m_inProcess = False
      SetOwnerFormCursor(ownerForm, Cursors.Default)
    End Try

  End Sub

  Private Sub SetOwnerFormCursor(ByVal ownerForm As Form, ByVal newCursor As Cursor)
    If (ownerForm Is Nothing) Then Exit Sub
    ownerForm.Cursor = newCursor
  End Sub

  ''' <summary>
  ''' Method used to retrieve data filled for AMC.
  ''' </summary>
  Private Sub FillData_DoFill_AMC(ByVal amc As AddModifyDisplayControl, ByVal fillGroup As DataFillGroup, ByVal showOverwritePrompt As Boolean, ByVal isClearingData As Boolean)

    Dim overwriteExisting As Boolean?

    ' Only a grid holding exactly one row is filled. Otherwise this returns with no message.
    If (amc.TheGrid.Rows.Count <> 1) Then Exit Sub
    ' A mass update with CategoryID hidden is never filled.
    If amc.ControlType = Unique.CAIRS.Common.Enums.AMCType.MassUpdate AndAlso (amc.TheGrid.DisplayLayout.Bands(0).Columns("CategoryID").Hidden) Then Exit Sub

Try

    amc.Cursor = Cursors.WaitCursor

    ' EnableAutomaticOverwrite overrides the caller's request for a prompt.
    If showOverwritePrompt AndAlso Me.EnableAutomaticOverwrite = True Then
      showOverwritePrompt = False
    End If

    ' Nothing means the user has not been asked yet. The first Yes or No is reused for every
    ' remaining column, so the prompt appears at most once per fill.
    overwriteExisting = Nothing
    If Not showOverwritePrompt Then overwriteExisting = True
    Dim ugr As Infragistics.Win.UltraWinGrid.UltraGridRow = amc.TheGrid.Rows(0)
    Dim ugb As Infragistics.Win.UltraWinGrid.UltraGridBand = amc.TheGrid.Rows.Band

    ' Check if all fields can be filled with a new value.
    If Not isClearingData Then
      Dim isLock As Boolean = False
      Dim fieldsThatNeedToBeCleared As System.Text.StringBuilder = New System.Text.StringBuilder
      For Each gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn In ugb.Columns()

        ' Dimension the necessary variables.
        Dim cellValueHasData As Boolean
        Dim colName As String
        Dim column As DisplayItemBase.AutoFillField

        ' Is the column hidden?
        If (gridCol.Hidden) Then
          Continue For
        End If

        ' Get the column name and then determine if the column has data fill options.
        colName = gridCol.Key
        column = Nothing
        If Not Me.m_dictAutoFill.TryGetValue(colName, column) Then
          ' Column was not found and so there is no data fill information.
          Continue For
        End If

        ' All FieldMustBeEmpty columns are checked before any cell is changed. If any holds data,
        ' every offending caption is listed and nothing is filled.
        If column.FieldMustBeEmpty Then
          Dim gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell
          gridCell = ugr.Cells(gridCol)
          cellValueHasData = Me.FillData_DoFill_DoesValueHaveData(gridCell)
          If cellValueHasData Then
            fieldsThatNeedToBeCleared.Append(vbCrLf)
            fieldsThatNeedToBeCleared.Append(gridCol.Header.Caption)
            isLock = True
          End If
        End If
      Next

      If isLock Then
        DisplayMessage.Show("The following fields need to be cleared before a data fill template can be used:  " & vbCrLf & fieldsThatNeedToBeCleared.ToString, "Unable to Fill Data")
        Exit Sub
      End If
    End If

    ' Loop through columns and update fill data.
    Dim mustCloseSelectors As Boolean = False
    For Each gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn In ugb.Columns()

      ' Dimension the necessary variables.
      Dim cellValueHasData As Boolean
      Dim colName As String
      Dim column As DisplayItemBase.AutoFillField
      Dim fillThisColumn As Boolean

      ' Is the column hidden?
      If (gridCol.Hidden) Then
        Continue For
      End If

      ' Get the column name and then determine if the column has data fill options.
      colName = gridCol.Key
      column = Nothing
      If Not Me.m_dictAutoFill.TryGetValue(colName, column) Then
        ' Column was not found and so there is no data fill information.
        Continue For
      End If

      ' Is data fill allowed for this column?
      fillThisColumn = False
      ' EmptyOnly columns are written only when clearing, and FillAllowed columns always are.
      If (isClearingData) Then
        If (column.AllowFill() = DisplayItemBase.AutoFillField.FillOption.ClearOnly) Then
          fillThisColumn = True
        End If
      End If

      If column.AllowFill() = DisplayItemBase.AutoFillField.FillOption.Always Then
        fillThisColumn = True
      ElseIf (column.AllowFill() = DisplayItemBase.AutoFillField.FillOption.IfParentIsBlank) Then
        ' This means we have to lookup the ParentColumn empty value, if ParentColumn is empty then
        ' we can populate this column (because this column is only allowed to be filled when its ParentColumn is empty)
        Dim ParentColumn As DisplayItemBase.AutoFillField = Nothing
        ' FillWhenEmpty columns are filled only when the template holds DBNull for the parent
        ' field. DoFill never stores DBNull, so saved templates never meet this; only the group
        ' built by FillEmptyValues does.
        Me.m_dictAutoFill.TryGetValue(column.ParentField, ParentColumn)
        If (Not ParentColumn Is Nothing) Then
          Dim ParentColumnValue As DataFillField = Nothing
          fillGroup.DataFillFields.TryGetValue(column.ParentField, ParentColumnValue)
          If ParentColumnValue IsNot Nothing AndAlso ParentColumnValue.FieldValue Is System.DBNull.Value Then
            fillThisColumn = True
          End If
        End If
      End If

      If (fillThisColumn) Then

        Dim gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell
        Dim cellNewValue As DataFillField
        gridCell = ugr.Cells(gridCol)
        Dim cellDisplay As String = Nothing
        Dim gridDropdown As Infragistics.Win.IValueList = gridCol.ValueList

        ' Get the new value for the grid field.
        cellNewValue = Nothing
        fillGroup.DataFillFields.TryGetValue(colName, cellNewValue)
        If (cellNewValue IsNot Nothing) Then

          cellValueHasData = Me.FillData_DoFill_DoesValueHaveData(gridCell)
          If (cellValueHasData) Then
            ' Ask if the existing data can be overwritten.
            If cellNewValue.FieldValue.ToString <> gridCell.Value.ToString Then
              If Not overwriteExisting.HasValue Then
                Dim dialogres As DialogResult = DisplayMessage.Show("Overwrite existing values?", "Overwrite warning", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dialogres = Windows.Forms.DialogResult.Yes Then
                  overwriteExisting = True
                Else
                  overwriteExisting = False
                End If
              End If
              If Not overwriteExisting.Value Then
                Continue For
              End If
            End If
          End If

          ' Update the field with the data.
          If cellNewValue.FieldText <> Convert.ToString(cellNewValue.FieldValue) Then

            ' Add value to dropdown (if data filling from different programmed IC)
            If amc.IsDropdownFieldColumn(gridCell) Then
              ' A dropdown that has not been loaded yet may not contain the key. The row is added
              ' to the model's table so the cell can show FieldText.
              If Not amc.IsDropdownLoaded(gridCell) Then 'Dropdowns are lazy loaded so they might be empty in the AMC
                'First check if value in dropdown
                Dim selectedDropdownTable As DataTable = ModelDataTable(Unique.CAIRS.Common.Display.Properties.DropDownTableName(colName))
                If Not selectedDropdownTable Is Nothing Then
                  Dim ctlrTblDropdown As New Unique.CAIRS.Common.Schema.Utility.DropdownTableStandard

                  'Check if node in tree
                  Dim existsInDropdown As Boolean = False
                  For Each rowTmp As System.Data.DataRow In selectedDropdownTable.Rows
                    If rowTmp.Item(ctlrTblDropdown.FnValueKey).ToString = cellNewValue.FieldValue.ToString Then
                      existsInDropdown = True
                      Exit For
                    End If
                  Next

                  'If not in tree, add
                  If Not existsInDropdown Then
                    ctlrTblDropdown.AddToTable(selectedDropdownTable, cellNewValue.FieldValue, cellNewValue.FieldText)
                    ' AcceptChanges marks the added row Unchanged rather than Added.
                    selectedDropdownTable.AcceptChanges()
                    amc.RefreshDropdowns()
                  End If
                End If
              End If
            End If

            gridCell.Value = cellNewValue.FieldValue
          Else
            gridCell.Value = cellNewValue.FieldValue
          End If

        End If
      End If
    Next

    Finally
      amc.Cursor = Cursors.Default
    End Try

  End Sub

  Private Function FillData_DoFill_DoesValueHaveData(gridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
    ' The column's own type decides what counts as empty.
    Return FillData_DoFill_DoesValueHaveData(gridCell.Value, gridCell.Column.DataType)
  End Function

  Private Function FillData_DoFill_DoesValueHaveData(value As Object, dataType As System.Type) As Boolean
    'This function does not check child cols, so don't pass child cells into here
    If (value Is DBNull.Value) Then
      ' DBNull values are always considered empty
      Return False
    End If

    If (dataType Is GetType(String)) Then
      If value.ToString.Trim = String.Empty Then
        Return False
      End If
    ElseIf dataType Is GetType(Boolean) Then
      'Checkboxes are always considered empty
      Return False
    ElseIf (dataType Is GetType(Guid)) Then
      If (CType(value, Guid) = Guid.Empty) Then
        Return False
      End If
    End If
    Return True
  End Function

#End Region


#Region " Implements IDisposable "

  ' To detect redundant calls
  Private disposedValue As Boolean

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
        If Not Storage Is Nothing Then
          Storage.Dispose()
        End If

        m_modelState = Nothing
        m_dictAutoFill = Nothing

      End If

    End If
    ' The flag is set even when called with disposing False.
    Me.disposedValue = True
  End Sub

#Region " IDisposable Support "
  ' Do not change or add Overridable to these methods.
  ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
  Public Sub Dispose() Implements IDisposable.Dispose
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region

#End Region

  Public Property EnableAutomaticOverwrite As Boolean

End Class
End Namespace
