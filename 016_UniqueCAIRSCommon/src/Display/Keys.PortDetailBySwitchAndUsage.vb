' Declares the display keys for port detail by switch and usage and maps them to display item
' classes. Schema filling is left to FillDisplaySchemaDefault from the base class.
' GetDisplayItemClass returns the nested DisplayList for the List key and passes every other key
' to the base implementation.
Namespace Display
Partial Public Class Keys
    Partial Public Class PortDetailBySwitchAndUsage
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "PortDetailBySwitchAndUsage"

        Public Const List As String = "PortDetailBySwitchAndUsage.List"

        Public Const InsertUpdate As String = "PortDetailBySwitchAndUsage.InsertUpdate"

        Public Sub New()
            'nothing needed
        End Sub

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

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

#Region "GetDisplayItemClass"
        ''' <summary>
        ''' InsertUpdate has no Case here, so its item class comes from MyBase.GetDisplayItemClass,
        ''' the same way as an unknown key.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New PortDetailBySwitchAndUsage.DisplayList
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function
#End Region


    End Class
End Class
End Namespace
