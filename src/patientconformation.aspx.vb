Partial Public Class PAssessment_PatientConformation
    Inherits System.Web.UI.Page
End Class
