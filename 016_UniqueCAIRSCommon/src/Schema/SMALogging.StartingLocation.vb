Namespace Schema
    Partial Public Class SMALogging
        ''' <summary>
        ''' Where a logged SMA session line began, stored in the Byte Origination column: typed by
        ''' the user at the session console, or sent back by the switch.
        ''' </summary>
        Public Enum StartingLocation As Byte
            User = 0
            Switch = 1
        End Enum
    End Class
End Namespace
