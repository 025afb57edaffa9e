Public Class copywrite
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'Required for Windows Form Designer support
        InitializeComponent()
    End Sub
End Class
