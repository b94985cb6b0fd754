Imports System.Drawing.Printing
Imports EditMolecularFormula

Public Class EmfTests
    ''' <summary>
    ''' Searches only the direct children of the box, not nested controls, and returns the first
    ''' child of type T, or Nothing when there is none.
    ''' </summary>
    Private Shared Function Inner(Of T As Control)(ByVal box As EMF) As T
        For Each c As Control In box.Controls
            If TypeOf c Is T Then Return CType(c, T)
        Next
        Return Nothing
    End Function

    <Fact>
    Public Sub SavedStringComesBackWithMarksAndSpaces()
        Dim box As New EMF()
        ' The cases cover leading and trailing spaces, a mark right after a digit, a mark at the
        ' very start, Chinese text and the empty string. Each must come back byte for byte.
        For Each s As String In New String() {" sodium 2下标chloride x2上标 a斜体", "上标H2下标O ", "(未知)", ""}
            box.FormtStrRead(s)
            Assert.Equal(s, box.FormtStrSave())
        Next
    End Sub

    <Fact>
    Public Sub FormulaButtonMakesEachDigitSubscript()
        Dim box As New EMF()
        box.FormtStrRead("C6H12O6 a斜体")
        ' The formula button only appears after ShowMolButton(True), and it is found by its
        ' caption, so renaming the caption breaks this test.
        box.ShowMolButton(True)
        For Each item As ToolStripItem In Inner(Of ToolStrip)(box).Items
            If item.Text = "分子式" Then item.PerformClick()
        Next
        ' Each digit gains its own subscript mark, so 12 becomes two marked digits, while the
        ' existing italic mark on a stays.
        Assert.Equal("C6下标H1下标2下标O6下标 a斜体", box.FormtStrSave())
    End Sub

    <Fact>
    Public Sub EditsKeepTheMarksOfUntouchedCharacters()
        Dim box As New EMF()
        Dim changes As Integer = 0
        ' The expected count of 3 is one raise for the load and one for each of the two edits.
        AddHandler box.TextChanged, Sub() changes += 1
        box.FormtStrRead("H2下标O")
        Dim rtb As RichTextBox = Inner(Of RichTextBox)(box)
        rtb.Select(0, 0)
        rtb.SelectedText = "a "
        ' After the "a " insert the text is "a H2O", so index 4 is the O. The new SO4 is unmarked
        ' while the 2 keeps its subscript mark.
        rtb.Select(4, 1)
        rtb.SelectedText = "SO4"
        Assert.Equal("a H2下标SO4", box.FormtStrSave())
        Assert.Equal(3, changes)
    End Sub

    <Fact>
    Public Sub PrintDrawsMarkedTextInsideItsRectangleOnly()
        Dim box As New EMF()
        Dim s As String = ""
        ' Twenty repeats make the text far longer than the 100 by 45 rectangle, so the test checks
        ' clipping and not just drawing.
        For i As Integer = 1 To 20
            s &= "CuSO4下标·5H2下标O x2上标 a斜体 "
        Next
        box.FormtStrRead(s)
        Dim bmp As New Bitmap(300, 200)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.White)
        Dim rect As New Rectangle(50, 40, 100, 45)
        box.printRichTextBox(New PrintPageEventArgs(g, rect, New Rectangle(0, 0, 300, 200), New PageSettings()), rect.Left, rect.Top, rect.Right, rect.Bottom)
        g.Dispose()
        Dim inside As Integer = 0
        For x As Integer = 0 To bmp.Width - 1
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(x, y).GetBrightness() < 0.5 Then
                    ' Rectangle.Contains excludes the right and bottom edges, so dark pixels must
                    ' lie in x 50 to 149 and y 40 to 84.
                    Assert.True(rect.Contains(x, y), "dark pixel outside at " & x & "," & y)
                    inside += 1
                End If
            Next
        Next
        ' Requiring more than 100 dark pixels rules out a pass where nothing was drawn.
        Assert.True(inside > 100)
    End Sub

    <Fact>
    Public Sub Form1SaveKeepsSpacesAndReadTrimsThem()
        Dim f As New newChem.Form1()
        Dim rtb As New RichTextBox()
        rtb.Text = " a b "
        Assert.Equal(" a b ", f.FormtStrSave(rtb))
        ' Form1's own reader drops the surrounding spaces and shows the marked string as plain
        ' text.
        f.FormtStrRead(rtb, " H2下标O ")
        Assert.Equal("H2O", rtb.Text)
    End Sub

    <Fact>
    Public Sub CtrlVPastesTheClipboardTextEveryTime()
        Dim f As New newChem.Form1()
        Dim box As EMF = GetPriv(f, "f中文化学名RTFRichTextBox")
        Clipboard.SetText(" sodium chloride ")
        ' Pasting twice shows that the second paste replaces the text rather than appending to it.
        ' The clipboard's surrounding spaces are trimmed.
        For i As Integer = 1 To 2
            Dim e As New KeyEventArgs(Keys.Control Or Keys.V)
            CallPriv(f, "f中文化学名RTFRichTextBox_KeyDown", box, e)
            Assert.Equal("sodium chloride", box.FormtStrSave())
            ' SuppressKeyPress is asserted so that the key press is not processed any further
            ' after the handler has pasted.
            Assert.True(e.SuppressKeyPress)
        Next
    End Sub
End Class
