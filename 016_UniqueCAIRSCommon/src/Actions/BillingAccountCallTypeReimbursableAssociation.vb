' Supplies action keys for associations between billing accounts and reimbursable call types.
' These associations support update, delete, list and select but not insert. The missing insert
' keys are reported as empty strings through the basic-action interface. A display-key object for
' user controls is created on first use and cached per instance.
Imports Unique.CoreBase

Namespace Actions
    Public Class BillingAccountCallTypeReimbursableAssociation
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for the four keys; for example, List is
        ''' "BillingAccountCallTypeReimbursableAssociation.LIST".
        ''' </summary>
        Public Const ClassName As String = "BillingAccountCallTypeReimbursableAssociation"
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
        ''' No insert constants exist in this class, so both insert properties return String.Empty
        ''' instead of a key.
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
                ' The display name follows the runtime type name, which would differ from
                ' ClassName if the class were renamed.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' The flag is passed through to the shared helper, and this class adds no keys of its
            ' own afterwards.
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
        ''' Backing field for DisplayList; it stays Nothing until the property is first read.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingAccountCallTypeReimbursableAssociation.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.BillingAccountCallTypeReimbursableAssociation.DisplayList
            Get
                ' Created on first access and reused afterwards, so repeated reads on one instance
                ' return the same object. Each instance of this action class gets its own
                ' DisplayList.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingAccountCallTypeReimbursableAssociation.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

#End Region

#End Region

    End Class
End Namespace
