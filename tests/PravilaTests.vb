''' <summary>
''' The rules that the jobs rest on.
''' </summary>
Public Class PravilaTests

    <Fact>
    Public Sub PodijeliTekst_SplitsPropertyNamesIntoWords()
        Assert.Equal("Max Clock Speed", PomocneFunkcije.PodijeliTekst("MaxClockSpeed"))
        ' The split falls before the D of Device, which starts a capital-then-lowercase run, but
        ' not inside PNP or ID.
        Assert.Equal("PNP Device ID", PomocneFunkcije.PodijeliTekst("PNPDeviceID"))
        ' A digit followed by a capital also splits, so "L2CacheSize" gives "L2 Cache Size".
        Assert.Equal("L2 Cache Size", PomocneFunkcije.PodijeliTekst("L2CacheSize"))
        Assert.Equal("Name", PomocneFunkcije.PodijeliTekst("Name"))
    End Sub

    <Fact>
    Public Sub KonvertujBajtove_DividesBy1024UpToTerabytes()
        Assert.Equal("512 B", PomocneFunkcije.KonvertujBajtove(512))
        Assert.Equal("1 KB", PomocneFunkcije.KonvertujBajtove(1024))
        Assert.Equal(String.Format("{0} GB", 238.47), PomocneFunkcije.KonvertujBajtove(256052966400))
        ' 2 × 1024^5 bytes is divided four times to reach TB, the last unit, so the result stays
        ' at 2048.
        Assert.Equal("2048 TB", PomocneFunkcije.KonvertujBajtove(2 * 1024.0 ^ 5))
    End Sub

    <Fact>
    Public Sub HardwareRows_JoinArraysSkipNullsConvertSizesAndFallBackToThePlainHeader()
        Using Forma As GlavanForma = PrikaziFormu()
            ' BIOSVersion is given twice, so its value is an array, and the elements are joined
            ' with a comma.
            Assert.Equal("LENOVO - 1310, N24ET56W", Redak(Forma.ListViewHW, "BIOS: BIOS 1.31", "BIOS Version").SubItems(1).Text)
            ' An empty value is read as Nothing, and no row is made for it.
            Assert.Null(Redak(Forma.ListViewHW, "Procesor: Test CPU", "Description"))
            ' The seven rows are the processor's properties except the empty Description.
            Assert.Equal(7, Forma.ListViewHW.Groups(0).Items.Count)
            Assert.Equal(String.Format("{0} GB", 238.47), Redak(Forma.ListViewHW, "Fizički Disk: Test SSD", "Size").SubItems(1).Text)
            Assert.Equal("512 B", Redak(Forma.ListViewHW, "Logički disk: C:", "Free Space").SubItems(1).Text)
            ' 4294967296 bytes is 1024^3 × 4, giving "4 GB"; the empty BankLabel leaves the header
            ' as "Memorija: ".
            Assert.Equal("4 GB", Redak(Forma.ListViewHW, "Memorija: ", "Capacity").SubItems(1).Text)
            Assert.Equal("8 GB", Redak(Forma.ListViewHW, "Memorija: BANK 0", "Capacity").SubItems(1).Text)
            ' PnP entries have no Name, so their header is the plain label.
            Assert.Equal("OK", Redak(Forma.ListViewHW, "Plug and Play uređaj", "Status").SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub MissingRunKey_IsLoggedAndCounted()
        ' Without the Run key, reading it fails, and this counts as one logged error.
        ObrisiRunKljuc()
        Try
            Using Forma As GlavanForma = PrikaziFormu()
                Assert.Equal(0, Forma.ListViewAutoRun.Items.Count)
                Assert.Equal("Došlo je do greške prilikom prikupljanja podata. Ukupno grešaka: 1.", Forma.ErrorToolStripStatusLabel.Text)
            End Using
        Finally
            NapraviRunKljuc()
        End Try
    End Sub

    <Fact>
    Public Sub Chart_KeepsAWindowOf40Ticks()
        Using Forma As GlavanForma = PrikaziFormu()
            For Tik As Integer = 1 To 45
                Pozovi(Forma, "TimerSenzori_Tick")
            Next
            ' After 45 ticks only the latest 40 points remain in each series, because the first
            ' five have been dropped.
            Assert.Equal(40, Forma.DiagramZauzeca.Series(0).Points.Count)
            Assert.Equal(40, Forma.DiagramZauzeca.Series(1).Points.Count)
        End Using
    End Sub

End Class
