' Derives query metadata for a DTO type from its attributes: the table or view name, select fields
' with aggregates and aliases, default sort order, the column list with update flags, and the
' primary key columns. Every function after the name lookup reads only properties that carry a
' Column attribute, so other properties never appear in queries. GetPrimaryKeyList builds on
' GetColumnList. GetSelectFieldList uses TryGetTableOrViewName as the default table for each
' field. Missing required metadata raises exceptions from the Get functions, while
' TryGetTableOrViewName returns an empty string instead.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports System.Reflection

Namespace DTO.Reflection.Utility
    ''' <summary>
    ''' This class allows you to compile a list of property information for a DTO based upon each of its attributes.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DTOAttributeValue
        ''' <summary>
        ''' Strict form of the lookup: any empty result from TryGetTableOrViewName throws an
        ''' ApplicationException naming the DTO type. This covers both a missing attribute and an
        ''' attribute whose name is empty.
        ''' </summary>
        Public Shared Function GetTableOrViewName(ByVal dtoType As Type) As String
            Dim tableOrView As String = TryGetTableOrViewName(dtoType)
            If tableOrView = String.Empty Then _
                Throw New ApplicationException("DTO generic type has no " & GetType(Utilities.DTO.Reflection.TableOrViewAttribute).Name & " defined:  DTO Type = " & dtoType.FullName)

            Return tableOrView
        End Function

        Public Shared Function TryGetTableOrViewName(ByVal dtoType As Type) As String
            Dim attHelper As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.TableOrViewAttribute)

            ' The type's own attribute is tried first, and the inherited lookup is used only when
            ' none is declared directly. A derived DTO's declaration therefore wins over its
            ' base's.
            Dim attTable As Utilities.DTO.Reflection.TableOrViewAttribute = attHelper.TryGetAttributeFromType(dtoType, False)    'Get without Inherit
            If attTable Is Nothing Then attTable = attHelper.TryGetAttributeFromType(dtoType, True)                             'Get with Inherit
            If attTable Is Nothing Then Return String.Empty
            Return attTable.TableOrViewName
        End Function

        Public Shared Function GetSelectFieldList(ByVal dtoType As Type) As List(Of DAODataCommand.ISelectField)
            Dim lsType As PropertyInfo() = dtoType.GetProperties
            ' An empty table name is not rejected here. Fields then carry an empty table unless
            ' their column names an alternate table.
            Dim tableName As String = TryGetTableOrViewName(dtoType)

            Dim lsSelectFields As New List(Of DAODataCommand.ISelectField)

            'NOTE:  Use the "Root.DAOCore.DAODataCommand.SelectField" for actual selection
            Dim attColumn As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.ColumnAttribute)
            Dim attAggregate As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.AggregateAttribute)
            For Each dtoMem As PropertyInfo In lsType
                Dim attCol As Utilities.DTO.Reflection.ColumnAttribute = attColumn.GetNullAttributeForOptionInfer
                If attColumn.TryGetAttributeFromProperty(dtoMem, attCol) Then

                    Dim attAgg As Utilities.DTO.Reflection.AggregateAttribute = attAggregate.GetNullAttributeForOptionInfer
                    ' A non-empty AlternateTableName overrides the DTO's table for this field
                    ' alone. For example, a column marked with alternate table "Customer" on an
                    ' "Order" DTO selects from "Customer".
                    Dim useTableName As String = If(attCol.AlternateTableName = String.Empty, tableName, attCol.AlternateTableName)

                    'item is a column 
                    Dim SelectField As Root.DAOCore.DAODataCommand.ISelectField
                    ' The aggregate option comes from an Aggregate attribute when one is present;
                    ' otherwise SQLAggregateFunction.None is used.
                    If attAggregate.TryGetAttributeFromProperty(dtoMem, attAgg) Then
                        SelectField = Root.DAOCore.DAODataCommand.SelectField.CreateWithTable(useTableName, attCol.ColumnName, attAgg.AggregateOption)
                    Else
                        SelectField = Root.DAOCore.DAODataCommand.SelectField.CreateWithTable(useTableName, attCol.ColumnName, Utilities.SQLAggregateFunction.None)
                    End If

                    ' An alias is assigned only when NameFieldAs is non-empty; otherwise the field
                    ' keeps whatever name CreateWithTable gave it.
                    If attCol.NameFieldAs <> String.Empty Then
                        SelectField.NameAs = attCol.NameFieldAs
                    End If

                    lsSelectFields.Add(SelectField)
                End If
            Next

            Return lsSelectFields
        End Function

        Public Shared Function GetDefaultSortList(ByVal dtoType As Type) As List(Of Root.DAOCore.DAODataCommand.SortItem)
            Dim lsType As PropertyInfo() = dtoType.GetProperties
            ' Keyed by priority, so enumeration returns items in ascending priority order
            ' regardless of declaration order. For example, properties marked 2 and 0 yield the
            ' priority-0 column first.
            Dim lsSortedItems As New SortedDictionary(Of Byte, Root.DAOCore.DAODataCommand.SortItem)

            Dim attColumn As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.ColumnAttribute)
            Dim attSort As New Root.Reflection.AttributeHelper(Of DefaultSortAttribute)
            For Each prop As PropertyInfo In lsType
                Dim attCol As Utilities.DTO.Reflection.ColumnAttribute = attColumn.GetNullAttributeForOptionInfer
                If Not attColumn.TryGetAttributeFromProperty(prop, attCol) Then
                    'Must be both a DefaultSort item and a Column
                Else
                    Dim attSortInfo As DefaultSortAttribute = attSort.GetNullAttributeForOptionInfer
                    If Not attSort.TryGetAttributeFromProperty(prop, attSortInfo) Then
                        'not a sorted item
                    Else
                        Dim existingSort As Root.DAOCore.DAODataCommand.SortItem = Nothing
                        ' When two properties share a priority, the first in reflection order wins
                        ' and the later one is dropped without error.
                        If Not lsSortedItems.TryGetValue(attSortInfo.SortPriority, existingSort) Then
                            'Add to sort order
                            existingSort = New Root.DAOCore.DAODataCommand.SortItem(attCol.ColumnName, attSortInfo.SortDirection)
                            lsSortedItems.Add(attSortInfo.SortPriority, existingSort)
                        End If
                    End If
                End If
            Next

            ' Fallback when no Column property has a DefaultSort attribute: the first non-Guid
            ' Column property becomes the single sort item at key 0. That item is built from its
            ' column name alone.
            If lsSortedItems.Count = 0 Then
                For Each prop As PropertyInfo In lsType
                    If prop.PropertyType IsNot GetType(Guid) Then
                        Dim attCol As Utilities.DTO.Reflection.ColumnAttribute = attColumn.GetNullAttributeForOptionInfer
                        If Not attColumn.TryGetAttributeFromProperty(prop, attCol) Then

                        Else
                            ' The outer check already guarantees a non-Guid type here, so the item
                            ' is always assigned and the loop stops at the first qualifying
                            ' column.
                            If prop.PropertyType IsNot GetType(Guid) OrElse _
                                lsSortedItems.Count = 0 Then lsSortedItems(0) = New Root.DAOCore.DAODataCommand.SortItem(attCol.ColumnName)
                            If prop.PropertyType IsNot GetType(Guid) Then Exit For
                        End If
                    End If
                Next
            End If

            ' Reached when no sort can be formed. Examples are a DTO with no Column properties, or
            ' one whose Column properties are all Guid-typed and carry no DefaultSort.
            If lsSortedItems.Count = 0 Then Throw New ApplicationException("Default sort order is not defined for DTO, " & dtoType.Name & ".  Sort attribute must also be coupled with a column attribute.")

            Dim lsSL As New List(Of Root.DAOCore.DAODataCommand.SortItem)
            For Each sortItem As Generic.KeyValuePair(Of Byte, Root.DAOCore.DAODataCommand.SortItem) In lsSortedItems
                lsSL.Add(sortItem.Value)
            Next

            Return lsSL
        End Function

        Public Class ColumnInfo
            Public Property ColumnName() As String
            Public Property PropertyInfo() As PropertyInfo
            Public Property NotUpdateable() As Boolean
        End Class

        ''' <summary>
        ''' Returns every Column-attributed property in reflection order, with its column name and
        ''' whether it is marked NotUpdateable.
        ''' </summary>
        Public Shared Function GetColumnList(ByVal dtoType As Type) As List(Of ColumnInfo)
            Dim lsInfos As PropertyInfo() = dtoType.GetProperties
            Dim lsReturn As New List(Of ColumnInfo)

            Dim attColumn As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.ColumnAttribute)
            Dim attNoUpdate As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.NotUpdateableAttribute)

            Dim oGuid As ColumnInfo = Nothing

            For Each info As PropertyInfo In lsInfos
                Dim attCol As Utilities.DTO.Reflection.ColumnAttribute = attColumn.GetNullAttributeForOptionInfer
                If Not attColumn.TryGetAttributeFromProperty(info, attCol) Then
                Else
                    Dim oCurrent As New ColumnInfo
                    oCurrent.ColumnName = attCol.ColumnName
                    oCurrent.PropertyInfo = info

                    ' The attribute instance itself is discarded; only its presence decides
                    ' NotUpdateable.
                    oCurrent.NotUpdateable = attNoUpdate.TryGetAttributeFromProperty(info, attNoUpdate.GetNullAttributeForOptionInfer)

                    lsReturn.Add(oCurrent)
                End If
            Next

            Return lsReturn
        End Function

        ''' <summary>
        ''' Retrieve the Primary key from the transfer object
        ''' </summary>
        ''' <param name="dtoType"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' UPDATE:  If no primary key is found, return the GUID column
        ''' </remarks>
        Public Shared Function GetPrimaryKeyList(ByVal dtoType As Type) As List(Of ColumnInfo)
            Dim lsReturn As New List(Of ColumnInfo)

            Dim attKey As New Root.Reflection.AttributeHelper(Of Utilities.DTO.Reflection.PrimaryKeyAttribute)

            'Get the column List
            Dim lsColumns As List(Of ColumnInfo) = GetColumnList(dtoType)

            Dim guidColumnInfo As ColumnInfo = Nothing
            For Each colInfo As ColumnInfo In lsColumns
                ' Tracks a column named "GUID" as the fallback key. If several columns have that
                ' name, the last one seen is kept.
                If colInfo.ColumnName = "GUID" Then
                    guidColumnInfo = colInfo
                End If
                Dim attKeyProp As Utilities.DTO.Reflection.PrimaryKeyAttribute = attKey.GetNullAttributeForOptionInfer

                ' Every Column property marked PrimaryKey is returned, so a composite key yields
                ' several entries in reflection order. A PrimaryKey on a property without a Column
                ' attribute is never seen.
                If Not attKey.TryGetAttributeFromProperty(colInfo.PropertyInfo, attKeyProp) Then
                Else
                    lsReturn.Add(colInfo)
                End If
            Next

            ' The GUID column is used only when no PrimaryKey attribute exists. With neither
            ' present, AttributeNotFoundException is thrown.
            If lsReturn.Count = 0 Then
                'Default to the GUID column
                If guidColumnInfo IsNot Nothing Then 'Add the GUID field
                    lsReturn.Add(guidColumnInfo)
                Else
                    Throw New Exceptions.AttributeNotFoundException("Could not find the " & GetType(Utilities.DTO.Reflection.PrimaryKeyAttribute).Name & " for transfer object, " & dtoType.FullName)
                End If
            End If

            Return lsReturn
        End Function
    End Class
End Namespace
