' Each class here handles data access for one CALTETIX record type as a DAOBase subclass. The
' constructor hands the base the DAOBaseHelper returned by a shared Settings function. Settings
' creates the action class, keeps it in a shared field and sets the source schema and display keys
' on the helper. Where a class adds its own actions, ManageCustomActionKey matches the model
' state's ActionKey and sends every other key to DAOBase. Inputs and results travel through the
' ModelState HashTable, such as "GUID" coming in and "SetTypeImage" or "CustomDTOValue" going out.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports Unique.Utilities.DBConnection

''' <summary>
''' Handler for CALTETIX address records. Besides the base actions it serves two extra lists, the
''' stations and the users of an address. Any other action key goes to DAOBase.
''' </summary>
Public Class CALTETIXAddress : Inherits DAOBase

  ''' <summary>
  ''' Shared across all instances and reassigned by Settings on every construction, so it always
  ''' holds the action object made for the newest instance.
  ''' </summary>
  Private Shared m_actionClass As Common.Actions.CALTETIXAddress

  Public Sub New()
    ' Settings runs first to build the argument, so the helper is fully configured before the base
    ' constructor sees it.
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXAddress
    ' The string is the record type's display name; it varies between classes and need not match
    ' the class name, as in "Station Address" further down.
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Address")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXAddress

      .Displays.InsertUpdate = "CALTETIXAddress.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXAddress.DisplayList
      ' Of these classes only address, device, emergency group, pickup group, profile and station
      ' set TrackChangesPrimaryField, each to its own number or name column; the others leave it
      ' unset.
      .TrackChangesPrimaryField = "CALTETIX_Address_Number"

    End With

    Return helper
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "CALTETIXAddress.LIST.AddressStation"
        ' Both lists go through the base DoList and differ only in the display list class passed
        ' in.
        DoList(p_modelState, New Common.Display.Keys.CALTETIXAddressStations.DisplayList, True)

      Case "CALTETIXAddress.LIST.AddressUsers"
        DoList(p_modelState, New Common.Display.Keys.CALTETIXAddressUsers.DisplayList, True)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)

    End Select
  End Sub

End Class

''' <summary>
''' Config file handler that adds a live preview action, which builds the file from JSON sent by the
''' caller.
''' </summary>
Public Class CALTETIXConfigFile : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXConfigFile

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXConfigFile
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Config File")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXConfigFile

      'CALTETIX Config File Detail Actions
      .Displays.InsertUpdate = "CALTETIXConfigFile.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXConfigFile.DisplayList

    End With

    Return helper
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "CALTETIXConfigFile.SELECT.LivePreview"
        DoGenerateLivePreview(p_modelState)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)

    End Select
  End Sub

  ''' <summary>
  ''' Expects "GUID" (the device record) and "JsonData" (the serialized FileConfig) in the
  ''' HashTable. Writes "CustomDTOValue" and "CustomValueRaw" back into it and leaves the DataSet
  ''' untouched.
  ''' </summary>
  Private Sub DoGenerateLivePreview(p_modelState As ModelState)
    ' The stopwatch times the JSON parse, the device load and the first build only, because it
    ' stops before the second build.
    Dim sw = Stopwatch.StartNew

    Dim recordGuid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
    Dim jsonData As String = p_modelState.HashTable("JsonData").ToString

    ' Json.NET turns the caller's text into the file layout that both builds use.
    Dim fileSetup = Newtonsoft.Json.JsonConvert.DeserializeObject(Of SwitchAPI.CALTETIX.Support.ConfigFile.FileConfig)(jsonData)

    ' The device data is loaded once and reused by both builds.
    Dim dataSource As New SwitchAPI.CALTETIX.Support.ConfigFile.FileDataFromDB With {.Device = SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData.Device.Load(recordGuid)}

    Dim fileOutput = SwitchAPI.CALTETIX.Support.ConfigFile.FileBuilder.Build(fileSetup, dataSource, True)
    sw.Stop()

    ' The header reads, for example, "(Last updated <current date> - Total time elapsed: <span>)".
    ' It is followed by two CRLF pairs and then the XML from the build run with True.
    Dim customValue As String = String.Format("(Last updated {0} - Total time elapsed: {1})",
                                              Date.Now.ToString, DateTimeManip.TimeSpanToString(sw.Elapsed, True, False, True))
    p_modelState.HashTable("CustomDTOValue") = customValue & vbCrLf & vbCrLf & fileOutput.XmlText

    ' The second build runs with the flag set to False. Its XML is stored with no header, so
    ' callers can choose between the annotated text and the bare text.
    fileOutput = SwitchAPI.CALTETIX.Support.ConfigFile.FileBuilder.Build(fileSetup, dataSource, False)
    p_modelState.HashTable("CustomValueRaw") = fileOutput.XmlText

  End Sub


End Class

''' <summary>
''' Data entry handler with no extra actions, set up to be listed under a parent record.
''' </summary>
Public Class CALTETIXConfigFileDataEntry : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXConfigFileDataEntry

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXConfigFileDataEntry
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Config File Data Entry")

    'Add any special relationships
    With helper
      ' The list class is created once so that the parent GUID field name and the ListClass come
      ' from the same instance and always agree.
      Dim listClass As New Common.Display.Keys.CALTETIXConfigFileDataEntry.DisplayList
      .ParentGuidFieldName = listClass.ParentGUIDFieldName
      .SourceSchema = New Common.Schema.CALTETIXConfigFileDataEntry

      'CALTETIX Config File Detail Actions
      .Displays.InsertUpdate = "CALTETIXConfigFileDataEntry.InsertUpdate"
      .Displays.ListClass = listClass

    End With

    Return helper
  End Function

End Class

''' <summary>
''' Handler for CALTETIX devices. It adds one action, a resync from the switch, run as a CES process.
''' </summary>
Public Class CALTETIXDevice : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXDevice

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXDevice
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Device")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXDevice

      'CALTETIX Switch Detail Actions
      .Displays.InsertUpdate = "CALTETIXDevice.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXDevice.DisplayList
      .TrackChangesPrimaryField = "CALTETIX_Device_Name"

    End With

    Return helper
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey

      ' Resync is the only action this class adds.
      Case "CALTETIXDevice.LIST.ResyncFromSwitch"
        ResyncFromSwitch(p_modelState)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)

    End Select
  End Sub

  Private Sub ResyncFromSwitch(p_modelState As ModelState)
    ' The process key is a fixed literal and becomes the key of the CES process.
    ManageCESProcess(p_modelState, "AS5300 Switch Sync")
  End Sub

  ''' <summary>
  ''' Either passes the request to a separate asynchronous request or lets the helper manage the
  ''' service directly, never both, because of the early Return.
  ''' </summary>
  Private Sub ManageCESProcess(p_modelState As ModelState, processKey As String)
    Dim helper As New Common.Helpers.DAOCore.CESServiceManager.StartAndMonitorCESProcess(processKey, p_modelState)

    ' In the asynchronous path, fake startup data is created first. A deep copy of the model state
    ' is then given a new action key, so the caller's model state keeps its original key.
    If helper.NeedToStartProcessInLORVEBEX Then
      helper.CreateFakeStartupData()
      Dim newModState As ModelState = p_modelState.DeepCopy
      newModState.ActionKey = "WindowService.AS5300SwitchSync"
      ' ProcessRequestAsync sends the copy through DAOEntry with this handler's user privileges.
      ' When it finishes, the shared callback below runs.
      DAOEntry.ProcessRequestAsync(newModState, m_UserPrivs, AddressOf ManageCESProcess_CompleteInLORVEBEX)
      Return
    End If

    helper.ManageService()
  End Sub
  ''' <summary>
  ''' Shared because it uses only the model carried in the event arguments. That model goes to the
  ''' standard completion step for the process.
  ''' </summary>
  Private Shared Sub ManageCESProcess_CompleteInLORVEBEX(sender As Object, args As DAOEntry.ProcessEventArgs)
    Common.Helpers.DAOCore.CESServiceManager.StandardActions.CompleteLORVEBEXProcess(args.Model)
  End Sub


End Class

Public Class CALTETIXEmergencyGroup : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXEmergencyGroup

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXEmergencyGroup
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Emergency Group")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXEmergencyGroup

      'CALTETIX Emergency Group Detail Actions
      .Displays.InsertUpdate = "CALTETIXEmergencyGroup.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXEmergencyGroup.DisplayList
      .TrackChangesPrimaryField = "CALTETIX_Emergency_Group_Name"

    End With

    Return helper
  End Function
End Class

''' <summary>
''' The class name uses an underscore, while the schema and display keys use CALTETIXLan.
''' </summary>
Public Class CALTETIX_LAN : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIX_LAN

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIX_LAN
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX LAN")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXLan

      ' Display keys use CALTETIXLan, not the class name CALTETIX_LAN.
      .Displays.InsertUpdate = "CALTETIXLan.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXLan.DisplayList()

    End With

    Return helper
  End Function
End Class

Public Class CALTETIXPickupGroup : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXPickupGroup

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXPickupGroup
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Pickup Group")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXPickupGroup

      'CALTETIX Pickup Group Detail Actions
      .Displays.InsertUpdate = "CALTETIXPickupGroup.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXPickupGroup.DisplayList
      .TrackChangesPrimaryField = "CALTETIX_Pickup_Group_Name"

    End With

    Return helper
  End Function
End Class

Public Class CALTETIXProfile : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXProfile

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXProfile
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Profile")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXProfile

      .Displays.InsertUpdate = "CALTETIXProfile.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXProfile.DisplayList
      .TrackChangesPrimaryField = "CALTETIX_Profile_Name"

    End With

    Return helper
  End Function

End Class

Public Class CALTETIXRealmOrDomain : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXRealmOrDomain

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXRealmOrDomain
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Realm or Domain")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXRealmOrDomain

      .Displays.InsertUpdate = "CALTETIXRealmOrDomain.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXRealmOrDomain.DisplayList

    End With

    Return helper
  End Function
End Class

''' <summary>
''' The source schema covers both set types and user agents, but the display keys use
''' CALTETIXSetType.
''' </summary>
Public Class CALTETIXSetType : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXSetType

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXSetType
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Set Type")

    'Add any special relationships
    With helper
      ' This schema serves both kinds of record, which is why DoSelectImage below reads the set
      ' type from it.
      .SourceSchema = New Common.Schema.CALTETIXSetTypeOrUserAgent

      'CALTETIX Set Type Detail Actions
      .Displays.InsertUpdate = "CALTETIXSetType.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXSetType.DisplayList

    End With

    Return helper
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "CALTETIXSetType.SELECT.Image"
        DoSelectImage(p_modelState)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)

    End Select
  End Sub

  ''' <summary>
  ''' The image is found in two steps: the set type or user agent row by its own GUID, then the
  ''' image row by that row's SetTypeGUID. The result is stored under "SetTypeImage".
  ''' </summary>
  Private Sub DoSelectImage(p_modelState As ModelState)
    Dim recordGuid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

    'Figure out the Set Type Guid
    Dim setTypeAgent = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.CALTETIXSetTypeOrUserAgent.DTOBasic).Single(recordGuid)
    ' A null SetTypeGUID becomes Guid.Empty through GetValueOrDefault, so a missing value and an
    ' empty value both fail the check below.
    Dim setTypeGuid = setTypeAgent.SetTypeGUID.GetValueOrDefault
    If setTypeGuid = Guid.Empty Then
      ' The exception carries a message meant for the user instead of returning an empty image.
      Throw New CoreBase.Exceptions.InformationMessageException("There is no image available for the selected set type or user agent.")
    End If

    'Then load the Image associated with that data
    Dim image = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.SetTypeImage.DTOBasic).Single(setTypeGuid, "SetTypeGUID")
    p_modelState.HashTable("SetTypeImage") = image
  End Sub
End Class

''' <summary>
''' Station handler that adds several filtered station lists.
''' </summary>
Public Class CALTETIXStation : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXStation

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXStation
    Dim helper As New DAOBaseHelper(m_actionClass, "CALTETIX Station")

    'Add any special relationships
    With helper
      .SourceSchema = New Common.Schema.CALTETIXStation

      'CALTETIX Station Detail Actions
      .Displays.InsertUpdate = "CALTETIXStation.InsertUpdate"
      .Displays.ListClass = New Common.Display.Keys.CALTETIXStation.DisplayList
      .TrackChangesPrimaryField = "CALTETIX_Station_Name"

    End With

    Return helper
  End Function

  ''' <summary>
  ''' Each key picks a different display list class, so every list filters the stations by a
  ''' different parent: address, device, pickup group, telephony area or zone.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey

      Case "CALTETIXStation.LIST.CaltetixStationAddressAssocByAddress"
        DoList(p_modelState, New Common.Display.Keys.CALTETIXStationAddressAssocView.DisplayListByAddress, True)

      Case "CALTETIXStation.LIST.StationByDevice"
        DoList(p_modelState, New Common.Display.Keys.CALTETIXStation.DisplayListByDevice, True)

      Case "CALTETIXStation.LIST.StationByPickupGroup"
        DoList(p_modelState, New Common.Display.Keys.CALTETIXStation.DisplayListByPickup, True)

      Case "CALTETIXStation.LIST.StationByTelephonyArea"
        DoList(p_modelState, New Common.Display.Keys.CALTETIXStation.DisplayListByTelephonyArea, True)

      Case "CALTETIXStation.LIST.StationByZone"
        DoList(p_modelState, New Common.Display.Keys.CALTETIXStation.DisplayListByZone, True)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)

    End Select
  End Sub

End Class

''' <summary>
''' Handles the links between stations and addresses, using the association schema and a bulk
''' insert/update display.
''' </summary>
Public Class CALTETIXStationAddress : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.CALTETIXStationAddress

  Public Sub New()
    MyBase.New(Settings)
  End Sub

  'Default settings for the BLL
  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Common.Actions.CALTETIXStationAddress
    Dim helper As New DAOBaseHelper(m_actionClass, "Station Address")

    'Add any special relationships
    With helper
      ' As in the data entry handler, one list instance supplies both the parent GUID field name
      ' and the ListClass.
      Dim listClass As Common.Display.Keys.CALTETIXStationAddress.DisplayList = New Common.Display.Keys.CALTETIXStationAddress.DisplayList
      .ParentGuidFieldName = listClass.ParentGUIDFieldName
      .SourceSchema = New Common.Schema.CALTETIXStationAddressAssoc

      'CALTETIX Station Address Management
      .Displays.InsertUpdate = "CALTETIXStationAddress.InsertUpdate.Bulk"
      .Displays.ListClass = listClass

    End With

    Return helper
  End Function

  ''' <summary>
  ''' No keys of its own, so every action key reaches the base exactly as it would without this
  ''' override.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)

    End Select
  End Sub

End Class
