' Defines one action group that has only the six standard keys, each the class name followed by a
' verb, such as "FeatureKeyMapManagement.LIST". The IActionBasic properties return those
' constants. GetAllActions builds a new Hashtable that AddBasicActionsToHashTable fills from this
' instance; no extra actions are registered.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
Public Class FeatureKeyMapManagement
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ' ------------------------------------------------ '
    '                   Basic Constants                '
    ' ------------------------------------------------ '
    Public Const ClassName As String = "FeatureKeyMapManagement"

    ''' <summary>
    ''' Const values are copied into referencing code at compile time, so changing a key string
    ''' needs every caller that uses it rebuilt.
    ''' </summary>
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            ' Uses the runtime type name, not ClassName, to form the display group name.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        Dim htToReturn As New System.Collections.Hashtable
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)
        ' The block is empty, so both flag values return the same table contents; the flag still
        ' reaches the basic helper on the line above.
        If includeSubActions Then
        End If

        Return htToReturn

    End Function
End Class
End Namespace
