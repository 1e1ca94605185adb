' Defines the action keys for billing payment associations, which expose insert only. Insert is
' the single constant, and every other IActionBasic key is String.Empty. GetAllActions relies on
' the basic helper alone.
Namespace Actions
Public Class BillingPaymentAssoc
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingPaymentAssoc"
    ''' <summary>
    ''' The value is "BillingPaymentAssoc.INSERT". No InsertBegin constant exists, so InsertBeginKey
    ''' is empty as well.
    ''' </summary>
    Public Const Insert As String = ClassName + ".INSERT"

#End Region

#Region " IActionBasic "

    ''' <summary>
    ''' Returns an empty string rather than Nothing, unlike BillingAccountSiteAssoc, which returns
    ''' Nothing for its unsupported keys.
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
            Return Insert
        End Get
    End Property
    ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return String.Empty
        End Get
    End Property
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property
    ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return String.Empty
        End Get
    End Property

#End Region

#Region " IActionClass "
    ''' <summary>
    ''' Follows the runtime type name, so a subclass would report its own name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        ' Forwards the flag to the helper; this class has no sub-action keys of its own.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        Return hstActions
    End Function
#End Region

End Class

End Namespace
