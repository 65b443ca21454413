''' <summary>
''' The control on TabPage2; setTheme hands it the shared skin form it takes its theme from.
''' </summary>
Public Class UserControl1
    Inherits System.Windows.Forms.UserControl

    Public Property StyleSource() As FrmStyles

End Class
