' Declares an empty public class with no base type and no members.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports System.Data.SqlClient

Public Class BillingAccountFundingSummary
End Class
