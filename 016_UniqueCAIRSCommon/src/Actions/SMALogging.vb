' Declares the action keys for SMA logging, a read-only group whose basic operation is list and
' whose two sub-actions extend that list key. GetAllActions first lets AddBasicActionsToHashTable
' add the basic entries for this instance. When includeSubActions is true, it then adds the two
' session lookups.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class SMALogging
    Implements IActionClass
    Implements IActionBasic


    Public Const ClassName = "SMALogging"

    Public Const List = "SMALogging.LIST"
    ''' <summary>
    ''' Both sub-action keys start with the List key, "SMALogging.LIST", followed by an upper-case
    ''' suffix.
    ''' </summary>
    Public Const GetSessionsBySwitch = "SMALogging.LIST.GETSESSIONSBYSWITCH"
    Public Const GetSession = "SMALogging.LIST.GETSESSION"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            ' This is the only key that is not Nothing, so list is the single basic operation of
            ' this group.
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim returnValue As New System.Collections.Hashtable

        ' Runs before the If, so the basic entries are present whether or not sub-actions are
        ' requested. includeSubActions is also passed through to it.
        AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

        If includeSubActions Then
            AddBasic.AddActionToHashTable(returnValue, GetSessionsBySwitch, Execute.Client, Execute.Server, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, GetSession, Execute.Client, Execute.Server, Execute.BusinessObject)
        End If

        Return returnValue
    End Function

End Class
End Namespace
