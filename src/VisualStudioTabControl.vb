''' <summary>
''' TabControl glavne forme; njegove stranice su VisualStudioTabPage
''' </summary>
Public Class VisualStudioTabControl
    Inherits System.Windows.Forms.TabControl

    ''' <summary>
    ''' Stranica VisualStudioTabControl-a
    ''' </summary>
    Public Class VisualStudioTabPage
        Inherits System.Windows.Forms.TabPage
    End Class

End Class
