' Manages the field customization records, which give database columns a custom display name,
' mask, help text and flags for each table, or for every table when Table_Name is empty.
' ManageCustomActionKey sends each action key to a handler, and each handler reads its inputs from
' and writes its results to p_modelState.HashTable. Listing loads a table's rows, adds rows for
' schema columns that have none, and saves them when anything changed. Updating from a copy
' spreads one changed property to matching rows, clears the field customization cache before and
' after the writes, and then raises a field-renamed event.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.Expander
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Framework
Imports Unique.Utilities
Imports Unique.Utilities.Search

''' <summary>
''' Data access object for field customization rows, built on DAOBase with all standard actions
''' excluded, so every operation arrives as a custom action key.
''' </summary>
Public Class FieldCustomization
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    ''' <summary>
    ''' Shared because VB does not allow instance members in the arguments to MyBase.New. Both
    ''' display keys point to the InsertUpdate display.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim s = New DAOBaseHelper("Field Customization", DAOBaseHelper.Options.ExcludeAllActions)
        s.Displays.InsertUpdate = "FieldCustomization.InsertUpdate"
        s.Displays.List = "FieldCustomization.InsertUpdate"
        Return s
    End Function

    ''' <summary>
    ''' Action keys are matched exactly and are case-sensitive, so "FieldCustomization.LIST..."
    ''' differs from "FieldCustomization.List". Any unmatched key goes to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "FieldCustomization.List"
                DoList(p_modelState)
            Case "FieldCustomization.Update"
                DoUpdate(p_modelState)
            Case "FieldCustomization.Update.FromCopy"
                DoUpdateFromCopy(p_modelState)
            Case "FieldCustomization.LIST.GetCustomRowFromCustomName"
                DoGetCustomRowFromCustomName(p_modelState)
            Case "FieldCustomization.ListFields"
                DoGetAllFieldsWithTables(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Loads every customization row and publishes two results: a lookup from table name plus
    ''' original name to custom name under "Custom Fields", and the distinct non-empty table names
    ''' under "ListOfSomeType".
    ''' </summary>
    Private Sub DoGetAllFieldsWithTables(ByVal p_modelState As ModelState)
        Dim records As List(Of Unique.DTO.Table.FieldCustomization.DTOBasic) = New List(Of Unique.DTO.Table.FieldCustomization.DTOBasic)()
        Using cmd = New StandardLoadByCriteria(Of Unique.DTO.Table.FieldCustomization.DTOBasic)
            records = cmd.LoadAll()
        End Using
        Dim tables = New List(Of String)
        p_modelState.HashTable("Custom Fields") = BuildCustomFieldsDictionary(records, tables)
        p_modelState.HashTable("ListOfSomeType") = tables
    End Sub

    ''' <summary>
    ''' Builds the lookup key by joining the table name and the original field name with no
    ''' separator, so TableName "Client" with field "Phone" gives "ClientPhone". Rows for all tables
    ''' use the prefix "~~~", which gives "~~~Phone". When keys repeat, the first row read wins.
    ''' fcTables is filled as a side effect.
    ''' </summary>
    Private Function BuildCustomFieldsDictionary(ByVal fcDto As List(Of Unique.DTO.Table.FieldCustomization.DTOBasic), ByRef fcTables As List(Of String)) As Dictionary(Of String, String)
        Dim customDictionary = New Dictionary(Of String, String)
        For Each customizationRow In fcDto
            Dim tn As String = customizationRow.TableName
            ' VB string "=" treats Nothing as equal to String.Empty, so a null table name also
            ' gets the "~~~" prefix and is kept out of fcTables.
            If tn = String.Empty Then
                tn = "~~~"
            Else
                If fcTables.Contains(tn) = False Then
                    fcTables.Add(tn)
                End If
            End If
            Dim session_fieldName = tn & customizationRow.OriginalFieldName
            If customDictionary.ContainsKey(session_fieldName) = False Then
                customDictionary.Add(tn & customizationRow.OriginalFieldName, customizationRow.CustomFieldName)
            End If
        Next
        Return customDictionary
    End Function

    ''' <summary>
    ''' Looks up the rows whose original and custom field names both match the values in the
    ''' HashTable and stores the result under "DataSet".
    ''' </summary>
    Private Sub DoGetCustomRowFromCustomName(ByVal p_modelState As ModelState)
        Dim fcSchema = New Unique.CAIRS.Common.Schema.FieldCustomization()
        Dim general_doHelper = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder = general_doHelper.CreateCommandBuilder()
        Dim tomorrow_data As String = String.Empty
        Dim field_data As String = String.Empty
        Dim tomorrow_dataset As DataSet = Nothing
        Dim searchgroup As Group = New Group(SearchOperator.And)
        ' Both keys must be present. If either is missing, no query runs and "DataSet" is set to
        ' Nothing, which callers have to handle.
        If p_modelState.HashTable.Contains(fcSchema.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Original_Field_Name, False)) AndAlso p_modelState.HashTable.Contains(fcSchema.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Custom_Field_Name, False)) Then
            tomorrow_data = CType(p_modelState.HashTable(fcSchema.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Original_Field_Name, False)), String)
            field_data = CType(p_modelState.HashTable(fcSchema.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Custom_Field_Name, False)), String)
            searchgroup.AddItemToSearch(New Item(fcSchema.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Original_Field_Name, False), "=", tomorrow_data, DbType.String, "", SimpleSqlFunctionType.None))
            searchgroup.AddItemToSearch(New Item(fcSchema.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Custom_Field_Name, False), "=", field_data, DbType.String, "", SimpleSqlFunctionType.None))
            cmdBuilder.AddSelectClause()
            cmdBuilder.AddRawSQLText("*")
            cmdBuilder.AddFromClause()
            cmdBuilder.AddRawSQLText(fcSchema.TableName)
            ' The search group joins the two equality items with And, so a row matches only when
            ' both names are equal.
            cmdBuilder.AddWhereClauseFromSearchGroup(searchgroup, True)
            Using command = cmdBuilder.BuildDbCommand(True)
                tomorrow_dataset = general_doHelper.FillManager.FillDataSet(command, fcSchema.TableName, False, False)
            End Using
        End If
        p_modelState.HashTable("DataSet") = tomorrow_dataset
    End Sub

    ''' <summary>
    ''' Takes the first row of the posted DataSet as the new values. It finds every stored row with
    ''' the same original field name and copies the one property named by "Field_Name" onto the row
    ''' for the same table, or onto rows for all tables when "Customization_RenameFieldEveryWhere"
    ''' is true. It inserts rows that do not exist yet, then resets the cache and raises the rename
    ''' event.
    ''' </summary>
    Private Sub DoUpdateFromCopy(ByVal p_modelState As ModelState)
        DAO.DAOCore.Settings.Memory.ResetFieldCustomizationCache()
        Dim everywhere As Boolean = ConvHelper.TryBoolean(p_modelState.HashTable("Customization_RenameFieldEveryWhere"), False)

        Dim dsCopy = CType(p_modelState.HashTable("DataSet"), DataSet)
        ' Throws when the DataSet is missing or has no rows, because the steps below read
        ' Tables(0).Rows(0) directly.
        If Not ADOMod.IsDatasetWithRows(dsCopy) Then
            Throw New ApplicationException("Data required for field customization update is missing.")
        End If
        Dim CustomName = StringManip.ObjectToString(p_modelState.HashTable("Field_Name"))
        Dim dtmCopy As DataTable = dsCopy.Tables(0)
        Dim drCopy = dtmCopy.Rows(0)
        Dim transfer = New Transfer.TransferFromDataSet(Of Unique.DTO.Table.FieldCustomization.DTOBasic)()
        Dim tids As List(Of PropertyHelper) = transfer.InitializePosition(drCopy.Table)
        Dim dtoNew = transfer.TransferFromDataRow(drCopy, tids) 'Das Neue Feld enthält den Originalen Feldnamen, Tabellennamen, sowie den Customnamen.

'######################## Sämtliche null werte in in DTONew aktualisieren

        UpdateMissingValues(dtoNew)

        ' This flag becomes True once a stored row for the same table is found. When it stays
        ' False, a new row is inserted after the loop.
        Dim UpdateIsInProgress As Boolean = False
        Dim dtoOldEnumerator As IEnumerable(Of Unique.DTO.Table.FieldCustomization.DTOBasic) = LoadAllOriginal(dtoNew)

        ' The all-tables row, found here if it exists, supplies a fallback custom name for rows
        ' whose custom name is empty.
        Dim dtoEverywhere As Unique.DTO.Table.FieldCustomization.DTOBasic = FindDTOEverywhereRecord(dtoOldEnumerator)

        Using Update = New StandardUpdate(Of Unique.DTO.Table.FieldCustomization.DTOBasic)
            ' A row for the same table is always considered. Rows for other tables, including the
            ' all-tables row, are considered only when everywhere is true.
            For Each dtoOld In dtoOldEnumerator
                If String.Equals(dtoOld.TableName, dtoNew.TableName) Then
                    UpdateIsInProgress = True
                ElseIf Not everywhere Then
                    Continue For
                End If

                ' The row is written only if the chosen property really changed, so rows that
                ' already hold the value cause no update.
                If DoUpdateFromCopy_UpdateField(dtoOld, dtoNew, CustomName) Then
                    UpdateCustomNameIfNeeded(dtoOld, dtoEverywhere)
                    Update.Update(dtoOld)
                End If
            Next
        End Using

        Using dc = New StandardInsert(Of Unique.DTO.Table.FieldCustomization.DTOBasic)
            ' No row for this table and field exists yet. The copy gets a fresh GUID and a custom
            ' name, taken from the all-tables row or else the original name, before it is
            ' inserted.
            If UpdateIsInProgress = False Then 'Neuer Datensatz
                dtoNew.GUID = Guid.NewGuid()
                UpdateCustomNameIfNeeded(dtoNew, dtoEverywhere)
                dc.Insert(dtoNew)
            End If

            ' If everywhere is set and no all-tables row exists yet, a second copy of dtoNew is
            ' inserted with a new GUID and an empty table name. Because dtoNew is changed in
            ' place, the event below then reports that row's GUID and its empty TableName.
            If everywhere Then
                If dtoEverywhere Is Nothing Then
                    If Not String.IsNullOrEmpty(dtoNew.TableName) Then
                        dtoNew.GUID = Guid.NewGuid()
                        dtoNew.TableName = String.Empty
                        dc.Insert(dtoNew)
                    End If
                End If
            End If

        End Using

        ' The cache is reset again after the writes, so readers that refilled it during the update
        ' get fresh values.
        DAO.DAOCore.Settings.Memory.ResetFieldCustomizationCache()
        Unique.Framework.FieldCustomization.FieldCustomizationEvents.DoRaiseFieldRenamedEvent(Me, New Unique.Framework.FieldCustomization.FieldRenamedEventArgs() With {
                                                                                    .FieldCustomizationGuid = dtoNew.GUID,
                                                                                    .TableName = dtoNew.TableName,
                                                                                    .OriginalFieldName = dtoNew.OriginalFieldName,
                                                                                    .CustomFieldName = dtoNew.CustomFieldName
                                                                                    })
    End Sub

    ''' <summary>
    ''' Returns the first row whose TableName is null or empty, or Nothing if there is none. The
    ''' input comes from LoadAllOriginal, so it shares one original field name.
    ''' </summary>
    Private Function FindDTOEverywhereRecord(lstDTO As IEnumerable(Of Unique.DTO.Table.FieldCustomization.DTOBasic)) As Unique.DTO.Table.FieldCustomization.DTOBasic
        For Each objDTO In lstDTO
            If String.IsNullOrEmpty(objDTO.TableName)
                Return objDTO
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills an empty custom name in this order: keep a name that is already set, else use the
    ''' all-tables row's custom name, else use the original name. For example, an empty name with no
    ''' all-tables row becomes the original field name.
    ''' </summary>
    Private Sub UpdateCustomNameIfNeeded(dto As Unique.DTO.Table.FieldCustomization.DTOBasic, dtoEverywhere As Unique.DTO.Table.FieldCustomization.DTOBasic)
        If Not String.IsNullOrEmpty(dto.CustomFieldName) Then
            Return 'Kein Previous Field
        End If

        If dtoEverywhere IsNot Nothing Then
                dto.CustomFieldName = dtoEverywhere.CustomFieldName
            End If

        If String.IsNullOrEmpty(dto.CustomFieldName) Then
            dto.CustomFieldName = dto.OriginalFieldName
        End If
    End Sub

    ''' <summary>
    ''' Fills DataType and RequiredBySystem from the table schema when either is missing. Rows for
    ''' all tables are skipped because there is no table to read.
    ''' </summary>
    Private Sub UpdateMissingValues(dtoNew As Unique.DTO.Table.FieldCustomization.DTOBasic)
        If String.IsNullOrEmpty(dtoNew.TableName)
            Exit Sub
        End If
        Dim LoadInfo = False
        If String.IsNullOrEmpty(dtoNew.DataType) Then LoadInfo = True

        If LoadInfo = False AndAlso dtoNew.RequiredBySystem Is Nothing Then LoadInfo = True
        If LoadInfo = False AndAlso String.IsNullOrEmpty(dtoNew.DataType) Then LoadInfo = True

        If Not LoadInfo Then Exit Sub

        Dim field_DAOHelper As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim tomorrow_Schema As DataTable = field_DAOHelper.FillManager.FillSchema(dtoNew.TableName, False)
        ' If the original field is not a column of the table, the DTO is left unchanged and no
        ' error is raised.
        If Not tomorrow_Schema.Columns.Contains(dtoNew.OriginalFieldName) Then Exit Sub

        Dim col = tomorrow_Schema.Columns(dtoNew.OriginalFieldName)
        ' A column that allows no nulls is marked as required by the system. DataType stores the
        ' .NET type name, for example "System.String".
        dtoNew.RequiredBySystem = Not col.AllowDBNull
        dtoNew.DataType = col.DataType.ToString()
    End Sub

    ''' <summary>
    ''' Copies one property from dtoNew to dtoOld. whichField must be one of the five column names
    ''' below, and any other value throws. It returns True only when the value differed and was
    ''' copied.
    ''' </summary>
    Private Function DoUpdateFromCopy_UpdateField(dtoOld As Unique.DTO.Table.FieldCustomization.DTOBasic, dtoNew As Unique.DTO.Table.FieldCustomization.DTOBasic, whichField As String) As Boolean
        Select Case whichField
            Case "Custom_Field_Name"
                If String.Equals(dtoOld.CustomFieldName, dtoNew.CustomFieldName) Then
                    Return False
                End If
                dtoOld.CustomFieldName = dtoNew.CustomFieldName
            Case "Mask"
                If String.Equals(dtoOld.Mask, dtoNew.Mask) Then
                    Return False
                End If
                dtoOld.Mask = dtoNew.Mask
            Case "Required_By_Admin"
                If dtoOld.RequiredByAdmin = dtoNew.RequiredByAdmin Then
                    Return False
                End If

                dtoOld.RequiredByAdmin = dtoNew.RequiredByAdmin
            Case "Custom_Field_Help"
                If String.Equals(dtoOld.CustomFieldHelp, dtoNew.CustomFieldHelp) Then
                    Return False
                End If
                dtoOld.CustomFieldHelp = dtoNew.CustomFieldHelp

            Case "Is_Drop_Down"
                If dtoOld.IsDropDown = dtoNew.IsDropDown Then
                    Return False
                End If
                dtoOld.IsDropDown = dtoNew.IsDropDown

            Case Else
                Throw New ApplicationException("Field customization not supported for field, " & whichField)
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Loads the stored rows for every table, including the all-tables row, whose
    ''' Original_Field_Name equals the new row's original name.
    ''' </summary>
    Private Function LoadAllOriginal(dtoNew As Unique.DTO.Table.FieldCustomization.DTOBasic) As IEnumerable(Of Unique.DTO.Table.FieldCustomization.DTOBasic)
        Using cmd = New StandardLoadByRelatedString(Of Unique.DTO.Table.FieldCustomization.DTOBasic)
            cmd.SearchStringFieldName = "Original_Field_Name"
            Return cmd.LoadAll(dtoNew.OriginalFieldName)
        End Using
    End Function

    ''' <summary>
    ''' Runs the base list and then makes sure each column of the table has a customization row. The
    ''' result DataSet also gets a table of column maximum lengths.
    ''' </summary>
    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        Dim tomorrow_firstTableName As Boolean = p_modelState.HashTable.Contains("SearchController_SearchText")
        ' Without search text, the "LoadOnDemand_Request" key is removed before the base list
        ' runs. The missing-field step below also runs only in this case, because a filtered list
        ' may not hold every existing row.
        If Not tomorrow_firstTableName Then
            If p_modelState.HashTable.Contains("LoadOnDemand_Request") Then
                p_modelState.HashTable.Remove("LoadOnDemand_Request")
            End If
        End If
        MyBase.DoList(p_modelState)
        ' für Feld customizations => Schema von Tabelle abholen und alle Felder (die nicht in der LookupTable sind) hinzufügen
        Dim dtSchema As DataTable = GetTableSchema(p_modelState)
        Dim dtMaxLengths As DataTable = GetActualMaxLengths(dtSchema)
        ' The changed DataSet is saved through DoUpdate_UpdateData only when AddMissingFields
        ' added rows or corrected existing ones.
        If Not tomorrow_firstTableName AndAlso AddMissingFields(p_modelState, dtSchema) Then
            DoUpdate_UpdateData(p_modelState, True)
        End If
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        ' The max-lengths table is added after any update, as an extra table in the same DataSet.
        ds.Tables.Add(dtMaxLengths)
    End Sub

    ''' <summary>
    ''' Limits the listing to rows whose Table_Name equals the "Table_Name" HashTable value,
    ''' filtered by the user's privileges.
    ''' </summary>
    Protected Overrides Function DoList_WithoutParent(ByVal p_modelState As ModelState, displayKeyList As String, Optional sqlOrderByClause As String = Nothing) As DataSet
        Dim tableName As String = CStr(p_modelState.HashTable("Table_Name"))
        Dim search As Group = New Group(SearchOperator.And)
        Dim oldF = New Unique.CAIRS.Common.Schema.FieldCustomization()
        search.AddItemToSearch(New Item(oldF.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Table_Name), "=", tableName, DbType.String, "", SimpleSqlFunctionType.None))
        Dim displayBuilder = New DisplayBuilderHelper
        Dim list = displayBuilder.BuildDisplayDataByUserPrivileges(displayKeyList, m_UserPrivs, search, sqlOrderByClause, Nothing, Nothing, p_modelState, Nothing, Nothing)
        Return list
    End Function

    ''' <summary>
    ''' Compares the table schema with the listed rows, found by original field name. Each column
    ''' without a row gets a new row with default flags. For an existing row, Data_Type and
    ''' Required_By_System are corrected when they differ from the schema. Returns True if any row
    ''' was added or changed.
    ''' </summary>
    Private Function AddMissingFields(p_modelState As ModelState, ByVal dtSchema As DataTable) As Boolean
        Dim ds As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)
        Dim dtMain As DataTable = ds.Tables(0)

        Dim hash As Hashtable = GetExistingFieldHash(dtMain)

        Dim fc = New Unique.CAIRS.Common.Schema.FieldCustomization()
        Dim someNewFieldsAdded As Boolean

        For Each columnSchema As DataColumn In dtSchema.Columns
            If Not hash.Contains(columnSchema.ColumnName) Then
                Dim row As DataRow = dtMain.NewRow()
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.GUID, False)) = Guid.NewGuid()
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Table_Name, False)) = columnSchema.Table.TableName

                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Original_Field_Name, False)) = columnSchema.ColumnName
                ' Mask is set only for lengths from 1 to 255. An nvarchar(50) column gets 50,
                ' while columns whose MaxLength is -1, such as non-string columns, get no mask.
                If columnSchema.MaxLength > 0 AndAlso columnSchema.MaxLength <= 255 Then
                    row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Mask, False)) = columnSchema.MaxLength
                End If
                ' Der Custom Field Name wird zunächst gleich auf den Original Field Name gesetzt. => User kann anpassen!
                Dim customizedFieldName As String = GetCustomizedFieldName(columnSchema.ColumnName)
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Custom_Field_Name, False)) = customizedFieldName
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Data_Type, False)) = columnSchema.DataType.ToString()
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Required_By_System, False)) = Not columnSchema.AllowDBNull
                ' Only Decimal columns are flagged as currency.
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Is_Currency, False)) = columnSchema.DataType Is GetType(Decimal)
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Required_By_Admin, False)) = False
                row(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Is_Drop_Down, False)) = False
                dtMain.Rows.Add(row)
                someNewFieldsAdded = True
            Else
                Dim existingRow As DataRow = CType(hash(columnSchema.ColumnName), DataRow)
                ' Values are compared as text because the stored cell is a database value and may
                ' be DBNull, which becomes an empty string.
                If Not existingRow(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Data_Type, False)).ToString() = columnSchema.DataType.ToString Then
                    existingRow(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Data_Type, False)) = columnSchema.DataType.ToString()
                    someNewFieldsAdded = True
                End If

                If Not existingRow(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Required_By_System, False)).ToString() = (Not columnSchema.AllowDBNull).ToString Then
                    existingRow(fc.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Required_By_System, False)) = Not columnSchema.AllowDBNull
                    someNewFieldsAdded = True
                End If
            End If
        Next

        Return someNewFieldsAdded
    End Function

    ''' <summary>
    ''' Builds a default custom name by turning underscores into spaces, so "Birth_Date" becomes
    ''' "Birth Date". For any name other than "GUID", the custom name of an all-tables row, one with
    ''' an empty Table_Name, for the raw column name takes priority.
    ''' </summary>
    Private Function GetCustomizedFieldName(columnName As String) As String
        Dim FieldName As String
        Dim ModifiedName As String = Replace(columnName, "_", Space(1))

        If ModifiedName <> "GUID" Then
            Dim FieldToSearch As Unique.Lib.Model.Display.FieldCustomization = New Unique.Lib.Model.Display.FieldCustomization()
            ' The lookup uses the original columnName, with its underscores, and not the modified
            ' name.
            FieldToSearch = Unique.Lib.Model.Display.CairsSqlServerDB.Record(Of Unique.Lib.Model.Display.FieldCustomization).FirstOrDefault(String.Format("WHERE {0}=@0 AND {1} =''", "Original_Field_Name", "Table_Name"), columnName)
            If FieldToSearch IsNot Nothing
                ModifiedName = FieldToSearch.Custom_Field_Name
            End If
        End If

        FieldName = ModifiedName

        Return FieldName
    End Function

    ''' <summary>
    ''' Maps each row's Original_Field_Name text to the row itself. A null value becomes the key "".
    ''' Two rows with the same original name make Hashtable.Add throw.
    ''' </summary>
    Private Function GetExistingFieldHash(ByVal dtMain As DataTable) As Hashtable
        Dim Fieldsordinal As Integer = dtMain.Columns(Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Original_Field_Name.ToString()).Ordinal
        Dim hash As Hashtable = New Hashtable

        Dim r As DataRow
        Dim FieldsValue As String
        For Each r In dtMain.Rows
            FieldsValue = r(Fieldsordinal).ToString()
            hash.Add(FieldsValue, r)
        Next
        Return hash
    End Function

    ''' <summary>
    ''' Runs SELECT * against the quoted table name only to read its schema, so the result holds the
    ''' columns and their metadata.
    ''' </summary>
    Private Function GetTableSchema(p_modelState As ModelState) As DataTable
        Dim tableName As String = CStr(p_modelState.HashTable("Table_Name"))
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder = New DAOHelper.DAOCommandBuilder(doHelper)
        builder.AddRawSQLText("SELECT * FROM ")
        builder.AddRawSQLText(QuoteTableName(tableName))
        Dim dtSchema As DataTable = doHelper.FillSchema(builder.BuildDbCommand(True), tableName)
        Return dtSchema
    End Function

    ''' <summary>
    ''' Quotes each dot-separated part on its own, so "dbo.Client" becomes "[dbo].[Client]". A null
    ''' name is treated as empty.
    ''' </summary>
    Private Shared Function QuoteTableName(ByVal tableName As String) As String
        Using quoter = New SqlCommandBuilder()
            Dim parts As String() = If(tableName, String.Empty).Split("."c)
            Return String.Join(".", Array.ConvertAll(parts, Function(part) quoter.QuoteIdentifier(part)))
        End Using
    End Function

    ''' <summary>
    ''' Returns one row for each column whose MaxLength is from 1 to 255, using the same rule as the
    ''' Mask default, with the column name, length and required flag.
    ''' </summary>
    Private Function GetActualMaxLengths(ByVal dtSchema As DataTable) As DataTable
        Dim mlTempObj As MaxLength = New MaxLength
        Dim dtMaxLengths As DataTable = mlTempObj.CreateTable
        Dim newRow As DataRow
        For Each column As DataColumn In dtSchema.Columns
            If column.MaxLength > 0 AndAlso column.MaxLength <= 255 Then
                newRow = dtMaxLengths.NewRow
                newRow(mlTempObj.[Fn](MaxLength.Fields.FieldName)) = column.ColumnName
                newRow(mlTempObj.[Fn](MaxLength.Fields.MaxLength)) = column.MaxLength
                newRow(mlTempObj.[Fn](MaxLength.Fields.RequiredBySystem)) = Not column.AllowDBNull
                dtMaxLengths.Rows.Add(newRow)
            End If
        Next
        Return dtMaxLengths
    End Function

    ''' <summary>
    ''' Returns every customization row stored for the given table name, read as the first table of
    ''' a new DataSet.
    ''' </summary>
    Friend Function GetFieldCustomizationTable(tableName As String) As DataTable
        Dim doHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim ds As DataSet = New DataSet
        Dim cmdFieldCustomizationList As DbCommand = GetFieldCustomizationListCommand(doHelper, tableName)
        doHelper.FillDataset(ds, cmdFieldCustomizationList, "FieldCustomization", True)
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Builds SELECT * from the customization table with a Table_Name equality condition on the
    ''' given name.
    ''' </summary>
    Private Function GetFieldCustomizationListCommand(doHelper As DAOHelper, tableName As String) As DbCommand
        Dim FieldCustomization As Unique.CAIRS.Common.Schema.FieldCustomization = New Unique.CAIRS.Common.Schema.FieldCustomization()
        Dim doHelper2 As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
        Dim builder As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(doHelper2)
        builder.AddRawSQLText("Select * from " & FieldCustomization.TableName)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(FieldCustomization.[Fn](Unique.CAIRS.Common.Schema.FieldCustomization.Fields.Table_Name, False), "=", tableName, DbType.String)
        Return builder.BuildDbCommand(True)
     End Function
End Class
