Imports System.Collections.Generic
Imports System.Linq

Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities

''' <summary>
''' Builds lookup tables with ValueKEY and DataVALUE columns for grid dropdowns, from enums or key
''' arrays, and finds them again in a dataset by a name derived from the column.
''' </summary>
Public Class DropdownHelper

#Region " Public Methods "

    ''' -----------------------------------------------------------------------------
    ''' <summary>Build a datatable using the supplied values and names</summary>
    ''' <param name="p_colName">Column name for the DataTable name</param>
    ''' <param name="enumType">EnumType to be used for the build</param>
    ''' <remarks>ASSUMPTIONS: 
    '''         1] The named column in the dataset returns an enumarated value.
    ''' </remarks>
    ''' <history>
    ''' 	14/05/2007	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function BuildEnumDropdown(ByVal p_colName As String, ByVal enumType As Type) As DataTable
        ' No exclusions, so every enum member becomes a row.
        Return BuildEnumDropdown(p_colName, enumType, Nothing)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>Build a datatable using the supplied values and names</summary>
    ''' <param name="p_colName">Column name for the DataTable name</param> 
    ''' <param name="enumType">EnumType to be used for the build</param> 
    ''' <param name="lstEnumExcludedValues">List of excluded value - Optional</param>
    ''' <remarks>ASSUMPTIONS: 
    '''         1] The named column in the dataset returns an enumarated value.
    ''' </remarks>
    ''' <history>
    ''' 	14/05/2007	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Function BuildEnumDropdown(ByVal p_colName As String, ByVal enumType As Type, ByVal lstEnumExcludedValues As List(Of Object)) As DataTable
        ' Rows follow Enum.GetValues order unless sorted. The display text comes from the matching
        ' entry of Enum.GetNames, which for an enum member is its name.
        Return BuildKeyValueDropdown(p_colName, [Enum].GetValues(enumType), [Enum].GetNames(enumType), lstEnumExcludedValues)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary> Populate the Dataset with a new table</summary>
    ''' <param name="ds">The data set</param>
    ''' <param name="p_colName">The column name to tie the drop down list to. This must be 
    ''' unique in the data set or duplicate table names will be created and a base
    ''' class exception thrown.</param>
    ''' <param name="enumType">enumType for the drop down</param>
    ''' <param name="lstEnumExcludedValues">List of excluded values - Optional</param>
    ''' <remarks>ASSUMPTIONS: 
    '''         1] The name is an enumerated value, translatable back to the enum type.
    '''         2] The name starts at "Dropdown" + p_colName
    '''         3] No spaces in the data name
    ''' </remarks>
    ''' <history>
    ''' 	17/02/2006	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub BuildEnumDropdown(ByVal ds As DataSet, ByVal p_colName As String, ByVal enumType As Type, Optional ByVal lstEnumExcludedValues As List(Of Object) = Nothing)

        ' A dropdown already in the dataset is left as it is, so the exclusions of this call are
        ' then ignored.
        If DropdownExists(ds, p_colName) = True Then
            Exit Sub
        End If

        ' Optionality is read from the dataset's first table only. That table must exist, and a
        ' column missing from it means no blank entry.
        Dim isOptional As Boolean = IsDropDownOptionalFromSet(ds, p_colName)

        Dim dscCols As DataTable = BuildKeyValueDropdown(p_colName, [Enum].GetValues(enumType), [Enum].GetNames(enumType), lstEnumExcludedValues, , isOptional)
        'drop off the dataset
        ds.Tables.Add(dscCols)

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>Population of a data table to a dropdown list</summary>
    ''' <param name="dtData"></param>
    ''' <param name="enumType"></param>
    ''' <param name="lstExcludedValues"></param>
    ''' <remarks>Assumes standard dropdown column names</remarks>
    ''' <history>
    ''' 	10/03/2007	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub BuildEnumDropdown(ByVal dtData As DataTable, ByVal enumType As Type, ByVal lstExcludedValues As List(Of Object))
        ' These names match the columns BuildKeyValueDropdown creates for a new table.
        Dim keyColumnName As String = "ValueKEY"
        Dim dataColumnName As String = "DataVALUE"
        BuildEnumDropdown(dtData, keyColumnName, dataColumnName, enumType, lstExcludedValues)

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>Population of a data table to a dropdown list</summary>
    ''' <param name="dtData">The data table to be populated</param>
    ''' <param name="enumType">The enumType for the population</param>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	10/03/2007	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub BuildEnumDropdown(ByVal dtData As DataTable, ByVal fnKey As String, ByVal fnDataName As String, ByVal enumType As Type)
        BuildEnumDropdown(dtData, fnKey, fnDataName, enumType, Nothing)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>Population of a data table to a dropdown list</summary>
    ''' <param name="dtData">The data table to be populated</param>
    ''' <param name="enumType">The enumType for the population</param>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' 	10/03/2007	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Public Sub BuildEnumDropdown(ByVal dtData As DataTable, ByVal fnKey As String, ByVal fnDataName As String, ByVal enumType As Type, ByVal lstExcludedValues As List(Of Object))
        ' Both columns must already exist; an unknown name yields Nothing and the Ordinal read
        ' fails. Rows are appended after any already in the table.
        Dim keyPos As Integer = dtData.Columns(fnKey).Ordinal
        Dim dataPos As Integer = dtData.Columns(fnDataName).Ordinal
        ' New DataColumns allow DBNull by default, so an untouched key column gets a blank first
        ' entry.
        Dim isOptional As Boolean = IsDropDownOptionalFromTable(dtData, fnKey)

        BuildKeyValueDropdown(dtData, keyPos, dataPos, [Enum].GetValues(enumType), [Enum].GetNames(enumType), lstExcludedValues, , isOptional)
    End Sub
    ''' <summary>
    ''' Create a temporary dropdown table that can be added to a Dataset or DataTable
    ''' </summary>
    ''' <param name="p_colName">Name of the original column (000019701)</param>
    ''' <param name="keyValues">The array of values for the key column</param>
    ''' <param name="dataNames">The array of values for the data column (display value)</param>
    ''' <param name="lstEnumExcludedValues">List of excluded values (optional)</param>
    ''' <param name="sortOption">Sort option for populating data in combos (optional)</param>
    ''' <param name="addBlankValue">Determine if we should add a blank entry to the combo</param>
    ''' <returns>Datatable if successful, Null if not</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	18/10/2017	Created
    ''' </history>
    Public Function BuildKeyValueDropdown(ByVal p_colName As String, ByVal keyValues As Array, ByVal dataNames As Array, _
                                          ByVal lstEnumExcludedValues As List(Of Object), _
                                          Optional ByVal sortOption As EnumSortOption = 0, _
                                          Optional ByVal addBlankValue As Boolean = False) As DataTable
        ' This is the same name DropdownExists and GetColumnDropdown derive, so the table can be
        ' found once it is in a dataset.
        Dim tableName As String = DropDownTableName(p_colName)

        Dim dtData As New DataTable(tableName)

        ' Columns added without a type are String, so keys are stored as text. For example,
        ' integer key 3 becomes "3".
        dtData.Columns.Add("ValueKEY")
        dtData.Columns.Add("DataVALUE")

        BuildKeyValueDropdown(dtData, 0, 1, keyValues, dataNames, lstEnumExcludedValues, sortOption, addBlankValue)
        Return dtData

    End Function
    ''' <summary>
    ''' Create a temporary dropdown table that can be added to a Dataset or DataTable
    ''' </summary>
    ''' <param name="dtData"></param>
    ''' <param name="keyValueColumnName"></param>
    ''' <param name="keyType"></param>
    ''' <param name="dataValueColumnName"></param>
    ''' <param name="dataType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function BuildKeyValueDropdown(ByVal dtData As DataTable, ByVal keyValueColumnName As String, ByVal keyType As Type, ByVal dataValueColumnName As String, ByVal dataType As Type) As DataTable
        ' The table is named after the display column, not the key column.
        Dim tableName As String = DropDownTableName(dataValueColumnName)

        Dim newDropDownTable As New DataTable(tableName)
        ' Source keys must convert to keyType when copied. Display values go into a String column.
        newDropDownTable.Columns.Add("ValueKEY", keyType)
        newDropDownTable.Columns.Add("DataVALUE")

        Dim newRow As DataRow

        ' A blank DBNull row comes first only when the source key column allows nulls.
        Dim isDropdownOptional = Me.IsDropDownOptionalFromTable(dtData, keyValueColumnName)

        If isDropdownOptional Then
            newRow = newDropDownTable.NewRow
            newRow.Item("ValueKEY") = DBNull.Value
            newRow.Item("DataVALUE") = ""
            newDropDownTable.Rows.Add(newRow)
        End If

        ' Source rows are copied in their current order, with no sorting or exclusions.
        For i As Integer = 0 To dtData.Rows.Count - 1
            newRow = newDropDownTable.NewRow
            newRow.Item("ValueKEY") = dtData.Rows(i)(keyValueColumnName)
            newRow.Item("DataVALUE") = dtData.Rows(i)(dataValueColumnName)

            newDropDownTable.Rows.Add(newRow)
        Next

        Return newDropDownTable

    End Function
    ''' <summary>
    ''' Populate a dataTable With key/value items
    ''' </summary>
    ''' <param name="dtData">The table</param>
    ''' <param name="posValueKey"></param>
    ''' <param name="posDataValue"></param>
    ''' <param name="keyValues">Values to detarmine the key from</param>
    ''' <param name="dataNames">Display values</param>
    ''' <param name="lstEnumExcludedValues">list of values to exclude</param>
    ''' <param name="sortOption">Sort options for dropdown combo population</param>
    ''' <param name="addBlankValue">Determines if we should add a blank value to the combo</param>
    ''' <remarks>Assumes the table is already initialised</remarks>
    ''' <history>
    ''' 	18/10/2017	Created
    ''' 	NOTE: If key passed to this function is not an integer ie instance id or a guid ie _
    ''' instance type for navigation then cannot convert this to be numeric as results in a _
    ''' 'specified cast not valid' error.
    ''' </history>
    Private Sub BuildKeyValueDropdown(ByVal dtData As DataTable, ByVal posValueKey As Integer, ByVal posDataValue As Integer, _
                                ByVal keyValues As Array, ByVal dataNames As Array, _
                                ByVal lstEnumExcludedValues As List(Of Object), _
                                Optional ByVal sortOption As EnumSortOption = 0, _
                                Optional ByVal addBlankValue As Boolean = False)

        Dim lstEnumData As New List(Of EnumKeyValue)
        Dim newRow As DataRow

        Dim i As Integer

        For i = 0 To keyValues.Length - 1

            ' Exclusions are matched against this original element with Object.Equals, not the
            ' converted key. For an enum the list must hold enum members; a boxed Integer of the
            ' same value does not match.
            Dim einfo = keyValues.GetValue(i)
            Dim evalue As New EnumKeyValue(einfo, dataNames.GetValue(i).ToString)

            If lstEnumExcludedValues IsNot Nothing Then
                If lstEnumExcludedValues.Contains(einfo) = True Then Continue For
            End If

            lstEnumData.Add(evalue)

        Next

        ' LINQ ordering is stable, so equal display texts keep their input order. Any other option
        ' leaves the input order untouched.
        If sortOption = EnumSortOption.ValuesAlphabetically Then
            Dim lstSorted = (From item In lstEnumData Order By item.Value Ascending).ToList
            lstEnumData = lstSorted
        ElseIf sortOption = EnumSortOption.KeysNumericalOrder Then
            ' Keys are compared as Object, so all keys must be of one comparable type; mixing
            ' Integer and String keys throws.
            Dim lstSorted = (From item In lstEnumData Order By item.Key Ascending).ToList
            lstEnumData = lstSorted
        End If

        ' Add blank at start if required
        If addBlankValue Then
            ' This is added after sorting so the blank always stays first. Its key is DBNull
            ' rather than zero so it is not confused with a key of 0.
            newRow = dtData.NewRow
            newRow.Item(posValueKey) = DBNull.Value
            newRow.Item(posDataValue) = ""
            dtData.Rows.Add(newRow)
        End If

        For Each item In lstEnumData
            newRow = dtData.NewRow
            newRow.Item(posValueKey) = item.Key
            newRow.Item(posDataValue) = item.Value
            dtData.Rows.Add(newRow)
        Next

        ' Marks the rows Unchanged so they do not show as pending changes. This also commits edits
        ' already pending in a caller-supplied table.
        dtData.AcceptChanges()

    End Sub
    ''' <summary>
    ''' Populate the Dataset with a new table
    ''' </summary>
    ''' <param name="ds">The Dataset</param>
    ''' <param name="p_colName">The column name to tie the dropdown list to. This must be 
    ''' unique in the data set or duplicate table names will be created and a base
    ''' class exception thrown.</param>
    ''' <param name="keyValues">Key values</param>
    ''' <param name="dataNames">The name of the data item</param>
    ''' <param name="lstEnumExcludedValues">List of excluded values (optional)</param>
    ''' <param name="sortOption">The sort option for combo population (optional)</param>
    ''' <remarks>Adds the drop script to the dataset passed in. The table name in th
    '''  dataset is the column name prepended with "Dropdown". Note that any values
    ''' assigned to the combo are stored in a dataset created elsewhere, which
    ''' can have any name.
    ''' ASSUMPTIONS: 
    '''         1] The name starts at "Dropdown" + p_colName
    '''         3] No spaces in the data name
    ''' </remarks>
    ''' <history>
    ''' 	18/10/2017	Created
    ''' </history>
    Public Sub BuildKeyValueDropdown(ByVal ds As DataSet, ByVal p_colName As String, ByVal keyValues As Array, ByVal dataNames As Array, _
                                ByVal lstEnumExcludedValues As List(Of Object), Optional ByVal sortOption As EnumSortOption = 0)

        ' An existing dropdown for the column is kept, and this call then changes nothing.
        If DropdownExists(ds, p_colName) = True Then
            Exit Sub
        End If

        ' The blank entry depends on whether the column in the dataset's first table allows nulls.
        Dim isOptional As Boolean = IsDropDownOptionalFromSet(ds, p_colName)

        Dim newDataTable As DataTable = BuildKeyValueDropdown(p_colName, keyValues, dataNames, lstEnumExcludedValues, sortOption, isOptional)
        ds.Tables.Add(newDataTable)

    End Sub
    ''' <summary>
    ''' See if the dropdown exists in the data set 
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="p_colName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	11/12/2006	Created
    ''' </history>
    Public Function DropdownExists(ByVal ds As Data.DataSet, ByVal p_colName As String) As Boolean
        Dim tableName As String = DropDownTableName(p_colName)
        Return ds.Tables.Contains(tableName)
    End Function
    ''' <summary>
    ''' Returns a table in a dataset associated with the column name
    ''' </summary>
    ''' <param name="ds">The dataset</param>
    ''' <param name="p_colName">The column name</param>
    ''' <returns>The data table</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	11/12/2006	Created
    ''' </history>
    Public Function GetColumnDropdown(ByVal ds As Data.DataSet, ByVal p_colName As String) As Data.DataTable
        Dim tableName As String = DropDownTableName(p_colName)
        ' Returns Nothing when no dropdown has been built for the column.
        Return ds.Tables.Item(tableName)
    End Function
    ''' <summary>
    ''' Returns true if the new column is allowed nulls
    ''' </summary>
    ''' <param name="ds">The dataset</param>
    ''' <param name="p_colName">The column name</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	24/01/2007	Created
    ''' </history>
    Public Function IsDropDownOptionalFromSet(ByVal ds As DataSet, ByVal p_colName As String) As Boolean

        ' Only the first table is inspected. An empty dataset throws here, outside the Try below.
        Dim cleanDropDownDataTable As DataTable = ds.Tables(0)
        Return IsDropDownOptionalFromTable(cleanDropDownDataTable, p_colName)

    End Function
    ''' <summary>
    ''' Returns true if the supplied column is allowed nulls
    ''' </summary>
    ''' <param name="dropDownDT">The dataset</param>
    ''' <param name="p_colName">The column name</param>
    ''' <returns>True if optional, false if not</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	24/01/2007	Created
    ''' </history>
    Public Function IsDropDownOptionalFromTable(ByVal dropDownDT As DataTable, ByVal p_colName As String) As Boolean

        Try
            ' A missing column gives Nothing. Any other failure is also treated as not optional.
            Dim dc As DataColumn = dropDownDT.Columns.Item(p_colName)
            If dc Is Nothing Then Return False
            Return dc.AllowDBNull
        Catch e As Exception
            Return False
        End Try
    End Function

   
    ''' <summary>
    ''' This method adds a DropDown into the Dataset if it hasn't been added already
    ''' </summary>
    ''' <param name="ds"></param>
    ''' <param name="dtDrop">The datatable to be added to the dataset</param>
    ''' <param name="p_colName"></param>
    ''' <remarks></remarks>
    Public Sub AddDropdownToDataset(ByVal ds As DataSet, ByVal dtDrop As DataTable, ByVal p_colName As String)

        ' The table is renamed so DropdownExists and GetColumnDropdown find it. There is no
        ' existence check, so a second table for the same column throws on Add, as does a table
        ' already in another dataset.
        Dim tableName As String = DropDownTableName(p_colName)
        If dtDrop.TableName <> tableName Then
            'create the dataset with a table name we recognise
            dtDrop.TableName = tableName
        End If
        'drop off the dataset
        ds.Tables.Add(dtDrop)

    End Sub

#End Region

#Region " Classes "

    ''' -----------------------------------------------------------------------------
    ''' <summary>Internal class used to hold an enumerated key/values pair. This is
    '''          essential to allow sorting of data</summary>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	17/02/2006	Created
    ''' </history>
    ''' -----------------------------------------------------------------------------
    Private Class EnumKeyValue
        ''' <summary>
        ''' This is an Integer when the constructor's conversion succeeds, otherwise the original
        ''' object.
        ''' </summary>
        Public Key As Object        'The key of the enumerated data
        Public Value As String      'the value as a string, with underscores removed and changed to sensible space sorts

        ''' -----------------------------------------------------------------------------
        ''' <summary>Constructor</summary>
        ''' <param name="p_key"> </param>
        ''' <param name="p_value"> </param>
        ''' <remarks></remarks>
        ''' <history>
        ''' 	17/02/2006	Created
        ''' </history>
        ''' -----------------------------------------------------------------------------
        Public Sub New(ByVal p_key As Object, ByVal p_value As String)
            ' Keys that convert to Integer are stored as Integer so they sort numerically. Values
            ' such as a Guid raise InvalidCastException and are kept as they are.
            Try
                Key = CInt(p_key)
            Catch e As InvalidCastException
                Key = p_key
            End Try

            ' Order matters: triple spaces become " - " before doubles become "-". For example,
            ' "North___South" gives "North - South" and "Re__Issue" gives "Re-Issue"; single
            ' underscores become spaces.
            Dim strData As String = Replace(p_value, "_", Space(1))
            strData = Replace(strData, "   ", " - ")
            strData = Replace(strData, "  ", "-")
            Value = strData
        End Sub

    End Class


#End Region


End Class
