' Declares the six basic action keys for groups within a vendor media import project and returns
' them through IActionBasic. GetAllActions fills a new Hashtable from AddBasicActionsToHashTable
' only, since the includeSubActions block adds no keys. A DisplayList instance is created the
' first time it is read and kept for this object.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportProjectGroup
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Equal to the type name; the keys below repeat that text literally instead of
        ''' concatenating this constant.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportProjectGroup"

        Public Const Insert As String = "VendorMediaImportProjectGroup.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportProjectGroup.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportProjectGroup.UPDATE"
        Public Const Delete As String = "VendorMediaImportProjectGroup.DELETE"
        Public Const List As String = "VendorMediaImportProjectGroup.LIST"
        Public Const [Select] As String = "VendorMediaImportProjectGroup.SELECT"

        ''' <summary>
        ''' The getters hand back the constants directly, so changing a constant's text changes the
        ''' matching interface value too.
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
        ''' Taken from the runtime type name, so a subclass would show its own name here.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property


        ''' <summary>
        ''' Returns a fresh table on each call. Only AddBasicActionsToHashTable contributes entries,
        ''' and it also receives includeSubActions.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' Empty, so setting includeSubActions to True adds nothing beyond what the helper
            ' adds. Any future group sub-action key would need a constant and an
            ' AddActionToHashTable call here.
            If includeSubActions Then

            End If
            Return lclHash
        End Function

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectGroup.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportProjectGroup.DisplayList
            Get
                ' Builds the list on first access; afterwards the cached instance is returned
                ' unchanged.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectGroup.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
