' Supplies the action keys for control number billing associations and also implements
' IActionControlNumberAssociation, which adds a schema accessor to the usual key properties. The
' key properties return the class's constants. GetAllActions builds a new Hashtable that AddBasic
' fills from this instance. DisplayList is cached on first use, but the schema property builds a
' new object on every read.
Imports System.Collections
Imports Unique.CoreBase.ActionBase

Namespace Actions

    Public Class CtrlNumBillingAssociation
        Implements IActionClass, IActionBasic, IActionControlNumberAssociation

        Public Const ClassName As String = "CtrlNumBillingAssociation"

        ''' <summary>
        ''' Keys are ClassName.VERB. For example, Delete is CtrlNumBillingAssociation.DELETE.
        ''' Because ClassName is fixed text, renaming the class does not change these keys.
        ''' </summary>
        Public Const Insert As String = "CtrlNumBillingAssociation.INSERT"
        ''' <summary>
        ''' INSERT.BEGIN is a longer, distinct string from Insert, so both can sit in the same
        ''' action table.
        ''' </summary>
        Public Const InsertBegin As String = "CtrlNumBillingAssociation.INSERT.BEGIN"
        Public Const Update As String = "CtrlNumBillingAssociation.UPDATE"
        Public Const Delete As String = "CtrlNumBillingAssociation.DELETE"
        Public Const List As String = "CtrlNumBillingAssociation.LIST"
        Public Const [Select] As String = "CtrlNumBillingAssociation.SELECT"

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
                ' The group name comes from the runtime type name, unlike the keys, which come
                ' from the ClassName constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Private m_displayList As Display.Keys.CtrlNumBillingAssociation.DisplayList

        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table on each call, so one caller's changes do not carry over to another.
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then

            End If

            Return hstActions

        End Function

        Public ReadOnly Property DisplayList() As Display.Keys.CtrlNumBillingAssociation.DisplayList
            Get
                ' Lazy creation: the DisplayList exists only after the first read, and later reads
                ' return the same object.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.CtrlNumBillingAssociation.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

        ''' <summary>
        ''' Gives callers this group's control number billing schema through the interface type
        ''' IClsControlNumberBillingSchema.
        ''' </summary>
        Public ReadOnly Property ControlNumberBillingAssociationSchema() As Common.Schema.IClsControlNumberBillingSchema _
            Implements IActionControlNumberAssociation.ControlNumberBillingAssociationSchema
            Get
                ' Not cached. Every read returns a new ControlNumberBillingAssoc, so two reads
                ' never share state.
                Return New Schema.ControlNumberBillingAssoc
            End Get
        End Property

    End Class

End Namespace
