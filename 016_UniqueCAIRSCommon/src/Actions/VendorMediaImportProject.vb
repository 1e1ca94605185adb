' Defines the action keys for vendor media import projects as string constants of the form
' ClassName.VERB or ClassName.VERB.Detail, and exposes them through IActionBasic and
' IActionSummaryList. GetAllActions builds a new Hashtable, lets AddBasicActionsToHashTable fill
' the standard entries from this instance, and then adds ten more keys only when includeSubActions
' is True. Each of those keys is allowed with Client, Server and Both. The only state this object
' holds is the DisplayList, which is created on first read and reused after that.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportProject
        Implements IActionClass, IActionBasic, IActionSummaryList
        ''' <summary>
        ''' Holds the same text as the type name. The key strings below spell that text out
        ''' literally instead of joining this constant, so renaming the class means editing every
        ''' one of them.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportProject"

        ''' <summary>
        ''' Returned by ListSummaryKey for IActionSummaryList. It is also one of the sub-actions
        ''' that GetAllActions adds when includeSubActions is True.
        ''' </summary>
        Public Const ListSummary As String = "VendorMediaImportProject.LIST.Summary"
        Public Const Insert As String = "VendorMediaImportProject.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportProject.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportProject.UPDATE"
        Public Const Delete As String = "VendorMediaImportProject.DELETE"
        Public Const List As String = "VendorMediaImportProject.LIST"
        Public Const [Select] As String = "VendorMediaImportProject.SELECT"
        ''' <summary>
        ''' The value, not the constant name, is what goes into the table. This value ends in
        ''' ImportedCalls with no level suffix, while the file-level and group-level variants below
        ''' end in FileLevel and GroupLevel.
        ''' </summary>
        Public Const ListImportedCallsProjectLevel As String = "VendorMediaImportProject.LIST.ImportedCalls"
        Public Const ListImportedOneTimeChargesProjectLevel As String = "VendorMediaImportProject.LIST.ImportedOneTimeCharges"
        Public Const ListImportedCallsFileLevel As String = "VendorMediaImportProject.LIST.ImportedCallsFileLevel"
        Public Const ListImportedOneTimeChargesFileLevel As String = "VendorMediaImportProject.LIST.ImportedOneTimeChargesFileLevel"
        Public Const ListHasEverBeenImported As String = "VendorMediaImportProject.LIST.HasEverBeenImported"
        Public Const ListHasEverBeenBilled As String = "VendorMediaImportProject.LIST.HasEverBeenBilled"
        ''' <summary>
        ''' Sits under the UPDATE verb, unlike the LIST keys around it, so the second dot-separated
        ''' part of the value is UPDATE.
        ''' </summary>
        Public Const UpdateRollBackImport As String = "VendorMediaImportProject.UPDATE.RollBackImport"
        Public Const ListImportedCallsGroupLevel As String = "VendorMediaImportProject.LIST.ImportedCallsGroupLevel"
        Public Const ListImportedOneTimeChargesGroupLevel As String = "VendorMediaImportProject.LIST.ImportedOneTimeChargesGroupLevel"

        ''' <summary>
        ''' This is the only IActionSummaryList member in these action classes; the other classes
        ''' implement only IActionClass and IActionBasic.
        ''' </summary>
        Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property

        ''' <summary>
        ''' Each IActionBasic getter returns its matching constant unchanged, so editing a
        ''' constant's value changes what the interface reports with no other edit.
        ''' </summary>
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
        ''' <summary>
        ''' Built from Me.GetType(), which is the runtime type, so a derived class would report its
        ''' own name. The text shown depends on how FormatVariableNameForDisplay reshapes that name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new Hashtable on every call; nothing is cached between calls. Me is passed so
        ''' the helper has this instance and its IActionBasic keys, and includeSubActions is
        ''' forwarded unchanged.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' With False, the table holds only what AddBasicActionsToHashTable added. Every entry
            ' here gets the same three Execute values, and a new sub-action needs both a constant
            ' and a line here, or GetAllActions will not report it.
            If includeSubActions Then
                AddActionToHashTable(lclHash, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListImportedCallsProjectLevel, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListImportedOneTimeChargesProjectLevel, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListHasEverBeenImported, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListHasEverBeenBilled, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, UpdateRollBackImport, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListImportedCallsFileLevel, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListImportedOneTimeChargesFileLevel, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListImportedCallsGroupLevel, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(lclHash, ListImportedOneTimeChargesGroupLevel, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return lclHash
        End Function

        ''' <summary>
        ''' Backing field for DisplayList; it stays Nothing until the first read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportProject.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportProject.DisplayList
            Get
                ' Created on first access and kept for the life of this action object, so repeated
                ' reads return the same instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportProject.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

    End Class
End Namespace
