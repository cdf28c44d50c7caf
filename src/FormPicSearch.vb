''' <summary>
''' Asked by SerchPicturesToolStripMenuItem once the record's picture is found: each button's
''' DialogResult says how far the shift goes. Yes all records, No this record, OK this record's
''' group (the head row and its Sub/Act rows), Cancel nothing.
''' </summary>
Public Class FormPicSearch

End Class
