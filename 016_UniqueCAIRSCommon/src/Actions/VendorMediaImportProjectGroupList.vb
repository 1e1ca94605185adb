' Provides the action keys for vendor media import project group lists, one per basic verb,
' returned by the IActionBasic properties. GetAllActions gives a new Hashtable, this instance and
' the caller's flag to AddBasic and returns the result. One DisplayList object is lazily created
' and cached per instance.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display

Namespace Actions

    Public Class VendorMediaImportProjectGroupList
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "VendorMediaImportProjectGroupList"

        ''' <summary>
        ''' Keys follow ClassName.VERB. For example, Update is
        ''' VendorMediaImportProjectGroupList.UPDATE.
        ''' </summary>
        Public Const Insert As String = "VendorMediaImportProjectGroupList.INSERT"
        ''' <summary>
        ''' INSERT.BEGIN is kept apart from INSERT by its extra segment, so both keys can coexist.
        ''' </summary>
        Public Const InsertBegin As String = "VendorMediaImportProjectGroupList.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportProjectGroupList.UPDATE"
        Public Const Delete As String = "VendorMediaImportProjectGroupList.DELETE"
        Public Const List As String = "VendorMediaImportProjectGroupList.LIST"
        Public Const [Select] As String = "VendorMediaImportProjectGroupList.SELECT"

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
                ' Computed from the runtime type name each time it is read, not from the ClassName
                ' constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' The helper is the only source of entries. The sub-action block that follows is
            ' empty.
            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Nothing until DisplayList is first read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectGroupList.DisplayList

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportProjectGroupList.DisplayList
            Get
                If m_displayList Is Nothing Then
                    ' Keys here is found through the Imports of Unique.CAIRS.Common.Display, so it
                    ' is the same type declared for the field.
                    m_displayList = New Keys.VendorMediaImportProjectGroupList.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

    End Class

End Namespace
