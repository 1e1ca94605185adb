' Chooses one vendor media import template per worksheet of an import file when several candidate
' templates apply. ShowSelectTemplate handles the trivial cases itself and otherwise lets
' DoAllSelections group the candidates by sheet number. A sheet with one candidate takes it
' directly; a sheet with several is settled by a remembered auto-selection or by showing this form
' as a modal dialog. The shared LastSelection and AutoSelection lists are filled by the select
' button and outlive each call, so a batch of files shares them until SelectionsComplete clears
' them.
Imports System.Windows.Forms
Imports Microsoft.SqlServer.MessageBox
Imports Unique
Imports Unique.CAIRS.Common
Imports UniqueWPFToolKit.General
Imports UniqueWPFToolKit.General.DisplayMessage

Public Class FrmMultipleTemplateSelection
    ''' <summary>
    ''' Set by the select button just before the dialog closes with OK; DoSelection reads it only in
    ''' that case.
    ''' </summary>
    Private Property Selection As DTO.Table.VendorMediaImportTemplate.DTOBasic
    ''' <summary>
    ''' Every template picked so far in the batch; used only to preselect a matching name in the
    ''' combo box.
    ''' </summary>
    Private Shared Property LastSelection As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
    ''' <summary>
    ''' Picks made with the apply-to-remaining box checked; a matching name on a later sheet skips
    ''' the dialog entirely.
    ''' </summary>
    Private Shared Property AutoSelection As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)

    Public Shared Function ShowSelectTemplate(lstTemplates As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic),
                                              file As VendorMediaHelper.ImportFileInfo) As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
        Dim lst As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
        Try
            ' A null list throws here, so the catch reports it and Nothing is returned.
            If Not lstTemplates.Any Then
                lst = Nothing

            ElseIf lstTemplates.Count = 1 Then
                ' The input list itself is returned, with no sheet grouping, prompt or
                ' auto-selection.
                lst = lstTemplates

            Else
                ' A remembered choice applies per sheet, only where several templates match that
                ' sheet: the first matching by name is taken and that sheet is not prompted.
                Using frm As New FrmMultipleTemplateSelection
                    ' One form instance is shown once per ambiguous sheet and disposed when all
                    ' sheets are done.
                    lst = frm.DoAllSelections(lstTemplates, file)
                End Using
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to show template selection form.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try

        Return lst
    End Function

    Private Function DoAllSelections(lstTemplates As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic),
                                    file As VendorMediaHelper.ImportFileInfo) As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
        Dim dic As New Dictionary(Of Nullable(Of Short), List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic))
        For Each template In lstTemplates
            Dim tmp As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic) = Nothing
            ' This writes back into the caller's objects, so a template without a sheet number
            ' joins sheet 1's group: A (no sheet), B (sheet 1) and C (sheet 2) give {1: [A, B], 2:
            ' [C]}.
            If Not template.SheetNumber.HasValue Then template.SheetNumber = 1
            If Not dic.TryGetValue(template.SheetNumber, tmp) Then
                tmp = New List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
                dic.Add(template.SheetNumber, tmp)
            End If

            tmp.Add(template)
        Next

        Dim lst As New List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
        For Each kvp In dic
            If kvp.Value.Count = 1 Then
                lst.Add(kvp.Value.First)
            Else
                ' The If coalesce opens the dialog only when no auto-selected name matches this
                ' sheet's candidates.
                Dim template = If(GetAutoSelection(kvp.Value), DoSelection(kvp.Value, file, kvp.Key))
                If template Is Nothing Then
                    ' A cancelled dialog drops this sheet, so the result can hold fewer entries
                    ' than sheets, or none.
                    Continue For
                Else
                    lst.Add(template)
                End If
            End If
        Next

        Return lst
    End Function

    Private Function DoSelection(lstTemplates As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic),
                                 file As VendorMediaHelper.ImportFileInfo, sheetNumber As Nullable(Of Short)) As DTO.Table.VendorMediaImportTemplate.DTOBasic
        UpdateStatusBar(file, sheetNumber)

        cboTemplateSelection.DisplayMember = "TemplateName"
        ' Items exist only after the data source is bound, so InitializeSelection must come after
        ' this.
        cboTemplateSelection.DataSource = lstTemplates
        InitializeSelection()

        Dim result = ShowDialog()
        ' Any close other than the select button, such as the window's close box, yields Nothing.
        Return If(result = DialogResult.OK,
                  Selection,
                  Nothing)
    End Function

    Private Sub UpdateStatusBar(file As VendorMediaHelper.ImportFileInfo, sheetNumber As Nullable(Of Short))
        Dim val = file.FileName
        ' From DoAllSelections the value is always set, giving for example "data.xlsx - Sheet 2".
        If sheetNumber.HasValue Then val = val & " - Sheet " & sheetNumber.ToString
        stbInfo.Text = val
    End Sub

    ''' <summary>
    ''' Without this call, picks from one batch keep preselecting and auto-applying in the next.
    ''' </summary>
    Public Shared Sub SelectionsComplete()
        LastSelection = Nothing
        AutoSelection = Nothing
    End Sub

    ''' <summary>
    ''' Returns the first candidate whose name equals any auto-selected name, and Nothing when none
    ''' match.
    ''' </summary>
    Private Shared Function GetAutoSelection(lstTemplates As List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)) As DTO.Table.VendorMediaImportTemplate.DTOBasic
        If AutoSelection Is Nothing Then Return Nothing

        For Each template In lstTemplates
            If DoesTemplateMatchAutoSelection(template) Then
                Return template
            End If
        Next
    End Function

#Region "Selection"
    ''' <summary>
    ''' With no earlier pick the first template item is selected; otherwise the first whose name
    ''' matches an earlier pick, and if none matches the combo keeps its bound default.
    ''' </summary>
    Private Sub InitializeSelection()
        Try
            For Each explorerRow In cboTemplateSelection.Items
                Dim template = GetSelectedItem(explorerRow)
                If template Is Nothing Then
                    'No anything selected
                ElseIf LastSelection Is Nothing Then
                    'First Template, just select first one
                    cboTemplateSelection.SelectedItem = explorerRow
                    Exit For
                ElseIf DoesTemplateMatchDefaultSelection(template) Then
                    cboTemplateSelection.SelectedItem = explorerRow
                    Exit For
                End If
            Next
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, New ApplicationException("Failed to initialize template selection.", ex), ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Function DoesTemplateMatchDefaultSelection(template As DTO.Table.VendorMediaImportTemplate.DTOBasic) As Boolean
        If LastSelection Is Nothing Then Return False

        For Each selectDTO In LastSelection
            If selectDTO.TemplateName = template.TemplateName Then Return True
        Next

        Return False
    End Function

    Private Shared Function DoesTemplateMatchAutoSelection(template As DTO.Table.VendorMediaImportTemplate.DTOBasic) As Boolean
        If AutoSelection Is Nothing Then Return False

        For Each selectDTO In AutoSelection
            If selectDTO.TemplateName = template.TemplateName Then Return True
        Next

        Return False
    End Function
#End Region

    Private Function GetSelectedItem(row As Object) As DTO.Table.VendorMediaImportTemplate.DTOBasic
        If row Is Nothing Then Return Nothing

        ' Combo items that are not templates give Nothing, which the caller treats as no
        ' selection.
        Return TryCast(row, DTO.Table.VendorMediaImportTemplate.DTOBasic)
    End Function

    Private Sub btnSelectTemplate_Click(sender As Object, e As EventArgs) Handles btnSelectTemplate.Click
        Dim template = GetSelectedItem(cboTemplateSelection.SelectedItem)
        If template Is Nothing Then
            DisplayMessage.ShowMessage("Please select an item before proceeding.", MsgBoxStyle.OkOnly, Nothing)
            Return
        End If

        Selection = template
        If LastSelection Is Nothing Then
            LastSelection = New List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
        End If
        ' Appended on every pick, repeated names included; matching only needs one equal name.
        LastSelection.Add(Selection)

        ' Created even when the box is unchecked, so after the first pick GetAutoSelection
        ' searches a list that may stay empty.
        If AutoSelection Is Nothing Then
            AutoSelection = New List(Of DTO.Table.VendorMediaImportTemplate.DTOBasic)
        End If
        If chkApplyToRemainingFiles.Checked Then
            AutoSelection.Add(Selection)
        End If

        ' Setting OK is what lets DoSelection return Selection rather than Nothing.
        DialogResult = DialogResult.OK
        Close()
    End Sub
End Class
