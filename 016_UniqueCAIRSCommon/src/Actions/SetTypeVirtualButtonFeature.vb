' Declares the action keys for set type virtual button features, with all six basic keys set plus
' an export key built on the list key. The key properties give the framework these strings through
' IActionBasic. GetAllActions fills a new Hashtable through AddBasic.AddBasicActionsToHashTable
' using this instance. When includeSubActions is true, it adds the export action with client,
' server and database targets.
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class SetTypeVirtualButtonFeature
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "SetTypeVirtualButtonFeature"
        Public Const Insert = "SetTypeVirtualButtonFeature.INSERT"
        ''' <summary>
        ''' Derived from ClassName as "SetTypeVirtualButtonFeature.INSERT.BEGIN", so it follows a
        ''' rename of ClassName. The literal keys do not.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "SetTypeVirtualButtonFeature.UPDATE"
        Public Const [Delete] = "SetTypeVirtualButtonFeature.DELETE"
        Public Const [List] = "SetTypeVirtualButtonFeature.LIST"
        Public Const [Select] = "SetTypeVirtualButtonFeature.SELECT"
        ''' <summary>
        ''' Built from List, giving "SetTypeVirtualButtonFeature.LIST.ExportData". Changing List
        ''' also renames this key.
        ''' </summary>
        Public Const ExportData = List & ".ExportData"
#End Region

        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return [Delete]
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
                Return [List]
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return [Update]
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' Reads the runtime type name instead of ClassName, so a derived class would
                ' appear under its own group name.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' AllActions and allActions are one local here, because Visual Basic ignores case in
            ' identifiers. Each call creates a fresh table, so calls share nothing.
            Dim AllActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' Registers the export key with Execute.Client, Execute.Server and
                ' Execute.Database, but only when includeSubActions is true. Otherwise the result
                ' holds just the basic actions.
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeVirtualButtonFeature.ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Database})
            End If
            Return AllActions
        End Function
    End Class

End Namespace
