' Defines the six string keys for workflow component association actions and exposes them through
' the IActionBasic and IActionClass contracts. GetAllActions builds a fresh Hashtable and fills it
' only through AddBasic.AddBasicActionsToHashTable, passing this instance so the helper can reach
' the key properties. The class keeps no state of its own.
Imports Unique.CoreBase.ActionBase

Namespace Actions
    ''' <summary>
    ''' Action keys for workflow component associations: the six basic keys only, with no
    ''' sub-actions.
    ''' </summary>
    Public Class WorkFlowComponentAssociation
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' ClassName equals the type name and the prefix of every key below. ActionGroupName uses
        ''' the runtime type name, not this constant.
        ''' </summary>
        Public Const ClassName As String = "WorkFlowComponentAssociation"

        ''' <summary>
        ''' Const strings are copied into referencing assemblies at build time, so changing one
        ''' needs those assemblies rebuilt.
        ''' </summary>
        Public Const Insert As String = "WorkFlowComponentAssociation.INSERT"
        ''' <summary>
        ''' InsertBegin is Insert with ".BEGIN" appended, so it shares Insert's prefix. Key checks
        ''' need whole-string equality to keep the two apart.
        ''' </summary>
        Public Const InsertBegin As String = "WorkFlowComponentAssociation.INSERT.BEGIN"

        Public Const Update As String = "WorkFlowComponentAssociation.UPDATE"
        Public Const Delete As String = "WorkFlowComponentAssociation.DELETE"
        Public Const List As String = "WorkFlowComponentAssociation.LIST"
        Public Const [Select] As String = "WorkFlowComponentAssociation.SELECT"

#Region "IActionClass"
        ''' <summary>
        ''' Each key property returns its constant unchanged, so the IActionBasic values and the
        ''' public constants can never differ.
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
        ''' The group name is built from the runtime type name, so renaming this class changes the
        ''' name shown for the group.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Each call returns a new table, so callers may alter it freely without affecting later
        ''' calls.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' Adds nothing beyond what the basic helper adds for the given includeSubActions.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            ' The table holds only what the basic helper put in. This class registers no keys
            ' directly.
            Return allActions
        End Function
#End Region

    End Class
End Namespace
