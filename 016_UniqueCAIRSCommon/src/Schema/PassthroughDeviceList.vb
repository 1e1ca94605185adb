' Builds the column set for a list of passthrough devices with the site each belongs to.
' GetMetaProperties tags the view with the Switch action class. GetFields takes fields from
' PassthroughDevice and Site instances and registers each one under a name from the Fields enum.
' Those enum names become the collection keys, so renaming a member changes the column name the
' view exposes.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
Partial Public Class View

    Partial Public Class PassthroughDeviceList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties
            With retMetaProperties
                .ActionClass.Add("Switch")

            End With
            Return retMetaProperties
        End Function

        Private Function GetFields() As Utilities.DBFieldCollection
            Dim objPassthroughDevice As New PassthroughDevice
            Dim objSwitch As New Switch
            Dim objSite As New Site

            ' Assigns the shared m_DbFields directly, so each call throws away any collection
            ' built earlier and replaces it with a new one.
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(objPassthroughDevice(PassthroughDevice.Fields.GUID), Fields.GUID.ToString)
            m_DbFields.Add(objSite(Site.Fields.Site), Fields.Site.ToString)
            m_DbFields.Add(objPassthroughDevice(PassthroughDevice.Fields.Passthrough_Device_Name), Fields.Device_Name.ToString)
            m_DbFields.Add(objPassthroughDevice(PassthroughDevice.Fields.Device_Type), Fields.Device_Type.ToString)
            m_DbFields.Add(objPassthroughDevice(PassthroughDevice.Fields.Install_Date), Fields.Install_Date.ToString)
            m_DbFields.Add(objPassthroughDevice(PassthroughDevice.Fields.Description), Fields.Description.ToString)


            Return m_DbFields
        End Function

        Public Enum Fields
            GUID
            Site
            Device_Name
            Device_Type
            Install_Date
            Description
        End Enum
    End Class
End Class
End Namespace
