' Declares only the six basic action keys for raw data rows of an imported vendor media file and
' exposes them through IActionBasic. GetAllActions builds a new Hashtable from
' AddBasicActionsToHashTable alone, because its includeSubActions block adds nothing. DisplayList
' is created on first read and cached for this object.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportProjectFileRawDataRow
        Implements IActionClass, IActionBasic

        ''' <summary>
        ''' Same text as the type name; each key below repeats it literally, so a rename must update
        ''' all six.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportProjectFileRawDataRow"

        Public Const Insert As String = "VendorMediaImportProjectFileRawDataRow.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportProjectFileRawDataRow.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportProjectFileRawDataRow.UPDATE"
        Public Const Delete As String = "VendorMediaImportProjectFileRawDataRow.DELETE"
        Public Const List As String = "VendorMediaImportProjectFileRawDataRow.LIST"
        Public Const [Select] As String = "VendorMediaImportProjectFileRawDataRow.SELECT"

        ''' <summary>
        ''' Each getter returns its constant unchanged, keeping the interface values identical to
        ''' the public constants.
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
        ''' Derived from Me.GetType().Name at run time, so it changes with the class name rather
        ''' than with ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property


        ''' <summary>
        ''' The flag is still forwarded to the helper, which is the only place it can have an effect
        ''' here. Because the If block below is empty, True and False lead to the same additions in
        ''' this method.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            If includeSubActions Then

            End If
            Return lclHash
        End Function

        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectFileRawDataRow.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportProjectFileRawDataRow.DisplayList
            Get
                ' The first read creates the instance, and later reads return that same one.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectFileRawDataRow.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
