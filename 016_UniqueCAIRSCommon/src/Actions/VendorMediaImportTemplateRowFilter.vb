' Declares the six basic action keys for row filters of a vendor media import template and returns
' them through IActionBasic. GetAllActions creates a new Hashtable and fills it only through
' AddBasicActionsToHashTable, since nothing is added when includeSubActions is True. DisplayList
' is built on first use and kept for this object.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportTemplateRowFilter
        Implements IActionClass, IActionBasic
        ''' <summary>
        ''' Same text as the type name; each key value below restates it in full.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportTemplateRowFilter"

        Public Const Insert As String = "VendorMediaImportTemplateRowFilter.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportTemplateRowFilter.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportTemplateRowFilter.UPDATE"
        Public Const Delete As String = "VendorMediaImportTemplateRowFilter.DELETE"
        Public Const List As String = "VendorMediaImportTemplateRowFilter.LIST"
        Public Const [Select] As String = "VendorMediaImportTemplateRowFilter.SELECT"
        ''' <summary>
        ''' The getters return the constants directly, so the interface always reports exactly the
        ''' public key strings.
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
        ''' Uses Me.GetType().Name, so the shown group name depends on the runtime class name, not
        ''' on ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Returns a fresh table each call. The basic helper gets both this instance and the flag.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' The branch is empty, so the table's contents do not depend on the flag within this
            ' method.
            If includeSubActions Then

            End If
            Return lclHash
        End Function


        ''' <summary>
        ''' Nothing until DisplayList is first read; it then holds the single cached instance.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateRowFilter.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportTemplateRowFilter.DisplayList
            Get
                ' Allocates only when the field is still Nothing, so every later read shares one
                ' list.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateRowFilter.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
