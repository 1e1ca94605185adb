' A data conversion, run after tables and views are created, that copies the Custom_Field_Name of
' each FieldCustomization row with an empty Table_Name onto every row with the same
' Original_Field_Name. It runs on every conversion pass and is never skipped.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore

Public Class UpdateFieldCustomizationToReflectAllLikeFields
    Inherits BaseConvertData

    Public Overrides ReadOnly Property ConversionName As String
        Get
            Return "Update FieldCustomization table to reflect fields customized values from a Rename Everywhere action"
        End Get
    End Property

    Public Overrides ReadOnly Property NeededVersion As String
        Get
            Return "4.0.14.17203"
        End Get
    End Property

    Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
        Get
            Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
        End Get
    End Property


    Public Overrides Sub RunConversion(params As IConvertDataParams)
        Dim daoManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

        ' String.Format only inserts fixed table and column names here. Example: a row with
        ' Original_Field_Name "Amount", Table_Name '' and Custom_Field_Name "Total" sets "Total"
        ' on every row whose Original_Field_Name is "Amount", that row included.
        Dim strSQL As String = String.Format("Update {0}
                Set {1}  = sub.{2}
                From (Select {3}, {4} From {5}
                    Where {6} = '') as sub
                Where {7}.{8} = sub.{9}", "FieldCustomization",
                                                          "Custom_Field_Name", "Custom_Field_Name",
                                                          "Original_Field_Name", "Custom_Field_Name", "FieldCustomization",
                                                          "Table_Name", "FieldCustomization", "Original_Field_Name", "Original_Field_Name")


        Dim CommandBuilder = daoManager.CreateCommandBuilder()
        CommandBuilder.AddRawSQLText(strSQL)

        ' The Using block disposes the command once the update has run.
        Using cmd = CommandBuilder.BuildDbCommand(True)
            daoManager.ExecutionManager.ExecuteNonQuery(cmd)
        End Using

    End Sub

    Public Overrides ReadOnly Property SkipThisConversion As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property AlwaysRun As Boolean
        Get
            ' Because the update only copies existing values, running it again on unchanged data
            ' writes the same names again.
            Return True
        End Get
    End Property
End Class
