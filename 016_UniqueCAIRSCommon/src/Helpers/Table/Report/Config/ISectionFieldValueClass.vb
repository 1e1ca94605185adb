' Describes one element of a report configuration section: its position, element type, text or
' data field, output option, font and optional include dates.
Imports System.Drawing

Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table

Namespace Helpers.Table.Report.Config
Public Interface ISectionFieldValueClass

    Property GUID() As System.Guid
    Property ReportConfigurationGUID() As System.Guid
    Property Position() As Integer
    Property ElementType() As Short
    Property CommonElementType() As DTO.Table.BaseReportConfigurationSection.CommonReportElementType
    ''' <summary>
    ''' Nullable, so an element can have no data field, for example a text-only element.
    ''' </summary>
    Property ElementDataField() As Nullable(Of DTO.Table.BaseBillingReportConfigurationSection.ElementDataField)
    Property Text() As String
    Property TextAndDataOutputOption() As DTO.Table.BaseReportConfigurationSection.TextAndDataOutputOption
    Property FontName() As String
    ''' <summary>
    ''' FontSize, BeginIncludeDate and EndIncludeDate are nullable and may hold no value.
    ''' </summary>
    Property FontSize() As Nullable(Of Single)
    Property FontStyle() As FontStyle
    Property BeginIncludeDate() As Nullable(Of DateTime)
    Property EndIncludeDate() As Nullable(Of DateTime)

End Interface
End Namespace
