''' <summary>
''' Groups five string fields for one entry: break, clock-in, clock-out, description and hours.
''' </summary>
Public Class printData

    Public break_f, clock_in, clock_out, desc, hours As String

End Class
