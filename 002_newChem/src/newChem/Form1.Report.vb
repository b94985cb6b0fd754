' Draws a chemical substance technical determination report onto a printed page, and rebuilds the
' same report as HTML from a saved XML data file for a web browser control. The print handler
' reads the current form controls and moves one running vertical position down the page, making
' each table row tall enough for its wrapped text. OpenT reads the data file into a DataSet and
' passes every stored column through dorravan.eny.encrypt. It writes the results into form-level
' fields, including sn, which the print handler then reuses as the serial number. NewSize scales
' the structure picture for both outputs, HtmlFormat turns inline markers into HTML tags, and
' BeginPrint resets the page counters before printing starts.
Imports System.Text
Imports System.IO
Imports System.Xml
Imports System.Net

Namespace newChem
Partial Public Class Form1
    Inherits Form
	
#Region "属性声明"
    '用于保存已打印的文本到某个页的第一个字符的索引编号
    ''''''''''''实体类''''''''''''

#End Region

#Region "打印方法"
    ''' <summary>
    ''' Draws the whole report on one page and never sets e.HasMorePages, so a print job gives a
    ''' single page. Column edges are fixed offsets from the left margin: a 110-wide label column, a
    ''' 230-wide left value column, and then two 60-wide steps. With a left margin of 100 these give
    ''' xwtfl 210, xwtfr 440, x0tfl 500 and xdht 560. Rows stack by adding each row's estimated
    ''' height to yDis.
    ''' </summary>
    Private Sub printDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' These locals shadow any same-named form fields, so the page takes its values from the
        ' controls and not from what OpenT loaded.
        Dim code As String = ""
        Dim U单位名称 As String = ""
        Dim UAddress As String = ""
        Dim U第一联系人 As String = ""
        Dim U电话 As String = ""
        Dim U首选Email As String = ""
        Dim U传真 As String = ""
        Dim UCASNo As String = ""
        Dim UCountry As String = ""
        Dim UProvince As String = ""
        Dim UCity As String = ""
        Dim UArea As String = ""
        Dim U邮编 As String = ""
        Dim U通知方式 As String = ""

        U单位名称 = Me.f单位名称TextBox.Text

        UCountry = Me.f国家ComboBox.Text
        UProvince = Me.f省ComboBox.Text
        UCity = Me.f市ComboBox.Text
        UArea = Me.f地区ComboBox.Text
        ' Cuts off a parenthesised suffix from the area name, so "ABC(123)" becomes "ABC". The
        ' test is > 0, so a "(" at index 0 leaves the text unchanged.
        If UArea.IndexOf("(") > 0 Then
            UArea = UArea.Substring(0, UArea.IndexOf("("))
        End If
        Dim U地址 As String = Me.f地址TextBox.Text

        ' Placeholder city entries are blanked so they do not appear inside the joined address.
        ' OpenT blanks the same four values.
        If UCity = "市辖区" OrElse UCity = "县" OrElse UCity = "省直辖县级行政单位" OrElse UCity = "省直辖行政单位" Then
            UCity = ""
        End If

        U邮编 = Me.f邮编TextBox.Text

        ' The address parts are joined with no separators, and the postcode follows in full-width
        ' parentheses.
        UAddress = UCountry & UProvince & UCity & UArea & U地址 & "  （邮政编码:" & U邮编 & "）"

        ' If no province was chosen, the city and area are dropped too, leaving only the country,
        ' street address and postcode.
        If UProvince = "<请选择>" Then
            UAddress = UCountry & U地址 & "  （邮政编码:" & U邮编 & "）"
        End If

        U第一联系人 = Me.f第一联系人TextBox.Text.Trim()

        ' Phone and fax both use the same area-code box. An empty area code still leaves a leading
        ' "-".
        U电话 = Me.f电话区号TextBox.Text.Trim() & "-" & Me.f首选联系电话TextBox.Text.Trim()
        U首选Email = Me.f首选EmailTextBox.Text.Trim()
        U传真 = Me.f电话区号TextBox.Text.Trim() & "-" & Me.f首选传真号码TextBox.Text.Trim()
        ' The three buttons are tested in the order 3, 1, 2, so a later checked button overrides
        ' an earlier one. If none is checked, the notification cell stays empty.
        If Me.radioButton3.Checked = True Then
            U通知方式 = "邮件回执"
        End If

        If Me.radioButton1.Checked = True Then
            U通知方式 = "挂号信"
        End If

        If Me.radioButton2.Checked = True Then
            U通知方式 = "自取"
        End If

        UCASNo = Me.CAStextBox2.Text

        Dim MyFont As New Font("宋体", 18, FontStyle.Bold)
        Dim SmallFont As New Font("宋体", 10)

        Dim xDis As Single        '由文本绘图的左上角坐标  
        Dim yDis As Single        '由文本绘图的左上角坐标  
        Dim RightMargin As Single   '右边距  
        Dim BottomMargin As Single  '底边距  
        Dim TotalWidth As Single    '页宽  
        Dim HeightOfMyFont As Single '单号Font的高度  
        Dim HeightOfSmallFont As Single '文本Font的高度  

        Dim xwtfl As Single
        Dim xwtfr As Single

        Dim x0tfl As Single
        Dim xdht As Single
        Dim xlxr As Single

        '取页边距  
        xDis = e.MarginBounds.Left

        yDis = e.MarginBounds.Top

        RightMargin = e.MarginBounds.Right
        BottomMargin = e.MarginBounds.Bottom
        TotalWidth = e.MarginBounds.Width

        '为计算文本行数取Font的高度  
        HeightOfMyFont = MyFont.GetHeight(e.Graphics)

        HeightOfSmallFont = SmallFont.GetHeight(e.Graphics)

        ' These are the x positions of the column boundaries shared by every row. xdht is used
        ' only by the notification cell in the CAS row.
        xwtfl = xDis + 110

        xwtfr = xwtfl + 230
        x0tfl = xwtfr + 60
        xdht = x0tfl + 60
        Dim bz As String = "化学物质技术判别报告"

        ' The barcode and serial line are drawn only when intPrint is 0. Otherwise the page starts
        ' directly with the title.
        If Me.intPrint = 0 Then


            If Me.sn = "" Then
                ' SN is "CX", then RndNum(6), then the time as yyMMddHHmmss. Once issued, it is
                ' kept in strPrintSN, and a number already loaded from the file (sn) is reused
                ' instead.
                code = "CX" & RndNum(6) & Date.Now.ToString("yyMMddHHmmss")
            Else
                ' A serial number already read from the data file by OpenT is reused, so a reprint
                ' carries the same SN.
                code = sn
            End If

            ' Stores the issued or reused serial on the form so other code can get it after
            ' printing.
            Me.strPrintSN = code

            If code.Length > 0 Then
                Dim t1 As New Tool
                ' The barcode sits 80 units above the top margin, inside the page margin area, and
                ' the serial text goes 25 units below it.
                t1.PrintCode39(code, e.Graphics, xDis, yDis - 80)
            End If
            ' Asterisks are stripped, then the first 20 characters are shown as five hyphenated
            ' groups of four. For example, "ABCDEFGHIJKLMNOPQRST" becomes
            ' "ABCD-EFGH-IJKL-MNOP-QRST". A code shorter than 20 characters makes Substring throw.
            code = code.Replace("*", "")
            code = code.Substring(0, 4) & "-" & code.Substring(4, 4) & "-" & code.Substring(8, 4) & "-" & code.Substring(12, 4) & "-" & code.Substring(16, 4)

            e.Graphics.DrawString("SN: " & code, SmallFont, Brushes.Black, xDis + 5, yDis - 55)
        End If
        ' Centres the title using left + width/2 − textWidth/2, 20 units above the top margin.
        e.Graphics.DrawString(bz, MyFont, Brushes.Black, _
                        xDis + (TotalWidth / 2 - e.Graphics.MeasureString(bz, MyFont).Width / 2), _
                        yDis - 20)
        yDis = yDis + 10
        ' Remembers the table top so the label-column divider can be drawn down the full table
        ' height at the end.
        xlxr = yDis

        ' The outer border spans the margin width, and its height is the margin height minus one
        ' title-font line.
        e.Graphics.DrawRectangle(New Pen(Brushes.Black, 1), _
                            xDis, _
                            yDis, _
                            RightMargin - xDis, _
                            e.MarginBounds.Height - HeightOfMyFont)

        '打印委托单位标签  
        e.Graphics.DrawString("委托单位", SmallFont, Brushes.Black, _
                        xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("委托单位", SmallFont).Width / 2), _
                        yDis + 2)

        ' Row top for the unit name. Its value rectangle starts 2 units below this point.
        Dim wtdw As Single = yDis

        '打印委托单位内容  
        If e.Graphics.MeasureString(U单位名称, SmallFont).Width / (RightMargin - xwtfl) < 1 Then
            ' If the measured one-line width is below the column width, the text fits in one line.
            ' The row then advances by one line height plus 3 units of padding.
            yDis = yDis + HeightOfSmallFont + 3
        Else
            ' Extra lines are estimated as floor(textWidth / columnWidth). For example, 500 units
            ' of text in a 300-wide column gives floor(1.67) = 1 extra line, so the row is two
            ' lines plus 3. Word-wrap breaks can need more lines than this estimate.
            yDis = yDis + CSng(Math.Floor(e.Graphics.MeasureString(U单位名称, SmallFont).Width / (RightMargin - xwtfl))) _
            * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        ' The layout rectangle makes DrawString wrap within the value column, from xwtfl + 3 to
        ' the right margin.
        Dim rect3 As New RectangleF(xwtfl + 3, wtdw + 2, RightMargin - xwtfl, yDis)
        e.Graphics.DrawString(U单位名称, SmallFont, Brushes.Black, rect3)

        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), _
                            xDis, _
                            yDis, _
                            RightMargin, _
                            yDis)

        '打印通信地址标签  
        e.Graphics.DrawString("通信地址", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("通信地址", SmallFont).Width / 2), yDis + 2)

        ' The address row uses the same single-column height estimate as the unit-name row, so
        ' both span the full value width.
        Dim txdz As Single = yDis

        '打印通信地址内容  
        If e.Graphics.MeasureString(UAddress, SmallFont).Width / (RightMargin - xwtfl) < 1 Then
            yDis = yDis + HeightOfSmallFont + 3
        Else
            yDis = yDis + CSng(Math.Floor(e.Graphics.MeasureString(UAddress, SmallFont).Width / (RightMargin - xwtfl))) _
            * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect4 As New RectangleF(xwtfl + 3, txdz + 2, RightMargin - xwtfl, yDis)
        e.Graphics.DrawString(UAddress, SmallFont, Brushes.Black, rect4)

        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), _
                            xDis, _
                            yDis, _
                            RightMargin, _
                            yDis)

        '打印联系人标签  
        e.Graphics.DrawString("联 系 人", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("联 系 人", SmallFont).Width / 2), yDis + 2)

        ' lxrheigth keeps the contact row's top. The vertical dividers at xwtfr and x0tfl are
        ' drawn down from this point later.
        Dim lxr As Single = yDis
        Dim lxrheigth As Single = lxr
        Dim lxrhut As Single
        Dim dht As Single
        '打印联系人内容  
        If e.Graphics.MeasureString(U第一联系人, SmallFont).Width / (xwtfr - xwtfl) < 1 Then
            lxrhut = HeightOfSmallFont + 3
        Else
            lxrhut = CSng(Math.Floor(e.Graphics.MeasureString(U第一联系人, SmallFont).Width / (xwtfr - xwtfl))) _
            * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect5 As New RectangleF(xwtfl + 3, lxr + 3, xwtfr - xwtfl, yDis)
        e.Graphics.DrawString(U第一联系人, SmallFont, Brushes.Black, rect5)

        '打印电话标签

        e.Graphics.DrawString("电话", SmallFont, Brushes.Black, xwtfr + ((x0tfl - xwtfr) / 2 - e.Graphics.MeasureString("电话", SmallFont).Width / 2), lxr + 2)

        ' The phone cell runs from x0tfl to the right margin. Its height goes into dht so the two
        ' cells can be compared.
        If e.Graphics.MeasureString(U电话, SmallFont).Width / (RightMargin - x0tfl) < 1 Then
            dht = HeightOfSmallFont + 3
        Else
            dht = CSng(Math.Floor(e.Graphics.MeasureString(U电话, SmallFont).Width / (RightMargin - x0tfl))) _
           * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect8 As New RectangleF(x0tfl + 3, lxr + 2, RightMargin - x0tfl, yDis)
        e.Graphics.DrawString(U电话, SmallFont, Brushes.Black, rect8)

        ' The two-cell row advances by the taller cell plus 3, so neither wrapped value overlaps
        ' the next rule.
        If lxrhut > dht Then
            yDis = yDis + lxrhut + 3
        Else
            yDis = yDis + dht + 3
        End If
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, yDis, RightMargin, yDis)

        '打印电子邮件标签  
        e.Graphics.DrawString("电子邮件", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 _
                                                                             - e.Graphics.MeasureString("电子邮件", SmallFont).Width / 2), yDis + 2)

        ' The email and fax row repeats the contact and phone pattern, using p3 and p4 as the two
        ' cell heights.
        Dim dzyj As Single = yDis
        Dim p3 As Single
        Dim p4 As Single

        '打印电子邮件内容  
        If e.Graphics.MeasureString(U首选Email, SmallFont).Width / (xwtfr - xwtfl) < 1 Then
            p3 = HeightOfSmallFont + 3
        Else
            p3 = CSng(Math.Floor(e.Graphics.MeasureString(U首选Email, SmallFont).Width / (xwtfr - xwtfl))) _
            * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect6 As New RectangleF(xwtfl + 3, dzyj + 2, xwtfr - xwtfl, yDis)
        e.Graphics.DrawString(U首选Email, SmallFont, Brushes.Black, rect6)


        e.Graphics.DrawString("传真", SmallFont, Brushes.Black, xwtfr + ((x0tfl - xwtfr) / 2 - e.Graphics.MeasureString("传真", SmallFont).Width / 2), dzyj + 2)


        If e.Graphics.MeasureString(U传真, SmallFont).Width / (RightMargin - x0tfl) < 1 Then
            p4 = HeightOfSmallFont + 3
        Else
            p4 = CSng(Math.Floor(e.Graphics.MeasureString(U传真, SmallFont).Width / (RightMargin - x0tfl))) _
           * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect7 As New RectangleF(x0tfl + 3, dzyj + 2, RightMargin - x0tfl, yDis)
        e.Graphics.DrawString(U传真, SmallFont, Brushes.Black, rect7)

        If p3 > p4 Then
            yDis = yDis + p3 + 3
        Else
            yDis = yDis + p4 + 3
        End If
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, yDis, RightMargin, yDis)

        ' The divider at x0tfl spans only the contact and email rows, from lxrheigth down to the
        ' current yDis.
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), x0tfl, lxrheigth, x0tfl, yDis)

        e.Graphics.DrawString("CAS 号", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("CAS 号", SmallFont).Width / 2), yDis + 2)

        Dim hm As Single = yDis

        ' The CAS row's height comes from the CAS value alone, measured across the full value
        ' width.
        If e.Graphics.MeasureString(UCASNo, SmallFont).Width / (RightMargin - xwtfl) < 1 Then
            yDis = yDis + HeightOfSmallFont + 3
        Else
            yDis = yDis + CSng(Math.Floor(e.Graphics.MeasureString(UCASNo, SmallFont).Width / (RightMargin - xwtfl))) _
            * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect9 As New RectangleF(xwtfl + 3, hm + 2, RightMargin - xwtfl, yDis)
        e.Graphics.DrawString(UCASNo, SmallFont, Brushes.Black, rect9)
        Dim jgtztop As Single = hm
        ' The notification label goes in the second label column at the same top as the CAS value.
        e.Graphics.DrawString("结果通知方式", SmallFont, Brushes.Black, xwtfr + ((x0tfl - xwtfr) / 2 - e.Graphics.MeasureString("传真", SmallFont).Width / 2), hm + 2)

        '打印结果通知方式内容  


        If e.Graphics.MeasureString(U通知方式, SmallFont).Width / (RightMargin - xdht) < 1 Then

            ' dht is reused here, but yDis was already advanced by the CAS cell. The notification
            ' text does not change the row height.
            dht = HeightOfSmallFont + 3
        Else
            dht = CSng(Math.Floor(e.Graphics.MeasureString(U通知方式, SmallFont).Width / (RightMargin - xdht))) _
           * HeightOfSmallFont + HeightOfSmallFont + 3
        End If
        Dim rect10 As New RectangleF(xdht + 3, hm + 2, RightMargin - xdht, yDis)
        e.Graphics.DrawString(U通知方式, SmallFont, Brushes.Black, rect10)

        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, yDis, RightMargin, yDis)

        ' The xwtfr divider runs from the contact row through the CAS row, while the xdht divider
        ' covers only the CAS row.
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xwtfr, lxrheigth, xwtfr, yDis)
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xdht, jgtztop, xdht, yDis)
        '打印中文名称标签  

        e.Graphics.DrawString("中文名称", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("中文名称", SmallFont).Width / 2), yDis + 2)

        ' The name row's height comes from measuring the saved formatted string with wrapping at
        ' the value-column width, then scaling. The factor is 1.16 here, 1.15 for the English name
        ' and 1.35 for the formula. For example, a measured height of 40 gives 46.4.
        Dim zwmc As Single = yDis

        '打印中文名称内容  
        yDis = yDis + CSng(e.Graphics.MeasureString(f中文化学名RTFRichTextBox.FormtStrSave, f中文化学名RTFRichTextBox.Font, Convert.ToInt32(RightMargin - xwtfl)).Height * 1.16)

        Dim aa As String
        aa = f中文化学名RTFRichTextBox.FormtStrSave
        ' A fresh EMF object loads the saved formatted text and draws it into the box from the
        ' value-column left + 3 to the right margin − 3, between the row top and the new yDis.
        emfs = New EditMolecularFormula.EMF
        emfs.FormtStrRead(aa)


        emfs.printRichTextBox(e, xwtfl + 3, zwmc + 2, RightMargin - 3, yDis + 3)

        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, yDis, RightMargin, yDis)

        '打印英文名称标签  
        e.Graphics.DrawString("英文名称", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("英文名称", SmallFont).Width / 2), yDis + 2)

        Dim ywmc As Single = yDis

        '打印英文名称内容  
        yDis = yDis + CSng(e.Graphics.MeasureString(f英文化学名RTFRichTextBox.FormtStrSave, f英文化学名RTFRichTextBox.Font, Convert.ToInt32(RightMargin - xwtfl)).Height * 1.15)

        ' The English name uses the same load-and-draw steps with its own measured height.
        aa = f英文化学名RTFRichTextBox.FormtStrSave
        emfs = New EditMolecularFormula.EMF
        emfs.FormtStrRead(aa)


        emfs.printRichTextBox(e, xwtfl + 3, ywmc + 2, RightMargin - 3, yDis)

        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, yDis, RightMargin, yDis)

        '打印分子式标签  
        e.Graphics.DrawString("分 子 式", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("分 子 式", SmallFont).Width / 2), yDis + 2)

        Dim fzs As Single = yDis

        ' The formula row gets the largest height factor of the three formatted rows.
        yDis = yDis + CSng(e.Graphics.MeasureString(f化学分子式RTFRichTextBox.FormtStrSave, f化学分子式RTFRichTextBox.Font, Convert.ToInt32(RightMargin - xwtfl)).Height * 1.35)

        aa = f化学分子式RTFRichTextBox.FormtStrSave
        emfs = New EditMolecularFormula.EMF
        emfs.FormtStrRead(aa)


        emfs.printRichTextBox(e, xwtfl + 3, fzs + 2, RightMargin - 3, yDis)

        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, yDis, RightMargin, yDis)


        '打印结构式标签  
        e.Graphics.DrawString("结 构 式", SmallFont, Brushes.Black, xDis + ((xwtfl - xDis) / 2 - e.Graphics.MeasureString("结 构 式", SmallFont).Width / 2), yDis + 2)

        ' jgs is the top of the structure row. The picture is centred between it and the fixed
        ' bottom line.
        Dim jgs As Single = yDis

        '打印结构式内容  

        Dim xbottom_line As Single
        ' The structure row always ends 393 units above the bottom margin, which leaves fixed
        ' space below it for the declaration and signature.
        xbottom_line = e.MarginBounds.Bottom - 393

        Dim picWidth As Single = 0
        Dim picHeight As Single = 0

        ' Height is stored in picWidth and width in picHeight. NewSize below receives (picHeight,
        ' picWidth), so the two swaps cancel and it gets the image's real width and then its
        ' height. A missing image uses 10 × 10.
        If Me.f结构式PictureBox.Image IsNot Nothing Then
            picWidth = Me.f结构式PictureBox.Image.Height
            picHeight = Me.f结构式PictureBox.Image.Width
        Else
            picWidth = 10
            picHeight = 10
        End If
        Dim picWidth1, picHeight1 As Single

        ' The picture must fit inside the value-column width minus 12 and the space from yDis to
        ' the bottom line minus 12. For example, an 800 × 400 image in a 300 × 300 box comes out
        ' as 300 × 150.
        picWidth1 = NewSize(RightMargin - xwtfl - 12, xbottom_line - yDis - 12, picHeight, picWidth).Width
        picHeight1 = NewSize(RightMargin - xwtfl - 12, xbottom_line - yDis - 12, picHeight, picWidth).Height

        ' Centres the picture horizontally in the value column and vertically between the row top
        ' and the bottom line.
        Dim picLeft As Single = xwtfl + (RightMargin - xwtfl) / 2 - picWidth1 / 2
        Dim picTop As Single = jgs + (xbottom_line - jgs) / 2 - picHeight1 / 2


        Dim rect2 As New RectangleF(picLeft, picTop, picWidth1, picHeight1)

        '打印图片
        If f结构式PictureBox.Image IsNot Nothing Then
            e.Graphics.DrawImage(f结构式PictureBox.Image, rect2)
        End If

        ' This rule closes the table at the fixed bottom line, whatever height the rows above it
        ' reached.
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xDis, xbottom_line, RightMargin, xbottom_line)

        ' The label-column divider runs from the saved table top down to the bottom line.
        e.Graphics.DrawLine(New Pen(Brushes.Black, 1), xwtfl, xlxr, xwtfl, xbottom_line)

        xbottom_line = xbottom_line + 3

        e.Graphics.DrawString("委托声明 Authorization statement:", SmallFont, Brushes.Black, e.MarginBounds.Left + 3, xbottom_line)

        ' The declaration block starts 26 units below its heading. Its layout rectangle is 200
        ' units tall, and text beyond that is clipped.
        xbottom_line = xbottom_line + 26
        Dim strWak As String
        ' The paragraphs are separated by vbLf followed by vbCr. The trailing empty lines leave
        ' blank space for the handwritten text the statement asks for.
        strWak = "    本表签署人委托固管中心进行本项技术判别的真实意图是要生产或进口该" & _
            "化学物质，并当该化学物质未列入《中国现有化学物质" & _
            "名录》时进行新化学物质申报。本表签署人将技术判别结果" & _
            "用于任何其他用途或者将技术判别结果泄露给任何第三方时，本表签署人将" & _
            "承担全部责任。" & vbLf _
            & vbCr & "    申请人必须在下面空白处手工抄写下段中/英文字并签章，本表才生效：" & vbLf _
            & vbCr & "    " & ChrW(&H201C) & "本签署人已阅读并接受本栏‘委托声明’的全部内容。" & ChrW(&H201D) & vbLf _
            & vbCr & "    " & ChrW(&H201C) & "The signer has read and accepts all of the contents of the 'authorization statement' in this column." & ChrW(&H201D) & vbLf & _
            vbCr & vbLf & _
            vbCr & vbLf & _
            vbCr
        Dim rectWak As New RectangleF(e.MarginBounds.Left + 5, xbottom_line, e.MarginBounds.Width - 2, 200)

        e.Graphics.DrawString(strWak, SmallFont, Brushes.Black, rectWak)

        ' The signer and date block sits 260 units below the declaration start, near the right
        ' margin.
        xbottom_line = xbottom_line + 260

        e.Graphics.DrawString("签署人:" & vbLf _
                                        & vbCr & vbLf _
                                        & vbCr & "     年     月     日", SmallFont, Brushes.Black, e.MarginBounds.Right - 250, xbottom_line)
    End Sub

    ''' <summary>
    ''' Resets the three page counters before each print job. None of them is read by the PrintPage
    ''' handler above.
    ''' </summary>
    Private Sub printDocument1_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        '初始化数据  
        m_nFirstCharOnPage = 0
        m_nFirstCharOnPage1 = 0
        m_nFirstCharOnPage2 = 0
    End Sub

    ''' <summary>
    ''' Returns the original size if both sides are strictly below the limits. Otherwise it scales
    ''' to the limiting side and keeps the aspect ratio. For example, 200 × 600 into 300 × 300 has a
    ''' ratio of 0.33, which is below 1, so the height becomes 300 and the width 100. The results
    ''' are rounded by Convert.ToInt32.
    ''' </summary>
    Private Shared Function NewSize(ByVal maxWidth As Single, ByVal maxHeight As Single, ByVal width As Single, ByVal height As Single) As Size
        Dim newWidth As Double = 0
        Dim newHeight As Double = 0

        Dim oldWidth As Double = width
        Dim oldHeight As Double = height

        Dim borderWidth As Double = maxWidth
        Dim borderHeight As Double = maxHeight

        If oldWidth < borderWidth AndAlso oldHeight < borderHeight Then
            newWidth = oldWidth
            newHeight = oldHeight
        Else
            ' Comparing the two aspect ratios decides whether the width or the height reaches its
            ' limit first.
            If oldWidth / oldHeight > borderWidth / borderHeight Then
                newWidth = maxWidth
                newHeight = newWidth * oldHeight / oldWidth
            Else
                newHeight = maxHeight
                newWidth = newHeight * oldWidth / oldHeight
            End If
        End If
        Return New Size(Convert.ToInt32(newWidth), Convert.ToInt32(newHeight))
    End Function
#End Region


    ''' <summary>
    ''' Slides a three-character window along the text. When characters 2–3 are the italic,
    ''' superscript or subscript marker, every occurrence of that triple becomes the first character
    ''' wrapped in the matching tag. For example, "H2下标O" becomes "H&lt;SUB&gt;2&lt;/SUB&gt;O".
    ''' strT1.Length is re-read on each pass, so the loop also covers the text that grows from the
    ''' inserted tags.
    ''' </summary>
    Private Function HtmlFormat(ByVal strT1 As String) As String
        Dim x As Integer = 0
        While x < strT1.Length - 2
            If strT1.Substring(x, 3).Substring(1, 2) = "斜体" Then
                ' String.Replace changes every matching triple in the whole string at once, not
                ' only the one at position x.
                strT1 = strT1.Replace(strT1.Substring(x, 3), "<I>" & strT1.Substring(x, 3).Substring(0, 1) & "</I>")
            End If
            If strT1.Substring(x, 3).Substring(1, 2) = "上标" Then
                strT1 = strT1.Replace(strT1.Substring(x, 3), "<SUP>" & strT1.Substring(x, 3).Substring(0, 1) & "</SUP>")
            End If
            If strT1.Substring(x, 3).Substring(1, 2) = "下标" Then
                strT1 = strT1.Replace(strT1.Substring(x, 3), "<SUB>" & strT1.Substring(x, 3).Substring(0, 1) & "</SUB>")
            End If

            x += 1
        End While
        Return strT1
    End Function


    '加载xml文件
    Private Sub OpenT()
        ' LoadUCountry ends up holding the full joined address, not only the country.
        Dim LoadUCountry As String = ""

        Dim LoadUPhotoCDK As String = ""

        '设置数据源  
        Dim ds As New DataSet()
        ' DTDs are ignored and no resolver is set, so the reader does not fetch external entities
        ' while loading the data file.
        Dim xmlSettings As New XmlReaderSettings()
        xmlSettings.DtdProcessing = DtdProcessing.Ignore
        xmlSettings.XmlResolver = Nothing
        ' eny.encrypt turns lower-case letters into control characters, written as character
        ' references, so the reader must not reject them.
        xmlSettings.CheckCharacters = False
        Using dataReader As XmlReader = XmlReader.Create(dataFile, xmlSettings)
            ds.ReadXml(dataReader)
        End Using

        ' verifySUB's result is kept in istj, and only the status cell of the HTML report uses it.
        If verifySUB(dataFile) Then
            istj = 1
        Else
            istj = 0
        End If


        ' The Integer table count is converted to Boolean, so any non-zero count passes. Only the
        ' first table is used.
        If ds.Tables.Count Then


            Dim dt3 As DataTable = ds.Tables(0)
            Dim i As Integer = 0

            ' Each row rebuilds the whole HTML page and assigns it to the browser, so with several
            ' rows only the last one stays displayed.
            While (i < dt3.Rows.Count)


                Try
                    ' Every column goes through dorravan.eny.encrypt. A missing column, a null or
                    ' a failing call drops into the Catch and gives the default. Text fields
                    ' default to "-", and address parts default to "" so the joined address has no
                    ' stray dashes.
                    LoadSN = dorravan.eny.encrypt(dt3.Rows(i)("NNS").ToString())
                    ' sn gets the raw value before hyphenation. If the grouping then throws, sn
                    ' keeps that value while LoadSN becomes "-".
                    sn = LoadSN
                    LoadSN = LoadSN.Substring(0, 4) & "-" & LoadSN.Substring(4, 4) & "-" & LoadSN.Substring(8, 4) & "-" & LoadSN.Substring(12, 4) & "-" & LoadSN.Substring(16, 4)

                    If LoadSN = "" Then
                        LoadSN = "-"
                    End If

                Catch
                    LoadSN = "-"
                End Try


                Try
                    U单位名称 = dorravan.eny.encrypt(dt3.Rows(i)("AAA").ToString()).Trim()
                    If U单位名称 = "" Then
                        U单位名称 = "-"
                    End If
                Catch
                    U单位名称 = "-"
                End Try

                Try
                    U第一联系人 = dorravan.eny.encrypt(dt3.Rows(i)("ULL").ToString()).Trim()
                    If U第一联系人 = "" Then
                        U第一联系人 = "-"
                    End If

                Catch
                    U第一联系人 = "-"
                End Try

                Try
                    U首选Email = dorravan.eny.encrypt(dt3.Rows(i)("MAA").ToString()).Trim()
                    If U首选Email = "" Then
                        U首选Email = "-"
                    End If

                Catch
                    U首选Email = "-"
                End Try

                Try
                    UCountry = dorravan.eny.encrypt(dt3.Rows(i)("TTS").ToString()).Trim()
                    ' "中国" is blanked so a domestic address starts at the province.
                    If UCountry = "中国" Then
                        UCountry = ""
                    End If
                Catch
                    UCountry = ""
                End Try

                Try
                    UProvince = dorravan.eny.encrypt(dt3.Rows(i)("CEP").ToString()).Trim()

                Catch
                    UProvince = ""
                End Try


                Try
                    UCity = dorravan.eny.encrypt(dt3.Rows(i)("TYI").ToString()).Trim()
                    ' The same four placeholder city names as in the print path are removed from
                    ' the loaded address.
                    If UCity = "市辖区" OrElse UCity = "县" OrElse UCity = "省直辖县级行政单位" OrElse UCity = "省直辖行政单位" Then
                        UCity = ""
                    End If
                Catch
                    UCity = ""
                End Try

                Try
                    UArea = dorravan.eny.encrypt(dt3.Rows(i)("EUA").ToString()).Trim()

                Catch
                    UArea = ""
                End Try

                ' An unreadable street address gives "-", unlike the other address parts, which
                ' default to "".
                Try
                    UAddress = dorravan.eny.encrypt(dt3.Rows(i)("SSD").ToString()).Trim()

                Catch
                    UAddress = "-"
                End Try

                '拼接完整的委托单位地址
                LoadUCountry = UCountry & UProvince & UCity & UArea & UAddress

                ' The postcode is wrapped with a full-width colon and parentheses and appended
                ' after the address. On failure the suffix is just "-".
                Try
                    U邮编 = dorravan.eny.encrypt(dt3.Rows(i)("PUZ").ToString()).Trim()
                    If U邮编 = "" Then
                        U邮编 = "-"
                    End If

                    U邮编 = "（邮政编码：" & U邮编 & "）"

                Catch
                    U邮编 = "-"
                End Try

                Try
                    U电话区号 = dorravan.eny.encrypt(dt3.Rows(i)("DOO").ToString()).Trim()

                Catch
                    U电话区号 = ""
                End Try

                Try
                    U首选联系电话 = dorravan.eny.encrypt(dt3.Rows(i)("HEP").ToString()).Trim()

                Catch
                    U首选联系电话 = ""
                End Try


                Try
                    U首选传真号码 = dorravan.eny.encrypt(dt3.Rows(i)("XXF").ToString()).Trim()

                Catch
                    U首选传真号码 = ""
                End Try

                Try
                    U结果通知方式 = dorravan.eny.encrypt(dt3.Rows(i)("QXF").ToString()).Trim()

                Catch
                    U结果通知方式 = ""
                End Try
                ' Codes "0", "1" and "2" map to their display text in U结果通知方式s, which is the field
                ' the HTML shows. For any other code it keeps its previous value.
                If U结果通知方式 = "0" Then
                    U结果通知方式s = "挂号信"
                End If
                If U结果通知方式 = "1" Then
                    U结果通知方式s = "自取"
                End If
                If U结果通知方式 = "2" Then
                    U结果通知方式s = "邮件回执"
                End If
                If U结果通知方式 = "" Then
                    U结果通知方式 = "-"
                End If

                Try
                    U企业备注 = dorravan.eny.encrypt(dt3.Rows(i)("OOO").ToString()).Trim()
                    If U企业备注 = "" Then
                        U企业备注 = "-"
                    End If
                Catch
                    U企业备注 = "-"
                End Try

                Try
                    UCASNo = dorravan.eny.encrypt(dt3.Rows(i)("JKJ").ToString()).Trim()
                    If UCASNo = "" Then
                        UCASNo = "-"
                    End If
                Catch
                    UCASNo = "-"
                End Try

                Try
                    U中文化学名F = dorravan.eny.encrypt(dt3.Rows(i)("KLP").ToString()).Trim()
                    If U中文化学名F = "" Then
                        U中文化学名F = "-"
                    End If
                Catch
                    U中文化学名F = "-"
                End Try

                Try
                    U英文化学名F = dorravan.eny.encrypt(dt3.Rows(i)("VGH").ToString()).Trim()
                    If U英文化学名F = "" Then
                        U英文化学名F = "-"
                    End If
                Catch
                    U英文化学名F = "-"
                End Try

                Try
                    U化学分子式F = dorravan.eny.encrypt(dt3.Rows(i)("WPJ").ToString()).Trim()
                    If U化学分子式F = "" Then
                        U化学分子式F = "-"
                    End If
                Catch
                    U化学分子式F = "-"
                End Try

                Try
                    U物质备注 = dorravan.eny.encrypt(dt3.Rows(i)("QFO").ToString()).Trim()
                    If U物质备注 = "" Then
                        U物质备注 = "-"
                    End If
                Catch
                    U物质备注 = "-"
                End Try

                Try
                    U保存时间 = dorravan.eny.encrypt(dt3.Rows(i)("ZSW").ToString()).Trim()
                    If U保存时间 = "" Then
                        U保存时间 = "-"
                    End If
                Catch
                    U保存时间 = "-"
                End Try


                Try
                    ' The file is loaded again as an XmlDocument to reach every CDK element's
                    ' first attribute. Each node overwrites the image file and the img tag, so the
                    ' last CDK wins. Any failure in the block makes the structure cell "-".
                    Dim xmlDoc2 As New XmlDocument()
                    xmlDoc2.XmlResolver = Nothing
                    xmlDoc2.Load(dataFile)
                    Dim xmlNodes As XmlNodeList = xmlDoc2.SelectNodes("/NewChem/Table/CDK")
                    For Each XN As XmlNode In xmlNodes
                        Dim ww As Single = 0
                        Dim hh As Single = 0

                        ' The decoded attribute is treated as Base64 image bytes.
                        U结构式 = dorravan.eny.encrypt(XN.Attributes(0).InnerText)

                        '构造一个图像对象

                        Dim Bytes As Byte() = Convert.FromBase64String(U结构式)

                        Dim pStream As New MemoryStream()

                        pStream.Write(Bytes, 0, Bytes.Length)

                        pStream.Flush()

                        Dim bm As New Bitmap(pStream)

                        ' The bitmap is saved as MolPic.jpg in the startup folder, because the
                        ' HTML refers to the picture by file path and not by inline data.
                        bm.Save(Application.StartupPath + "\MolPic.jpg")

                        Dim pexHeight, pexWidth As Single
                        pexHeight = bm.Height
                        pexWidth = bm.Width
                        ' Width and height are read before the bitmap and stream are disposed.
                        ' Only these numbers are used after this point.
                        bm.Dispose()
                        pStream.Dispose()

                        '设定最大宽度和高度
                        Dim bili As Single = Me.Width * 0.5

                        ' The display box is a square half the form's width, so a large structure
                        ' picture is scaled down while a small one keeps its size.
                        ww = NewSize(bili, bili, pexWidth, pexHeight).Width
                        hh = NewSize(bili, bili, pexWidth, pexHeight).Height
                        ' The img src is built from the executable's directory, the same folder
                        ' the file was saved to through StartupPath.
                        LoadUPhotoCDK = "<img src='" + Application.ExecutablePath.Substring(0, Application.ExecutablePath.LastIndexOf("\")) + "\MolPic.jpg'  width=" + ww.ToString + " Height=" + hh.ToString + "  />"
                    Next
                Catch
                    LoadUPhotoCDK = "-"
                End Try

                Dim strB As New StringBuilder()

                ' The inline style gives the t_table class its 1-pixel cell borders and padding.
                strB.Append("<style type='text/css'>" & _
                            ".t_table {BORDER-TOP: #86b9d6 1px solid; BORDER-LEFT: #86b9d6 1px solid; border-spacing: 0px}" & _
                            ".t_table TD {BORDER-LEFT: #86b9d6 1px solid;BORDER-RIGHT: #86b9d6 1px solid; PADDING-RIGHT: 4px; PADDING-LEFT:4px; PADDING-BOTTOM: 3px; PADDING-TOP: 3px; BORDER-BOTTOM: #86b9d6 1px solid}" & _
                            "</style>")


                strB.Append("<table width='96%' border='0' align='center' cellpadding='0' cellspacing='0'>")
                strB.Append(" <tr>")
                strB.Append("   <td colspan='2' align='center'><font style='font-size:24px; font-weight:bold' >化学物质技术判别报告</font></td>")
                strB.Append("</tr>")
                strB.Append("</table>")
                strB.Append("<table border='0' class='t_table' cellspacing='0' cellpadding='0' width='100%'>")
                strB.Append("<tbody>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>序列号（SN）:</strong></td>")
                ' Plain values are HTML-encoded before insertion. Only the img tag and
                ' HtmlFormat's tags are inserted as markup.
                strB.Append("<td valign='top'>" + WebUtility.HtmlEncode(LoadSN) + "</td>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' width='6%' nowrap='nowrap' align='right'><strong>创建时间:</strong></td>")
                strB.Append("<td valign='top' width='19%' nowrap='nowrap'>" + WebUtility.HtmlEncode(U保存时间) + "</td>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' width='6%' nowrap='nowrap' align='right'><strong>状态:</strong></td>")
                ' The status has three cases: verified (istj = 1), not formally printed when sn is
                ' empty, or printed and ready to submit.
                If istj = 1 Then
                    strB.Append("<td valign='top' width='19%' nowrap='nowrap'><span id='Label17'>已正式打印，并已提交</span></td>")
                Else
                    If sn = "" Then
                        strB.Append("<td valign='top' width='19%' nowrap='nowrap'><span id='Label17'>未正式打印，不能提交</span></td>")
                    Else
                        strB.Append("<td valign='top' width='19%' nowrap='nowrap'><span id='Label17'>已正式打印，可以提交</span></td>")
                    End If
                End If

                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' width='6%' nowrap='nowrap' align='right'><strong>委托单位:</strong></td>")
                strB.Append("<td valign='top' colspan='5'>" + WebUtility.HtmlEncode(U单位名称) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>通信地址:</strong></td>")
                ' The postcode suffix built above is encoded together with the joined address.
                strB.Append("<td valign='top' colspan='5'>" + WebUtility.HtmlEncode(LoadUCountry + U邮编) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>联系人:</strong></td>")
                strB.Append("<td valign='top' width='44%'>" + WebUtility.HtmlEncode(U第一联系人) + "</td>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>电话:</strong></td>")
                strB.Append("<td valign='top' colspan='3'>" + WebUtility.HtmlEncode(U电话区号 + "-" + U首选联系电话) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>电子邮件:</strong></td>")
                strB.Append("<td valign='top'>" + WebUtility.HtmlEncode(U首选Email) + "</td>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>传真:</strong></td>")
                strB.Append("<td valign='top' colspan='3'>" + WebUtility.HtmlEncode(U电话区号 + "-" + U首选传真号码) + "</td>")
                strB.Append(" </tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>ＣＡＳ号:</strong></td>")
                strB.Append("<td valign='top'>" + WebUtility.HtmlEncode(UCASNo) + "</td>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>结果通知方式:</strong></td>")
                strB.Append("<td valign='top' colspan='3'>" + WebUtility.HtmlEncode(U结果通知方式s) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>中文名称:</strong></td>")
                ' HtmlFormat runs after encoding, so the tags it inserts stay as markup while the
                ' rest of the text stays escaped.
                strB.Append("<td valign='top' colspan='5'>" + HtmlFormat(WebUtility.HtmlEncode(U中文化学名F)) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>英文名称:</strong></td>")
                strB.Append("<td valign='top' colspan='5'>" + HtmlFormat(WebUtility.HtmlEncode(U英文化学名F)) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>分子式:</strong></td>")
                strB.Append("<td valign='top' colspan='5'>" + HtmlFormat(WebUtility.HtmlEncode(U化学分子式F)) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>结构式:</strong></td>")
                strB.Append("<td valign='top' colspan='5' align='middle'>" + LoadUPhotoCDK + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>物质备注:</strong></td>")
                strB.Append("<td valign='top' colspan='5'>" + WebUtility.HtmlEncode(U物质备注) + "</td>")
                strB.Append("</tr>")
                strB.Append("<tr>")
                strB.Append("<td bgcolor='#e8e8ff' valign='top' nowrap='nowrap' align='right'><strong>企业备注:</strong></td>")
                strB.Append("<td valign='top' colspan='5'>" + WebUtility.HtmlEncode(U企业备注) + "</td>")
                strB.Append("</tr>")
                strB.Append("</tbody>")
                strB.Append("</table>")

                ' Setting DocumentText replaces the browser's current page with this row's report.
                webBrowser1.DocumentText = strB.ToString()

                i += 1
            End While
        End If
    End Sub

End Class
End Namespace
