' Lists failed conversion items for one search GUID: LoadData stores the GUID in a ModelState,
' passes it to WinController.TransferControl, then binds the grid to that state.
Imports Unique.Utilities
Imports Microsoft.SqlServer.MessageBox

Public Class FrmTdmToVoipFailedItems

    Inherits FrmGenericListDetails

    Dim ms As ModelState

    Public Sub New()

        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("TdmToVoipProjectItems.LIST.ShowFailedItems", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)
        InitializeComponent()
        Me.GridSearchControl1.BannerLabelText = "Failed Conversion Details"
    End Sub

    Public Overrides Function LoadData(ByVal searchGuid As Guid) As Boolean
        Try
            ms = New ModelState("TdmToVoipProjectItems.LIST.ShowFailedItems")
            ms.HashTable("GUID") = searchGuid
            WinController.TransferControl(ms)

            GridControl1.InitControl(ms, False, True, True)
            ' The search control takes the grid itself, so the grid must be initialised first.
            GridSearchControl1.InitControl(GridControl1, "", True, False)
            Return True

        Catch ex As Exception
            ' Any failure is shown in an error form and reported as False.
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function
End Class
