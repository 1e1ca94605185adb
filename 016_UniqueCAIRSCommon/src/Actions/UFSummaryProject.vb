' Defines the action keys for UF summary projects. These cover all basic operations, site
' association select and update, and three list actions: one loads site associations and two query
' financial summaries within a range. Besides IActionClass and IActionBasic, the class implements
' IActionSiteAssociation, whose schema is created lazily from the UFSummaryProjectSiteAssoc schema
' name type. GetAllActions fills a new Hashtable in three steps: the basic actions first, then the
' site association actions through AddAssoc regardless of the flag, and finally the three list
' actions when sub-actions are requested. The display list is also lazily cached.
Imports Unique.Cairs.DtoEnum
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions
Partial Public Class UFSummaryProject
    Implements IActionClass
    Implements IActionBasic
    Implements IActionSiteAssociation

    Public Const ClassName As String = "UFSummaryProject"

    Public Const Insert As String = "UFSummaryProject.INSERT"
    Public Const InsertBegin As String = "UFSummaryProject.INSERT.BEGIN"
    Public Const Update As String = "UFSummaryProject.UPDATE"
    Public Const Delete As String = "UFSummaryProject.DELETE"
    Public Const List As String = "UFSummaryProject.LIST"
    Public Const [Select] As String = "UFSummaryProject.SELECT"

    ''' <summary>
    ''' Cached site association schema. It stays Nothing until SiteAssociationSchema is first read.
    ''' </summary>
    Private m_schSiteAssoc As Schema.Interfaces.IClsSiteAssociationSchema
    ''' <summary>
    ''' Unlike the other keys, these two have no operation segment such as SELECT or UPDATE. They
    ''' are exposed through the IActionSiteAssociation key properties.
    ''' </summary>
    Public Const SelectSiteAssoc As String = "UFSummaryProject.SelectSiteAssoc"
    Public Const UpdateSiteAssoc As String = "UFSummaryProject.UpdateSiteAssoc"

    #Region " Special Builder Actions "

    Public Const GetTableFinancialSummaryInTheRange As String = "UFSummaryProject.LIST.GetTableFinancialSummaryInTheRange"
    Public Const GetCountAndSumFSummaryInTheRange As String = "UFSummaryProject.LIST.GetCountAndSumFSummaryInTheRange"
    ''' <summary>
    ''' Spelled in upper case, unlike the other qualifiers. The Hashtable from GetAllActions uses
    ''' default, case-sensitive key comparison, so callers must use this constant rather than
    ''' retyping the string.
    ''' </summary>
    Public Const LoadSiteAssoc As String = "UFSummaryProject.LIST.LOADSITEASSOC"

    #End Region

#Region "IActionClass Implementation"

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property SiteAssociationSchema() As Schema.Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
        Get
            If m_schSiteAssoc Is Nothing Then
                ' Creates the schema object on first access; every later read returns that same
                ' instance.
                m_schSiteAssoc = New Unique.DTO.Table.UFSummaryProjectSiteAssoc.SchemaName
            End If
            Return m_schSiteAssoc
        End Get
    End Property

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

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            ' The runtime type name is formatted, so a subclass would report its own name.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim tHash As New System.Collections.Hashtable

        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)
        ' AddAssoc receives the table on every call, not only when includeSubActions is True.
        AddAssoc.AddSiteAssocActionsToHashTable(tHash, Me)

        If includeSubActions Then
            ' Added only when sub-actions are requested. Each runs a stored procedure and then
            ' populates objects and their children.
            AddBasic.AddActionToHashTable(tHash, UFSummaryProject.LoadSiteAssoc, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, UFSummaryProject.GetTableFinancialSummaryInTheRange, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, UFSummaryProject.GetCountAndSumFSummaryInTheRange, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
        End If

        Return tHash
    End Function

    Private m_displayList As Display.Keys.UFSummaryProject.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.UFSummaryProject.DisplayList
        Get
            ' Built once per instance on first read and returned unchanged afterwards.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.UFSummaryProject.DisplayList
            End If
            Return m_displayList
        End Get
    End Property

#End Region


End Class
End Namespace
