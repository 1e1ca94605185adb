' Declares the action keys for dial codes: the six basic keys plus one association sub-action
' under Update. The key properties return literal constants. GetAllActions has AddBasic put the
' basic set into a new table and adds SaveNewDialCodesAssoc only when sub-actions are requested.
Option Explicit On 
Option Strict On

Imports System.Collections

Namespace Actions
''' -----------------------------------------------------------------------------
''' Namespace:  Unique.CAIRS.Common.Actions
''' Class:      UCE_DialCodes
''' -----------------------------------------------------------------------------
''' <summary>
''' Actions available for entities of type UCE_DialCodes.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class UCE_DialCodes
    Implements Unique.CoreBase.ActionBase.IActionClass
    Implements Unique.CoreBase.ActionBase.IActionBasic

    ''' <summary>
    ''' Written out separately from the literal keys below, so editing it does not rename them; both
    ''' start "UCE_DialCodes" today.
    ''' </summary>
    Public Const ClassName As String = "UCE_DialCodes"

#Region "Action keys"
    Public Const Insert As String = "UCE_DialCodes.INSERT"
    Public Const InsertBegin As String = "UCE_DialCodes.INSERT.BEGIN"
    Public Const Update As String = "UCE_DialCodes.UPDATE"
    Public Const Delete As String = "UCE_DialCodes.DELETE"

    Public Const List As String = "UCE_DialCodes.LIST"
    Public Const [Select] As String = "UCE_DialCodes.SELECT"
    ''' <summary>
    ''' Extends the Update key "UCE_DialCodes.UPDATE". It uses the same suffix as the
    ''' UCE_CustomActions key but is a different string because the prefix differs.
    ''' </summary>
    Public Const SaveNewDialCodesAssoc As String = "UCE_DialCodes.UPDATE.SAVENEWDIALCODESASSOC"
#End Region

#Region "IActionBasic Bahviors Implementation"

    ''' <summary>
    ''' Each of the six key properties returns its same-named constant.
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
            ' Formats the runtime type name, equal to ClassName here.
            Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
        End Get
    End Property

#End Region

#Region " Implementation of IActionClass interface. "

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions


        ' A new table on each call, so results from separate calls never share entries.
        Dim coll As Hashtable = New Hashtable
        AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
        If includeSubActions Then
            ' Added after the basic keys and only when includeSubActions is True, with Web,
            ' WinForms and Service as its Execute values.
            AddBasic.AddActionToHashTable(coll, SaveNewDialCodesAssoc, New Execute() {Execute.Web, Execute.WinForms, Execute.Service})
        End If
        Return coll

    End Function


#End Region
End Class
End Namespace
