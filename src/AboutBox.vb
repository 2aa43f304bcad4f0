''' <summary>
''' Dijalog sa nazivom i verzijom programa
''' </summary>
Public Class AboutBox
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelNaslov As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button

    ''' <summary>
    ''' InitializeComponent must run first, because LabelNaslov is created there and is Nothing
    ''' until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.Text = "O programu " & My.Application.Info.Title
        ' The title and the version are shown on two separate lines.
        LabelNaslov.Text = String.Format("{0}{1}Verzija {2}", My.Application.Info.Title, Environment.NewLine, My.Application.Info.Version)
    End Sub

    Private Sub InitializeComponent()
        Me.LabelNaslov = New System.Windows.Forms.Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
        Me.ButtonOK = New System.Windows.Forms.Button() With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        Me.Controls.Add(Me.LabelNaslov)
        Me.Controls.Add(Me.ButtonOK)
        Me.AcceptButton = Me.ButtonOK
        Me.ClientSize = New System.Drawing.Size(300, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

End Class
