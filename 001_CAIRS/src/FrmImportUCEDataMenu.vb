' Runs a menu form with two import actions, DSS and UPT, each of which follows the same sequence.
' The user picks a file, chooses a call pricing group whose GUID is looked up, and the file's
' named tables are read into a DataSet through the ACE OLE DB provider. That DataSet and the GUID
' are then placed in a ModelState and handed to a server-side action through
' WinController.TransferControl. Failures reported back through the ModelState are rethrown so
' that one Catch per import shows every error in a single message box.
Option Strict On
Option Explicit On

Imports Unique.CAIRS.Common.Schema, Unique.CAIRS.Common.Properties
Imports Unique.Utilities
Imports System.Data, System.Data.OleDb, System.IO
Imports DataKeys = Unique.CoreBase.DataModelKey.Data

Public Class FrmImportUCEDataMenu
    Inherits CAIRSMenuListForm

    ''' <summary>
    ''' These indexes follow the order in which Settings adds images: importDSS is at 0 and
    ''' importUPT is at 1.
    ''' </summary>
    Const IMPORT_DSS_FILE_IMAGE_INDEX As Integer = 0
    Const IMPORT_UPT_FILE_IMAGE_INDEX As Integer = 1

    ''' <summary>
    ''' These are the table names read from the import file. A DSS file supplies one table and a UPT
    ''' file supplies six.
    ''' </summary>
    Private m_DSSCallTypes As String = "CallTypes"
    Private m_UPTDialCodes As String = "DialCodes"
    Private m_UPTRateGroups As String = "RateGroups"
    Private m_UPTRates As String = "Rates"
    Private m_UPTRateTypes As String = "RateTypes"
    Private m_UPTZoneGroups As String = "ZoneGroups"
    Private m_UPTZoneTimes As String = "ZoneTimes"

    ''' <summary>
    ''' Settings is evaluated before the base constructor runs, so the banner, caption and image
    ''' list are set before InitializeComponent.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        'Call the designer generated code
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This is Shared because it is called as an argument to MyBase.New, where no instance members
    ''' can be used yet.
    ''' </summary>
    Public Shared Function Settings() As MenuListHelper
        Dim listHelper As New CAIRSMenuListForm.MenuListHelper
        listHelper.BannerImage = My.Resources.Images.Import_24
        listHelper.Caption = "Import UCE Files" 'The name of the page.

        Dim importImageList As New ImageList
        importImageList.TransparentColor = Color.Transparent
        importImageList.Images.Add("importDSS", My.Resources.Images.UCE_CallTypes_Add_16)
        importImageList.Images.Add("importUPT", My.Resources.Images.UCE_DialCodesGroup_Add_16)
        listHelper.ImageList = importImageList
        Return listHelper
    End Function

    Overrides Sub SetDefaultActions()
        ' These action keys must match the Case strings in DoAction exactly, or the click falls
        ' through to the custom-action handling.
        SetAction("Import DSS File", True, IMPORT_DSS_FILE_IMAGE_INDEX, Nothing)
        SetAction("Import UPT File", True, IMPORT_UPT_FILE_IMAGE_INDEX, Nothing)
    End Sub

    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case "Import DSS File"
                Do_ImportDSSFile()

            Case "Import UPT File"
                Do_ImportUPTFile()

            ' Each custom action group whose primary key matches is processed, because the loop
            ' does not stop at the first match. DoAction_ManageCustomActionKey runs only if no
            ' group matched.
            Case Else
                Dim found As Boolean = False
                If (m_Settings.ActionItems.CustomActionGroups.Count > 0) Then
                    For Each ag In m_Settings.ActionItems.CustomActionGroups
                        If (actionKey = ag.Group.PrimaryActionKey) Then
                            found = True
                            DoAction_ProcessActionGroup(ag.Group)
                        End If
                    Next
                End If

                If (Not found) Then
                    DoAction_ManageCustomActionKey(actionKey)
                End If

        End Select
    End Sub


    Friend Sub Do_ImportDSSFile()
        Dim fileAndPath As String = GetImportFileName("DSS files (*.DSS)|*.DSS")
        Dim dsVerify As New DataSet

        ' An empty name means the dialog was cancelled, so nothing is read and no group prompt
        ' appears.
        If fileAndPath = "" Then
            Exit Sub
        Else
            Try
                Dim currentCPGGUID As Guid = New Guid
                ' An empty GUID means the user made no group choice, so the import is skipped
                ' without any message. If no groups exist, an exception is thrown instead, and the
                ' Catch below handles it.
                currentCPGGUID = GetCPUGUID()
                If currentCPGGUID <> Guid.Empty Then
                    Dim arrTableNames(0) As String
                    arrTableNames(0) = m_DSSCallTypes
                    dsVerify = OpenInAccessCreateDS(fileAndPath, arrTableNames)

                    'Do the import
                    Dim ms As New ModelState("UCE_CustomActions.UPDATE.ImportDSSData")
                    ms.HashTable("DataSet") = dsVerify
                    ms.HashTable("CallPricingGroupGUID") = currentCPGGUID

                    WinController.TransferControl(ms, Me, True)
                    ' ErrorMsg is checked first and then the Exception. An Exception with an empty
                    ' message is treated as success.
                    If ms.HashTable.Contains("ErrorMsg") Then
                        Throw New Exception(CStr(ms.HashTable("ErrorMsg")))
                    End If
                    If ms.Exception IsNot Nothing Then
                        If ms.Exception.Message <> "" Then
                            Throw New Exception(ms.Exception.Message)
                        End If
                    End If
                    DisplayMessage.ShowMessage("DSS Import completed successfully", MsgBoxStyle.OkOnly, Nothing)
                End If
            Catch ex As Exception
                ' Every failure ends here, including a missing group, a missing provider, a
                ' missing table and an error returned by the action.
                DisplayMessage.Show("There was a error importing DSS file." + vbCrLf + vbCrLf + ex.Message.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    Friend Sub Do_ImportUPTFile()
        Dim fileAndPath As String = GetImportFileName("UPT files (*.UPT)|*.UPT")
        Dim dsVerify As New DataSet

        If fileAndPath = "" Then
            Exit Sub
        Else
            Try
                ' For example, C:\data\Rates2.UPT gives Rates2, which is passed to the action as
                ' Name.
                Dim name As String = Path.GetFileNameWithoutExtension(fileAndPath)

                Dim currentCPGGUID As Guid = New Guid
                currentCPGGUID = GetCPUGUID()
                If currentCPGGUID <> Guid.Empty Then
                    ' An upper bound of 5 gives six elements, indexed 0 through 5, one for each
                    ' UPT table.
                    Dim arrTableNames(5) As String
                    arrTableNames(0) = m_UPTDialCodes
                    arrTableNames(1) = m_UPTRateGroups
                    arrTableNames(2) = m_UPTRates
                    arrTableNames(3) = m_UPTRateTypes
                    arrTableNames(4) = m_UPTZoneGroups
                    arrTableNames(5) = m_UPTZoneTimes

                    dsVerify = OpenInAccessCreateDS(fileAndPath, arrTableNames)

                    'Do the import
                    Dim ms As New ModelState("UCE_CustomActions.UPDATE.ImportUPTData")
                    ms.HashTable("DataSet") = dsVerify
                    ' The same ordered array of table names is passed along with the DataSet.
                    ms.HashTable("ListOfSomeType") = arrTableNames
                    ms.HashTable("CallPricingGroupGUID") = currentCPGGUID
                    ms.HashTable("Name") = name

                    WinController.TransferControl(ms, Me, True)
                    If ms.HashTable.Contains("ErrorMsg") Then
                        Throw New Exception(CStr(ms.HashTable("ErrorMsg")))
                    End If
                    If ms.Exception IsNot Nothing Then
                        If ms.Exception.Message <> "" Then
                            ' Unlike the DSS import, this appends the action key to the message.
                            Throw New Exception(ms.Exception.Message + vbCrLf + ms.ActionKey.ToString)
                        End If
                    End If
                    DisplayMessage.ShowMessage("UPT Import completed successfully", MsgBoxStyle.OkOnly, Nothing)
                End If
            Catch ex As Exception
                DisplayMessage.Show("There was a error importing UPT file." + vbCrLf + vbCrLf + ex.Message.ToString, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
    End Sub

    Private Function GetImportFileName(ByVal filterText As String) As String
        Using dlg As New System.Windows.Forms.OpenFileDialog
            dlg.Title = "Open File Dialog"
            dlg.InitialDirectory = "C:\"
            dlg.Filter = filterText
            dlg.FilterIndex = 1
            dlg.RestoreDirectory = True
            dlg.ShowDialog()
            ' The dialog result is not checked. FileName stays empty when the user cancels, so a
            ' cancel returns an empty string.
            If dlg.FileName <> "" Then Return dlg.FileName Else Return ""
        End Using
    End Function

    ''' <summary>
    ''' This fetches all call pricing groups through the List action and reads the first table of
    ''' the returned DataSet. It then shows the group names in an option dialog and maps the chosen
    ''' name back to its GUID.
    ''' </summary>
    Private Function GetCPUGUID() As Guid
        Dim cpgModelState As New ModelState(Unique.CAIRS.Common.Actions.UCE_CallPricingGroup.List)
        Dim cpg As New UCE_CallPricingGroup
        Dim dsCPG As New DataSet

        WinController.TransferControl(cpgModelState, Me, True)

        If cpgModelState.HashTable.Contains(DataKeys.DataSet) Then
            If CType(cpgModelState.HashTable(DataKeys.DataSet), DataSet).Tables(0).Rows.Count > 0 Then
                Dim dtcpg As DataTable
                dtcpg = CType(cpgModelState.HashTable(DataKeys.DataSet), DataSet).Tables(0)

                ' arrCPG ends up holding one group name per row, in row order.
                Dim arrCPG(0 To CreateCallPricingGroupList(dtcpg).Length - 1) As String
                arrCPG = CreateCallPricingGroupList(dtcpg)
                Dim dlgOptionSet As New CAIRS.FrmOptionSet
                dlgOptionSet.Text = "Select Call Pricing Group used in import."
                dlgOptionSet.Description = "Import processes 33,000 records per minute. This process might take a couple of minutes depending on number of records found."

                ' An empty string comes back when the user makes no choice, which leads to the
                ' Guid.Empty return at the end.
                Dim sReturnedCPG As String = dlgOptionSet.ShowSelectOption(Me, arrCPG)
                dlgOptionSet.Dispose()
                If sReturnedCPG <> "" Then
                    Dim drSearchResults() As DataRow
                    ' Single quotes are doubled for the Select filter, so a name such as A'B
                    ' becomes 'A''B'. If several rows share the name, the first match supplies the
                    ' GUID.
                    drSearchResults = dtcpg.Select(cpg.Fn(UCE_CallPricingGroup.Fields.Call_Pricing_Group) & " = '" & sReturnedCPG.Replace("'", "''") & "'")
                    Dim cpgNameGUID As Guid = GuidHelper.ObjectToGuid(drSearchResults(0)(cpg.Fn(UCE_CallPricingGroup.Fields.GUID)))

                    Return cpgNameGUID
                End If
            Else
                Throw New Exception("No Call Pricing Group found. A Call Pricing Group must be created first.")
            End If
        Else
            Throw New Exception("No Call Pricing Group found. A Call Pricing Group must be created first.")
        End If

        ' This line is reached only when a group list existed but nothing was selected.
        Return Guid.Empty
    End Function

    ''' <summary>
    ''' This builds an array with one entry per row, where element i is row i's group name. A table
    ''' with zero rows gives Dim otionSet(-1), which is an empty array.
    ''' </summary>
    Private Function CreateCallPricingGroupList(ByVal dtCPG As DataTable) As String()
        Dim intRows As Integer = dtCPG.Rows.Count - 1
        Dim otionSet(intRows) As String

        Dim cpg As New UCE_CallPricingGroup

        For i As Integer = 0 To dtCPG.Rows.Count - 1 Step 1
            Dim cpgGuid As Guid = GuidHelper.ObjectToGuid(dtCPG.Rows(i)(cpg.Fn(UCE_CallPricingGroup.Fields.GUID)))
            Dim cpgName As String = CStr(dtCPG.Rows(i)(cpg.Fn(UCE_CallPricingGroup.Fields.Call_Pricing_Group)))
            otionSet(i) = cpgName
        Next
        Return otionSet
    End Function


    ''' <summary>
    ''' This opens the file as an Access database and runs select * against each requested table in
    ''' order. Each result is added to the returned DataSet under its table name. A missing table
    ''' makes ExecuteReader throw, and the Finally still closes the connection.
    ''' </summary>
    Private Function OpenInAccessCreateDS(ByVal fileAndPath As String, ByVal tablesToFind() As String) As DataSet
        Dim myConnection As New OleDbConnection
        Dim myCommand As OleDbCommand
        Dim dt As New DataTable
        Dim ds As New DataSet

        Try
            myConnection.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + fileAndPath
            myConnection.Open()
        Catch ex As Exception
            ' The provider error is kept and a hint about the required driver is appended.
            Throw New Exception(ex.Message.ToString + vbCrLf + "Microsoft.ACE.OLEDB.12.0 driver or Office 2007 must exist on this computer to use this import.")
        End Try


        Try
            For i As Integer = 0 To tablesToFind.Length - 1 Step 1
                ' The table names are inserted into the SQL text as they are. Here they come only
                ' from this form's fields.
                myCommand = New OleDbCommand("select * from " + tablesToFind(i), myConnection)
                Using myCommand
                    dt.Load(myCommand.ExecuteReader)
                End Using
                dt.TableName = tablesToFind(i)
                ' A copy is added because dt is reused for the next table. dt.Reset then clears
                ' both its rows and its columns, so the next table's schema does not merge with
                ' this one.
                ds.Tables.Add(dt.Copy)
                dt.Reset()
            Next

        Finally
            myConnection.Close()
        End Try
        Return ds
    End Function
End Class
