' Lets the user link a bulk-change target's fields to source data in three grids: lookup ("find")
' fields, external source mappings and fixed default values. Init reads the target's
' BulkChangeDefinition, turns its fields into a one-row string table per grid, gives find and
' external columns a copy of the source dropdown table each, and reloads saved values from the
' parent's Association dictionaries. Each cell edit rewrites the matching dictionary from the
' grid's first row. When the parent's source data changes, the associations are reset and Init
' runs again; the handler is added on Load and removed on FormClosed.
Imports Unique.Cairs
Imports Unique.Framework.BulkChange.Definition
Imports Unique.Framework.BulkChange.Model
Imports System.Text

Public Class FrmBulkChangeAssociation
    ''' <summary>
    ''' CType throws if the MDI parent is some other form type, so this form only works when shown
    ''' as a child of FrmBulkChangeMain; every other member goes through this property.
    ''' </summary>
    Private ReadOnly Property BulkChangeMain() As FrmBulkChangeMain
        Get
            Return CType(Me.MdiParent, FrmBulkChangeMain)
        End Get
    End Property

    ''' <summary>
    ''' One utility instance per form, used for the target definition and the global dependency
    ''' definitions.
    ''' </summary>
    Private Property BulkChangeUtil As New BulkChangeUtil

    Private Sub FrmBulkChangeAssociation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Paired with the RemoveHandler in FormClosed, so the parent's source data object does not
        ' keep calling into a closed form.
        AddHandler Me.BulkChangeMain.BulkChangeProperties.SourceData.PropertyChanged, AddressOf SourceDataChangedHandler
    End Sub

    Private Sub SetInformationPaneContent()
        Dim sDependencyFieldHtml As String = GetDependencyFieldHtml()

        Dim xHtml As New XElement("html", _
                      New XElement("head", _
                        ""), _
                      New XElement("body", _
                            New XElement("h2", "Bulk Change"), _
                            New XElement("div", _
                                New XElement("h3", "Find"), _
                                New XElement("div", _
                                    vbLf & "                                                    These fields are used to lookup an existing record. " & vbLf & _
                                    "                                                    For GUID fields, Cairs.net will query the neccessary source tables to resolve the GUID." & vbLf & _
                                    "                                                    The resolved GUID will be used to search for the existing record." & vbLf & _
                                    "                                             ")), _
                            New XElement("div", _
                                New XElement("h3", "External Source Data Map"), _
                                New XElement("div", _
                                    vbLf & "                                                External Source Data Map is used to map data from the source column to Cairs.net column. Bulk Change will scan through every record in the source data, pick the mapped data and perform operation in Cairs.net." & vbLf & _
                                    "                                             ")), _
                            New XElement("div", _
                                New XElement("h3", "Default Values"), _
                                New XElement("div", _
                                    vbLf & "                                                 These fields can be used to define a fixed value. It comes into effect when " & vbLf & _
                                    "                                                 ", _
                                    New XElement("ol", _
                                        New XElement("li", "No external mapping is defined"), _
                                        New XElement("li", "Default value to be applied when the mapped source data is blank") _
                                        ))), _
                            New XElement("div", _
                                New XElement("h3", "GUID fields"), _
                                New XElement("div", "These GUID fields will be looked up using the text field(s) present in other table(s)."), _
                                New XElement("div", "{0}")) _
                     ))
        ' The "{0}" in the last div is filled after the XML is turned into text, so the dependency
        ' table goes in as real markup rather than escaped element text; the template must
        ' therefore hold no other braces, or String.Format will throw.
        Dim sHTMLInfo As String = String.Format(xHtml.ToString, sDependencyFieldHtml)
        wbInfo.DocumentText = sHTMLInfo

    End Sub

    ''' <summary>
    ''' Emits one table row per external field that has a dependency definition, listing the text
    ''' fields used to resolve it and its lookup query; fields without a definition produce no row.
    ''' </summary>
    Private Function GetDependencyFieldHtml() As String

        Dim sbDependencySrc As New StringBuilder()

        Dim bcDefBase As BulkChangeDefinition = BulkChangeUtil.BulkChangeDefinition(Me.BulkChangeMain.TargetKey)

        sbDependencySrc.Append("<table style='margin:10px;'>")
        sbDependencySrc.Append(New XElement("tr",
                                            New XAttribute("style", "background-color:#94B3DE"),
                                            New XElement("th", "GUID field"),
                                            New XElement("th", "Text field(s)"),
                                            New XElement("th", "Lookup Query")
                                           )
                              )
        Dim idx As Integer = 0

        For Each schFld As SchemaField In bcDefBase.ExternalFields
            For Each fld As String In schFld.Fields
                Dim depFld As DependencyFieldDefinition = Nothing
                ' OrElse gives the target's own definition priority; the global dictionary is
                ' checked only when the target has none for that field name.
                If bcDefBase.DependencyFieldDefinitions.TryGetValue(fld, depFld) OrElse
                    BulkChangeUtil.GlobalDependencyFieldDefinition.TryGetValue(fld, depFld) Then
                    ' idx counts only rows actually written, so the colours alternate across
                    ' visible rows: the first row gets rgb(245,245,255), the second
                    ' rgb(245,245,245), and so on.
                    sbDependencySrc.Append(String.Format("<tr style='background-color: {0}'>", If(idx Mod 2 = 0, "rgb(245,245,255)", "rgb(245,245,245)")))
                    sbDependencySrc.Append(String.Format("<td>{0}.{1}</td>", schFld.TableName, fld))
                    sbDependencySrc.Append("<td>")
                    For Each ds As SchemaField In depFld.DependencyFields
                        For Each f In ds.Fields
                            sbDependencySrc.Append(String.Format("{0}.{1}<br/>", ds.TableName, f))
                        Next
                    Next
                    sbDependencySrc.Append("</td>")
                    sbDependencySrc.Append(String.Format("<td>{0}</td>", depFld.Query))
                    sbDependencySrc.Append("</tr>")
                    idx += 1
                End If
            Next
        Next

        sbDependencySrc.Append("</table>")

        Return sbDependencySrc.ToString
    End Function

    ''' <summary>
    ''' The reset runs before Init so the grids are reloaded from the reset model and not from the
    ''' previous associations.
    ''' </summary>
    Private Sub SourceDataChangedHandler(prop As Object)
        Me.BulkChangeMain.BulkChangeProperties.Association.ResetAll()
        Me.Init()
    End Sub

    Public Sub Init()
        ' Stays Nothing when no file path is set or loading fails; the grids are then built
        ' without any dropdowns.
        Dim dtDropdown As DataTable
        If Not _
            String.IsNullOrWhiteSpace(Me.BulkChangeMain.BulkChangeProperties.SourceData.FilePath) Then
            ' Errors are shown to the user and swallowed, so Init still builds the grids from the
            ' definition alone.
            Try
                Dim srcDataUtil As New BulkChange.SourceDataUtil(Me.BulkChangeMain.BulkChangeProperties)
                dtDropdown = srcDataUtil.GetSourceDropDownTable(Nothing)
            Catch ex As Exception
                DisplayMessage.ShowMessage(ex.Message, MsgBoxStyle.Exclamation,
                                       "Error while attempting to open source data")
            End Try

        End If

        Dim bcDef As BulkChangeDefinition = Me.BulkChangeUtil.BulkChangeDefinition(Me.BulkChangeMain.TargetKey)
        ' Find and external grids get the source dropdowns; the default grid passes none, so its
        ' cells are typed in as fixed values.
        InitAMC(bcDef.FindFields, amcFind, Me.BulkChangeMain.BulkChangeProperties.Association.FindFields, dtDropdown)
        InitAMC(bcDef.ExternalFields, amcExtSource, Me.BulkChangeMain.BulkChangeProperties.Association.ExternalFields, dtDropdown)
        InitAMC(bcDef.DefaultFields, amcDefault, Me.BulkChangeMain.BulkChangeProperties.Association.DefaultFields)

        ' The help pane is regenerated on every Init, so it always matches the current target.
        SetInformationPaneContent()
    End Sub


    Private Sub InitAMC(ByVal flds As IEnumerable(Of SchemaField), _
                         ByVal amc As AddModifyDisplayControl, _
                         ByVal dictSavedAssoc As Generic.Dictionary(Of String, String), _
                         Optional ByVal dtDropdown As DataTable = Nothing)
        ' dtDropdown to retain the info for those dropdowns which s in the field list.
        Dim dt As DataTable = GetDataTableFromSchemaField(flds)
        ' dt is added first, so it is table 0, the index passed to Initialize below.
        Dim ds As New DataSet
        ds.Tables.Add(dt)

        If dtDropdown IsNot Nothing Then
            For Each col As DataColumn In dt.Columns
                ' With a dropdown table present, every column in the grid becomes a dropdown over
                ' the same source list.
                Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(col) = True
                ' create a new instance of table everytime to avoid more than 1 dropdown share the same table object.
                ' otherwise, the ValueMember and DisplayMember will be gone.
                Dim dtDD As DataTable = dtDropdown.Copy
                ' The table name is derived from the column name so each column is paired with its
                ' own copy.
                dtDD.TableName = Unique.CAIRS.Common.Display.Properties.DropDownTableName(col.ColumnName)
                ds.Tables.Add(dtDD)
            Next
        End If

        amc.Initialize(ds, 0, False)

        ' Must run after Initialize because it writes into the control's DisplayTable row 0.
        LoadAMCAssociations(amc, dictSavedAssoc)
    End Sub

    ''' <summary>
    ''' Builds one string column per schema field, skipping GUID and names already present. A field
    ''' with a dependency definition is replaced by its dependency text fields; for example, an
    ''' external field with dependency fields T.Name and T.Code yields columns Name and Code instead
    ''' of itself. Only one level is expanded: a dependency field that itself has a definition is
    ''' dropped, since the nested call runs with allowRecurse False.
    ''' </summary>
    Private Function GetDataTableFromSchemaField(ByVal schFields As IEnumerable(Of SchemaField), _
                                                  Optional ByVal dt As DataTable = Nothing, _
                                                  Optional ByVal allowRecurse As Boolean = True) As DataTable
        If dt Is Nothing Then
            dt = New DataTable
        End If
        For Each schFld As SchemaField In schFields
            For Each fld As String In schFld.Fields
                ' DataColumnCollection.Contains ignores case, so the same field name from two
                ' tables collapses into one column whose caption comes from the first table seen.
                If fld.Equals("GUID", StringComparison.OrdinalIgnoreCase) OrElse
                    dt.Columns.Contains(fld) Then
                    Continue For
                End If

                Dim depFld As DependencyFieldDefinition = Nothing
                If Me.BulkChangeUtil.BulkChangeDefinition(Me.BulkChangeMain.TargetKey).DependencyFieldDefinitions.TryGetValue(fld, depFld) OrElse
                        BulkChangeUtil.GlobalDependencyFieldDefinition.TryGetValue(fld, depFld) Then
                    If allowRecurse Then
                        GetDataTableFromSchemaField(depFld.DependencyFields, dt, False)
                    End If
                Else
                    Dim col As New DataColumn(fld, GetType(String))
                    ' The caption comes from the parent form's custom name for the table and
                    ' field; the column name stays the raw field name used as the dictionary key.
                    col.Caption = Me.BulkChangeMain.GetCustomFieldName(schFld.TableName, fld)
                    dt.Columns.Add(col)
                End If
            Next
        Next


        Return dt
    End Function

    Private Sub FrmBulkChangeAssociation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Removing the handler here stops the parent from calling into this form after it is
        ' closed.
        RemoveHandler Me.BulkChangeMain.BulkChangeProperties.SourceData.PropertyChanged, AddressOf SourceDataChangedHandler
    End Sub

#Region "AMC events"
    ''' <summary>
    ''' Each grid rewrites only its own association dictionary after any cell change.
    ''' </summary>
    Private Sub amcFind_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcFind.GridAfterCellUpdate
        UpdateAssociationModel(amcFind, Me.BulkChangeMain.BulkChangeProperties.Association.FindFields)
    End Sub

    Private Sub amcExtSource_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcExtSource.GridAfterCellUpdate
        UpdateAssociationModel(amcExtSource, Me.BulkChangeMain.BulkChangeProperties.Association.ExternalFields)
    End Sub

    Private Sub amcDefault_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcDefault.GridAfterCellUpdate
        UpdateAssociationModel(amcDefault, Me.BulkChangeMain.BulkChangeProperties.Association.DefaultFields)
    End Sub


    ''' <summary>
    ''' Rebuilds the whole dictionary from the first grid row rather than patching the edited cell.
    ''' Blank or whitespace cells are left out, so clearing a cell removes its entry; for example,
    ''' Name = "Col A" and Code = "" gives {Name: "Col A"}. Column names are unique, so Add cannot
    ''' hit a duplicate key.
    ''' </summary>
    Private Sub UpdateAssociationModel(ByVal amc As AddModifyDisplayControl, ByVal dict As Generic.Dictionary(Of String, String))

        Dim dt As DataTable = amc.DisplayTable
        dict.Clear()

        ' The display table must have at least one row, or this indexing throws.
        Dim row As DataRow = dt.Rows(0)

        For Each col As DataColumn In dt.Columns
            Dim sval As String = Unique.Utilities.StringManip.ObjectToCStr(row(col))
            If Not String.IsNullOrWhiteSpace(sval) Then
                dict.Add(col.ColumnName, sval)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies saved values back into row 0 by column name; saved keys with no matching column are
    ''' ignored, and columns with no saved value keep whatever the grid already holds.
    ''' </summary>
    Private Sub LoadAMCAssociations(ByVal amc As AddModifyDisplayControl, ByVal dict As Generic.Dictionary(Of String, String))

        Dim dt As DataTable = amc.DisplayTable
        Dim row As DataRow = dt.Rows(0)
        For Each col As DataColumn In dt.Columns
            Dim sVal As String = Nothing
            If dict.TryGetValue(col.ColumnName, sVal) Then
                row(col) = sVal
            End If
        Next

    End Sub
#End Region

End Class
