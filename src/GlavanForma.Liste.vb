' Fills the form's list views with hardware, operating-system, installed-program, autorun, process
' and service details, and refreshes live CPU and memory readings on a timer. Most WMI loaders
' pass a WMI class name, a target list view, a group key, a header prefix, a naming property and
' an image index to DodajOsobineObjektaUListView. Logical disks and memory modules are read inline
' instead, so that their byte-count properties can be reformatted. The link-label handlers pass
' group keys to PronadjiGrupu, and those keys must match the ones the loaders used. Most failures
' go to LogGresaka.LogirajGresku and loading carries on.
Imports System.Management
Imports Microsoft.Win32

Partial Public Class GlavanForma
    Inherits System.Windows.Forms.Form

#Region "Hardver-učitavanje informacija o fizičkim diskovima,..."

    ''' <summary>
    ''' Makes one group per Win32_LogicalDisk instance, with "Logički disk: " plus the disk's Name
    ''' as its header. It then adds one row per property that has a value: the split property name
    ''' as the row text and the formatted value as the subitem. Every disk's group gets the same
    ''' key, "LogicalDisk", which is the key LinkLabelLogickiDiskovi passes to PronadjiGrupu.
    ''' </summary>
    Private Sub UcitajLogickiDiskovi()
        Try
            Dim LogickiDisk As ManagementClass
            Dim Disk As ManagementObject
            Dim Grupa As ListViewGroup
            Dim Osobina As PropertyData

            'Smjestanje podataka u ListView
            Dim StavkaListView As ListViewItem

            LogickiDisk = New ManagementClass("Win32_LogicalDisk")

            ' Disk("Name").ToString runs outside the inner Try, so an exception there reaches the
            ' outer Catch and no further disks are loaded.
            For Each Disk In LogickiDisk.GetInstances
                'logička particija predstavlja grupu 
                Grupa = ListViewHW.Groups.Add("LogicalDisk", "Logički disk: " & Disk("Name").ToString)
                For Each Osobina In Disk.Properties
                    ' This per-property Try logs a failing property and moves on to the next one,
                    ' so one bad value costs only its own row.
                    Try
                        ' Properties whose value is Nothing get no row at all, so different disks
                        ' can show different row counts.
                        If (Osobina.Value IsNot Nothing) Then
                            StavkaListView = ListViewHW.Items.Add(PomocneFunkcije.PodijeliTekst(Osobina.Name))

                            'Konvertovanje kapaciteta
                            If Osobina.Name = "Size" Or Osobina.Name = "FreeSpace" Then
                                ' Size and FreeSpace hold byte counts, so they are converted to
                                ' Double and given to KonvertujBajtove for a readable size. Every
                                ' other property goes through ProcitajVrijednost.
                                StavkaListView.SubItems.Add(PomocneFunkcije.KonvertujBajtove(CDbl(Osobina.Value)))
                            Else
                                StavkaListView.SubItems.Add(PomocneFunkcije.ProcitajVrijednost(Osobina))
                            End If

                            ' Setting the group after the row is added places the row under the
                            ' current disk's header.
                            StavkaListView.Group = Grupa
                            StavkaListView.ImageIndex = 3 'trougao

                        End If
                    Catch ex As Exception
                        LogGresaka.LogirajGresku(ex)
                    End Try
                Next
            Next
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Works like UcitajLogickiDiskovi, but for Win32_PhysicalMemory modules under the group key
    ''' "PhysicalMemory". Convert.ToString turns a missing BankLabel into an empty string, so such a
    ''' module gets the header "Memorija: " instead of throwing.
    ''' </summary>
    Private Sub UcitajMemorija()
        Try
            Dim MemorijskiModul As ManagementClass
            Dim Memorija As ManagementObject
            Dim Grupa As ListViewGroup
            Dim Osobina As PropertyData

            'Smjestanje podataka u ListView
            Dim StavkaListView As ListViewItem

            MemorijskiModul = New ManagementClass("Win32_PhysicalMemory")

            For Each Memorija In MemorijskiModul.GetInstances
                'memorijski modul predstavlja grupu 
                Grupa = ListViewHW.Groups.Add("PhysicalMemory", "Memorija: " & Convert.ToString(Memorija("BankLabel")))
                For Each Osobina In Memorija.Properties
                    Try
                        If (Osobina.Value IsNot Nothing) Then
                            StavkaListView = ListViewHW.Items.Add(PomocneFunkcije.PodijeliTekst(Osobina.Name))

                            'Konvertovanje kapaciteta
                            If Osobina.Name = "Capacity" Then
                                ' Only Capacity is treated as a byte count here; all other
                                ' properties go through ProcitajVrijednost.
                                StavkaListView.SubItems.Add(PomocneFunkcije.KonvertujBajtove(CDbl(Osobina.Value)))
                            Else
                                StavkaListView.SubItems.Add(PomocneFunkcije.ProcitajVrijednost(Osobina))
                            End If

                            StavkaListView.Group = Grupa
                            StavkaListView.ImageIndex = 4 'čips
                        End If
                    Catch ex As Exception
                        LogGresaka.LogirajGresku(ex)
                    End Try
                Next
            Next
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub


    Private Sub UcitajPrinteri()
        Try
            ' The third argument, "Printer", is the group key that LinkLabelPrinter_LinkClicked
            ' later looks up. Every other call to DodajOsobineObjektaUListView in this file pairs
            ' with its handler in the same way.
            DodajOsobineObjektaUListView("Win32_Printer", Me.ListViewHW, "Printer", "Printer", "Name", 5)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub


    Private Sub UcitajGrafickaKartica()
        Try
            DodajOsobineObjektaUListView("Win32_VideoController", Me.ListViewHW, "VideoController", "Grafička kartica", "Name", 6)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajMonitor()
        Try
            DodajOsobineObjektaUListView("Win32_DesktopMonitor", Me.ListViewHW, "DesktopMonitor", "Monitor", "Name", 7)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajMrezneKartice()
        Try
            DodajOsobineObjektaUListView("Win32_NetworkAdapter", Me.ListViewHW, "NetworkAdapter", "Mrežna kartica", "Name", 8)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajBIOS()
        Try
            DodajOsobineObjektaUListView("Win32_BIOS", Me.ListViewHW, "BIOS", "BIOS", "Name", 9)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajPNP()
        Try
            DodajOsobineObjektaUListView("Win32_PnPEntity", Me.ListViewHW, "PNP", "Plug and Play uređaj", "Name", 10)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub LinkLabelProcesor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelProcesor.LinkClicked
        ' Each handler in this region passes one fixed key to PronadjiGrupu. If a key is renamed,
        ' the matching loader's group key must change with it, or the link finds nothing.
        PronadjiGrupu(ListViewHW, "Processor")
    End Sub

    Private Sub LinkLabelPloca_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPloca.LinkClicked
        PronadjiGrupu(ListViewHW, "BaseBoard")
    End Sub

    Private Sub LinkLabelFizickiDiskovi_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelFizickiDiskovi.LinkClicked
        PronadjiGrupu(ListViewHW, "DiskDrive")
    End Sub

    Private Sub LinkLabelLogickiDiskovi_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelLogickiDiskovi.LinkClicked
        PronadjiGrupu(ListViewHW, "LogicalDisk")
    End Sub

    Private Sub LinkLabelMemorija_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMemorija.LinkClicked
        PronadjiGrupu(ListViewHW, "PhysicalMemory")
    End Sub

    Private Sub LinkLabelPrinter_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPrinter.LinkClicked
        PronadjiGrupu(ListViewHW, "Printer")
    End Sub

    Private Sub LinkLabelGrafickaKartica_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelGrafickaKartica.LinkClicked
        PronadjiGrupu(ListViewHW, "VideoController")
    End Sub

    Private Sub LinkLabelMonitor_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMonitor.LinkClicked
        PronadjiGrupu(ListViewHW, "DesktopMonitor")
    End Sub

    Private Sub LinkLabelMrezna_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelMrezna.LinkClicked
        PronadjiGrupu(ListViewHW, "NetworkAdapter")
    End Sub

    Private Sub LinkLabelBios_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelBios.LinkClicked
        PronadjiGrupu(ListViewHW, "BIOS")
    End Sub

    Private Sub LinkLabelPNP_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelPNP.LinkClicked
        PronadjiGrupu(ListViewHW, "PNP")
    End Sub

#End Region

#Region "Softver-operativni sistem"

    Private Sub UcitajOS()
        Try
            ' The operating-system loaders write to ListViewOS instead of ListViewHW. Their
            ' handlers therefore pass ListViewOS to PronadjiGrupu.
            DodajOsobineObjektaUListView("Win32_OperatingSystem", Me.ListViewOS, "OperatingSystem", "Operativni sistem", "Name", 11)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajOSNadogradnje()
        Try
            ' Update entries are named by HotFixID rather than Name, unlike every other call in
            ' this file.
            DodajOsobineObjektaUListView("Win32_QuickFixEngineering", Me.ListViewOS, "QuickFix", "Nadogradnja OS", "HotFixID", 12)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajEnvironment()
        Try
            DodajOsobineObjektaUListView("Win32_Environment", Me.ListViewOS, "Environment", "Environment varijabla", "Name", 13)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajVremensku()
        Try
            DodajOsobineObjektaUListView("Win32_TimeZone", Me.ListViewOS, "TimeZone", "Vremenska zona", "Name", 14)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub UcitajDrajvere()
        Try
            DodajOsobineObjektaUListView("Win32_SystemDriver", Me.ListViewOS, "SystemDriver", "Drajver", "Name", 15)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    Private Sub LinkLabelOS_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOS.LinkClicked
        PronadjiGrupu(ListViewOS, "OperatingSystem")
    End Sub

    Private Sub LinkLabelNadogradnje_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelNadogradnje.LinkClicked
        PronadjiGrupu(ListViewOS, "QuickFix")
    End Sub

    Private Sub LinkLabelEnvironment_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelEnvironment.LinkClicked
        PronadjiGrupu(ListViewOS, "Environment")
    End Sub

    Private Sub LinkLabelVremenska_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelVremenska.LinkClicked
        PronadjiGrupu(ListViewOS, "TimeZone")
    End Sub

    Private Sub LinkLabelDrajveri_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelDrajveri.LinkClicked
        PronadjiGrupu(ListViewOS, "SystemDriver")
    End Sub

#End Region

#Region "Programi-Liste instaliranih programa i servisa"

    ''' <summary>
    ''' Reads every subkey under HKLM's Uninstall key and adds one row for each entry whose
    ''' DisplayName is not blank. The row text joins name, version and publisher, and version and
    ''' publisher are also stored as subitems. For example, DisplayName "Foo", DisplayVersion "1.2"
    ''' and Publisher "Bar" give the text "Foo  v.1.2  (Bar )". The whole loop sits in one Try, so
    ''' an exception on any subkey ends the listing there.
    ''' </summary>
    Private Sub UcitajInstalirane()
        Try
            Dim desinstalacija As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall"
            Dim program As String
            Dim kljuc As RegistryKey
            Using r As RegistryKey = Registry.LocalMachine.OpenSubKey(desinstalacija)
                For Each program In r.GetSubKeyNames
                    kljuc = r.OpenSubKey(program)
                    ' Using disposes each opened subkey at the end of its iteration, so handles do
                    ' not build up across the loop.
                    Using kljuc
                        Dim naziv As String = PomocneFunkcije.ObjekatUString(kljuc.GetValue("DisplayName"))
                        ' Entries with a blank or whitespace-only DisplayName are skipped, and
                        ' their version and publisher are never read.
                        If naziv.Trim <> "" Then
                            naziv &= "  v." & PomocneFunkcije.ObjekatUString(kljuc.GetValue("DisplayVersion"))
                            naziv &= "  (" & PomocneFunkcije.ObjekatUString(kljuc.GetValue("Publisher")) & " )"
                            Dim stavka As ListViewItem = Me.ListViewProgrami.Items.Add(naziv)
                            stavka.SubItems.Add(PomocneFunkcije.ObjekatUString(kljuc.GetValue("DisplayVersion")))
                            stavka.SubItems.Add(PomocneFunkcije.ObjekatUString(kljuc.GetValue("Publisher")))
                            ' Image index 8 is also used for network adapters in ListViewHW.
                            stavka.ImageIndex = 8
                        End If
                    End Using
                Next
            End Using
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists each value under HKLM's Run key, with the value name as the row text and its data as
    ''' the subitem. The key is opened read-only.
    ''' </summary>
    Private Sub UcitajAutoRun()
        Try
            Dim autopokretanje As String = "Software\Microsoft\Windows\CurrentVersion\Run"
            Dim element As String
            Dim kljuc As RegistryKey = Registry.LocalMachine.OpenSubKey(autopokretanje, False)
            Dim stavka As ListViewItem
            For Each element In kljuc.GetValueNames
                Try
                    ' An empty value name is the key's default value, and it is not listed.
                    If (element <> "") Then
                        stavka = Me.ListViewAutoRun.Items.Add(element)
                        ' GetValue returns Object, and that value is handed directly to
                        ' SubItems.Add, which takes text. A failure on one value is caught by the
                        ' inner Try and affects only that row.
                        stavka.SubItems.Add(kljuc.GetValue(element))
                        stavka.ImageIndex = 9
                    End If
                Catch ex As Exception
                    LogGresaka.LogirajGresku(ex)
                End Try
            Next
            ' Close is reached only if nothing escapes the loop to the outer Catch.
            kljuc.Close()
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Samples the CPU counter and the memory counter on each tick, shows them in two labels and
    ''' appends one point to each chart series. NextValue on a rate counter returns 0 on its first
    ''' call, so the first CPU point can read 0%.
    ''' </summary>
    Private Sub TimerSenzori_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerSenzori.Tick
        Dim slobodnaMemorija As Single
        Dim procenatProcZauzeca As Single = PerformanceCounterProcesor.NextValue()
        slobodnaMemorija = PerformanceCounterMemorija.NextValue()
        lblProcesor.Text = Math.Round(procenatProcZauzeca, 2).ToString() & "%"
        lblMemorija.Text = PomocneFunkcije.KonvertujBajtove(slobodnaMemorija)
        DiagramZauzeca.Series(0).Points.AddY(procenatProcZauzeca)
        ' Used memory is plotted as a percentage, computed as (TotalPhysicalMemory − available) /
        ' TotalPhysicalMemory × 100. For example, a total of 8 GiB with 2 GiB available gives (8 −
        ' 2) / 8 × 100 = 75. Both values must be in the same unit for this to hold.
        DiagramZauzeca.Series(1).Points.AddY((TotalPhysicalMemory - slobodnaMemorija) / TotalPhysicalMemory * 100.0F)
        ' Keeps a window of at most 40 points. Once a 41st point is added, the oldest point is
        ' dropped from both series, so the two series stay the same length and stay aligned.
        If (DiagramZauzeca.Series(0).Points.Count > 40) Then
            DiagramZauzeca.Series(0).Points.RemoveAt(0)
            DiagramZauzeca.Series(1).Points.RemoveAt(0)
        End If
    End Sub

#Region "Prikaz liste aktivnih procesa"
    ''' <summary>
    ''' Adds one row per running process with name, id, start time, total CPU time, working set,
    ''' handle count and thread count, in that column order.
    ''' </summary>
    Private Sub UcitajProcese()
        Dim listaProcesa() As Process = Nothing
        Try
            listaProcesa = Process.GetProcesses()
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
        ' StartTime and TotalProcessorTime can throw for processes the current account cannot
        ' open. The empty Catch then skips that process without logging it.
        For Each proc As Process In listaProcesa
            Try
                ' CPU time is written as hours:minutes:seconds with no zero padding, so 1 h 5 min
                ' 3 s shows as "1:5:3". Hours is the 0–23 part of the TimeSpan, so whole days do
                ' not appear.
                Dim vrijednostiProcesa() As String
                'osobine
                vrijednostiProcesa = _
                    New String() {proc.ProcessName, proc.Id.ToString(), proc.StartTime.ToShortTimeString(), _
                                  (proc.TotalProcessorTime.Duration.Hours.ToString & ":" & _
                                   proc.TotalProcessorTime.Duration.Minutes.ToString & ":" & _
                                   proc.TotalProcessorTime.Duration.Seconds.ToString _
                                  ), _
                                  PomocneFunkcije.KonvertujBajtove(proc.WorkingSet64), _
                                  proc.HandleCount.ToString(), proc.Threads.Count.ToString()}

                'ispunjavanje forme
                Dim stavka As New ListViewItem(vrijednostiProcesa)
                stavka.ImageIndex = 10
                Me.ListViewProcesi.Items.Add(stavka)
            Catch
            End Try
            ' Dispose sits outside the Try, so each Process object is released whether or not its
            ' row was added.
            proc.Dispose()
        Next
    End Sub
#End Region

#Region "Prikaz liste pokrenutih servisa"
    Private Sub UcitajServise()
        Try
            ' Services go into ListViewServisi under the group key "Service" and use image index
            ' 11, the same index UcitajOS uses.
            DodajOsobineObjektaUListView("Win32_Service", Me.ListViewServisi, "Service", "Servis", "Name", 11)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub
#End Region

End Class
