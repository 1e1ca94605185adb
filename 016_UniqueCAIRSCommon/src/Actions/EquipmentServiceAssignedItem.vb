' Declares the action keys for items assigned to equipment or services and exposes them through
' IActionBasic and IActionClass. Each key is a string built by joining segments with '.', and the
' six sub-actions hang off List, except one under Update. GetAllActions returns the basic keys
' from AddBasic and, when sub-actions are requested, the six extra keys, each enabled for Local,
' Remote and Web execution.
Imports System
Imports System.Data
Imports System.Collections
Imports System.Windows.Forms

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ModuleBase
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.Anchors.DbIds
Imports Unique.CAIRS.Common.EntitySearchCriteria
Imports Unique.CAIRS.Common.EntityFilterBase
Imports Unique.CAIRS.Common.Entities
Imports Unique.Meta

Imports Unique.CAIRS.Common.Display.Keys

Namespace Actions

    Public Class EquipmentServiceAssignedItem
        Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Root segment of every key in this class; Insert, Update, Delete, List and Select join
        ''' onto it directly.
        ''' </summary>
        Public Const ClassName As String = "EquipmentServiceAssignedItem"

        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Built on List, so the key is "EquipmentServiceAssignedItem.LIST.GetDropdown".
        ''' </summary>
        Public Const GetDropdown As String = List & ".GetDropdown"

        ''' <summary>
        ''' The only sub-action under Update: "EquipmentServiceAssignedItem.UPDATE.FixDeleteDate".
        ''' </summary>
        Public Const FixDeleteDate As String = Update & ".FixDeleteDate"
        Public Const FindEquipmentOrServicesWithoutCoveringAccount As String = List & ".FindEquipmentOrServicesWithoutCoveringAccount"

        ''' <summary>
        ''' ListDynamicByNumber is its own suffix on List,
        ''' "EquipmentServiceAssignedItem.LIST.DynamicByNumber", and not an extension of ListDynamic
        ''' or ListByNumber.
        ''' </summary>
        Public Const ListByNumber As String = List & ".ByNumber"
        Public Const ListDynamic As String = List & ".Dynamic"
        Public Const ListDynamicByNumber As String = List & ".DynamicByNumber"

#Region "IAction interface properties and methods"

        ''' <summary>
        ''' Each key property returns its constant, so all six basic verbs, Update included, have a
        ''' non-empty key for this class.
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

        ''' <summary>
        ''' The group name comes from the runtime type name through the formatting helper, so it
        ''' follows the class name, not ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Allocates a new Hashtable on each call, adds basic entries through AddBasic, then adds
        ''' the six sub-action keys only if includeSubActions is True.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim returnValue As New Hashtable

            ' Passes this instance and the flag; the basic entries come from that helper, not from
            ' this method.
            AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

            If includeSubActions Then
                ' All six sub-actions are registered with Local, Remote and Web, and a new
                ' constant added above appears in the result only once it is registered here.
                AddBasic.AddActionToHashTable(returnValue, Me.GetDropdown, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.FixDeleteDate, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.FindEquipmentOrServicesWithoutCoveringAccount, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListByNumber, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListDynamic, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListDynamicByNumber, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
            End If

            ' The caller receives the filled table; with the flag False it contains only the basic
            ' entries.
            Return returnValue
        End Function

#End Region

    End Class

End Namespace
