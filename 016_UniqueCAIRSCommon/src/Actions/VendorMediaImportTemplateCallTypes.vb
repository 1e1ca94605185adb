' Declares the six basic action keys for the call types of a vendor media import template and
' exposes them through IActionBasic. GetAllActions builds a new Hashtable through
' AddBasicActionsToHashTable alone, because the includeSubActions branch is empty. DisplayList is
' instantiated lazily on first read and then reused by this object.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip

Namespace Actions
    Public Class VendorMediaImportTemplateCallTypes
        Implements IActionClass, IActionBasic
        ''' <summary>
        ''' Same text as the type name; every key value begins with this text typed out again.
        ''' </summary>
        Public Const ClassName As String = "VendorMediaImportTemplateCallTypes"

        Public Const Insert As String = "VendorMediaImportTemplateCallTypes.INSERT"
        Public Const InsertBegin As String = "VendorMediaImportTemplateCallTypes.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportTemplateCallTypes.UPDATE"
        Public Const Delete As String = "VendorMediaImportTemplateCallTypes.DELETE"
        Public Const List As String = "VendorMediaImportTemplateCallTypes.LIST"
        Public Const [Select] As String = "VendorMediaImportTemplateCallTypes.SELECT"
        ''' <summary>
        ''' Each IActionBasic getter returns its constant as is, with no computation.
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
        ''' Reads Me.GetType().Name, so the group name tracks the real class name at run time and
        ''' not the ClassName constant.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' A new Hashtable is created per call, so callers may change the result without affecting
        ''' later calls.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim lclHash As New System.Collections.Hashtable
            AddBasicActionsToHashTable(lclHash, Me, includeSubActions)

            ' No sub-actions are registered, so the flag changes nothing in this method itself. It
            ' matters only to the helper call above.
            If includeSubActions Then

            End If
            Return lclHash
        End Function


        ''' <summary>
        ''' Holds the lazily created list; it is Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateCallTypes.DisplayList
        Public ReadOnly Property DisplayList() As CAIRS.Common.Display.Keys.VendorMediaImportTemplateCallTypes.DisplayList
            Get
                ' The check means only the first read allocates; later reads return the same
                ' object.
                If m_displayList Is Nothing Then
                    m_displayList = New Unique.CAIRS.Common.Display.Keys.VendorMediaImportTemplateCallTypes.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
    End Class
End Namespace
