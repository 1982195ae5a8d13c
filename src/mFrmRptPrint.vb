Imports PdfSharp.Drawing
''' <summary>
''' Prints the screen picture ScreenImage.bmp from the working folder on one page: gintPrintType 1
''' shows a print preview whose print button prints it, 2 prints at once to the default printer,
''' 3 writes the PDF to the file chosen in the save dialog (gobjCommDB.mstrCSV_Write_File_Name).
''' </summary>
Public Class mFrmRptPrint
    Inherits PrintPreviewDialog
    Const C_IMAGE As String = "ScreenImage.bmp"

    Public Sub New()
        Me.Document = New Printing.PrintDocument
        AddHandler Me.Document.PrintPage, AddressOf Document_PrintPage
        ' mono's preview gives its print button (the first on its tool bar) no job: print from it here.
        For Each ctl As Control In Me.Controls
            If TypeOf ctl Is ToolBar Then AddHandler CType(ctl, ToolBar).ButtonClick, AddressOf tlb_ButtonClick
        Next
        Me.ClientSize = New Size(1000, 700)
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub
    Protected Overrides Sub OnLoad(e As EventArgs)
        Select Case gintPrintType
            Case 2
                sub印刷()
                Me.DialogResult = DialogResult.OK
            Case 3
                Using doc As New PdfSharp.Pdf.PdfDocument, img As XImage = XImage.FromFile(IO.Path.GetFullPath(C_IMAGE))
                    Dim page As PdfSharp.Pdf.PdfPage = doc.AddPage()
                    page.Width = XUnit.FromMillimeter(297)
                    page.Height = XUnit.FromMillimeter(210)
                    Using gfx As XGraphics = XGraphics.FromPdfPage(page)
                        Dim rect As RectangleF = fnc用紙内(New SizeF(img.PointWidth, img.PointHeight),
                            New RectangleF(28, 28, page.Width.Point - 56, page.Height.Point - 56))
                        gfx.DrawImage(img, rect.X, rect.Y, rect.Width, rect.Height)
                    End Using
                    doc.Save(gobjCommDB.mstrCSV_Write_File_Name)
                End Using
                Me.DialogResult = DialogResult.OK
            Case Else
                MyBase.OnLoad(e)
        End Select
    End Sub
    Private Sub tlb_ButtonClick(sender As Object, e As ToolBarButtonClickEventArgs)
        If CType(sender, ToolBar).Buttons.IndexOf(e.Button) = 0 Then sub印刷()
    End Sub
    ''' <summary>Prints to the default printer (the preview leaves its own controller on the document).</summary>
    Private Sub sub印刷()
        Me.Document.PrintController = New Printing.StandardPrintController
        Me.Document.Print()
    End Sub
    Private Sub Document_PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        Using img As Image = Image.FromFile(IO.Path.GetFullPath(C_IMAGE))
            e.Graphics.DrawImage(img, fnc用紙内(img.Size, e.MarginBounds))
        End Using
    End Sub
    ''' <summary>
    ''' The largest rectangle of the picture's proportions that fits in the page's area.
    ''' </summary>
    Private Function fnc用紙内(ByVal szImage As SizeF, ByVal rectArea As RectangleF) As RectangleF
        Dim sngScale As Single = Math.Min(rectArea.Width / szImage.Width, rectArea.Height / szImage.Height)
        Return New RectangleF(rectArea.X, rectArea.Y, szImage.Width * sngScale, szImage.Height * sngScale)
    End Function
End Class
