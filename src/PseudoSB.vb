Imports Microsoft.VisualBasic
Imports Syncfusion.Windows.Forms
''' <summary>
''' Diese Klasse stellt einen Sin-Ersatz fuer die Syncfusion Statusbar
''' </summary>
Public Class PseudoSB
    ''' <summary>
    ''' Plain fields only: assigning them stores the value and updates nothing on screen.
    ''' </summary>
    Public Text As String
    Public Icon As System.Drawing.Icon
    Public ForeColor As System.Drawing.Color
    Public BackColor As System.Drawing.Color
End Class
