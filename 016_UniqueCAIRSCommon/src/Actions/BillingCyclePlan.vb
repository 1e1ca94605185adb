' Defines the action keys for billing cycle plans, which expose only list and update. List and
' Update are the only constants, and the insert, insert-begin, delete and select keys come back as
' String.Empty. GetAllActions adds just the basic actions through the helper.
Namespace Actions
Public Class BillingCyclePlan
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingCyclePlan"
    ''' <summary>
    ''' The two values are "BillingCyclePlan.UPDATE" and "BillingCyclePlan.LIST".
    ''' </summary>
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const List As String = ClassName + ".LIST"

#End Region

#Region " IActionBasic "

    ''' <summary>
    ''' An empty string stands in for an action this class does not declare; the insert,
    ''' insert-begin and select keys below return it too.
    ''' </summary>
    ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property
    ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property
    ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property
    ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return String.Empty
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
        ' No sub-actions are declared, so the flag only reaches the helper.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function

#End Region

End Class
End Namespace
