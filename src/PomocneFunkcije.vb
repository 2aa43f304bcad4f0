Imports System.Management
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Pomoćne funkcije za prikaz i izvoz podataka
''' </summary>
Public Module PomocneFunkcije

    'Dijeli naziv WMI osobine na riječi: "PNPDeviceID" daje "PNP Device ID"
    Public Function PodijeliTekst(ByVal Tekst As String) As String
        Return Regex.Replace(Tekst, "(?<=[a-z0-9])(?=[A-Z])|(?<=[A-Z])(?=[A-Z][a-z])", " ")
    End Function

    'Vrijednost osobine kao tekst; elementi niza su razdvojeni zarezom
    Public Function ProcitajVrijednost(ByVal Osobina As PropertyData) As String
        Dim Niz As Array = TryCast(Osobina.Value, Array)
        If Niz IsNot Nothing Then
            Return String.Join(", ", Niz.Cast(Of Object).ToArray())
        End If
        Return Osobina.Value.ToString
    End Function

    'Bajtove prikazuje u čitljivim jedinicama, npr. 256052966400 daje "238.47 GB"
    Public Function KonvertujBajtove(ByVal Bajtovi As Double) As String
        Dim Jedinice() As String = {"B", "KB", "MB", "GB", "TB"}
        Dim Indeks As Integer = 0
        While Bajtovi >= 1024 AndAlso Indeks < Jedinice.Length - 1
            Bajtovi /= 1024
            Indeks += 1
        End While
        Return Bajtovi.ToString("0.##") & " " & Jedinice(Indeks)
    End Function

    'Vrijednost iz registra koja može da nedostaje
    Public Function ObjekatUString(ByVal Objekat As Object) As String
        If Objekat Is Nothing Then Return ""
        Return Objekat.ToString
    End Function

    'ListView kao tekst: naslov grupe pa red za svaku stavku, kolone razdvojene tabom
    Public Function IzveziListViewUTekst(ByVal Lista As ListView) As String
        Dim Tekst As New StringBuilder
        Dim Grupa As ListViewGroup = Nothing
        For Each Stavka As ListViewItem In Lista.Items
            If Stavka.Group IsNot Grupa Then
                Grupa = Stavka.Group
                If Grupa IsNot Nothing Then Tekst.AppendLine(Grupa.Header)
            End If
            Tekst.AppendLine(String.Join(vbTab, Stavka.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
        Next
        Return Tekst.ToString
    End Function

End Module
