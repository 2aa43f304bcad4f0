Imports System.Management
''' <summary>
''' Forma sekoja ja prikaždva informacijava za kompjuterot
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class GlavanForma
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' This page and the other VisualStudioTabPage fields are declared without WithEvents, so no
    ''' Handles clause can attach to their events. Handlers for them have to be wired with
    ''' AddHandler.
    ''' </summary>
    Friend VisualStudioTabPage2 As PCInfo.VisualStudioTabControl.VisualStudioTabPage
    Friend VisualStudioTabPage3 As PCInfo.VisualStudioTabControl.VisualStudioTabPage
    Friend VisualStudioTabPage4 As PCInfo.VisualStudioTabControl.VisualStudioTabPage
    Friend VisualStudioTabPage1 As PCInfo.VisualStudioTabControl.VisualStudioTabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblOSPlatform As System.Windows.Forms.Label
    Friend WithEvents TableLayoutOS As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents lblOSSystemDir As System.Windows.Forms.Label
    Friend WithEvents lblOSWindowsDir As System.Windows.Forms.Label
    Friend WithEvents lblOSBootDevice As System.Windows.Forms.Label
    Friend WithEvents TableLayoutProcessor As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCPUCurrentSpeed As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label77 As System.Windows.Forms.Label
    Friend WithEvents lblCPUMaxSpeed As System.Windows.Forms.Label
    Friend WithEvents Label79 As System.Windows.Forms.Label
    Friend WithEvents lblCPUVendor As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCPUName As System.Windows.Forms.Label
    Friend WithEvents Label78 As System.Windows.Forms.Label
    Friend WithEvents lblCPUIdent As System.Windows.Forms.Label
    Friend WithEvents lblCPUCores As System.Windows.Forms.Label
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents lblCPUSocket As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblComputerName As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblManufacturer As System.Windows.Forms.Label
    Friend WithEvents lblModel As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lblSysType As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox

    ''' <summary>
    ''' Promenliva od tipot LogiranjeGresaka 
    ''' Soidredno ovaa promenliva se koristi za da go sterovo pristapot dener kon klasata
    ''' Isto taka so ovaa klasa se izvrsuva i logiranje na greskite ja javuvaat sekoja greska i zapisuvaat vo zadadenata lokacija
    ''' </summary>
    Dim LogGresaka As New LogiranjeGresaka

    ''' <summary>
    ''' Promenliva za totalna memorija od tipot unsigned long
    ''' </summary>
    Dim TotalPhysicalMemory As ULong

    ''' <summary>
    ''' InitializeComponent creates every control declared above. Until it runs those fields are
    ''' Nothing, so any code that touches them must come after this call. The initializers of
    ''' LogGresaka and TotalPhysicalMemory have already run at this point, and TotalPhysicalMemory
    ''' holds 0 until something assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Mono has no Memory / Available Bytes counter; its own counter gives the same quantity.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            PerformanceCounterMemorija.CategoryName = "Mono Memory"
            PerformanceCounterMemorija.CounterName = "Available Physical Memory"
        End If
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False the call comes from the finalizer, where other managed
            ' objects may already be finalized, so the container is only touched on an explicit
            ' Dispose. The field can be Nothing, which is why it is checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Dispose sits in Finally so the form's window handle and its controls are
            ' still released even when disposing the component container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
