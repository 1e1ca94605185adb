' Describes the columns of a summary view that combines four other summary views, and reports
' those four views as the views it depends on. GetFields supplies the column list to the
' UFBaseSummary base, with each column named from the UFBaseSummary.Fields enum. DependentViews
' lists the call, one-time, recurring and adjustment summaries, the same view names that appear as
' the first argument of the first five fields. The view name comes from the shared value, so
' instance and shared callers get the same name.
Option Strict On
Option Explicit On

Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  ''' <summary>
  ''' This is to be used as a temporary view until fully approved
  ''' </summary>
  Partial Public Class UFFinancialSummary
    Inherits UFBaseSummary
    Implements IClsDependentViews

    ''' <summary>
    ''' Column names come from UFBaseSummary.Fields via ToString, so renaming an enum member renames
    ''' the view column. Order of Add calls is the order the collection holds them in.
    ''' </summary>
    Protected Overrides Function GetFields() As DBFieldCollection
      Dim returnValue = New DBFieldCollection

      ' Only the first five fields carry a view name in the first argument; the rest pass
      ' String.Empty for it. The first two fields name the call summary view, and each of the next
      ' three names a different one of the other three views.
      returnValue.Add(New DBField("UFCallSummary", String.Empty, UFBaseSummary.Fields.SiteGUID.ToString, GetType(System.Guid)))
      returnValue.Add(New DBField("UFCallSummary", String.Empty, UFBaseSummary.Fields.Site_Code.ToString, GetType(String)))

      returnValue.Add(New DBField("UFOneTimeSummary", String.Empty, UFBaseSummary.Fields.Account_Number.ToString, GetType(String)))
      returnValue.Add(New DBField("UFRecurringSummary", String.Empty, UFBaseSummary.Fields.Fiscal_Year.ToString, GetType(String)))
      returnValue.Add(New DBField("UFAdjustmentSummary", String.Empty, UFBaseSummary.Fields.OrganizationGUID.ToString, GetType(String)))

      ' From here on, both leading arguments are String.Empty and only the column name and .NET
      ' type differ: Charge and Mission_Funded_Cost are Decimal, Bill_To_Date is Date, the rest
      ' String.
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Org_Abbreviation.ToString, GetType(String)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Type_Of_Service_ID.ToString, GetType(String)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Charge.ToString, GetType(Decimal)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Bill_To_Date.ToString, GetType(Date)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Description.ToString, GetType(System.String)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Mission_Funded_Cost.ToString, GetType(Decimal)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Invoice_Number.ToString, GetType(String)))
      returnValue.Add(New DBField(String.Empty, String.Empty, UFBaseSummary.Fields.Funding_Type.ToString, GetType(String)))
      Return returnValue
    End Function
    ''' <summary>
    ''' Builds new view instances on each call, so callers get a fresh list they can change without
    ''' affecting later calls. Order is call, one-time, recurring, adjustment.
    ''' </summary>
    Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
      Dim returnValue = New System.Collections.Generic.List(Of IClsDatabaseView)
      returnValue.Add(New View.UFCallSummary)
      returnValue.Add(New View.UFOneTimeSummary)
      returnValue.Add(New View.UFRecurringSummary)
      returnValue.Add(New View.UFAdjustmentSummary)

      Return returnValue
    End Function

    Public Overrides ReadOnly Property ViewName As String
      Get
        Return ViewNameShared
      End Get
    End Property
  End Class

End Class
End Namespace
