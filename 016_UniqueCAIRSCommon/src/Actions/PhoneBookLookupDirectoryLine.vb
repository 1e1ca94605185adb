' Defines three parallel action groups, DirectoryLinePhoneBookLookup, As5300PhoneBookLookup and
' CiscoPhoneBookLookup, which differ only in ClassName and so in key prefix. Each exposes Update,
' List and Select keys, such as "CiscoPhoneBookLookup.LIST", and returns String.Empty for delete,
' insert and begin-insert through IActionBasic. GetAllActions in each class hands the instance to
' AddBasicActionsToHashTable, then calls its private GetSubActions when includeSubActions is True.
' The three classes share no code beyond the interfaces and helper calls, so a change to the
' pattern must be repeated in each one.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions

    Public Class DirectoryLinePhoneBookLookup
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' Every key below is built from this value; for example, Update is
        ''' "DirectoryLinePhoneBookLookup.UPDATE" and Select is
        ''' "DirectoryLinePhoneBookLookup.SELECT".
        ''' </summary>
        Public Const ClassName = "DirectoryLinePhoneBookLookup"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Delete not supported on DirectoryLinePhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Insert Begin not supported on DirectoryLinePhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Insert  not supported on DirectoryLinePhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' List, Select and Update are the only non-empty keys this class supplies through
        ''' IActionBasic.
        ''' </summary>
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
        ''' Builds a new table per call. The basic helper runs before GetSubActions, so anything
        ''' GetSubActions adds goes into a table that already holds the basic entries.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            'Standard actions that include one parameter, the Pk
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then
                GetSubActions(hstActions)
            End If

            Return hstActions
        End Function

        Private Sub GetSubActions(ByVal hstActions As Hashtable)

        End Sub

    End Class


    ''' <summary>
    ''' Same layout as DirectoryLinePhoneBookLookup. Only the ClassName value, and so the key
    ''' prefix, differs.
    ''' </summary>
    Public Class As5300PhoneBookLookup
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' Gives keys such as "As5300PhoneBookLookup.UPDATE", "As5300PhoneBookLookup.LIST" and
        ''' "As5300PhoneBookLookup.SELECT".
        ''' </summary>
        Public Const ClassName = "As5300PhoneBookLookup"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Delete not supported on As5300PhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Insert Begin not supported on As5300PhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Insert  not supported on As5300PhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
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

        ''' <summary>
        ''' Taken from the runtime type name, so each of the three groups gets its display name from
        ''' its own class rather than from a shared constant.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Same two-step fill as the other lookup groups: basic keys first, then GetSubActions only
        ''' when includeSubActions is True.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            'Standard actions that include one parameter, the Pk
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then
                GetSubActions(hstActions)
            End If

            Return hstActions
        End Function

        Private Sub GetSubActions(ByVal hstActions As Hashtable)

        End Sub

    End Class

    ''' <summary>
    ''' Third copy of the lookup pattern. Only the ClassName prefix differs from the two classes
    ''' above.
    ''' </summary>
    Public Class CiscoPhoneBookLookup
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' Gives keys such as "CiscoPhoneBookLookup.UPDATE", "CiscoPhoneBookLookup.LIST" and
        ''' "CiscoPhoneBookLookup.SELECT".
        ''' </summary>
        Public Const ClassName = "CiscoPhoneBookLookup"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Delete not supported on CiscoPhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Insert Begin not supported on CiscoPhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Insert  not supported on CiscoPhoneBookLookup.
        ''' </summary>
        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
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
        ''' Returns a fresh table. The flag decides only whether GetSubActions runs after the basic
        ''' helper.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            'Standard actions that include one parameter, the Pk
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then
                GetSubActions(hstActions)
            End If

            Return hstActions
        End Function

        Private Sub GetSubActions(ByVal hstActions As Hashtable)

        End Sub

    End Class

End Namespace
