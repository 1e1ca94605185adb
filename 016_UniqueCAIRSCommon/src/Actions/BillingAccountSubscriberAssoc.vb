' Defines the action keys for adding billing accounts to subscribers and removing them from
' subscribers. Only insert, insert-begin and delete exist. The list, select and update properties
' report empty strings. GetAllActions relies entirely on the shared helper.
#Region "Imports"
Imports Unique.CoreBase
#End Region

Namespace Actions
    Public Class BillingAccountSubscriberAssoc
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic
#Region "Public Constants"

        ''' <summary>
        ''' Prefix for the three keys; for example, Delete is
        ''' "BillingAccountSubscriberAssoc.DELETE".
        ''' </summary>
        Public Const ClassName As String = "BillingAccountSubscriberAssoc"
        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' "BillingAccountSubscriberAssoc.INSERT.BEGIN" starts with the Insert key plus ".BEGIN".
        ''' </summary>
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Delete As String = ClassName & ".DELETE"

#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

        Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ''' <summary>
        ''' List, select and update have no constants in this class, so these three properties
        ''' return String.Empty.
        ''' </summary>
        Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

#End Region
#Region "IActionClass"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                ' Formatted from the runtime type name rather than from ClassName.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The table holds only what the helper adds for this instance and flag.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            If includeSubActions Then

            End If
            Return h
        End Function

#End Region

#End Region

    End Class
End Namespace
