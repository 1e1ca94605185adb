''' <summary>
''' Holds a selected terminal and one connection row, gives Guid.Empty for whichever is unset, and
''' returns the connection GUID only when the caller's terminal GUID matches the held one.
''' </summary>
Public Class TerminalSelectionDetail

    Public Sub New()

    End Sub
    Public Property Terminal As Unique.DTO.Table.Terminal.DTOBasic

    Public Property Connection As Unique.DTO.View.TerminalConnectionList.DTOBasic

    Public ReadOnly Property TerminalGuid As Guid
        Get
            If Terminal Is Nothing Then
                Return Guid.Empty
            Else
                Return Terminal.GUID
            End If

        End Get

    End Property
    Public ReadOnly Property ConnectionGuid As Guid
        Get
            If Connection Is Nothing Then
                Return Guid.Empty
            Else
                Return Connection.ConnectionGUID
            End If

        End Get

    End Property

    Public ReadOnly Property ResolveConnectionGuid(selectedterminalGuid As Guid) As Guid
        Get
            ' With no Terminal set, passing Guid.Empty still matches and returns ConnectionGuid.
            If selectedterminalGuid <> TerminalGuid Then
                Return Guid.Empty
            Else
                Return ConnectionGuid
            End If

        End Get


    End Property
End Class
