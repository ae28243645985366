Public Class BookingDetailsForm
    Inherits MyBaseFormClass

End Class
