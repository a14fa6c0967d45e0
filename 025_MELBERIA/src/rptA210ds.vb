Partial Class rptA210ds


End Class
