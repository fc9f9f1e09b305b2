' Stand-in for the printer and its preview (PrintPreviewDialog). With no printer installed, Mono
' refuses PrintDocument.Print, PrintPreviewDialog and PreviewPrintController ("No printers are
' installed"); this dialog draws the document's pages on bitmaps and shows them.
Imports System.Drawing.Printing
Imports System.Reflection

Public Class BitmapPrintPreviewDialog
  Inherits Form

  Public Document As PrintDocument
  Public PageSize As New Size(400, 250)
  Public ReadOnly Pages As New List(Of Bitmap)

  ''' <summary>Draws every page of Document (raising its PrintPage) on a bitmap of PageSize.</summary>
  Public Sub GeneratePreview()
    Dim onPrintPage As MethodInfo = GetType(PrintDocument).GetMethod("OnPrintPage", BindingFlags.Instance Or BindingFlags.NonPublic)
    Dim e As PrintPageEventArgs
    Pages.Clear()
    Do
      Dim b As New Bitmap(PageSize.Width, PageSize.Height)
      Using g As Graphics = Graphics.FromImage(b)
        g.Clear(Color.White)
        e = New PrintPageEventArgs(g, New Rectangle(New Point(10, 10), PageSize - New Size(20, 20)), New Rectangle(Point.Empty, PageSize), Nothing)
        onPrintPage.Invoke(Document, {e})
      End Using
      Pages.Add(b)
    Loop While e.HasMorePages AndAlso Not e.Cancel
  End Sub

  Public Shadows Function ShowDialog(ByVal owner As IWin32Window) As DialogResult
    GeneratePreview()
    Text = Document.DocumentName
    AutoScroll = True
    For Each b As Bitmap In Pages
      Controls.Add(New PictureBox With {.Image = b, .Size = b.Size, .Location = New Point(10, 10 + Controls.Count * (b.Height + 10)), .BorderStyle = BorderStyle.FixedSingle})
    Next
    ClientSize = New Size(PageSize.Width + 20, Math.Min(3, Pages.Count) * (PageSize.Height + 10) + 10)
    Return MyBase.ShowDialog(owner)
  End Function

End Class
