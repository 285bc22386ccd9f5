Imports Microsoft.VisualBasic
Imports Syncfusion.Windows.Forms
''' <summary>
''' Diese Klasse stellt einen Sin-Ersatz fuer die Syncfusion Toolbars
''' funktionen
''' </summary>
Public Class PseudoBar
    ''' <summary>
    ''' Only holds the flag; setting it raises no event.
    ''' </summary>
    Public Checked As Boolean = False
End Class
