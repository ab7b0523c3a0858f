Imports System.Drawing.Printing

''' <summary>
''' The print page of the page layout dialog: prints the pages that Page_Prep prepares, 1 to
''' pp_TotalNumOfPages, on the printer chosen in the print dialog. Cancel closes the layout.
''' </summary>
Public Class Page_Print : Inherits System.Windows.Forms.Form

    Public Event pp_Cancel()
    ''' <summary>Raised before each page is rendered, and with PageNum 0 once printing ends.</summary>
    Public Event pp_Printing(ByVal PageNum As Integer, ByVal PagesTotal As Integer)

    Private mPage_Prep As Page_Prep
    Private WithEvents mPrintDoc As New PrintDocument
    Private WithEvents btnPrint As New Button
    Private WithEvents btnCancel As New Button
    Private mPageNum As Integer

    Public Sub New(ByVal PagePrep As Page_Prep)
        mPage_Prep = PagePrep
        MinimumSize = New Size(400, 80)
        btnPrint.Text = "Print..."
        btnPrint.Location = New Point(10, 10)
        btnCancel.Text = "Cancel"
        btnCancel.Location = New Point(100, 10)
        Controls.Add(btnPrint)
        Controls.Add(btnCancel)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        Using dlg As New PrintDialog
            dlg.Document = mPrintDoc
            dlg.AllowSomePages = False
            If dlg.ShowDialog(Me) = DialogResult.OK Then mPrintDoc.Print()
        End Using
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        RaiseEvent pp_Cancel()
    End Sub

    Private Sub mPrintDoc_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles mPrintDoc.BeginPrint
        mPageNum = 1
        ' With no slides there is no page to print.
        e.Cancel = mPage_Prep.pp_TotalNumOfPages = 0
    End Sub

    Private Sub mPrintDoc_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles mPrintDoc.PrintPage
        Dim PagesTotal As Integer = mPage_Prep.pp_TotalNumOfPages
        RaiseEvent pp_Printing(mPageNum, PagesTotal)
        mPage_Prep.pp_Render(e.Graphics, mPageNum)
        mPageNum += 1
        e.HasMorePages = mPageNum <= PagesTotal
    End Sub

    Private Sub mPrintDoc_EndPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles mPrintDoc.EndPrint
        RaiseEvent pp_Printing(0, 0)
    End Sub
End Class
