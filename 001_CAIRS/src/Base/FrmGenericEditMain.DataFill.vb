Imports Unique.Framework.MetaAssoc.Client

''' <summary>
''' The edit control data fill works on: of the controls in this window's detail forms, the one
''' that last took focus (detail forms report focus changes here).
''' </summary>
Partial Public Class FrmGenericEditMain

    Private m_dataFillControl As AddModifyDisplayControl

    ''' <summary>The control that last took focus; Nothing when none has, or it lost focus since.</summary>
    Public ReadOnly Property DataFillControl As AddModifyDisplayControl
        Get
            Return m_dataFillControl
        End Get
    End Property

    ''' <summary>The given control took focus.</summary>
    Public Sub DataFillManageFocusChange(ByVal amc As AddModifyDisplayControl)
        DataFillManageFocusChange(amc, New FocusChangedEventArgs(amc, True))
    End Sub

    ''' <summary>
    ''' An edit control took or lost focus: one that takes focus becomes the data fill control; the
    ''' data fill control that loses focus is let go. Controls other than AddModifyDisplayControl are
    ''' ignored.
    ''' </summary>
    Public Sub DataFillManageFocusChange(ByVal sender As Object, ByVal e As FocusChangedEventArgs)
        Dim amc As AddModifyDisplayControl = TryCast(e.EditControl, AddModifyDisplayControl)
        If amc Is Nothing Then Return
        If e.HasFocus Then
            m_dataFillControl = amc
        ElseIf m_dataFillControl Is amc Then
            m_dataFillControl = Nothing
        End If
    End Sub

End Class
