' Defines the action keys for vendor media import delimiter records and returns them through the
' IActionBasic properties. GetAllActions fills a new Hashtable only through AddBasic and adds no
' sub-actions. Two display objects, DisplayList and DisplayInsertUpdate, are created independently
' on first read and cached in separate fields.
Imports System.Collections
Imports Microsoft.VisualBasic
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Display
Namespace Actions

    Public Class VendorMediaImportDelimeter
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "VendorMediaImportDelimeter"

        ''' <summary>
        ''' Each key is the class name, a dot and a verb, spelled VendorMediaImportDelimeter as
        ''' written. For example, VendorMediaImportDelimeter.INSERT. Correcting the spelling would
        ''' change every key string.
        ''' </summary>
        Public Const Insert As String = "VendorMediaImportDelimeter.INSERT"
        ''' <summary>
        ''' The BEGIN segment separates this key from Insert.
        ''' </summary>
        Public Const InsertBegin As String = "VendorMediaImportDelimeter.INSERT.BEGIN"
        Public Const Update As String = "VendorMediaImportDelimeter.UPDATE"
        Public Const Delete As String = "VendorMediaImportDelimeter.DELETE"
        Public Const List As String = "VendorMediaImportDelimeter.LIST"
        Public Const [Select] As String = "VendorMediaImportDelimeter.SELECT"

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
                ' Derived from the runtime type name rather than from ClassName.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table per call, filled entirely by the helper below.
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' These two fields are declared after GetAllActions, which does not use them. Each is
        ''' Nothing until its own property is first read.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.VendorMediaImportDelimeter.DisplayList
        Private m_displayInsertUpdate As Unique.CAIRS.Common.Display.Keys.VendorMediaImportDelimeter.DisplayInsertUpdate

        Public ReadOnly Property DisplayList() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportDelimeter.DisplayList
            Get
                If m_displayList Is Nothing Then
                    ' The short Keys path resolves through the Imports of
                    ' Unique.CAIRS.Common.Display, giving the same type as the field's full name.
                    m_displayList = New Keys.VendorMediaImportDelimeter.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

        Public ReadOnly Property DisplayInsertUpdate() As Unique.CAIRS.Common.Display.Keys.VendorMediaImportDelimeter.DisplayInsertUpdate
            Get
                ' Only reading DisplayInsertUpdate creates this object. Reading DisplayList leaves
                ' it Nothing.
                If m_displayInsertUpdate Is Nothing Then
                    m_displayInsertUpdate = New Keys.VendorMediaImportDelimeter.DisplayInsertUpdate
                End If

                Return m_displayInsertUpdate
            End Get
        End Property

    End Class

End Namespace
