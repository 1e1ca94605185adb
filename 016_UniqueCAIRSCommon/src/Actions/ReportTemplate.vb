' Declares the six basic action keys for report templates and exposes them through IActionBasic,
' so generic code can reach them without naming the class. GetAllActions returns the helper's
' basic set and adds no sub-actions. A DisplayInsertUpdate key object is created the first time it
' is read and reused for the instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Partial Public Class ReportTemplate

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Every key below is this value followed by a dot and the operation.
    ''' </summary>
    Public Const ClassName As String = "ReportTemplate"

#Region "Keys"

    Public Const Insert As String = "ReportTemplate.INSERT"
    Public Const InsertBegin As String = "ReportTemplate.INSERT.BEGIN"
    Public Const Update As String = "ReportTemplate.UPDATE"
    ''' <summary>
    ''' The brackets escape the VB keywords Delete and Select.
    ''' </summary>
    Public Const [Delete] As String = "ReportTemplate.DELETE"
    Public Const List As String = "ReportTemplate.LIST"
    Public Const [Select] As String = "ReportTemplate.SELECT"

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
    ''' Uses the runtime type name, so a subclass would report its own group name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Each call builds a new Hashtable. The If block is empty, so includeSubActions matters only
    ''' to the helper.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
        End If

        Return hstActions
    End Function

#End Region

#Region "Display Lists"

    ''' <summary>
    ''' Created on the first read of DisplayInsertUpdate and returned again by later reads on the
    ''' same instance.
    ''' </summary>
    Private m_displayInsertUpdate As Display.Keys.ReportTemplate.DisplayInsertUpdate
    Public ReadOnly Property DisplayInsertUpdate As Display.Keys.ReportTemplate.DisplayInsertUpdate
        Get
            If (m_displayInsertUpdate Is Nothing) Then
                m_displayInsertUpdate = New Display.Keys.ReportTemplate.DisplayInsertUpdate()
            End If
            Return m_displayInsertUpdate
        End Get
    End Property

#End Region

End Class
End Namespace
