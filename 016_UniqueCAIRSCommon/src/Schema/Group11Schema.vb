' Describes the database layout of five set-management tables: set buttons, set notes, features
' attached to buttons, and two tables of feature additions kept per set and per button. Each class
' builds its column list once into m_DbFields through GetFields and exposes it through DBFields.
' Every other member (DBFieldItem, Fn, SQLJoin, the sync metadata and the constraint and index
' builders) finds a column by the Fields member's name in that collection. Schema building calls
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes on a DataSet and looks up
' each table there by TableName. The shared helpers on SetButton let other tables point a foreign
' key or a field relationship at SetButton's GUID column.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

  Partial Public Class SetButton
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Marks the table with the "SetManagement" action class and names the columns switch sync
    ''' needs. These are taken through Fn, so each name is the column's PermName rather than the
    ''' enum text.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties
      msp.ActionClass.Add("SetManagement")

      ' Fn goes through DBFields, so this call builds the field collection if nothing has built it
      ' yet.
      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetGUID))
      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Button_Number))

      Return msp
    End Function

    ''' <summary>
    ''' Every DBField in GetFields is created with this name, so each column record carries its
    ''' table.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return SetButton.TblName
      End Get
    End Property

    ''' <summary>
    ''' Builds the column list. Only Fields members added here have a column; DBFieldItem and Fn
    ''' look columns up by the enum member's name, so a member used with them needs a matching Add.
    ''' The result is also assigned to m_DbFields here, and DBFields stores the same instance again.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      ' The required Guid key column. It gets the unique constraint in CreateTableConstraints, and
      ' RelateToSetButtonGuid and GUIDRelationship point other tables at it.
      m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
      ' The set reference is not required, even though it is part of the four-column unique key
      ' and of the foreign key to SetMain.
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetGUID.ToString, required:=False, p_dataType:=GetType(Guid), p_maxLength:=0, p_fieldDefaultValue:=DbFieldDefault.DBNull, p_fieldDescription:="Identifies the Set."))
      ' A required Byte, so a button number can only be 0 through 255.
      m_DbFields.Add(New DBField(Me.TableName, Fields.Button_Number.ToString, True, GetType(Byte), 0, DbFieldDefault.DBNull, p_fieldDescription:="Provides the Button Number."))

      Dim fld As DBField
      ' The DBField is held in a variable so its DropdownManager can be set from SetTypeButton
      ' before the field is added. Its values are then offered from that dropdown.
      fld = New DBField(Me.TableName, Fields.Button_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.DBNull, p_fieldDescription:="")
      fld.DropdownManager = SetTypeButton.DropdownManagerForButtonType()
      m_DbFields.Add(fld)
      ' This is the only column here that defaults to Zero instead of DBNull. A new row with no
      ' channel therefore gets 0, which still takes part in the unique key.
      m_DbFields.Add(New DBField(Me.TableName, Fields.Button_Channel.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, p_fieldDescription:="Provides the Button Channel for ISDN numbers."))
      ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
      m_DbFields.Add(New DBField(TableName, Fields.Appearance.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Appearance of the set button (named by the client's set management)."))
      ' The Guid, Boolean and Byte columns below pass no p_maxLength. Only the String columns set
      ' one, of 50, 100 or 255.
      m_DbFields.Add(New DBField(TableName, Fields.Applications.ToString, False, GetType(Guid), p_fieldDescription:="The Applications of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.ApplicationsGUID.ToString, False, GetType(Guid), p_fieldDescription:="The Applications GUID of the set button (named by the client's set management)."))
      ' DefaultApplications is a String of up to 255 characters, unlike the two Guid Applications
      ' columns above it.
      m_DbFields.Add(New DBField(TableName, Fields.DefaultApplications.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Default Applications of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.ButtonText.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Button Text of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.ButtonLabel.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The Button Label of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.AssociatedSetGroupButtonGuid.ToString, False, GetType(Guid), p_fieldDescription:="The Associated Set Group Button Guid of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.BUTTON_NAME.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The BUTTON NAME of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.BUTTON_NUMBER_DISPLAY.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The BUTTON NUMBER DISPLAY of the set button (named by the client's set management)."))
      ' Blank and IsDefault are not required Booleans, so readers can meet DBNull as well as True
      ' and False.
      m_DbFields.Add(New DBField(TableName, Fields.Blank.ToString, False, GetType(Boolean), p_fieldDescription:="The Blank of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.IsDefault.ToString, False, GetType(Boolean), p_fieldDescription:="The Is Default of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.CalledFaceplateGUID.ToString, False, GetType(Guid), p_fieldDescription:="The Called Faceplate GUID of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.ParentButtonType.ToString, False, GetType(Byte), p_fieldDescription:="The Parent Button Type of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.PrimaryButtonGuid.ToString, False, GetType(Guid), p_fieldDescription:="The Primary Button Guid of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.SetButtonFeatureGuid.ToString, False, GetType(Guid), p_fieldDescription:="The Set Button Feature Guid of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.SetGroupPrimaryDirectoryLinePropertyGuid.ToString, False, GetType(Guid), p_fieldDescription:="The Set Group Primary Directory Line Property Guid of the set button (named by the client's set management)."))
      m_DbFields.Add(New DBField(TableName, Fields.SwitchButton.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Switch Button of the set button (named by the client's set management)."))
      ' The line flags are all optional Booleans. Code that reads them must treat DBNull
      ' separately from False.
      m_DbFields.Add(New DBField(TableName, Fields.Dialable.ToString, False, GetType(Boolean), p_fieldDescription:="Whether calls can be dialed from the button."))
      m_DbFields.Add(New DBField(TableName, Fields.Answerable.ToString, False, GetType(Boolean), p_fieldDescription:="Whether calls can be answered on the button."))
      m_DbFields.Add(New DBField(TableName, Fields.DialOnly.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the button can only dial."))
      m_DbFields.Add(New DBField(TableName, Fields.Hotline.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the button is a hotline."))
      m_DbFields.Add(New DBField(TableName, Fields.PrimaryLineDevice.ToString, False, GetType(Boolean), p_fieldDescription:="Whether the button is the primary line of the device."))
      ' The button comment is capped at 255 characters.
      m_DbFields.Add(New DBField(TableName, Fields.Comment.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="A comment on the button."))
      ' The button's option, device type and application key, which 018 ConfiguredSetButton gives new buttons (0, 0, "Single").
      m_DbFields.Add(New DBField(TableName, Fields.ButtonOption.ToString, False, GetType(Byte), p_fieldDescription:="The button's option."))
      ' Stored as a Byte like Button_Type, so only values 0 through 255 fit.
      m_DbFields.Add(New DBField(TableName, Fields.ButtonDeviceType.ToString, False, GetType(Byte), p_fieldDescription:="The button's device type."))
      ' The application key is a String of at most 50 characters.
      m_DbFields.Add(New DBField(TableName, Fields.ApplicationKey.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The button's application key."))
      Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the collection on first access and returns the same instance after that. Every lookup
    ''' in this class goes through here.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Makes two unique constraints. The first, on GUID, is built through BuildConstraintArgs so it
    ''' can name the "Sets" file group. The second, the four-column key, uses the overload that
    ''' takes only the table and the columns.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      Dim args As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
      args.SetFieldsToIndex(Fn(Fields.GUID))
      args.FileGroup = "Sets"
      Call ADOMod.CreateUNIQUEConstraint(args)

      ' A set cannot hold two buttons with the same number, type and channel. For example, set S,
      ' button 3, type 1 on channel 0 and on channel 1 are two allowed rows, but a second
      ' channel-0 row would break the constraint.
      Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(SetButton.Fields.SetGUID),
                                                                     Fn(SetButton.Fields.Button_Number),
                                                                     Fn(SetButton.Fields.Button_Type),
                                                                     Fn(SetButton.Fields.Button_Channel)})
    End Sub

    ''' <summary>
    ''' Ties SetGUID to SetMain's key with delete and update rules None. Unlike SetNotes, a set's
    ''' buttons are not cascaded away with it through this relation.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      SetMain.RelateToSetMainGuid(dsNew, Me.TableName, Fn(Fields.SetGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' A non-unique index on SetGUID, the column used to find all buttons of one set.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(SetButton.Fields.SetGUID))
    End Sub

    ''' <summary>
    ''' Default property, so a SetButton instance can be indexed with a Fields member. It resolves
    ''' the member's name against DBFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns the column's PermName, prefixed with TableName and a dot when IncludeTableInName is
    ''' True. For example, Fn(Fields.SetGUID, True) gives the table name, ".", then SetGUID's
    ''' PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim strName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then strName = TableName & "." & strName
        Return strName
      End Get
    End Property

    ''' <summary>
    ''' Joins the table-qualified column, the operator and the value with nothing added between
    ''' them. Spaces and any quoting must come from the caller: SQLJoin(Fields.Button_Number, " = ",
    ''' "3") yields the qualified name followed by " = 3".
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

      Return Me.Fn(WhichField, True) & [Operator] & Value

    End Function

    ''' <summary>
    ''' Shared, so it makes a throwaway SetButton only to read TableName and the PermName of GUID.
    ''' It then adds a foreign key from the caller's column to SetButton.GUID, and both rules
    ''' default to None.
    ''' </summary>
    Friend Shared Sub RelateToSetButtonGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_SetButtonGUIDFieldToRelate As String, Optional deleteRule As Rule = Rule.None, Optional updateRule As Rule = Rule.None)
      Dim sBT As New SetButton

      Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, sBT.TableName, p_SetButtonGUIDFieldToRelate, sBT.Fn(Fields.GUID), deleteRule, "", updateRule)

    End Sub

    ''' <summary>
    ''' Builds a field-level relationship to SetButton's GUID column and passes Button_Number as the
    ''' one extra field name. A new instance is used because the method is Shared.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

      Dim sBT As New SetButton
      Return New DBField.SchemaRelationship(sBT, Fields.GUID.ToString, New String() {Fields.Button_Number.ToString})

    End Function

    ''' <summary>
    ''' Always True for this table.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Empty, unlike the two feature-add tables, which return a sentence.
    ''' </summary>
    Public ReadOnly Property Description As String
      Get
        Return ""
      End Get
    End Property
      ''' <summary>
      ''' Columns are resolved by member name through ToString, so renaming a member changes the
      ''' column it maps to. Many members here, such as ButtonNumber, BtnType and Row, have no Add
      ''' in GetFields.
      ''' </summary>
      Public Enum Fields
          SetGUID
          Button_Number
          GUID
          Button_Type
          Button_Channel
          ButtonNumber
          ButtonType
          SetButtonGroup
          ButtonChannel
          BtnNumber
          BtnType
          Button
          BtnNum
          BtnChannel
          BnNumber
          BnButtonType
          SetButton_SetMain_GUID
          SetButton_GUID
          PortGUID
          FeatureKeyMapGUID
          ButtonText
          Number
          Channel
          ButtonTypeId
          NameKey
          SetCardGUID
          SetID
          ButtonKind
          feature_guid
          keymap_guid
          VirtualNumber
          SetTypeGUID
          Row
          Column
          SetButtonLineNo
          SetButtonPosition
          SetButtonTypeID
          SetButtonID
          Position
          ButtonLabel
          Directory_Line_GUID
          VMGuid
          PortAppearance_Position
          PortAppearance_Number
          FunctionKey
          _Port
          Program_Key_Type_
          ' Columns the client's set management (001 ConfiguredSet*, FrmConfSetDetailsNew, EWSDManagement ...) names; nullable, added under the session-8 ruling.
          Appearance
          Applications
          ApplicationsGUID
          DefaultApplications
          AssociatedSetGroupButtonGuid
          BUTTON_NAME
          BUTTON_NUMBER_DISPLAY
          Blank
          IsDefault
          CalledFaceplateGUID
          ParentButtonType
          PrimaryButtonGuid
          SetButtonFeatureGuid
          SetGroupPrimaryDirectoryLinePropertyGuid
          SwitchButton
          ' The button's line flags and comment, listed with the set's buttons on a work order (001 frm_WorkOrderDetail.10).
          Dialable
          Answerable
          DialOnly
          Hotline
          PrimaryLineDevice
          Comment
          ButtonOption
          ButtonDeviceType
          ApplicationKey
      End Enum
  End Class

  Partial Public Class SetNotes
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Switch sync for notes needs the owning set, the note date and the author.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties
      msp.ActionClass.Add("SetManagement")

      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetMainGUID))
      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Date_Of_Note))
      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Author))

      Return msp
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return SetNotes.TblName
      End Get
    End Property

    ''' <summary>
    ''' Builds the note columns. Only GUID, SetMainGUID and Date_Of_Note are required, and Note_Text
    ''' and Author are left optional.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
      ' A note must always belong to a set; this is the column SetMain's cascading foreign key
      ' uses.
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBNull, p_fieldDescription:=""))
      ' Every note must carry a Date value, and Date_Of_Note is indexed below.
      m_DbFields.Add(New DBField(Me.TableName, Fields.Date_Of_Note.ToString, True, GetType(Date), 0, DbFieldDefault.DBNull, p_fieldDescription:=""))
      m_DbFields.Add(New DBField(Me.TableName, Fields.Note_Text.ToString, False, GetType(String), 0, DbFieldDefault.DBNull, p_fieldDescription:=""))
      ' The author is stored as a Guid reference, not a name, and may be DBNull.
      m_DbFields.Add(New DBField(Me.TableName, Fields.Author.ToString, False, GetType(Guid), 0, DbFieldDefault.DBNull, p_fieldDescription:=""))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Only the GUID key is unique, so a set may hold several notes with the same date and author.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      Dim args As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
      args.SetFieldsToIndex(Fn(Fields.GUID))
      args.FileGroup = "Sets"
      Call ADOMod.CreateUNIQUEConstraint(args)

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' Delete rule Cascade: removing a SetMain row removes its notes, while key updates are not
      ' carried over (None).
      SetMain.RelateToSetMainGuid(dsNew, Me.TableName, Fn(Fields.SetMainGUID), Rule.Cascade, Rule.None)

    End Sub

    ''' <summary>
    ''' Indexes the date and author columns for lookups. SetMainGUID gets no index of its own here.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.Date_Of_Note))
      Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.Author))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Dim strName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then strName = TableName & "." & strName
        Return strName
      End Get
    End Property

    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

      Return Me.Fn(WhichField, True) & [Operator] & Value

    End Function

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return ""
      End Get
    End Property

    ''' <summary>
    ''' Reports one ChangeSchemaItem through IClsChangedSchema. It pairs the name "NoteText" with
    ''' the current PermName of Note_Text, obtained through Fn, plus a date literal.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

      Dim ret As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
      ret.Add(New Utility.ChangeSchemaItem("NoteText", Fn(Fields.Note_Text), #7/29/2009#))
      Return ret

    End Function

      ''' <summary>
      ''' SetGuid and ConfigurationGUID have no column in GetFields, so DBFieldItem and Fn cannot
      ''' resolve them to a defined column.
      ''' </summary>
      Public Enum Fields
          SetMainGUID
          Date_Of_Note
          Author
          GUID
          Note_Text
          SetGuid
          ConfigurationGUID
      End Enum
  End Class

  Partial Public Class SetButtonFeatures
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Switch sync for button features needs the button and the switch feature references.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties
      msp.ActionClass.Add("SetManagement")

      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetButtonGUID))
      msp.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchFeatureGUID))

      Return msp
    End Function

    ''' <summary>
    ''' Unlike SetNotes, this pairs "GUID" with the enum text of SetButtonFeaturesGUID rather than
    ''' its PermName from Fn. The two differ if PermName ever differs from the member name.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

      Dim ret As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
      ret.Add(New Utility.ChangeSchemaItem("GUID", Fields.SetButtonFeaturesGUID.ToString, #3/1/2011#))
      Return ret

    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return SetButtonFeatures.TblName
      End Get
    End Property

    ''' <summary>
    ''' The key column here is SetButtonFeaturesGUID, not a column named GUID, and the unique
    ''' constraint below uses it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetButtonFeaturesGUID.ToString, True, GetType(Guid), 0))
      ' The button reference is optional. The foreign key to SetButton is added in
      ' CreateForeignKeyConstraints.
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetButtonGUID.ToString, required:=False, p_dataType:=GetType(Guid), p_maxLength:=0))
      ' Besides the foreign key made in CreateForeignKeyConstraints, this field carries a
      ' field-level relationship built by Site.GUIDRelationship with Nothing and False.
      m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchFeatureGUID.ToString,
                                 required:=False,
                                 p_dataType:=GetType(Guid),
                                 p_maxLength:=0,
                                 p_schemaRelationship:=Site.GUIDRelationship(Nothing, False),
                                 p_fieldDefaultValue:=DbFieldDefault.DBNull,
                                 p_fieldDescription:=""))

      ' Free text for the feature, capped at 250 characters.
      m_DbFields.Add(New DBField(Me.TableName, Fields.Switch_Feature_Text.ToString, False, GetType(String), 250, DbFieldDefault.DBNull, p_fieldDescription:=""))
      ' Optional code reference, with a field-level relationship from
      ' SwitchFeatureCode.GUIDRelationship.
      m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchFeatureCodeGUID.ToString(), False, GetType(Guid), 0, DbFieldDefault.DBNull, SwitchFeatureCode.GUIDRelationship(Nothing), p_fieldDescription:=""))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Only the key column is unique, with the "Sets" file group. The same button and feature pair
    ''' may therefore appear in more than one row.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      Dim args As New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(Me.TableName)}
      args.SetFieldsToIndex(Fn(Fields.SetButtonFeaturesGUID))
      args.FileGroup = "Sets"
      Call ADOMod.CreateUNIQUEConstraint(args)

    End Sub

    ''' <summary>
    ''' Relates the row to SetButton using that helper's default rules, None and None, and to
    ''' SwitchFeature with None for both rules.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      SetButton.RelateToSetButtonGuid(dsNew, Me.TableName, Fn(Fields.SetButtonGUID))
      SwitchFeature.RelateToFeatureGUID(dsNew, Me.TableName, Fn(Fields.SwitchFeatureGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' Indexes SetButtonGUID, the column used to gather the features of one button.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SetButtonGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Dim strName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then strName = TableName & "." & strName
        Return strName
      End Get
    End Property

    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

      Return Me.Fn(WhichField, True) & [Operator] & Value

    End Function

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return ""
      End Get
    End Property

      ''' <summary>
      ''' feature_status has no column in GetFields.
      ''' </summary>
      Public Enum Fields
          SetButtonGUID
          SwitchFeatureGUID
          SetButtonFeaturesGUID
          Switch_Feature_Text
          SwitchFeatureCodeGUID
          feature_status
      End Enum
  End Class

  Partial Public Class SetMainTempFeatureAdds
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Only the action class is set, and no fields are listed for switch sync on this table.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties
      msp.ActionClass.Add("SetManagement")

      Return msp
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return SetMainTempFeatureAdds.TblName
      End Get
    End Property

    ''' <summary>
    ''' The table has just two required Guid columns and no key column of its own. Each row is
    ''' identified only by the pair.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBNull))
      m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchFeatureCodeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBNull))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' A feature code can be recorded only once per set. For example, adding code C to set S a
    ''' second time would break the constraint, while C on another set is allowed.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.SetMainGUID),
                                                                      Fn(Fields.SwitchFeatureCodeGUID)})
    End Sub

    ''' <summary>
    ''' Both relations cascade deletes, so removing the set or the feature code removes the matching
    ''' rows here. Updates are not cascaded.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      SetMain.RelateToSetMainGuid(dsNew, Me.TableName, Fn(Fields.SetMainGUID), Rule.Cascade, Rule.None)
      SwitchFeatureCode.RelateToCodeGUID(dsNew, Me.TableName, Fn(Fields.SwitchFeatureCodeGUID), Rule.Cascade, Rule.None)
    End Sub

    ''' <summary>
    ''' A non-unique index on SetMainGUID, separate from the two-column unique constraint.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SetMainGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Dim strName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then strName = TableName & "." & strName
        Return strName
      End Get
    End Property

    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

      Return Me.Fn(WhichField, True) & [Operator] & Value

    End Function

    ''' <summary>
    ''' The one table-level description in this class.
    ''' </summary>
    Public ReadOnly Property Description As String
      Get
        Return "Keep track of features added to set that are not in switch yet."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

      ''' <summary>
      ''' Both members have columns in GetFields.
      ''' </summary>
      Public Enum Fields
          SetMainGUID
          SwitchFeatureCodeGUID
      End Enum
  End Class

  Partial Public Class SetButtonTempFeatureAdds
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' As with the set-level table, only the action class is set.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim msp As New Unique.Meta.DBSchema.MetaSchemaProperties
      msp.ActionClass.Add("SetManagement")

      Return msp
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return SetButtonTempFeatureAdds.TblName
      End Get
    End Property

    ''' <summary>
    ''' Three required Guid columns and no key column of their own. Each row links a set, one of its
    ''' buttons and a feature code.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBNull))
      m_DbFields.Add(New DBField(Me.TableName, Fields.SetButtonGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBNull))
      m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchFeatureCodeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DBNull))
      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' The unique pair leaves out SetMainGUID. A button and code pair can appear only once, even
    ''' under a different SetMainGUID value.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.SetButtonGUID),
                                                                      Fn(Fields.SwitchFeatureCodeGUID)})

    End Sub

    ''' <summary>
    ''' All three relations cascade on delete. The SetButton relation passes Cascade only as its
    ''' delete rule, so its update rule stays at the helper's default of None.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      SetMain.RelateToSetMainGuid(dsNew, Me.TableName, Fn(Fields.SetMainGUID), Rule.Cascade, Rule.None)
      SetButton.RelateToSetButtonGuid(dsNew, Me.TableName, Fn(Fields.SetButtonGUID), Rule.Cascade)
      SwitchFeatureCode.RelateToCodeGUID(dsNew, Me.TableName, Fn(Fields.SwitchFeatureCodeGUID), Rule.Cascade, Rule.None)
    End Sub

    ''' <summary>
    ''' Indexes SetButtonGUID, the leading column of the unique pair.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Call ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SetButtonGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields.Item(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
      Get
        Dim strName As String = DBFieldItem(WhichField).PermName
        If IncludeTableInName Then strName = TableName & "." & strName
        Return strName
      End Get
    End Property

    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

      Return Me.Fn(WhichField, True) & [Operator] & Value

    End Function

    Public ReadOnly Property Description As String
      Get
        Return "Keep track of features added to set buttons that are not in switch yet."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

      ''' <summary>
      ''' All three members have columns in GetFields.
      ''' </summary>
      Public Enum Fields
          SetMainGUID
          SetButtonGUID
          SwitchFeatureCodeGUID
      End Enum
  End Class

End Namespace
