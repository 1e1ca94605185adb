' Declares the full set of basic action keys for the PhoneBookSearchFrequentListingTag group:
' insert, begin-insert, update, delete, list and select. Each IActionBasic property returns its
' matching constant, so GetAllActions relies entirely on AddBasicActionsToHashTable and adds no
' keys of its own. A display-key list is created on first use and cached per instance.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class PhoneBookSearchFrequentListingTag
        Implements IActionClass
        Implements IActionBasic
        Public Const ClassName = "PhoneBookSearchFrequentListingTag"

        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' Appends ".BEGIN" to Insert, giving "PhoneBookSearchFrequentListingTag.INSERT.BEGIN".
        ''' </summary>
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Unlike the lookup groups, every IActionBasic property here returns a non-empty key.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' This group declares no extra keys, so includeSubActions is only forwarded to the helper
        ''' along with this object.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            Return hstActions
        End Function

        ''' <summary>
        ''' Created on the first read and kept in m_displayList, so later reads on the same object
        ''' return that instance.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Common.Display.Keys.PhoneBookSearchFrequentListingTag.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.PhoneBookSearchFrequentListingTag.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
        Private m_displayList As Common.Display.Keys.PhoneBookSearchFrequentListingTag.DisplayList
    End Class
End Namespace
