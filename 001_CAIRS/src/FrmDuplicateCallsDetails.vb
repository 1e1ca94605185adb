' Edit-details form for active calls: its base gets an ActiveCalls action set, the caller's delete
' delegate and False.
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Types
Imports Unique.CAIRS.ClientFacade
Imports Unique.CoreBase
Imports Unique.Utilities

Public Class FrmDuplicateCallsDetails
    Inherits FrmGenericEditDetails

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.ActiveCalls, deleteFunction, False)
        InitializeComponent()
    End Sub
End Class
