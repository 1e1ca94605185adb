' Defines the keys for a billing equipment-and-service summary, which supports listing only. The
' plain list key goes through the basic-action interface. The summary list key is exposed through
' the summary-list interface and is added to GetAllActions only when sub-actions are requested. A
' display-key object is cached per instance for user controls.
#Region "Imports"
Imports Unique.CoreBase
#End Region

Namespace Actions
    Public Class BillingEquipmentAndServiceSummary
        Implements ActionBase.IActionClass
        Implements ActionBase.IActionBasic
        Implements IActionSummaryList

#Region "Public Constants"

        ''' <summary>
        ''' Prefix for both keys below.
        ''' </summary>
        Public Const ClassName As String = "BillingEquipmentAndServiceSummary"
        ''' <summary>
        ''' The summary key extends the List key: "BillingEquipmentAndServiceSummary.LIST.Summary".
        ''' </summary>
        Public Const ListSummary As String = ClassName & ".LIST.Summary"
        Public Const List As String = ClassName & ".LIST"

#End Region
#Region "Implement Interfaces"

#Region "IActionBasic"

#Region "IActionSummaryList"

        ''' <summary>
        ''' Exposes ListSummary through IActionSummaryList, so it can be reached through that
        ''' interface as well as through the constant.
        ''' </summary>
        Public ReadOnly Property ListSummaryKey() As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property

#End Region

        ''' <summary>
        ''' Only listing is supported: delete, insert-begin, insert, select and update all return
        ''' String.Empty.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
            Get
                Return String.Empty
            End Get
        End Property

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
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

#End Region
#Region "IActionClass"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                ' Uses the runtime type name, which is independent of the ClassName literal.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            AddBasic.AddBasicActionsToHashTable(h, Me, includeSubActions)

            ' ListSummary joins the table only when sub-actions are requested, with the same three
            ' Execute values that the other shown classes use for their extra keys.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(h, ListSummary, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If

            Return h
        End Function

#End Region

#End Region
#Region "Get Action Objects For UserControls"

#Region "DisplayList"

        ''' <summary>
        ''' Backing field for DisplayList; Nothing until the first read.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingEquipmentAndServiceSummary.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.BillingEquipmentAndServiceSummary.DisplayList
            Get
                ' The first read constructs the object, and every later read on this instance
                ' returns the same one.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingEquipmentAndServiceSummary.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

#End Region

#End Region

    End Class
End Namespace
