' Declares the action keys for certified bills: the six basic keys plus four sub-actions layered
' on the insert, select and list keys. The IActionBasic properties expose the basic keys.
' GetAllActions adds the basic actions through the helper and then, only when sub-actions are
' requested, the four extended keys with the object, SQL and where parameter flags.
Namespace Actions
Public Class BillingCertifiedBills
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingCertifiedBills"
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    Public Const [Select] As String = ClassName + ".SELECT"

    ''' <summary>
    ''' The sub-action keys extend different basic keys: CertifyBill extends Insert to give
    ''' "BillingCertifiedBills.INSERT.CertifyBill", CertifyBillText extends Select, and the last two
    ''' extend List.
    ''' </summary>
    Public Const CertifyBill As String = Insert + ".CertifyBill"
    Public Const CertifyBillText As String = [Select] + ".CertifyBillText"
    ''' <summary>
    ''' The constant name and its suffix differ: the value is
    ''' "BillingCertifiedBills.LIST.Uncertified".
    ''' </summary>
    Public Const UncertifiedBills As String = List + ".Uncertified"
    Public Const ListPeriod As String = List + ".Period"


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
    ''' Uses the runtime type name, so a subclass would report its own name rather than this one.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        ' The basic keys go in first. Each extended key carries an extra dotted segment, so it
        ' stays distinct from every basic key.
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' With the flag False, none of the four extended keys is listed, so a table meant to
        ' include CertifyBill must be requested with True.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, CertifyBill, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, CertifyBillText, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, UncertifiedBills, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, ListPeriod, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
        End If
        Return hstActions
    End Function

#End Region

End Class
End Namespace
