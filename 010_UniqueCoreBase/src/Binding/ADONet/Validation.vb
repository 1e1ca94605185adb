' Checks DataTable rows for required columns that hold no usable value. Both public methods build
' a ColumnProperties for each column, which reads the system and administrator requirement flags
' and whether the column is Guid or String, and then pass each value to IsValueMissing, which
' counts DBNull, an empty Guid and an empty string as missing. ViewRowHasMissingRequiredFields
' gives a yes/no answer for a single row. ThrowErrorIfMissingRequiredFieldsForSave walks the added
' and modified rows of a table's default view and throws a UniqueException naming the first
' column, in column order, found missing, together with the data area.
Imports Unique.Utilities

Namespace Binding.ADONet
   Public Class Validation

      ''' <summary>
      ''' Returns True as soon as any required column in this row is missing, so a required String
      ''' column holding "" gives True. Columns that are not required never cause True, even when
      ''' they are empty.
      ''' </summary>
      Public Function ViewRowHasMissingRequiredFields(drView As DataRowView) As Boolean
         With drView.Row.Table
            For Each dCol As DataColumn In .Columns
               Dim colProps As ColumnProperties = New ColumnProperties(dCol)
               Dim curValue As Object = drView(dCol.Ordinal)

               If IsValueMissing(curValue, colProps) Then
                  If colProps.IsRequired Then Return True
               End If

            Next
         End With

         Return False
      End Function
      ''' <summary>
      ''' Throws errors due to missing values in required fields (required either by the system or by an administrator)
      ''' </summary>
      Public Sub ThrowErrorIfMissingRequiredFieldsForSave(ByVal dtPrimary As DataTable, ByVal friendlyDataName As String)
         ' Columns form the outer loop and rows the inner one, so the error reported is for the
         ' earliest column with a gap in any row, not for the earliest row.
         For Each dCol As DataColumn In dtPrimary.Columns

            Dim colProps As ColumnProperties = New ColumnProperties(dCol)
            ' Non-required Guid and String columns still get past this check so that the
            ' empty-Guid cleanup below can run. Nothing happens to a non-required String column.
            If Not colProps.IsRequired AndAlso Not colProps.IsSpecialType Then
               Continue For
            End If

            ' Iterates the DefaultView, so rows hidden by the view's filter are never checked.
            For Each drView As DataRowView In dtPrimary.DefaultView
               ' Only Added or Modified rows are checked. Unchanged and deleted rows are skipped.
               If Not ThrowErrorIfMissingRequiredFieldsForSave_ShouldCheckRow(drView) Then Continue For

               Dim value As Object = drView(dCol.Ordinal)
               Dim valueDBNull As Boolean = value Is DBNull.Value
               Dim isMissing As Boolean = IsValueMissing(value, colProps)

               If isMissing Then
                  ' When a column is required by both the system and an administrator, the system
                  ' message wins.
                  If colProps.IsSystemRequired Then
                     ThrowErrorMissingValueRequiredBySystem(dCol.Caption, friendlyDataName)
                  ElseIf colProps.IsAdminRequired Then
                     ThrowErrorMissingValueRequiredByAdmin(dCol.Caption, friendlyDataName)
                  ElseIf colProps.IsTypeGuid AndAlso Not valueDBNull Then
                     drView(dCol.Ordinal) = DBNull.Value
                  End If
               End If

            Next
         Next

      End Sub

      ''' <summary>
      ''' DBNull is tested first, so the Guid and string helpers never see DBNull. A Guid column
      ''' only counts as missing when GuidHelper.IsGuidValueEmpty reports it, and a String column
      ''' only when StringManip.ObjectToString gives String.Empty.
      ''' </summary>
      Private Function IsValueMissing(ByVal value As Object, ByVal colProps As ColumnProperties) As Boolean
         If value Is DBNull.Value Then Return True
         If colProps.IsTypeGuid AndAlso GuidHelper.IsGuidValueEmpty(value) Then Return True
         If colProps.IsTypeString AndAlso StringManip.ObjectToString(value) = String.Empty Then Return True

         Return False
      End Function

      ''' <summary>
      ''' Holds the flags for one column, computed once in the constructor and kept in public
      ''' fields. They are not recomputed if the column changes later.
      ''' </summary>
      Private Class ColumnProperties

         Public Sub New(ByVal dCol As DataColumn)
            IsSystemRequired = Properties.ColumnIsRequiredBySystem(dCol)
            IsAdminRequired = Properties.ColumnIsRequiredByAdmin(dCol)
            IsRequired = IsAdminRequired OrElse IsSystemRequired

            IsTypeGuid = dCol.DataType Is GetType(Guid)
            IsTypeString = dCol.DataType Is GetType(String)
            ' Marks the column types for which a value that is not DBNull can still count as
            ' missing.
            IsSpecialType = IsTypeGuid OrElse IsTypeString

         End Sub

         Public IsSystemRequired As Boolean
         Public IsAdminRequired As Boolean
         Public IsRequired As Boolean
         Public IsTypeGuid As Boolean
         Public IsTypeString As Boolean
         Public IsSpecialType As Boolean

      End Class

      ''' <summary>
      ''' Returns True only for the Added and Modified row states.
      ''' </summary>
      Private Function ThrowErrorIfMissingRequiredFieldsForSave_ShouldCheckRow(ByVal dr As DataRowView) As Boolean
         Select Case dr.Row.RowState
            Case DataRowState.Added, DataRowState.Modified
               Return True
            Case Else
               Return False
         End Select
      End Function

      Private Sub ThrowErrorMissingValueRequiredByAdmin(ByVal columnCaption As String, ByVal friendlyDataName As String)
         ThrowErrorMissingValueRequired(columnCaption, friendlyDataName, "administrator")
      End Sub

      Private Sub ThrowErrorMissingValueRequiredBySystem(ByVal columnCaption As String, ByVal friendlyDataName As String)
         ThrowErrorMissingValueRequired(columnCaption, friendlyDataName, "system")
      End Sub

      ''' <summary>
      ''' requiredByName is "system" or "administrator", supplied by the two wrappers above. The
      ''' message puts the column caption and the data area on their own lines.
      ''' </summary>
      Private Sub ThrowErrorMissingValueRequired(ByVal columnCaption As String, ByVal friendlyDataName As String, ByVal requiredByName As String)
         Throw New Unique.Utilities.UniqueException(
            "The data cannot be saved because the following field is required by the " & requiredByName & ", but is not filled out:" & vbCrLf &
            columnCaption & vbCrLf & vbCrLf &
            "The data is located in the following area:  " & vbCrLf &
            friendlyDataName
         )
      End Sub

   End Class

End Namespace
