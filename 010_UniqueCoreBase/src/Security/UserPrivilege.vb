Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.DTO
Imports System.Security.Principal
Imports Unique.CoreBase.Security.Definition
Imports Unique.CoreBase.Root.DAOCore

Namespace Security
''' <summary>
''' Base class for one user's permissions. Subclasses implement LoadPrivileges, and lookups read
''' from the action and menu dictionaries it fills.
''' </summary>
<Serializable()> _
Public MustInherit Class UserPrivilege

    Protected MustOverride Sub LoadPrivileges()


#Region "Methodology"
    'Properties for User
    'Properties for Profiles (one or more associated to a User)
    'Properties for Permissions within the profiles (allow actions or menus based on that)
    'Properties for object exceptions within profiles which may limit access to objects which the user may not access
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Forms authentication passes the user name in here. Without it, GetUserName falls back to the
    ''' Windows identity.
    ''' </summary>
    Public Sub New(ByVal formsAuthenticationUserName As String)
        Me.New()
        UserNameOverride = formsAuthenticationUserName
    End Sub

    Private Property UserNameOverride As String

    Protected Function GetUserName() As String
        ' VB string comparison treats Nothing as equal to String.Empty, so an unset override also
        ' falls through to the Windows identity.
        If UserNameOverride <> String.Empty Then
            Return UserNameOverride
        Else
            Return System.Security.Principal.WindowsIdentity.GetCurrent.Name
        End If
    End Function

    Protected Property User As IUserMain
    Protected Property ProfileList As New List(Of IProfileMain)
    Private Property AllowedActions As New Dictionary(Of String, IProfileActionAssoc)
    Private Property AllowedMenus As New Dictionary(Of String, IProfileMenuAssoc)
    Private Property LimitByInterfaces As New Dictionary(Of Type, HashSet(Of Guid))
    Private Property LimitByTypeTranslation As New Dictionary(Of Type, Type)

    ''' <summary>
    ''' The returned set is the one stored, so the caller fills it in place. Registering the same
    ''' interface type twice throws ArgumentException.
    ''' </summary>
    Protected Function AddLimitByInterface(ByVal interfaceType As Type) As HashSet(Of Guid)
        Dim hs As New HashSet(Of Guid)
        LimitByInterfaces.Add(interfaceType, hs)
        Return hs
    End Function
    ''' <summary>
    ''' Each alternate type maps to one standard type. Adding the same alternate type again throws
    ''' ArgumentException.
    ''' </summary>
    Protected Sub AddLimitByTranslation(ByVal alternateInterfaceType As Type, ByVal standardInterfaceType As Type)
        LimitByTypeTranslation.Add(alternateInterfaceType, standardInterfaceType)
    End Sub

    Public ReadOnly Property IsSystemAdministrator As Boolean
        Get
            If ProfileList.Count > 0 Then Throw New InvalidOperationException("This doesn't work. It has been replaced")
            Return False
        End Get
    End Property

    Protected Sub LoadAllowedActions(Of A As {IDTOBase, IProfileActionAssoc, New})()
        If IsSystemAdministrator Then Exit Sub

        Using daoActions As New DAODataCommand.StandardLoadByCriteria(Of A)
            For Each profile In ProfileList
                Dim actionList As List(Of A) = daoActions.LoadAll()
                For Each action In actionList
                    ' The first entry loaded for a key wins, and later duplicates are ignored.
                    If Not AllowedActions.ContainsKey(action.ActionKey) Then
                        AllowedActions.Add(action.ActionKey, action)
                    End If
                Next
            Next
        End Using
    End Sub

    Protected Sub LoadAllowedMenus(Of M As {IDTOBase, IProfileMenuAssoc, New})()
        If IsSystemAdministrator Then Exit Sub

        Using daoMenus As New DAODataCommand.StandardLoadByCriteria(Of M)
            For Each profile In ProfileList
                Dim menuList As List(Of M) = daoMenus.LoadAll()
                For Each menu In menuList
                    If Not AllowedMenus.ContainsKey(menu.MenuKey) Then
                        AllowedMenus.Add(menu.MenuKey, menu)
                    End If
                Next
            Next
        End Using
    End Sub

    ''' <summary>
    ''' The denied key travels with the exception.
    ''' </summary>
    Public Sub ThrowExceptionIfActionDenied(ByVal actionKey As String)
        If Not ActionAllowed(actionKey) Then
            Throw New ActionPermissionException(actionKey)
        End If
    End Sub

    ''' <summary>
    ''' This method checks if the user can perform a given action by testing the actionKey
    ''' </summary>
    ''' <param name="actionKey">The dotted key of the action or menu.</param>
    ''' <returns>True when the action is both visible and enabled.</returns>
    ''' <remarks>This method will decide if the user is allowed to perform the given action or not.  In some cases,
    ''' disabling a larger menu action may disable all submenus under it.</remarks>
    Public Function ActionAllowed(ByVal actionKey As String) As Boolean
        If IsSystemAdministrator Then Return True
        If AllowedActions Is Nothing Then Return False

        'Consider a menu item using this key:
        '{Category}.{Item Name}
        'A menu can show items or be disabled

        'Possibly this system would consider a Category to be the feature. 
        'It would disable that menu which would also disable all subitems

        'First:  Is the exact key permitted in the action list?  If so, then use the configuration
        'Otherwise: Try the parent key; when no parent is left, the action is denied.
        Do
            ' The nearest configured key decides. An exact entry that is hidden or disabled denies
            ' the action even if a parent entry allows it.
            If AllowedActions.ContainsKey(actionKey) Then
                Dim action As IProfileActionAssoc = AllowedActions(actionKey)
                Return action.Visible AndAlso action.Enabled
            Else
                'Perform the next step until falling to the default
                If Not actionKey.Contains(".") Then Return False
                ' Example: "Sales.Orders.Edit" has its last dot at position 13, so Left(key, 12)
                ' gives "Sales.Orders". Next comes "Sales", and with no dot left the result is
                ' False.
                Dim idx As Integer = InStrRev(actionKey, ".")
                actionKey = Left(actionKey, idx - 1)
            End If
        Loop
    End Function

#End Region

End Class
End Namespace
