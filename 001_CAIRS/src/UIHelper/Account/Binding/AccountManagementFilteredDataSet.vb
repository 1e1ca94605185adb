' Wraps a caller-supplied DataSet as the binding source of a filtered row list and carries the
' billed-assignment Guid that subclasses set when filtering.
Imports Unique.Utilities
Imports Unique.CoreBase.Binding.ADONet
Imports Unique.CoreBase.Binding.ADONet.Tools
Imports Unique.CAIRS.UIHelper
Imports Unique.CoreBase.Binding.General
Imports Unique.Tools.Extensions

Namespace UIHelper.Account.Binding

    Public Class AccountManagementFilteredDataSet
        Inherits FilteredDatasetBase(Of FilteredRow)

        Public Sub New(ByVal p_ds As DataSet)
            MyBase.DsBinding = p_ds
        End Sub

        Public Property BilledAssignmentGuid As Guid

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)

            ' The wrapped DataSet is disposed along with this object.
            If (Not DsBinding Is Nothing) Then DsBinding.Dispose()

            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
