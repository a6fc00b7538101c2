Partial Class MapToSchool
    Inherits System.Web.UI.Page


End Class
