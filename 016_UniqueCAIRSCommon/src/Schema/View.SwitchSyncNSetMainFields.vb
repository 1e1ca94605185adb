' Builds the column list for the SwitchSyncNSetMain view. It joins set, set type, port, set
' button, directory line, number plan and line property columns into one row per set button.
' GetFields creates DBField entries that pair a source table and column with a view alias taken
' from the Fields enum. ViewFieldItem reads that list through the instance field m_DbFields and
' filling it through ViewFields when it is still empty. ViewName supplies the view's name to both
' implemented interfaces.
Imports Unique.Acl.BaseviewExtensible
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common.Schema.View

Imports Unique.UtilityBase
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        ''' <summary>
        ''' Input for Schema Setting View. like Card (Diamond, Carrier) Port set, Sets and Buttons
        ''' </summary>
        Partial Public Class SwitchSyncNSetMain
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Each call builds a new collection and stores it in m_DbFields before returning it,
            ''' so calling it again replaces any list already held by the instance.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim _setType As New SetType
                Dim _setMain As New SetMain
                Dim _featureKeyMap As New FeatureKeyMap
                Dim _port As New PortDetail
                ' The variable name says SetButtonFeatures, but the object is a SetButton, so
                ' SetGUID, Button_Number and the button GUID come from the SetButton table.
                Dim _setButtonFeatures As New SetButton
                Dim _numberPlanListing As New NumberPlanListing
                Dim _directoryLine As New DirectoryLine
                Dim _directoryLineProperties As New DirectoryLineProperties
                Dim _switchLineClassCode As New SwitchLineClassCode
                ' The collection is assigned to the field first, so each Add below lands in the
                ' instance's list and that same object is returned.
                m_DbFields = New DBFieldCollection

                ' Each DBField takes the source table name, the source column name, the view alias
                ' (the enum member's ToString) and the .NET type the column maps to.
                m_DbFields.Add(New DBField(_directoryLine.TableName, _directoryLine.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_directoryLine.TableName, _directoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_setMain.TableName, _setMain.Fn(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_numberPlanListing.TableName, _numberPlanListing.Fn(NumberPlanListing.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_numberPlanListing.TableName, _numberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_directoryLine.TableName, _directoryLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID), Fields.PrimaryDirectoryLineListingGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_setButtonFeatures.TableName, _setButtonFeatures.Fn(SetButton.Fields.SetGUID), Fields.SetGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_setMain.TableName, _setMain.Fn(SetMain.Fields.SetTypeGUID), Fields.SetTypeGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(_setMain.TableName, _setMain.Fn(SetMain.Fields.SetTemplateGUID), Fields.SetTemplateGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_setMain.TableName, _setMain.Fn(SetMain.Fields.Set_Name_In_Switch), Fields.Set_Name_In_Switch.ToString, GetType(String)))
                ' Button_Number and Call_Appearance_Number map to Byte, so consumers read them as
                ' 0–255 values rather than Integer.
                m_DbFields.Add(New DBField(_setButtonFeatures.TableName, _setButtonFeatures.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(Byte)))
                m_DbFields.Add(New DBField(_directoryLine.TableName, _directoryLine.Fn(DirectoryLine.Fields.Call_Appearance_Number), Fields.Call_Appearance_Number.ToString, GetType(Byte)))
                ' The source column names differ from the aliases here: ClassOfServiceGUID is
                ' exposed as LCC_Access and ClassOfRestrictionGUID as LCC_Restriction. The extra
                ' fifth argument attaches a GUID relationship to the matching switch class table,
                ' built with an empty string argument.
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.LineClassCodeGUID), Fields.LineClassCodeGUID.ToString, GetType(Guid), SwitchLineClassCode.GUIDRelationship("")))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID), Fields.LCC_Access.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship("")))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID), Fields.LCC_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship("")))

                ' This repeats the voice line-class triple for the data columns:
                ' DataLineClassCodeGUID, ClassOfServiceDataGUID as Data_LCC_Access, and
                ' ClassOfRestrictionDataGUID as Data_LCC_Restriction.
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.DataLineClassCodeGUID), Fields.DataLineClassCodeGUID.ToString, GetType(Guid), SwitchLineClassCode.GUIDRelationship("")))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceDataGUID), Fields.Data_LCC_Access.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship("")))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionDataGUID), Fields.Data_LCC_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship("")))
                m_DbFields.Add(New DBField(_featureKeyMap.TableName, _featureKeyMap.Fn(FeatureKeyMap.Fields.Feature_Key_Map), Fields.FKMName.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.CXGRP), Fields.CXGRP.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.RAX), Fields.RAX.ToString, GetType(Integer)))
                m_DbFields.Add(New DBField(_directoryLineProperties.TableName, _directoryLineProperties.Fn(DirectoryLineProperties.Fields.Ring_Type), Fields.RingType.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_setMain.TableName, _setMain.Fn(SetMain.Fields.PortGUID), Fields.PortGUID.ToString, GetType(System.Guid)))
                ' SetMain and SetButton both supply a column called GUID. The distinct aliases
                ' SetMainGUID and SetButtonGUID keep the two apart in the view's result.
                m_DbFields.Add(New DBField(_setMain.TableName, _setMain.Fn(SetMain.Fields.GUID), Fields.SetMainGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(_setButtonFeatures.TableName, _setButtonFeatures.fn(SetButton.Fields.GUID), Fields.SetButtonGUID.ToString, GetType(System.Guid)))

                m_DbFields.Add(New DBField(_port.TableName, _port.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_port.TableName, _port.Fn(PortDetail.Fields.Card_Type), Fields.Card_Type.ToString, GetType(String)))
                m_DbFields.Add(New DBField(_setType.TableName, _setType.Fn(SetType.Fields.Set_Category), Fields.Set_Category.ToString, GetType(Byte)))
                Return m_DbFields

            End Function


            ''' <summary>
            ''' Return the ColumnLookup Field from Field Name
            ''' </summary>
            ''' <param name="whichField"></param>
            ''' <value>String Field Name</value>
            ''' <returns>ViewDataDefinition Field</returns>
            ''' <remarks>If Switch.Schema don't have the missing field, there's an bug after a field loss</remarks>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    ' The list is filled lazily on the first lookup, so callers may use
                    ' ViewFieldItem before touching ViewFields.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    ' The lookup key is the enum member's ToString, which matches the alias set in
                    ' GetFields. Each of the 28 Fields members has exactly one Add there, so every
                    ' member names a column in the collection.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Both interface members return ViewNameShared, so the instance name and the shared
            ''' name cannot differ. The device list view appends this name in its RIGHT OUTER JOIN.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Member names double as view column aliases. The SwitchSyncNSetDeviceList query joins
            ''' on SwitchGUID, SetButtonGUID and PortGUID and orders by SetTypeGUID, SetGUID and
            ''' Button_Number, so renaming any of those members changes the SQL that view emits.
            ''' </summary>
            Public Enum Fields
                SetMainGUID
                Set_Category
                SetTypeGUID
                SetButtonGUID
                PortGUID
                SetGUID
                SetTemplateGUID
                Set_Name_In_Switch


                Port_Name
                Card_Type
                Button_Number


                DirectoryLineGUID
                Call_Appearance_Number
                NumberPlanListingGUID
                SwitchGUID
                SiteGUID
                Directory_Number
                PrimaryDirectoryLineListingGUID
                'LCC GUID

                LineClassCodeGUID

                LCC_Access 'who can you call
                LCC_Restriction 'who can call you

                FKMName
                Data_LCC_Access
                Data_LCC_Restriction
                DataLineClassCodeGUID
                CXGRP
                RAX
                RingType
            End Enum

        End Class
    End Class
End Namespace
