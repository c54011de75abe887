Partial Public Class Template_DKEI
    Inherits GrapeCity.Win.MultiRow.Template

End Class
