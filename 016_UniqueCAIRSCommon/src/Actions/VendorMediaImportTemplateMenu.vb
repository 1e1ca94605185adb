' Provides the action keys for vendor media import template menus and returns them from the
' IActionBasic properties. GetAllActions has no sub-action branch. It creates a Hashtable, lets
' AddBasic fill it and returns it. DisplayList and DisplayInsertUpdate are each built lazily on
' first read and then kept.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display
Namespace Actions

    Public Class VendorMediaImportTemplateMenu
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "VendorMediaImportTemplateMenu"

        ''' <summary>
        ''' Each constant is ClassName.VERB. For example, Delete is
        ''' VendorMediaImportTemplateMenu.DELETE. Callers depend on this exact text.
        ''' </summary>
        Public Const Insert As String = "VendorMediaImportTemplateMenu.INSERT"
        ''' <summary>
        ''' Distinct from Insert because of the trailing BEGIN segment.
        ''' </summary>
        Public Const InsertBegin As String = "VendorMediaImportTemplateMenu.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportTemplateMenu.UPDATE"
        Public Const Delete As String = "VendorMediaImportTemplateMenu.DELETE"
        Public Const List As String = "VendorMediaImportTemplateMenu.LIST"
        Public Const [Select] As String = "VendorMediaImportTemplateMenu.SELECT"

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
                ' Taken from the runtime type name, so it can differ from ClassName if the class
                ' is renamed.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' A new Hashtable on every call. Unlike the other groups, this method has no
        ''' includeSubActions branch of its own.
        ''' </summary>
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' The flag is used only here, forwarded to AddBasic, and this method adds no keys
            ' itself.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            Return hstActions
        End Function

        ''' <summary>
        ''' Both fields start as Nothing and are filled independently by their properties.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateMenu.DisplayList
        Private m_displayInsertUpdate As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateMenu.DisplayInsertUpdate

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateMenu.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Keys.VendorMediaImportTemplateMenu.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

        Public ReadOnly Property DisplayInsertUpdate() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateMenu.DisplayInsertUpdate
            Get
                ' Built on the first read of DisplayInsertUpdate, then returned unchanged on every
                ' later read.
                If m_displayInsertUpdate Is Nothing Then
                    m_displayInsertUpdate = New Keys.VendorMediaImportTemplateMenu.DisplayInsertUpdate
                End If

                Return m_displayInsertUpdate
            End Get
        End Property
    End Class

End Namespace
