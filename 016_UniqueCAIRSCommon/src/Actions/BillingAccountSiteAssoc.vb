' Defines the action keys for billing account site associations, which support inserting only.
' Insert and InsertBegin are the only constants, and every other IActionBasic key is Nothing.
' GetAllActions builds its table directly instead of through the basic helper, choosing which keys
' to add from the sub-action flag.
Namespace Actions
Public Class BillingAccountSiteAssoc
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "BillingAccountSiteAssoc"
    Public Const Insert As String = ClassName + ".INSERT"
    ''' <summary>
    ''' InsertBegin extends the text of Insert, giving "BillingAccountSiteAssoc.INSERT.BEGIN".
    ''' </summary>
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"

#End Region

#Region " IActionBasic "

    ''' <summary>
    ''' Returns Nothing rather than String.Empty. VB string comparison with = treats the two as
    ''' equal, but calling a member such as Length on this result throws a NullReferenceException.
    ''' </summary>
    ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Nothing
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
            Return Nothing
        End Get
    End Property
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property
    ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Nothing
        End Get
    End Property
#End Region

#Region " IActionClass "
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' Does not call the basic helper. The table holds Insert, plus InsertBegin when
    ''' includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        If includeSubActions Then
            ' Each key is registered with the object, SQL and where parameter execution flags, the
            ' same three used by every registration in these action classes.
            AddBasic.AddActionToHashTable(hstActions, Insert, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
            AddBasic.AddActionToHashTable(hstActions, InsertBegin, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
        Else
            AddBasic.AddActionToHashTable(hstActions, Insert, CoreBase.ActionBase.Execute.ObjectParameters, CoreBase.ActionBase.Execute.SqlParameters, CoreBase.ActionBase.Execute.WhereParameters)
        End If
        Return hstActions
    End Function
#End Region

End Class
End Namespace
