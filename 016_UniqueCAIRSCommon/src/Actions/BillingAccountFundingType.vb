' Holds the action keys for billing account funding types: insert, insert-begin, update, delete,
' list and select, each the class name plus a suffix and returned through IActionBasic.
' GetAllActions delegates entirely to the basic helper because the class declares no sub-action
' keys.
Namespace Actions
Public Class BillingAccountFundingType
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingAccountFundingType"
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    ''' <summary>
    ''' Select needs brackets because it is a VB keyword; the value is
    ''' "BillingAccountFundingType.SELECT".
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
    ''' Derived from the runtime type name, so a subclass would get its own display name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        ' The flag goes straight to the helper; this class has no extra keys to add after it.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        Return hstActions
    End Function
#End Region

End Class
End Namespace
