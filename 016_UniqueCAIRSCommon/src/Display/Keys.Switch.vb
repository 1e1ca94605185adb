' Declares the Switch display keys and routes FillDisplaySchema through Fill_Switch. Fill_Switch
' sends InsertUpdate, Select and List to their own fill routines, which are defined elsewhere in
' the partial class, and throws for any other key.
Namespace Display
Partial Public Class Keys
    Partial Public Class [Switch]
        Inherits Interfaces.DisplayClassBase

#Region "Fields"

        Friend Const ClassName As String = "Switch"
        Public Const List As String = "Switch.List"
        Public Const InsertUpdate As String = "Switch.InsertUpdate"
        ''' <summary>
        ''' Select is bracketed because it is a Visual Basic keyword; the Case label in Fill_Switch
        ''' uses the same escaped name.
        ''' </summary>
        Public Const [Select] As String = "Switch.Select"

#End Region

        Public Sub New()
        End Sub

#Region "Properties"

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

#End Region

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Fill_Switch(displaySchema, displayKey)
        End Sub

#Region "Methods"

        ''' <summary>
        ''' Matching is on the full key string, so for example "Switch" alone reaches
        ''' ThrowDisplayItemClassNotFoundException.
        ''' </summary>
        Private Sub Fill_Switch(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            Select Case displayKey
                Case InsertUpdate
                    Fill_Switch_InsertUpdate(displaySchema, displayKey)
                Case [Select]
                    Fill_Switch_Select(displaySchema, displayKey)
                Case List
                    Fill_Switch_List(displaySchema, displayKey)
                Case Else
                    ThrowDisplayItemClassNotFoundException(displayKey)
            End Select
        End Sub

#End Region
    End Class
End Class
End Namespace
