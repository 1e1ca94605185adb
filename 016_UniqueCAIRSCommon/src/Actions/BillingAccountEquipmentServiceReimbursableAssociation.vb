' Supplies action keys for associations between billing accounts and reimbursable equipment
' services. Update, delete, list and select are supported, and both insert keys come back empty
' through the basic-action interface. GetAllActions fills its table only through the shared
' helper. A display-key object is cached per instance for user controls.
Imports Unique.CoreBase

Namespace Actions
    Public Class BillingAccountEquipmentServiceReimbursableAssociation
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Each key is this prefix plus a verb; for example, Select gives
        ''' "BillingAccountEquipmentServiceReimbursableAssociation.SELECT".
        ''' </summary>
        Public Const ClassName As String = "BillingAccountEquipmentServiceReimbursableAssociation"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

        Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ''' <summary>
        ''' With no Insert or InsertBegin constant, this property and InsertKey return String.Empty.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

#End Region
#Region "IActionClass"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                ' Derived from Me.GetType.Name at run time, so it does not depend on the ClassName
                ' literal.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' This instance and the flag go to the shared helper, which is the only source of
            ' entries in the returned table.
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            If includeSubActions Then

            End If
            Return h
        End Function

#End Region

#End Region
#Region "Get Action Objects For UserControls"

#Region "DisplayList"

        ''' <summary>
        ''' Holds the cached DisplayList; Nothing until the first read of the property.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingAccountEquipmentServiceReimbursableAssociation.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.BillingAccountEquipmentServiceReimbursableAssociation.DisplayList
            Get
                ' Lazy creation: the first read constructs the object, and later reads on the same
                ' instance return that same object rather than a new one.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingAccountEquipmentServiceReimbursableAssociation.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

#End Region

#End Region

    End Class
End Namespace
