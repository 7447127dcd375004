''' <summary>
''' Makes StrataFrameSample.db once, from src/StrataFrameSample.sql, in a new folder that becomes the
''' current directory: two customers, the first with two orders whose items share product 7.
''' </summary>
Public Class TestDatabase

   Public Sub New()
      Directory.SetCurrentDirectory(Directory.CreateTempSubdirectory().FullName)
      Using Connection As New SqliteConnection("Data Source=StrataFrameSample.db"), Command As SqliteCommand = Connection.CreateCommand()
         Connection.Open()
         Command.CommandText = File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "StrataFrameSample.sql")) & "
            INSERT INTO Customers VALUES (1, 'Ann'), (2, 'Bob');
            INSERT INTO Orders VALUES (10, 1, '2026-01-05'), (11, 1, '2026-02-07'), (20, 2, '2026-03-09');
            INSERT INTO OrderItems VALUES (100, 10, 7, 2), (101, 11, 7, 1), (102, 11, 8, 5), (200, 20, 9, 3);
            INSERT INTO Products VALUES (7, 'S7', 'Widget', NULL, 9.99, NULL, 1, '2025-12-01', 1),
               (8, 'S8', 'Gadget', NULL, 25, NULL, 0, '2025-12-02', 1), (9, 'S9', 'Gizmo', NULL, 1.5, NULL, 1, '2025-12-03', 1);"
         Command.ExecuteNonQuery()
      End Using
   End Sub

End Class

<CollectionDefinition("Database")>
Public Class DatabaseCollection
   Implements ICollectionFixture(Of TestDatabase)
End Class
