' Defines the insert/update display item for the AS5300Phone schema. It overrides only the display
' key, returning the inherited InsertUpdate constant, and leaves every other member to
' DisplayItemBase.
Imports Unique.CAIRS.Common.Display.Defaults
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
Partial Public Class Keys

    Partial Public Class AS5300Phone
        Inherits DisplayClassBase

        Partial Public Class DisplayInsertUpdate
            Inherits DisplayItemBase(Of Schema.AS5300Phone)

            Public Overrides ReadOnly Property DisplayKey() As String
                Get
                    Return InsertUpdate
                End Get
            End Property


        End Class

    End Class

End Class
End Namespace
