''' <summary>
''' Form whose dgshow grid displays schedule status rows loaded by showsched2.
''' </summary>
Public Class Showsched1

End Class
