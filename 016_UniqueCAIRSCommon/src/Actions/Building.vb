' Declares four action-key classes (Building, BuildingType, AttachFileType and TerminalType), each
' building its keys from its class name, ActionDelim and a shared verb constant. The IActionBasic
' properties hand those keys out, so callers can read them through the interface without knowing
' the concrete class. GetAllActions builds a fresh Hashtable on each call. It first lets
' AddBasic.AddBasicActionsToHashTable register the basic set for the instance. Building then adds
' its list variants, with Before, During and After phases, when includeSubActions is True. The
' classes hold no instance state and every key is a compile-time constant, so each instance of a
' class yields the same keys.
Option Strict On
Option Explicit On
Option Infer On

Imports Unique.CoreBase.ActionBase

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase.ActionBase
Imports Unique.Utilities.DotNet
Imports Unique.Utilities.Excel
Imports System.Data.SqlClient
Imports Unique.CoreBase.ActionBase.Display


Namespace Actions
''' <summary>
''' The only class in this file with list variants and a summary list key. Beyond the six basic keys
''' it also implements IActionSummaryList.
''' </summary>
Public Class Building
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSummaryList

    ''' <summary>
    ''' ClassName is the first segment of every key below, so changing it changes all of them at
    ''' compile time; any key string stored or compared elsewhere would then no longer match.
    ''' </summary>
    Public Const ClassName As String = "Building"

    ''' <summary>
    ''' Each basic key is ClassName, then ActionDelim, then the shared verb constant; for example,
    ''' Insert is "Building" &amp; ActionDelim &amp; ActionInsert.
    ''' </summary>
    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect
    ''' <summary>
    ''' Variant keys append a dot-prefixed suffix after the verb. For example, ListbySite is
    ''' "Building" &amp; ActionDelim &amp; ActionList &amp; ".BySite". Each variant starts with the
    ''' same text as List but is a distinct string, and the suffix text itself is part of the key.
    ''' </summary>
    Public Const ListSummary As String = ClassName & ActionDelim & ActionList & ".Summary"
    Public Const ListbySiteWithSiteNameDropdown As String = ClassName & ActionDelim & ActionList & ".BySiteWithSiteNameDropdown"
    Public Const ListbySite As String = ClassName & ActionDelim & ActionList & ".BySite"
    Public Const ListByConnectionService As String = ClassName & ActionDelim & ActionList & ".ByService"
    Public Const ListByConnectionServiceAllBuildings As String = ClassName & ActionDelim & ActionList & ".ByServiceAllBuildings"
    Public Const ListByTerminalAndFrame As String = ClassName & ActionDelim & ActionList & ".ByTerminalAndFrame"
    Public Const ListByConnectionPathRange As String = ClassName & ActionDelim & ActionList & ".ByConnectionPathRange"

#Region " IActionClass "
    ''' <summary>
    ''' These getters only return the constants above. The interface mapping lets code holding an
    ''' IActionBasic reference obtain the keys for this class.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionSummaryList "
    ''' <summary>
    ''' Returns the same string as the ListSummary constant, so a caller going through the interface
    ''' and one using the constant compare equal.
    ''' </summary>
    Public ReadOnly Property ListSummaryKey() As String Implements ActionBase.IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' Built from Me.GetType.Name, the runtime type name, not from the ClassName constant, so a
    ''' derived type would report its own name. The display formatting is left to
    ''' StringManip.FormatVariableNameForDisplay.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' A new Hashtable is created on every call, so a caller may change the returned table without
    ''' affecting later calls.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        ' The basic set is registered first, with the instance and the flag passed through
        ' unchanged; which entries it adds is decided by AddBasic.
        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)
        ' When the flag is False, none of the variants below are registered, including
        ' ListSummary, even though ListSummaryKey still returns that key.
        If includeSubActions Then
            ' Each variant is registered with all three Execute phases, listed in the order
            ' Before, During, After.
            AddBasic.AddActionToHashTable(dctActions, ListSummary, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListbySiteWithSiteNameDropdown, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListbySite, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListByConnectionService, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListByConnectionServiceAllBuildings, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListByTerminalAndFrame, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListByConnectionPathRange, New Execute() {Execute.Before, Execute.During, Execute.After})
        End If

        Return dctActions
    End Function

End Class

''' <summary>
''' Same shape as Building but with only the six basic keys: no summary list and no variants of its
''' own.
''' </summary>
Public Class BuildingType
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Prefix for this class's keys; for example, Update is "BuildingType" &amp; ActionDelim &amp;
    ''' ActionUpdate.
    ''' </summary>
    Public Const ClassName As String = "BuildingType"

    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

#Region " IActionClass "
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' Me.GetType.Name here gives "BuildingType" before formatting, which happens to equal
    ''' ClassName but is not read from it.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' includeSubActions only reaches the helper; this class registers nothing itself, so the
    ''' table's contents depend on AddBasic alone.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        Return dctActions
    End Function

End Class

''' <summary>
''' Follows the BuildingType pattern for attach-file types: six basic keys and no variants.
''' </summary>
Public Class AttachFileType
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Every key of this class starts with "AttachFileType" &amp; ActionDelim.
    ''' </summary>
    Public Const ClassName As String = "AttachFileType"
    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

#Region " IActionClass "
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The result comes entirely from AddBasic.AddBasicActionsToHashTable, in a new table per call.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        Return dctActions
    End Function

End Class

''' <summary>
''' Follows the same six-key pattern for terminal types, with no variants.
''' </summary>
Public Class TerminalType
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "TerminalType"

    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

#Region " IActionClass "
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' The group name follows the runtime type, so it stays in step with the class name if the
    ''' class is renamed, while ClassName would not.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' No sub-actions are added here, whatever the value of includeSubActions.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        Return dctActions
    End Function

End Class
End Namespace
