Imports System.IO
Imports Xunit

''' <summary>
''' Calls helpers outside the forms directly: the database writer, money formatting, screen-shape
''' detection, colour-key image copying and the version string. Each test builds its own input, and
''' the first writes to a separate helpers.xml so the shared database is left alone.
''' </summary>
Public Class HelperTests

    <Fact>
    Public Sub FillDataAddsAConfigRowToTheFileOnly()
        Dim db As String = Path.Combine(Folder, "helpers.xml")
        ' Deleting the file first means FillData writes it fresh.
        File.Delete(db)
        Dim handling As New int_pW_DatabaseHandling(db)
        handling.FillData(db)
        Dim written As New DataSet
        written.ReadXml(db)
        ' The file ends up with two configuration rows with ID 0, the second carrying the program
        ' version.
        Assert.Equal(2, written.Tables("tblConfigs").Select("fldID = 0").Length)
        Assert.Equal(GetVersion(), written.Tables("tblConfigs").Rows(1)("fldVersion"))
        ' The loaded dsetData still has one configuration row, so FillData added its row to the
        ' file only.
        Assert.Equal(1, dsetData.Tables("tblConfigs").Rows.Count)
    End Sub

    <Fact>
    Public Sub MoneyIsStoredWithAPointAndShownRoundedAndPadded()
        Dim handling As New int_pW_DatabaseHandling(Path.Combine(Folder, "db_miniCal.xml"))
        ' Trailing zeros are dropped when storing, so 1234.50 becomes 1234.5.
        Assert.Equal("1234.5", handling.MakeDBMoney("1234.50"))
        ' With the second argument True, 12.345 comes back with two decimals; with it False, as
        ' below, 1.2345 keeps all four while 5 and 5.5 are padded to two places.
        Assert.Equal("12.34", handling.GetLocalMoney("12.345", True, True, False))
        Assert.Equal("5.00", handling.GetLocalMoney("5", False, True, False))
        Assert.Equal("5.50", handling.GetLocalMoney("5.5", False, True, False))
        Assert.Equal("1.2345", handling.GetLocalMoney("1.2345", False, True, False))
        ' Empty input reads as zero.
        Assert.Equal("0.00", handling.GetLocalMoney("", False, True, False))
        ' With the fourth argument True, the currency sign is put in front.
        Assert.Equal("$5.00", handling.GetLocalMoney("5", False, False, True))
        Assert.Equal("7.25", handling.GetLocalMoney("7.25", False, False, False))
    End Sub

    <Fact>
    Public Sub ScreenModeFollowsTheFormsShape()
        Dim modes As New List(Of SizeMode)
        ' The middle size, 240 by 200, is wider than tall, yet it counts as Square; only 320 by
        ' 240 counts as Landscape.
        For Each size As Size In {New Size(240, 320), New Size(240, 200), New Size(320, 240)}
            Using f As New Form With {.Size = size}
                modes.Add(GetScreenMode(f))
            End Using
        Next
        Assert.Equal({SizeMode.Portrait, SizeMode.Square, SizeMode.Landscape}, modes.ToArray)
    End Sub

    <Fact>
    Public Sub FakeTransparencyLeavesOutTheKeyColour()
        Dim source As New Bitmap(3, 3)
        Using g As Graphics = Graphics.FromImage(source)
            g.Clear(Color.Red)
        End Using
        source.SetPixel(0, 0, Color.Blue)
        ' In the result, the blue pixel stays blue and a red pixel comes back as the key colour
        ' green, while the source bitmap itself is left red.
        Dim result As Bitmap = FakeTransparency(source, Color.Green)
        Assert.Equal(Color.Blue.ToArgb, result.GetPixel(0, 0).ToArgb)
        Assert.Equal(Color.Green.ToArgb, result.GetPixel(2, 2).ToArgb)
        Assert.Equal(Color.Red.ToArgb, source.GetPixel(2, 2).ToArgb)
    End Sub

    <Fact>
    Public Sub VersionIsTheAssemblysNumber()
        ' The version string is the assembly's Version, in the form given by ToString.
        Assert.Equal(GetType(frm_Main).Assembly.GetName.Version.ToString, GetVersion())
    End Sub
End Class
