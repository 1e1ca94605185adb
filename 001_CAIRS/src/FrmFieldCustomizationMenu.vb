' Lists database fields with their customized display names in a pick-list grid, and opens an edit
' form for one table. On init, the list of tables is fetched, and a model state is passed to the
' controller, which fills a dictionary of custom names. The dataset's first table is then replaced
' by a copy whose third column holds the custom name or the original field name. Rows for
' dictionary keys containing "~~~" are appended to that copy. Picking a row opens
' FrmFieldCustomizationMain for that table, and creating records is refused.
Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.CAIRS.Availability
Imports CAIRS.CAIRSGrid
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema.Utility

Partial Public Class FrmFieldCustomizationMenu
#Region "Effects"
    Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        'MyBase
        MyBase.New(GetSettings(), e)
        'Me
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim _settings As New CAIRSMenuListForm.MenuListHelper
        'banner (optional)
        _settings.BannerImage = My.Resources.Images.Field_Customization_24
        'caption 
        _settings.Caption = "Field Customization"

        ' The list action carries an empty key because InitForm_DoInit_InitGrid fills the grid
        ' directly; selecting a record uses the FieldCustomization.List key.
        _settings.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem(String.Empty, -1, Nothing)
        _settings.ActionItems.SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("FieldCustomization.List", -1, Nothing)
        'return settings
        Return _settings
    End Function

    Protected Overloads Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' Rows added by AddNoTableFields never set the table column, so their DBNull value
        ' converts to an empty string and leads to the notice below.
        Dim tableName As String = row.Cells(0).Value.ToString()
        Dim frmMainDialog As FrmFieldCustomizationMain
        Dim listOfStates As List(Of UniqueModelStateItem)

        If tableName = String.Empty Then
            MessageBox.Show(String.Format("This field has been renamed everywhere and cannot be edited from this area.  To customize this field name:{0}" &
                                          "{1}1-Find this field in the software{2}" &
                                          "2-Right-click the field and select the 'Rename Everywhere' option",
                                          ControlChars.NewLine, ControlChars.NewLine, ControlChars.NewLine),
                            "Notice")
            Return
        End If

        frmMainDialog = New FrmFieldCustomizationMain
        frmMainDialog.ToolHelper.UltraToolbarsManager1.Ribbon.Caption = tableName

        ' The edit form receives the table name as its single string state item.
        listOfStates = New List(Of UniqueModelStateItem)
        listOfStates.Add(New UniqueModelStateItem("Table_Name", tableName, DbType.String, False))

        frmMainDialog.ShowForm(listOfStates)
    End Sub

    Protected Overrides Sub CreateNewRecord()
        ' Records shown here come from existing tables and saved names, so creation is always
        ' refused with an informational message.
        DisplayMessage.ShowMessage("New records cannot be created for this information.", MsgBoxStyle.Information, Nothing)
    End Sub

    Protected Overloads Overrides Function InitForm_DoInit_InitGrid(ByVal listActionKey As String) As Boolean
        Dim manager As New TableCreationManagement
        Dim tableNames As DataSet = manager.ListCAIRSTablesInDataSet(New List(Of String), New List(Of String), True)
        Dim mstate As New ModelState("FieldCustomization.ListFields")
        WinController.TransferControl(mstate)

        ' Keys are the table name joined directly to the field name, matching the key built in
        ' BuildFieldCustomizationList, or contain "~~~" for fields with no table.
        Dim customized As Dictionary(Of String, String) = CType(mstate.HashTable("Custom Fields"), Dictionary(Of String, String))
        Dim fcTables As List(Of String) = CType(mstate.HashTable("ListOfSomeType"), List(Of String))
        Dim fcDt As DataTable = BuildFieldCustomizationList(tableNames.Tables(0), customized, fcTables)

        ' The built list replaces the first table before the dataset is handed to the grid.
        tableNames.Tables.RemoveAt(0)
        tableNames.Tables.Add(fcDt)
        grdPickList.InitControl(tableNames, False, 0, True)
        Return True
    End Function

    ''' <summary>
    ''' Columns are read by position: 0 is the table, 1 the field and 2 the customized name, so
    ''' mainDt needs at least three columns in that order. For example, table "Site" and field
    ''' "Name" give key "SiteName"; if the dictionary maps it to "Location", the third column
    ''' becomes "Location", otherwise it stays "Name".
    ''' </summary>
    Private Function BuildFieldCustomizationList(ByVal mainDt As DataTable, ByVal custDict As Dictionary(Of String, String), ByVal fcTable As List(Of String)) As DataTable
        Dim tableField As String = mainDt.Columns(0).ColumnName
        Dim fieldName As String = mainDt.Columns(1).ColumnName
        Dim customizedName As String = mainDt.Columns(2).ColumnName
        Dim fcDt As New DataTable

        ' Clone copies only the schema, so fcDt starts empty with mainDt's columns.
        fcDt = mainDt.Clone

        For Each _row As DataRow In mainDt.Rows
            Dim pk As String = String.Format("{0}{1}", _row(tableField), _row(fieldName))
            Dim cname As String = String.Empty
            If custDict.ContainsKey(pk) Then
                cname = custDict(pk)
            Else
                cname = _row(fieldName).ToString()
            End If
            ' The source row is updated too, so mainDt ends up with the same names as the copy.
            _row(customizedName) = cname
            Dim tmpRow As DataRow = fcDt.NewRow()

            tmpRow(tableField) = _row(tableField)
            tmpRow(fieldName) = _row(fieldName)
            tmpRow(customizedName) = cname

            fcDt.Rows.Add(tmpRow)
        Next

        AddNoTableFields(fcDt, custDict, fieldName, customizedName)

        Return fcDt

    End Function

    ''' <summary>
    ''' A key such as "Prefix~~~Status" is split literally on "~~~", and only the second part,
    ''' "Status", becomes the field name; the table column is left unset.
    ''' </summary>
    Private Sub AddNoTableFields(ByVal mainDt As DataTable, ByVal custDict As Dictionary(Of String, String), ByVal fieldName As String, ByVal customizedName As String)
        For Each key As String In custDict.Keys

            If key.Contains("~~~") Then
                Dim row As DataRow = mainDt.NewRow

                Dim res() As String = System.Text.RegularExpressions.Regex.Split(key, "~~~")
                row(fieldName) = res(1)
                row(customizedName) = custDict(key)

                mainDt.Rows.Add(row)
            End If
        Next

    End Sub

#End Region
#Region "Relation Actions"
    ''' <summary>
    ''' Builds a security group rooted at the FieldCustomization action, with CustomDropdown added
    ''' under the label "Custom Dropdown".
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim group As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.FieldCustomization)
        group.AddActionClass(New Unique.CAIRS.Common.Actions.CustomDropdown, "Custom Dropdown")
        Return group
    End Function

    Private Class FieldCustomizationActions
        Inherits Unique.CAIRS.Common.Actions.ActionSecurityGroup

#Region "Implementation"
        Public Sub New()
            MyBase.New(New Unique.CAIRS.Common.Actions.FieldCustomization)
        End Sub

        ''' <summary>
        ''' Returns a new empty list on each call, so this group requires no action keys.
        ''' </summary>
        Public Overrides ReadOnly Property ActionKeysRequired() As System.Collections.Generic.List(Of String)
            Get
                Return New List(Of String)
            End Get
        End Property
#End Region

    End Class
#End Region

End Class
