Imports System.Drawing.Printing
Imports System.Reflection
Namespace EditMolecularFormula
    ''' <summary>
    ''' Editor for a chemical name or formula: a rich text box under a tool strip whose buttons mark
    ''' the selected characters superscript (上标), subscript (下标) or italic (斜体), or clear their
    ''' marks (常规). The formula button (分子式) makes every digit a subscript. The saved format puts
    ''' a character's marker right after it, e.g. "H2下标O".
    ''' </summary>
    ''' <remarks>
    ''' The marks are kept here, one code per character of the box, and not read back from the box's
    ''' formatting: Mono's RichTextBox does not keep SelectionCharOffset.
    ''' </remarks>
    Public Class EMF
        Inherits UserControl

        ' The marker of each code; code 0 (no mark) has none.
        Private Shared ReadOnly Markers() As String = {"", "上标", "下标", "斜体"}
        Private WithEvents richTextBox1 As New RichTextBox
        Private toolStrip1 As New ToolStrip
        Private molButton As New ToolStripButton("分子式")
        ' One code ("0" to "3") per character of shownText.
        Private marks As String = ""
        Private shownText As String = ""

        ''' <summary>
        ''' Works around Mono's RichTextBox. Mono lists a line's first font as a kerning font when the
        ''' line measured whole in that font is not as wide as laid out, which is always so with a
        ''' smaller superscript or subscript in it. In a line starting with a listed font Mono places
        ''' each character by measuring the line up to it in that character's font, so the text after
        ''' a smaller character overlaps it. A list that stays empty keeps Mono measuring character by
        ''' character, in every text box of the program. .NET has no such list.
        ''' </summary>
        Shared Sub New()
            Dim lineType As Type = GetType(RichTextBox).Assembly.GetType("System.Windows.Forms.Line")
            Dim kerningFonts As FieldInfo = lineType?.GetField("kerning_fonts", BindingFlags.NonPublic Or BindingFlags.Static)
            If kerningFonts IsNot Nothing Then kerningFonts.SetValue(Nothing, New NoKerningFonts())
        End Sub

        Public Sub New()
            richTextBox1.BorderStyle = BorderStyle.None
            richTextBox1.Dock = DockStyle.Fill
            toolStrip1.GripStyle = ToolStripGripStyle.Hidden
            For code As Integer = 1 To 3
                toolStrip1.Items.Add(New ToolStripButton(Markers(code), Nothing, AddressOf MarkButton_Click) With {.Tag = CStr(code)})
            Next
            toolStrip1.Items.Add(New ToolStripButton("常规", Nothing, AddressOf MarkButton_Click) With {.Tag = "0"})
            molButton.Visible = False
            AddHandler molButton.Click, AddressOf MolButton_Click
            toolStrip1.Items.Add(molButton)
            Controls.Add(richTextBox1)
            Controls.Add(toolStrip1)
        End Sub

        ''' <summary>
        ''' The plain text of the box. Setting it replaces the content with unmarked text.
        ''' </summary>
        Public Overrides Property Text() As String
            Get
                Return richTextBox1.Text
            End Get
            Set(ByVal value As String)
                SetContent(value, "")
            End Set
        End Property

        ''' <summary>
        ''' Fills the box from the saved format. A marker counts only after a character, so one at
        ''' the very start is plain text. "" clears the box.
        ''' </summary>
        Public Sub FormtStrRead(ByVal s As String)
            Dim txt As String = "", codes As String = ""
            Dim i As Integer = 0
            While i < s.Length
                txt &= s(i)
                Dim code As Integer = If(i + 3 <= s.Length, Array.IndexOf(Markers, s.Substring(i + 1, 2)), -1)
                If code > 0 Then
                    codes &= CStr(code)
                    i += 2
                Else
                    codes &= "0"
                End If
                i += 1
            End While
            SetContent(txt, codes)
        End Sub

        ''' <summary>
        ''' The box in the saved format: every character (spaces too) followed by its marker, if any.
        ''' Line feeds are dropped.
        ''' </summary>
        Public Function FormtStrSave() As String
            Dim s As String = ""
            For i As Integer = 0 To shownText.Length - 1
                s &= shownText(i) & Markers(Val(marks(i)))
            Next
            Return s.Replace(vbLf, "")
        End Function

        ''' <summary>
        ''' Shows or hides the formula button.
        ''' </summary>
        Public Sub ShowMolButton(ByVal show As Boolean)
            molButton.Visible = show
        End Sub

        ''' <summary>
        ''' Shows or hides the text of the tool strip buttons.
        ''' </summary>
        Public Sub ShowToolButtonText(ByVal show As Boolean)
            For Each item As ToolStripItem In toolStrip1.Items
                item.DisplayStyle = If(show, ToolStripItemDisplayStyle.ImageAndText, ToolStripItemDisplayStyle.Image)
            Next
        End Sub

        ''' <summary>
        ''' Draws the marked text on the page from left/top, wrapping character by character at right.
        ''' Superscript and subscript are drawn smaller and raised or lowered, italic in italic. A line
        ''' that would pass bottom is not drawn, nor anything after it.
        ''' </summary>
        Public Sub printRichTextBox(ByVal e As PrintPageEventArgs, ByVal left As Single, ByVal top As Single, ByVal right As Single, ByVal bottom As Single)
            Dim g As Graphics = e.Graphics
            Dim lineHeight As Single = Font.GetHeight(g)
            Dim x As Single = left, y As Single = top
            Dim sf As StringFormat = CType(StringFormat.GenericTypographic.Clone(), StringFormat)
            sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            For i As Integer = 0 To shownText.Length - 1
                Dim f As Font = MarkFont(marks(i))
                Dim w As Single = g.MeasureString(shownText(i), f, PointF.Empty, sf).Width
                If shownText(i) = vbLf OrElse (x + w > right AndAlso x > left) Then
                    x = left
                    y += lineHeight
                End If
                If y + lineHeight > bottom Then Exit For
                If shownText(i) <> vbLf Then
                    ' A small superscript drawn at the line's top sits above the baseline; a
                    ' subscript a third of a line lower still ends at the line's bottom.
                    g.DrawString(shownText(i), f, Brushes.Black, x, If(marks(i) = "2"c, y + lineHeight / 3, y), sf)
                    x += w
                End If
            Next
            sf.Dispose()
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            ' Mono sets the box's font over all its text once the box gets its window.
            ShowMarks(0, marks.Length)
        End Sub

        Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)
            MyBase.OnFontChanged(e)
            ShowMarks(0, marks.Length)
        End Sub

        ''' <summary>
        ''' Puts text with its codes in the box (missing codes are "0") and raises TextChanged.
        ''' </summary>
        Private Sub SetContent(ByVal txt As String, ByVal codes As String)
            shownText = Nothing
            richTextBox1.Text = txt
            shownText = richTextBox1.Text
            marks = codes.PadRight(shownText.Length, "0"c).Substring(0, shownText.Length)
            ShowMarks(0, marks.Length)
            OnTextChanged(EventArgs.Empty)
        End Sub

        ''' <summary>
        ''' Keeps the codes in step with typing, deleting and pasting: the part between the common
        ''' start and end of the old and new text gets new unmarked codes.
        ''' </summary>
        Private Sub richTextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles richTextBox1.TextChanged
            Dim t As String = richTextBox1.Text
            ' shownText is Nothing while SetContent replaces the whole text.
            If shownText Is Nothing OrElse t = shownText Then Return
            Dim n As Integer = Math.Min(t.Length, shownText.Length)
            Dim head As Integer = 0, tail As Integer = 0
            While head < n AndAlso t(head) = shownText(head)
                head += 1
            End While
            While tail < n - head AndAlso t(t.Length - 1 - tail) = shownText(shownText.Length - 1 - tail)
                tail += 1
            End While
            marks = marks.Substring(0, head) & New String("0"c, t.Length - head - tail) & marks.Substring(shownText.Length - tail)
            shownText = t
            ShowMarks(head, t.Length - head - tail)
            OnTextChanged(EventArgs.Empty)
        End Sub

        Private Sub richTextBox1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles richTextBox1.KeyDown
            OnKeyDown(e)
        End Sub

        Private Sub MarkButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            Dim start As Integer = richTextBox1.SelectionStart, length As Integer = richTextBox1.SelectionLength
            marks = marks.Remove(start, length).Insert(start, New String(CStr(CType(sender, ToolStripItem).Tag)(0), length))
            ShowMarks(start, length)
        End Sub

        Private Sub MolButton_Click(ByVal sender As Object, ByVal e As EventArgs)
            For i As Integer = 0 To shownText.Length - 1
                If Char.IsDigit(shownText(i)) Then Mid(marks, i + 1, 1) = "2"
            Next
            ShowMarks(0, marks.Length)
        End Sub

        ''' <summary>
        ''' Formats the characters of the given range by their codes, keeping the user's selection.
        ''' </summary>
        Private Sub ShowMarks(ByVal start As Integer, ByVal length As Integer)
            Dim selStart As Integer = richTextBox1.SelectionStart, selLength As Integer = richTextBox1.SelectionLength
            Dim offset As Integer = Font.Height \ 3
            For i As Integer = start To start + length - 1
                richTextBox1.Select(i, 1)
                richTextBox1.SelectionFont = MarkFont(marks(i))
                richTextBox1.SelectionCharOffset = If(marks(i) = "1"c, offset, If(marks(i) = "2"c, -offset, 0))
            Next
            richTextBox1.Select(selStart, selLength)
        End Sub

        ''' <summary>
        ''' The font of a code: two thirds of the size for superscript and subscript, italic for italic.
        ''' </summary>
        Private Function MarkFont(ByVal code As Char) As Font
            Select Case code
                Case "1"c, "2"c
                    Return New Font(Font.FontFamily, Font.Size * 2 / 3, Font.Style, Font.Unit)
                Case "3"c
                    Return New Font(Font, Font.Style Or FontStyle.Italic)
                Case Else
                    Return Font
            End Select
        End Function

        ''' <summary>
        ''' A font list that stays empty (see Shared Sub New).
        ''' </summary>
        Private Class NoKerningFonts
            Inherits Hashtable

            Public Overrides Sub Add(ByVal key As Object, ByVal value As Object)
            End Sub
        End Class
    End Class
End Namespace
