' Defines the action keys for work project package fields as string constants and exposes the six
' basic ones through IActionBasic. GetAllActions returns a new Hashtable holding the basic keys.
' When includeSubActions is True, it also adds the five Update-derived keys, each allowed to
' execute on Client, Server and Service.
Imports Unique.CoreBase.ActionBase

Namespace Actions
''' <summary>
''' Action keys for work project package fields. Every extra operation here is a variant of Update.
''' </summary>
Public Class WorkProjectPackageFields
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    ''' <summary>
    ''' All keys are compile-time concatenations of this prefix, so changing it renames every key in
    ''' this class. For example, Delete becomes "WorkProjectPackageFields.DELETE".
    ''' </summary>
    Public Const ClassName As String = "WorkProjectPackageFields"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Derived from Update, so this is "WorkProjectPackageFields.UPDATE.AddAdditionalNotesToWO".
    ''' </summary>
    Public Const AddAdditionalNotesToWO As String = Update & ".AddAdditionalNotesToWO"
    ''' <summary>
    ''' Keeps its mixed-case suffix, giving "WorkProjectPackageFields.UPDATE.UpdatePackageFieldsSP",
    ''' unlike the upper-case suffixes below.
    ''' </summary>
    Public Const UpdatePackageFieldsSP As String = Update & "." & "UpdatePackageFieldsSP"
    ''' <summary>
    ''' These suffixes are upper case, e.g. "WorkProjectPackageFields.UPDATE.CLOSEPACKAGE". Anything
    ''' referring to them must use the same exact text.
    ''' </summary>
    Public Const ClosePackage As String = Update & "." & "CLOSEPACKAGE"
    ''' <summary>
    ''' The constant name is plural, but its key text is
    ''' "WorkProjectPackageFields.UPDATE.CLOSEPACKAGENOORDER", and that text is the value passed
    ''' when it is added.
    ''' </summary>
    Public Const ClosePackagesNoOrder As String = Update & "." & "CLOSEPACKAGENOORDER"
    Public Const ClearCancelDate As String = Update & "." & "CLEARCANCELDATE"

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
        Get
            ' Derived from the runtime type name rather than ClassName, so it follows the actual
            ' type of the instance.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        ' Called first with this instance and the flag, so the basic keys are added before any
        ' sub-action key.
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        ' These sub-actions are registered only when includeSubActions is True, each for Client,
        ' Server and Service.
        If includeSubActions Then
            ' The keys are read through Me, but they are constants, so the value is the same as
            ' naming the constant directly.
            AddActionToHashTable(ht, Me.AddAdditionalNotesToWO, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.UpdatePackageFieldsSP, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ClosePackage, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ClosePackagesNoOrder, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ClearCancelDate, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        ' Each call builds its own table, so a caller that changes the returned Hashtable does not
        ' affect later calls.
        Return ht
    End Function
End Class
End Namespace
