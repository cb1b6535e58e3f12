Partial Class frm89Measure
    Inherits System.Windows.Forms.Form

End Class
