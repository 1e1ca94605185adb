' Describes a date range with a required start date and a nullable end date.
Namespace DateRange

Public Interface IDateRange

    Property StartDate As Date
    Property EndDate As Date?

End Interface
End Namespace
