' Defines the action keys for system-level billing report generation preferences, which support
' only select and update. The insert, insert-begin, delete and list keys are String.Empty.
' GetAllActions creates a new Hashtable and passes it with this instance to
' AddBasic.AddBasicActionsToHashTable. No display list is held here.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions

    Public Class BillingReportGenerationPreferenceSystem
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "BillingReportGenerationPreferenceSystem"
        ''' <summary>
        ''' Only two keys exist, Update and Select. They are the only IActionBasic properties that
        ''' return a non-empty value.
        ''' </summary>
        Public Const Update As String = "BillingReportGenerationPreferenceSystem.UPDATE"
        Public Const [Select] As String = "BillingReportGenerationPreferenceSystem.SELECT"

#Region "IActionClass Implementation"

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                ' No list action: the empty key matches the unsupported insert, insert-begin and
                ' delete keys.
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                ' Formatted from the runtime type name, so a derived class would show its own
                ' name.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim tHash As New System.Collections.Hashtable

            AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

            ' This class registers no sub-actions, so the flag takes effect only inside the basic
            ' helper.
            If includeSubActions Then
            End If

            Return tHash
        End Function

#End Region

    End Class

End Namespace
