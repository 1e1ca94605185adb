' Provides the action keys for types of service, covering all six standard verbs. The keys are
' exposed through the basic-action properties and gathered by the shared helper. A DisplayList
' object for user controls is created on first use and kept per instance. That cached object is
' the only state.
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports Unique.CoreBase

Namespace Actions
    Public Class TypeOfService
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for all six keys; Insert, for instance, is "TypeOfService.INSERT".
        ''' </summary>
        Public Const ClassName As String = "TypeOfService"
        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' "TypeOfService.INSERT.BEGIN" starts with the full Insert key, so prefix matching on
        ''' Insert would also match it.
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
                ' The group name is read from the runtime type, so a subclass would report its own
                ' name.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The flag goes straight to the shared helper, and the class appends nothing of its
            ' own.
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
        ''' Backing field for DisplayList; Nothing until the property is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.TypeOfService.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.TypeOfService.DisplayList
            Get
                ' The first read builds the object, and later reads on the same instance get that
                ' same object. Each action-class instance has its own.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.TypeOfService.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

#End Region

#End Region

    End Class
End Namespace
