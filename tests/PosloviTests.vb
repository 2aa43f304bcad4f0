Imports System.IO
Imports System.Reflection

''' <summary>
''' One test for each of the program's jobs, through the main window as the program starts it.
''' </summary>
Public Class PosloviTests

    <Fact>
    Public Sub StartOpensTheWindowLoadsItAndReportsNoErrors()
        Dim Aplikacija As New PCInfo.My.MyApplication()
        ' OnCreateMainForm and MainForm are not public, so reflection builds and reads the main
        ' form as the program's start would, without running a message loop.
        GetType(PCInfo.My.MyApplication).GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Aplikacija, Nothing)
        Dim GlavnaForma As Object = GetType(PCInfo.My.MyApplication).GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Aplikacija)
        Using Forma As GlavanForma = PrikaziFormu(Assert.IsType(Of GlavanForma)(GlavnaForma))
            Assert.Equal(4, Forma.VisualStudioTabControl1.TabPages.Count)
            ' This text is shown only when the error log is empty after loading.
            Assert.Equal("Učitavanje je završeno bez grešaka.", Forma.ErrorToolStripStatusLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SummaryShowsComputerOsAndProcessor()
        Using Forma As GlavanForma = PrikaziFormu()
            Assert.Equal(SystemInformation.UserName, Forma.lblUserName.Text)
            Assert.Equal("Test Maker", Forma.lblManufacturer.Text)
            Assert.Equal("x64-based PC", Forma.lblSysType.Text)
            ' Version and BuildNumber from the repository are joined into one label.
            Assert.Equal("10.0.19045 (Build 19045)", Forma.lblOSVersion.Text)
            Assert.Equal("\Device\HarddiskVolume4", Forma.lblOSBootDevice.Text)
            Assert.Equal("Test CPU", Forma.lblCPUName.Text)
            ' The label shows MaxClockSpeed (1800), not CurrentClockSpeed (1600).
            Assert.Equal("1800", Forma.lblCPUMaxSpeed.Text)
        End Using
    End Sub

    <Fact>
    Public Sub HardwareListHasAGroupPerDeviceAndARowPerProperty()
        Using Forma As GlavanForma = PrikaziFormu()
            ' The two Win32_PhysicalMemory entries in the repository make two separate groups.
            Assert.Equal(12, Forma.ListViewHW.Groups.Count)
            ' A header is a device label followed by the instance's Name, and the processor's
            ' group comes first.
            Assert.Equal("Procesor: Test CPU", Forma.ListViewHW.Groups(0).Header)
            ' The row's text is the property name split by PodijeliTekst, so MaxClockSpeed is
            ' found as "Max Clock Speed".
            Assert.Equal("1800", Redak(Forma.ListViewHW, "Procesor: Test CPU", "Max Clock Speed").SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub HardwareLinkScrollsTheListToItsGroup()
        Using Forma As GlavanForma = PrikaziFormu()
            ' The window is made short so that the list cannot show every row at once; otherwise
            ' scrolling could never move TopItem away from 0.
            Forma.ClientSize = New Size(600, 200)
            Assert.Equal(0, Forma.ListViewHW.TopItem.Index)
            ' The handler receives Nothing for both sender and event arguments, so it must not
            ' depend on them.
            Pozovi(Forma, "LinkLabelPloca_LinkClicked")
            Assert.True(Forma.ListViewHW.TopItem.Index > 0)
        End Using
    End Sub

    <Fact>
    Public Sub OsListHasItsGroupsAndLinks()
        Using Forma As GlavanForma = PrikaziFormu()
            ' The groups appear in this order: operating system first, then hotfixes, environment
            ' variables, time zone and drivers.
            Assert.Equal({"Operativni sistem: Test OS", "Nadogradnja OS: KB5031356", "Environment varijabla: TEMP", "Vremenska zona: Sarajevo", "Drajver: ACPI"},
                         Forma.ListViewOS.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header).ToArray())
            Forma.ClientSize = New Size(600, 200)
            Pozovi(Forma, "LinkLabelOS_LinkClicked")
            Assert.True(Forma.ListViewOS.TopItem.Index > 0)
            Pozovi(Forma, "LinkLabelDrajveri_LinkClicked")
            Assert.True(Forma.ListViewOS.TopItem.Index > 0)
        End Using
    End Sub

    <Fact>
    Public Sub InstalledProgramsComeFromTheUninstallKey()
        Using Forma As GlavanForma = PrikaziFormu()
            ' ListViewProgrami is not public, so it is read by name through reflection.
            Dim Programi As ListView = PrivatnaLista(Forma, "ListViewProgrami")
            ' The KB123 subkey, which holds only DisplayVersion, is left out, so only the
            ' Notepad++ entry remains.
            Assert.Equal(1, Programi.Items.Count)
            ' The first column joins name, version and publisher in this exact spacing, and the
            ' next two columns repeat version and publisher.
            Assert.Equal({"Notepad++  v.8.6  (Don Ho )", "8.6", "Don Ho"}, Programi.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AutoRunProgramsComeFromTheRunKey()
        Using Forma As GlavanForma = PrikaziFormu()
            ' The Run key also holds a default value with an empty name, which is not listed.
            Assert.Equal(1, Forma.ListViewAutoRun.Items.Count)
            Assert.Equal("Updater", Forma.ListViewAutoRun.Items(0).Text)
            Assert.Equal("/opt/updater --tray", Forma.ListViewAutoRun.Items(0).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub RunningProcessesAreListed()
        Using Forma As GlavanForma = PrikaziFormu()
            Dim Ovaj As Process = Process.GetCurrentProcess()
            ' The test process is found by its Id in the second column; Single also fails if that
            ' Id appears in two rows.
            Dim Red As ListViewItem = PrivatnaLista(Forma, "ListViewProcesi").Items.Cast(Of ListViewItem).Single(Function(s) s.SubItems(1).Text = Ovaj.Id.ToString)
            Assert.Equal(Ovaj.ProcessName, Red.Text)
            Assert.Equal(7, Red.SubItems.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ServicesAreListed()
        Using Forma As GlavanForma = PrikaziFormu()
            ' Each service's properties sit under its own "Servis: <Name>" group.
            Assert.Equal("Running", Redak(Forma.ListViewServisi, "Servis: Spooler", "State").SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub EachTickShowsAndPlotsTheLoad()
        Using Forma As GlavanForma = PrikaziFormu()
            ' One tick reads the load once and adds one point to each series.
            Pozovi(Forma, "TimerSenzori_Tick")
            Assert.EndsWith("%", Forma.lblProcesor.Text)
            Assert.EndsWith("B", Forma.lblMemorija.Text)
            ' Series 1 holds memory load; the range only requires a percentage strictly between
            ' empty and full.
            Dim Memorija As Double = Forma.DiagramZauzeca.Series(1).Points(0)
            Assert.InRange(Memorija, 0.1, 99.9)
        End Using
    End Sub

    <Fact>
    Public Sub ExportWritesEachGroupAndItsRows()
        Using Forma As GlavanForma = PrikaziFormu()
            Dim Tekst As String = PomocneFunkcije.IzveziListViewUTekst(Forma.ListViewOS)
            ' The export writes a group header line, then one line per row with columns separated
            ' by a tab.
            Assert.StartsWith("Operativni sistem: Test OS" & Environment.NewLine & "Name" & vbTab & "Test OS" & Environment.NewLine, Tekst)
            Assert.Contains(Environment.NewLine & "Drajver: ACPI" & Environment.NewLine & "Name" & vbTab & "ACPI" & Environment.NewLine & "State" & vbTab & "Running" & Environment.NewLine, Tekst)
            ' The last row is the driver's State, and it ends with a line break like every other
            ' row.
            Assert.EndsWith("Running" & Environment.NewLine, Tekst)
        End Using
    End Sub

    <Fact>
    Public Sub ErrorsAreCountedListedAndWrittenToTheLogFile()
        Dim LogFajl As String = Path.Combine(Path.GetTempPath(), "PCInfo.log")
        ' The log file is deleted first, so that it holds only this test's lines.
        File.Delete(LogFajl)
        ' Without SystemDevice, reading that property throws, and this becomes the single logged
        ' error.
        Environment.SetEnvironmentVariable("WMI_REPOSITORY", NapisiRepozitorij("bez-uredjaja.txt", Repozitorij.Replace("SystemDevice=\Device\HarddiskVolume4" & vbLf, "")))
        Try
            Using Forma As GlavanForma = PrikaziFormu()
                Assert.Equal("Došlo je do greške prilikom prikupljanja podata. Ukupno grešaka: 1.", Forma.ErrorToolStripStatusLabel.Text)
                Assert.Equal(Color.Red, Forma.ErrorToolStripStatusLabel.ForeColor)
                ' The dialog would block the test, so the helper closes it from a timer and
                ' returns it for inspection.
                Dim Lista As ListaGresaka = ZatvoriDijalog(Of ListaGresaka)(Forma.ShowErrorToolStripButton)
                Dim Greska As String = Assert.Single(Lista.ListBoxGreske.Items.Cast(Of String))
                Assert.Contains("SystemDevice", Greska)
                ' The log file and the dialog list hold the same single line.
                Assert.Equal({Greska}, File.ReadAllLines(LogFajl))
            End Using
        Finally
            ' The full repository is restored even if an assertion fails, so the tests that run
            ' after this one see the usual data.
            Environment.SetEnvironmentVariable("WMI_REPOSITORY", NapisiRepozitorij("wmi.txt", Repozitorij))
        End Try
    End Sub

    <Fact>
    Public Sub AboutBoxShowsTitleAndVersion()
        Using Forma As GlavanForma = PrikaziFormu()
            Dim Oprogramu As AboutBox = ZatvoriDijalog(Of AboutBox)(Forma.ToolStripButtonAbout)
            ' Title and version are taken from the assembly's information.
            Assert.Equal("PCInfo" & Environment.NewLine & "Verzija 1.0.0.0", Oprogramu.LabelNaslov.Text)
        End Using
    End Sub

End Class
