' Model-state helpers that the schema dropdowns, the DAO helpers and the DAO layer call
' (primary table, warnings, the dropdown GUID filter).
Imports Unique.Utilities.Search

Namespace Helpers.Utility

    Public Class ModelHelper

        ''' <summary>What GetPrimaryTable returns when the model state holds no primary table.</summary>
        Public Enum MissingReturnValueAction
            ReturnNothing
        End Enum

        Private Const DataSetKey As String = "DataSet"
        Private Const WarningCollectionKey As String = "WarningCollection"
        Private Const DropdownGuidFilterHashSetKey As String = "DropdownGuidFilterHashSet"

        ''' <summary>
        ''' The primary table is the first table of the DataSet under the model's "DataSet" key (a dropdown made without a model has none).
        ''' </summary>
        Public Shared Function GetPrimaryTable(ByVal p_modelState As ModelState, ByVal whenMissing As MissingReturnValueAction) As DataTable
            Dim ds As DataSet = If(p_modelState Is Nothing, Nothing, TryCast(p_modelState.HashTable(DataSetKey), DataSet))
            If ds Is Nothing OrElse ds.Tables.Count = 0 Then
                Select Case whenMissing
                    Case MissingReturnValueAction.ReturnNothing
                        Return Nothing
                End Select
            End If
            Return ds.Tables(0)
        End Function

        ''' <summary>
        ''' Warnings are kept as a List(Of String) under the model's "WarningCollection" key.
        ''' </summary>
        Public Shared Sub AddWarningToModelState(ByVal p_modelState As ModelState, ByVal warningText As String)
            Dim warnings As List(Of String) = TryCast(p_modelState.HashTable(WarningCollectionKey), List(Of String))
            If warnings Is Nothing Then
                warnings = New List(Of String)
                p_modelState.HashTable(WarningCollectionKey) = warnings
            End If
            warnings.Add(warningText)
        End Sub

        Public Shared Function WarningCount(ByVal p_modelState As ModelState) As Integer
            Dim warnings As List(Of String) = TryCast(p_modelState.HashTable(WarningCollectionKey), List(Of String))
            If warnings Is Nothing Then Return 0
            Return warnings.Count
        End Function

        ''' <summary>
        ''' Limits the search to the GUIDs of the model's "DropdownGuidFilterHashSet" entry, when it
        ''' has one. Returns whether a condition was added.
        ''' </summary>
        Public Shared Function AddDropdownFilterGuidHashSetToSearch(ByVal p_modelState As ModelState, ByVal searchGroup As Group, ByVal fnGuid As String) As Boolean
            Dim guidFilter As HashSet(Of Guid) = If(p_modelState Is Nothing, Nothing, TryCast(p_modelState.HashTable(DropdownGuidFilterHashSetKey), HashSet(Of Guid)))
            Return AddDropdownFilterGuidHashSetToSearch(guidFilter, searchGroup, fnGuid)
        End Function

        ''' <summary>
        ''' Adds "fnGuid = one of the set's GUIDs" to the search group, as an OR group of equal
        ''' items. Nothing or an empty set adds nothing and returns False.
        ''' </summary>
        Public Shared Function AddDropdownFilterGuidHashSetToSearch(ByVal guidFilter As HashSet(Of Guid), ByVal searchGroup As Group, ByVal fnGuid As String) As Boolean
            If guidFilter Is Nothing OrElse guidFilter.Count = 0 Then Return False
            Dim anyOfGroup As Group = searchGroup.AddNewGroup(SearchOperator.[OR])
            For Each recordGuid As Guid In guidFilter
                anyOfGroup.AddItemToSearch(New Item(fnGuid, "=", recordGuid, DbType.Guid))
            Next
            Return True
        End Function

    End Class

End Namespace
