' Holds the action keys for UCE_CustomActions: the six basic ones plus four sub-actions filed
' under the Update key. The key properties return the literal basic constants. GetAllActions has
' AddBasic fill a new table and, when sub-actions are requested, adds the four extra keys one
' after another, each with the same three Execute values.
Option Explicit On 
Option Strict On

Imports System.Collections

Namespace Actions
Public Class UCE_CustomActions
    Implements Unique.CoreBase.ActionBase.IActionClass
    Implements Unique.CoreBase.ActionBase.IActionBasic


    ''' <summary>
    ''' The keys below are literals, not built from this constant, so a change here does not reach
    ''' them; they currently start with the same text.
    ''' </summary>
    Public Const ClassName As String = "UCE_CustomActions"

#Region "Action keys"
    Public Const Insert As String = "UCE_CustomActions.INSERT"
    Public Const InsertBegin As String = "UCE_CustomActions.INSERT.BEGIN"
    Public Const Update As String = "UCE_CustomActions.UPDATE"
    Public Const Delete As String = "UCE_CustomActions.DELETE"

    Public Const List As String = "UCE_CustomActions.LIST"
    Public Const [Select] As String = "UCE_CustomActions.SELECT"

    ''' <summary>
    ''' All four sub-action keys extend "UCE_CustomActions.UPDATE". This key shares its suffix with
    ''' the one in UCE_DialCodes, but the prefixes differ, so
    ''' "UCE_CustomActions.UPDATE.SAVENEWDIALCODESASSOC" and
    ''' "UCE_DialCodes.UPDATE.SAVENEWDIALCODESASSOC" are distinct keys.
    ''' </summary>
    Public Const SaveNewDialCodesAssoc As String = "UCE_CustomActions.UPDATE.SAVENEWDIALCODESASSOC"
    Public Const SaveNewCallPricingGroupAssoc As String = "UCE_CustomActions.UPDATE.SAVENEWCALLPRICINGGROUPASSOC"
    ''' <summary>
    ''' Suffix case is kept as written: ".ImportDSSData" and ".ImportUPTData" are mixed case, while
    ''' the two keys above are upper case.
    ''' </summary>
    Public Const ImportDSSData As String = "UCE_CustomActions.UPDATE.ImportDSSData"
    Public Const ImportUPTData As String = "UCE_CustomActions.UPDATE.ImportUPTData"

#End Region

    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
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

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            ' Formats the runtime type name; it matches ClassName for this class.
            Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
        End Get
    End Property


    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


        ' Created with the default comparer, so string keys in this table match only with exact
        ' case; "UPDATE.ImportDSSData" differs from "UPDATE.IMPORTDSSDATA".
        Dim coll As Hashtable = New Hashtable
        AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
        If includeSubActions Then
            ' Runs only when includeSubActions is True and after the basic keys; the four keys are
            ' distinct, and each gets Web, WinForms and Service as its Execute values.
            AddBasic.AddActionToHashTable(coll, SaveNewDialCodesAssoc, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})
            AddBasic.AddActionToHashTable(coll, SaveNewCallPricingGroupAssoc, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})
            AddBasic.AddActionToHashTable(coll, ImportDSSData, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})
            AddBasic.AddActionToHashTable(coll, ImportUPTData, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})
        End If
        Return coll

    End Function


End Class
End Namespace
