' The button kinds stored in a configured set button's type column (the client's
' ConfiguredSet keeps the same values: Number 0, Feature 1, Intercom 2, CPU 3). None, for a row
' whose type is not set, was appended.

Namespace Schema
    Partial Class View
        Partial Class ConfiguredSetButton
            Public Enum ConfiguredSetButtonType As Integer
                Number = 0
                Feature = 1
                Intercom = 2
                CPU = 3
                None = 4
                ' Named by the client's set management (ConfiguredSetDevice.GetButtonNumberForFeature, ConfiguredSetCS1000); the next free values.
                UserButton = 5
                CS1000 = 6
            End Enum
        End Class
    End Class
End Namespace
