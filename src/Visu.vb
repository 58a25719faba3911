' A window that shows the given report document and, if a parent form is set before it loads,
' becomes owned by it.
Imports CrystalDecisions.CrystalReports.Engine

Public Class Visu

    Public Sub New(ByVal reportDocument As ReportDocument)

        InitializeComponent()
        crVisu.ReportSource = reportDocument
    End Sub

    Friend _formPai As Form

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        If _formPai IsNot Nothing Then
            Me.Owner = _formPai
        End If
    End Sub
End Class
