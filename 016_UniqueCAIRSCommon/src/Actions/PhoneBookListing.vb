' Declares the phone-book-listing permission keys, the largest set here with seven sub-actions,
' and holds four lazily built display-key objects. GetAllActions lets AddBasic fill a fresh table
' from this instance. Only when sub-actions are requested does it call GetAllActions_SubAction to
' add the seven extra keys. The IActionBasic properties return the basic constants, and two
' further public properties expose the compact and not-assigned-to-section keys to callers outside
' the interfaces. All four display objects sit in Shared fields, so each is created once on first
' read and reused by every instance.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class PhoneBookListing
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "Class Variables"
    ''' <summary>
    ''' Each of the four Shared fields is Nothing until its matching property is first read.
    ''' </summary>
    Shared m_displayList As Display.Keys.PhoneBookListing.DisplayList
    Shared m_displayListCompact As Display.Keys.PhoneBookListing.DisplayListCompact
    Shared m_displayListNotInSection As Display.Keys.PhoneBookListing.DisplayListNotInSection
    Shared m_displayListBySection As Display.Keys.PhoneBookListing.DisplayListBySection
#End Region
#Region "IActionClass Region"
    Public Const ClassName As String = "PhoneBookListing"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Most sub-action keys extend LIST, e.g. "PhoneBookListing.LIST.BySection". SelectCriteria
    ''' instead extends SELECT, as "PhoneBookListing.SELECT.GetCriteria".
    ''' </summary>
    Public Const ListBySection As String = ClassName & ".LIST.BySection"
    Public Const ListNotAssignedToSection As String = ClassName & ".LIST.NotAssignedToSection"
    Public Const ListCompact As String = ClassName & ".LIST.Compact"
    Public Const SelectCriteria As String = ClassName & ".SELECT.GetCriteria"
    Public Const SearchByCriteria As String = ClassName & ".LIST.SearchByCriteria"
    Public Const ListSearchTags As String = ClassName & ".LIST.SearchTags"
    Public Const ListPhoneBookSwitchDirectoryDifference As String = ClassName & ".LIST.PhoneBookSwitchDirectoryDifference"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' Without the flag, none of the seven keys is added, though ListCompactKey and
        ' ListNotAssignedToSectionKey still return theirs.
        If includeSubActions Then
            GetAllActions_SubAction(hstActions)
        End If

        Return hstActions
    End Function

#End Region
#Region "DisplayList"
    Public ReadOnly Property DisplayList() As Display.Keys.PhoneBookListing.DisplayList
        Get
            ' All four display properties follow the same pattern: build on first read, then
            ' return the shared object.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.PhoneBookListing.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

    Public ReadOnly Property DisplayListCompact() As Display.Keys.PhoneBookListing.DisplayListCompact
        Get
            If m_displayListCompact Is Nothing Then
                m_displayListCompact = New Display.Keys.PhoneBookListing.DisplayListCompact
            End If
            Return m_displayListCompact
        End Get
    End Property

    Public ReadOnly Property DisplayListBySection() As Display.Keys.PhoneBookListing.DisplayListBySection
        Get
            If m_displayListBySection Is Nothing Then
                m_displayListBySection = New Display.Keys.PhoneBookListing.DisplayListBySection
            End If
            Return m_displayListBySection
        End Get
    End Property

    Public ReadOnly Property DisplayListNotInSection() As Display.Keys.PhoneBookListing.DisplayListNotInSection
        Get
            If m_displayListNotInSection Is Nothing Then
                m_displayListNotInSection = New Display.Keys.PhoneBookListing.DisplayListNotInSection
            End If
            Return m_displayListNotInSection
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Registers the seven sub-action keys, each with the same three choices in the order NotSet,
    ''' Allow, Deny. GetAllActions calls it only when sub-actions are wanted. A new sub-action
    ''' constant needs a line here, or it never appears in the table.
    ''' </summary>
    Private Sub GetAllActions_SubAction(ByVal hstActions As Hashtable)

        AddBasic.AddActionToHashTable(hstActions, ListBySection, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, ListNotAssignedToSection, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, ListCompact, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, SelectCriteria, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, SearchByCriteria, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, ListSearchTags, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, ListPhoneBookSwitchDirectoryDifference, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})

    End Sub
    ''' <summary>
    ''' Not part of either action interface, so callers must hold a PhoneBookListing to read it. The
    ''' value matches the key added in GetAllActions_SubAction.
    ''' </summary>
    Public ReadOnly Property ListCompactKey As String
        Get
            Return ListCompact
        End Get
    End Property
    ''' <summary>
    ''' Works like ListCompactKey, returning "PhoneBookListing.LIST.NotAssignedToSection".
    ''' </summary>
    Public ReadOnly Property ListNotAssignedToSectionKey As String
        Get
            Return ListNotAssignedToSection
        End Get
    End Property

End Class
End Namespace
