' Defines the action keys for one action group and hands them to the shared registration helpers.
' Every key is the class name followed by a dotted verb, so Insert is
' "ConfiguredSetButtonDetails.INSERT", and the six IActionBasic properties return those constants.
' GetAllActions builds a fresh Hashtable and lets AddBasicActionsToHashTable fill it from this
' instance. It adds the PerformSync key only when sub-actions are requested.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
Public Class ConfiguredSetButtonDetails
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ''' <summary>
    ''' ActionGroupName comes from the runtime type name, not from this constant, so renaming one
    ''' does not change the other.
    ''' </summary>
    Public Const ClassName As String = "ConfiguredSetButtonDetails"

    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Nested under the Update key, so it reads "ConfiguredSetButtonDetails.UPDATE.PerformSync";
    ''' the suffix keeps its mixed case, and a default Hashtable compares string keys
    ''' case-sensitively.
    ''' </summary>
    Public Const PerformSync As String = ClassName & ".UPDATE.PerformSync"

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            ' Uses the runtime type name, so a derived class would report its own group name
            ' rather than this one.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        ' A new table is made on each call, so a caller can change the result without affecting
        ' later calls.
        Dim htToReturn As New System.Collections.Hashtable
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        If includeSubActions Then
            ' Added only when includeSubActions is True; with False the table holds just what the
            ' basic helper added.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, PerformSync, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Update)
        End If

        Return htToReturn
    End Function

    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

End Class
End Namespace
