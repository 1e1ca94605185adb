' Adds one default field-customization row, for the SwitchGUID field of the FeatureKeyMap table,
' only when that row is not already present. DoWork is the public entry point and delegates to a
' private routine. That routine first runs a query to see whether the row exists, and closes the
' reader before it issues the insert. Because of this check, running the repair again does not add
' a duplicate row.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore.ExecutionProviderExtensions.ExecutionProviderExtensions
Imports Unique.CoreBase.Root.DAOCore.ExtensionHelper

Namespace Helpers.DAOCore.Repair.Settings
    Public Class AdditionalDefaults

        Public Shared Sub DoWork(cnx As IConnectionManager)
            AddDefaultFKMFieldCustomization(cnx)
        End Sub

        Private Shared Sub AddDefaultFKMFieldCustomization(cnx As IConnectionManager)
            Dim rval As Object = Nothing
            Dim customizationTable As New Schema.FieldCustomization

            Dim builderExists = cnx.CreateCommandBuilder
            ' The existence check matches on both the original field name and the table name, so a
            ' SwitchGUID row that belongs to another table does not count.
            builderExists.AddRawSQLText("SELECT Original_Field_Name FROM " & customizationTable.TableName & " WHERE " & customizationTable.Fn(Schema.FieldCustomization.Fields.Original_Field_Name) & " = 'SwitchGUID' AND " & customizationTable.Fn(Schema.FieldCustomization.Fields.Table_Name) & " = 'FeatureKeyMap'")

            Dim isNeeded As Boolean
            Using cmd = builderExists.BuildDbCommand(True), reader = cnx.ExecutionManager.ExecuteReader(cmd)
                ' HasRows only reports whether any row came back. The value selected is never
                ' read.
                isNeeded = Not reader.HasRows
            End Using

            If isNeeded Then
                Dim builderCreate = cnx.CreateCommandBuilder
                ' The custom field name is the text of Switch_Name with underscores turned into
                ' spaces, so it reads "Switch Name". The data type is stored as the type name
                ' "System.Guid".
                builderCreate.AddRawSQLText("INSERT INTO " & customizationTable.TableName & " (" & customizationTable.Fn(Schema.FieldCustomization.Fields.Original_Field_Name) & ", " & customizationTable.Fn(Schema.FieldCustomization.Fields.Table_Name) & ", " & customizationTable.Fn(Schema.FieldCustomization.Fields.Custom_Field_Name) & ", " & customizationTable.Fn(Schema.FieldCustomization.Fields.Data_Type) & ") VALUES ('SwitchGUID', 'FeatureKeyMap', '" & Replace(Schema.Switch.Fields.Switch_Name.ToString, "_", " ") & "', 'System.Guid')")
                Using cmd = builderCreate.BuildDbCommand(True)
                    cnx.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            End If
        End Sub
    End Class
End Namespace
