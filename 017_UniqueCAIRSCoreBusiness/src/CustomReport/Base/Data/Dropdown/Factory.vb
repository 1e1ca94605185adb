' Picks the concrete dropdown helper for a report by reading the system ID from the first row of
' the template's main table.
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Common.Schema

Namespace CustomReport.Base.Data.Dropdown
Friend Class Factory

#Region "Constructor"

  Public Sub New()

  End Sub

#End Region

#Region "Factory to create dropdown helper"

  ''' <summary>
  ''' Throws if the main table has no rows or if the system ID has no mapping. Only
  ''' Orders_And_Troubles is mapped, and it yields the work-order dropdown manager.
  ''' </summary>
  Friend Overloads Shared Function CreateDropdownHelper(p_data As UIData) As DropdownBase

    Dim templateMainHelper As New Common.Helpers.Table.CustomReport.Main(p_data.RawData.DtMain)
    If Not templateMainHelper.SetCurrentRowToFirstRow() Then
      Throw New ApplicationException("No template data defined")
    End If

    Select Case templateMainHelper.Values.SystemID
      Case CustomReportTemplateMain.SystemID.Orders_And_Troubles
        Return New CustomReport.Instance.WorkOrder.Dropdown.DropdownManager(p_data)
      Case Else
        Throw New ApplicationException("System not defined for custom report template dropdown manager.  System ID = " _
                                       & templateMainHelper.Values.SystemID.ToString)
    End Select

  End Function

#End Region

End Class
End Namespace
