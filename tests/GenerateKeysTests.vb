' Generate Keys builds keys from PKBulkSource x PKKeyPositions, works out their
' iMenuOptions, and formats phone numbers and zip codes.
Imports System.IO
Imports NorreLio.My
Imports NorreLio.Tests.TestRunner

Public Class GenerateKeysTests

    ''' <summary>
    ''' One source row and two position rows build two keys, and Calculate stores each key's
    ''' iMenuOptions. The phone and zip buttons then reformat Seniors, and no step may show a
    ''' message.
    ''' </summary>
    Public Shared Sub KeysAreBuiltAndCalculatedAndNumbersFormatted()
        NewDatabase("Keys")
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        ' The search climbs from the program's folder, one parent at a time, until it finds
        ' src/ProductKeyTables.sql.
        Do Until File.Exists(Path.Combine(sDir, "src", "ProductKeyTables.sql"))
            sDir = Path.GetDirectoryName(sDir.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        ' The script creates the product key tables in the new database before any of them is
        ' filled.
        InsertIntoTable(File.ReadAllText(Path.Combine(sDir, "src", "ProductKeyTables.sql")))
        ' The key characters 3 and 11 come from PKKeyPositions: B + A gives 3, "4" "2" gives 42.
        Scalar("INSERT INTO PKBulkSource (IDNumber, Position1, Position2, Position4, Position5, Position6, Position7, Position8, Position10, Position11, Position12, Position13, Position14, Position15, Position16) " &
               "VALUES (1, 'N', 'O', 'R', 'E', 'L', 'I', 'O', 'K', 'E', 'Y', 'T', 'E', 'S', 'T')")
        ' The Position3 value lands at the ninth key character and Position9's at the third. Row 1
        ' therefore gives NOBR-ELIO-AKEY-TEST, and row 2 gives NO2R-ELIO-4KEY-TEST.
        Scalar("INSERT INTO PKKeyPositions (IDNumber, Position3, Position9) VALUES (1, @p0, @p1), (2, @p2, @p3)", "A", "B", "4", "2")
        ' Ann has ten phone digits and nine zip digits, so both are reformatted. Bob's seven-digit
        ' phone and five-digit zip are expected back unchanged.
        Scalar("INSERT INTO Seniors (LastName, FirstName, PhoneNumber, Zip) VALUES (@p0, @p1, @p2, @p3), (@p4, @p5, @p6, @p7)",
               "Ames", "Ann", "555 123 4567", "12345 6789", "Best", "Bob", "555-1234", "12345")

        MyProject.Forms.frmMDI.GenerateKeysToolStripMenuItem.PerformClick() : Pump()
        With MyProject.Forms.frmGenerateKeys
            ' No Pump follows these clicks. lblProcessing is read straight after cmdGo, so the
            ' work is expected to finish inside PerformClick.
            .cmdGo.PerformClick()
            Check(.lblProcessing.Text = "Done", "keys built")
            .cmdCalculate.PerformClick()
            .cmdPhone.PerformClick()
            .cmdZip.PerformClick()
        End With
        Check(Messages.Count = 0, "no errors")
        Check(Scalar("SELECT COUNT(*) FROM ProductKeyListing") = 2, "one key per source and position row")
        Check(Scalar("SELECT iMenuOptions FROM ProductKeyListing WHERE ProductKey = @p0", "NOBR-ELIO-AKEY-TEST") = 3, "letters add up")
        Check(Scalar("SELECT iMenuOptions FROM ProductKeyListing WHERE ProductKey = @p0", "NO2R-ELIO-4KEY-TEST") = 42, "digits join")
        Check(Scalar("SELECT PhoneNumber + '|' + Zip FROM Seniors WHERE LastName = 'Ames'") = "(555) 123-4567|12345-6789", "ten digits and nine digits formatted")
        Check(Scalar("SELECT PhoneNumber + '|' + Zip FROM Seniors WHERE LastName = 'Best'") = "555-1234|12345", "others left as they are")
    End Sub

End Class
