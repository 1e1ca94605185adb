' Builds an in-memory view of a vendor media import template: its columns, each column's row
' filters, and the alternate column mappings of each filter. LoadAllColumns loads every column for
' a template GUID. It then uses one shared DAORowFilterLoader to attach that column's filters and
' their mappings, and it turns the column's mask text into MaskItems along with a duration-mask
' flag. VMITemplateRowFilter checks one row of string fields against a filter, reading the cell at
' its parent column's ImportColumnIndex. CreateAlternateColumn builds a column from an alternate
' mapping. That column takes its index and name from another stored column and takes the parent
' column's mask when it has none of its own.
Option Explicit On
Option Strict On

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore.ExecutionProviderExtensions.ExecutionProviderExtensions
Imports Unique.Utilities

Namespace Helpers.DAOCore.VendorMediaImport.Template
    Public Class VMITemplateColumn
        Public Property Column As DTO.Table.VendorMediaImportTemplateColumn.DTOBasic
        Public Property RowFilters As List(Of VMITemplateRowFilter)
        ''' <summary>
        ''' Remains Nothing for alternate columns that end up with no mask, and HasDurationMask then
        ''' stays False.
        ''' </summary>
        Public Property MaskData As List(Of Framework.DataMask.MaskDropdown.MaskItem)
        Public Property HasDurationMask As Boolean

        ''' <summary>
        ''' Private, so instances come only from CreateAlternateColumn and LoadAllColumns.
        ''' </summary>
        Private Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The result draws from three sources: RelatedColumnName, Mask and the equipment GUIDs
        ''' come from altMapping; ImportColumnIndex and ImportColumnName come from the stored column
        ''' the mapping points to; and the mask falls back to the parent column's. RowFilters is
        ''' never set, so it stays Nothing.
        ''' </summary>
        Public Shared Function CreateAlternateColumn(altMapping As DTO.Table.VendorMediaImportTemplateRowFilterAlternateMapping.DTOBasic,
                                                   parentRowFilter As VMITemplateRowFilter) As VMITemplateColumn
            Dim newCol As New VMITemplateColumn
            Dim standardColumn As New DTO.Table.VendorMediaImportTemplateColumn.DTOBasic

            standardColumn.RelatedColumnName = altMapping.RelatedColumnName
            standardColumn.Mask = altMapping.Mask

            Dim parentColumn As DTO.Table.VendorMediaImportTemplateColumn.DTOBasic
            parentColumn = parentRowFilter.ParentColumn.Column

            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager()
            ' Loads the referenced column, so the alternate column reads its value from that
            ' column's position in the import row and not from the parent's.
            Dim loadedColumn = daoManager.ExecutionManager.ForceLoadByGUID(Of DTO.Table.VendorMediaImportTemplateColumn.DTOBasic)(altMapping.VendorMediaImportTemplateColumnGUID)

            standardColumn.ImportColumnIndex = loadedColumn.ImportColumnIndex
            standardColumn.ImportColumnName = loadedColumn.ImportColumnName

            ' A blank mapping mask falls back to the parent column's. For example, a mapping with
            ' an empty mask under a parent masked "X" ends up with "X".
            If String.IsNullOrEmpty(standardColumn.Mask) Then
                standardColumn.Mask = parentColumn.Mask
            End If

            If Not String.IsNullOrEmpty(standardColumn.Mask) Then
                Dim maskDropdown = New Framework.DataMask.MaskDropdown
                newCol.MaskData = maskDropdown.TranslateMask(standardColumn.Mask)
                newCol.HasDurationMask = maskDropdown.ContainsDurationMask(newCol.MaskData)
            End If

            standardColumn.EquipmentServiceMainGUID = altMapping.EquipmentServiceMainGUID
            standardColumn.EquipmentServiceItemGUID = altMapping.EquipmentServiceItemGUID

            newCol.Column = standardColumn

            Return newCol
        End Function

        ''' <summary>
        ''' Runs one load for the template's columns and then, for each column, one filter query
        ''' plus one mapping query per filter. Columns are returned in the order LoadAll gives them.
        ''' </summary>
        Friend Shared Function LoadAllColumns(templateGuid As Guid) As List(Of VMITemplateColumn)
            Dim returnList As New List(Of VMITemplateColumn)
            Dim maskDropdown = New Framework.DataMask.MaskDropdown

            Using cmdLoadColumns As New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.VendorMediaImportTemplateColumn.DTOBasic)
                ' One loader serves every column, so its two prepared commands are reused. The
                ' Using block disposes them once the loop ends.
                Using daoFilterLoader As New DAORowFilterLoader
                    cmdLoadColumns.SearchGuidFieldName = "VendorMediaImportTemplateGUID"
                    Dim allColumns As List(Of DTO.Table.VendorMediaImportTemplateColumn.DTOBasic)
                    allColumns = cmdLoadColumns.LoadAll(templateGuid)

                    For Each templateCol In allColumns
                        Dim vmiColumn As New VMITemplateColumn
                        vmiColumn.Column = templateCol
                        ' The column is passed in so that each filter keeps a reference back to
                        ' it, which RowDataMatchesCriteria needs for the column index.
                        vmiColumn.RowFilters = daoFilterLoader.LoadAllFilters(vmiColumn)
                        ' The mask is turned into a string before translation, so a missing mask
                        ' is not passed through as a null object.
                        vmiColumn.MaskData = maskDropdown.TranslateMask(StringManip.ObjectToString(templateCol.Mask))
                        vmiColumn.HasDurationMask = maskDropdown.ContainsDurationMask(vmiColumn.MaskData)
                        returnList.Add(vmiColumn)
                    Next
                End Using
            End Using

            Return returnList
        End Function

        Public Function ResolveMaskData() As List(Of Framework.DataMask.MaskDropdown.MaskItem)
            Return MaskData
        End Function
    End Class

    ''' <summary>
    ''' Holds two load commands, one keyed on the column GUID for filters and one keyed on the
    ''' filter GUID for alternate mappings. Because it derives from DisposableBase, DoDispose
    ''' releases both.
    ''' </summary>
    Friend Class DAORowFilterLoader
        Inherits BaseClass.DisposableBase

        Private m_cmdRowFilter As DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.VendorMediaImportTemplateRowFilter.DTOBasic)
        Private m_cmdAltMapping As DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.VendorMediaImportTemplateRowFilterAlternateMapping.DTOBasic)

        Friend Sub New()
            InitProperties()
        End Sub

        Private Sub InitProperties()
            m_cmdRowFilter = New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.VendorMediaImportTemplateRowFilter.DTOBasic)
            m_cmdRowFilter.SearchGuidFieldName = "VendorMediaImportTemplateColumnGUID"

            m_cmdAltMapping = New DAODataCommand.StandardLoadByRelatedGuid(Of DTO.Table.VendorMediaImportTemplateRowFilterAlternateMapping.DTOBasic)
            m_cmdAltMapping.SearchGuidFieldName = "VendorMediaImportTemplateRowFilterGUID"
        End Sub

        ''' <summary>
        ''' Each command is disposed and then set to Nothing.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(m_cmdRowFilter)
            m_cmdRowFilter = Nothing

            ObjectHelper.DisposeExistingObject(m_cmdAltMapping)
            m_cmdAltMapping = Nothing
        End Sub

        ''' <summary>
        ''' Makes one query for the column's filters, then one mapping query for each filter found.
        ''' A column with no filters gives an empty list, not Nothing.
        ''' </summary>
        Public Function LoadAllFilters(column As VMITemplateColumn) As List(Of VMITemplateRowFilter)
            Dim baseFilters = m_cmdRowFilter.LoadAll(column.Column.GUID)
            Dim returnList As New List(Of VMITemplateRowFilter)

            For Each baseFilter In baseFilters
                Dim newFilter As New VMITemplateRowFilter(column)
                newFilter.RowFilter = baseFilter
                newFilter.RowFilterAltColumnMappings = m_cmdAltMapping.LoadAll(baseFilter.GUID)

                returnList.Add(newFilter)
            Next

            Return returnList
        End Function
    End Class

    Public Class VMITemplateRowFilter
        Public ReadOnly ParentColumn As VMITemplateColumn
        Public Property RowFilter As DTO.Table.VendorMediaImportTemplateRowFilter.DTOBasic
        Public Property RowFilterAltColumnMappings As IEnumerable(Of DTO.Table.VendorMediaImportTemplateRowFilterAlternateMapping.DTOBasic)

        Friend Sub New(p_parentColumn As VMITemplateColumn)
            ParentColumn = p_parentColumn
        End Sub

        ''' <summary>
        ''' Casts the numeric SearchType stored on the filter DTO to the enum; the value is not
        ''' range-checked.
        ''' </summary>
        Public ReadOnly Property SearchType As Search.SearchTypes.SearchType
            Get
                Return CType(RowFilter.SearchType, Search.SearchTypes.SearchType)
            End Get
        End Property

        ''' <summary>
        ''' Returns False when the row is too short for the column index, when a cell or filter
        ''' value is Nothing, when a numeric case cannot convert, or when SearchType matches no
        ''' case. In that last case the function falls through and returns the default Boolean
        ''' value. StartsWith uses culture-sensitive comparison, while Contains and Equals compare
        ''' ordinally.
        ''' </summary>
        Public Function RowDataMatchesCriteria(rowData() As String) As Boolean
            Try
                Dim value = rowData(CInt(ParentColumn.Column.ImportColumnIndex))

                Select Case SearchType

                    Case Search.SearchTypes.SearchType.Begins_With
                        Return value.StartsWith(RowFilter.Value)

                    Case Search.SearchTypes.SearchType.Contains

                        Return value.Contains(RowFilter.Value)

                    Case Search.SearchTypes.SearchType.Equal_To

                        Return value.Equals(RowFilter.Value)

                    Case Search.SearchTypes.SearchType.Greater_Than

                        ' CDbl parses with the current culture, so text such as "abc" throws, and
                        ' the Catch turns that into False.
                        Return CDbl(value) > CDbl(RowFilter.Value)

                    Case Search.SearchTypes.SearchType.Less_Than

                        Return CDbl(value) < CDbl(RowFilter.Value)

                    Case Search.SearchTypes.SearchType.Is_Empty

                        ' Only an exact empty string matches, so a cell that holds spaces does not
                        ' count as empty.
                        Return value.Equals(String.Empty)

                    Case Search.SearchTypes.SearchType.Between

                        ' Both bounds are exclusive. With Value 10 and EndValue 20, a cell of 15
                        ' matches, while 10 and 20 do not.
                        Return (CDbl(value) > CDbl(RowFilter.Value) And CDbl(value) < CDbl(RowFilter.EndValue))

                    Case Search.SearchTypes.SearchType.Not_Contains

                        Return Not value.Contains(RowFilter.Value)

                    Case Search.SearchTypes.SearchType.Not_Equal

                        Return Not value.Equals(RowFilter.Value)

                End Select
            Catch ex As Exception
                ' Any exception during matching is treated as "row does not match", so a row is
                ' never rejected by throwing.
                Return False
            End Try
        End Function
    End Class
End Namespace
