' Defines the action keys for four billing report configuration entities: header, section,
' combined main and combined item. Each class names its operations as string constants prefixed
' with its own name and returns them through the IActionBasic properties. Each hands itself to the
' shared AddBasic helper when GetAllActions builds a new Hashtable. Each also creates its
' display-list key object on first use and keeps it for the instance's lifetime. The combined item
' class defines no insert-begin or select keys, and its interface properties for those two return
' an empty string.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Ado
Imports Unique.Utilities
Imports Unique.CUtil.Globals
Imports Unique.CUtil.Context
Imports Unique.CAIRS.Common.Globals

Namespace Actions

#Region "BillingReportConfigurationHeader.vb"
    ''' <summary>
    ''' Action keys for report configuration headers; the header, section and combined main classes
    ''' share the same structure apart from their prefix and display-list type.
    ''' </summary>
    Public Class BillingReportConfigurationHeader
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' Kept equal to the type name by hand, while ActionGroupName reads the runtime type name,
        ''' so the two can drift apart if the class is renamed.
        ''' </summary>
        Public Const ClassName As String = "BillingReportConfigurationHeader"

#Region "BasicActions"
        ''' <summary>
        ''' Keys follow prefix.VERB, for example BillingReportConfigurationHeader.INSERT; the prefix
        ''' keeps them distinct from the section and combined classes' keys in this namespace.
        ''' </summary>
        Public Const Insert As String = "BillingReportConfigurationHeader.INSERT"
        ''' <summary>
        ''' Marks the start of an insert by adding .BEGIN to the insert key.
        ''' </summary>
        Public Const InsertBegin As String = "BillingReportConfigurationHeader.INSERT.BEGIN"
        Public Const Update As String = "BillingReportConfigurationHeader.UPDATE"
        Public Const Delete As String = "BillingReportConfigurationHeader.DELETE"
        Public Const List As String = "BillingReportConfigurationHeader.LIST"
        Public Const [Select] As String = "BillingReportConfigurationHeader.SELECT"

#End Region 'BasicAction

        ''' <summary>
        ''' These properties map the interface onto the constants above, so a caller holding only an
        ''' IActionBasic gets the same strings.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Display name derived at run time from the type name through the shared string helper, so
        ''' it follows the actual class name rather than ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new table on each call; the helper receives this instance and the flag, and no
        ''' sub-actions are defined for headers.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass

        ''' <summary>
        ''' Created lazily by the property below and then cached per instance.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingReportConfigurationHeader.DisplayList
        Public ReadOnly Property DisplayList As CAIRS.Common.Display.Keys.BillingReportConfigurationHeader.DisplayList
            Get
                ' Creates the key object on the first read only; later reads return the same
                ' instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingReportConfigurationHeader.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

    End Class
#End Region 'BillingReportConfigurationHeader.vb

#Region "BillingReportConfigurationSection.vb"
    ''' <summary>
    ''' Action keys for report configuration sections, built exactly like the header keys but with
    ''' the section prefix.
    ''' </summary>
    Public Class BillingReportConfigurationSection
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        Public Const ClassName As String = "BillingReportConfigurationSection"

#Region "BasicActions"
        Public Const Insert As String = "BillingReportConfigurationSection.INSERT"
        Public Const InsertBegin As String = "BillingReportConfigurationSection.INSERT.BEGIN"
        Public Const Update As String = "BillingReportConfigurationSection.UPDATE"
        Public Const Delete As String = "BillingReportConfigurationSection.DELETE"
        ''' <summary>
        ''' Example of the pattern: the list key here is BillingReportConfigurationSection.LIST.
        ''' </summary>
        Public Const List As String = "BillingReportConfigurationSection.LIST"
        Public Const [Select] As String = "BillingReportConfigurationSection.SELECT"

#End Region 'BasicAction

        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' As in the header class, the name comes from the runtime type, so it tracks the class
        ''' name, not ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Same flow as the header class: a fresh table filled by the helper, with nothing added
        ''' here for sub-actions.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass

        ''' <summary>
        ''' Holds the section display-list keys once they are first requested.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingReportConfigurationSection.DisplayList
        Public ReadOnly Property DisplayList As CAIRS.Common.Display.Keys.BillingReportConfigurationSection.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingReportConfigurationSection.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

    End Class
#End Region 'BillingReportConfigurationSection.vb

#Region "BillingReportConfigurationMainCombined.vb"
    ''' <summary>
    ''' Action keys for the combined main configuration, with the full set of six basic keys.
    ''' </summary>
    Public Class BillingReportConfigurationMainCombined
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        Public Const ClassName As String = "BillingReportConfigurationMainCombined"

#Region "BasicActions"
        Public Const Insert As String = "BillingReportConfigurationMainCombined.INSERT"
        Public Const InsertBegin As String = "BillingReportConfigurationMainCombined.INSERT.BEGIN"
        Public Const Update As String = "BillingReportConfigurationMainCombined.UPDATE"
        Public Const Delete As String = "BillingReportConfigurationMainCombined.DELETE"
        Public Const List As String = "BillingReportConfigurationMainCombined.LIST"
        Public Const [Select] As String = "BillingReportConfigurationMainCombined.SELECT"

#End Region 'BasicAction

        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Returns a new table on each call; requesting sub-actions adds nothing beyond what the
        ''' helper puts in.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass

        ''' <summary>
        ''' Cached combined-main display-list keys, created on the first read of DisplayList.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingReportConfigurationMainCombined.DisplayList
        Public ReadOnly Property DisplayList As CAIRS.Common.Display.Keys.BillingReportConfigurationMainCombined.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingReportConfigurationMainCombined.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

    End Class
#End Region 'BillingReportConfigurationMainCombined.vb

#Region "BillingReportConfigurationItemCombined.vb"
    ''' <summary>
    ''' Action keys for combined configuration items; only insert, update, delete and list keys are
    ''' defined.
    ''' </summary>
    Public Class BillingReportConfigurationItemCombined
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        Public Const ClassName As String = "BillingReportConfigurationItemCombined"

#Region "BasicActions"
        ''' <summary>
        ''' Unlike the other three classes, no InsertBegin or Select constant is declared here.
        ''' </summary>
        Public Const Insert As String = "BillingReportConfigurationItemCombined.INSERT"
        Public Const Update As String = "BillingReportConfigurationItemCombined.UPDATE"
        Public Const Delete As String = "BillingReportConfigurationItemCombined.DELETE"
        Public Const List As String = "BillingReportConfigurationItemCombined.LIST"

#End Region 'BasicAction

        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ''' <summary>
        ''' With no insert-begin constant for this class, this returns an empty string instead of a
        ''' key.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Same as InsertBeginKey: no select constant exists, so an empty string is returned.
        ''' </summary>
        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' The helper receives this instance, whose InsertBeginKey and SelectKey are empty strings,
        ''' along with the flag.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass

        ''' <summary>
        ''' Cached combined-item display-list keys, created on the first read of DisplayList.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingReportConfigurationItemCombined.DisplayList
        Public ReadOnly Property DisplayList As CAIRS.Common.Display.Keys.BillingReportConfigurationItemCombined.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingReportConfigurationItemCombined.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

    End Class
#End Region 'BillingReportConfigurationItemCombined.vb 

End Namespace
