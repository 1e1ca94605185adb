' Declares PortalCallsByCallType, which fills its DisplaySchemaData itself: it points the source
' schema at a new PortalCallsByCallType view schema and then picks a filler by display key.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class PortalCallsByCallType
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "PortalCallsByCallType"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_PortalCallsByCallType(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region " DisplaySchema Loading "

        ''' <summary>
        ''' SourceSchema is set before the key check, so an unknown key still leaves it assigned.
        ''' Only List is routed to Fill_PortalCallsByCallType_List, and any other key goes to
        ''' ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_PortalCallsByCallType(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            displaySchema.SourceSchema = New Schema.View.PortalCallsByCallType()
            Select Case displayKey
                Case List
                    Fill_PortalCallsByCallType_List(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

#End Region

    End Class

End Class
End Namespace
