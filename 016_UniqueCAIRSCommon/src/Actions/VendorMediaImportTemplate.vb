' Defines the action keys for vendor media import templates. It covers the six basic verbs plus
' five sub-action keys: a list by vendor, a list of disabled templates, an active-call count, an
' enable/disable update and a copy. GetAllActions always lets AddBasic fill a new Hashtable. Only
' when sub-actions are requested does it call GetAllActions_SubActions to add the five extra keys.
' DisplayList and DisplayInsertUpdate are each created on first read and cached separately.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display
Namespace Actions

    Public Class VendorMediaImportTemplate
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "VendorMediaImportTemplate"

        ''' <summary>
        ''' Basic keys are ClassName.VERB. For example, Insert is VendorMediaImportTemplate.INSERT.
        ''' </summary>
        Public Const Insert As String = "VendorMediaImportTemplate.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportTemplate.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportTemplate.UPDATE"
        Public Const Delete As String = "VendorMediaImportTemplate.DELETE"
        Public Const List As String = "VendorMediaImportTemplate.LIST"
        Public Const [Select] As String = "VendorMediaImportTemplate.SELECT"
        ''' <summary>
        ''' The constant's name ends in DropDown, but its value ends in ListTemplateByVendor.
        ''' Callers matching strings must use the value,
        ''' VendorMediaImportTemplate.LIST.ListTemplateByVendor.
        ''' </summary>
        Public Const ListTemplateByVendorDropDown As String = "VendorMediaImportTemplate.LIST.ListTemplateByVendor"
        ''' <summary>
        ''' Sub-action keys place their base verb in the middle segment. This one sits under UPDATE,
        ''' the disabled-list key under LIST, and Copy under INSERT.
        ''' </summary>
        Public Const EnableDisableTheTemplate As String = "VendorMediaImportTemplate.UPDATE.EnableDisableTheTemplate"
        Public Const ListTemplateDisabled As String = "VendorMediaImportTemplate.LIST.ListTemplateDisabled"
        ''' <summary>
        ''' VendorMediaImportTemplate.INSERT.Copy shares the INSERT prefix but is a separate key
        ''' from both Insert and InsertBegin.
        ''' </summary>
        Public Const Copy As String = "VendorMediaImportTemplate.INSERT.Copy"
        Public Const ListCountActiveCalls As String = "VendorMediaImportTemplate.LIST.CountActiveCalls"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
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
                ' Comes from the runtime type name, not from ClassName.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' With False, the five extra keys are left out and only the basic entries are
            ' returned.
            If includeSubActions Then
                GetAllActions_SubActions(hstActions)
            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Adds the five sub-action keys in a fixed order, each with Execute.Table and
        ''' Execute.AddAndSearch. It is called only from GetAllActions, after the basic actions are
        ''' already in the table.
        ''' </summary>
        Private Sub GetAllActions_SubActions(ByVal hstActions As Hashtable)
            AddActionToHashTable(hstActions, ListTemplateByVendorDropDown, Execute.Table, Execute.AddAndSearch)
            AddActionToHashTable(hstActions, EnableDisableTheTemplate, Execute.Table, Execute.AddAndSearch)
            AddActionToHashTable(hstActions, ListTemplateDisabled, Execute.Table, Execute.AddAndSearch)
            AddActionToHashTable(hstActions, Copy, Execute.Table, Execute.AddAndSearch)
            AddActionToHashTable(hstActions, ListCountActiveCalls, Execute.Table, Execute.AddAndSearch)
        End Sub

        ''' <summary>
        ''' Two separately cached display objects. Each stays Nothing until its own property is
        ''' read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplate.DisplayList
        Private m_displayInsertUpdate As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplate.DisplayInsertUpdate

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplate.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Keys.VendorMediaImportTemplate.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

        Public ReadOnly Property DisplayInsertUpdate() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplate.DisplayInsertUpdate
            Get
                ' Creating this object does not create the DisplayList, and the reverse is also
                ' true.
                If m_displayInsertUpdate Is Nothing Then
                    m_displayInsertUpdate = New Keys.VendorMediaImportTemplate.DisplayInsertUpdate
                End If

                Return m_displayInsertUpdate
            End Get
        End Property

    End Class
End Namespace
