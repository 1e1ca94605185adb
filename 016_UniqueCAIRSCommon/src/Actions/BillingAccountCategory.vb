' Declares the full basic key set for billing account categories: insert, insert-begin, update,
' delete, list and select, each formed as the class name plus a suffix and returned through
' IActionBasic. GetAllActions relies only on the basic helper, because no sub-actions are
' declared. DisplayList supplies the category display-key object on demand.
Namespace Actions
Public Class BillingAccountCategory
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingAccountCategory"
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    ''' <summary>
    ''' Select is a VB keyword, so the bracketed escape is required here; the value is
    ''' "BillingAccountCategory.SELECT".
    ''' </summary>
    Public Const [Select] As String = ClassName + ".SELECT"

#End Region

#Region " IActionBasic "

    ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property
    ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property
    ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property
    ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property
    ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionClass "
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' The branch is empty, so the table holds only what the basic helper adds whether the flag
        ' is True or False.
        If includeSubActions Then
        End If
        Return hstActions
    End Function

    ''' <summary>
    ''' Backing field for DisplayList; it stays Nothing until the property is first read.
    ''' </summary>
    Private m_displayList As Display.Keys.BillingAccountCategory.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillingAccountCategory.DisplayList
        Get
            ' The object is created on the first read, and the same instance is returned on every
            ' later read from this action object.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.BillingAccountCategory.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
