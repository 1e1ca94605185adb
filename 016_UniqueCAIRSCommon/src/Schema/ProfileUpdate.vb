' Profile conversion flagged to run on every upgrade. It reads every profile GUID once, then runs
' menu updates and action updates over that list in that order. Menu steps are gated by the
' database version being upgraded from, so each step applies only to databases older than its
' threshold.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

Partial Public Class Conversions

    Partial Public Class ProfileUpdate
        Inherits BaseConvertData

        Public Overrides ReadOnly Property ConversionName As String
            Get
                Return "Profile Update"
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion As String
            Get
                Return "4.0.14.16308"
            End Get
        End Property

        Public Overrides ReadOnly Property SkipThisConversion As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Returns True, marking this conversion to run every time rather than only once.
        ''' </summary>
        Public Overrides ReadOnly Property AlwaysRun As Boolean
            Get
                Return True
            End Get
        End Property

        Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides Sub RunConversion(params As IConvertDataParams)
            ' The list is loaded once and shared by both update passes that follow.
            Dim profileLst As List(Of Guid) = GetProfileGUIDs(params)

            ProfileMenuUpdate(params, profileLst)

            ProfileActionUpdate(params, profileLst)


        End Sub

        Private Function GetProfileGUIDs(params As IConvertDataParams) As List(Of Guid)
            Dim args As New ArgsBaseDataCommand
            args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
            Dim cmd As ICommandBuilder = args.DAOManager.CreateCommandBuilder
            cmd.AddRawSQLText("SELECT GUID FROM ")
            cmd.AddRawSQLText("Profile_Main")
            Using command = cmd.BuildDbCommand(True)
                ' Reads column 0 as a Guid for each row. An empty Profile_Main gives an empty
                ' list, and the update loops then do nothing.
                Using reader = args.DAOManager.ExecutionManager.ExecuteReader(command)
                    Dim lstProfileGUIDs As New List(Of Guid)

                    While reader.Read
                        lstProfileGUIDs.Add(reader.GetGuid(0))
                    End While

                    Return lstProfileGUIDs
                End Using

            End Using
        End Function

        Private Sub ProfileMenuUpdate(params As IConvertDataParams, profileLst As List(Of Guid))
            ' A result of -1 means the old version is lower than the threshold. The checks are
            ' independent: a database older than both runs the 13_1 step and then the 14_19300
            ' step, one between them runs only the second.
            If (Compare(params.OldDatabaseVersion, "4.0.13.1") = -1) Then
                MenuUpdate13_1(params, profileLst)
            End If
            If Compare(params.OldDatabaseVersion, "4.0.14.19300") = -1 Then
                MenuUpdate14_19300(params, profileLst)
            End If
        End Sub

        Private Sub MenuUpdate14_19300(params As IConvertDataParams, profileLst As List(Of Guid))
            For Each profileGUID In profileLst
                GetMenuPropertiesAndInsert14_19300(params, profileGUID)
            Next
        End Sub

        Private Sub MenuUpdate13_1(params As IConvertDataParams, profileLst As List(Of Guid))
            For Each profileGUID In profileLst
                GetMenuPropertiesAndInsert13_1(params, profileGUID)
            Next
        End Sub

        Private Sub GetMenuPropertiesAndInsert14_19300(params As IConvertDataParams, profileGUID As Guid)
            ' The second argument of each call equals the first argument of the next, so these
            ' pairs are chained and must stay in this order.
            GetMenuPropertiesThenInsertNew("AS5300Phones", "AS5300 Phones", params, profileGUID)
            GetMenuPropertiesThenInsertNew("AS5300 Phones", "Avaya", params, profileGUID)
            GetMenuPropertiesThenInsertNew("CiscoPhones", "Cisco Phones", params, profileGUID)
            GetMenuPropertiesThenInsertNew("Cisco Phones", "Cisco", params, profileGUID)
        End Sub

        Private Sub MenuUpdateOther(params As IConvertDataParams, profileLst As List(Of Guid))
            For Each profileGUID In profileLst
                GetMenuPropertiesAndInsertOther(params, profileGUID)
            Next
        End Sub

    End Class
End Class
End Namespace
