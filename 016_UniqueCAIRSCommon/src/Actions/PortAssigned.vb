' Declares the six basic action keys for assigned ports and exposes them through IActionBasic so
' generic code can find them. GetAllActions returns only what the basic helper adds, because no
' sub-actions are defined here.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class PortAssigned

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Every key below is this value followed by a dot and the operation name.
    ''' </summary>
    Public Const ClassName As String = "PortAssigned"
#Region "Keys"
    Public Const Insert As String = "PortAssigned.INSERT"
    Public Const InsertBegin As String = "PortAssigned.INSERT.BEGIN"
    Public Const Update As String = "PortAssigned.UPDATE"
    ''' <summary>
    ''' The brackets escape the VB keywords Delete and Select.
    ''' </summary>
    Public Const [Delete] As String = "PortAssigned.DELETE"
    Public Const List As String = "PortAssigned.LIST"
    Public Const [Select] As String = "PortAssigned.SELECT"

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
    ''' Formats the runtime type name, "PortAssigned" here, for display.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Builds a new Hashtable on each call and forwards includeSubActions to the helper. The If
    ''' block adds nothing, so beyond the helper's work the result is the same for both flag values.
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

End Class
End Namespace
