' Stand-in for WMI (System.Management), which Mono does not implement. The instances come from a
' repository file whose path is in the environment variable WMI_REPOSITORY, read at each
' GetInstances. A line each: "# ..." a comment, "[Win32_Class]" a new instance of that class,
' "Name=value" a property (empty value: Nothing; a name given twice or more: a String() of them).
' Class and property names match without regard to case, as in WMI.
Imports System.Collections.Generic
Imports System.IO

Namespace System.Management

    Public Class ManagementClass
        Private ReadOnly NazivKlase As String

        Public Sub New(ByVal className As String)
            NazivKlase = className
        End Sub

        Public Function GetInstances() As List(Of ManagementObject)
            Dim instance As New List(Of ManagementObject)
            Dim trenutni As ManagementObject = Nothing
            For Each red As String In File.ReadAllLines(Environment.GetEnvironmentVariable("WMI_REPOSITORY"))
                red = red.Trim()
                If red = "" OrElse red.StartsWith("#") Then Continue For
                If red.StartsWith("[") AndAlso red.EndsWith("]") Then
                    trenutni = Nothing
                    If String.Equals(red.Substring(1, red.Length - 2), NazivKlase, StringComparison.OrdinalIgnoreCase) Then
                        trenutni = New ManagementObject()
                        instance.Add(trenutni)
                    End If
                ElseIf trenutni IsNot Nothing Then
                    Dim znak As Integer = red.IndexOf("="c)
                    Dim vrijednost As String = red.Substring(znak + 1)
                    trenutni.Dodaj(red.Substring(0, znak), If(vrijednost = "", Nothing, vrijednost))
                End If
            Next
            Return instance
        End Function
    End Class

    Public Class ManagementObject
        Public ReadOnly Property Properties As New List(Of PropertyData)

        Default Public ReadOnly Property Item(ByVal propertyName As String) As Object
            Get
                Dim osobina As PropertyData = Nadji(propertyName)
                If osobina Is Nothing Then Throw New KeyNotFoundException("Not found: " & propertyName)
                Return osobina.Value
            End Get
        End Property

        Private Function Nadji(ByVal naziv As String) As PropertyData
            Return Properties.Find(Function(o) String.Equals(o.Name, naziv, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Sub Dodaj(ByVal naziv As String, ByVal vrijednost As String)
            Dim osobina As PropertyData = Nadji(naziv)
            If osobina Is Nothing Then
                Properties.Add(New PropertyData(naziv, vrijednost))
            Else
                osobina.Vrijednosti.Add(vrijednost)
            End If
        End Sub
    End Class

    Public Class PropertyData
        Public ReadOnly Property Name As String
        Friend ReadOnly Vrijednosti As New List(Of String)

        Friend Sub New(ByVal naziv As String, ByVal vrijednost As String)
            Name = naziv
            Vrijednosti.Add(vrijednost)
        End Sub

        Public ReadOnly Property Value As Object
            Get
                If Vrijednosti.Count > 1 Then Return Vrijednosti.ToArray()
                Return Vrijednosti(0)
            End Get
        End Property
    End Class

End Namespace
