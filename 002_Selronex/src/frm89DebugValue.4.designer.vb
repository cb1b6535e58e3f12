Partial Class frm89DebugValue
    Inherits System.Windows.Forms.Form

End Class
