' Declares the action keys for QTel5000RateData, where only delete and list are defined. The
' Delete and List key properties return those constants and the other four return an empty string.
' GetAllActions fills a new table through AddBasic first, then runs the GetSubActions step on that
' same table when sub-actions are requested.
Namespace Actions
    Public Class QTel5000RateData
        Implements Unique.CoreBase.ActionBase.IActionClass
        Implements Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Prefix for the two keys; Delete = ClassName &amp; ".DELETE" = "QTel5000RateData.DELETE"
        ''' and List = "QTel5000RateData.LIST".
        ''' </summary>
        Public Const ClassName As String = "QTel5000RateData"

#Region "Action keys"
        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"
#End Region

#Region "IActionClass implementation"
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
            End Get
        End Property

        ''' <summary>
        ''' Basic keys go in first; when includeSubActions is True the same table then goes to
        ''' GetSubActions, so anything added there joins the basic set.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim collActions As New Hashtable
            AddBasic.AddBasicActionsToHashTable(collActions, Me, includeSubActions)
            If includeSubActions Then
                GetSubActions(collActions)
            End If
            Return collActions
        End Function

        Private Sub GetSubActions(ByVal hstActions As System.Collections.Hashtable)
        End Sub
#End Region

#Region "IActionBasic implementation"
        ''' <summary>
        ''' There is no Update constant here, so this property returns String.Empty instead of a
        ''' key. InsertKey, SelectKey and InsertBeginKey below do the same.
        ''' </summary>
        Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        ''' <summary>
        ''' Delete is one of only two keys this class defines, and ListKey below returns the other.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property
#End Region
    End Class
End Namespace
