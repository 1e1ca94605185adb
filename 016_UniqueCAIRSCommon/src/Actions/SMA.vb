' Declares the action keys for SMA, all of which sit under the single update key "SMA.UPDATE".
' Unlike the other action groups, GetAllActions never calls AddBasicActionsToHashTable. With
' includeSubActions true it registers the fourteen sub-action keys one by one, and with it false
' it registers only UpdateKey. The five other IActionBasic keys return Nothing, so update is the
' only basic operation this group declares.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class SMA
    Implements IActionClass
    Implements IActionBasic


    Public Const ClassName = "SMA"

    ''' <summary>
    ''' Every sub-action key starts with the "SMA.UPDATE." prefix returned by UpdateKey. The keys
    ''' containing ".BO." are exactly the eight registered below without Execute.Server.
    ''' </summary>
    Public Const GetConnectionInfo = "SMA.UPDATE.GETCONNECTIONINFO"
    Public Const GetAllConnections = "SMA.UPDATE.GETALLCONNECTIONS"
    Public Const GetServerConnections = "SMA.UPDATE.GETSERVERCONNECTIONS"
    Public Const CheckServerIsRegistered = "SMA.UPDATE.BO.CHECKSERVERISREGISTERED"
    Public Const EstablishSessionWithServer = "SMA.UPDATE.BO.ESTABLISHSESSIONWITHSERVER"
    Public Const CacheMessageForClient = "SMA.UPDATE.BO.CACHEMESSAGEFORCLIENT"
    Public Const CacheMessageForServer = "SMA.UPDATE.BO.CACHEMESSAGEFORSERVER"
    Public Const RetrieveMessageForClientFromCache = "SMA.UPDATE.BO.RETRIEVEMESSAGEFORCLIENTFROMCACHE"
    Public Const RetrieveMessageForServerFromCache = "SMA.UPDATE.BO.RETRIEVEMESSAGEFORSERVERFROMCACHE"
    Public Const DisconnectSwitch = "SMA.UPDATE.BO.DISCONNECTSWITCH"
    ''' <summary>
    ''' The stored text reads CLEAROUTCLOSEDSESSION, not the constant's name, and anything matching
    ''' on the key sees that text.
    ''' </summary>
    Public Const ClearOutSession = "SMA.UPDATE.BO.CLEAROUTCLOSEDSESSION"
    Public Const CheckSMAPermission = "SMA.UPDATE.CHECKSMAPERMISSION"
    ''' <summary>
    ''' These two keys keep mixed case after the prefix, unlike the upper-case keys above.
    ''' </summary>
    Public Const FindAllNewConnections = "SMA.UPDATE.FindAllNewConnections"
    Public Const StopSMAService = "SMA.UPDATE.StopSMAService"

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
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            ' Returned as a literal rather than a constant. It is the prefix shared by every
            ' sub-action key above.
            Return "SMA.UPDATE"
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim returnValue As New System.Collections.Hashtable

        ' The two branches give disjoint tables. True yields the 14 sub-actions without
        ' "SMA.UPDATE" itself, and false yields that one key alone.
        If includeSubActions Then
            ' The first three calls here and the last three below pass Client, Server and
            ' BusinessObject. The eight calls in between pass only Client and BusinessObject.
            AddBasic.AddActionToHashTable(returnValue, GetConnectionInfo, Execute.Client, Execute.Server, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, GetAllConnections, Execute.Client, Execute.Server, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, GetServerConnections, Execute.Client, Execute.Server, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, CheckServerIsRegistered, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, EstablishSessionWithServer, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, CacheMessageForClient, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, CacheMessageForServer, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, RetrieveMessageForClientFromCache, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, RetrieveMessageForServerFromCache, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, DisconnectSwitch, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, ClearOutSession, Execute.Client, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, CheckSMAPermission, Execute.Client, Execute.Server, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, FindAllNewConnections, Execute.Client, Execute.Server, Execute.BusinessObject)
            AddBasic.AddActionToHashTable(returnValue, StopSMAService, Execute.Client, Execute.Server, Execute.BusinessObject)
        Else
            ' Called with no Execute values, unlike every sub-action registration above.
            AddBasic.AddActionToHashTable(returnValue, UpdateKey)
        End If

        ' A new Hashtable is built on every call, so callers can change it without affecting later
        ' calls.
        Return returnValue
    End Function

End Class
End Namespace
