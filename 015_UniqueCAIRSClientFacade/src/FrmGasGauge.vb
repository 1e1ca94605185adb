''' <summary>
''' Areas painted in the Control colour are see-through because that colour is the transparency key.
''' Both labels use it as their background.
''' </summary>
Public Class FrmGasGauge

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub InitGas(startValue As Integer, endValue As Integer, style As ProgressBarStyle, Optional stepValue As Integer = 1)
        Me.loadIndicator.Active = True
    End Sub

    ''' <summary>
    ''' Refresh repaints at once, so the indicator moves even while the calling thread is not
    ''' pumping messages.
    ''' </summary>
    Public Sub PerformStep()
        Me.loadIndicator.Refresh()
        Me.loadIndicator.ForceProgressUpdate()
        Me.loadIndicator.Refresh()
    End Sub

    ''' <summary>
    ''' Assigning any number advances the indicator one step. Reading returns the hidden bar's
    ''' value.
    ''' </summary>
    Public Property Value As Int32
        Get
            Return gasWait.Value
        End Get
        Set(value As Int32)
            PerformStep()
        End Set
    End Property
    Private Sub FrmGasGauge_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        'Cairs-single, when called by switch block works in a separate thread.
        'During the time when switch is running the CairsHome thread
        'Shows the same frmGasguage (non-independent > showDialog()) of switch.
        'Even though the gas gauge shows up on top of other form images, their text is non-transparent therefore
        ' refresh is being done here.
        Me.lblWaitingForResults.Refresh()
        Me.lblFromServer.Refresh()
        Me.loadIndicator.Refresh()
    End Sub
End Class
