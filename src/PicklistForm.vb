Public Class PicklistForm
    Inherits MyBaseFormClass

End Class
