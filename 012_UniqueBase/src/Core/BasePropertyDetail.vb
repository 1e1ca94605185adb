' Holds the naming metadata for one business property (property, transfer and column names), its
' validation state, and a stack of earlier values for multi-level undo. Valid and Error defer to
' the attached Validator when there is one. The stack is exposed to derived classes through
' NLevelEdits; UndoLastEdit pops entries last-in-first-out, and AcceptChanges discards them all.
Imports System.ComponentModel.DataAnnotations

Namespace Core

    <Serializable()>
    Public MustInherit Class BasePropertyDetail
        Implements IPropertyDetail

        Private ReadOnly _nLevelEdits As New Stack
        <ScaffoldColumn(False)>
        Private _error As String

        Protected Friend Property Validator As ValidatorBase

        Public Property PropertyName As String Implements IPropertyDetail.PropertyName
        Public Property TransferName As String Implements IPropertyDetail.TransferName
        Public Property ColumnName As String Implements IPropertyDetail.ColumnName
        Public Property TransferFunction As String Implements IPropertyDetail.TransferFunction

        ''' <summary>
        ''' An empty or Nothing column name falls back to the transfer name, so ("Name", "NameDto",
        ''' Nothing) gives ColumnName "NameDto".
        ''' </summary>
        Friend Sub New(ByVal propName As String, ByVal transferName As String, ByVal p_columnName As String)
            Me.PropertyName = propName
            Me.TransferName = transferName
            If String.IsNullOrEmpty(p_columnName) Then
                p_columnName = transferName
            End If
            Me.ColumnName = p_columnName
        End Sub

        ''' <summary>
        ''' With no validator attached, the property counts as valid.
        ''' </summary>
        Public ReadOnly Property Valid As Boolean Implements IPropertyDetail.Valid
            Get
                If Not Validator Is Nothing Then
                    Return Validator.Valid
                Else
                    Return True
                End If
            End Get
        End Property

        ''' <summary>
        ''' Reads the validator's error, or String.Empty when there is no validator.
        ''' </summary>
        Public Property [Error] As String Implements IPropertyDetail.Error
            Get
                If Not Validator Is Nothing Then
                    Return Validator.Error
                Else
                    Return String.Empty
                End If
            End Get
            Set(ByVal value As String)
                _error = value
            End Set
        End Property

        Protected ReadOnly Property NLevelEdits() As Stack
            Get
                Return _nLevelEdits
            End Get
        End Property

        Friend ReadOnly Property Edits() As Integer
            Get
                Return _nLevelEdits.Count
            End Get
        End Property

        Friend Sub AcceptChanges()
            _nLevelEdits.Clear()
        End Sub

        ''' <summary>
        ''' Pops the most recent entry and casts it: an empty stack makes Stack.Pop throw
        ''' InvalidOperationException, and an entry of another type throws InvalidCastException.
        ''' </summary>
        Friend Function UndoLastEdit(Of DataType)() As DataType
            Return DirectCast(_nLevelEdits.Pop(), DataType)
        End Function

        Public Overrides Function ToString() As String
            Return MyBase.ToString
        End Function
    End Class

End Namespace
