' Abstract base for the report-cell dropdown helpers, built around one shared UIData; each
' subclass supplies four DataTables, one for each dropdown: data category, special value, related
' table and related field.
Imports System.Data

Namespace CustomReport.Base.Data.Dropdown
Friend MustInherit Class DropdownBase
  ' This stores the underlying data for the object.
  Private m_data As UIData
  Friend MustOverride Function DataCategoryDropdown() As DataTable
  Friend MustOverride Function SpecialDataValueDropdown() As DataTable
  Friend MustOverride Function RelatedTableDropdown() As DataTable
  Friend MustOverride Function RelatedFieldDropdown() As DataTable

#Region "Constructor"

  ''' <summary>
  ''' The private setter means Data can be assigned only inside this class, so it is fixed at
  ''' construction.
  ''' </summary>
  Public Sub New(p_data As UIData)
    Data = p_data
  End Sub

#End Region

#Region "Properties"

  Friend Property Data() As UIData
    Get
      Return m_data
    End Get
    Private Set(p_data As UIData)
      m_data = p_data
    End Set
  End Property

#End Region


End Class
End Namespace
