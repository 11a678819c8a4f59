''' <summary>
''' Shown by Form1 on the first run while the driver installer runs.
''' </summary>
Public Class Form2

End Class
