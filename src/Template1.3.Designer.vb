Partial Public Class Template1
    Inherits GrapeCity.Win.MultiRow.Template

End Class
