' Prints a Crystal Reports document passed to the constructor; the print button shows only when
' one is given, and clicking it or the picture prints one copy.
Imports CrystalDecisions.CrystalReports.Engine
Public Class frmPrint
    Dim document As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Dim document1 As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Public Sub New(Optional ByVal doc As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing)
        MyBase.New()
        InitializeComponent()
        document1 = doc
        ' Hiding the button keeps it from printing a null document.
        If doc Is Nothing Then
            btnPrint.Visible = False
        Else
            btnPrint.Visible = True
        End If
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        document = document1
        ' Prints one uncollated copy; start and end pages of 0 print every page.
        document.PrintToPrinter(1, False, 0, 0)
        Return
    End Sub
    Private Sub picPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPrint.Click
        document = document1
        document.PrintToPrinter(1, False, 0, 0)
        Return
    End Sub
End Class
