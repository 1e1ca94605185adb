' Reuses the CallRecord column layout for a separate table, changing only the table name,
' description, file group and one meta setting.
Imports Infragistics.Documents.Report.Report
Imports Infragistics.Documents.Report.Section

Namespace Schema
    Partial Public Class CallRecordArchive
        Inherits CallRecord


        ''' <summary>
        ''' Starts from the base class's meta properties and then turns off AllowRawCollection, so
        ''' every other base setting is kept as it is.
        ''' </summary>
        Public Overrides Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties
            GetMetaProperties = MyBase.GetMetaProperties
            GetMetaProperties.AllowRawCollection = False 'Very important.
        End Function

        ''' <summary>
        ''' Returns this class's TblName in place of the base class's table name.
        ''' </summary>
        Public Overrides ReadOnly Property TableName As String
            Get
                TableName = TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Description = "Identifies the Billing Account Code.  Provides the Same Detail Record as for the Call Record - Date, Time, Extension, Call Yype, Auth Code, State or Country, City, Called number, Trunk, Cost, Duration, and Billed information."
            End Get
        End Property

        Public Overrides ReadOnly Property FileGroup As String
            Get
                FileGroup = "Archive"
            End Get
        End Property

    End Class
End Namespace
