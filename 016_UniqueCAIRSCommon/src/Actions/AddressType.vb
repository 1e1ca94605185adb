' Defines the string keys that name the address-type actions and exposes them through the basic
' action interface, so generic code can fetch the insert, update, delete, list and select keys
' without knowing this class. Each key is a compile-time constant prefixed with ClassName. The
' interface properties return those constants. GetAllActions hands the instance to a shared helper
' that fills a new table. A display list is created on first read for callers that need display
' keys.
Imports System.Linq

Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Display.Keys

Namespace Actions

    ''' <summary>
    ''' Action keys for address types. Only the six basic keys are defined, each "AddressType." plus
    ''' the verb, such as "AddressType.SELECT".
    ''' </summary>
    Public Class AddressType
        Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Prefix of every key below, so changing it changes each key string, since all of them are
        ''' built from it at compile time.
        ''' </summary>
        Public Const ClassName As String = "AddressType"

#Region "Action Key Constants"

        ''' <summary>
        ''' Gives "AddressType.INSERT"; Update, Delete, List and Select follow the same pattern of
        ''' ClassName, a dot and an upper-case verb.
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' Chains on Insert, giving "AddressType.INSERT.BEGIN".
        ''' </summary>
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

#End Region

#Region "Display lists"
        Private m_displayList As CAIRS.Common.Display.Keys.AddressType.DisplayList
        ''' <summary>
        ''' Created on first read and then reused for the life of this instance.
        ''' </summary>
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.AddressType.DisplayList
            Get
                If m_displayList Is Nothing Then m_displayList = New CAIRS.Common.Display.Keys.AddressType.DisplayList

                Return m_displayList
            End Get
        End Property

#End Region

#Region "IAction interface properties and methods"

        ''' <summary>
        ''' Each interface property below returns the matching constant, so a caller holding only
        ''' the interface sees the same strings as code that reads the constants directly.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Built from the runtime type name rather than from ClassName, so a derived class would
        ''' report its own name here.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' A new table is made on each call, so a caller can change the returned table without
            ' affecting later calls.
            Dim returnValue As New Hashtable

            ' No sub-actions are added after this call, so the result is whatever the basic helper
            ' builds for the given flag.
            AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

            If includeSubActions Then
            End If

            Return returnValue
        End Function

#End Region

    End Class

End Namespace
