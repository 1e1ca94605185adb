' Shared helpers that read and write the training links list as an XML file under Resources next
' to the application, using the TrainingLinks in-memory schema for columns. Readers fill
' schema-built tables, and any failure is wrapped with the file path. The writer places a copy of
' the table in a DataSet named CAIRS. Other helpers filter links by help key, check URLs, and open
' a link with the shell.
Imports System.IO
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.InMemory

Public Class TrainingLinksUtility
    Private Const XML_FILE_SUB_PATH As String = "Resources\TrainingLinks.XML"
    Private Const XML_TOP_ELEMENT_NAME As String = "CAIRS"

    Public Shared Function GetDataTableFromXML() As DataTable
        Dim dt As DataTable = Nothing

        Try
            dt = Helpers.Utility.GetDataTableFromSchema(New TrainingLinks, False, False)
            ' Columns come from the schema first, so ReadXml loads data into typed columns that
            ' already exist.
            dt.ReadXml(GetHelpFilePath)
        Catch ex As Exception
            Throw New Exception("Unable to load training links XML file (" & GetHelpFilePath() & ").", ex)
        End Try

        Return dt
    End Function

    Public Shared Function GetBlankDataSet() As DataSet
        Dim ds As DataSet = Nothing

        Dim dummyInMemory As New TrainingLinks
        ' The dataset carries the schema table, plus a dropdown table that supplies the
        ' Content_Type choices; Content_Type is marked to show as a dropdown.
        ds = Utility.GetDatasetFromSchema(dummyInMemory, False, False)

        'Issue 4401
        Dim dddt As New Common.Schema.InMemory.TrainingLinks.DropDownContentType
        ds.Tables.Add(dddt.CustomDropdown)
        Common.Display.Properties.ColumnIsDropdown(ds.Tables(0).Columns(dummyInMemory.Fn(Common.Schema.InMemory.TrainingLinks.Fields.Content_Type, False))) = True
        Return ds
    End Function

    Public Shared Function GetDataSetFromXML() As DataSet
        Dim ds As DataSet = GetBlankDataSet()

        Try
            ds.ReadXml(GetHelpFilePath)
        Catch ex As Exception
            Throw New Exception("Unable to load training links XML file (" & GetHelpFilePath() & ").", ex)
        End Try

        Return ds
    End Function


    Private Shared Function GetHelpFilePath() As String
        Dim appInfo As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo = My.Application.Info
        Dim myDirectory As String = appInfo.DirectoryPath
        ' The path is resolved against the application's install directory, not against the
        ' current working directory.
        Return Unique.Utilities.FileHelperFunctions.CombinePathAndFileName(myDirectory, XML_FILE_SUB_PATH)
    End Function

    Public Shared Sub SaveDataTableToXML(dt As DataTable)
        Try
            ' The DataSet name becomes the root XML element.
            Dim ds As New DataSet(XML_TOP_ELEMENT_NAME)
            ' A copy is added because a DataTable can belong to only one DataSet, and the caller's
            ' table may already be in one.
            ds.Tables.Add(dt.Copy)
            ' WriteXml replaces any existing file.
            ds.WriteXml(GetHelpFilePath)
        Catch ex As Exception
            Throw New Exception("Unable to save training links XML file (" & GetHelpFilePath() & ").", ex)
        End Try
    End Sub

    Public Shared Sub CreateBlankXML()
        SaveDataTableToXML(Helpers.Utility.GetDataTableFromSchema(New TrainingLinks, False, False))
    End Sub

#Region "DataView based date utility links"

    Public Shared Function GetDataViewForHelpKey(ByVal p_HelpKey As String) As DataView
        Dim emptyDs As New TrainingLinks
        ' The filter doubles single quotes so that a key such as O'Brien becomes 'O''Brien' in the
        ' filter expression; rows are sorted by DisplayOrder, and deleted rows are excluded.
        Dim dv As New DataView(GetDataTableFromXML, emptyDs.Fn(TrainingLinks.Fields.Help_Key, False) & "='" & Replace(p_HelpKey, "'", "''") & "'", emptyDs.Fn(TrainingLinks.Fields.DisplayOrder, False), DataViewRowState.CurrentRows)
        Return dv
    End Function

    Public Shared Function IsValidURL(ByVal link As String, Optional ByVal ownerForm As Windows.Forms.Form = Nothing, Optional ByVal isDisplayErrorMessage As Boolean = False, Optional ByVal errorMessage As String = Nothing) As Boolean
        If errorMessage Is Nothing Then
            errorMessage = "The URL needs to be in http://domainname/link format: " & vbNewLine & link
        End If

        link = Replace(link, "-", "")

        If Not Uri.IsWellFormedUriString(link, UriKind.Absolute) Then
            If isDisplayErrorMessage Then
                DisplayMessage.ShowMessage(ownerForm, errorMessage, "Invalid URL", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)
            End If

            Return False
        End If

        Return True
    End Function

    Public Shared Sub OpenHelpLink(ByVal p_link As String, ByVal p_ownerForm As Windows.Forms.Form)
        Try
            ' An invalid link shows the message and stops here; nothing is launched.
            If Not IsValidURL(p_link, p_ownerForm, True, Nothing) Then
                Exit Sub
            End If


            Dim info As New System.Diagnostics.ProcessStartInfo
            info.Verb = "open"
            info.WindowStyle = ProcessWindowStyle.Normal
            info.FileName = p_link
            ' UseShellExecute with the "open" verb lets Windows open the URL in the default
            ' handler for its scheme.
            info.UseShellExecute = True
            Process.Start(info)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(p_ownerForm, New Exception("Unable to open the help link: " & vbNewLine & p_link, ex), ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

#End Region

End Class
