' Holds data passed between layers: an immutable, serializable record of an analog appearance
' being added or deleted, and search-column types built over a DataTable's columns. A
' SearchColumnList built from a table makes one SearchColumn per column, in column order. A
' SearchColumn made from a DataColumn keeps that column and routes Hidden and HideInSearch through
' Display.Properties on it, so those flags stay in step with the column's own settings.
Imports System.Data
Imports Unique.CUtil
Imports Unique.CUtil.Extensions

#Region "ModifiedAnalogAppearance"
<Serializable()>
Public Class ModifiedAnalogAppearance

    Private m_action As AddOrDelete
    Private m_dlGuid As Guid
    Private m_primDlGuid As Guid
    Private m_setButtonFeaturesTable As DataTable

    ''' <summary>
    ''' setButtonFeaturesTable may be omitted, leaving SetButtonFeaturesTable Nothing; all values
    ''' are fixed here because the properties have no setters.
    ''' </summary>
    Public Sub New(action As AddOrDelete, ByVal directoryLineGuid As Guid, ByVal primaryDirLineGuid As Guid,
        Optional ByVal setButtonFeaturesTable As DataTable = Nothing)
        m_action = action
        m_dlGuid = directoryLineGuid
        m_primDlGuid = primaryDirLineGuid
        m_setButtonFeaturesTable = setButtonFeaturesTable
    End Sub

    Public ReadOnly Property Action As AddOrDelete
        Get
            Return m_action
        End Get
    End Property

    Public ReadOnly Property DirectoryLineGuid As Guid
        Get
            Return m_dlGuid
        End Get
    End Property

    Public ReadOnly Property PrimaryDirectoryLineGuid As Guid
        Get
            Return m_primDlGuid
        End Get
    End Property

    Public ReadOnly Property SetButtonFeaturesTable As DataTable
        Get
            Return m_setButtonFeaturesTable
        End Get
    End Property

    Public Enum AddOrDelete
        Add
        Delete
    End Enum

End Class
#End Region

Namespace SearchManagerHelper
#Region "SearchColumnList"
    Public Class SearchColumnList
        Inherits Utilities.Search.SearchColumnList
        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(p_relatedTable As DataTable)
            MyBase.New()
            ' A Nothing table yields an empty list instead of an exception.
            If p_relatedTable Is Nothing Then Exit Sub

            For Each dCol As DataColumn In p_relatedTable.Columns
                MyBase.Add(New SearchColumn(dCol))
            Next
        End Sub

    End Class

    Public Class SearchColumn
        Inherits Utilities.Search.SearchColumn
        Dim m_dCol As DataColumn

        Public Sub New(p_columnName As String, p_hidden As Boolean, p_caption As String, p_dataType As Type,
            Optional p_hideInSearch As Boolean = False)
            MyBase.New(p_columnName, p_hidden, p_caption, p_dataType, p_hideInSearch)

        End Sub

        Public Sub New(dCol As DataColumn)
            ' Hidden is the inverse of the column's visibility, and an unset hide-in-search value
            ' counts as False.
            Me.New(dCol.ColumnName, Not Display.Properties.ColumnVisible(dCol, True), dCol.Caption, dCol.DataType, Display.Properties.ColumnHiddenInSearch(dCol).GetValueOrDefault)
            m_dCol = dCol
        End Sub

        Public Overrides Property Hidden As Boolean
            Get
                ' Column-backed instances read live from the column, so a change made elsewhere
                ' through Display.Properties shows here; the base value is used only when no
                ' column is attached.
                If m_dCol IsNot Nothing Then Return Not Display.Properties.ColumnVisible(m_dCol, True)
                Return MyBase.Hidden
            End Get
            Set(value As Boolean)
                ' Both the column and the base are written, so the new value is returned whether
                ' or not a column is attached.
                If m_dCol IsNot Nothing Then Display.Properties.ColumnVisible(m_dCol, True) = Not value
                MyBase.Hidden = value
            End Set
        End Property

        Public Overrides Property HideInSearch As Boolean
            Get
                ' An unset value reads as False, matching the constructor.
                If m_dCol IsNot Nothing Then Return Display.Properties.ColumnHiddenInSearch(m_dCol).GetValueOrDefault
                Return MyBase.HideInSearch
            End Get
            Set(value As Boolean)
                If m_dCol IsNot Nothing Then Display.Properties.ColumnHiddenInSearch(m_dCol) = value
                MyBase.HideInSearch = value
            End Set
        End Property

    End Class
#End Region

End Namespace
