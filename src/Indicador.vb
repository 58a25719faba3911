' Empty Indicador class, with Windows Forms types imported for it.
Imports System.Windows.Forms

Public Class Indicador

End Class
