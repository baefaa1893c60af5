Partial Class testschedule
    Inherits System.Windows.Forms.Form

End Class
