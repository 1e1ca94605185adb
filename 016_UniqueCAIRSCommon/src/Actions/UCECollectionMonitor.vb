' Lists the action keys for UCE collection monitor records and exposes them through the
' IActionBasic properties. GetAllActions returns a new Hashtable that AddBasic has filled from
' this instance and the given flag. DisplayList is built on demand and then reused.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class UCECollectionMonitor
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "UCECollectionMonitor"

        ''' <summary>
        ''' Constants take the form ClassName.VERB. For example, Delete is
        ''' UCECollectionMonitor.DELETE. Callers matching on these strings depend on the exact text.
        ''' </summary>
        Public Const Insert As String = "UCECollectionMonitor.INSERT"
        ''' <summary>
        ''' The extra BEGIN segment makes this a separate key from the INSERT one.
        ''' </summary>
        Public Const InsertBegin As String = "UCECollectionMonitor.INSERT.BEGIN"
        Public Const Update As String = "UCECollectionMonitor.UPDATE"
        Public Const Delete As String = "UCECollectionMonitor.DELETE"
        Public Const List As String = "UCECollectionMonitor.LIST"
        Public Const [Select] As String = "UCECollectionMonitor.SELECT"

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
                ' Taken from Me.GetType.Name at run time, independent of the ClassName constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.UCECollectionMonitor.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table per call, so results from separate calls do not share entries.
            Dim hstActions As New Hashtable

            ' Any sub-action handling for this group is left to the helper. The block below adds
            ' nothing.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.UCECollectionMonitor.DisplayList
            Get
                ' The DisplayList is built on the first read only. After that the cached instance
                ' is returned.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.UCECollectionMonitor.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
