' Declares the six basic action keys for QTelCallDataRateMapping and serves them through
' IActionBasic and IActionClass. Each key is ClassName plus a suffix, fixed at compile time, and
' each key property returns one constant. GetAllActions lets AddBasic fill a new table, then
' passes the same table to GetSubActions when the caller asks for sub-actions.
Namespace Actions
    Public Class QTelCallDataRateMapping
        Implements Unique.CoreBase.ActionBase.IActionClass
        Implements Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Prefix of every key; for example Select = ClassName &amp; ".SELECT" =
        ''' "QTelCallDataRateMapping.SELECT".
        ''' </summary>
        Public Const ClassName As String = "QTelCallDataRateMapping"

#Region "Action keys"
        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' The Insert text with ".BEGIN" appended: "QTelCallDataRateMapping.INSERT.BEGIN".
        ''' </summary>
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"

        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"
#End Region

#Region "IActionClass implementation"
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Uses the runtime type name, which matches ClassName for this class, and lets
                ' StringManip turn it into display text.
                Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
            End Get
        End Property

        ''' <summary>
        ''' Creates a fresh Hashtable on each call; AddBasic gets this instance, whose six key
        ''' properties below all return real keys, along with the flag.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim collActions As New Hashtable
            AddBasic.AddBasicActionsToHashTable(collActions, Me, includeSubActions)
            ' Runs only after the basic keys are in, so the sub-action step sees and extends the
            ' filled table.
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
        ''' Each property returns its same-named constant, so all six key properties yield non-empty
        ''' keys for this class.
        ''' </summary>
        Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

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
                Return InsertBegin
            End Get
        End Property
#End Region
    End Class
End Namespace
