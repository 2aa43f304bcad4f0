Imports System.IO

''' <summary>
''' Bilježi greške nastale prilikom prikupljanja podataka: u listu, u brojač
''' i u log fajl PCInfo.log u privremenom folderu korisnika
''' </summary>
Public Class LogiranjeGresaka

    ''' <summary>
    ''' Zapisane greške, vrijeme i poruka
    ''' </summary>
    Public ReadOnly Greske As New List(Of String)

    Public ReadOnly Property BrojGresaka As Integer
        Get
            Return Greske.Count
        End Get
    End Property

    Public Sub LogirajGresku(ByVal ex As Exception)
        Dim zapis As String = DateTime.Now.ToString() & "  " & ex.Message
        Greske.Add(zapis)
        File.AppendAllText(Path.Combine(Path.GetTempPath(), "PCInfo.log"), zapis & Environment.NewLine)
    End Sub

End Class
