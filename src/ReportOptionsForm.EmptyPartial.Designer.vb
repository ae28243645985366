Partial Class ReportOptionsForm
    Inherits MyBaseFormClass

End Class
