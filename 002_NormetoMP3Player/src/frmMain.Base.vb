Partial Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

End Class
