' Defines two action-key classes, one for billing currencies and one for currency exchange rates,
' naming the operations other code can request on each entity. Each class holds its keys as string
' constants of the form class name, dot, verb, and exposes them through the IActionBasic
' properties. Each builds a fresh Hashtable of its actions by passing itself to the shared
' AddBasic helper. Each also creates one display-list key object on first use and caches it per
' instance; for exchange rates this is the by-billing-currency list.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Ado
Imports Unique.Utilities
Imports Unique.CUtil.Globals
Imports Unique.CUtil.Context
Imports Unique.CAIRS.Common.Globals

Namespace Actions

#Region "BillingCurrency.vb"
    ''' <summary>
    ''' Action keys for billing currencies; an instance is what GetAllActions hands to the AddBasic
    ''' helper, and it also owns the cached display-list keys.
    ''' </summary>
    Public Class BillingCurrency
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' Kept equal to the class name by hand, while ActionGroupName is derived from the runtime
        ''' type name, so renaming the class changes one but not the other.
        ''' </summary>
        Public Const ClassName As String = "BillingCurrency"

#Region "BasicActions"
        ''' <summary>
        ''' Every key is the class name followed by a dot and an upper-case verb, so the same verb
        ''' gives different keys per class, e.g. BillingCurrency.DELETE versus
        ''' CurrencyExchangeRate.DELETE.
        ''' </summary>
        Public Const Insert As String = "BillingCurrency.INSERT"
        ''' <summary>
        ''' The insert-begin key extends the insert key with .BEGIN rather than using a separate
        ''' verb.
        ''' </summary>
        Public Const InsertBegin As String = "BillingCurrency.INSERT.BEGIN"
        Public Const Update As String = "BillingCurrency.UPDATE"
        Public Const Delete As String = "BillingCurrency.DELETE"
        Public Const List As String = "BillingCurrency.LIST"
        Public Const [Select] As String = "BillingCurrency.SELECT"

#End Region 'BasicAction

        ''' <summary>
        ''' Each IActionBasic key property returns the matching constant, so code working through
        ''' the interface and code naming the constant directly get the same string.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Built from the runtime type name through FormatVariableNameForDisplay, not from
        ''' ClassName, so a derived class would report its own name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Builds a new table on every call, so callers may change the result without affecting
        ''' later calls; the helper receives this instance, which implements IActionBasic, together
        ''' with the sub-action flag.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass

        ''' <summary>
        ''' Stays Nothing until the DisplayList property is first read, then is reused for the life
        ''' of this instance.
        ''' </summary>
        Private m_displayList As Display.Keys.BillingCurrency.DisplayList
        Public ReadOnly Property DisplayList As CAIRS.Common.Display.Keys.BillingCurrency.DisplayList
            Get
                ' Only the first read creates the key object; every later read returns that same
                ' object.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.BillingCurrency.DisplayList
                End If
                Return m_displayList
            End Get
        End Property

    End Class
#End Region 'BillingCurrency.vb

#Region "CurrencyExchangeRate.vb"
    ''' <summary>
    ''' Same pattern as BillingCurrency with its own key prefix; only the type of the cached display
    ''' list differs.
    ''' </summary>
    Public Class CurrencyExchangeRate
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        Public Const ClassName As String = "CurrencyExchangeRate"

#Region "BasicActions"
        Public Const Insert As String = "CurrencyExchangeRate.INSERT"
        Public Const InsertBegin As String = "CurrencyExchangeRate.INSERT.BEGIN"
        Public Const Update As String = "CurrencyExchangeRate.UPDATE"
        Public Const Delete As String = "CurrencyExchangeRate.DELETE"
        Public Const List As String = "CurrencyExchangeRate.LIST"
        Public Const [Select] As String = "CurrencyExchangeRate.SELECT"

#End Region 'BasicAction

        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' ##Start SubActions
                ' ##End SubActions
            End If

            Return htbActions
        End Function

#End Region 'IActionClass

        ''' <summary>
        ''' Although the property is named DisplayList, it holds the by-billing-currency key type,
        ''' so callers get that list rather than a plain one.
        ''' </summary>
        Private m_displayList As Display.Keys.CurrencyExchangeRate.DisplayListByBillingCurrency
        Public ReadOnly Property DisplayList As CAIRS.Common.Display.Keys.CurrencyExchangeRate.DisplayListByBillingCurrency
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.CurrencyExchangeRate.DisplayListByBillingCurrency
                End If
                Return m_displayList
            End Get
        End Property

    End Class
#End Region 'CurrencyExchangeRate.vb

End Namespace
