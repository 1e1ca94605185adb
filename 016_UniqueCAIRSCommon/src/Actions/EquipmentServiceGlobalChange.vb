' Supplies the six basic action keys for equipment service global changes through IActionBasic,
' and GetAllActions adds only the basic actions via the helper. DisplayList supplies a display-key
' object on demand. That object's type comes from the BillableItemGlobalChange display keys, not
' from a type named after this class.
Namespace Actions
Public Class EquipmentServiceGlobalChange
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "EquipmentServiceGlobalChange"
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    ''' <summary>
    ''' The brackets escape the Select keyword; the value is "EquipmentServiceGlobalChange.SELECT".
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
    ''' <summary>
    ''' Uses the runtime type name, so a subclass would report its own name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        ' The flag goes only to the helper, because no extra keys are declared here.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function

    ''' <summary>
    ''' Backing field that stays Nothing until DisplayList is first read.
    ''' </summary>
    Private m_displayList As Display.Keys.BillableItemGlobalChange.DisplayList
    Public ReadOnly Property DisplayList As Display.Keys.BillableItemGlobalChange.DisplayList
        Get
            ' The first read creates the BillableItemGlobalChange display list, and later reads on
            ' this instance return that same object.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.BillableItemGlobalChange.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

#End Region

End Class
End Namespace
