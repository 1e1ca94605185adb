' Defines one action group with the six standard keys plus four extra keys, exposed through the
' two action interfaces. Key strings are the class name followed by a verb path, and each extra
' key hangs under a basic verb; for example, PerformSync is
' "FeatureKeyMapFeatureIndex.UPDATE.PERFORMSYNC". GetAllActions starts a new Hashtable and lets
' AddBasicActionsToHashTable fill it from this instance. It then adds all four extra keys only
' when sub-actions are requested.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
Public Class FeatureKeyMapFeatureIndex
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ' ------------------------------------------------ '
    '                   Basic Constants                '
    ' ------------------------------------------------ '
    Public Const ClassName As String = "FeatureKeyMapFeatureIndex"

    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ' ------------------------------------------------ '
    '                  Extra Constants                 '
    ' ------------------------------------------------ '
    Public Const ListAllFkmFeats As String = ClassName & ".LIST.LISTALLFKMFEATS"
    ''' <summary>
    ''' Two extras sit under SELECT, this one and FKMFeatureIndex, giving
    ''' "FeatureKeyMapFeatureIndex.SELECT.POPULATEONDROPDOWN" and
    ''' "FeatureKeyMapFeatureIndex.SELECT.FKMFEATUREINDEX"; ListAllFkmFeats sits under LIST.
    ''' </summary>
    Public Const PopulateOnDropDown As String = ClassName & ".SELECT.POPULATEONDROPDOWN"
    Public Const PerformSync As String = ClassName & ".UPDATE.PERFORMSYNC"
    Public Const FKMFeatureIndex As String = ClassName & ".SELECT.FKMFEATUREINDEX"

    ''' <summary>
    ''' The key properties return the shared constants, so DeleteKey always equals
    ''' "FeatureKeyMapFeatureIndex.DELETE".
    ''' </summary>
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

    ''' <summary>
    ''' Taken from the runtime type name rather than from ClassName.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        Dim htToReturn As New System.Collections.Hashtable
        ' Runs before the extras, so the table already holds the basic actions when the four below
        ' are added.
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        If includeSubActions Then
            ' All four extras use the same three Execute values; with includeSubActions False the
            ' result holds none of them.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListAllFkmFeats, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, PopulateOnDropDown, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, PerformSync, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, FKMFeatureIndex, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
        End If

        Return htToReturn

    End Function
End Class
End Namespace
