' Supplies the permission key strings for switch-specific configuration. Constants hold the dotted
' keys, and the IActionBasic properties hand them out unchanged. GetAllActions builds a new
' Hashtable, fills it through the shared AddBasicActionsToHashTable helper with this instance,
' then passes the same table to GetSubActions when sub-actions are requested. ActionGroupName
' comes from the runtime type name, formatted for display.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports System.Collections.Generic

Namespace Actions
    ''' <summary>
    ''' Permission keys for switch-specific configuration: the six basic actions plus whatever
    ''' GetSubActions adds.
    ''' </summary>
    Public Class SwitchSpecificConfig
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Matches the prefix of every key below and the type's own name.
        ''' </summary>
        Public Const ClassName As String = "SwitchSpecificConfig"

        ''' <summary>
        ''' Each key is the class name plus a dotted action suffix; InsertBegin adds a further
        ''' segment, so it starts with the full Insert string.
        ''' </summary>
        Public Const Insert As String = "SwitchSpecificConfig.INSERT"
        Public Const InsertBegin As String = "SwitchSpecificConfig.INSERT.BEGIN"
        Public Const Update As String = "SwitchSpecificConfig.UPDATE"
        Public Const Delete As String = "SwitchSpecificConfig.DELETE"
        Public Const List As String = "SwitchSpecificConfig.LIST"
        Public Const [Select] As String = "SwitchSpecificConfig.SELECT"

#Region "IActionClass Members"

        ''' <summary>
        ''' Each key property returns its constant, so code using the interface and code using the
        ''' constants see identical strings.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As System.String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Uses the runtime type, so a derived class would report its own name instead of
                ' ClassName.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A fresh table is built on each call, so one caller's changes never reach another
            ' call's result.
            Dim hstActions As New Hashtable

            ' Passes this instance and the flag to the shared helper that adds the basic keys.
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' Sub-actions are collected only when requested. The basic keys above are added in
            ' both cases.
            If includeSubActions Then
                ' Runs after the basic keys are already in the table.
                Call GetSubActions(hstActions)
            End If

            Return hstActions
        End Function

#End Region

        ''' <summary>
        ''' Receives the same table that GetAllActions returns. Any key added here appears only when
        ''' includeSubActions is True.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)

        End Sub

    End Class
End Namespace
