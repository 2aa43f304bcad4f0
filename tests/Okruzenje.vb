Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

' Tests share the process's environment variables and registry, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests' machine: a small WMI repository and the Uninstall and Run keys in a registry of
''' their own (MONO_REGISTRY_PATH), both in a temporary folder.
''' </summary>
Friend Module Okruzenje

    Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "PCInfo.Tests")
    Friend Const RunKljuc As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Friend Const Repozitorij As String = "[Win32_OperatingSystem]
Name=Test OS
Manufacturer=Test OS Maker
Caption=Test OS Pro
Version=10.0.19045
BuildNumber=19045
OSArchitecture=64-bit
SystemDirectory=C:\WINDOWS\system32
WindowsDirectory=C:\WINDOWS
SystemDevice=\Device\HarddiskVolume4
[Win32_Processor]
Name=Test CPU
Manufacturer=GenuineIntel
Caption=Intel64 Family 6
SocketDesignation=U3E1
NumberOfCores=4
MaxClockSpeed=1800
CurrentClockSpeed=1600
Description=
[Win32_ComputerSystem]
Manufacturer=Test Maker
Model=T480
SystemType=x64-based PC
[Win32_BaseBoard]
Product=Board
[Win32_DiskDrive]
Model=Test SSD
Size=256052966400
[Win32_LogicalDisk]
Name=C:
Size=1024
FreeSpace=512
[Win32_PhysicalMemory]
BankLabel=
Capacity=4294967296
[Win32_PhysicalMemory]
BankLabel=BANK 0
Capacity=8589934592
[Win32_Printer]
Name=Printer
[Win32_VideoController]
Name=GPU
[Win32_DesktopMonitor]
Name=Monitor
[Win32_NetworkAdapter]
Name=Ethernet
[Win32_BIOS]
Name=BIOS 1.31
BIOSVersion=LENOVO - 1310
BIOSVersion=N24ET56W
[Win32_PnPEntity]
PNPDeviceID=ACPI\PNP0A08\0
Status=OK
[Win32_QuickFixEngineering]
HotFixID=KB5031356
Description=Security Update
[Win32_Environment]
Name=TEMP
VariableValue=C:\TEMP
[Win32_TimeZone]
Name=Sarajevo
Bias=60
[Win32_SystemDriver]
Name=ACPI
State=Running
[Win32_Service]
Name=Spooler
State=Running
"

    Sub New()
        If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
        Directory.CreateDirectory(Folder)
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(Folder, "registry"))
        Environment.SetEnvironmentVariable("WMI_REPOSITORY", NapisiRepozitorij("wmi.txt", Repozitorij))
        Using Program As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\Notepad")
            Program.SetValue("DisplayName", "Notepad++")
            Program.SetValue("DisplayVersion", "8.6")
            Program.SetValue("Publisher", "Don Ho")
        End Using
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\KB123").SetValue("DisplayVersion", "1")
        NapraviRunKljuc()
    End Sub

    Friend Sub ObrisiRunKljuc()
        Registry.LocalMachine.DeleteSubKeyTree(RunKljuc)
    End Sub

    Friend Sub NapraviRunKljuc()
        Using Run As RegistryKey = Registry.LocalMachine.CreateSubKey(RunKljuc)
            Run.SetValue("", "default")
            Run.SetValue("Updater", "/opt/updater --tray")
        End Using
    End Sub

    Friend Function NapisiRepozitorij(ByVal Naziv As String, ByVal Sadrzaj As String) As String
        Dim Putanja As String = Path.Combine(Folder, Naziv)
        File.WriteAllText(Putanja, Sadrzaj)
        Return Putanja
    End Function

    ''' <summary>
    ''' Shows the main window (a new one unless given), so that its Load runs as at the program's start.
    ''' </summary>
    Friend Function PrikaziFormu(Optional ByVal Forma As GlavanForma = Nothing) As GlavanForma
        If Forma Is Nothing Then Forma = New GlavanForma()
        Forma.Show()
        Return Forma
    End Function

    ''' <summary>
    ''' Calls one of the form's private handlers, as its control's event would.
    ''' </summary>
    Friend Sub Pozovi(ByVal Forma As GlavanForma, ByVal Metoda As String)
        GetType(GlavanForma).GetMethod(Metoda, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Forma, {Nothing, Nothing})
    End Sub

    Friend Function PrivatnaLista(ByVal Forma As GlavanForma, ByVal Naziv As String) As ListView
        Return DirectCast(GetType(GlavanForma).GetProperty(Naziv, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Forma), ListView)
    End Function

    ''' <summary>
    ''' Clicks the button, waits for the dialog of type T that it opens, closes it and returns it.
    ''' </summary>
    Friend Function ZatvoriDijalog(Of T As Form)(ByVal Dugme As ToolStripButton) As T
        Dim Dijalog As T = Nothing
        Using Tajmer As New Timer With {.Interval = 100}
            AddHandler Tajmer.Tick, Sub()
                                        Dijalog = Application.OpenForms.OfType(Of T).FirstOrDefault()
                                        If Dijalog IsNot Nothing Then Dijalog.Close()
                                    End Sub
            Tajmer.Start()
            Dugme.PerformClick()
        End Using
        Return Dijalog
    End Function

    Friend Function Redak(ByVal Lista As ListView, ByVal Grupa As String, ByVal Osobina As String) As ListViewItem
        Return Lista.Items.Cast(Of ListViewItem).FirstOrDefault(Function(s) s.Group IsNot Nothing AndAlso s.Group.Header = Grupa AndAlso s.Text = Osobina)
    End Function

End Module
