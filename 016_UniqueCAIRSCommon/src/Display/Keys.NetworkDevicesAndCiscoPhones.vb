' Maps string display keys to display-item objects for a set of network-device, mailbox,
' portal-inventory, Remedy-interface and Cisco phone entities, with one nested class per entity
' inside the partial Keys class. Each nested class builds its keys at compile time by appending a
' suffix such as ".List" or ".InsertUpdate" to its own ClassName constant, so every key carries
' its class's name as a prefix. A caller passes one of these keys to GetDisplayItemClass, which
' returns a newly built display item for a recognized key and hands any other key to the base
' class. FillDisplaySchema passes every key straight to FillDisplaySchemaDefault. DisplayClassName
' and FriendlyName both report ClassName, and Description is empty for every class here.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults

Namespace Display
    Partial Public Class Keys

#Region "Interface Definitions"


        Partial Public Class UM8700MailboxCallProcessor
            Inherits DisplayClassBase

            ''' <summary>
            ''' ClassName feeds three things at once: the key prefix, the DisplayClassName value
            ''' and, through DisplayClassName, FriendlyName. Editing it renames all three together,
            ''' so the List key would follow the new spelling. It is Friend, so code outside this
            ''' assembly sees the name only through the keys and the two properties.
            ''' </summary>
            Friend Const ClassName As String = "UM8700MailboxCallProcessor"
            ''' <summary>
            ''' Public Const values are compiled into any assembly that references them. A change to
            ''' a key string therefore reaches other assemblies only after they are rebuilt.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' The key is built by concatenation, so it equals
            ''' "UM8700MailboxCallProcessor.InsertUpdate". GetDisplayItemClass below recognizes
            ''' exactly this string.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Returns String.Empty rather than Nothing, so code that reads Description gets a
            ''' zero-length string for this class.
            ''' </summary>
            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Overrides the base property with the same text as ClassName,
            ''' "UM8700MailboxCallProcessor".
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Forwards both arguments unchanged to FillDisplaySchemaDefault without checking the
            ''' key. List, InsertUpdate and unrecognized keys all fill the schema the same way.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Reads the overridable DisplayClassName property rather than the ClassName constant.
            ''' A derived class that overrides DisplayClassName therefore changes FriendlyName as
            ''' well.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Compares displayKey against each key constant in turn. For
            ''' "UM8700MailboxCallProcessor.List" it builds a new DisplayList, and for the
            ''' InsertUpdate key a new DisplayInsertUpdate. Every matching call constructs a new
            ''' object, so callers never share an instance through this method.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New UM8700MailboxCallProcessor.DisplayList()
                    Case InsertUpdate
                        Return New UM8700MailboxCallProcessor.DisplayInsertUpdate()
                    ' Any other key, including a key belonging to another class here, goes to the
                    ' base implementation, and its result is returned unchanged. A Nothing key
                    ' compares equal to an empty string in Visual Basic and matches no constant,
                    ' so it also lands in this branch.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class UM8700MailboxDistributionList
            Inherits DisplayClassBase

            ''' <summary>
            ''' Shares the UM8700Mailbox start with the call processor class above but ends in a
            ''' different name. As a result, "UM8700MailboxDistributionList.List" and
            ''' "UM8700MailboxCallProcessor.List" stay distinct keys.
            ''' </summary>
            Friend Const ClassName As String = "UM8700MailboxDistributionList"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Same delegation as the other classes: the schema is filled by the shared default for
            ''' whichever key arrives, so a distribution-list key gets no handling of its own here.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Both UM8700 classes use the nested names DisplayList and DisplayInsertUpdate. The
            ''' UM8700MailboxDistributionList qualifier on each New picks this class's own pair, not
            ''' the call processor's.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New UM8700MailboxDistributionList.DisplayList()
                    Case InsertUpdate
                        Return New UM8700MailboxDistributionList.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CALTETIXRealmOrDomain
            Inherits DisplayClassBase

            ''' <summary>
            ''' Keys are "CALTETIXRealmOrDomain.List" and "CALTETIXRealmOrDomain.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXRealmOrDomain"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' DisplayClassName returns "CALTETIXRealmOrDomain", which is the same text as the
            ''' prefix of both key constants above.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A key such as "CALTETIXRealmOrDomain.Delete" matches neither constant and is
            ''' answered by MyBase.GetDisplayItemClass, not by this class. Adding a new display for
            ''' this entity means adding both a key constant and a Case for it.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CALTETIXRealmOrDomain.DisplayList()
                    Case InsertUpdate
                        Return New CALTETIXRealmOrDomain.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class NetworkDeviceType
            Inherits DisplayClassBase

            ''' <summary>
            ''' NetworkDeviceType and NetworkDevice below share a leading name. Because each key
            ''' puts a dot right after ClassName, "NetworkDeviceType.List" and "NetworkDevice.List"
            ''' can never match each other's Case.
            ''' </summary>
            Friend Const ClassName As String = "NetworkDeviceType"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                ' The display key reaches FillDisplaySchemaDefault untouched, so any per-key
                ' difference in the filled schema comes from that default routine, not from this
                ' class.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Select Case compares the whole string, not a prefix. "NetworkDeviceType.List" builds
            ''' NetworkDeviceType.DisplayList, while "NetworkDeviceType.List.Extra" falls through to
            ''' the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New NetworkDeviceType.DisplayList()
                    Case InsertUpdate
                        Return New NetworkDeviceType.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class NetworkDevice
            Inherits DisplayClassBase

            ''' <summary>
            ''' Yields the keys "NetworkDevice.List" and "NetworkDevice.InsertUpdate". Those are
            ''' also the only strings that GetDisplayItemClass below answers itself.
            ''' </summary>
            Friend Const ClassName As String = "NetworkDevice"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' FriendlyName resolves through DisplayClassName to "NetworkDevice", the same text as
            ''' ClassName.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The two recognized keys each produce a new nested display item of NetworkDevice.
            ''' Everything else, including the NetworkDeviceType and NetworkDevicePort keys, is
            ''' decided by the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New NetworkDevice.DisplayList()
                    Case InsertUpdate
                        Return New NetworkDevice.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class NetworkDevicePortType
            Inherits DisplayClassBase

            ''' <summary>
            ''' "NetworkDevicePortType" differs from "NetworkDevicePort" below only by its suffix,
            ''' and the dot after each name keeps their keys apart, for example
            ''' "NetworkDevicePortType.InsertUpdate" against "NetworkDevicePort.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "NetworkDevicePortType"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns NetworkDevicePortType.DisplayList for the List key and
            ''' NetworkDevicePortType.DisplayInsertUpdate for the InsertUpdate key. An empty or
            ''' unknown key goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New NetworkDevicePortType.DisplayList()
                    Case InsertUpdate
                        Return New NetworkDevicePortType.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class NetworkDevicePort
            Inherits DisplayClassBase

            ''' <summary>
            ''' Produces "NetworkDevicePort.List" and "NetworkDevicePort.InsertUpdate". Renaming
            ''' ClassName here would also change what DisplayClassName and FriendlyName report for
            ''' ports.
            ''' </summary>
            Friend Const ClassName As String = "NetworkDevicePort"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Matching is on the full key. "NetworkDevicePortType.List" does not select this
            ''' class's DisplayList even though it begins with this class's name.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New NetworkDevicePort.DisplayList()
                    Case InsertUpdate
                        Return New NetworkDevicePort.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class NetworkDeviceAdapterType
            Inherits DisplayClassBase

            ''' <summary>
            ''' The keys are "NetworkDeviceAdapterType.List" and
            ''' "NetworkDeviceAdapterType.InsertUpdate", built at compile time from ClassName.
            ''' </summary>
            Friend Const ClassName As String = "NetworkDeviceAdapterType"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Like every class in this file, it passes the schema and key on to
            ''' FillDisplaySchemaDefault without inspecting them.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Builds NetworkDeviceAdapterType.DisplayList or DisplayInsertUpdate for the two
            ''' recognized keys. Other keys go to the base implementation.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New NetworkDeviceAdapterType.DisplayList()
                    Case InsertUpdate
                        Return New NetworkDeviceAdapterType.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class PortalInventory
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class has no plain List or InsertUpdate key. Each of its three keys adds a
            ''' second segment, so ClassName &amp; ".List.CellPhone" gives
            ''' "PortalInventory.List.CellPhone".
            ''' </summary>
            Friend Const ClassName As String = "PortalInventory"
            Public Const ListCellPhone As String = ClassName & ".List.CellPhone"
            ''' <summary>
            ''' Evaluates to "PortalInventory.List.Circuit". GetDisplayItemClass pairs this key with
            ''' DisplayListCircuits.
            ''' </summary>
            Public Const ListCircuit As String = ClassName & ".List.Circuit"
            ''' <summary>
            ''' Evaluates to "PortalInventory.List.DSNPhones". GetDisplayItemClass pairs this key
            ''' with DisplayDSNPhones.
            ''' </summary>
            Public Const ListDSNPhones As String = ClassName & ".List.DSNPhones"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The constant names and the classes they build are not named in parallel: ListCircuit
            ''' builds DisplayListCircuits, and ListDSNPhones builds DisplayDSNPhones. When adding a
            ''' key, follow the Case lines rather than the names.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case ListCellPhone
                        Return New PortalInventory.DisplayListCellPhone()
                    Case ListCircuit
                        Return New PortalInventory.DisplayListCircuits()
                    Case ListDSNPhones
                        Return New PortalInventory.DisplayDSNPhones()
                    ' No key here equals "PortalInventory.List" or "PortalInventory.InsertUpdate",
                    ' so both of those strings reach the base class.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class RemedyInterface
            Inherits DisplayClassBase

            ''' <summary>
            ''' Keys are "RemedyInterface.List" and "RemedyInterface.InsertUpdate". The
            ''' RemedyInterfaceFields class below starts with the same name, but its keys differ at
            ''' the character after "RemedyInterface".
            ''' </summary>
            Friend Const ClassName As String = "RemedyInterface"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The full-string match keeps "RemedyInterfaceFields.List" out of this Select. That
            ''' key falls to the base class here and is handled by RemedyInterfaceFields instead.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New RemedyInterface.DisplayList()
                    Case InsertUpdate
                        Return New RemedyInterface.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class RemedyInterfaceFields
            Inherits DisplayClassBase

            ''' <summary>
            ''' Produces "RemedyInterfaceFields.List" and "RemedyInterfaceFields.InsertUpdate".
            ''' DisplayClassName and FriendlyName return "RemedyInterfaceFields".
            ''' </summary>
            Friend Const ClassName As String = "RemedyInterfaceFields"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns new RemedyInterfaceFields.DisplayList or DisplayInsertUpdate objects for its
            ''' two keys and defers all other keys to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New RemedyInterfaceFields.DisplayList()
                    Case InsertUpdate
                        Return New RemedyInterfaceFields.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoPhone
            Inherits DisplayClassBase

            ''' <summary>
            ''' CiscoPhone has five keys, more than any other class here. Three of them extend the
            ''' List key with a view name, for example "CiscoPhone.List.AccountingView".
            ''' </summary>
            Friend Const ClassName As String = "CiscoPhone"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            Public Const ListAccountingView As String = ClassName & ".List.AccountingView"
            Public Const ListConnectivityView As String = ClassName & ".List.ConnectivityView"
            ''' <summary>
            ''' The constant's value is "CiscoPhone.List.EquipmentServicesView". Callers must pass
            ''' that exact string, or this constant, to get DisplayEquipmentServiceList.
            ''' </summary>
            Public Const ListEquipmentSerivcesView As String = ClassName & ".List.EquipmentServicesView"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The plain List case comes first but cannot catch the view keys, because each Case
            ''' compares the entire string. "CiscoPhone.List.ConnectivityView" therefore skips List
            ''' and reaches DisplayConnectivityList.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoPhone.DisplayList()
                    Case InsertUpdate
                        Return New CiscoPhone.DisplayInsertUpdate()
                    Case ListAccountingView
                        Return New CiscoPhone.DisplayAccountingList()
                    Case ListConnectivityView
                        Return New CiscoPhone.DisplayConnectivityList()
                    Case ListEquipmentSerivcesView
                        Return New CiscoPhone.DisplayEquipmentServiceList()
                    ' Anything outside the five keys, such as "CiscoPhone.List.Other", is left to
                    ' the base class.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoDirectory
            Inherits DisplayClassBase

            ''' <summary>
            ''' Keys are "CiscoDirectory.List" and "CiscoDirectory.InsertUpdate". They share no
            ''' segment with the CiscoPhone keys beyond the dot suffixes.
            ''' </summary>
            Friend Const ClassName As String = "CiscoDirectory"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Builds CiscoDirectory.DisplayList or DisplayInsertUpdate for a matching key and
            ''' otherwise returns whatever the base class returns.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoDirectory.DisplayList()
                    Case InsertUpdate
                        Return New CiscoDirectory.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoDeviceInformationGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' The prefix is "CiscoDeviceInformationGroup". It differs from
            ''' "CiscoDeviceProfileInformationGroup" further down, so the two groups' keys never
            ''' coincide.
            ''' </summary>
            Friend Const ClassName As String = "CiscoDeviceInformationGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Each recognized key yields a new nested display item of CiscoDeviceInformationGroup.
            ''' An unmatched key, including Nothing, goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoDeviceInformationGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoDeviceInformationGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoProtocolSpecificInformationGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' Produces "CiscoProtocolSpecificInformationGroup.List" and
            ''' "CiscoProtocolSpecificInformationGroup.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CiscoProtocolSpecificInformationGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Schema filling is not specialized by key. The default routine receives the same two
            ''' arguments this method was given.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' The List and InsertUpdate keys map to this class's own nested DisplayList and
            ''' DisplayInsertUpdate, and any other key is left to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoProtocolSpecificInformationGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoProtocolSpecificInformationGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoMlppAndConfidentialAccessLevelInformationGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' The long ClassName is repeated in full in each key, e.g.
            ''' "CiscoMlppAndConfidentialAccessLevelInformationGroup.List". A caller that builds
            ''' keys by hand must match it character for character.
            ''' </summary>
            Friend Const ClassName As String = "CiscoMlppAndConfidentialAccessLevelInformationGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Returns a new nested display item for either of the two keys and defers the rest to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoMlppAndConfidentialAccessLevelInformationGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoMlppAndConfidentialAccessLevelInformationGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoCertificationAuthorityProxyFunctionInformationGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' Keys are "CiscoCertificationAuthorityProxyFunctionInformationGroup.List" and the
            ''' matching ".InsertUpdate" key. DisplayClassName reports the same ClassName text.
            ''' </summary>
            Friend Const ClassName As String = "CiscoCertificationAuthorityProxyFunctionInformationGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Same two-way dispatch as the other group classes. The nested types are qualified by
            ''' this class name, so they resolve to this group's own displays.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoCertificationAuthorityProxyFunctionInformationGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoCertificationAuthorityProxyFunctionInformationGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoDoNotDisturbGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' Produces "CiscoDoNotDisturbGroup.List" and "CiscoDoNotDisturbGroup.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CiscoDoNotDisturbGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' FriendlyName gives "CiscoDoNotDisturbGroup", taken from DisplayClassName rather than
            ''' a separate display label.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Two keys build new CiscoDoNotDisturbGroup display items. Every other key is answered
            ''' by the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoDoNotDisturbGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoDoNotDisturbGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoProductSpecificConfigurationLayoutGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' The prefix "CiscoProductSpecificConfigurationLayoutGroup" is prepended to ".List"
            ''' and ".InsertUpdate" when the constants are compiled.
            ''' </summary>
            Friend Const ClassName As String = "CiscoProductSpecificConfigurationLayoutGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Dispatches the two keys to this class's DisplayList and DisplayInsertUpdate and
            ''' leaves unknown keys to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoProductSpecificConfigurationLayoutGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoProductSpecificConfigurationLayoutGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoDeviceProfileInformationGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' Keys are "CiscoDeviceProfileInformationGroup.List" and
            ''' "CiscoDeviceProfileInformationGroup.InsertUpdate". They are distinct from the
            ''' CiscoDeviceInformationGroup keys above.
            ''' </summary>
            Friend Const ClassName As String = "CiscoDeviceProfileInformationGroup"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' A matching key gives a new CiscoDeviceProfileInformationGroup display item, and
            ''' other keys go to the base class.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoDeviceProfileInformationGroup.DisplayList()
                    Case InsertUpdate
                        Return New CiscoDeviceProfileInformationGroup.DisplayInsertUpdate()
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

        Partial Public Class CiscoGatewayEndpointAndDomain
            Inherits DisplayClassBase

            ''' <summary>
            ''' This class defines only a List key, "CiscoGatewayEndpointAndDomain.List", and no
            ''' InsertUpdate key.
            ''' </summary>
            Friend Const ClassName As String = "CiscoGatewayEndpointAndDomain"
            Public Const List As String = ClassName & ".List"

            Public Overrides ReadOnly Property Description() As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName() As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Even with a single key of its own, it still forwards every key, including ones it
            ''' does not recognize, to FillDisplaySchemaDefault.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only one Case is handled locally. It builds
            ''' CiscoGatewayEndpointAndDomain.DisplayList for the List key.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New CiscoGatewayEndpointAndDomain.DisplayList()
                    ' "CiscoGatewayEndpointAndDomain.InsertUpdate" has no Case here and is passed
                    ' to the base class like any other unmatched key.
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class

#End Region

    End Class

End Namespace
