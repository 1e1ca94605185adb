' Declares the action keys for set type management: the six basic keys plus six more specific
' operations, each built by suffixing one of the basic keys. The key properties return the basic
' keys through IActionBasic. GetAllActions fills a new Hashtable with the basic actions through
' AddBasic.AddBasicActionsToHashTable. When includeSubActions is true, it also registers the six
' derived keys, each with the same client, server and database targets.
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class SetTypeManagement
        Implements IActionClass, IActionBasic



#Region "Action strings"
        Public Const ClassName As String = "SetTypeManagement"
        Public Const Insert = "SetTypeManagement.INSERT"
        ''' <summary>
        ''' Derived from ClassName, giving "SetTypeManagement.INSERT.BEGIN". The other basic keys
        ''' are literals that must match ClassName by hand.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "SetTypeManagement.UPDATE"
        Public Const [Delete] = "SetTypeManagement.DELETE"
        Public Const [List] = "SetTypeManagement.LIST"
        Public Const [Select] = "SetTypeManagement.SELECT"
        ''' <summary>
        ''' Each derived key inherits its prefix from a basic key. For example, this one is
        ''' "SetTypeManagement.UPDATE.ImportDevices", and ExportDevices becomes
        ''' "SetTypeManagement.LIST.ExportDevices". Editing a basic key therefore renames every key
        ''' built on it.
        ''' </summary>
        Public Const ImportDevices = [Update] & ".ImportDevices"
        Public Const ExportDevices = [List] & ".ExportDevices"
        ''' <summary>
        ''' Built on Select, giving "SetTypeManagement.SELECT.SetDeviceHasAddOns".
        ''' IsSetTemplateRecordsExist and GetExpansionModuleDropdown follow the same pattern, and
        ''' RemoveBaseSetTypeReference is built on Update.
        ''' </summary>
        Public Const SetDeviceHasAddOns As String = [Select] & ".SetDeviceHasAddOns"
        Public Const RemoveBaseSetTypeReference As String = [Update] & ".RemoveBaseSetTypeReference"
        Public Const IsSetTemplateRecordsExist As String = [Select] & ".IsSetTemplateRecordsExist"
        Public Const GetExpansionModuleDropdown As String = [Select] & ".GetExpansionModuleDropdown"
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
                ' Uses the runtime type name rather than ClassName, so a subclass would report a
                ' different group.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' A new table per call, so callers never see each other's entries.
            Dim allActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then

                ' These six registrations run only when includeSubActions is true. Each passes the
                ' same three targets: Execute.Client, Execute.Server and Execute.Database. With
                ' False, the result holds only the basic actions the helper adds.
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeManagement.ExportDevices, New Execute() {Execute.Client, Execute.Server, Execute.Database})
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeManagement.ImportDevices, New Execute() {Execute.Client, Execute.Server, Execute.Database})
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeManagement.SetDeviceHasAddOns, New Execute() {Execute.Client, Execute.Server, Execute.Database})
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeManagement.RemoveBaseSetTypeReference, New Execute() {Execute.Client, Execute.Server, Execute.Database})
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeManagement.IsSetTemplateRecordsExist, New Execute() {Execute.Client, Execute.Server, Execute.Database})
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeManagement.GetExpansionModuleDropdown, New Execute() {Execute.Client, Execute.Server, Execute.Database})

            End If
            Return allActions
        End Function
    End Class
End Namespace
