' Unique.Framework.Switches.Model.SetTypeButtonModel, the list of set type button types
' that Schema/SetTypeVirtualButton.vb offers for virtual buttons.
Imports System.Text.RegularExpressions
Imports Unique.DTO.Table.SetTypeButton

Namespace Global.Unique.Framework.Switches.Model

    ''' <summary>
    ''' One set type button type (Unique.DTO.Table.SetTypeButton.ButtonType) with its display caption
    ''' and whether a set type may hold more than one button of it. Only the group navigation
    ''' buttons (Previous...Group, Next...Group, PreviousDisplayButton, NextDisplayButton) are single
    ''' per set; every other type may repeat and so may be used as a virtual button.
    ''' </summary>
    Public Class SetTypeButtonModel

        Private Shared ReadOnly s_list As List(Of SetTypeButtonModel) = BuildList()

        Private Sub New(ByVal p_buttonType As ButtonType)
            ButtonType = p_buttonType
            Dim name As String = p_buttonType.ToString()
            ' "CiscoSpeedDialBlf" is shown as "Cisco Speed Dial Blf".
            Caption = Regex.Replace(name, "(?<=[a-z])(?=[A-Z])", " ")
            VirtualAllowed = Not (name.StartsWith("Previous") OrElse name.StartsWith("Next"))
        End Sub

        Public ReadOnly Property ButtonType As ButtonType
        Public ReadOnly Property Caption As String
        Public ReadOnly Property VirtualAllowed As Boolean

        ''' <summary>The key of the ribbon tool that stands for this button type ("SetTypeButton." and the type's name), unique per type.</summary>
        Public ReadOnly Property ToolKey As String
            Get
                Return "SetTypeButton." & ButtonType.ToString()
            End Get
        End Property

        ''' <summary>Every button type, in the order of their codes.</summary>
        Public Shared ReadOnly Property List As IReadOnlyList(Of SetTypeButtonModel)
            Get
                Return s_list
            End Get
        End Property

        ''' <summary>The button type shown under this caption (as the lists show them); Nothing when none is.</summary>
        Public Shared Function TryGetButtonType(ByVal caption As String) As SetTypeButtonModel
            Return s_list.FirstOrDefault(Function(m) String.Equals(m.Caption, caption, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>
        ''' The button type of a stored code; Nothing for no code or an unknown one, unless
        ''' throwIfNotFound, which then throws.
        ''' </summary>
        Public Shared Function TryGetButtonType(ByVal code As Byte?, ByVal throwIfNotFound As Boolean) As SetTypeButtonModel
            Dim found As SetTypeButtonModel = Nothing
            If code.HasValue Then found = s_list.FirstOrDefault(Function(m) CByte(m.ButtonType) = code.Value)
            If found Is Nothing AndAlso throwIfNotFound Then Throw New ArgumentException("Unknown set type button type: " & If(code.HasValue, code.Value.ToString(), "(none)"))
            Return found
        End Function

        Private Shared Function BuildList() As List(Of SetTypeButtonModel)
            Dim result As New List(Of SetTypeButtonModel)
            For Each value As ButtonType In [Enum].GetValues(GetType(ButtonType))
                result.Add(New SetTypeButtonModel(value))
            Next
            Return result
        End Function

    End Class

End Namespace
