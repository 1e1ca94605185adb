' Defines the association table that links switch users to switch addresses, with per-address
' flags and the switch record the row was synced under. GetFields builds the column list and
' DBFields caches it. The schema builder then applies constraints, foreign keys and indexes to a
' DataSet, each in its own call. Every column name is the name of a Fields enum member, produced
' the same way by GetFields, Fn and DBFieldItem.
Imports Unique.Utilities

Namespace Schema
Partial Public Class CALTETIXUserAddressAssoc
 Implements IClsDatabaseSchema
 Implements IClsDataDefinition
    ''' <summary>
    ''' Marks the table as included in switch sync, both as a child and as an association, and ties
    ''' it to the address, user, device and station action classes.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oretval As New Meta.DBSchema.MetaSchemaProperties
        With oretval
            .SwitchSyncProps.Included = True
            .SwitchSyncProps.ChildIncluded = True
            .SwitchSyncProps.IsAssociation = True
            .SwitchSyncProps.AssociationIncluded = True
            .ActionClass.Add("CALTETIXAddress")
            .ActionClass.Add("CALTETIXUser")
            .ActionClass.Add("CALTETIXDevice")
            .ActionClass.Add("CALTETIXStation")
        End With
        Return oretval
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.AUTOINCREMENT))

        ' Each of the three GUID references takes its relationship from the target class's
        ' GUIDRelationship; the Switch one is called with Nothing.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.BLANK, Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))

        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXUserGUID.ToString, True, GetType(Guid), , DbFieldDefault.BLANK, CALTETIXUser.GUIDRelationship()))

        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXAddressGUID.ToString, True, GetType(Guid), , DbFieldDefault.BLANK, CALTETIXAddress.GUIDRelationship()))

        ' All four address flags use the BLANK default, not the BITFALSE default.
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_User_Address_Is_Primary_Address.ToString, True, GetType(Boolean), , DbFieldDefault.BLANK))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_User_Address_Is_Preferred_Address.ToString, True, GetType(Boolean), , DbFieldDefault.BLANK))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_User_Address_Include_In_Presence.ToString, True, GetType(Boolean), , DbFieldDefault.BLANK))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_User_Address_Offer_Calls.ToString, True, GetType(Boolean), , DbFieldDefault.BLANK))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' The second constraint gets the user and address GUID columns together in one call, so it
    ''' targets the user-address pair rather than either column on its own.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CALTETIXUserGUID), Fn(Fields.CALTETIXAddressGUID))
    End Sub
    ''' <summary>
    ''' Cascade is passed for the user and address links and None for the switch link, so only the
    ''' user and address links ask for changes to flow into these rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        CALTETIXUser.RelateToGUID(dsNew, TableName, Fn(Fields.CALTETIXUserGUID), Rule.Cascade, Rule.Cascade)
        CALTETIXAddress.RelateToGUID(dsNew, TableName, Fn(Fields.CALTETIXAddressGUID), Rule.Cascade, Rule.Cascade)

    End Sub
    ''' <summary>
    ''' All three reference columns get plain indexes, in addition to the pair constraint on user
    ''' and address.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CALTETIXAddressGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.CALTETIXUserGUID))

    End Sub

    ''' <summary>
    ''' Looks a field up by the enum member's name. This matches because GetFields names every
    ''' column with the same ToString value.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As CALTETIXUserAddressAssoc.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property


    Public Overloads ReadOnly Property Fn(ByVal WhichField As CALTETIXUserAddressAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If (IncludeTableInName = True) Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "The addresses related to a user in the CALTETIX, and related properties."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
