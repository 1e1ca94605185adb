''' <summary>
''' Lets the user pick one worksheet from a spreadsheet file. The public method reads the sheet
''' names through the private helper, shows them in a dropdown form positioned by Main, and returns
''' the chosen sheet's number. A cancelled selection or any exception yields Nothing, and exceptions
''' are also shown in an error form.
''' </summary>
Public Class ExcelSheetSelector

    Public Function GetSheetNumberFromUser(primaryFullFileName As String) As Int16?
        Try
            Dim sheetNameList = GetSheetListFromFile(primaryFullFileName)

            Dim myFrmDropdownSelection = New Unique.WPFToolKit.FrmDropdownSelection()
            myFrmDropdownSelection.Left = Main.PositionFormGetLeft(Width:=myFrmDropdownSelection.Width)
            myFrmDropdownSelection.Top = Main.PositionFormGetTop(Height:=myFrmDropdownSelection.Height)
            Dim _deliverableFieldToUse = myFrmDropdownSelection.ShowForm(sheetNameList)
            If _deliverableFieldToUse Is Nothing Then
                Return Nothing
            End If
            Return _deliverableFieldToUse.SheetNumber
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Nothing, ex)
            Return Nothing
        End Try
    End Function
    Private Function GetSheetListFromFile(primaryFullFileName As String) As List(Of Unique.DataFile.XLSX.Reader.WorkSheetName)
        ' The Using block disposes the reader on exit, so the name list is read before it is
        ' returned.
        Using dr1 = New Unique.DataFile.XLSX.Reader.XLSXReader(theFullFilePath:=primaryFullFileName)
            dr1.Open()
            Dim sheetNameList = dr1.ListWorksheetNames()

            Return sheetNameList
        End Using
    End Function

End Class
