Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Properties
Imports Unique.Utilities.Extenders.Dictionary

Namespace DAOCore.FieldManager
  ' Applies the field customizations kept in memory to the columns of a data table 
  ' and keeps them up to date.
  Public Class CoreFieldCustomization

    ''' <summary>
    ''' Finds the table in memory and sets the captions and other properties of the columns 
    ''' from the stored field customizations.
    ''' </summary>
    ''' <param name="dtMain"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetCaptionsFromMemory(ByVal dtMain As DataTable) As Boolean
      Dim FieldCustomization As Dictionary(Of String, CAIRSCore.TableProperties) = Memory.FieldCustomization
      Dim thisTable As CAIRSCore.TableProperties = Nothing

      If Not FieldCustomization.TryGetValue(dtMain.TableName, thisTable) Then
        Return False
      End If

      ' This becomes True once any column lacks a stored entry, so the function returns True only
      ' when every column was found. Every column is still processed.
      Dim allFound As Boolean = False

      For Each dCol As DataColumn In dtMain.Columns
        If Not TrySetFieldProperties(thisTable, dCol) Then
          allFound = True
        End If
      Next
      Return Not allFound
    End Function

    ''' <summary>
    ''' This returns False and leaves the column untouched when the table has no entry for the
    ''' column name.
    ''' </summary>
    Public Function TrySetFieldProperties(ByVal thisTable As CAIRSCore.TableProperties, _
                                          ByVal dCol As DataColumn) As Boolean
      Dim prop As CAIRSCore.FieldProperties = Nothing

      If thisTable.Fields.TryGetValue(dCol.ColumnName, prop) Then
        ' The caption is always overwritten; the other properties only when the stored value is
        ' set.
        dCol.Caption = prop.Caption

        If prop.Mask <> String.Empty Then
          ColumnMask(dCol) = prop.Mask
        End If
        If prop.MinLength IsNot Nothing Then
          MinLength(dCol) = prop.MinLength.Value
        End If
        If prop.MaxLength IsNot Nothing Then
          MaxLength(dCol) = prop.MaxLength.Value
        End If

        If prop.IsRequired IsNot Nothing Then
          ResolveFieldRequired(dCol, prop.IsRequired.Value)
        End If

        If prop.IsDropdown IsNot Nothing Then
          If Not ColumnIsDropdown(dCol) Then
            ' If we've set the dropdown to true programmatically,
            ' don't take that false value from the database.
            ColumnIsDropdown(dCol) = prop.IsDropdown.Value
          End If
        End If


        Return True
      Else
        Return False
      End If
    End Function

    Public Shared Sub ResolveFieldRequired(ByVal dCol As DataColumn, ByVal isRequired As Boolean)
      ' Customized fields are not set as required when they are not visible,
      ' as they can't be filled in and the save would fail.
      If isRequired Then
        If ColumnVisible(dCol, False) = False Then isRequired = False
      End If
      ColumnRequired(dCol) = isRequired
    End Sub

    Public Function GetTableProperties(ByVal dtMain As DataTable) As CAIRSCore.TableProperties
      Dim dictItemGetter As New ItemGetter(Of CAIRSCore.TableProperties)
      Return dictItemGetter.GetValue(dtMain.TableName, Memory.FieldCustomization)
    End Function

    Public Sub UpdateFieldProperties(ByVal thisTable As CAIRSCore.TableProperties, ByVal dCol As DataColumn)
      Dim dictItemGetter As New ItemGetter(Of CAIRSCore.FieldProperties)
      Dim prop As CAIRSCore.FieldProperties = dictItemGetter.GetValue(dCol.ColumnName, thisTable.Fields)
      prop.Caption = dCol.Caption
      If HasMask(dCol) Then prop.Mask = ColumnMask(dCol)
      If MinLength(dCol) IsNot Nothing Then prop.MinLength = MinLength(dCol)
      If MaxLength(dCol) IsNot Nothing Then prop.MaxLength = MaxLength(dCol)
      If HasIsRequired(dCol) Then
        ' Required state is stored only for columns that allow nulls.
        If dCol.AllowDBNull Then
          prop.IsRequired = ColumnRequired(dCol)
        End If
      End If
      If HasIsDropdown(dCol) Then
        prop.IsDropdown = ColumnIsDropdown(dCol)
      End If
    End Sub

    Private ReadOnly Property Memory() As CAIRSCore.MemoryCache
      Get
        Return Settings.Memory
      End Get
    End Property

    Friend Sub RemoveFromCache(ByVal tableName As String)
      Dim FieldCustomization As Dictionary(Of String, CAIRSCore.TableProperties) = Memory.FieldCustomization
      ' Removing a table that isn't cached does nothing and doesn't throw.
      FieldCustomization.Remove(tableName)
    End Sub
  End Class 'CoreFieldCustomization

End Namespace
