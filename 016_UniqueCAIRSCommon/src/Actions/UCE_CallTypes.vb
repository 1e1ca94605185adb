' Lists the action keys for call types, adding a filter-dropdown list action on top of the six
' basic ones. The basic key properties return literal constants, and GetAllActions has AddBasic
' add them to a new table. When sub-actions are requested it then adds the FilterDropdownList key
' with three Execute values. The group name comes from fixed text, not from the type name.
Option Explicit On 
Option Strict On

Imports System.Collections

Namespace Actions
	''' -----------------------------------------------------------------------------
	''' Class:	UCE_CallTypes
	''' 
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Actions available for entities of type UCE_CallTypes.
	''' </summary>
	''' -----------------------------------------------------------------------------
	Public Class UCE_CallTypes
		Implements Unique.CoreBase.ActionBase.IActionClass
		Implements Unique.CoreBase.ActionBase.IActionBasic

		''' <summary>
		''' The keys below are typed out as literals rather than built from this constant, so they
		''' stay unchanged if it is edited; today Insert equals ClassName &amp; ".INSERT".
		''' </summary>
		Public Const ClassName As String = "UCE_CallTypes"

#Region "Action keys"
		Public Const Insert As String = "UCE_CallTypes.INSERT"
		Public Const InsertBegin As String = "UCE_CallTypes.INSERT.BEGIN"
		Public Const Update As String = "UCE_CallTypes.UPDATE"
		Public Const Delete As String = "UCE_CallTypes.DELETE"
		Public Const List As String = "UCE_CallTypes.LIST"
		Public Const [Select] As String = "UCE_CallTypes.SELECT"
		''' <summary>
		''' Extends the List key: "UCE_CallTypes.LIST" followed by ".FilterDropdown".
		''' </summary>
		Public Const FilterDropdownList As String = "UCE_CallTypes.LIST.FilterDropdown"
#End Region

#Region " IActionBasic implementation "
        ''' <summary>
        ''' Each key property returns its same-named constant; InsertBeginKey returns
        ''' "UCE_CallTypes.INSERT.BEGIN".
        ''' </summary>
        Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Passes the fixed text "Call_Type" instead of the type name, so this group name
                ' does not follow ClassName or the runtime type.
                Return Utilities.StringManip.FormatVariableNameForDisplay("Call_Type")
            End Get
        End Property


#End Region

#Region " Implementation of IActionClass interface. "

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
            Dim collActions As Hashtable = New Hashtable
            AddBasic.AddBasicActionsToHashTable(collActions, Me, includeSubActions)
            If includeSubActions Then
                ' Added only when includeSubActions is True and after the basic keys, with the
                ' Execute values Web, WinForms and Service given for this key.
                AddBasic.AddActionToHashTable(collActions, FilterDropdownList, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})
            End If

            ' The table is built anew on each call, so the sub-action never carries over from a
            ' call where the flag was True.
            Return collActions
        End Function
#End Region
    End Class
End Namespace
