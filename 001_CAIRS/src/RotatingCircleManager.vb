' Switches wait indicators on and off across a control tree and hides any that stay on too long.
' Both walks recurse into child controls. A control that implements IWaitConfigCustom handles its
' own wait state and is not descended into. A RotatingCircle is changed through
' SetWaitCircleState. Each circle turned on is recorded with its start time in a shared set. A
' shared timer, created on the first state change, hides every recorded circle that has been on
' for at least 30 seconds.
Option Strict On
Imports Unique.Framework
Imports Unique.Utilities.BaseClass
Public Class RotatingCircleManager
    'This class will help manage all the wait circles
    Public Shared ReadOnly Property DisableAllLoadIndicators As Boolean
        Get
            ' Read again on every call, with False passed as the default.
            Return SystemSetting.LoadStandard.GetBoolean("Disable All Load Indicators", False)
        End Get
    End Property

    Public Shared Sub TurnOnWaitingCircles(ByVal parentControl As Control.ControlCollection)
        ' Only turning on checks this setting; TurnOffWaitingCircles still clears circles that are
        ' already showing.
        If DisableAllLoadIndicators Then Return
        For Each item As System.Windows.Forms.Control In parentControl
            Dim intrfcUI As IWaitConfigUI = TryCast(item, IWaitConfigUI)
            ' The ?. gives Nothing for controls without IWaitConfigUI, and the If treats that as
            ' False, so only controls that ask to be skipped are passed over, along with all their
            ' children.
            If intrfcUI?.SkipControl Then
                Continue For
            End If
            Dim intrfcCust As IWaitConfigCustom = TryCast(item, IWaitConfigCustom)
            If intrfcCust IsNot Nothing Then
                intrfcCust.TurnOnWait()
                Continue For
            End If
            ' Children are handled before the item itself, so a circle nested inside a container
            ' is still reached.
            If item.Controls.Count > 0 Then
                TurnOnWaitingCircles(item.Controls)
            End If
            Dim cntCircle As Unique.CAIRS.UI.RotatingCircle = TryCast(item, Unique.CAIRS.UI.RotatingCircle)
            If cntCircle Is Nothing Then
                Continue For
            End If
            SetWaitCircleState(cntCircle, True)
        Next
    End Sub

    Public Shared Sub TurnOffWaitingCircles(ByVal parentControl As Control.ControlCollection)
        If parentControl Is Nothing Then
            Exit Sub
        End If
        For Each item As System.Windows.Forms.Control In parentControl
            Dim intrfc As IWaitConfigCustom = TryCast(item, IWaitConfigCustom)
            If intrfc IsNot Nothing Then
                intrfc.TurnOffWait()
                Continue For
            End If
            If item.Controls.Count > 0 Then
                TurnOffWaitingCircles(item.Controls)
            End If
            Dim cntCircle As Unique.CAIRS.UI.RotatingCircle = TryCast(item, Unique.CAIRS.UI.RotatingCircle)
            If cntCircle Is Nothing Then
                Continue For
            End If
            SetWaitCircleState(cntCircle, False)
        Next
    End Sub

    ''' <summary>
    ''' Shared by all forms; its Tick drives the stalled-circle check.
    ''' </summary>
    Private Shared WithEvents _timerCheckForStalledCircles As Timer
    ''' <summary>
    ''' Holds a watcher for each turn-on that has not yet been cleared or timed out.
    ''' </summary>
    Private Shared _listOfControlsToMonitor As HashSet(Of CircleControlWatcher)
    Public Shared Sub SetWaitCircleState(ByVal cntCircle As Unique.CAIRS.UI.RotatingCircle, ByVal turnOn As Boolean)
        cntCircle.Active = turnOn
        cntCircle.Visible = turnOn
        cntCircle.BringToFront()
        AddControlToMonitor(cntCircle, turnOn)
    End Sub
    Private Shared Sub AddControlToMonitor(ByVal ntCircle As Unique.CAIRS.UI.RotatingCircle, ByVal turnOn As Boolean)
        ' The interval of 30000 ms matches the 30-second limit used in the Tick handler.
        If _timerCheckForStalledCircles Is Nothing Then
            _timerCheckForStalledCircles = New Timer()
            _timerCheckForStalledCircles.Enabled = True
            _timerCheckForStalledCircles.Interval = 30000
            _timerCheckForStalledCircles.Start()
        End If
        If _listOfControlsToMonitor Is Nothing Then
            _listOfControlsToMonitor = New HashSet(Of CircleControlWatcher)
        End If
        ' Every turn-on adds a new watcher, so one circle can appear more than once; turning it
        ' off removes all of its entries.
        If turnOn Then
            _listOfControlsToMonitor.Add(New CircleControlWatcher(ntCircle))
        Else
            RemoveCircleFromMonitorList(ntCircle)
        End If

    End Sub
    Private Shared Sub TimerCheckForStalledCircles_elapsed(sender As Object, e As EventArgs) Handles _timerCheckForStalledCircles.Tick
        ' Walks backward so removing an entry leaves the remaining lower indexes valid. The check
        ' runs only on ticks, so a circle started 5 s after the timer is 25 s old at the 30 s tick
        ' and is kept, then is hidden at the 60 s tick.
        For i As Integer = _listOfControlsToMonitor.Count - 1 To 0 Step -1
            With _listOfControlsToMonitor(i)
                Dim timeDifference As TimeSpan = DateTime.Now - .TimeStarted
                If timeDifference.TotalSeconds < 30 Then Continue For
                .Circle.Active = False
                .Circle.Visible = False
                .Circle.BringToFront()
                _listOfControlsToMonitor.Remove(_listOfControlsToMonitor(i))
            End With
        Next
    End Sub
    Private Shared Sub RemoveCircleFromMonitorList(ByVal circle As Unique.CAIRS.UI.RotatingCircle)
        ' Removes every watcher for this circle, backward for the same index reason as the Tick
        ' handler.
        For i As Integer = _listOfControlsToMonitor.Count - 1 To 0 Step -1
            With _listOfControlsToMonitor(i)
                If .Circle Is circle Then
                    _listOfControlsToMonitor.Remove(_listOfControlsToMonitor(i))
                End If
            End With
        Next
    End Sub
    Public Class CircleControlWatcher
        Public Sub New(ByVal Circle As Unique.CAIRS.UI.RotatingCircle)
            Me.Circle = Circle
            TimeStarted = DateTime.Now
        End Sub
        Public Property Circle As Unique.CAIRS.UI.RotatingCircle
        Public Property TimeStarted As DateTime
    End Class

End Class
