' Adds constraints, foreign keys and indexes to tables in a DataSet.
Namespace Schema
Public Interface IClsDatabaseSchema

    Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet)
    Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet)
    Sub CreateIndexes(ByVal dsNew As System.Data.DataSet)

End Interface
End Namespace
