' Loads the main form's data at startup: machine and user details go into labels, while WMI
' classes and other sources fill the hardware, OS, programs, autorun, process and service list
' views, each between BeginUpdate and EndUpdate. Failures are passed to LogGresaka rather than
' thrown, so loading continues, and the status bar reports the final BrojGresaka count, with the
' error list available on demand. A generic helper turns every non-null property of each instance
' of a WMI class into a grouped list row, while physical disks use their own loop so Size can go
' through KonvertujBajtove. The same labels and list views can then be written out, in a fixed
' order, as a plain text report.
Imports System.Management
Imports System.Timers
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.IO

Partial Public Class GlavanForma
    Inherits System.Windows.Forms.Form

    'Load event za Form. Prilikom ulaska u form pravi se konekcija na ManagmentObjekte
    'te se učitavaju osnovne informacije
    Private Sub GlavanForma_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ComputerInfo reports total physical memory in bytes; it is read before any list is
        ' filled and kept in the form's TotalPhysicalMemory field.
        Dim cinfo As New Microsoft.VisualBasic.Devices.ComputerInfo()
        TotalPhysicalMemory = cinfo.TotalPhysicalMemory

        'Učitaj informacije o mašini i korisniku
        UcitajPCInfoPodatke()

        'Počni punjenje Hardvera
        ListViewHW.BeginUpdate()
        ' Every hardware loader appends to ListViewHW, so this call order is the order in which
        ' groups appear in the view; BeginUpdate above holds off repainting until EndUpdate, so
        ' the many single-row additions do not each redraw the list.
        UcitajProcesor()
        UcitajPloca()
        UcitajFizickiDiskovi()
        UcitajLogickiDiskovi()
        UcitajMemorija()
        UcitajPrinteri()
        UcitajGrafickaKartica()
        UcitajMonitor()
        UcitajMrezneKartice()
        UcitajBIOS()
        UcitajPNP()
        ListViewHW.EndUpdate()
        'Završi punjene Hardvera

        'Počni punjene OS
        ListViewOS.BeginUpdate()
        ' Same pattern for ListViewOS: the order of these calls sets the order of the OS groups,
        ' and drawing resumes only at EndUpdate.
        UcitajOS()
        UcitajOSNadogradnje()
        UcitajEnvironment()
        UcitajVremensku()
        UcitajDrajvere()
        ListViewOS.EndUpdate()
        'Završi Punjenje OS

        'Počni punjenje instaliranih programa
        ListViewProgrami.BeginUpdate()
        UcitajInstalirane()
        ListViewProgrami.EndUpdate()
        'Završi punjenje instaliranog

        'Počni punjenje AutoRun-a
        ListViewAutoRun.BeginUpdate()
        UcitajAutoRun()
        ListViewAutoRun.EndUpdate()
        'Završi punjenje AutoRun-a

        'Počni punjene procesa
        ListViewProcesi.BeginUpdate()
        UcitajProcese()
        ListViewProcesi.EndUpdate()
        'Završi punjenje procesa

        'Počni punjenje servisa
        ListViewServisi.BeginUpdate()
        UcitajServise()
        ListViewServisi.EndUpdate()
        'Završi punjenje servisa

        'Napravi diagram performansi
        PripremiDiagram()

        'Obavijesti korisnika o grešci
        If LogGresaka.BrojGresaka = 0 Then
            ' Reached only when nothing was logged during loading or chart setup; otherwise the
            ' red message carries the count, for example three logged failures end with "Ukupno
            ' grešaka: 3.".
            ErrorToolStripStatusLabel.Text = "Učitavanje je završeno bez grešaka."
        Else
            ErrorToolStripStatusLabel.Text = String.Format("Došlo je do greške prilikom prikupljanja podata. Ukupno grešaka: {0}.", LogGresaka.BrojGresaka)
            ErrorToolStripStatusLabel.ForeColor = Color.Red
        End If
    End Sub

    'Prikazuje zapisane greške tokom učitavanja
    Private Sub ShowErrorToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowErrorToolStripButton.Click
        ' The dialog receives the same LogGresaka instance the loaders wrote to, so it shows the
        ' errors gathered up to the click; ShowDialog blocks the main form until it is closed.
        Dim ListaGr As New ListaGresaka(LogGresaka)
        ListaGr.ShowDialog()
    End Sub

    'Priprema diagram i postavlja sve potrebne vrijednosti
    Private Sub PripremiDiagram()
        ' Clearing first makes the two Series.Add calls below land at indexes 0 and 1, which the
        ' settings address by position; if the chart already held series, Series(0) and Series(1)
        ' would point at those instead.
        DiagramZauzeca.Series.Clear()
        DiagramZauzeca.Palette = ChartColorPalette.Bright

        'Procesorska vremena
        DiagramZauzeca.Series.Add("Procesor %")
        DiagramZauzeca.Series(0).ChartType = SeriesChartType.Spline
        DiagramZauzeca.Series(0).YAxisType = AxisType.Primary
        DiagramZauzeca.Series(0).YValueType = ChartValueType.Int32
        DiagramZauzeca.Series(0).IsXValueIndexed = False 'False kako bi vrijednosti na X osi mogao da bude DateTime
        DiagramZauzeca.ResetAutoValues()

        'Maksimalne vrijednosti
        DiagramZauzeca.ChartAreas(0).AxisY.Maximum = 100
        ' Both series share this primary Y axis fixed at 0 to 100, so values are treated as
        ' percentages; the X axis is hidden, so the time points carry no labels.
        DiagramZauzeca.ChartAreas(0).AxisY.Minimum = 0
        DiagramZauzeca.ChartAreas(0).AxisX.Enabled = AxisEnabled.False
        DiagramZauzeca.ChartAreas(0).AxisY.Title = "%"
        DiagramZauzeca.ChartAreas(0).AxisY.IntervalAutoMode = IntervalAutoMode.VariableCount

        'Memorijska vremena
        DiagramZauzeca.Series.Add("Memorija %")
        ' Configured like the processor series and also on the primary axis, so memory and
        ' processor percentages are drawn against the same 0 to 100 scale.
        DiagramZauzeca.Series(1).ChartType = SeriesChartType.Spline
        DiagramZauzeca.Series(1).YAxisType = AxisType.Primary
        DiagramZauzeca.Series(1).YValueType = ChartValueType.Int32
        DiagramZauzeca.Series(1).IsXValueIndexed = False 'False kako bi vrijednosti na X osi mogao da bude DateTime

    End Sub

    'Dugme za Izvoz u txt
    Private Sub ToolStripButtonIzvezi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonIzvezi.Click
        IzveziUTekst()
    End Sub

    'Dugme za About
    Private Sub ToolStripButtonAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButtonAbout.Click
        Dim formaAB As New AboutBox
        formaAB.ShowDialog()
    End Sub

    'Pravi txt izvještaj i snima u fajl
    Private Sub IzveziUTekst()
        ' Only .txt files are offered; cancelling the dialog skips the whole export and no file is
        ' touched.
        Dim formaSnimi As New SaveFileDialog
        formaSnimi.Filter = "Text Files (*.txt)|*.txt"

        'Stvara Tekst izvještaj
        If formaSnimi.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' False opens the file for overwriting rather than appending, so an existing file that
            ' is chosen is replaced; the Using block closes the writer even if a write throws.
            Using SW As TextWriter = New StreamWriter(formaSnimi.FileName, False)
                SW.WriteLine("PC INFO")
                SW.WriteLine("##########################################################################################")

                ' The computer, OS and processor sections copy the label texts as they stand after
                ' loading, so a label that a failed WMI read left unset is written with whatever
                ' text it already had.
                SW.WriteLine("Računar")
                SW.WriteLine(String.Format("Korisničko ime:     {0}", lblUserName.Text))
                SW.WriteLine(String.Format("Naziv računara:     {0}", lblComputerName.Text))
                SW.WriteLine(String.Format("Proizvođač:         {0}", lblManufacturer.Text))
                SW.WriteLine(String.Format("Model:              {0}", lblModel.Text))
                SW.WriteLine(String.Format("Tip:                {0}", lblSysType.Text))

                SW.WriteLine("Operativni sistem")
                SW.WriteLine(String.Format("Sistemski folder:   {0}", lblOSSystemDir.Text))
                SW.WriteLine(String.Format("Windows folder:     {0}", lblOSWindowsDir.Text))
                SW.WriteLine(String.Format("Boot uređaj:        {0}", lblOSBootDevice.Text))
                SW.WriteLine(String.Format("Windowsi:           {0}", lblOSEdition.Text))
                SW.WriteLine(String.Format("Verzija:            {0}", lblOSVersion.Text))
                SW.WriteLine(String.Format("Platforma:          {0}", lblOSPlatform.Text))

                SW.WriteLine("Procesor")
                SW.WriteLine(String.Format("Proizvođač:         {0}", lblCPUVendor.Text))
                SW.WriteLine(String.Format("Procesor:           {0}", lblCPUName.Text))
                SW.WriteLine(String.Format("Identifikator:      {0}", lblCPUIdent.Text))
                SW.WriteLine(String.Format("Broj jezgri:        {0}", lblCPUCores.Text))
                SW.WriteLine(String.Format("Tip:                {0}", lblCPUSocket.Text))
                SW.WriteLine(String.Format("Brzina:             {0}", lblCPUCurrentSpeed.Text))
                SW.WriteLine(String.Format("Maksimalna brzina:  {0}", lblCPUMaxSpeed.Text))

                SW.WriteLine("##########################################################################################")

                SW.WriteLine("")
                SW.WriteLine("")

                SW.WriteLine("HARDVER")
                SW.WriteLine("##########################################################################################")
                ' Each list view section is framed by separator lines and followed by two empty
                ' lines; the exported list text goes through Write, not WriteLine, so no extra
                ' line break is added after it.
                SW.Write(PomocneFunkcije.IzveziListViewUTekst(ListViewHW))
                SW.WriteLine("##########################################################################################")

                SW.WriteLine("")
                SW.WriteLine("")

                SW.WriteLine("OPERATIVNI SISTEM")
                SW.WriteLine("##########################################################################################")
                SW.Write(PomocneFunkcije.IzveziListViewUTekst(ListViewOS))
                SW.WriteLine("##########################################################################################")

                SW.WriteLine("")
                SW.WriteLine("")

                SW.WriteLine("INSTALIRANI PROGRAMI")
                SW.WriteLine("##########################################################################################")
                SW.Write(PomocneFunkcije.IzveziListViewUTekst(ListViewProgrami))
                SW.WriteLine("##########################################################################################")

                SW.WriteLine("")
                SW.WriteLine("")

                SW.WriteLine("PROGRAMI KOJI SE POKREĆU PRILIKOM STARTANJA SISTEMA")
                SW.WriteLine("##########################################################################################")
                SW.Write(PomocneFunkcije.IzveziListViewUTekst(ListViewAutoRun))
                SW.WriteLine("##########################################################################################")

                SW.WriteLine("")
                SW.WriteLine("")

                SW.WriteLine("AKTIVNI PROCESI")
                SW.WriteLine("##########################################################################################")
                SW.Write(PomocneFunkcije.IzveziListViewUTekst(ListViewProcesi))
                SW.WriteLine("##########################################################################################")

                SW.WriteLine("")
                SW.WriteLine("")

                SW.WriteLine("SERVISI")
                SW.WriteLine("##########################################################################################")
                ' Servisi is the last section, so no blank lines follow its closing separator.
                SW.Write(PomocneFunkcije.IzveziListViewUTekst(ListViewServisi))
                SW.WriteLine("##########################################################################################")

                SW.Flush()
                SW.Close()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Each WMI instance is read inside its own Try, so a null property, on which ToString throws,
    ''' stops only the remaining fields of that instance and keeps the assignments already made; the
    ''' outer Try catches failures of a class query itself, which also skips every later block. When
    ''' a class returns several instances, such as two processors, the labels end up holding the
    ''' last instance's values.
    ''' </summary>
    Private Sub UcitajPCInfoPodatke()
        Try
            'Podaci o korisniku i PC-u
            lblUserName.Text = SystemInformation.UserName
            lblComputerName.Text = SystemInformation.ComputerName

            'Podaci o OS-u
            Dim objClass As New ManagementClass("Win32_OperatingSystem")
            Dim obj As ManagementObject
            For Each obj In objClass.GetInstances()
                Try
                    ' lblManufacturer is set here from the OS data and is overwritten by the
                    ' Win32_ComputerSystem loop below whenever that read succeeds, so the computer
                    ' maker is what normally remains.
                    lblManufacturer.Text = obj.Item("Manufacturer").ToString()
                    lblOSEdition.Text = obj.Item("Caption").ToString
                    ' Version and build number are joined into one text, for example 6.1.7601 and
                    ' 7601 give "6.1.7601 (Build 7601)".
                    lblOSVersion.Text = obj.Item("Version").ToString + " (Build " + obj.Item("BuildNumber").ToString + ")"
                    lblOSPlatform.Text = obj.Item("OSArchitecture").ToString()
                    lblOSSystemDir.Text = obj.Item("SystemDirectory").ToString()
                    lblOSWindowsDir.Text = obj.Item("WindowsDirectory").ToString()
                    lblOSBootDevice.Text = obj.Item("SystemDevice").ToString()
                Catch ex As Exception
                    LogGresaka.LogirajGresku(ex)
                End Try
            Next

            'SVI Podaci o CPU-u
            Dim objClassProcesor As New ManagementClass("Win32_Processor")
            Dim objProcesor As ManagementObject
            For Each objProcesor In objClassProcesor.GetInstances()
                Try
                    lblCPUVendor.Text = objProcesor.Item("Manufacturer").ToString()
                    lblCPUName.Text = objProcesor.Item("Name").ToString()
                    lblCPUIdent.Text = objProcesor.Item("Caption").ToString()
                    lblCPUSocket.Text = objProcesor.Item("SocketDesignation").ToString()
                    lblCPUCores.Text = objProcesor.Item("NumberOfCores").ToString()
                    lblCPUMaxSpeed.Text = objProcesor.Item("MaxClockSpeed").ToString()
                    lblCPUCurrentSpeed.Text = objProcesor.Item("CurrentClockSpeed").ToString()
                Catch ex As Exception
                    LogGresaka.LogirajGresku(ex)
                End Try
            Next

            'Podaci o sistemu
            Dim objClassSistem As New ManagementClass("Win32_ComputerSystem")
            Dim objSistem As ManagementObject
            For Each objSistem In objClassSistem.GetInstances()
                Try
                    lblManufacturer.Text = objSistem.Item("Manufacturer").ToString()
                    lblSysType.Text = objSistem.Item("systemtype").ToString()
                    lblModel.Text = objSistem.Item("model").ToString()
                Catch ex As Exception
                    LogGresaka.LogirajGresku(ex)
                End Try
            Next
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    'Dodaje osobine objekta u ListView
    Private Sub DodajOsobineObjektaUListView(ByVal NazivWin32ManagementClase As String, ByVal ListV As ListView, ByVal KljucGrupe As String, ByVal OpisGrupe As String, ByVal NazivOsobineZaOpisGrupe As String, ByVal IndeksIkone As Integer)
        ' One group is added per instance of the named WMI class, all under the same key. Every
        ' property whose value is not Nothing becomes a row holding the name passed through
        ' PodijeliTekst, a subitem from ProcitajVrijednost, and the given icon. An exception while
        ' building a row is logged and only that property is skipped, but a failure of the class
        ' query itself propagates, which is why UcitajProcesor and UcitajPloca wrap the call in
        ' their own Try.
        Dim objClass As New ManagementClass(NazivWin32ManagementClase)
        Dim obj As ManagementObject
        For Each obj In objClass.GetInstances()
            'Dodaj grupu i njen opis
            Dim listViewGrupa As System.Windows.Forms.ListViewGroup
            Try
                ' If the header property is Nothing, ToString throws and the catch falls back to
                ' the bare description, so the header reads "Procesor" instead of "Procesor: "
                ' followed by the name.
                listViewGrupa = ListV.Groups.Add(KljucGrupe, OpisGrupe & ": " & obj.Item(NazivOsobineZaOpisGrupe).ToString)
            Catch ex As Exception
                'Ako postoji greška prilikom čitanja imena koje treba da da opis naslovnoj grupi
                'Napravi Grupu sa opštim nazivom
                listViewGrupa = ListV.Groups.Add(KljucGrupe, OpisGrupe)
            End Try

            'Idi kroz osobine i napuni vrijednosti
            Dim o As System.Management.PropertyData
            For Each o In obj.Properties
                Try
                    ' Null properties are skipped, so two instances of the same class can produce
                    ' different numbers of rows.
                    If Not o.Value Is Nothing Then
                        Dim objListItem As ListViewItem = ListV.Items.Add(PomocneFunkcije.PodijeliTekst(o.Name))
                        objListItem.SubItems.Add(PomocneFunkcije.ProcitajVrijednost(o))

                        objListItem.Group = listViewGrupa
                        objListItem.ImageIndex = IndeksIkone
                    End If
                Catch ex As Exception
                    LogGresaka.LogirajGresku(ex)
                End Try
            Next
        Next
    End Sub

    'Pronalazi grupu u ListView-u
    Private Sub PronadjiGrupu(ByVal LV As ListView, ByVal grupa As String)
        ' For example, a group starting at row 40 of a 100-row list scrolls to row 55, while one
        ' starting at row 90 is clamped to row 99.
        LV.EnsureVisible(0)
        ' Scrolling to the top first and then to the row 15 past the group's first item (or to the
        ' last row, where fewer follow) leaves that first item near the top of the view. A missing
        ' key or an empty group throws here.
        ' Keys are reused per instance, so only the first group with that key is reached.
        LV.EnsureVisible(Math.Min(LV.Groups(grupa).Items(0).Index + 15, LV.Items.Count - 1))
    End Sub

    'Učitava procesor
    Private Sub UcitajProcesor()
        Try
            ' The last argument is the icon index in the list view's image list: 0 here, 1 for the
            ' board, and 2 for the physical disks below.
            DodajOsobineObjektaUListView("Win32_Processor", ListViewHW, "Processor", "Procesor", "Name", 0)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    'Učitava osobine Matične ploče
    Private Sub UcitajPloca()
        Try
            DodajOsobineObjektaUListView("Win32_BaseBoard", ListViewHW, "BaseBoard", "Matična ploča", "Product", 1)
        Catch ex As Exception
            LogGresaka.LogirajGresku(ex)
        End Try
    End Sub

    'Učitava fizičke diskove
    Private Sub UcitajFizickiDiskovi()
        Try
            ' Written out instead of calling DodajOsobineObjektaUListView so the Size property can
            ' go through KonvertujBajtove. Unlike the helper, the group header has no fallback, so
            ' a disk whose Model is Nothing throws to the outer catch, and neither that disk nor
            ' any remaining disk is loaded.
            Dim objClass As New ManagementClass("Win32_DiskDrive")
            Dim obj As ManagementObject
            For Each obj In objClass.GetInstances()
                'Dodaj grupu i njen opis
                Dim listViewGrupaDiska As System.Windows.Forms.ListViewGroup
                listViewGrupaDiska = ListViewHW.Groups.Add("DiskDrive", "Fizički Disk: " & obj.Item("Model").ToString)

                'Idi kroz osobine i napuni vrijednosti
                Dim o As System.Management.PropertyData
                For Each o In obj.Properties
                    Try
                        If Not o.Value Is Nothing Then
                            Dim objListItem As ListViewItem = ListViewHW.Items.Add(PomocneFunkcije.PodijeliTekst(o.Name))
                            If o.Name = "Size" Then
                                ' CDbl turns the boxed WMI value into a Double before
                                ' KonvertujBajtove; if this conversion throws, the row added just
                                ' above stays in the list with no value, group or icon, and the
                                ' error is logged.
                                objListItem.SubItems.Add(PomocneFunkcije.KonvertujBajtove(CDbl(o.Value)))
                            Else
                                objListItem.SubItems.Add(PomocneFunkcije.ProcitajVrijednost(o))
                            End If
                            objListItem.Group = listViewGrupaDiska
                            objListItem.ImageIndex = 2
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

End Class
