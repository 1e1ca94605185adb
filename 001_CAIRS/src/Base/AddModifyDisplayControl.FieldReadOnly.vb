Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' One field of the record kept read-only while the other fields keep their own mode (for example
''' a column the system fills, once the record is loaded).
''' </summary>
Partial Public Class AddModifyDisplayControl

    Private ReadOnly m_fieldActivation As New Dictionary(Of String, Activation)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' Makes one field read-only with this activation (isReadOnly True), or gives it back its normal
    ''' mode (False). A field the record does not show is remembered and applied when it is shown.
    ''' </summary>
    Public Sub MakeReadOnly(ByVal fieldName As String, ByVal activation As Activation, ByVal isReadOnly As Boolean)
        If isReadOnly Then
            m_fieldActivation(fieldName) = activation
        Else
            m_fieldActivation.Remove(fieldName)
        End If
        FormatColumns()
    End Sub

    ''' <summary>A whole read-only record keeps its own activation; otherwise a field made read-only gets its activation.</summary>
    Private Sub ApplyFieldReadOnly(ByVal columnName As String, ByRef cellEditMode As Activation) Handles Me.GridOverrideCellEditMode
        If m_isReadOnly Then Exit Sub
        Dim fieldMode As Activation
        If m_fieldActivation.TryGetValue(columnName, fieldMode) Then cellEditMode = fieldMode
    End Sub

End Class
