' Stands in for Microsoft.VisualBasic.PowerPacks.Printing.PrintForm (Visual Basic Power Packs), which frmPlot and
' frmGeoInvOblaLor use to print a picture of the form. Only the members their designers and code use are here.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Namespace Microsoft.VisualBasic.PowerPacks.Printing

    ''' <summary>
    ''' Prints the client area of a form as it is on screen, through a PrintDocument.
    ''' </summary>
    Public Class PrintForm
        Inherits Component

        Public Property DocumentName As String = "document"
        Public Property Form As Form
        Public Property PrintAction As PrintAction = PrintAction.PrintToPrinter
        Public Property PrinterSettings As PrinterSettings
        ''' <summary>The PNG file that PrintAction.PrintToFile writes.</summary>
        Public Property PrintFileName As String

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>
        ''' Prints the picture of the form's client area: to the printer, to a preview window, or to PrintFileName.
        ''' A printer that cannot be used (none installed, a wrong name) is reported to the user in a message.
        ''' </summary>
        Public Sub Print()
            Using oImage As Bitmap = CaptureClientArea()
                If PrintAction = PrintAction.PrintToFile Then
                    oImage.Save(PrintFileName, ImageFormat.Png)
                    Exit Sub
                End If

                Using oDoc As New PrintDocument
                    oDoc.DocumentName = DocumentName
                    If PrinterSettings IsNot Nothing Then
                        oDoc.PrinterSettings = PrinterSettings
                        oDoc.DefaultPageSettings = PrinterSettings.DefaultPageSettings
                    End If
                    AddHandler oDoc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs) DrawPage(oImage, e)

                    Try
                        If PrintAction = PrintAction.PrintToPreview Then
                            Using oPreview As New PrintPreviewDialog
                                oPreview.Document = oDoc
                                oPreview.ShowDialog()
                            End Using
                        Else
                            oDoc.PrintController = New StandardPrintController
                            oDoc.Print()
                        End If
                    Catch ex As InvalidPrinterException
                        MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' The form's client area with every visible control on it. Under Mono, DrawToBitmap of a control paints
        ''' that control alone, so each child is drawn in turn, back to front, where it sits. An editable combo box keeps
        ''' its text in an inner text box that is not among its Controls: the text is drawn over the box.
        ''' </summary>
        Private Function CaptureClientArea() As Bitmap
            Dim oImage As New Bitmap(Math.Max(Form.ClientSize.Width, 1), Math.Max(Form.ClientSize.Height, 1))
            Form.DrawToBitmap(oImage, New Rectangle(Point.Empty, oImage.Size))
            Using g As Graphics = Graphics.FromImage(oImage)
                DrawChildren(Form, g, Form.PointToScreen(Point.Empty))
            End Using
            Return oImage
        End Function

        Private Shared Sub DrawChildren(oParent As Control, g As Graphics, ptClientOrigin As Point)
            For i As Integer = oParent.Controls.Count - 1 To 0 Step -1
                Dim oChild As Control = oParent.Controls(i)
                If oChild.Visible And oChild.Width > 0 And oChild.Height > 0 Then
                    Dim rChild As New Rectangle(oParent.PointToScreen(oChild.Location) - New Size(ptClientOrigin), oChild.Size)
                    Using oPart As New Bitmap(oChild.Width, oChild.Height)
                        oChild.DrawToBitmap(oPart, New Rectangle(Point.Empty, oPart.Size))
                        g.DrawImageUnscaled(oPart, rChild.Location)
                    End Using
                    If TypeOf oChild Is ComboBox AndAlso CType(oChild, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList Then TextRenderer.DrawText(g, oChild.Text, oChild.Font, rChild, oChild.ForeColor, TextFormatFlags.VerticalCenter)
                    DrawChildren(oChild, g, ptClientOrigin)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Draws the picture within the page margins, shrunk to fit when it is larger, keeping its proportions.
        ''' </summary>
        Private Shared Sub DrawPage(oImage As Bitmap, e As PrintPageEventArgs)
            Dim rMargins As Rectangle = e.MarginBounds
            ' The picture is measured in hundredths of an inch at the screen's 96 dots per inch, like the page.
            Dim dScale As Double = Math.Min(1.0, Math.Min(rMargins.Width / (oImage.Width * 100 / 96), rMargins.Height / (oImage.Height * 100 / 96)))
            Dim iWidth As Integer = CInt(oImage.Width * 100 / 96 * dScale)
            Dim iHeight As Integer = CInt(oImage.Height * 100 / 96 * dScale)
            e.Graphics.DrawImage(oImage, New Rectangle(rMargins.Left, rMargins.Top, iWidth, iHeight))
            e.HasMorePages = False
        End Sub

    End Class

End Namespace
