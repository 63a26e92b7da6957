Partial Class frmDiagnosis
    Inherits System.Windows.Forms.Form

End Class
