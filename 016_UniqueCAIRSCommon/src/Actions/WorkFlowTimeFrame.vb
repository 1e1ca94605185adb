' Defines the six string keys for workflow time frame actions and exposes them through the
' IActionBasic and IActionClass contracts. The key properties return the constants unchanged.
' GetAllActions fills a new Hashtable only through AddBasic.AddBasicActionsToHashTable, giving it
' this instance and the caller's includeSubActions flag. No state is kept between calls.
Imports Unique.CoreBase.ActionBase

Namespace Actions
    ''' <summary>
    ''' Action keys for workflow time frames: only the six basic keys, with no sub-actions of its
    ''' own.
    ''' </summary>
    Public Class WorkFlowTimeFrame
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' ClassName equals the type name and the "WorkFlowTimeFrame." prefix used by each key.
        ''' ActionGroupName derives its text from the runtime type, not this constant.
        ''' </summary>
        Public Const ClassName As String = "WorkFlowTimeFrame"

        ''' <summary>
        ''' A key's value is what gets stored and compared, so changing the string changes what
        ''' every user of the key sees.
        ''' </summary>
        Public Const Insert As String = "WorkFlowTimeFrame.INSERT"
        ''' <summary>
        ''' InsertBegin is Insert with ".BEGIN" appended, so prefix matching on Insert would also
        ''' catch it.
        ''' </summary>
        Public Const InsertBegin As String = "WorkFlowTimeFrame.INSERT.BEGIN"

        Public Const Update As String = "WorkFlowTimeFrame.UPDATE"
        Public Const Delete As String = "WorkFlowTimeFrame.DELETE"
        Public Const List As String = "WorkFlowTimeFrame.LIST"
        Public Const [Select] As String = "WorkFlowTimeFrame.SELECT"

#Region "IActionClass"
        ''' <summary>
        ''' The key properties return the constants directly, so IActionBasic always exposes these
        ''' exact six strings.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property


        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' The display name comes from the type name, so renaming the class changes it.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' A new table is created on each call, so callers can change the result without affecting
        ''' later calls.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' includeSubActions still reaches the basic helper. This class adds nothing of its
            ' own.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            ' The returned table holds exactly the entries the basic helper added for this
            ' instance.
            Return allActions
        End Function
#End Region

    End Class
End Namespace
