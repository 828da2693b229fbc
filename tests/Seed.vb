Imports System.IO
Imports Cylaza.Mediware.CAS.SqlDataLayer

''' <summary>Puts the database back to db/seed.sql before each test.</summary>
Public MustInherit Class SeededTest
    <SetUp>
    Public Sub LoadSeed()
        SqlHelper.GetDataTable(File.ReadAllText(Path.Combine(TestContext.CurrentContext.TestDirectory, "..", "..", "db", "seed.sql")))
    End Sub
End Class
