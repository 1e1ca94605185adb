' Declares the six basic action keys for alternate mappings attached to a vendor media import
' template row filter, exposed through IActionBasic. GetAllActions builds a new Hashtable from
' AddBasicActionsToHashTable alone, because its includeSubActions branch adds no keys. DisplayList
' is created on first read and reused for the life of this object.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportTemplateRowFilterAlternateMapping
        Implements IActionClass, IActionBasic
        ''' <summary>
        ''' Identical to the type name. Each key value repeats this full text, so the strings are
        ''' long but unique to this class.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportTemplateRowFilterAlternateMapping"

        Public Const Insert As String = "VendorMediaImportTemplateRowFilterAlternateMapping.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportTemplateRowFilterAlternateMapping.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportTemplateRowFilterAlternateMapping.UPDATE"
        Public Const Delete As String = "VendorMediaImportTemplateRowFilterAlternateMapping.DELETE"
        Public Const List As String = "VendorMediaImportTemplateRowFilterAlternateMapping.LIST"
        Public Const [Select] As String = "VendorMediaImportTemplateRowFilterAlternateMapping.SELECT"
        ''' <summary>
        ''' The six getters return the matching constants unchanged, so editing a constant's value
        ''' is enough to change what IActionBasic reports.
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
        ''' Derived at run time from Me.GetType().Name, so a rename of the class changes the
        ''' displayed group name even though ClassName would need a separate edit.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Creates a new Hashtable on every call and fills it through the basic helper only,
        ''' passing the flag along.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' No sub-action keys are declared or registered for this class, so True and False give
            ' the same result from this method's own code.
            If includeSubActions Then

            End If
            Return lclHash
        End Function


        ''' <summary>
        ''' Backing field that remains Nothing until DisplayList is read for the first time.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateRowFilterAlternateMapping.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportTemplateRowFilterAlternateMapping.DisplayList
            Get
                ' Only the first read creates the list; each later read returns that same
                ' instance.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateRowFilterAlternateMapping.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
