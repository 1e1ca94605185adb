' Builds the action-key strings for connection groups and connection types, and hands them out
' through interface properties and a per-call table. Each key is the class's ClassName,
' ActionDelim and a verb constant joined at compile time, sometimes with a dotted suffix. Callers
' read single keys through the IActionBasic properties, or collect them all with GetAllActions,
' which returns a new Hashtable on every call. ConnectionGroup also implements
' IActionSiteAssociation: it supplies two site-association keys and a schema object that it
' creates once per instance and then reuses. ConnectionType carries only the six basic keys.
Option Strict On
Option Explicit On
Option Infer On


Imports Unique.CoreBase.ActionBase

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase.ActionBase
Imports Unique.Utilities.DotNet
Imports System.Data.SqlClient
Imports Unique.CoreBase.ActionBase.Display

Imports Unique.DTO


Namespace Actions
''' <summary>
''' Action keys for connection groups. Through IActionSiteAssociation it also supplies
''' site-association keys and their schema.
''' </summary>
Public Class ConnectionGroup
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSiteAssociation

    ''' <summary>
    ''' ClassName is the prefix of every key in this class, so renaming it changes every key string
    ''' the class hands out.
    ''' </summary>
    Public Const ClassName As String = "ConnectionGroup"

    ''' <summary>
    ''' Each basic key joins three constants, e.g. Insert is "ConnectionGroup" &amp; ActionDelim
    ''' &amp; ActionInsert; because they are Const, ActionDelim and the verb values must also be
    ''' compile-time constants.
    ''' </summary>
    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

    ''' <summary>
    ''' These two use the literal verb segments "SelectSiteAssoc" and "UpdateSiteAssoc" rather than
    ''' a shared verb constant with a suffix.
    ''' </summary>
    Public Const SelectSiteAssoc As String = ClassName & ActionDelim & "SelectSiteAssoc"
    Public Const UpdateSiteAssoc As String = ClassName & ActionDelim & "UpdateSiteAssoc"

    ''' <summary>
    ''' Stays Nothing until SiteAssociationSchema is first read.
    ''' </summary>
    Private m_schSiteAssoc As Schema.Interfaces.IClsSiteAssociationSchema

    ''' <summary>
    ''' Sub-action keys append a dotted suffix to a basic key, so ListByBuildingService is the List
    ''' key followed by ".ByBuildingService" and never equals List itself.
    ''' </summary>
    Public Const ListByBuildingService As String = ClassName & ActionDelim & ActionList & ".ByBuildingService"
    ''' <summary>
    ''' Built on the Delete verb, so this key shares the Delete key's prefix.
    ''' </summary>
    Public Const MergeConnectionsBySite As String = ClassName & ActionDelim & ActionDelete & ".MergeConnectionsBySite"
    ''' <summary>
    ''' The key suffix is ".ByName"; the string, not the constant's name, is what goes into the
    ''' table.
    ''' </summary>
    Public Const ListBasic As String = ClassName & ActionDelim & ActionList & ".ByName"
    ''' <summary>
    ''' Like ListBasic, these two extend the List key; only their suffixes keep them apart.
    ''' </summary>
    Public Const HasCrossImportDetail As String = ClassName & ActionDelim & ActionList & ".HasCrossImportDetail"
    Public Const ListConnectionGroupFillPercentage As String = ClassName & ActionDelim & ActionList & ".ConnectionGroupFillPercentage"

#Region " IActionClass "
    ''' <summary>
    ''' Returns the matching constant with no state involved; the other five key properties follow
    ''' the same pattern.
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

#Region " IActionSiteAssociation "
    ''' <summary>
    ''' Creates the schema object on first read and returns that same instance afterwards for this
    ''' object.
    ''' </summary>
    Public ReadOnly Property SiteAssociationSchema() As Schema.Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
        Get
            If m_schSiteAssoc Is Nothing Then
                ' The created object is held through the IClsSiteAssociationSchema interface, so
                ' under Option Strict the ConnectionGroupSiteAssoc.SchemaName type must implement
                ' it for this assignment to compile.
                m_schSiteAssoc = New DTO.Table.ConnectionGroupSiteAssoc.SchemaName
            End If
            Return m_schSiteAssoc
        End Get
    End Property

    ''' <summary>
    ''' These two properties expose the SelectSiteAssoc and UpdateSiteAssoc constants to code that
    ''' works through IActionSiteAssociation rather than this class.
    ''' </summary>
    Public ReadOnly Property SelectSiteAssociationKey() As String Implements IActionSiteAssociation.SelectSiteAssociationKey
        Get
            Return SelectSiteAssoc
        End Get
    End Property

    Public ReadOnly Property UpdateSiteAssociationKey() As String Implements IActionSiteAssociation.UpdateSiteAssociationKey
        Get
            Return UpdateSiteAssoc
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' The name comes from the runtime type through Me.GetType.Name, not from ClassName, so a
    ''' subclass would report its own type name here.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a new table on each call. The basic keys and site-association keys are always added;
    ''' the five list and merge keys only when includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        ' A new table on each call means a caller can change the result without affecting what
        ' later calls return.
        Dim dctActions As New Hashtable

        ' The flag is passed on to the helper as well as tested below.
        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)
        ' Runs whatever includeSubActions is, so the site-association keys are present even in the
        ' basic list.
        AddAssoc.AddSiteAssocActionsToHashTable(dctActions, Me)
        If includeSubActions Then
            ' Each of the five extra keys is registered with all three Execute phases: Before,
            ' During and After, in that order.
            AddBasic.AddActionToHashTable(dctActions, ListByBuildingService, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, MergeConnectionsBySite, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListBasic, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, HasCrossImportDetail, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ListConnectionGroupFillPercentage, New Execute() {Execute.Before, Execute.During, Execute.After})
        End If

        Return dctActions
    End Function

End Class

''' <summary>
''' Action keys for connection types: the six basic operations only.
''' </summary>
Public Class ConnectionType
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' The separate prefix keeps this class's keys apart from ConnectionGroup's, even though both
    ''' use the same verb constants, e.g. ConnectionType.Insert differs from ConnectionGroup.Insert.
    ''' </summary>
    Public Const ClassName As String = "ConnectionType"

    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

#Region " IActionClass "
    ''' <summary>
    ''' Like ConnectionGroup, each key property returns its constant unchanged.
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

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' Derived from the runtime type name, so it follows the class name rather than the ClassName
    ''' constant.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a new table on each call holding only what AddBasicActionsToHashTable adds. Nothing
    ''' else is tested or added here; includeSubActions is only passed on.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        Return dctActions
    End Function

End Class
End Namespace
