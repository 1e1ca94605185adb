' Concrete schema for the body section of official or unofficial billing reports. Like the header
' row, it adds no columns and differs only in table name, description and its section element type
' enum, sorted by display name.
Imports Unique.Utilities

Namespace Schema
  Partial Public Class BillingReportConfigurationSection
    Inherits BaseBillingReportConfigurationSection

    Public Overrides ReadOnly Property Description As String
      Get
        Return "Configuration for Official or Unofficial billing reports."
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
      Dim mgr As New DBField.DropdownManagerClass(GetType(Global.Unique.DTO.Table.BillingReportConfigurationSection.SectionElementType))
      mgr.EnumDropDownSort = EnumSortOption.Use_enum_display_name
      Return mgr
    End Function
  End Class
End Namespace
