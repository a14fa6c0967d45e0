Partial Class IAEA288
    Inherits System.Windows.Forms.Form

End Class
