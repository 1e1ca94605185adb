' Gives the custom report section entity its six basic action names, one per IActionBasic key, and
' assembles its action table. GetAllActions starts from a new Hashtable and lets AddBasic populate
' it from this instance and the includeSubActions flag. It then calls the empty GetSubActions when
' the flag is set.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions

    Public Class DynamicBillingCustomReportSection : Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic
        Public Const ClassName As String = "DynamicBillingCustomReportSection"

        ''' <summary>
        ''' The six strings share the prefix DynamicBillingCustomReportSection. and differ only in
        ''' the verb part; INSERT.BEGIN is the one two-segment verb.
        ''' </summary>
        Public Const Insert As String = "DynamicBillingCustomReportSection.INSERT"
        Public Const InsertBegin As String = "DynamicBillingCustomReportSection.INSERT.BEGIN"
        Public Const Update As String = "DynamicBillingCustomReportSection.UPDATE"
        Public Const Delete As String = "DynamicBillingCustomReportSection.DELETE"
        Public Const List As String = "DynamicBillingCustomReportSection.LIST"
        Public Const [Select] As String = "DynamicBillingCustomReportSection.SELECT"

        ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Reads the runtime type's name, so the group label follows the class even though
                ' ClassName is a separate hard-coded copy.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' Passing True or False yields the same additions from this class, since GetSubActions
            ' adds none.
            If includeSubActions Then GetSubActions(hstActions)

            Return hstActions
        End Function

        ''' <summary>
        ''' Adds nothing. Section-specific action names registered here would appear only when
        ''' sub-actions are requested.
        ''' </summary>
        Private Sub GetSubActions(hstActions As Hashtable)
        End Sub

    End Class

End Namespace
