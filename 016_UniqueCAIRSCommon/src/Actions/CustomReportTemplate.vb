' Defines the action keys for custom report templates: the six basic keys plus a Copy key nested
' under INSERT. Generic code reads the basic keys through the IActionBasic properties.
' GetAllActions gathers them into a Hashtable and adds Copy only when sub-actions are requested.
' Key objects for the list and insert/update displays are created lazily and kept per instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class CustomReportTemplate

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Each key below starts with this value and a dot.
    ''' </summary>
    Public Const ClassName As String = "CustomReportTemplate"

#Region "Keys"

    Public Const Insert As String = "CustomReportTemplate.INSERT"
    Public Const InsertBegin As String = "CustomReportTemplate.INSERT.BEGIN"
    Public Const Update As String = "CustomReportTemplate.UPDATE"
    Public Const [Delete] As String = "CustomReportTemplate.DELETE"
    Public Const List As String = "CustomReportTemplate.LIST"
    Public Const [Select] As String = "CustomReportTemplate.SELECT"

    ''' <summary>
    ''' Extends the INSERT key with ".Copy", so it reads as a variant of insert. Only
    ''' GetAllActions(True) registers it, and CopyKey exposes it on instances.
    ''' </summary>
    Public Const Copy As String = "CustomReportTemplate.INSERT.Copy"

#End Region

#Region "Overriddes from ActionBase"

    Public ReadOnly Property [DeleteKey]() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property [InsertBeginKey]() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property [InsertKey]() As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property [ListKey]() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property [SelectKey]() As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property [UpdateKey]() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property


    ''' <summary>
    ''' Formats the runtime type name, "CustomReportTemplate" here, so a derived type would report
    ''' its own name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' A fresh Hashtable is built on each call. The helper adds the basic set from this instance,
    ''' then Copy is added with all three Execute targets when includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
            AddActionToHashTable(hstActions, Copy, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If

        Return hstActions
    End Function

#End Region

#Region "Display Lists"

    ''' <summary>
    ''' Both display fields stay Nothing until their property is first read. After that, the same
    ''' object is returned for this instance.
    ''' </summary>
    Private m_displayList As Display.Keys.CustomReportTemplate.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.CustomReportTemplate.DisplayList
        Get
            If (m_displayList Is Nothing) Then
                m_displayList = New Display.Keys.CustomReportTemplate.DisplayList()
            End If
            Return m_displayList
        End Get
    End Property

    Private m_displayInsertUpdate As Display.Keys.CustomReportTemplate.DisplayInsertUpdate
    Public ReadOnly Property DisplayInsertUpdate As Display.Keys.CustomReportTemplate.DisplayInsertUpdate
        Get
            If (m_displayInsertUpdate Is Nothing) Then
                m_displayInsertUpdate = New Display.Keys.CustomReportTemplate.DisplayInsertUpdate()
            End If
            Return m_displayInsertUpdate
        End Get
    End Property


#End Region

#Region "Sub Actions Accessors"
    Public ReadOnly Property CopyKey As String
        Get
            Return Copy
        End Get
    End Property
#End Region

End Class
End Namespace
