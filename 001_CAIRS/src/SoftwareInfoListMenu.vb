' Builds a read-only, two-column name/value table of machine, application, server and database
' details and binds it to the menu list's grid. LoadData fills the table row by row through
' AddNewRow. The two version helpers each send a ModelState through WinController.TransferControl
' and fall back to fixed text if anything fails. Searching is switched off at construction and
' again on every load.
Imports System.Drawing.Color
Imports Unique.Utilities
Imports Unique.Base
Imports Unique.Framework.Switches
Imports Unique.Cairs
Imports Unique.CAIRS.Common


Public Class SoftwareInfoListMenu
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        InitializeComponent()
        HideSearch()
    End Sub

    ''' <summary>
    ''' Passes Nothing for both the helper settings and the event arguments; being private, outside
    ''' code must use the public constructor.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
        HideSearch()
    End Sub

    Private Sub HideSearch()
        Me.GridSearchControl1.DisableSearch()
    End Sub

    ''' <summary>
    ''' Returns a MenuListHelper with nothing configured, which the public constructor hands to the
    ''' base class.
    ''' </summary>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper
        Return helper
    End Function

    Public Overrides Sub LoadData()
        ' Disabled here as well as in the constructors, so each reload leaves the grid's search
        ' off.
        HideSearch()

        Dim tbl As New DataTable

        ' Column order matters: AddNewRow writes by index, the key into column 0 and the value
        ' into column 1.
        tbl.Columns.AddRange(New DataColumn() {New DataColumn("System Name", GetType(String)), New DataColumn("System Value", GetType(String))})

        AddNewRow(tbl, "Avaliable Memory", StringManip.FormatBytesAsString(CLng(My.Computer.Info.AvailablePhysicalMemory)))
        AddNewRow(tbl, "Total Memory", StringManip.FormatBytesAsString(CLng(My.Computer.Info.TotalPhysicalMemory)))
        AddNewRow(tbl, "Computer Name", My.Computer.Name)
        AddNewRow(tbl, "Computer OS Version", My.Computer.Info.OSVersion)
        AddNewRow(tbl, "Computer OS Platform", My.Computer.Info.OSPlatform)
        AddNewRow(tbl, "Computer OS Full Name", My.Computer.Info.OSFullName)
        AddNewRow(tbl, "Computer Installed UI Culture", My.Computer.Info.InstalledUICulture.Name)
        AddNewRow(tbl, "Company Name", My.Application.Info.CompanyName)
        AddNewRow(tbl, "Product Name", My.Application.Info.ProductName)
        AddNewRow(tbl, "Product Description", My.Application.Info.Description)
        AddNewRow(tbl, "Product Copywrite", My.Application.Info.Copyright)

        AddNewRow(tbl, "LORVEBEX", Me.GetLORVEBEXVersion)
        AddNewRow(tbl, "Database", Me.GetDBVersion)
        AddNewRow(tbl, "Connection Type", Me.GetConnectionType)

        AddNewRow(tbl, "Client Version", My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor)
        AddNewRow(tbl, "Client Patch", My.Application.Info.Version.Build & "." & My.Application.Info.Version.Revision)

        Me.grdPickList.uGrid.DataSource = tbl
    End Sub

    ''' <summary>
    ''' Empty override, so an edit request on a row does nothing.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
    End Sub

    Private Sub AddNewRow(ByVal tbl As DataTable, ByVal key As String, ByVal value As String)
        Dim row As DataRow = tbl.NewRow
        row(0) = key
        row(1) = value
        tbl.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' Sends the "Maintenance.GetDatabaseVersion" request and reads the first row of the first
    ''' table in the returned "DataSet" entry; any exception, or a result with no rows, leaves
    ''' "Database not available".
    ''' </summary>
    Private Function GetDBVersion() As String
        Dim ms As New ModelState("Maintenance.GetDatabaseVersion")
        Dim retVal As String = "Database not available"
        Try
            WinController.TransferControl(ms)
            Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
            If ADOMod.IsDatasetWithRows(ds) Then
                retVal = "Database Version: " & ds.Tables(0).Rows(0)(Common.Schema.Version.Fields.Version_Number.ToString).ToString
                ' The date is appended only when the column holds a value, giving "Database
                ' Version: X ,Date: Y"; a DBNull date leaves just the version.
                If ds.Tables(0).Rows(0)(Common.Schema.Version.Fields.Conversion_Date.ToString) IsNot DBNull.Value Then
                    retVal &= " ,Date: " & ds.Tables(0).Rows(0)(Common.Schema.Version.Fields.Conversion_Date.ToString).ToString
                End If
            End If
        Catch ex As Exception

        End Try
        Return retVal
    End Function

    Private Function GetLORVEBEXVersion() As String
        Dim modelState As New ModelState("Maintenance.GetDAOVersion")
        Dim retVal As String = "Server not available"
        Try
            WinController.TransferControl(modelState)
            ' An empty "ReturnValue" keeps the fallback text, and an exception while reading it is
            ' caught below with the same result.
            If modelState.HashTable("ReturnValue").ToString <> "" Then
                retVal = modelState.HashTable("ReturnValue").ToString
            End If
        Catch ex As Exception

        End Try
        Return retVal
    End Function

    Private Function GetConnectionType() As String
        If Gateway.Settings.UseWebService Then
            Return "Web Service Connection"
        Else

            Return "Local SQL Connection"
        End If

    End Function
End Class
