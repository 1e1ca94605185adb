' Members that the classes of BillOverlay.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class BillOverlay
        Public Const TblName As String = "BillOverlay"
        Private m_DbFields As DBFieldCollection
        ''' <summary>Page range of an overlay, stored as Byte with the values of DTO.Table.BillOverlay.PageRange;
        ''' the other names are those the bill export uses for the same values.</summary>
        Public Enum PageRange As Byte
            Within_First_Section = 0
            First = 0
            Within_Header = 1
            AllPages = 1
            Every_Page = 2
            OnAllPages = 2
            CurrentCharges = 2
            First_Page = 3
            OnFirstPage = 3
            DetailCharges = 3
            Last_Page = 4
            OnLastPage = 4
            EndPage = 4
            All_But_First_Page = 5
            OnAllPagesExceptFirst = 5
            SecondPage = 5
            All_But_Last_Page = 6
            OnAllPagesExceptFirstAndLast = 6
            ThirdPage = 6
        End Enum

        ''' <summary>Element type of an overlay, stored as Int16 with the values of DTO.Table.BillOverlay.ElementType;
        ''' the short names are those the bill export uses.</summary>
        Public Enum ElementType As Short
            Billing_Address = 0
            Address = 0
            Horizontal_Line = 1
            Line = 1
            Text = 2
            Image = 3
            Statement_Balance_Summary = 4
            StandardBillInfo = 4
            Account_Bar_Code = 5
            BarCode = 5
            Account_Overdue_Status = 6
            AccountOverdue = 6
            Account_Closed_Text = 7
            AccountClosed = 7
            Subscriber_Name = 8
            SubscriberName = 8
        End Enum
    End Class
End Namespace
