' Declares action keys for UCE events, but only Update and List have constants. The other four
' IActionBasic properties return String.Empty. GetAllActions passes a new Hashtable and this
' instance to AddBasic and adds no sub-actions of its own. DisplayList is created lazily and
' cached.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Namespace Actions

    Public Class UCEEvent
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "UCEEvent"

        ''' <summary>
        ''' Only these two keys exist for this group, both in the form ClassName.VERB. For example,
        ''' UCEEvent.UPDATE.
        ''' </summary>
        Public Const Update As String = "UCEEvent.UPDATE"
        Public Const List As String = "UCEEvent.LIST"

        ''' <summary>
        ''' No DELETE constant exists here, so this property returns String.Empty instead of a key.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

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

        ''' <summary>
        ''' Returns String.Empty. This class has no Select constant, unlike UCEState, which does.
        ''' </summary>
        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return String.Empty

            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.UCEEvent.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' The helper receives this instance, whose insert, delete and select keys are all
            ' String.Empty.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.UCEEvent.DisplayList
            Get
                ' Created on first access and returned unchanged afterwards.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.UCEEvent.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
