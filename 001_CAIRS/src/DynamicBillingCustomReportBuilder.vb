' Builds a dynamic billing custom report from data already loaded in one or more grid trees.
' BuildReport collects each tree's first table, keyed by table name, into a dictionary and
' remembers a parent form. It then shows a template picker and sends the chosen template and
' billing run to the controller asynchronously. The completion callback wraps the reply and the
' collected tables in a helper, which drives prompting for values, choosing the output file,
' building the report and opening it. Dialogs are parented to the grid's form, or to the main menu
' form when that form is unavailable.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.Framework.Billing.Dynamic.Model
Imports Unique.Utilities

Public Class DynamicBillingCustomReportBuilder
  ''' <summary>
  ''' Keyed by each source table's TableName; Dictionary.Add throws on a duplicate key, so two trees
  ''' whose first tables share a name stop the build.
  ''' </summary>
  Private ReadOnly DictReportData As New Dictionary(Of String, DataTable)
  Private m_frmParent As Form
  ''' <summary>
  ''' Name of the extra column inserted at position 0 of the prompt table to hold each prompt's
  ''' heading.
  ''' </summary>
  Private Const mc_ColPromptHeading As String = "Prompt_Heading"
  ''' <summary>
  ''' Private, so instances come only from BuildReport.
  ''' </summary>
  Private Sub New()
  End Sub
  ''' <summary>
  ''' Nothing entries are skipped, and any tree whose data isn't loaded throws before a dialog
  ''' appears. With several trees, the last non-null tree's form becomes the parent.
  ''' </summary>
  Friend Shared Sub BuildReport(billingRunGuid As Guid, ParamArray p_treeData() As UniqueGridTreeController)
    Dim builder As New DynamicBillingCustomReportBuilder
    builder.BillingRunGUID = billingRunGuid
    For Each uniqueTree In p_treeData
      If uniqueTree Is Nothing Then Continue For
      If Not uniqueTree.IsDataInitialized Then
        Throw New ApplicationException("One or more data sources has not yet loaded.  Source = " & uniqueTree.PrimaryBand.Actions.CustomCaption)
      End If
      ' Null-conditional, so a tree without a grid reference leaves the parent as Nothing, which
      ' ResolveParentForm later replaces.
      builder.m_frmParent = uniqueTree?.UltraGridRef?.FindForm()
      Dim dtMain As DataTable = uniqueTree.PrimaryDataSet.Tables(0)
      builder.DictReportData.Add(dtMain.TableName, dtMain)
    Next
    builder.ShowSelectReport()
  End Sub
  ''' <summary>
  ''' Falls back to the menu form when no grid form was found or that form was closed before a
  ''' dialog opens.
  ''' </summary>
  Private Function ResolveParentForm() As Form
    If m_frmParent Is Nothing OrElse m_frmParent.IsDisposed Then
      Return Main.MenuForm
    End If
    Return m_frmParent
  End Function
  Private Sub ShowSelectReport()
    Using ffrmSelect As New FrmSelectDynamicBillingReport
      Dim objFormResult As DialogResult = ffrmSelect.ShowSelect(ResolveParentForm)
      ' Cancelling the picker, or getting an empty template GUID back, ends the build without a
      ' message.
      If Not objFormResult = DialogResult.OK Then Exit Sub
      ReportGUID = ffrmSelect.TemplateGUID
      If ReportGUID = Guid.Empty Then Exit Sub
      Dim model As New ModelState("BillingRun.SELECT.ReportTemplate")
      model.HashTable(DynamicBillingCustomReportSection.Fields.DynamicBillingCustomReportMainGUID.ToString) = ReportGUID
      model.HashTable(BillingPeriodAggregate.Fields.GUID.ToString) = BillingRunGUID
      ' Work continues in SelectReportTemplateComplete once the load finishes; the Using block
      ' disposes the picker without waiting for that.
      WinController.TransferControlAsync(model, AddressOf SelectReportTemplateComplete, "Loading report template")
    End Using
  End Sub
  Private Sub SelectReportTemplateComplete(sender As Object, e As ModelState)
    Try
      ' A failed template load ends here without a message.
      If e.Exception IsNot Nothing Then
        Exit Sub
      End If
      Dim schema As New CustomReportSourceLookup With {
        .FileInfo = DynamicBillingCustomReportMain.DataSourceDropdown.IndexFileInfoSource,
        .Section = DynamicBillingCustomReportMain.DataSourceDropdown.IndexSectionSource,
        .Element = DynamicBillingCustomReportMain.DataSourceDropdown.IndexElementSource
        }
      ' All later steps read and write this helper: prompt values, file path and the built report.
      Dim helper As New CustomReportModelStateHelper(e, DictReportData, schema)
      ' False means the user cancelled a prompt or file dialog, so nothing is built.
      If Not PromptUserForValues(helper) Then Exit Sub
      helper.BuildReport()
      Process.Start(helper.FilePathOnly)
    Catch ex As Exception
      ' Any error in prompting, building or opening is shown in an error form instead of
      ' propagating.
      DisplayMessage.ShowErrorForm(Nothing, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
    End Try
  End Sub
  ''' <summary>
  ''' Returns True only when the user accepted the prompt grid (if it was shown) and picked a save
  ''' path, leaving the prompt values and FilePathAndName set on the helper.
  ''' </summary>
  Private Function PromptUserForValues(helper As CustomReportModelStateHelper) As Boolean
    Dim promptSchema As New Unique.CAIRS.Common.Schema.Utility.DropdownTableStandard("Prompt")
    ' Puts the heading column first, ahead of the standard dropdown key and value columns.
    DirectCast(promptSchema.DBFields, List(Of DBField)).Insert(0, New DBField(promptSchema.TableName, mc_ColPromptHeading, False, GetType(String), 0, DbFieldDefault.EmptyString, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
    Dim dtValues As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(promptSchema, False, False)
    ' Added to the helper's prompt DataSet so FrmPromptForData edits this same table.
    helper.DsPrompt.Tables.Add(dtValues)
    Dim colHeading As DataColumn = dtValues.Columns(mc_ColPromptHeading)
    colHeading.Caption = "Prompt Heading"
    Properties.ColumnReadOnly(colHeading) = True
    Dim columnKey As DataColumn = dtValues.Columns(promptSchema.FnValueKey)
    ' The key column holds the file or element GUID that maps each edited value back; it is hidden
    ' from the user.
    Properties.ColumnHiddenBySystem(columnKey) = True
    dtValues.Columns(promptSchema.FnDataValue).Caption = "Value"
    For Each file As Unique.DTO.Table.DynamicBillingCustomReportFileInfo.DTOBasic In helper.ReportModel.DTOFileList
      If Not file.PromptUserForValue Then Continue For
      ' Pre-fills the prompt, as text, with the value the source data currently gives.
      Dim value As Object = helper.GetFileDataFromSource(file)
      Dim row As DataRow = promptSchema.AddToTable(dtValues,
                               file.GUID,
                               StringManip.ObjectToString(value))
      row(colHeading) = file.PromptHeading
    Next
    For Each section As CustomReportSection In helper.ReportModel.Sections
      For Each element As CustomReportElement In section.Elements
        If Not element.Data.PromptUserforValue Then Continue For
        Dim value As Object = helper.GetElementDataFromSource(element, Nothing)
        Dim row As DataRow = promptSchema.AddToTable(dtValues,
                                 element.Data.GUID,
                                 StringManip.ObjectToString(value))
        row(colHeading) = element.Data.ElementHeading
      Next
    Next
    ' Marks the pre-filled values as the baseline before the user edits them.
    dtValues.AcceptChanges()
    If dtValues.Rows.Count > 0 Then
      Using ffrmPrompt As New FrmPromptForData(helper)
        Dim objResult As DialogResult = ffrmPrompt.ShowDialog(ResolveParentForm)
        If Not objResult = DialogResult.OK Then Return False
      End Using
      Dim columnValue As DataColumn = dtValues.Columns("DataVALUE")
      ' Every row is copied back, changed or not, keyed by the GUID in the hidden key column.
      For Each row As DataRow In dtValues.Rows
        Dim fileGuid As Guid = GuidHelper.TryDirectToGuid(row(columnKey))
        Dim str As String = StringManip.ObjectToString(row(columnValue))
        helper.PromptValue(fileGuid) = str
      Next
    End If
    Dim fileNameDefault As String = helper.BuildFileName
    Using fileDialog As New SaveFileDialog
      fileDialog.CheckPathExists = True
      fileDialog.ValidateNames = True
      fileDialog.Title = "Select the name of the report export file."
      fileDialog.AddExtension = True
      fileDialog.DefaultExt = "txt"
      fileDialog.Filter = "Report Files (*.xlsx, *.txt)|*.xlsx;*.txt|Microsoft Excel Files (*.xlsx)|*.xlsx|Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

      fileDialog.FileName = fileNameDefault
      ' Repeats until both the .txt and .xlsx forms of the chosen path may be written. Cancel on
      ' either overwrite question ends the build, and No reopens the dialog. Yes on .txt skips the
      ' .xlsx check, while Ignore (file absent) moves on. Example: report.txt absent and
      ' report.xlsx present gives Ignore, then the .xlsx question; Yes exits the loop.
      While True
        Dim dlgResult As DialogResult = fileDialog.ShowDialog(ResolveParentForm)
        If Not dlgResult = DialogResult.OK Then Return False
        helper.FilePathAndName = fileDialog.FileName
        Dim result As DialogResult = ValidateOverwriteFile(".txt", helper)
        If result = DialogResult.Cancel Then Return False
        If result = DialogResult.No Then Continue While
        If result = DialogResult.Yes Then Exit While

        result = ValidateOverwriteFile(".xlsx", helper)
        If result = DialogResult.Cancel Then Return False
        If result = DialogResult.No Then Continue While
        Exit While
      End While
    End Using
    Return True
  End Function
  ''' <summary>
  ''' Returns Ignore when no file exists at that extension; otherwise returns the user's Yes, No or
  ''' Cancel.
  ''' </summary>
  Private Function ValidateOverwriteFile(extension As String, helper As CustomReportModelStateHelper) As DialogResult
    Dim filePath As String = helper.GetFilePathAndNameNewExtension(extension)
    If Not IO.File.Exists(filePath) Then Return DialogResult.Ignore
    Return DisplayMessage.Show(filePath & " already exists.  Overwrite?",
                               "Overwrite confirmation",
                               MessageBoxButtons.YesNoCancel)
  End Function
  Private BillingRunGUID As Guid
  Private ReportGUID As Guid
End Class
