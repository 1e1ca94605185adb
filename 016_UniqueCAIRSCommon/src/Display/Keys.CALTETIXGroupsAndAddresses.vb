' Maps string display keys to screen objects for a set of inventory record types and switch
' synchronization record types. Each nested class under Keys builds its key constants from its own
' ClassName plus a suffix. It reports that name as both DisplayClassName and FriendlyName and
' returns an empty Description. A caller passes one of these keys to GetDisplayItemClass, which
' compares it with the class's own constants and returns a new DisplayList, DisplayListByAddress,
' DisplayInsertUpdate or DisplayBulkInsertUpdate. Any key it does not recognise goes to
' DisplayClassBase. FillDisplaySchema in every class forwards straight to
' FillDisplaySchemaDefault, so no class here shapes its schema per key.
Imports System.ComponentModel
Imports Unique.CAIRS.Common.Display.Interfaces

Namespace Display
    Partial Public Class Keys

#Region "CALTETIX Inventory"

        Partial Public Class CALTETIXEmergencyGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' Key set for the CALTETIXEmergencyGroup screens: a list screen and an edit screen.
            ''' ClassName is the prefix of every key below. DisplayClassName and FriendlyName also
            ''' return it, so renaming it changes both the key strings and the displayed name.
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXEmergencyGroup"
            ''' <summary>
            ''' Built at compile time as "CALTETIXEmergencyGroup.List". Because this is a public Const,
            ''' referencing assemblies copy the literal into their own code, so a change to the text
            ''' reaches them only after they are rebuilt.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Evaluates to "CALTETIXEmergencyGroup.InsertUpdate". It must stay different from List,
            ''' because GetDisplayItemClass picks the screen by whole-string equality and the first
            ''' matching Case wins.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Returns String.Empty rather than Nothing, so callers reading Description get a
            ''' zero-length string they can show or concatenate without a null check.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Supplies the name for this key set through the base type. FriendlyName reads it
            ''' back, so an override of this property also changes what FriendlyName shows.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Receives the schema object and the key being shown. displayKey is passed on
            ''' untouched, so the List and InsertUpdate screens get identical default treatment.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' All schema work is handed to the base helper, which every class in this file
                ' calls the same way. To give one key its own schema, branch on displayKey around
                ' this call rather than changing the shared helper.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Same text as ClassName, here "CALTETIXEmergencyGroup".
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    ' Reads the overridable DisplayClassName property instead of the ClassName
                    ' constant, so a derived type that overrides DisplayClassName changes
                    ' FriendlyName as well.
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Turns a key into a new screen object. Example: the value of List,
            ''' "CALTETIXEmergencyGroup.List", matches the first Case and returns a new DisplayList.
            ''' "CALTETIXEmergencyGroup.Delete" matches nothing and falls through to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' String Case matching in Visual Basic follows the project's Option Compare
                ' setting, so whether a key that differs only in letter case matches is decided
                ' there. A Nothing key compares equal only to an empty string, so it matches
                ' neither Case and reaches MyBase.
                Select Case displayKey
                    Case List
                        ' A new instance is created on every call, so two requests for the list
                        ' screen never share one DisplayList object or its state.
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Reached only when no Case returned. Whatever the base class gives for the key is
                ' passed back unchanged, including for keys that belong to other classes.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXPickupGroup
            Inherits DisplayClassBase

            ''' <summary>
            ''' Same pattern as CALTETIXEmergencyGroup, with keys "CALTETIXPickupGroup.List" and
            ''' "CALTETIXPickupGroup.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXPickupGroup"
            ''' <summary>
            ''' Pass this constant rather than a typed copy of its text. After a rename of
            ''' ClassName, a typed copy would no longer match and would silently fall through to
            ''' MyBase.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Both arguments go to the base helper unchanged, and this class adds nothing of
                ' its own to the schema.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Only the two keys above are matched here. Any other string, even with the
            ''' "CALTETIXPickupGroup." prefix, goes to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: Keys.CALTETIXPickupGroup.InsertUpdate, whose text is
                ' "CALTETIXPickupGroup.InsertUpdate", skips the List Case, matches the second Case
                ' and yields a new DisplayInsertUpdate.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Also reached for keys of other classes, such as "CALTETIXZone.List". Nothing
                ' here checks the prefix, so routing a key to the right class is the caller's job.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXTelephonyArea
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for telephony areas: "CALTETIXTelephonyArea.List" and
            ''' "CALTETIXTelephonyArea.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXTelephonyArea"
            ''' <summary>
            ''' Evaluates to "CALTETIXTelephonyArea.List". No ClassName in this file contains a dot,
            ''' so the text before the first dot of any key here names exactly one class.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Returns a zero-length string and never Nothing, so a length check, not a null check,
            ''' tells a caller that no description exists.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' displayKey is not inspected here. A key added to this class later would also get the
            ''' default schema unless this method starts branching on it.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Each Case returns at once, so leaving the Select without a result means the key
                ' was neither of this class's two constants.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Without this line an unmatched key would end the function with its default
                ' value, Nothing. Delegating lets the base class decide instead.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXLan
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for LANs: "CALTETIXLan.List" and "CALTETIXLan.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXLan"
            ''' <summary>
            ''' Evaluates to "CALTETIXLan.List" at compile time. The concatenation costs nothing at
            ''' run time.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Returns the Friend constant through a public override, so code in other assemblies
            ''' can read the name even though ClassName itself is not visible to them.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Recognises two keys. The order of the Cases does not matter while the constants
            ''' differ, and here they differ by suffix.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        ' The object is returned typed as DisplayItemBase. A caller that needs
                        ' members defined only on DisplayList must convert it back.
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXAddress
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for addresses: "CALTETIXAddress.List" and "CALTETIXAddress.InsertUpdate".
            ''' The prefix must not collide with CALTETIXAddressStations or CALTETIXAddressUsers. Keys are
            ''' compared whole, so the shared leading text is harmless only while that stays true.
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXAddress"
            ''' <summary>
            ''' Example: "CALTETIXAddressStations.List" begins with "CALTETIXAddress" but not with
            ''' "CALTETIXAddress.". Since the Select compares whole strings, it never equals this
            ''' constant anyway.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Forwards to the shared default helper with the key unchanged.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' A key from CALTETIXAddressUsers that is routed here by mistake matches no Case
                ' and goes to MyBase instead of an address screen.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Unknown keys are resolved by the base class, not by this key set.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXZone
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for zones: "CALTETIXZone.List" and "CALTETIXZone.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXZone"
            ''' <summary>
            ''' Evaluates to "CALTETIXZone.List". The edit key on the next line shares the prefix
            ''' and differs only after the dot.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    ' Empty like every Description in this file, so Description cannot tell one
                    ' key set from another; DisplayClassName can.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Gives the same default schema for both zone screens. Per-key behaviour would have to
            ''' be added here.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "CALTETIXZone.InsertUpdate" returns a new DisplayInsertUpdate, while
                ' "CALTETIXZone.Bulk" matches neither Case and is passed to MyBase.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXUser
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for users: "CALTETIXUser.List" and "CALTETIXUser.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXUser"
            ''' <summary>
            ''' Evaluates to "CALTETIXUser.List", which is distinct from the CALTETIXUserAddresses
            ''' and CALTETIXUserAddressAssocView keys because the whole string is compared.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Gives back ClassName, "CALTETIXUser". FriendlyName returns this same text.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            ''' <summary>
            ''' Has no display text of its own; it shows the class name exactly as spelled.
            ''' </summary>
            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' A user key resolves to the same two generic screen types that most classes in
                ' this file use; only the key text sets them apart.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXUserAddressAssocTemplate
            Inherits DisplayClassBase

            ''' <summary>
            ''' Only an edit screen is defined for this key set. There is no List constant, so
            ''' "CALTETIXUserAddressAssocTemplate.List" is not matched here and is resolved by MyBase.
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXUserAddressAssocTemplate"
            ''' <summary>
            ''' The only key this class declares, so callers have no constant to pass for a list
            ''' screen of this key set.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    ' Returns an empty string, the same as the classes that have both keys.
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Only the InsertUpdate key is expected here, but the method takes any key and
                ' forwards it unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' To add a list screen, declare a List constant and a matching Case together. A
            ''' constant on its own would still fall through to MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' A Select with one Case acts as a single equality test on the key, and further
                ' Cases can be added beside it.
                Select Case displayKey
                    ' Example: "CALTETIXUserAddressAssocTemplate.InsertUpdate" lands here and
                    ' returns a new DisplayInsertUpdate.
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Every key other than the single edit key is resolved by the base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class
        Partial Public Class CALTETIXStationAddressAssocView
            Inherits DisplayClassBase

            ''' <summary>
            ''' Key set whose list screen is built by DisplayListByAddress rather than DisplayList.
            ''' Its edit key is declared but handled by the base class.
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXStationAddressAssocView"
            ''' <summary>
            ''' Evaluates to "CALTETIXStationAddressAssocView.List", the only key this class
            ''' resolves itself.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Not a Case in GetDisplayItemClass, so "CALTETIXStationAddressAssocView.InsertUpdate" is
            ''' resolved by MyBase.GetDisplayItemClass and not by this class.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Empty, like the other Description properties in this file.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The schema step does not depend on which screen type GetDisplayItemClass picks, so
            ''' the by-address list still gets the default schema.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Example: "CALTETIXStationAddressAssocView.List" returns a new DisplayListByAddress,
            ''' and any other key is decided by MyBase.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                Select Case displayKey
                    Case List
                        ' Every other List branch in this file creates a plain DisplayList.
                        ' Changing this line to DisplayList would change the screen type this key
                        ' produces.
                        Return New DisplayListByAddress
                End Select

                ' Also receives this class's own InsertUpdate key, because no Case above handles
                ' it.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXStationAddress
            Inherits DisplayClassBase

            ''' <summary>
            ''' The only key set in this file with three keys: a list, a single edit and a bulk
            ''' edit.
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXStationAddress"
            ''' <summary>
            ''' Evaluates to "CALTETIXStationAddress.List" and selects a plain DisplayList below.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Evaluates to "CALTETIXStationAddress.InsertUpdate", which is the leading part of
            ''' BulkInsertUpdate. The two stay distinct because the bulk key is longer.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"
            ''' <summary>
            ''' Evaluates to "CALTETIXStationAddress.InsertUpdate.Bulk". It begins with the full
            ''' InsertUpdate key text, so any code that matched keys by prefix would read it as
            ''' InsertUpdate. The Select below compares whole strings, so it reaches
            ''' DisplayBulkInsertUpdate.
            ''' </summary>
            Public Const BulkInsertUpdate As String = ClassName & ".InsertUpdate.Bulk"

            ''' <summary>
            ''' Returns an empty string for all three keys alike.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The bulk edit key also goes through the default helper, so it gets no schema
            ''' handling that sets it apart from the single edit key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            ''' <summary>
            ''' Example: "CALTETIXStationAddress.InsertUpdate.Bulk" passes the List and InsertUpdate
            ''' Cases and matches the third, returning a new DisplayBulkInsertUpdate.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Whole-string matching makes the Case order safe here. An InsertUpdate Case
                ' placed first cannot capture the longer bulk key, because the strings are not
                ' equal.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case BulkInsertUpdate
                        ' This class is the only one in the file that creates
                        ' DisplayBulkInsertUpdate, and it makes a new one on each call.
                        Return New DisplayBulkInsertUpdate
                End Select

                ' Reached for any key other than the three constants, including
                ' "CALTETIXStationAddress.Bulk", which is not the bulk key's text.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXUserAddressAssocView
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for the user and address association view:
            ''' "CALTETIXUserAddressAssocView.List" and "CALTETIXUserAddressAssocView.InsertUpdate". Unlike
            ''' CALTETIXStationAddressAssocView, both keys are handled here and List uses the plain
            ''' DisplayList.
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXUserAddressAssocView"
            ''' <summary>
            ''' Evaluates to "CALTETIXUserAddressAssocView.List". Its prefix differs from
            ''' CALTETIXUserAddressAssocTemplate after "CALTETIXUserAddressAssoc", so whole-string
            ''' matching keeps the two apart.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Forwards with no per-key handling.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "CALTETIXUserAddressAssocView.InsertUpdate" returns a new
                ' DisplayInsertUpdate. "CALTETIXUserAddressAssocTemplate.InsertUpdate" does not
                ' match here.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Keys other than the two above go to the base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXUserAddresses
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for a user's addresses: "CALTETIXUserAddresses.List" and
            ''' "CALTETIXUserAddresses.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXUserAddresses"
            ''' <summary>
            ''' Evaluates to "CALTETIXUserAddresses.List". The plural prefix keeps it distinct from
            ''' "CALTETIXUser.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Returns "CALTETIXUserAddresses", which FriendlyName repeats.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Both branches return generic screen types. The key text, not the object type,
                ' tells this set apart from other users or addresses screens.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Delegates unmatched keys so the base class decides the result.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXAddressStations
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for an address's stations: "CALTETIXAddressStations.List" and
            ''' "CALTETIXAddressStations.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXAddressStations"
            ''' <summary>
            ''' Evaluates to "CALTETIXAddressStations.List". Passing Keys.CALTETIXAddress.List
            ''' instead would reach CALTETIXAddress, not this class.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The default helper receives the key as given.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "CALTETIXAddressStations.List" returns a new DisplayList.
                ' "CALTETIXStationAddress.List", despite the similar words, matches no Case here.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXAddressUsers
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for an address's users: "CALTETIXAddressUsers.List" and
            ''' "CALTETIXAddressUsers.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXAddressUsers"
            ''' <summary>
            ''' Evaluates to "CALTETIXAddressUsers.List", distinct from "CALTETIXUserAddresses.List"
            ''' even though both involve users and addresses.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Returns ClassName so the base type can report which key set this is.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Two Cases, each creating a new object. Unmatched keys fall through to MyBase
                ' below.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXSetType
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for set types: "CALTETIXSetType.List" and "CALTETIXSetType.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXSetType"
            ''' <summary>
            ''' Evaluates to "CALTETIXSetType.List" and picks the plain list screen.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Same default schema step as the other inventory key sets.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "CALTETIXSetType.InsertUpdate" matches the second Case and returns a
                ' new DisplayInsertUpdate.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

#End Region

#Region "Switch Synchronization"
        Partial Public Class SwitchSyncRequest
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for switch sync requests: "SwitchSyncRequest.List" and
            ''' "SwitchSyncRequest.InsertUpdate". These keys carry no CALTETIX prefix, so they are kept
            ''' apart from the inventory keys by their own class name.
            ''' </summary>
            Friend Const ClassName As String = "SwitchSyncRequest"
            ''' <summary>
            ''' Evaluates to "SwitchSyncRequest.List". Matching works the same as for the inventory
            ''' keys even though the prefix differs.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            ''' <summary>
            ''' Returns "SwitchSyncRequest", which also serves as FriendlyName.
            ''' </summary>
            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Resolves the list and edit keys to the same generic screens the inventory
                ' classes use.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class SwitchSyncScheduleMain
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for "SwitchSyncScheduleMain.List" and "SwitchSyncScheduleMain.InsertUpdate".
            ''' It first differs from SwitchSyncScheduleDetail after "SwitchSyncSchedule", and
            ''' whole-string matching keeps the two apart.
            ''' </summary>
            Friend Const ClassName As String = "SwitchSyncScheduleMain"
            ''' <summary>
            ''' A compile-time constant. Public Const values are copied into the assemblies that use
            ''' them, so a change reaches them only after they are rebuilt.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            ''' <summary>
            ''' Returns an empty string, the same as every other Description in this file.
            ''' </summary>
            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The schedule key set uses the shared default schema for both of its screens.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "SwitchSyncScheduleMain.List" returns a new DisplayList, while
                ' "SwitchSyncScheduleDetail.List" matches no Case here.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class SwitchSyncScheduleDetail
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for "SwitchSyncScheduleDetail.List" and
            ''' "SwitchSyncScheduleDetail.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "SwitchSyncScheduleDetail"
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' Forwards to the default helper without looking at the key.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Each match creates a new object, so detail screens never share one instance
                ' between calls.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class SwitchSyncHistory
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for "SwitchSyncHistory.List" and "SwitchSyncHistory.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "SwitchSyncHistory"
            Public Const List As String = ClassName & ".List"
            ''' <summary>
            ''' Matched below in the same way as the other edit keys, so
            ''' "SwitchSyncHistory.InsertUpdate" yields a new DisplayInsertUpdate.
            ''' </summary>
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Two whole-string Cases, with MyBase handling anything else.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class

        Partial Public Class CALTETIXConfigFile
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for config files: "CALTETIXConfigFile.List" and
            ''' "CALTETIXConfigFile.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXConfigFile"
            ''' <summary>
            ''' Evaluates to "CALTETIXConfigFile.List". It is distinct from the
            ''' CALTETIXConfigFileDataEntry keys because the two prefixes differ before the dot.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' The default helper fills the schema for both config file screens.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "CALTETIXConfigFile.List" returns a new DisplayList, while
                ' "CALTETIXConfigFileDataEntry.List" is not equal to it and matches nothing here.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Keys from other classes, and unknown suffixes, are resolved by the base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class CALTETIXConfigFileDataEntry
            Inherits DisplayClassBase

            ''' <summary>
            ''' List and edit keys for config file data entries: "CALTETIXConfigFileDataEntry.List" and
            ''' "CALTETIXConfigFileDataEntry.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "CALTETIXConfigFileDataEntry"
            ''' <summary>
            ''' Evaluates to "CALTETIXConfigFileDataEntry.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            ''' <summary>
            ''' No per-key schema handling, the same as its parent config file key set.
            ''' </summary>
            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Resolves the two data entry keys and leaves every other key to MyBase.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function

        End Class

        Partial Public Class UM8700Mailbox
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for "UM8700Mailbox.List" and "UM8700Mailbox.InsertUpdate". It shares its
            ''' first thirteen characters with UM8700MailboxSubscriber, which is harmless because
            ''' keys are compared whole.
            ''' </summary>
            Friend Const ClassName As String = "UM8700Mailbox"
            ''' <summary>
            ''' Evaluates to "UM8700Mailbox.List", which is shorter than and not equal to
            ''' "UM8700MailboxSubscriber.List".
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' Forwards to the default helper with the key unchanged.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Example: "UM8700Mailbox.InsertUpdate" returns a new DisplayInsertUpdate, while
                ' "UM8700MailboxSubscriber.InsertUpdate" matches no Case here.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class


        Partial Public Class UM8700MailboxSubscriber
            Inherits DisplayClassBase

            ''' <summary>
            ''' Prefix for the subscriber keys, "UM8700MailboxSubscriber.List" and
            ''' "UM8700MailboxSubscriber.InsertUpdate".
            ''' </summary>
            Friend Const ClassName As String = "UM8700MailboxSubscriber"
            ''' <summary>
            ''' Evaluates to "UM8700MailboxSubscriber.List" and selects a plain DisplayList below.
            ''' </summary>
            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                ' The last key set in this file, and it gets the same default schema as the rest.
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return DisplayClassName
                End Get
            End Property

            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As DisplayItemBase
                ' Resolves the two subscriber keys the same way the mailbox class does, creating a
                ' new object on each match.
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                End Select

                ' Any key not matched above is resolved by the base class.
                Return MyBase.GetDisplayItemClass(displayKey)
            End Function
        End Class
#End Region

    End Class

End Namespace
