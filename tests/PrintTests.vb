Imports System.Drawing.Printing
Imports System.Reflection
Imports SQLDigger

''' <summary>
''' Printing the SQL text, with a preview controller in place of the printer.
''' </summary>
Public Class PrintTests

    <Fact>
    Public Sub PrintingPagesTheTextOnceAndStartsAgainAtTheTop()
        UI.Run(Sub()
                   Dim main As fMain = OpenMain()
                   ' The print preview is closed once it has drawn the pages through its own controller.
                   Dim dialogs As New Dialogs(Function(f) If(TypeOf main.PrintSQLTxt.PrintController Is PrintControllerWithStatusDialog, DialogResult.OK, New DialogResult?))
                   main.PrintSQLTxt.PrintController = New PreviewPrintController
                   main.MitmPrint.PerformClick()
                   Assert.Empty(CType(main.PrintSQLTxt.PrintController, PreviewPrintController).GetPreviewPageInfo())

                   main.SQLText.Text = String.Join(vbLf, Enumerable.Range(1, 400).Select(Function(i) "SELECT customer_name FROM customers WHERE customer_id = " & i))
                   ' How many characters each page took, from where the page handler got to in the text.
                   Dim position As FieldInfo = GetType(fMain).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Single(Function(f) f.Name.EndsWith("intCurrentChar"))
                   Dim printed As New List(Of Integer)
                   Dim last As Integer = 0
                   AddHandler main.PrintSQLTxt.PrintPage, Sub(sender, e)
                                                              Dim reached As Integer = If(e.HasMorePages, CInt(position.GetValue(main)), main.SQLText.Text.Length)
                                                              printed.Add(reached - last)
                                                              last = If(e.HasMorePages, reached, 0)
                                                          End Sub
                   main.MitmPrint.PerformClick()
                   Dim firstRun As Integer() = printed.ToArray()
                   Assert.Empty(dialogs.Seen)
                   Assert.True(firstRun.Length > 1)
                   Assert.All(firstRun, Sub(n) Assert.True(n > 0))
                   Assert.Equal(main.SQLText.Text.Length, firstRun.Sum())

                   printed.Clear()
                   main.CitmPrint.PerformClick()
                   Assert.Equal(firstRun, printed.ToArray())
                   Assert.Empty(dialogs.Seen)

                   ' A print after the menu's preview reaches the document's own controller, not a preview.
                   Dim printer As New PreviewPrintController
                   main.PrintSQLTxt.PrintController = printer
                   main.MitmPreview.PerformClick()
                   Assert.Single(dialogs.Seen)
                   main.MitmPrint.PerformClick()
                   Assert.Equal(firstRun.Length, printer.GetPreviewPageInfo().Length)
                   dialogs.Dispose()
               End Sub)
    End Sub

End Class
