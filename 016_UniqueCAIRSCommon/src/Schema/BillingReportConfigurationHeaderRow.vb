' Concrete schema for the header rows of a billing report. It keeps the shared billing element
' columns, adds none, and supplies only its table name, description and header element types
' sorted by display name.
Imports Unique.Utilities

Namespace Schema
  Partial Public Class BillingReportConfigurationHeaderRow
    Inherits BaseBillingReportConfigurationSection
    Public Overrides ReadOnly Property Description As String
      Get
        Return "Provides a single row for the header of a billing report."
      End Get

    End Property
    ''' <summary>
    ''' No columns beyond the shared set.
    ''' </summary>
    Protected Overrides Sub GetAdditionalFields(allFields As DBFieldCollection)
    End Sub
    Public Overrides ReadOnly Property TableName As String
      Get
        Return TblName
      End Get
    End Property
    Public Overrides Function DropdownManagerForElementType() As DBField.DropdownManagerClass
      Dim mgr As New DBField.DropdownManagerClass(GetType(Global.Unique.DTO.Table.BillingReportConfigurationHeaderRow.HeaderElementType))
      mgr.EnumDropDownSort = EnumSortOption.Use_enum_display_name
      Return mgr
    End Function
  End Class
End Namespace
