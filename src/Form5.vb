''' <summary>
''' The splash shown while Form1 loads. Form1_Load sets the version into Label1 and Form1_Shown
''' closes it.
''' </summary>
Public Class Form5

End Class
