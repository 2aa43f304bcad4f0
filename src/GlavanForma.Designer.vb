Partial Class GlavanForma
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    Friend WithEvents ErrorToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripButtonIzvezi As System.Windows.Forms.ToolStripButton
    Friend WithEvents ShowErrorToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents VisualStudioTabControl1 As PCInfo.VisualStudioTabControl
    Friend WithEvents ListViewHW As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LinkLabelProcesor As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPloca As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelFizickiDiskovi As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelLogickiDiskovi As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMemorija As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPrinter As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelGrafickaKartica As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMonitor As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelMrezna As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelBios As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelPNP As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageOS As System.Windows.Forms.TabPage
    Friend WithEvents ListViewOS As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LinkLabelOS As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelNadogradnje As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelEnvironment As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelVremenska As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelDrajveri As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPageinstaliraniProgrami As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents ListViewProgrami As System.Windows.Forms.ListView
    Private WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Private WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListViewAutoRun As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabControlSistem As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PerformanceCounterProcesor As System.Diagnostics.PerformanceCounter
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents PerformanceCounterMemorija As System.Diagnostics.PerformanceCounter
    Friend WithEvents lblProcesor As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblMemorija As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TimerSenzori As System.Windows.Forms.Timer
    Friend WithEvents DiagramZauzeca As System.Windows.Forms.DataVisualization.Charting.Chart
    Private WithEvents ListViewProcesi As System.Windows.Forms.ListView
    Private WithEvents procname As System.Windows.Forms.ColumnHeader
    Private WithEvents PID As System.Windows.Forms.ColumnHeader
    Private WithEvents procstarttime As System.Windows.Forms.ColumnHeader
    Private WithEvents proccputime As System.Windows.Forms.ColumnHeader
    Private WithEvents memusage As System.Windows.Forms.ColumnHeader
    Private WithEvents noofhandles As System.Windows.Forms.ColumnHeader
    Private WithEvents nonofthreads As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ListViewServisi As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripButtonAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblOSEdition As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblOSVersion As System.Windows.Forms.Label

    'Pravi kontrole forme i raspoređuje ih po stranicama
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonIzvezi = New System.Windows.Forms.ToolStripButton("Izvezi")
        Me.ShowErrorToolStripButton = New System.Windows.Forms.ToolStripButton("Greške")
        Me.ToolStripButtonAbout = New System.Windows.Forms.ToolStripButton("O programu")
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ErrorToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.VisualStudioTabControl1 = New PCInfo.VisualStudioTabControl() With {.Dock = DockStyle.Fill}
        Me.VisualStudioTabPage1 = New PCInfo.VisualStudioTabControl.VisualStudioTabPage() With {.Text = "Računar"}
        Me.VisualStudioTabPage2 = New PCInfo.VisualStudioTabControl.VisualStudioTabPage() With {.Text = "Hardver"}
        Me.VisualStudioTabPage3 = New PCInfo.VisualStudioTabControl.VisualStudioTabPage() With {.Text = "Softver"}
        Me.VisualStudioTabPage4 = New PCInfo.VisualStudioTabControl.VisualStudioTabPage() With {.Text = "Sistem"}
        Me.SuspendLayout()

        'Stranica 1: računar, operativni sistem i procesor
        Me.GroupBox1 = New System.Windows.Forms.GroupBox() With {.Text = "Računar", .Dock = DockStyle.Top, .Height = 110}
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2}
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblUserName = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblComputerName = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblManufacturer = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblModel = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblSysType = New System.Windows.Forms.Label()
        DodajRed(Me.TableLayoutPanel2, Me.Label11, "Korisničko ime:", Me.lblUserName)
        DodajRed(Me.TableLayoutPanel2, Me.Label13, "Naziv računara:", Me.lblComputerName)
        DodajRed(Me.TableLayoutPanel2, Me.Label16, "Proizvođač:", Me.lblManufacturer)
        DodajRed(Me.TableLayoutPanel2, Me.Label20, "Model:", Me.lblModel)
        DodajRed(Me.TableLayoutPanel2, Me.Label21, "Tip:", Me.lblSysType)
        Me.GroupBox1.Controls.Add(Me.TableLayoutPanel2)

        Me.GroupBox2 = New System.Windows.Forms.GroupBox() With {.Text = "Operativni sistem", .Dock = DockStyle.Top, .Height = 130}
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel() With {.Dock = DockStyle.Top, .ColumnCount = 2, .AutoSize = True}
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblOSEdition = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblOSVersion = New System.Windows.Forms.Label()
        DodajRed(Me.TableLayoutPanel1, Me.Label9, "Windowsi:", Me.lblOSEdition)
        DodajRed(Me.TableLayoutPanel1, Me.Label17, "Verzija:", Me.lblOSVersion)
        Me.TableLayoutOS = New System.Windows.Forms.TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2}
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblOSPlatform = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.lblOSSystemDir = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lblOSWindowsDir = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblOSBootDevice = New System.Windows.Forms.Label()
        DodajRed(Me.TableLayoutOS, Me.Label15, "Platforma:", Me.lblOSPlatform)
        DodajRed(Me.TableLayoutOS, Me.Label53, "Sistemski folder:", Me.lblOSSystemDir)
        DodajRed(Me.TableLayoutOS, Me.Label54, "Windows folder:", Me.lblOSWindowsDir)
        DodajRed(Me.TableLayoutOS, Me.Label55, "Boot uređaj:", Me.lblOSBootDevice)
        Me.GroupBox2.Controls.Add(Me.TableLayoutOS)
        Me.GroupBox2.Controls.Add(Me.TableLayoutPanel1)

        Me.GroupBox3 = New System.Windows.Forms.GroupBox() With {.Text = "Procesor", .Dock = DockStyle.Top, .Height = 140}
        Me.TableLayoutProcessor = New System.Windows.Forms.TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 2}
        Me.Label79 = New System.Windows.Forms.Label()
        Me.lblCPUVendor = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCPUName = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.lblCPUIdent = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.lblCPUCores = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.lblCPUSocket = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.lblCPUCurrentSpeed = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.lblCPUMaxSpeed = New System.Windows.Forms.Label()
        DodajRed(Me.TableLayoutProcessor, Me.Label79, "Proizvođač:", Me.lblCPUVendor)
        DodajRed(Me.TableLayoutProcessor, Me.Label10, "Procesor:", Me.lblCPUName)
        DodajRed(Me.TableLayoutProcessor, Me.Label78, "Identifikator:", Me.lblCPUIdent)
        DodajRed(Me.TableLayoutProcessor, Me.Label75, "Broj jezgri:", Me.lblCPUCores)
        DodajRed(Me.TableLayoutProcessor, Me.Label70, "Tip:", Me.lblCPUSocket)
        DodajRed(Me.TableLayoutProcessor, Me.Label69, "Brzina:", Me.lblCPUCurrentSpeed)
        DodajRed(Me.TableLayoutProcessor, Me.Label77, "Maksimalna brzina:", Me.lblCPUMaxSpeed)
        Me.GroupBox3.Controls.Add(Me.TableLayoutProcessor)
        Me.VisualStudioTabPage1.Controls.AddRange(New Control() {Me.GroupBox3, Me.GroupBox2, Me.GroupBox1})

        'Stranica 2: hardver
        Me.ListViewHW = New System.Windows.Forms.ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader() With {.Text = "Osobina", .Width = 250}
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader() With {.Text = "Vrijednost", .Width = 500}
        Me.ListViewHW.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.Panel1 = New System.Windows.Forms.Panel() With {.Dock = DockStyle.Top, .Height = 30}
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        Me.LinkLabelProcesor = New System.Windows.Forms.LinkLabel() With {.Text = "Procesor", .AutoSize = True}
        Me.LinkLabelPloca = New System.Windows.Forms.LinkLabel() With {.Text = "Matična ploča", .AutoSize = True}
        Me.LinkLabelFizickiDiskovi = New System.Windows.Forms.LinkLabel() With {.Text = "Fizički diskovi", .AutoSize = True}
        Me.LinkLabelLogickiDiskovi = New System.Windows.Forms.LinkLabel() With {.Text = "Logički diskovi", .AutoSize = True}
        Me.LinkLabelMemorija = New System.Windows.Forms.LinkLabel() With {.Text = "Memorija", .AutoSize = True}
        Me.LinkLabelPrinter = New System.Windows.Forms.LinkLabel() With {.Text = "Printer", .AutoSize = True}
        Me.LinkLabelGrafickaKartica = New System.Windows.Forms.LinkLabel() With {.Text = "Grafička kartica", .AutoSize = True}
        Me.LinkLabelMonitor = New System.Windows.Forms.LinkLabel() With {.Text = "Monitor", .AutoSize = True}
        Me.LinkLabelMrezna = New System.Windows.Forms.LinkLabel() With {.Text = "Mrežna kartica", .AutoSize = True}
        Me.LinkLabelBios = New System.Windows.Forms.LinkLabel() With {.Text = "BIOS", .AutoSize = True}
        Me.LinkLabelPNP = New System.Windows.Forms.LinkLabel() With {.Text = "PNP", .AutoSize = True}
        Me.FlowLayoutPanel1.Controls.AddRange(New Control() {Me.LinkLabelProcesor, Me.LinkLabelPloca, Me.LinkLabelFizickiDiskovi, Me.LinkLabelLogickiDiskovi, Me.LinkLabelMemorija, Me.LinkLabelPrinter, Me.LinkLabelGrafickaKartica, Me.LinkLabelMonitor, Me.LinkLabelMrezna, Me.LinkLabelBios, Me.LinkLabelPNP})
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.VisualStudioTabPage2.Controls.AddRange(New Control() {Me.ListViewHW, Me.Panel1})

        'Stranica 3: softver
        Me.TabControl1 = New System.Windows.Forms.TabControl() With {.Dock = DockStyle.Fill}
        Me.TabPageOS = New System.Windows.Forms.TabPage("Operativni sistem")
        Me.ListViewOS = New System.Windows.Forms.ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader() With {.Text = "Osobina", .Width = 250}
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader() With {.Text = "Vrijednost", .Width = 500}
        Me.ListViewOS.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.Panel2 = New System.Windows.Forms.Panel() With {.Dock = DockStyle.Top, .Height = 30}
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        Me.LinkLabelOS = New System.Windows.Forms.LinkLabel() With {.Text = "Operativni sistem", .AutoSize = True}
        Me.LinkLabelNadogradnje = New System.Windows.Forms.LinkLabel() With {.Text = "Nadogradnje", .AutoSize = True}
        Me.LinkLabelEnvironment = New System.Windows.Forms.LinkLabel() With {.Text = "Environment", .AutoSize = True}
        Me.LinkLabelVremenska = New System.Windows.Forms.LinkLabel() With {.Text = "Vremenska zona", .AutoSize = True}
        Me.LinkLabelDrajveri = New System.Windows.Forms.LinkLabel() With {.Text = "Drajveri", .AutoSize = True}
        Me.FlowLayoutPanel2.Controls.AddRange(New Control() {Me.LinkLabelOS, Me.LinkLabelNadogradnje, Me.LinkLabelEnvironment, Me.LinkLabelVremenska, Me.LinkLabelDrajveri})
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel2)
        Me.TabPageOS.Controls.AddRange(New Control() {Me.ListViewOS, Me.Panel2})
        Me.TabPageinstaliraniProgrami = New System.Windows.Forms.TabPage("Instalirani programi")
        Me.ListViewProgrami = New System.Windows.Forms.ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader() With {.Text = "Naziv", .Width = 400}
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader() With {.Text = "Verzija", .Width = 120}
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader() With {.Text = "Izdavač", .Width = 200}
        Me.ListViewProgrami.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.TabPageinstaliraniProgrami.Controls.Add(Me.ListViewProgrami)
        Me.TabPage1 = New System.Windows.Forms.TabPage("Pokretanje sa sistemom")
        Me.ListViewAutoRun = New System.Windows.Forms.ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader() With {.Text = "Naziv", .Width = 200}
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader() With {.Text = "Komanda", .Width = 500}
        Me.ListViewAutoRun.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9})
        Me.TabPage1.Controls.Add(Me.ListViewAutoRun)
        Me.TabControl1.TabPages.AddRange(New TabPage() {Me.TabPageOS, Me.TabPageinstaliraniProgrami, Me.TabPage1})
        Me.VisualStudioTabPage3.Controls.Add(Me.TabControl1)

        'Stranica 4: procesi, servisi i zauzeće
        Me.TabControlSistem = New System.Windows.Forms.TabControl() With {.Dock = DockStyle.Fill}
        Me.TabPage2 = New System.Windows.Forms.TabPage("Procesi")
        Me.ListViewProcesi = New System.Windows.Forms.ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Me.procname = New System.Windows.Forms.ColumnHeader() With {.Text = "Naziv", .Width = 200}
        Me.PID = New System.Windows.Forms.ColumnHeader() With {.Text = "PID"}
        Me.procstarttime = New System.Windows.Forms.ColumnHeader() With {.Text = "Pokrenut", .Width = 80}
        Me.proccputime = New System.Windows.Forms.ColumnHeader() With {.Text = "Procesorsko vrijeme", .Width = 120}
        Me.memusage = New System.Windows.Forms.ColumnHeader() With {.Text = "Memorija", .Width = 100}
        Me.noofhandles = New System.Windows.Forms.ColumnHeader() With {.Text = "Handle-ovi", .Width = 80}
        Me.nonofthreads = New System.Windows.Forms.ColumnHeader() With {.Text = "Niti"}
        Me.ListViewProcesi.Columns.AddRange(New ColumnHeader() {Me.procname, Me.PID, Me.procstarttime, Me.proccputime, Me.memusage, Me.noofhandles, Me.nonofthreads})
        Me.TabPage2.Controls.Add(Me.ListViewProcesi)
        Me.TabPage4 = New System.Windows.Forms.TabPage("Servisi")
        Me.ListViewServisi = New System.Windows.Forms.ListView() With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader() With {.Text = "Osobina", .Width = 250}
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader() With {.Text = "Vrijednost", .Width = 500}
        Me.ListViewServisi.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11})
        Me.TabPage4.Controls.Add(Me.ListViewServisi)
        Me.TabPage3 = New System.Windows.Forms.TabPage("Zauzeće")
        Me.Panel3 = New System.Windows.Forms.Panel() With {.Dock = DockStyle.Top, .Height = 25}
        Me.Label2 = New System.Windows.Forms.Label() With {.Text = "Procesor:", .Dock = DockStyle.Left, .AutoSize = True}
        Me.lblProcesor = New System.Windows.Forms.Label() With {.Dock = DockStyle.Left, .Width = 80}
        Me.Label7 = New System.Windows.Forms.Label() With {.Text = "Slobodna memorija:", .Dock = DockStyle.Left, .AutoSize = True}
        Me.lblMemorija = New System.Windows.Forms.Label() With {.Dock = DockStyle.Left, .Width = 100}
        Me.Panel3.Controls.AddRange(New Control() {Me.lblMemorija, Me.Label7, Me.lblProcesor, Me.Label2})
        Me.DiagramZauzeca = New System.Windows.Forms.DataVisualization.Charting.Chart() With {.Dock = DockStyle.Fill}
        Me.DiagramZauzeca.ChartAreas.Add(New System.Windows.Forms.DataVisualization.Charting.ChartArea("ChartArea1"))
        Me.TabPage3.Controls.AddRange(New Control() {Me.DiagramZauzeca, Me.Panel3})
        Me.TabControlSistem.TabPages.AddRange(New TabPage() {Me.TabPage2, Me.TabPage4, Me.TabPage3})
        Me.VisualStudioTabPage4.Controls.Add(Me.TabControlSistem)

        Me.TimerSenzori = New System.Windows.Forms.Timer(Me.components) With {.Interval = 1000, .Enabled = True}
        Me.PerformanceCounterProcesor = New System.Diagnostics.PerformanceCounter() With {.CategoryName = "Processor", .CounterName = "% Processor Time", .InstanceName = "_Total"}
        Me.PerformanceCounterMemorija = New System.Diagnostics.PerformanceCounter() With {.CategoryName = "Memory", .CounterName = "Available Bytes"}

        Me.ToolStrip1.Items.AddRange(New ToolStripItem() {Me.ToolStripButtonIzvezi, Me.ShowErrorToolStripButton, Me.ToolStripButtonAbout})
        Me.StatusStrip1.Items.Add(Me.ErrorToolStripStatusLabel)
        Me.VisualStudioTabControl1.TabPages.AddRange(New TabPage() {Me.VisualStudioTabPage1, Me.VisualStudioTabPage2, Me.VisualStudioTabPage3, Me.VisualStudioTabPage4})
        Me.Controls.Add(Me.VisualStudioTabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.ClientSize = New System.Drawing.Size(900, 650)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "PC Info"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    'Dodaje natpis i vrijednost u novi red tabele
    Private Sub DodajRed(ByVal Tabela As TableLayoutPanel, ByVal Natpis As Label, ByVal TekstNatpisa As String, ByVal Vrijednost As Label)
        Natpis.Text = TekstNatpisa
        Natpis.AutoSize = True
        Vrijednost.AutoSize = True
        Tabela.Controls.Add(Natpis, 0, Tabela.RowCount)
        Tabela.Controls.Add(Vrijednost, 1, Tabela.RowCount)
        Tabela.RowCount += 1
    End Sub

End Class
