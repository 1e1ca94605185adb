' Defines the keys for bulk reassignment of assigned accounts. This covers a list key, an update
' key, and a reassign-request sub-key. Only list and update are exposed through the basic-action
' interface. The sub-key is registered by GetAllActions when sub-actions are requested, and a
' DisplayList object is cached per instance.
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports Unique.CoreBase

Namespace Actions
    Public Class BulkAssignedAccountChange
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        Public Const ClassName As String = "BulkAssignedAccountChange"
        ''' <summary>
        ''' Private, unlike the other keys, so outside code reaches
        ''' "BulkAssignedAccountChange.UPDATE" only through UpdateKey.
        ''' </summary>
        Private Const Update As String = ClassName & ".UPDATE"
        Public Const List As String = ClassName & ".LIST"
        ''' <summary>
        ''' Extends the UPDATE key: "BulkAssignedAccountChange.UPDATE.ReassignRequest".
        ''' </summary>
        Public Const ReassignRequest As String = ClassName & ".UPDATE.ReassignRequest"


#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

        ''' <summary>
        ''' Delete, insert-begin, insert and select have no constants here, so these properties
        ''' return String.Empty.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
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
                ' The display name is derived from the runtime type, not from ClassName.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)
            ' ReassignRequest is appended only when sub-actions are requested, after the helper
            ' has run on the same table.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(h, ReassignRequest, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If

            Return h
        End Function

#End Region

#End Region
#Region "Get Action Objects For UserControls"

#Region "DisplayList"

        ''' <summary>
        ''' Cache for DisplayList; stays Nothing until requested.
        ''' </summary>
        Private m_displayList As Display.Keys.BulkAssignedAccountChange.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.BulkAssignedAccountChange.DisplayList
            Get
                ' Created lazily on the first read, then reused for every later read on this
                ' instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BulkAssignedAccountChange.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

#End Region

#End Region

    End Class
End Namespace
