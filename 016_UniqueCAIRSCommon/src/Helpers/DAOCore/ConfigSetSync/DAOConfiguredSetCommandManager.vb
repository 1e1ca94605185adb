' Builds one lookup command of each of ten kinds and exposes each through a read-only property.
' Every constructor first runs the matching base constructor and then InitProperties, which
' creates all ten commands from the same BaseDataCommandArgs. When AfterConnectionSet runs, it
' passes the manager's ConnectionManager on to each command. DoDispose later disposes the commands
' and sets their fields back to Nothing. The commands must exist before AfterConnectionSet runs
' and must not be used after DoDispose.
Imports Unique.Utilities

Namespace Helpers.DAOCore.ConfigSetSync

    ''' <summary>
    ''' Holds one instance of each configured-set lookup command. All of them are built from this
    ''' manager's BaseDataCommandArgs and exposed through read-only properties.
    ''' </summary>
    Public Class DAOConfiguredSetCommandManager
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

        ''' <summary>
        ''' With no arguments, the base class's parameterless constructor runs implicitly, so the
        ''' commands are built from whatever BaseDataCommandArgs that constructor leaves in place.
        ''' </summary>
        Public Sub New()
            InitProperties()
        End Sub
        ''' <summary>
        ''' Each constructor lets the base class set things up first, so BaseDataCommandArgs is
        ''' ready before InitProperties uses it.
        ''' </summary>
        Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        ''' <summary>
        ''' Passes the connection manager to the base class before the commands are built, so the
        ''' base class can use it when setting up BaseDataCommandArgs.
        ''' </summary>
        Public Sub New(ByVal cnx As CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            InitProperties()
        End Sub

        ''' <summary>
        ''' Passes an existing IDAOManager to the base class before the commands are built, as the
        ''' other overloads do.
        ''' </summary>
        Public Sub New(ByVal manager As CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            InitProperties()
        End Sub

        ''' <summary>
        ''' A new command needs four edits: a field and property, creation here, a line in
        ''' AfterConnectionSet, and disposal in DoDispose.
        ''' </summary>
        Private Sub InitProperties()
            ' BaseDataCommandArgs is read once for each command, so all ten are built from the
            ' manager's args as they stand at construction; a later change to the manager's args
            ' is not pushed into commands that already exist.
            m_cmdSelectCosNameByCos = New SelectCosNameByCos(MyBase.BaseDataCommandArgs)
            m_cmdSelectCorNameByCor = New SelectCorNameByCor(MyBase.BaseDataCommandArgs)
            m_cmdSelectSiteGUID = New SelectSiteGUID(MyBase.BaseDataCommandArgs)
            m_cmdSelectPortGUIDBySwitch = New SelectPortGUIDBySwitch(MyBase.BaseDataCommandArgs)
            m_cmdSelectPortGroupGUID = New SelectPortGroupGUID(MyBase.BaseDataCommandArgs)
            m_cmdSelectPortGUIDByISDN = New SelectPortGUIDByISDN(MyBase.BaseDataCommandArgs)
            m_cmdSelectAssignedPortGUID = New SelectAssignedPortGUID(MyBase.BaseDataCommandArgs)
            m_cmdSelectVerifyAssignedPortGUID = New SelectVerifyAssignedPortGUID(MyBase.BaseDataCommandArgs)
            m_cmdSelectChannelByPortGUID = New SelectChannelByPortGUID(MyBase.BaseDataCommandArgs)
            m_cmdSelectNumberGUIDBySwitchNumber = New SelectNumberGUIDBySwitchNumber(MyBase.BaseDataCommandArgs)

        End Sub

        ''' <summary>
        ''' Hands the manager's current connection manager to every command, so they all run on the
        ''' same connection. A command left out of this list would not follow connection changes.
        ''' </summary>
        Protected Overrides Sub AfterConnectionSet()
            ' Every field is dereferenced here with no Nothing check. A call that comes before
            ' InitProperties has run, or after DoDispose has cleared the fields, raises a
            ' NullReferenceException at the first command.
            m_cmdSelectCosNameByCos.ConnectionManager = ConnectionManager
            m_cmdSelectCorNameByCor.ConnectionManager = ConnectionManager
            m_cmdSelectSiteGUID.ConnectionManager = ConnectionManager
            m_cmdSelectPortGUIDBySwitch.ConnectionManager = ConnectionManager
            m_cmdSelectPortGroupGUID.ConnectionManager = ConnectionManager
            m_cmdSelectPortGUIDByISDN.ConnectionManager = ConnectionManager
            m_cmdSelectAssignedPortGUID.ConnectionManager = ConnectionManager
            m_cmdSelectVerifyAssignedPortGUID.ConnectionManager = ConnectionManager
            m_cmdSelectChannelByPortGUID.ConnectionManager = ConnectionManager
            m_cmdSelectNumberGUIDBySwitchNumber.ConnectionManager = ConnectionManager

        End Sub

        ''' <summary>
        ''' Disposes the commands first and only then clears the fields, so each
        ''' DisposeExistingObject call still receives the live instance.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            ' Lets a failure while disposing one command go unreported, so the remaining commands
            ' are still disposed and every field is still cleared.
            On Error Resume Next
            ObjectHelper.DisposeExistingObject(m_cmdSelectCosNameByCos)
            ObjectHelper.DisposeExistingObject(m_cmdSelectCorNameByCor)
            ObjectHelper.DisposeExistingObject(m_cmdSelectSiteGUID)
            ObjectHelper.DisposeExistingObject(m_cmdSelectPortGUIDBySwitch)
            ObjectHelper.DisposeExistingObject(m_cmdSelectPortGroupGUID)
            ObjectHelper.DisposeExistingObject(m_cmdSelectPortGUIDByISDN)
            ObjectHelper.DisposeExistingObject(m_cmdSelectAssignedPortGUID)
            ObjectHelper.DisposeExistingObject(m_cmdSelectVerifyAssignedPortGUID)
            ObjectHelper.DisposeExistingObject(m_cmdSelectChannelByPortGUID)
            ObjectHelper.DisposeExistingObject(m_cmdSelectNumberGUIDBySwitchNumber)

            ' After disposal, the properties return Nothing rather than disposed commands.
            m_cmdSelectCosNameByCos = Nothing
            m_cmdSelectCorNameByCor = Nothing
            m_cmdSelectSiteGUID = Nothing
            m_cmdSelectPortGUIDBySwitch = Nothing
            m_cmdSelectPortGroupGUID = Nothing
            m_cmdSelectPortGUIDByISDN = Nothing
            m_cmdSelectAssignedPortGUID = Nothing
            m_cmdSelectVerifyAssignedPortGUID = Nothing
            m_cmdSelectChannelByPortGUID = Nothing
            m_cmdSelectNumberGUIDBySwitchNumber = Nothing

        End Sub

        ''' <summary>
        ''' Each field below is assigned only in InitProperties and DoDispose, and its property has
        ''' no setter. Callers therefore cannot replace a command, and they see Nothing once the
        ''' manager has been disposed.
        ''' </summary>
        Private m_cmdSelectCosNameByCos As SelectCosNameByCos
        ''' <summary>
        ''' Returns the stored instance rather than a new command, so every caller of this property
        ''' works with the same command object.
        ''' </summary>
        Public ReadOnly Property CmdSelectCosNameByCos() As SelectCosNameByCos
            Get
                Return m_cmdSelectCosNameByCos
            End Get
        End Property

        Private m_cmdSelectCorNameByCor As SelectCorNameByCor
        Public ReadOnly Property CmdSelectCorNameByCor() As SelectCorNameByCor
            Get
                Return m_cmdSelectCorNameByCor
            End Get
        End Property

        Private m_cmdSelectSiteGUID As SelectSiteGUID
        Public ReadOnly Property CmdSelectSiteGUID() As SelectSiteGUID
            Get
                Return m_cmdSelectSiteGUID
            End Get
        End Property

        Private m_cmdSelectPortGUIDBySwitch As SelectPortGUIDBySwitch
        Public ReadOnly Property CmdSelectPortGUIDBySwitch() As SelectPortGUIDBySwitch
            Get
                Return m_cmdSelectPortGUIDBySwitch
            End Get
        End Property

        Private m_cmdSelectPortGroupGUID As SelectPortGroupGUID
        Public ReadOnly Property CmdSelectPortGroupGUID() As SelectPortGroupGUID
            Get
                Return m_cmdSelectPortGroupGUID
            End Get
        End Property

        Private m_cmdSelectPortGUIDByISDN As SelectPortGUIDByISDN
        Public ReadOnly Property CmdSelectPortGUIDByISDN() As SelectPortGUIDByISDN
            Get
                Return m_cmdSelectPortGUIDByISDN
            End Get
        End Property

        Private m_cmdSelectAssignedPortGUID As SelectAssignedPortGUID
        Public ReadOnly Property CmdSelectAssignedPortGUID() As SelectAssignedPortGUID
            Get
                Return m_cmdSelectAssignedPortGUID
            End Get
        End Property

        Private m_cmdSelectVerifyAssignedPortGUID As SelectVerifyAssignedPortGUID
        Public ReadOnly Property CmdSelectVerifyAssignedPortGUID() As SelectVerifyAssignedPortGUID
            Get
                Return m_cmdSelectVerifyAssignedPortGUID
            End Get
        End Property

        Private m_cmdSelectChannelByPortGUID As SelectChannelByPortGUID
        Public ReadOnly Property CmdSelectChannelByPortGUID() As SelectChannelByPortGUID
            Get
                Return m_cmdSelectChannelByPortGUID
            End Get
        End Property

        ''' <summary>
        ''' This is the last of the ten field and property pairs. A new command also needs its own
        ''' pair here, as well as entries in InitProperties, AfterConnectionSet and DoDispose.
        ''' </summary>
        Private m_cmdSelectNumberGUIDBySwitchNumber As SelectNumberGUIDBySwitchNumber
        Public ReadOnly Property CmdSelectNumberGUIDBySwitchNumber() As SelectNumberGUIDBySwitchNumber
            Get
                Return m_cmdSelectNumberGUIDBySwitchNumber
            End Get
        End Property

    End Class

End Namespace
