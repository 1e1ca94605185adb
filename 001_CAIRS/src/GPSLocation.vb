' Stand-in for the GPS receiver: this build has no location device or platform location service to
' read, so a request always completes with an unknown location (the building and connection-group
' forms then tell the user that no GPS position is available from this system).
Namespace GPS

    ''' <summary>A position read from the GPS receiver (IsUnknown when none could be read).</summary>
    Public Class Location
        Public Property Latitude As Double
        Public Property Longitude As Double
        Public Property Elevation As Double
        Public Property IsUnknown As Boolean

        ''' <summary>The location that stands for "no position available".</summary>
        Public Shared ReadOnly Property Unknown As Location
            Get
                Return New Location With {.IsUnknown = True, .Latitude = Double.NaN, .Longitude = Double.NaN, .Elevation = Double.NaN}
            End Get
        End Property

        ''' <summary>
        ''' Starts reading the current position; the callback gets it when the read completes (here at
        ''' once, with an unknown location, since no receiver is available).
        ''' </summary>
        Public Shared Sub StartGetLocation(ByVal callback As EventHandler(Of UpdateLocationEventArgs))
            If callback Is Nothing Then Return
            callback(Nothing, New UpdateLocationEventArgs(Unknown))
        End Sub
    End Class

    ''' <summary>The result of a location request.</summary>
    Public Class UpdateLocationEventArgs
        Inherits EventArgs

        Public Sub New(ByVal location As Location)
            CurrentLocation = location
        End Sub

        Public ReadOnly Property CurrentLocation As Location
    End Class

End Namespace
