Partial Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

#Region " Layout "

#End Region

End Class
