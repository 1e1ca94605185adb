Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress

Namespace Helpers.DAOCore.Repair.Security

    ''' <summary>
    ''' Keeps the UserLookup table, the one list of everyone who logs in, in step with the records
    ''' it mirrors: the system users (User_Main, with their UserCertificate) and the subscribers
    ''' (SubscriberMain). A lookup row is added or updated from its record; rows whose record is
    ''' gone stay, as the records that point at them need them.
    ''' </summary>
    Public Class SyncUserLookupReference
        Implements Base.IDatabaseRepair

        ''' <summary>The most record GUIDs one command filters on.</summary>
        Private Const MaxGuidsPerCommand As Integer = 500

        Public Sub New(p_daoManager As IDAOManager)
            m_daoManager = p_daoManager
        End Sub

        Private ReadOnly m_daoManager As IDAOManager

        Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
            RunRepair(p_progress)
        End Sub

        ''' <summary>
        ''' Syncs the lookup rows of all system users and all subscribers; the counts are reported
        ''' through p_progress when one is given.
        ''' </summary>
        Public Sub RunRepair(Optional p_progress As IProgressMessage = Nothing)
            Dim intUsers As Integer = SyncRows(m_daoManager, BuildUserSource(), Nothing)
            Dim intSubscribers As Integer = SyncRows(m_daoManager, BuildSubscriberSource(), Nothing)
            If p_progress IsNot Nothing Then
                p_progress.UpdateStandardMessage(String.Format("User lookup synced: {0} users, {1} subscribers.", intUsers, intSubscribers))
            End If
        End Sub

        ''' <summary>
        ''' Syncs the lookup rows of the users saved in the model (the first table of its
        ''' "DataSet"), after an insert or update of User_Main.
        ''' </summary>
        Public Shared Sub UpdateFromUserMainDatasetInModel(p_modelState As ModelState)
            SyncFromModel(p_modelState, BuildUserSource())
        End Sub

        ''' <summary>
        ''' Syncs the lookup rows of the subscribers saved in the model (the first table of its
        ''' "DataSet"), after an insert or update of SubscriberMain.
        ''' </summary>
        Public Shared Sub UpdateFromSubscriberMainDatasetInModel(p_modelState As ModelState)
            SyncFromModel(p_modelState, BuildSubscriberSource())
        End Sub

        Private Shared Sub SyncFromModel(p_modelState As ModelState, source As SourceQuery)
            Dim ds As DataSet = TryCast(p_modelState.HashTable("DataSet"), DataSet)
            If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse Not ds.Tables(0).Columns.Contains(source.GuidColumn) Then Return

            Dim guids As New List(Of Guid)
            For Each row As DataRow In ds.Tables(0).Rows
                If row.RowState = DataRowState.Deleted Then Continue For
                Dim guidValue As Guid? = GuidHelper.ObjectToGuid(row(source.GuidColumn))
                If guidValue.HasValue AndAlso guidValue.Value <> Guid.Empty AndAlso Not guids.Contains(guidValue.Value) Then guids.Add(guidValue.Value)
            Next
            If guids.Count = 0 Then Return

            SyncRows(DAOFactory.CreateGeneralDAOManager(Nothing), source, guids)
        End Sub

        ''' <summary>
        ''' The SELECT of the lookup columns of one kind of record, each aliased as its UserLookup
        ''' column, and the record column its GUID comes from (to filter on).
        ''' </summary>
        Private Class SourceQuery
            Public SelectText As String
            Public GuidColumn As String
            Public QualifiedGuidColumn As String
        End Class

        ''' <summary>
        ''' System users: User_Main with its certificate record (UserCertificate, same GUID). A user
        ''' with a certificate logs in by Certificate, else by Windows.
        ''' </summary>
        Private Shared Function BuildUserSource() As SourceQuery
            Dim u As New Schema.User
            Dim c As New UserCertificate
            Dim lk As New UserLookup
            Dim cols As New List(Of String) From {
                u.Fn(Schema.User.Fields.GUID, True) & " AS " & lk.Fn(UserLookup.Fields.GUID),
                CInt(DTO.Table.UserLookup.UserType.System) & " AS " & lk.Fn(UserLookup.Fields.User_Type),
                "CASE WHEN " & c.Fn(UserCertificate.Fields.GUID, True) & " IS NULL THEN " & CInt(DTO.Table.UserLookup.LoginType.Windows) & " ELSE " & CInt(DTO.Table.UserLookup.LoginType.Certificate) & " END AS " & lk.Fn(UserLookup.Fields.Login_Type),
                u.Fn(Schema.User.Fields.User_Name, True) & " AS " & lk.Fn(UserLookup.Fields.User_Name),
                u.Fn(Schema.User.Fields.First_Name, True) & " AS " & lk.Fn(UserLookup.Fields.First_Name),
                u.Fn(Schema.User.Fields.Last_Name, True) & " AS " & lk.Fn(UserLookup.Fields.Last_Name),
                "ISNULL(" & u.Fn(Schema.User.Fields.Email_Address, True) & ", " & c.Fn(UserCertificate.Fields.EmailAddress, True) & ") AS " & lk.Fn(UserLookup.Fields.Email_Address),
                u.Fn(Schema.User.Fields.Phone_Number, True) & " AS " & lk.Fn(UserLookup.Fields.Phone_Number),
                u.Fn(Schema.User.Fields.Alt_Phone_Number, True) & " AS " & lk.Fn(UserLookup.Fields.Alt_Phone_Number),
                u.Fn(Schema.User.Fields.Fax_Phone_Number, True) & " AS " & lk.Fn(UserLookup.Fields.Fax_Phone_Number),
                u.Fn(Schema.User.Fields.Operator_Number, True) & " AS " & lk.Fn(UserLookup.Fields.Operator_Number),
                u.Fn(Schema.User.Fields.User_Job_Title, True) & " AS " & lk.Fn(UserLookup.Fields.User_Job_Title),
                c.Fn(UserCertificate.Fields.SerialNumber, True) & " AS " & lk.Fn(UserLookup.Fields.Certificate_Serial_Number),
                c.Fn(UserCertificate.Fields.EDIPI, True) & " AS " & lk.Fn(UserLookup.Fields.Certificate_EDIPI),
                "ISNULL(" & c.Fn(UserCertificate.Fields.CertificateBytes, True) & ", 0x) AS " & lk.Fn(UserLookup.Fields.CertificateBytes)}
            Return New SourceQuery With {
                .SelectText = "SELECT " & String.Join(", ", cols) & " FROM " & u.TableName & " LEFT OUTER JOIN " & c.TableName & " ON " & c.Fn(UserCertificate.Fields.GUID, True) & " = " & u.Fn(Schema.User.Fields.GUID, True),
                .GuidColumn = Schema.User.Fields.GUID.ToString,
                .QualifiedGuidColumn = u.Fn(Schema.User.Fields.GUID, True)}
        End Function

        ''' <summary>
        ''' Subscribers: a subscriber with a certificate logs in by Certificate, else by Forms (user
        ''' name and password).
        ''' </summary>
        Private Shared Function BuildSubscriberSource() As SourceQuery
            Dim s As New SubscriberMain
            Dim lk As New UserLookup
            Dim cols As New List(Of String) From {
                s.Fn(SubscriberMain.Fields.GUID, True) & " AS " & lk.Fn(UserLookup.Fields.GUID),
                CInt(DTO.Table.UserLookup.UserType.Subscriber) & " AS " & lk.Fn(UserLookup.Fields.User_Type),
                "CASE WHEN " & s.Fn(SubscriberMain.Fields.CertificateBytes, True) & " IS NULL THEN " & CInt(DTO.Table.UserLookup.LoginType.Forms) & " ELSE " & CInt(DTO.Table.UserLookup.LoginType.Certificate) & " END AS " & lk.Fn(UserLookup.Fields.Login_Type),
                s.Fn(SubscriberMain.Fields.User_Name, True) & " AS " & lk.Fn(UserLookup.Fields.User_Name),
                s.Fn(SubscriberMain.Fields.First_Name, True) & " AS " & lk.Fn(UserLookup.Fields.First_Name),
                s.Fn(SubscriberMain.Fields.Last_Name, True) & " AS " & lk.Fn(UserLookup.Fields.Last_Name),
                s.Fn(SubscriberMain.Fields.Email_Address, True) & " AS " & lk.Fn(UserLookup.Fields.Email_Address),
                s.Fn(SubscriberMain.Fields.Contact_Phone_Number, True) & " AS " & lk.Fn(UserLookup.Fields.Phone_Number),
                "NULL AS " & lk.Fn(UserLookup.Fields.Alt_Phone_Number),
                "NULL AS " & lk.Fn(UserLookup.Fields.Fax_Phone_Number),
                "NULL AS " & lk.Fn(UserLookup.Fields.Operator_Number),
                s.Fn(SubscriberMain.Fields.Job_Description, True) & " AS " & lk.Fn(UserLookup.Fields.User_Job_Title),
                s.Fn(SubscriberMain.Fields.Certificate_Serial_Number, True) & " AS " & lk.Fn(UserLookup.Fields.Certificate_Serial_Number),
                s.Fn(SubscriberMain.Fields.Certificate_EDIPI, True) & " AS " & lk.Fn(UserLookup.Fields.Certificate_EDIPI),
                "ISNULL(" & s.Fn(SubscriberMain.Fields.CertificateBytes, True) & ", 0x) AS " & lk.Fn(UserLookup.Fields.CertificateBytes)}
            Return New SourceQuery With {
                .SelectText = "SELECT " & String.Join(", ", cols) & " FROM " & s.TableName,
                .GuidColumn = SubscriberMain.Fields.GUID.ToString,
                .QualifiedGuidColumn = s.Fn(SubscriberMain.Fields.GUID, True)}
        End Function

        ''' <summary>
        ''' Adds or updates the lookup rows of the source's records (of the given GUIDs only, when
        ''' guids is not Nothing) with one MERGE per batch of GUIDs. Returns the rows written.
        ''' </summary>
        Private Shared Function SyncRows(daoManager As IDAOManager, source As SourceQuery, guids As List(Of Guid)) As Integer
            If guids Is Nothing Then
                Return RunMerge(daoManager, source.SelectText, New Object() {})
            End If

            Dim intTotal As Integer = 0
            For start As Integer = 0 To guids.Count - 1 Step MaxGuidsPerCommand
                Dim batch As List(Of Guid) = guids.Skip(start).Take(MaxGuidsPerCommand).ToList()
                Dim placeholders As IEnumerable(Of String) = Enumerable.Range(0, batch.Count).Select(Function(i) "@" & i.ToString())
                Dim selectText As String = source.SelectText & " WHERE " & source.QualifiedGuidColumn & " IN (" & String.Join(", ", placeholders) & ")"
                intTotal += RunMerge(daoManager, selectText, batch.Cast(Of Object)().ToArray())
            Next
            Return intTotal
        End Function

        Private Shared Function RunMerge(daoManager As IDAOManager, selectText As String, paramValues() As Object) As Integer
            Dim lk As New UserLookup
            Dim columns As New List(Of String)
            For Each fld As UserLookup.Fields In [Enum].GetValues(GetType(UserLookup.Fields))
                columns.Add(lk.Fn(fld))
            Next
            Dim guidColumn As String = lk.Fn(UserLookup.Fields.GUID)
            Dim updates As IEnumerable(Of String) = columns.Where(Function(col) col <> guidColumn).Select(Function(col) "t." & col & " = src." & col)

            Dim sql As String = "MERGE " & lk.TableName & " AS t USING (" & selectText & ") AS src ON t." & guidColumn & " = src." & guidColumn &
                                " WHEN MATCHED THEN UPDATE SET " & String.Join(", ", updates) &
                                " WHEN NOT MATCHED THEN INSERT (" & String.Join(", ", columns) & ") VALUES (" & String.Join(", ", columns.Select(Function(col) "src." & col)) & ");"

            Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()
            cmdBuilder.Append(sql, paramValues)
            Return cmdBuilder.Execute()
        End Function

    End Class

End Namespace
