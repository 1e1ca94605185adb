' Details form for a bulk change project that adjusts two dropdown tables in the loaded DataSet
' and then lets the base form finish loading. Replace and Add are removed from the operation
' choices, and each target choice is relabelled with the caption from its bulk change definition.
' ForceSave lets the main form make HasChanges report true even when the base form sees no edited
' values.
Imports Unique.Framework.BulkChange.Definition
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display


Public Class FrmBulkChangeDetails
   Inherits FrmGenericEditDetails

   ''' <summary>
   ''' Set to true by the main form when the serialized properties differ from the ones loaded, and
   ''' cleared there after a successful save.
   ''' </summary>
   Public Property ForceSave As Boolean

   Public Sub New()
      MyBase.New(New Unique.CAIRS.Common.Actions.BulkChangeProject, Nothing, True)

      ' This call is required by the Windows Form Designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.

   End Sub

   Public Overrides ReadOnly Property HasChanges() As Boolean
      Get
         If ForceSave Then
            Return True
         Else
            Return MyBase.HasChanges
         End If
      End Get
   End Property

   ''' <summary>
   ''' Both dropdown edits run on the DataSet the base class stored in model state, before the base
   ''' class's own after-load step.
   ''' </summary>
   Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
      Dim ds As DataSet = Me.m_modelState.GetValueFromHash(Of DataSet)("DataSet")
      Dim schBulkChangeProject As New BulkChangeProject

      DoWorkInProgress(ds, schBulkChangeProject)
      DoSetTargetCaption(ds, schBulkChangeProject)

      Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
   End Function

   Private Sub DoSetTargetCaption(ds As DataSet, schBulkChangeProject As BulkChangeProject)
      Dim dt As DataTable
      dt = ds.Tables(Properties.DropDownTableName(schBulkChangeProject.Fn(BulkChangeProject.Fields.Target)))
      Dim util As New BulkChangeUtil
      Dim r As DataRow
      For i As Int32 = 0 To dt.Rows.Count - 1
         r = dt.Rows(i)
         Dim t As BulkChangeTargetType = r("ValueKEY")
         Dim caption As String = util.BulkChangeDefinition(t).Caption
         ' An empty or missing caption keeps the row's existing display text.
         If Not String.IsNullOrEmpty(caption) Then
            r("DataVALUE") = caption
         End If
      Next
      ' Marks the relabelled rows unchanged, so the caption edits are not left as pending row
      ' modifications.
      dt.AcceptChanges()
   End Sub

   Private Shared Sub DoWorkInProgress(ds As DataSet, schBulkChangeProject As BulkChangeProject)
      Dim dt As DataTable
      dt = ds.Tables(Properties.DropDownTableName(schBulkChangeProject.Fn(BulkChangeProject.Fields.Operation)))
      Dim r As DataRow
      ' Walks backwards so that removing a row does not shift the index of rows not yet visited.
      For i As Int32 = dt.Rows.Count - 1 To 0 Step -1
         r = dt.Rows(i)
         Dim operationType As OperationType = r("ValueKEY")
         If operationType = OperationType.Replace OrElse operationType = OperationType.Add Then
            r.Delete()
         End If
      Next
      ' Commits the deletions, which removes the marked rows from the table.
      dt.AcceptChanges()
   End Sub
End Class
