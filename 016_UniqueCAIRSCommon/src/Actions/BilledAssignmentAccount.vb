' Defines the billed assignment account action keys: the six basic keys exposed through the action
' interface, and eight more keys built by appending a name to the LIST or DELETE key.
' GetAllActions first lets the shared helper add the basic entries for this instance. Only when
' sub-actions are requested does it then register each extra key with Local, Remote and Web
' execution.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports System.Drawing
Imports Infragistics.Win

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ModuleBase
Imports Unique.CoreBase.PropertyBase
Imports Unique.Cairs.APIBase
Imports Unique.CAIRS.Common.EntityFilterBase
Imports Unique.CAIRS.Common.Entities
Imports Unique.Meta

Imports Unique.CAIRS.Common.Display.Keys

Namespace Actions

    ''' <summary>
    ''' Action keys for billed assignment accounts: the six basic keys plus extra keys nested under
    ''' LIST or DELETE.
    ''' </summary>
    Public Class BilledAssignmentAccount
        Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic


        ''' <summary>
        ''' Root of every key here, so renaming this constant renames every action string, including
        ''' the keys nested under LIST and DELETE.
        ''' </summary>
        Public Const ClassName As String = "BilledAssignmentAccount"

#Region "Action Key Constants"

        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' Built on Insert rather than on ClassName, giving "BilledAssignmentAccount.INSERT.BEGIN".
        ''' </summary>
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Each of these chains on List, for example "BilledAssignmentAccount.LIST.GetDropdown".
        ''' ResolveNewRowValues also sits under LIST.
        ''' </summary>
        Public Const GetDropdown As String = List & ".GetDropdown"
        Public Const GetBilledAssignmentGuidThruSetMain As String = List & ".GetBilledAssignmentGuidThruSetMain"
        Public Const GetBilledAssignmentGuidThruCircuit As String = List & ".GetBilledAssignmentGuidThruCircuit"
        Public Const GetCircuitRecord As String = List & ".GetCircuitRecord"
        ''' <summary>
        ''' Unlike the Get keys, these two drop the List prefix in the string: the constant is
        ''' ListUnassigned but the value is "BilledAssignmentAccount.LIST.Unassigned". Search for
        ''' the string, not the constant name, when tracing where it is used.
        ''' </summary>
        Public Const ListUnassigned As String = List & ".Unassigned"
        Public Const ListCallNumber As String = List & ".CallNumber"
        Public Const ResolveNewRowValues As String = List & ".ResolveNewRowValues"
        ''' <summary>
        ''' Nested under Delete, not List, giving
        ''' "BilledAssignmentAccount.DELETE.TryFixOverlappingRecords".
        ''' </summary>
        Public Const TryFixOverlappingRecords As String = Delete & ".TryFixOverlappingRecords"

#End Region

#Region "IAction interface properties and methods"

        ''' <summary>
        ''' The interface properties map one to one onto the basic constants, so generic callers get
        ''' the same strings as code that uses the constants directly.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Derived from the runtime type name through the formatting helper, not from ClassName, so
        ''' the two could differ in a subclass.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' A new table is made on each call; when includeSubActions is False only the helper's
            ' basic entries are present.
            Dim returnValue As New Hashtable

            AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

            ' Every extra key declared above is registered here, each for Local, Remote and Web. A
            ' new constant is returned by this method only once it is added here too.
            If includeSubActions Then
                ' A Hashtable keeps no order, so the grouping of the registrations below is only
                ' for reading and does not affect the result.
                AddBasic.AddActionToHashTable(returnValue, Me.GetDropdown, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBilledAssignmentGuidThruSetMain, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetBilledAssignmentGuidThruCircuit, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.GetCircuitRecord, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                AddBasic.AddActionToHashTable(returnValue, Me.ListUnassigned, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.ListCallNumber, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                ' Registered with the same three modes as the LIST keys, even though its string
                ' sits under DELETE.
                AddBasic.AddActionToHashTable(returnValue, Me.TryFixOverlappingRecords, New Execute() {Execute.Local, Execute.Remote, Execute.Web})

                ' Declared last among the LIST keys and registered last, with the same Local,
                ' Remote and Web modes as the others.
                AddBasic.AddActionToHashTable(returnValue, Me.ResolveNewRowValues, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
            End If

            Return returnValue
        End Function

#End Region


    End Class

End Namespace
