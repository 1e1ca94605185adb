' Defines a single update action for clearing preventive maintenance notifications. The other
' IActionBasic keys return String.Empty, so UpdateKey is the only real key that generic code
' receives. GetAllActions gathers the basic set and, when asked, calls GetSubActions, which adds
' nothing.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class PreventiveMaintenanceClearNotification

    Implements IActionClass, IActionBasic

    Public Const ClassName As String = "PreventiveMaintenanceClearNotification"

#Region "Keys"

    Public Const Update As String = "PreventiveMaintenanceClearNotification.UPDATE"

#End Region

#Region "Overriddes from ActionBase"

    ''' <summary>
    ''' These properties return String.Empty, whereas GlobalSearch returns Nothing for unused keys,
    ''' so code that tests for a missing key sees both forms.
    ''' </summary>
    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Hashtable must be the same type named in IActionClass, or the Implements clause would not
    ''' compile.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As Hashtable = New Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
            GetSubActions(hstActions)
        End If

        Return hstActions
    End Function

    ''' <summary>
    ''' Receives the table the caller is filling. Its body is empty, so the flag changes nothing
    ''' here beyond the helper call.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As Hashtable)
    End Sub

#End Region

End Class
End Namespace
