''' <summary>
''' Shows the enrollment found for a NEFT account number; Home fills t1 to t5 from sp_AcNotoEno.
''' </summary>
Public Class AcEno

End Class
