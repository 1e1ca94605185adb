' Builds DBField descriptions for a row-version column, named "VersionStamp" unless the caller
' gives another name. One pair of factories describes a table's own version field, typed as
' SqlDateTime and never required. Another pair describes a copy of a version taken from another
' table, typed as Long and optionally required. The shared flag FieldCreationSettingCopyOnly picks
' between the two in CreateFieldBySetting, so set it before calling that method.
Imports Unique.Utilities

Namespace Schema
    Public Class Definition

        Public Class General

            ''' <summary>
            ''' Contains the constants and utility methods for working with the "General.VersionStamp" field.
            ''' </summary>
            Public Class VersionStamp
                Public Const FieldName As String = "VersionStamp"
                Public Const LengthOfField As Integer = 8
                ''' <summary>
                ''' Shared by all callers and False by default, so CreateFieldBySetting builds the
                ''' table's own version field until this is set to True.
                ''' </summary>
                Public Shared FieldCreationSettingCopyOnly As Boolean

                Public Shared Function CreateField(ByVal p_tableName As String) As DBField
                    Return CreateField(p_tableName, FieldName)
                End Function

                Public Shared Function CreateField(ByVal p_tableName As String, ByVal p_fieldName As String) As DBField
                    Return New DBField(p_tableName, p_fieldName, False, GetType(System.Data.SqlTypes.SqlDateTime), 0, DbFieldDefault.UseDbValue, Nothing, Nothing, DBField.SqlAggregateType.None, "This is a row version for this table.", False, Nothing, False, Nothing, Nothing)
                End Function

                Public Shared Function CreateFieldForCopyOnly(ByVal p_tableName As String) As DBField
                    Return CreateFieldForCopyOnly(p_tableName, FieldName, False)
                End Function

                Public Shared Function CreateFieldForCopyOnly(ByVal p_tableName As String, ByVal p_fieldName As String, Optional p_required As Boolean = False) As DBField
                    ' Unlike CreateField, the type is Long and the caller chooses whether the
                    ' field is required; the one-argument overload passes False.
                    Return New DBField(p_tableName, p_fieldName, p_required, GetType(Long), 0, DbFieldDefault.UseDbValue, Nothing, Nothing, DBField.SqlAggregateType.None, "This is a copy of a row version from another table.", False, Nothing, False, Nothing, Nothing)
                End Function

                Public Shared Function CreateFieldBySetting(ByVal p_tableName As String) As DBField
                    If FieldCreationSettingCopyOnly Then
                        Return CreateFieldForCopyOnly(p_tableName)
                    Else
                        Return CreateField(p_tableName)
                    End If
                End Function

            End Class

        End Class
    End Class
End Namespace
