' Declares the action keys for the columns of a vendor media import template. These are the six
' basic keys, exposed through IActionBasic, plus one extra list key for billable cost types.
' GetAllActions builds a new Hashtable, lets AddBasicActionsToHashTable add the basic entries from
' this instance, and adds ListBillableCostType with Client, Server and Both only when
' includeSubActions is True. DisplayList is created on first read and cached afterwards.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportTemplateColumns
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Matches the type name; the key values repeat it literally, so a rename needs each one
        ''' edited.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportTemplateColumns"

        Public Const Insert As String = "VendorMediaImportTemplateColumns.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportTemplateColumns.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportTemplateColumns.UPDATE"
        Public Const Delete As String = "VendorMediaImportTemplateColumns.DELETE"
        Public Const List As String = "VendorMediaImportTemplateColumns.LIST"
        Public Const [Select] As String = "VendorMediaImportTemplateColumns.SELECT"
        ''' <summary>
        ''' Its value repeats the constant name after LIST, giving LIST.ListBillableCostType, so
        ''' match on the value as written.
        ''' </summary>
        Public Const ListBillableCostType As String = "VendorMediaImportTemplateColumns.LIST.ListBillableCostType"

        ''' <summary>
        ''' These getters return the constants unchanged, so the interface and the public constants
        ''' always carry the same text.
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
        ''' Computed from the runtime type, so a derived class would display its own name instead.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Each call gives a new Hashtable holding the basic entries, plus ListBillableCostType
        ''' when the flag is True.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' With False, ListBillableCostType is left out, so a caller that needs it must pass
            ' True. It is allowed with all three Execute values, like the sub-actions in the other
            ' action classes.
            If includeSubActions Then
                AddActionToHashTable(lclHash, ListBillableCostType, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return lclHash
        End Function


        ''' <summary>
        ''' Backing field for the cached list; it stays Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateColumns.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportTemplateColumns.DisplayList
            Get
                ' Created once on first access; later reads return this same instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateColumns.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
