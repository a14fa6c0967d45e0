Partial Public Class rptTJ002Bds
    Partial Class MAINREPORTRow

    End Class

End Class
