Partial Public Class MainForm

End Class
