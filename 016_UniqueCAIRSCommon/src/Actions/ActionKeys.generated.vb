' Defines, per business entity, the dotted string keys that name the operations it offers, and
' reports them through the IActionBasic and IActionClass interfaces. Every key starts with the
' entity's ClassName, followed by an operation segment such as INSERT, UPDATE, DELETE, LIST or
' SELECT, and optionally a further segment that places a sub-action beneath that operation.
' Callers reach the keys in two ways: through the six key properties, which return String.Empty
' for operations an entity does not offer, or through GetAllActions. GetAllActions builds a fresh
' Hashtable with the shared AddBasicActionsToHashTable helper and then adds the entity's extra
' sub-action keys only when includeSubActions is True. Several entities also expose a DisplayList
' object from Display.Keys that is created on first read and reused after that.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase.AddBasic

Namespace Actions
''' <summary>
''' Offers all six basic operation keys, plus one extra key nested under INSERT that GetAllActions
''' registers only when sub-actions are requested.
''' </summary>
Public Class ConfiguredSetDevice
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Matches the type name and is the prefix of every other key in this class. ActionGroupName is
    ''' derived from the runtime type name instead, so renaming the class without editing these
    ''' strings makes the group name and the keys disagree.
    ''' </summary>
    Public Const ClassName As String = "ConfiguredSetDevice"
    ''' <summary>
    ''' Each key is ClassName &amp; "." &amp; an upper-case operation, and InsertBegin appends
    ''' ".BEGIN" to the Insert key, giving "ConfiguredSetDevice.INSERT.BEGIN". These are Const
    ''' values, so the compiler copies them into any assembly that references them, and changing one
    ''' here means rebuilding those assemblies too.
    ''' </summary>
    Public Const Insert As String = "ConfiguredSetDevice.INSERT"
    Public Const InsertBegin As String = "ConfiguredSetDevice.INSERT.BEGIN"
    Public Const Update As String = "ConfiguredSetDevice.UPDATE"
    Public Const Delete As String = "ConfiguredSetDevice.DELETE"
    Public Const List As String = "ConfiguredSetDevice.LIST"
    Public Const [Select] As String = "ConfiguredSetDevice.SELECT"
    ''' <summary>
    ''' Sub-action key built as the Insert key plus its own segment. No IActionBasic property
    ''' returns it; it only reaches callers through GetAllActions(True).
    ''' </summary>
    Public Const InsertWOComponentRec As String = "ConfiguredSetDevice.INSERT.InsertWOComponentRec"

#Region "Action Key"

    ''' <summary>
    ''' Each key property returns its matching constant, so code that only holds an IActionBasic
    ''' reference can read this entity's keys without knowing the concrete type.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    ''' <summary>
    ''' Reads the name from GetType() at run time rather than from ClassName. The class is not
    ''' NotInheritable, so an instance of a derived class would report the derived class's name
    ''' here.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' Returns a new Hashtable on every call, so a caller that edits the result does not affect
    ''' later calls. With includeSubActions False, the result holds only what the shared helper
    ''' adds. With True, it also holds InsertWOComponentRec.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        ' Passes this instance so the helper can reach the key properties above through the
        ' interface. It also passes the flag, which means the helper itself can react to
        ' includeSubActions.
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            ' Registers the sub-action key for all three Execute targets listed: Client, Server
            ' and Web. It is added after the basic keys, so those keys are already in the table
            ' when this entry is written.
            AddActionToHashTable(hstActions, InsertWOComponentRec, New Execute() {Execute.Client, Execute.Server, Execute.Web})
        End If

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Stays Nothing until DisplayList is first read. No other member of the class assigns it.
    ''' </summary>
    Private m_displayList As Display.Keys.ConfiguredSetDevice.DisplayList
    ''' <summary>
    ''' Creates the display key object for this entity the first time it is read, then returns that
    ''' same instance on every later read of this object.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.ConfiguredSetDevice.DisplayList
        Get
            ' The Nothing check is the only guard, so construction happens at most once per
            ' ConfiguredSetDevice instance once the field is set. Separate ConfiguredSetDevice
            ' instances each get their own DisplayList.
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.ConfiguredSetDevice.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Offers the same six basic keys as ConfiguredSetDevice but has no extra sub-action constant, so
''' GetAllActions returns only what the shared helper adds, whatever the flag is.
''' </summary>
Public Class ConfiguredSetButton
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Same key scheme as the other entities: ClassName, a dot, and the upper-case operation, with
    ''' ".BEGIN" under INSERT. For example, the Update key is "ConfiguredSetButton.UPDATE".
    ''' </summary>
    Public Const ClassName As String = "ConfiguredSetButton"
    Public Const Insert As String = "ConfiguredSetButton.INSERT"
    Public Const InsertBegin As String = "ConfiguredSetButton.INSERT.BEGIN"
    Public Const Update As String = "ConfiguredSetButton.UPDATE"
    Public Const Delete As String = "ConfiguredSetButton.DELETE"
    Public Const List As String = "ConfiguredSetButton.LIST"
    Public Const [Select] As String = "ConfiguredSetButton.SELECT"

#Region "Action Key"

    ''' <summary>
    ''' Every basic property here returns a real key; none falls back to String.Empty.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' The flag is forwarded to the shared helper, and the only extra handling is the conditional
    ''' block after it, which adds no entries.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
        End If

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Cached display key object, created by the property below on first use.
    ''' </summary>
    Private m_displayList As Display.Keys.ConfiguredSetButton.DisplayList
    ''' <summary>
    ''' Lazily built once per instance and then reused, following the same pattern as the other
    ''' entities that carry a display list.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.ConfiguredSetButton.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.ConfiguredSetButton.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Offers all six basic keys and has no DisplayList property. Its sub-action step is a private
''' method that GetAllActions calls only when sub-actions are requested.
''' </summary>
Public Class ConfiguredBaseSet
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Prefix shared by every key below. For example, List is "ConfiguredBaseSet.LIST" and
    ''' InsertBegin is "ConfiguredBaseSet.INSERT.BEGIN".
    ''' </summary>
    Public Const ClassName As String = "ConfiguredBaseSet"
    Public Const Insert As String = "ConfiguredBaseSet.INSERT"
    Public Const InsertBegin As String = "ConfiguredBaseSet.INSERT.BEGIN"
    Public Const Update As String = "ConfiguredBaseSet.UPDATE"
    Public Const Delete As String = "ConfiguredBaseSet.DELETE"
    Public Const List As String = "ConfiguredBaseSet.LIST"
    Public Const [Select] As String = "ConfiguredBaseSet.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' Fills the basic keys first and then hands the same table to GetSubActions, so anything that
    ''' method adds appears in the returned result.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            ' The Hashtable is a reference type, so GetSubActions changes the caller's table in
            ' place rather than returning a new one.
            GetSubActions(hstActions)
        End If
        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Private step reached only from GetAllActions with includeSubActions True. It receives the
    ''' table being built and does not return a value.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As Hashtable)
    End Sub

End Class

''' <summary>
''' Report entity with all six basic keys and no sub-action keys. Passing True to GetAllActions only
''' changes what the shared helper receives.
''' </summary>
Public Class StandardReport
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Keys follow ClassName &amp; "." &amp; operation. For example, Delete is
    ''' "StandardReport.DELETE" and InsertBegin nests as "StandardReport.INSERT.BEGIN".
    ''' </summary>
    Public Const ClassName As String = "StandardReport"
    Public Const Insert As String = "StandardReport.INSERT"
    Public Const InsertBegin As String = "StandardReport.INSERT.BEGIN"
    Public Const Update As String = "StandardReport.UPDATE"
    Public Const Delete As String = "StandardReport.DELETE"
    Public Const List As String = "StandardReport.LIST"
    Public Const [Select] As String = "StandardReport.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    ''' <summary>
    ''' The group label comes from the runtime type name "StandardReport", not from the ClassName
    ''' constant, although the two match today.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' No class-specific entries are added here, so the result is exactly the helper's output for
    ''' this instance and flag.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Backing field for the display key object of this report entity, Nothing until first read.
    ''' </summary>
    Private m_displayList As Display.Keys.StandardReport.DisplayList
    ''' <summary>
    ''' Built on first access and cached, so repeated reads return the same object for this
    ''' instance.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.StandardReport.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.StandardReport.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Same shape as StandardReport: six basic keys, no sub-action keys, and a lazily created
''' DisplayList from Display.Keys.StandardReportType.
''' </summary>
Public Class StandardReportType
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' All keys share the "StandardReportType." prefix, for example "StandardReportType.SELECT" for
    ''' Select.
    ''' </summary>
    Public Const ClassName As String = "StandardReportType"
    Public Const Insert As String = "StandardReportType.INSERT"
    Public Const InsertBegin As String = "StandardReportType.INSERT.BEGIN"
    Public Const Update As String = "StandardReportType.UPDATE"
    Public Const Delete As String = "StandardReportType.DELETE"
    Public Const List As String = "StandardReportType.LIST"
    Public Const [Select] As String = "StandardReportType.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' The result depends only on the shared helper, which receives this instance and the caller's
    ''' flag unchanged.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Holds the display key object once created; the property below is the only place it is
    ''' assigned.
    ''' </summary>
    Private m_displayList As Display.Keys.StandardReportType.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.StandardReportType.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.StandardReportType.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Six basic keys and a cached DisplayList from Display.Keys.StandardReportEmail, with no extra
''' sub-action keys.
''' </summary>
Public Class StandardReportEmail
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Keys take the form "StandardReportEmail.&lt;OPERATION&gt;", with InsertBegin written as
    ''' "StandardReportEmail.INSERT.BEGIN".
    ''' </summary>
    Public Const ClassName As String = "StandardReportEmail"
    Public Const Insert As String = "StandardReportEmail.INSERT"
    Public Const InsertBegin As String = "StandardReportEmail.INSERT.BEGIN"
    Public Const Update As String = "StandardReportEmail.UPDATE"
    Public Const Delete As String = "StandardReportEmail.DELETE"
    Public Const List As String = "StandardReportEmail.LIST"
    Public Const [Select] As String = "StandardReportEmail.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' Adds nothing beyond the shared helper's entries, so includeSubActions only matters to the
    ''' extent the helper uses it.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Created lazily by DisplayList and kept for the life of this instance.
    ''' </summary>
    Private m_displayList As Display.Keys.StandardReportEmail.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.StandardReportEmail.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.StandardReportEmail.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Six basic keys and a cached DisplayList from Display.Keys.StandardReportProcess, with no extra
''' sub-action keys.
''' </summary>
Public Class StandardReportProcess
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Every key starts with "StandardReportProcess.", for example "StandardReportProcess.UPDATE".
    ''' </summary>
    Public Const ClassName As String = "StandardReportProcess"
    Public Const Insert As String = "StandardReportProcess.INSERT"
    Public Const InsertBegin As String = "StandardReportProcess.INSERT.BEGIN"
    Public Const Update As String = "StandardReportProcess.UPDATE"
    Public Const Delete As String = "StandardReportProcess.DELETE"
    Public Const List As String = "StandardReportProcess.LIST"
    Public Const [Select] As String = "StandardReportProcess.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' A fresh table is built and filled solely by the shared helper on each call.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Display key object cache, filled the first time DisplayList is read.
    ''' </summary>
    Private m_displayList As Display.Keys.StandardReportProcess.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.StandardReportProcess.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.StandardReportProcess.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Six basic keys and a cached DisplayList from Display.Keys.StandardReportSchedule, with no extra
''' sub-action keys.
''' </summary>
Public Class StandardReportSchedule
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Keys follow the "StandardReportSchedule.&lt;OPERATION&gt;" pattern, with ".BEGIN" appended
    ''' under INSERT.
    ''' </summary>
    Public Const ClassName As String = "StandardReportSchedule"
    Public Const Insert As String = "StandardReportSchedule.INSERT"
    Public Const InsertBegin As String = "StandardReportSchedule.INSERT.BEGIN"
    Public Const Update As String = "StandardReportSchedule.UPDATE"
    Public Const Delete As String = "StandardReportSchedule.DELETE"
    Public Const List As String = "StandardReportSchedule.LIST"
    Public Const [Select] As String = "StandardReportSchedule.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' As with the other report entities, the returned table holds only the shared helper's
    ''' entries.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Cached display key object for schedules, created once on first access.
    ''' </summary>
    Private m_displayList As Display.Keys.StandardReportSchedule.DisplayList
    Public ReadOnly Property DisplayList() As Display.Keys.StandardReportSchedule.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.StandardReportSchedule.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Supports only Update and Select. The Delete, InsertBegin, Insert and List properties return
''' String.Empty, and one sub-action, GlobalReset, sits under UPDATE.
''' </summary>
Public Class SPMenuManagement
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Only the constants declared here exist, so code that needs an Insert or List key for this
    ''' entity has none to refer to.
    ''' </summary>
    Public Const ClassName As String = "SPMenuManagement"
    Public Const Update As String = "SPMenuManagement.UPDATE"
    Public Const [Select] As String = "SPMenuManagement.SELECT"
    ''' <summary>
    ''' Extends the Update key with a GlobalReset segment, giving a key beneath
    ''' "SPMenuManagement.UPDATE".
    ''' </summary>
    Public Const GlobalReset As String = "SPMenuManagement.UPDATE.GlobalReset"

#Region "Action Key"

    ''' <summary>
    ''' Returns String.Empty rather than Nothing for an operation this entity does not declare, so
    ''' callers always get a non-null string and can test it with String.IsNullOrEmpty.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' One of only two basic properties here that return a declared key; the other is UpdateKey.
    ''' </summary>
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' The helper receives an instance whose four unsupported key properties are empty strings.
    ''' With includeSubActions True, GlobalReset is then added for Client, Server and Web.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            ' Registered only under the flag, so a call with False never includes the GlobalReset
            ' key.
            AddActionToHashTable(hstActions, GlobalReset, New Execute() {Execute.Client, Execute.Server, Execute.Web})
        End If

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Cached display key object from Display.Keys.SPMenuManagement, Nothing until first read.
    ''' </summary>
    Private m_displayList As Display.Keys.SPMenuManagement.DisplayList
    ''' <summary>
    ''' Created on first access and reused afterwards, like the other display lists in this
    ''' namespace.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.SPMenuManagement.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.SPMenuManagement.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class

''' <summary>
''' Supports only Update and Select, with a single sub-action, Requirement, under UPDATE. It has no
''' DisplayList property.
''' </summary>
Public Class SubscriberPasswordRequirements
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "SubscriberPasswordRequirements"
    Public Const Update As String = "SubscriberPasswordRequirements.UPDATE"
    Public Const [Select] As String = "SubscriberPasswordRequirements.SELECT"
    ''' <summary>
    ''' Nested under the Update key, giving "SubscriberPasswordRequirements.UPDATE.Requirement". It
    ''' is returned only through GetAllActions(True).
    ''' </summary>
    Public Const Requirement As String = "SubscriberPasswordRequirements.UPDATE.Requirement"
#Region "Action Key"

    ''' <summary>
    ''' Empty string marks delete as not offered for this entity. InsertBeginKey, InsertKey and
    ''' ListKey below follow the same rule.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return String.Empty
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' Example: with False, the result is the helper's entries alone. With True, the Requirement
    ''' key is added afterwards for the three Execute targets.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            AddActionToHashTable(hstActions, Requirement, New Execute() {Execute.Client, Execute.Server, Execute.Web})
        End If

        Return hstActions
    End Function

#End Region

End Class

''' <summary>
''' Association entity with all six basic keys, no sub-action keys and no display list, so
''' GetAllActions relies entirely on the shared helper.
''' </summary>
Public Class SubscriberJobDescAssoc
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Keys take the form "SubscriberJobDescAssoc.&lt;OPERATION&gt;". For example, InsertBegin is
    ''' "SubscriberJobDescAssoc.INSERT.BEGIN".
    ''' </summary>
    Public Const ClassName As String = "SubscriberJobDescAssoc"
    Public Const Insert As String = "SubscriberJobDescAssoc.INSERT"
    Public Const InsertBegin As String = "SubscriberJobDescAssoc.INSERT.BEGIN"
    Public Const Update As String = "SubscriberJobDescAssoc.UPDATE"
    Public Const Delete As String = "SubscriberJobDescAssoc.DELETE"
    Public Const List As String = "SubscriberJobDescAssoc.LIST"
    Public Const [Select] As String = "SubscriberJobDescAssoc.SELECT"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' There is no conditional block here, so the flag reaches only the shared helper.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        Return hstActions
    End Function
#End Region

End Class

''' <summary>
''' Association entity with all six basic keys plus a ListByExtension sub-action under LIST, and no
''' display list.
''' </summary>
Public Class SubscriberDirExtensionAssoc
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "SubscriberDirExtensionAssoc"
    Public Const Insert As String = "SubscriberDirExtensionAssoc.INSERT"
    Public Const InsertBegin As String = "SubscriberDirExtensionAssoc.INSERT.BEGIN"
    Public Const Update As String = "SubscriberDirExtensionAssoc.UPDATE"
    Public Const Delete As String = "SubscriberDirExtensionAssoc.DELETE"
    Public Const List As String = "SubscriberDirExtensionAssoc.LIST"
    Public Const [Select] As String = "SubscriberDirExtensionAssoc.SELECT"
    ''' <summary>
    ''' Extends the List key with a ByExtension segment, so it sits beneath
    ''' "SubscriberDirExtensionAssoc.LIST". No IActionBasic property returns it.
    ''' </summary>
    Public Const ListByExtension As String = "SubscriberDirExtensionAssoc.LIST.ByExtension"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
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

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' With includeSubActions True, ListByExtension is added after the basic keys for the Client,
    ''' Server and Web targets. With False, only the helper's entries are returned.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            AddActionToHashTable(hstActions, ListByExtension, New Execute() {Execute.Client, Execute.Server, Execute.Web})
        End If

        Return hstActions
    End Function
#End Region

End Class

''' <summary>
''' Supports only List and Update. DeleteKey, InsertBeginKey, InsertKey and SelectKey return
''' String.Empty, and this entity has no display list.
''' </summary>
Public Class SubscriberMenuSecurity
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Only two operation keys are declared: "SubscriberMenuSecurity.UPDATE" and
    ''' "SubscriberMenuSecurity.LIST".
    ''' </summary>
    Public Const ClassName As String = "SubscriberMenuSecurity"
    Public Const Update As String = "SubscriberMenuSecurity.UPDATE"
    Public Const List As String = "SubscriberMenuSecurity.LIST"

#Region "Action Key"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    ''' <summary>
    ''' Unlike most entities here, Select is also reported as empty, leaving List as the only read
    ''' key.
    ''' </summary>
    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' Hands the table to the private GetSubActions step when the flag is True, so anything that
    ''' step adds is merged into the same result.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            GetSubActions(hstActions)
        End If

        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Private step reached only from GetAllActions. It works on the caller's table in place.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As Hashtable)
    End Sub
End Class

''' <summary>
''' List-only entity. Every other basic key property returns String.Empty, and three LIST
''' sub-actions are registered through AddSubActions. These members are not wrapped in the "Action
''' Key" region used elsewhere.
''' </summary>
Public Class SubscriberPortalViews
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "SubscriberPortalViews"
    Public Const List As String = "SubscriberPortalViews.LIST"
    ''' <summary>
    ''' These three keys each append their own segment to the List key, for example
    ''' "SubscriberPortalViews.LIST.PortalCell", which places them beneath LIST.
    ''' </summary>
    Public Const ListPortalCell As String = "SubscriberPortalViews.LIST.PortalCell"
    Public Const ListPortalDSNPhone As String = "SubscriberPortalViews.LIST.PortalDSNPhone"
    Public Const ListPortalCircuit As String = "SubscriberPortalViews.LIST.PortalCircuit"

    ''' <summary>
    ''' Empty string: this entity declares no delete key. The same holds for every basic property
    ''' here except ListKey.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' Adds the three portal list keys in a fixed order, each for Client, Server and Web. It is
    ''' called only from GetAllActions when includeSubActions is True.
    ''' </summary>
    Private Sub AddSubActions(ByVal hstActions As Hashtable)

        AddActionToHashTable(hstActions, ListPortalCell, New Execute() {Execute.Client, Execute.Server, Execute.Web})
        AddActionToHashTable(hstActions, ListPortalDSNPhone, New Execute() {Execute.Client, Execute.Server, Execute.Web})
        AddActionToHashTable(hstActions, ListPortalCircuit, New Execute() {Execute.Client, Execute.Server, Execute.Web})

    End Sub

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' With False, the result is the helper's entries only. With True, the three portal keys are
    ''' added through AddSubActions after the basic keys.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            AddSubActions(hstActions)
        End If
        Return hstActions
    End Function
End Class

''' <summary>
''' List-only entity with one LIST sub-action, GetSuggestedIndexes. Its display list comes from
''' Display.Keys.DisplaySuggestedIndexes, unlike the other entities, which use a Display.Keys
''' namespace matching their own class name.
''' </summary>
Public Class SuggestedIndexes
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "SuggestedIndexes"
    Public Const List As String = "SuggestedIndexes.LIST"
    ''' <summary>
    ''' Nested under the List key as "SuggestedIndexes.LIST.GetSuggestedIndexes". It is returned
    ''' only through GetAllActions(True).
    ''' </summary>
    Public Const GetSuggestedIndexes As String = "SuggestedIndexes.LIST.GetSuggestedIndexes"

    ''' <summary>
    ''' Public parameterless constructor with no body. The only state an instance ever gains is the
    ''' display list created later on first access.
    ''' </summary>
    Public Sub New()
    End Sub

#Region "Action Key"

    ''' <summary>
    ''' String.Empty for every basic operation except List, which is the only operation key this
    ''' entity declares.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    ''' <summary>
    ''' Basic keys first; then, only when the flag is True, the GetSuggestedIndexes key for the
    ''' Client, Server and Web targets.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable _
                                  Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            AddActionToHashTable(hstActions, GetSuggestedIndexes, New Execute() {Execute.Client, Execute.Server, Execute.Web})

        End If
        Return hstActions
    End Function
#End Region

    ''' <summary>
    ''' Note the type comes from Display.Keys.DisplaySuggestedIndexes, so a search for
    ''' Display.Keys.SuggestedIndexes will not find it.
    ''' </summary>
    Private m_displayList As Display.Keys.DisplaySuggestedIndexes.DisplayList
    ''' <summary>
    ''' Created on first read and reused for the life of this instance, following the same lazy
    ''' pattern as the other entities.
    ''' </summary>
    Public ReadOnly Property DisplayList() As Display.Keys.DisplaySuggestedIndexes.DisplayList
        Get
            If m_displayList Is Nothing Then
                m_displayList = New Display.Keys.DisplaySuggestedIndexes.DisplayList()
            End If

            Return m_displayList
        End Get
    End Property
End Class
End Namespace
