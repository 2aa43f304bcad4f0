''' <summary>
''' Dijalog sa listom grešaka zapisanih tokom učitavanja
''' </summary>
Public Class ListaGresaka
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListBoxGreske As System.Windows.Forms.ListBox
    Friend WithEvents ButtonZatvori As System.Windows.Forms.Button

    Public Sub New(ByVal LogGresaka As LogiranjeGresaka)
        InitializeComponent()
        ' Copies the log's messages once, when the dialog is built, so errors logged while it is
        ' open do not appear in it.
        ListBoxGreske.Items.AddRange(LogGresaka.Greske.ToArray())
    End Sub

    Private Sub InitializeComponent()
        Me.ListBoxGreske = New System.Windows.Forms.ListBox() With {.Dock = DockStyle.Fill, .HorizontalScrollbar = True}
        Me.ButtonZatvori = New System.Windows.Forms.Button() With {.Text = "Zatvori", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Me.Controls.Add(Me.ListBoxGreske)
        Me.Controls.Add(Me.ButtonZatvori)
        Me.AcceptButton = Me.ButtonZatvori
        Me.ClientSize = New System.Drawing.Size(500, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Greške"
    End Sub

End Class
