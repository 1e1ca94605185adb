''' <summary>
''' The base of the program's forms: a form that keeps its position and size between sessions
''' (FormPosition.bin, by form Name).
''' </summary>
Public Class CAIRSBaseForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places the form where it was last saved. Returns False when no position is stored for it
    ''' or it is not in the normal state.
    ''' </summary>
    Public Function LoadFormPosition() As Boolean
        Using manager As New ControlUtilities.Storage.FormPosition.FormPositionManager
            Return manager.LoadFormPosition(Me)
        End Using
    End Function

    ''' <summary>
    ''' Raised when data the form shows was saved or changed (sender: the form whose data changed),
    ''' so the forms that show related data can reload.
    ''' </summary>
    Public Event FormDataUpdated(ByVal sender As Object)

    ''' <summary>Tells the forms listening to FormDataUpdated that the data of sender changed.</summary>
    Protected Sub RaiseFormDataUpdatedEvent(ByVal sender As Object)
        RaiseEvent FormDataUpdated(sender)
    End Sub

    Public Sub SaveFormPosition()
        Using manager As New ControlUtilities.Storage.FormPosition.FormPositionManager
            manager.SaveFormPosition(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The location the form has in the normal state, also while it is maximized or minimized.
    ''' </summary>
    Public ReadOnly Property NormalLocation As Point
        Get
            If Me.WindowState = FormWindowState.Normal Then Return Me.Location
            Return Me.RestoreBounds.Location
        End Get
    End Property

    ''' <summary>
    ''' The size the form has in the normal state, also while it is maximized or minimized.
    ''' </summary>
    Public ReadOnly Property NormalSize As Size
        Get
            If Me.WindowState = FormWindowState.Normal Then Return Me.Size
            Return Me.RestoreBounds.Size
        End Get
    End Property

End Class
