' Declares the action keys for four TCO-related classes. Each class exposes dotted key strings
' through IActionBasic and lists its actions through GetAllActions. Every GetAllActions builds a
' new Hashtable, lets AddBasic add the basic actions for the instance, and adds class-specific
' sub-actions only when includeSubActions is True. TCOMain carries the largest set of list and
' update sub-actions. TCOAccountAssociation also serves IActionAccountAssociation with cached
' display-key objects and a schema. The last two classes differ mainly in their sub-actions, one
' set being empty.
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionBase.Execute
Imports Unique.Utilities

Namespace Actions

   ''' <summary>
   ''' Holds the keys for the main TCO area. Its eleven sub-action constants sit in the List region
   ''' after GetAllActions.
   ''' </summary>
   Public Class TCOMain
      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic

      ''' <summary>
      ''' Every key below starts with this name; for example, Insert is "TCOMain.INSERT" and
      ''' InsertBegin is "TCOMain.INSERT.BEGIN".
      ''' </summary>
      Public Const ClassName = "TCOMain"

      Public Const Insert = ClassName & ".INSERT"
      Public Const InsertBegin = Insert & ".BEGIN"
      Public Const Update = ClassName & ".UPDATE"
      Public Const [Delete] = ClassName & ".DELETE"
      Public Const List = ClassName & ".LIST"
      Public Const [Select] = ClassName & ".SELECT"

      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            ' This class has a real insert-begin key, unlike the data-sync classes, which return
            ' Nothing.
            Return InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return [List]
         End Get
      End Property

      Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
         Get
            Return [Select]
         End Get
      End Property

      Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
         Get
            Return Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            ' The group name is derived from the runtime type name "TCOMain", not from the file
            ' name.
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         ' A new table is built per call, so callers may change it freely.
         Dim hstActions As New Hashtable

         ' The basic actions are added for both values of the flag, before any sub-action is
         ' added.
         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

         ' Eleven sub-actions are added, each for Client, Server and Web. A new constant in the
         ' region below is not listed here until a line for it is added.
         If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, AccountList, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, ListManagingSubscribers, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, UpdateManagingSubscribers, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, ListManagedSubscribers, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, RecordForOneTCOGroup, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, TCOGroupDropdown, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, NonAssignedTCOs, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, GetVIP_TCO, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, ListTCOGroupInfoOnly, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, ListDetails, Execute.Client, Execute.Server, Execute.Web)
            AddBasic.AddActionToHashTable(hstActions, ListAssigned, Execute.Client, Execute.Server, Execute.Web)
         End If

         Return hstActions
      End Function

#Region "List"
      ''' <summary>
      ''' List sub-actions hang off the list key; for example, this one is "TCOMain.LIST.Accounts".
      ''' </summary>
      Public Const AccountList = [List] & ".Accounts"
      Public Const ListManagingSubscribers = [List] & ".Managers"
      ''' <summary>
      ''' This key shares the ".Managers" suffix with ListManagingSubscribers but sits under the
      ''' update key. The two values are "TCOMain.UPDATE.Managers" and "TCOMain.LIST.Managers", so
      ''' they stay distinct.
      ''' </summary>
      Public Const UpdateManagingSubscribers = [Update] & ".Managers"
      Public Const ListManagedSubscribers = [List] & ".Managed"
      ''' <summary>
      ''' This key and the next are built from ClassName directly rather than from List, giving
      ''' "TCOMain.RecordForOneTCOGroup" and "TCOMain.TCOGroupDropdown".
      ''' </summary>
      Public Const RecordForOneTCOGroup = ClassName & ".RecordForOneTCOGroup"
      Public Const TCOGroupDropdown = ClassName & ".TCOGroupDropdown"
      Public Const NonAssignedTCOs = [List] & ".NonAssignedTCOs"
      ''' <summary>
      ''' The value is "TCOMain.LIST.GetVIP_TCO", and the underscore is kept as written.
      ''' </summary>
      Public Const GetVIP_TCO = [List] & ".GetVIP_TCO"
      Public Const ListTCOGroupInfoOnly = [List] & ".ListTCOGroupInfoOnly"
      Public Const ListDetails = [List] & ".Details"
      ''' <summary>
      ''' List without brackets names the same constant as [List]; brackets are only required for
      ''' keywords such as Select and Delete. The value is "TCOMain.LIST.Assigned".
      ''' </summary>
      Public Const ListAssigned = List & ".Assigned"
#End Region

   End Class

   ''' <summary>
   ''' Holds the keys for associating accounts with TCOs. Besides IActionBasic, the class implements
   ''' IActionAccountAssociation, which supplies a schema and the account-search key. There is no
   ''' Select constant, so SelectKey and InsertBeginKey return String.Empty.
   ''' </summary>
   Public Class TCOAccountAssociation
      Implements CoreBase.ActionBase.IActionClass
      Implements IActionAccountAssociation
      Implements CoreBase.ActionBase.IActionBasic

      ''' <summary>
      ''' Keys derive from this name; for example, Insert is "TCOAccountAssociation.INSERT".
      ''' </summary>
      Public Const ClassName = "TCOAccountAssociation"
      Public Const Insert = ClassName & ".INSERT"
      Public Const Update = ClassName & ".UPDATE"
      Public Const [Delete] = ClassName & ".DELETE"
      Public Const List = ClassName & ".LIST"
      ''' <summary>
      ''' The value is "TCOAccountAssociation.LIST.Search". It is both registered as a sub-action in
      ''' GetAllActions and returned by ListSearchAccountKey, so the two always agree.
      ''' </summary>
      Public Const ListSearchAccount = [List] & ".Search"


      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            ' An empty string, not Nothing, marks the missing insert-begin key in this class.
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return [List]
         End Get
      End Property

      Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
         Get
            ' This class has no select constant, so the select key is reported as an empty string.
            Return String.Empty
         End Get
      End Property

      Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
         Get
            Return Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         Dim hstActions As New Hashtable

         ' The basic actions go in first for either value of the flag, and the search key is added
         ' only when sub-actions are requested.
         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

         If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, ListSearchAccount, Execute.Client, Execute.Server, Execute.Web)
         End If

         Return hstActions
      End Function

      ''' <summary>
      ''' The object is created on the first read and kept in m_displayList, so later reads return
      ''' the same instance.
      ''' </summary>
      Public ReadOnly Property DisplayList As Display.Keys.TCOAccountAssociation.DisplayList
         Get
            If m_displayList Is Nothing Then
               m_displayList = New Display.Keys.TCOAccountAssociation.DisplayList
            End If

            Return m_displayList
         End Get
      End Property

      ''' <summary>
      ''' The same lazy pattern as DisplayList applies, with m_displayListSearch as the cache.
      ''' </summary>
      Public ReadOnly Property DisplayListSearch As Display.Keys.TCOAccountAssociation.DisplayListSearch
         Get
            If m_displayListSearch Is Nothing Then
               m_displayListSearch = New Display.Keys.TCOAccountAssociation.DisplayListSearch
            End If

            Return m_displayListSearch
         End Get
      End Property

      ''' <summary>
      ''' Unlike the display properties, this creates a new TCODirectAccountAssoc on every read, so
      ''' two reads never return the same instance.
      ''' </summary>
      Public ReadOnly Property AccountAssociationSchema As Schema.Interfaces.IClsAccountAssociationSchema Implements IActionAccountAssociation.AccountAssociationSchema
         Get
            Return New Schema.TCODirectAccountAssoc
         End Get
      End Property

      Public ReadOnly Property ListSearchAccountKey As String Implements IActionAccountAssociation.ListSearchAccountKey
         Get
            Return ListSearchAccount
         End Get
      End Property

#Region "Members"
      ''' <summary>
      ''' These are the backing fields for the lazy display properties. Each stays Nothing until its
      ''' property is first read.
      ''' </summary>
      Private m_displayList As Display.Keys.TCOAccountAssociation.DisplayList
      Private m_displayListSearch As Display.Keys.TCOAccountAssociation.DisplayListSearch

#End Region

   End Class

   ''' <summary>
   ''' Holds the full set of keys for the TCO customer code association, including insert-begin. Its
   ''' sub-action hook is empty, so sub-actions add nothing from this class.
   ''' </summary>
   Public Class TCOCustomerCodeAssoc
      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic

      Public Const ClassName = "TCOCustomerCodeAssoc"
      Public Const Insert = ClassName & ".INSERT"
      ''' <summary>
      ''' The value is "TCOCustomerCodeAssoc.INSERT.BEGIN", which extends the insert key by one
      ''' segment.
      ''' </summary>
      Public Const InsertBegin = Insert & ".BEGIN"
      Public Const Update = ClassName & ".UPDATE"
      Public Const [Delete] = ClassName & ".DELETE"
      Public Const List = ClassName & ".LIST"
      Public Const [Select] = ClassName & ".SELECT"

      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            Return InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return [List]
         End Get
      End Property

      Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
         Get
            Return [Select]
         End Get
      End Property

      Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
         Get
            Return Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         Dim hstActions As New Hashtable

         ' Basic actions are added before the sub-action hook, in the same table.
         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
         If includeSubActions Then
            ' GetSubActions has an empty body, so passing True adds no entries from this class
            ' itself.
            GetSubActions(hstActions)
         End If

         Return hstActions
      End Function

      ''' <summary>
      ''' This is the place for class-specific sub-actions. It is called only when includeSubActions
      ''' is True, and its body is empty.
      ''' </summary>
      Private Sub GetSubActions(ByVal hstActions As Hashtable)

      End Sub


   End Class

   ''' <summary>
   ''' Holds the keys for linking TCO groups and users, with two list sub-actions, one for each
   ''' direction of the link.
   ''' </summary>
   Public Class TCOGroupUserAssoc
      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic

      Public Const ClassName = "TCOGroupUserAssoc"
      Public Const Insert = ClassName & ".INSERT"
      ''' <summary>
      ''' Example: InsertBegin is "TCOGroupUserAssoc.INSERT.BEGIN" and List is
      ''' "TCOGroupUserAssoc.LIST".
      ''' </summary>
      Public Const InsertBegin = Insert & ".BEGIN"
      Public Const Update = ClassName & ".UPDATE"
      Public Const [Delete] = ClassName & ".DELETE"
      Public Const List = ClassName & ".LIST"
      Public Const [Select] = ClassName & ".SELECT"

      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            Return InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return [List]
         End Get
      End Property

      Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
         Get
            Return [Select]
         End Get
      End Property

      Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
         Get
            Return Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         Dim hstActions As New Hashtable

         ' Basic actions are added first, and GetSubActions then adds to the same table when the
         ' flag is True.
         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
         If includeSubActions Then
            GetSubActions(hstActions)
         End If

         Return hstActions
      End Function

      ''' <summary>
      ''' Adds both lookups, each for Client, Server and Web. GetAllActions calls this only when
      ''' includeSubActions is True.
      ''' </summary>
      Private Sub GetSubActions(ByVal hstActions As Hashtable)
         AddBasic.AddActionToHashTable(hstActions, ListTcosForUserRecord, Execute.Client, Execute.Server, Execute.Web)
         AddBasic.AddActionToHashTable(hstActions, ListUsersForTcoRecord, Execute.Client, Execute.Server, Execute.Web)
      End Sub

      ''' <summary>
      ''' These constants are declared after their use, which is allowed because they resolve at
      ''' compile time. Their values are "TCOGroupUserAssoc.LIST.TcosForUserRecord" and
      ''' "TCOGroupUserAssoc.LIST.UsersForTcoRecord".
      ''' </summary>
      Public Const ListTcosForUserRecord = [List] & ".TcosForUserRecord"
      Public Const ListUsersForTcoRecord = [List] & ".UsersForTcoRecord"

   End Class

End Namespace
