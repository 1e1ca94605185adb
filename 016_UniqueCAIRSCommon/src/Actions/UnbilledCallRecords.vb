' Provides the action keys for unbilled call records, covering all six standard verbs. The keys
' are exposed through the basic-action properties and gathered by GetAllActions through the shared
' helper. A DisplayList object is created lazily and cached per instance for user controls.
' Nothing else is stored.
Imports Unique.CoreBase

Namespace Actions
    Public Class UnbilledCallRecords
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for every key; for example, List is "UnbilledCallRecords.LIST".
        ''' </summary>
        Public Const ClassName As String = "UnbilledCallRecords"
        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' Extends the Insert key with ".BEGIN", giving "UnbilledCallRecords.INSERT.BEGIN".
        ''' </summary>
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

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

#End Region
#Region "IActionClass"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                ' Derived from Me.GetType.Name at run time, independent of the ClassName literal.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The table is filled only by the helper, which gets this instance and the flag.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            If includeSubActions Then

            End If
            Return h
        End Function

#End Region

#End Region
#Region "Get Action Objects For UserControls"

#Region "DisplayList"

        ''' <summary>
        ''' Cache for DisplayList, left Nothing until the first request.
        ''' </summary>
        Private m_displayList As Display.Keys.UnbilledCallRecords.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.UnbilledCallRecords.DisplayList
            Get
                ' Constructed once on the first read and returned unchanged afterwards for this
                ' instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.UnbilledCallRecords.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

#End Region

#End Region

    End Class
End Namespace
