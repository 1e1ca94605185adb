' Drives the field customization window, where two state buttons switch between the general field
' list and a dropdown editor for the selected field. Asking for the dropdown view reads the
' selected row, checks the field's real length against the MaxLength table in the band dataset,
' sets Is_Drop_Down, and opens or reuses a FrmFieldCustomizationDropdown for that table and field
' pair. Each opened child form is kept in m_lstFieldDropdownForms. BeforeCellUpdate on the list
' grid uses the same MaxLength lookup to cancel invalid length, dropdown and name edits. SaveAll
' saves the list first and then each tracked dropdown form. GetFieldActualMaxLength reads through
' TreeControllerEvents, so it depends on the TreeControllerCreated event having fired.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.UltraToolbar
Public Class FrmFieldCustomizationMain
    Inherits FrmGenericListMain

     ''' <summary>
     ''' Set in the TreeControllerCreated handler; its band dataset supplies the MaxLength table,
     ''' and its BeforeCellUpdate event drives the edit validation.
     ''' </summary>
     Private WithEvents TreeControllerEvents As ControlUtilities.GridTreeController.UniqueGridTreeController

    ' Private instance variables to control custom dropdown
    Private m_lstFieldDropdownForms As List(Of FrmFieldCustomizationDropdown)

    ''' <summary>
    ''' GetSettings registers these keys as toolbar tools and ManageCustomActions dispatches on
    ''' them, so the two must match.
    ''' </summary>
    Private Class CustomKeys
        Friend Const ViewDetails As String = "ViewDetails"
        Friend Const ViewCustomDropdown As String = "ViewCustomDropdown"
    End Class


    ' Create a new instance of this form

    Public Sub New()
        ' GetSettings is Shared because it runs inside the base constructor call.
        MyBase.New(GetSettings, New ControlUtilities.Generic.UniqueActionSet("FieldCustomization.List", Nothing, Nothing, "FieldCustomization.Update", Nothing, "Field Customization"))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Hides the default delete, save-and-new and refresh actions and groups the two view buttons
    ''' under "Show"; the ViewDetails key marks the general list view.
    ''' </summary>
    Private Shared Shadows Function GetSettings() As ToolHelper
        Dim returnVal As New ToolHelper("Field Customization", 0L)
        returnVal.HideDefaultDeleteAction = True
        returnVal.HideDefaultSaveAndNewAction = True
        returnVal.HideRefreshAction = True
        returnVal.BeginNewGroup()
        ' Define custom buttons
        returnVal.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.History_32, 3, Nothing, "StaySelected", False)
        returnVal.AddStateButtonTool(CustomKeys.ViewCustomDropdown, "Field Dropdown", My.Resources.Images.History_32_Configuration, 3, Nothing, "StaySelected", False)
        returnVal.FinishNewGroup("Show", "Show", False)
        returnVal.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return returnVal
    End Function

    ' Handle the custom toolbar actions of this form
    Protected Overrides Sub ManageCustomActions(sender As Object, _
                  e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Any tool key other than the two view buttons goes to the base class handler.
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                ' Display the list of fields
                Me.ShowList()
            Case CustomKeys.ViewCustomDropdown
                Me.ShowFieldDropdown()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ' procedure to display selected fields dropdown
    Private Sub ShowFieldDropdown()
        If m_lstFieldDropdownForms Is Nothing Then
            m_lstFieldDropdownForms = New List(Of FrmFieldCustomizationDropdown)
        End If
        Dim fieldCustomizationSchema As New Common.Schema.FieldCustomization
        ' Nothing when no row is selected; the user is sent back to the list with a prompt, and
        ' nothing else changes.
        Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager = m_frmList.TreeController.ActiveRowManager
        If rowManager Is Nothing Then
            Me.ShowList()
            DisplayMessage.ShowMessage("Please select the field for which to set up dropdown information from the list below.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' Get Relevant field info for the currently selected field
        Dim fieldInfoDs As DataSet = m_frmList.TreeController.PrimaryBand.BandDataSet
        Dim maxLengthTable As DataTable = fieldInfoDs.Tables("MaxLength")
        ' The custom name is used only in the child form's caption, for example "Account Code
        ' dropdown"; the table and original field names identify the form.
        Dim tbl As String = rowManager.Item(fieldCustomizationSchema.Fn(Common.Schema.FieldCustomization.Fields.Table_Name, False)).ToString
        Dim fieldName As String = rowManager.Item(fieldCustomizationSchema.Fn(Common.Schema.FieldCustomization.Fields.Original_Field_Name, False)).ToString
        Dim fieldDisplayName As String = rowManager.Item(fieldCustomizationSchema.Fn(Common.Schema.FieldCustomization.Fields.Custom_Field_Name, False)).ToString

        ' GetFieldActualMaxLength returns 0 when the field has no MaxLength row, and such fields
        ' are refused here, as are fields longer than 255, matching the check applied when the
        ' IsDropDown cell is edited.
        Dim maxLength As Integer = Me.GetFieldActualMaxLength(fieldName)
        ' Example: a field whose length is 100 or 255 passes, while one with no MaxLength row (0)
        ' or a length of 300 is refused.
        If maxLength <= 0 OrElse maxLength > 255 Then
            ' Only fields that are less than 255 in length should be permitted
            ShowList()
            DisplayMessage.ShowMessage("Only fields that are both text fields and that are less than 255 characters in length may have a custom dropdown.", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        ' Ensure IsDropDown is set to true
        rowManager.RelatedGridRow.Cells(fieldCustomizationSchema.Fn(Common.Schema.FieldCustomization.Fields.Is_Drop_Down, False)).Value = True

        ' Perform final checks then display custom dropdown form for the selected fields
        Dim existingDropdownForm As FrmFieldCustomizationDropdown = Nothing
        ' An already opened form is reused. Forms are matched on both the Table_Name and the
        ' Field_Name parameters.
        For Each dropdownForm As FrmFieldCustomizationDropdown In m_lstFieldDropdownForms
            Dim sameTable As Boolean = False
            Dim sameField As Boolean = False
            ' Looks for the "Table_Name" and "Field_Name" search parameters that the creation
            ' branch below attaches, and both must match within the same form.
            For Each purp As Unique.Utilities.UniqueModelStateItem In dropdownForm.TreeController.PrimarySearchCustomParameters
                If purp.KeyInModelState = "Table_Name" AndAlso tbl = purp.ValueInModelState.ToString Then
                    sameTable = True
                End If
                If purp.KeyInModelState = "Field_Name" Then
                    If fieldName = purp.ValueInModelState.ToString Then
                        sameField = True
                    End If
                End If
                If sameTable AndAlso sameField Then
                    existingDropdownForm = dropdownForm
                    Exit For
                End If
            Next
            ' Stops the outer loop once the inner loop has found a match.
            If Not existingDropdownForm Is Nothing Then
                Exit For
            End If
        Next

        If existingDropdownForm Is Nothing Then

            existingDropdownForm = New FrmFieldCustomizationDropdown(fieldDisplayName & " dropdown", tbl, fieldName)

            Dim modelState As New List(Of Utilities.UniqueModelStateItem)
            modelState.Add(New Utilities.UniqueModelStateItem("Table_Name", tbl, DbType.String, True))
            modelState.Add(New Utilities.UniqueModelStateItem("Field_Name", fieldName, DbType.String, True))
            ' Only a form whose LoadList succeeds is parented and tracked, so it can be reused and
            ' saved later; a form that fails to load is still passed to ShowSubForm but is neither
            ' reused nor saved by SaveAll.
            If existingDropdownForm.LoadList(modelState) Then
                existingDropdownForm.MdiParent = Me
                m_lstFieldDropdownForms.Add(existingDropdownForm)
            End If

        End If

        ' Marks the dropdown button as checked so the toolbar matches the view being shown.
        m_Toolbar.UpdateToolCheckedValue(CustomKeys.ViewCustomDropdown)
        Me.ShowSubForm(existingDropdownForm)
    End Sub

    Private Sub FrmFieldCustomizationMain_TreeControllerCreated(treeController As GridTreeController.UniqueGridTreeController) Handles Me.TreeControllerCreated
        ' Define events for tree controller created
        Me.TreeControllerEvents = treeController

    End Sub

    ''' <summary>
    ''' Scans the MaxLength rows for the first FieldName equal to the argument. Returns 0 when no
    ''' row matches, and the callers treat 0 as a field that cannot be limited. Example: a row with
    ''' FieldName "Notes" and MaxLength 50 gives 50.
    ''' </summary>
    Private Function GetFieldActualMaxLength(fieldName As String) As Integer
        Dim maxValueLimit As Integer = 0
        Dim ds As DataSet = Me.TreeControllerEvents.PrimaryBand.BandDataSet
        For Each row As DataRow In ds.Tables("MaxLength").Rows
            If row(Common.Schema.MaxLength.Fields.FieldName.ToString).ToString = fieldName Then
                maxValueLimit = CInt(row(Common.Schema.MaxLength.Fields.MaxLength.ToString))
                Exit For
            End If
        Next
        Return maxValueLimit
    End Function

    Private Sub TreeControllerEvents_BeforeCellUpdate(ByVal sender As Object, _
                                                      ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.BeforeCellUpdateEventArgs) Handles TreeControllerEvents.BeforeCellUpdate

        ' Get data for currently selected item
        Dim newFieldValue As Object = e.UltraGridArgs.NewValue

        ' Clearing a cell to null is always accepted without any check.
        If newFieldValue Is DBNull.Value Then
            ' Do nothing 
            Return
        End If

        Dim MAX_LENGTH_COLUMN As String = Common.Schema.FieldCustomization.Fields.Maximum_Length.ToString
        Dim MIN_LENGTH_COLUMN As String = Common.Schema.FieldCustomization.Fields.Minimum_Length.ToString
        Dim IS_DROP_DOWN_COLUMN As String = Common.Schema.FieldCustomization.Fields.Is_Drop_Down.ToString
        Dim FIELD_NAME_COLUMN As String = Common.Schema.FieldCustomization.Fields.Original_Field_Name.ToString
        Dim CUSTOM_FIELD_NAME_COLUMN As String = Common.Schema.FieldCustomization.Fields.Custom_Field_Name.ToString

        ' Evaluate each field
        Select Case e.UltraGridArgs.Cell.Column.Key

            ' Only switching the flag on is checked; setting it to False is always accepted.
            Case IS_DROP_DOWN_COLUMN
                Dim maxFieldLength As Integer = Me.GetFieldActualMaxLength(e.UltraGridArgs.Cell.Row.Cells(FIELD_NAME_COLUMN).Text)
                If newFieldValue Then
                    If maxFieldLength <= 0 OrElse maxFieldLength > 255 Then
                        ' Does not permit fields less than 1 or larger than 255 in length
                        DisplayMessage.ShowMessage("Only fields that are both text fields and that do not exceed 255 characters in length may be drop downs", MsgBoxStyle.Information, Nothing)
                        e.UltraGridArgs.Cancel = True
                    End If
                End If
            ' Example: with an actual length of 50, entering 60 is cancelled and 50 is accepted.
            ' When the field has no MaxLength row, any value is refused.
            Case MAX_LENGTH_COLUMN
                Dim maxFieldLength As Integer = Me.GetFieldActualMaxLength(e.UltraGridArgs.Cell.Row.Cells(FIELD_NAME_COLUMN).Text)
                If maxFieldLength > 0 Then
                    If CInt(newFieldValue) > maxFieldLength Then
                        DisplayMessage.Show("The maximum size of this field is " & maxFieldLength & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.UltraGridArgs.Cancel = True
                    End If
                Else
                    DisplayMessage.Show("This field cannot accept a value for " & e.UltraGridArgs.Cell.Column.Header.Caption)
                    e.UltraGridArgs.Cancel = True
                End If

            ' The limit is the smaller of the field's actual length and the row's Maximum_Length,
            ' when that is set. Example: actual 100 and Maximum_Length 40 give a limit of 40, so
            ' entering 50 is cancelled.
            Case MIN_LENGTH_COLUMN
                Dim maxFieldLength As Object = e.UltraGridArgs.Cell.Row.Cells(MAX_LENGTH_COLUMN).Value
                Dim defaultSize As Integer = Me.GetFieldActualMaxLength(e.UltraGridArgs.Cell.Row.Cells(FIELD_NAME_COLUMN).Text)
                If maxFieldLength IsNot DBNull.Value Then
                    If defaultSize > CInt(maxFieldLength) Then
                        defaultSize = CInt(maxFieldLength)
                    End If
                End If
                If defaultSize > 0 Then
                    If newFieldValue IsNot DBNull.Value Then
                        If CInt(newFieldValue) > defaultSize Then
                            DisplayMessage.Show("The maximum size of this field is " & defaultSize & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.UltraGridArgs.Cancel = True
                        End If
                    End If
                Else
                    DisplayMessage.Show("This field cannot accept a value for " & e.UltraGridArgs.Cell.Column.Header.Caption)
                    e.UltraGridArgs.Cancel = True
                End If

            Case CUSTOM_FIELD_NAME_COLUMN
                ' Rejects a name that contains any of ' " ( ) , : anywhere in it.
                If newFieldValue.ToString.Contains("'") OrElse newFieldValue.ToString.Contains("""") OrElse newFieldValue.ToString.Contains("(") OrElse newFieldValue.ToString.Contains(")") OrElse newFieldValue.ToString.Contains(",") OrElse newFieldValue.ToString.Contains(":") Then
                    DisplayMessage.ShowMessage("Custom field cannot contain the the following characters. "":,'()", MsgBoxStyle.Information, Nothing)
                    e.UltraGridArgs.Cancel = True
                End If

        End Select
    End Sub

    ''' <summary>
    ''' The list is saved first, and if that fails no dropdown form is saved. The dropdown forms are
    ''' then saved in the order they were opened, and the first failure returns False without
    ''' closing. Saves already made are not rolled back here, and the window closes only after every
    ''' save has succeeded.
    ''' </summary>
    Protected Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean
        If Me.SaveStandardDataForm(Me.m_frmList) Then
            ' Check on custom dropdown parameters (if defined)
            If Not Me.m_lstFieldDropdownForms Is Nothing Then
                For Each dropdownData As FrmFieldCustomizationDropdown In Me.m_lstFieldDropdownForms
                    If Not Me.SaveStandardDataForm(dropdownData) Then
                        Return False
                    End If
                Next
            End If
            If closeAfterSave Then
                Me.Close()
            End If
            Return True
        Else
            Return False
        End If

    End Function


End Class
