' Base for commands that fill a field's dropdown. It finds the dropdown table by the field's
' DropDown_ table name inside the DataSet held in ModelState.HashTable, and it reports a progress
' text naming the data being loaded.
Imports System.Data
Imports Unique.CoreBase.Binding.General
Imports Unique.Utilities

Namespace Binding.ADONet.Tools
    Public MustInherit Class UpdateDropdownTableCommandBase
        Inherits UpdateDropdownCommandBase

        Private m_friendlyDataName As String

        Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_friendlyDataName As String)
            MyBase.New(p_targetRow)
            m_friendlyDataName = p_friendlyDataName
        End Sub

        Public Overridable Function GetDropdownTable(ByVal fieldName As String) As DataTable
            Dim tableName As String = Properties.DropDownTableName(fieldName)
            Dim ds As DataSet = CType(ModelState.HashTable.Item("DataSet"), DataSet)
            ' Without a DataSet there is no table to return; a table name that is not found also
            ' yields Nothing from the Tables indexer.
            If ds Is Nothing Then
                Return Nothing
            End If
            Return ds.Tables(tableName)
        End Function


        Public Overrides ReadOnly Property FriendlyDisplayProgressText() As String
            Get
                Return "Loading dropdown values for " & m_friendlyDataName
            End Get
        End Property

    End Class

End Namespace
