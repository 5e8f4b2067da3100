' Stand-in for ADOX (the COM library "Microsoft ADO Ext. for DDL and Security"), which Mono
' cannot load. Only what Form1.Db新規作成 calls: it makes the database file and its tables, with
' their primary and foreign keys, as an SQLite file through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace Global.ADOX

    Public Enum DataTypeEnum
        adUnsignedTinyInt
        adVarWChar
        adBoolean
        adSingle
    End Enum

    Public Enum KeyTypeEnum
        adKeyPrimary
        adKeyForeign
    End Enum

    Public Class Catalog
        Public ReadOnly Tables As New Tables(Me)
        Private strConnection As String

        ''' <summary> Makes the database file named in the Jet connection string. </summary>
        Public Sub Create(ByVal connectString As String)
            ' An existing file is simply opened and closed here without error, where ADOX's
            ' Catalog.Create fails when the database already exists.
            strConnection = Global.System.Data.OleDb.OleDbConnection.SqliteConnectionString(connectString)
            Execute()
        End Sub

        Friend Sub Execute(ByVal ParamArray sql() As String)
            Using cn As New SqliteConnection(strConnection)
                cn.Open()
                For Each s As String In sql
                    Using cmd As SqliteCommand = cn.CreateCommand()
                        cmd.CommandText = s
                        cmd.ExecuteNonQuery()
                    End Using
                Next
            End Using
        End Sub
    End Class

    Public Class Tables
        Private ReadOnly cat As Catalog
        Private ReadOnly list As New List(Of Table)

        Friend Sub New(ByVal owner As Catalog)
            cat = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal name As String) As Table
            Get
                ' A name not in the list gives Nothing here, and Columns.Item does the same, where
                ' ADOX collections raise an error for an item that cannot be found.
                Return list.Find(Function(t) t.Name = name)
            End Get
        End Property

        Public Sub Append(ByVal tbl As Table)
            tbl.Catalog = cat
            list.Add(tbl)
            cat.Execute(tbl.CreateSql(tbl.Name))
        End Sub
    End Class

    Public Class Table
        Public Name As String
        Public ReadOnly Columns As New Columns()
        Public ReadOnly Keys As New Keys(Me)
        Friend Catalog As Catalog

        Friend Function CreateSql(ByVal tableName As String) As String
            Dim defs As New List(Of String)
            For Each c As Column In Columns
                defs.Add("[" & c.Name & "] " & SqlType(c.Type))
            Next
            For Each k As Key In Keys
                Dim cols As String = "([" & String.Join("], [", k.Columns.Select(Function(c) c.Name)) & "])"
                If k.Type = KeyTypeEnum.adKeyPrimary Then
                    defs.Add("PRIMARY KEY " & cols)
                Else
                    defs.Add("FOREIGN KEY " & cols & " REFERENCES [" & k.RelatedTable & "] ([" &
                             String.Join("], [", k.Columns.Select(Function(c) c.RelatedColumn)) & "])")
                End If
            Next
            Return "CREATE TABLE [" & tableName & "] (" & String.Join(", ", defs) & ")"
        End Function

        Private Shared Function SqlType(ByVal type As DataTypeEnum) As String
            Select Case type
                Case DataTypeEnum.adUnsignedTinyInt : Return "TINYINT"
                Case DataTypeEnum.adBoolean : Return "BIT"
                Case DataTypeEnum.adSingle : Return "REAL"
                Case Else : Return "NVARCHAR"
            End Select
        End Function

        ''' <summary> SQLite cannot add a key to a table, so the table is made again with it. </summary>
        Friend Sub Rebuild()
            Dim work As String = Name & "_work"
            Catalog.Execute(CreateSql(work), "INSERT INTO [" & work & "] SELECT * FROM [" & Name & "]",
                            "DROP TABLE [" & Name & "]", "ALTER TABLE [" & work & "] RENAME TO [" & Name & "]")
        End Sub
    End Class

    Public Class Column
        Public Name As String
        Public Type As DataTypeEnum
        Public RelatedColumn As String
    End Class

    Public Class Columns
        Inherits List(Of Column)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As Column
            Get
                Return Find(Function(c) c.Name = name)
            End Get
        End Property

        Public Sub Append(ByVal name As String, ByVal type As DataTypeEnum)
            Add(New Column With {.Name = name, .Type = type})
        End Sub
    End Class

    Public Class Key
        Public Name As String
        Public Type As KeyTypeEnum
        Public RelatedTable As String
        Public ReadOnly Columns As New Columns()
    End Class

    Public Class Keys
        Inherits List(Of Key)
        Private ReadOnly tbl As Table

        Friend Sub New(ByVal owner As Table)
            tbl = owner
        End Sub

        ''' <summary> The key's own Type says which kind it is, whatever type is passed. </summary>
        Public Sub Append(ByVal key As Key, ByVal type As KeyTypeEnum)
            Add(key)
            tbl.Rebuild()
        End Sub
    End Class

End Namespace
