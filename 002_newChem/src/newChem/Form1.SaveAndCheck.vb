' Runs the data-entry form's save and check workflow: validating input, writing the entered record
' to a file, loading region lists and opening print preview. Save builds an XML document with one
' Table element whose child values all go through dorravan.eny.encrypt, writes it to dataFile, and
' then calls OpenT and Read. PrintV gathers every validation message into one string, and VCAS
' checks the CAS registry number's format and check digit. Province, City and Area fill the
' cascading address combo boxes from an embedded XML resource, so they must run in that order.
' FormtStrRead turns marker-annotated text back into formatted rich text.
Imports System.IO
Imports System.Xml
Imports System.Drawing.Printing
Imports System.Text
Imports dorravan
Namespace newChem
Partial Public Class Form1
    Inherits Form


    ''' <summary>
    ''' Each character of tbox may be followed by a two-character marker: 上标 (superscript), 下标
    ''' (subscript) or 斜体 (italic). The markers are removed from the text and each kept character
    ''' gets a flag: 0 for plain, 1, 2 or 3 for the markers in that order. The flags are then
    ''' applied as RichTextBox selection formatting.
    ''' </summary>
    Public Sub FormtStrRead(ByVal rtext As RichTextBox, ByVal tbox As String)
        Dim StrArray() As String = New String() {"上标", "下标", "斜体"}


        ' The trimmed text is parsed, so leading and trailing blanks never reach the output; an
        ' empty or blank input leaves rtext untouched.
        Dim cLong As Integer = tbox.Trim().Length
        Dim nStr As String = tbox.Trim()
        Dim aStr As String = ""
        Dim aStrL As ArrayList = New ArrayList()
        If cLong > 0 Then
            Dim yLong As Integer = cLong
            ' When the text ends with a marker, the loop bound is cut by two so the marker
            ' characters are never copied as text.
            If nStr.Length >= 2 Then
                Dim nxtstr As String = nStr.Substring(cLong - 2)
                If nxtstr.Equals(StrArray(1)) OrElse nxtstr.Equals(StrArray(2)) OrElse nxtstr.Equals(StrArray(0)) Then
                    yLong = yLong - 2
                End If
            End If


            ' For example, "H2下标O" gives cLong 5. At i=1 the lookahead reads "下标", so '2' gets
            ' flag 2 and i jumps to 3; the Next then moves it to 4, so 'O' is read. The result is
            ' "H2O" with flags 0,2,0.
            For i As Integer = 0 To yLong - 1
                Dim tx As String = nStr.Substring(i, 1)
                Dim nLT As String = ""
                ' A two-character lookahead is taken only when it fits inside the string.
                ' Otherwise nLT is the current character itself, which can never equal a marker.
                If i + 2 <= cLong - 1 Then
                    nLT = nStr.Substring(i + 1, 2)
                Else
                    nLT = nStr.Substring(i, 1)
                End If
                aStr = aStr & tx
                ' Adding 2 here plus the loop's own step skips both marker characters.
                If nLT.Equals(StrArray(1)) OrElse nLT.Equals(StrArray(2)) OrElse nLT.Equals(StrArray(0)) Then
                    i = i + 2
                End If
                If nLT.Equals(StrArray(0)) Then
                    aStrL.Add("1")
                ElseIf nLT.Equals(StrArray(1)) Then
                    aStrL.Add("2")
                ElseIf nLT.Equals(StrArray(2)) Then
                    aStrL.Add("3")
                Else
                    aStrL.Add("0")
                End If
            Next
            rtext.Text = aStr
            ' aStrL holds exactly one flag per character appended to aStr, so index i matches
            ' character i of rtext.Text.
            For i As Integer = 0 To aStr.Length - 1
                rtext.Select(i, 1)
                If aStrL(i).ToString() = "1" Then
                    ' Superscript and subscript raise or lower the character by 6 pixels and
                    ' shrink it to 10 points. Italic keeps the control's font size.
                    rtext.SelectionCharOffset = 6
                    Dim newFont As New Font(rtext.Font.FontFamily, 10, FontStyle.Regular)
                    rtext.SelectionFont = newFont
                ElseIf aStrL(i).ToString() = "2" Then
                    rtext.SelectionCharOffset = -6
                    Dim newFont As New Font(rtext.Font.FontFamily, 10, FontStyle.Regular)
                    rtext.SelectionFont = newFont
                ElseIf aStrL(i).ToString() = "3" Then
                    Dim newFont As New Font(rtext.Font.FontFamily, rtext.Font.Size, FontStyle.Italic)
                    rtext.SelectionFont = newFont
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Uses the regular expression to accept a local part of letters, digits, underscore, hyphen or
    ''' dot, then a domain. The domain is either dotted labels or a bracketed numeric prefix, and it
    ''' ends in 2 to 4 letters or 1 to 3 digits.
    ''' </summary>
    Public Shared Function isEmail(ByVal inputEmail As String) As Boolean
        Dim strRegex As String = "^([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,4}|[0-9]{1,3})(\]?)$"
        Dim re As New System.Text.RegularExpressions.Regex(strRegex)
        If re.IsMatch(inputEmail) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Rewrites dataFile from scratch with the form's current values, then reloads through OpenT
    ''' and Read so the display matches what was stored.
    ''' </summary>
    Private Sub Save()
        ' FileMode.Create truncates an existing file, so the XML skeleton appended next is the
        ' file's whole content.
        Dim sFs As New FileStream(Me.dataFile, FileMode.Create)

        sFs.Close()
        Dim strXml As String = "<?xml version=""1.0"" standalone=""yes""?><NewChem></NewChem>" & Environment.NewLine
        File.AppendAllText(Me.dataFile, strXml, Encoding.UTF8)
        Dim xmlDoc As New XmlDocument()
        xmlDoc.Load(Me.dataFile)
        ' Clears any children of the root so the file always holds a single Table element after
        ' saving.
        Dim selectNodes As XmlNodeList = xmlDoc.SelectSingleNode("NewChem").ChildNodes
        For Each xn As XmlNode In selectNodes
            xn.ParentNode.RemoveChild(xn)
        Next
        Dim root As XmlNode = xmlDoc.SelectSingleNode("NewChem")
        Dim xElem0 As XmlElement = xmlDoc.CreateElement("Table")
        Dim xZSW As XmlElement = xmlDoc.CreateElement("ZSW")
        ' ZSW records the save time as text in the format yyyy-MM-dd HH:mm:ss before it is
        ' encrypted.
        xZSW.InnerText = dorravan.eny.encrypt(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        xElem0.AppendChild(xZSW)
        Dim xAAA As XmlElement = xmlDoc.CreateElement("AAA")
        xAAA.InnerText = dorravan.eny.encrypt(f单位名称TextBox.Text.Trim())
        xElem0.AppendChild(xAAA)
        Dim xULL As XmlElement = xmlDoc.CreateElement("ULL")
        ' Full-width semicolons, slashes, backslashes and the Chinese enumeration comma are all
        ' turned into ";". This gives several contacts, emails or numbers a single separator.
        xULL.InnerText = dorravan.eny.encrypt(f第一联系人TextBox.Text.Trim().Replace("；", ";").Replace("/", ";").Replace("\", ";").Replace("、", ";"))
        xElem0.AppendChild(xULL)
        Dim xMAA As XmlElement = xmlDoc.CreateElement("MAA")
        xMAA.InnerText = dorravan.eny.encrypt(f首选EmailTextBox.Text.Trim.Replace("；", ";").Replace("/", ";").Replace("\", ";").Replace("、", ";"))
        xElem0.AppendChild(xMAA)
        ' Only when the first country entry is selected are province, city and area stored. For
        ' any other country those three elements are written empty, with no encryption.
        If f国家ComboBox.SelectedIndex = 0 Then


            Dim xTTS As XmlElement = xmlDoc.CreateElement("TTS")
            xTTS.InnerText = dorravan.eny.encrypt(f国家ComboBox.Text)
            xElem0.AppendChild(xTTS)
            Dim xCEP As XmlElement = xmlDoc.CreateElement("CEP")
            xCEP.InnerText = dorravan.eny.encrypt(f省ComboBox.Text)
            xElem0.AppendChild(xCEP)
            Dim xTYI As XmlElement = xmlDoc.CreateElement("TYI")
            xTYI.InnerText = dorravan.eny.encrypt(f市ComboBox.Text)
            xElem0.AppendChild(xTYI)
            Dim xEUA As XmlElement = xmlDoc.CreateElement("EUA")
            xEUA.InnerText = dorravan.eny.encrypt(f地区ComboBox.Text)
            xElem0.AppendChild(xEUA)
        Else
            Dim xTTS As XmlElement = xmlDoc.CreateElement("TTS")
            xTTS.InnerText = dorravan.eny.encrypt(f国家ComboBox.Text)
            xElem0.AppendChild(xTTS)
            Dim xCEP As XmlElement = xmlDoc.CreateElement("CEP")
            xCEP.InnerText = ""
            xElem0.AppendChild(xCEP)
            Dim xTYI As XmlElement = xmlDoc.CreateElement("TYI")
            xTYI.InnerText = ""
            xElem0.AppendChild(xTYI)
            Dim xEUA As XmlElement = xmlDoc.CreateElement("EUA")
            xEUA.InnerText = ""
            xElem0.AppendChild(xEUA)
        End If
        Dim xSSD As XmlElement = xmlDoc.CreateElement("SSD")
        xSSD.InnerText = dorravan.eny.encrypt(f地址TextBox.Text.Trim())
        xElem0.AppendChild(xSSD)
        Dim xPUZ As XmlElement = xmlDoc.CreateElement("PUZ")
        xPUZ.InnerText = dorravan.eny.encrypt(f邮编TextBox.Text.Trim())
        xElem0.AppendChild(xPUZ)
        Dim xDOO As XmlElement = xmlDoc.CreateElement("DOO")
        xDOO.InnerText = dorravan.eny.encrypt(f电话区号TextBox.Text.Trim())
        xElem0.AppendChild(xDOO)
        Dim xHEP As XmlElement = xmlDoc.CreateElement("HEP")
        xHEP.InnerText = dorravan.eny.encrypt(f首选联系电话TextBox.Text.Replace(" ", "").Replace("；", ";").Replace("/", ";").Replace("\", ";").Replace("、", ";"))
        xElem0.AppendChild(xHEP)
        Dim xXXF As XmlElement = xmlDoc.CreateElement("XXF")
        xXXF.InnerText = dorravan.eny.encrypt(f首选传真号码TextBox.Text.Replace(" ", "").Replace("；", ";").Replace("/", ";").Replace("\", ";").Replace("、", ";"))
        xElem0.AppendChild(xXXF)
        ' The codes are radioButton1 = "0", radioButton2 = "1" and radioButton3 = "2". Later
        ' checks override earlier ones, and with none checked an encrypted empty string is stored.
        Dim sComy As String = ""
        If radioButton3.Checked = True Then
            sComy = "2"
        End If
        If radioButton1.Checked = True Then
            sComy = "0"
        End If
        If radioButton2.Checked = True Then
            sComy = "1"
        End If
        Dim xQXF As XmlElement = xmlDoc.CreateElement("QXF")
        xQXF.InnerText = dorravan.eny.encrypt(sComy)
        xElem0.AppendChild(xQXF)
        Dim xOOO As XmlElement = xmlDoc.CreateElement("OOO")
        xOOO.InnerText = dorravan.eny.encrypt(f备注textBox1.Text)
        xElem0.AppendChild(xOOO)

        Dim xJKJ As XmlElement = xmlDoc.CreateElement("JKJ")
        xJKJ.InnerText = dorravan.eny.encrypt(CAStextBox2.Text.Trim().Replace(" ", ""))
        xElem0.AppendChild(xJKJ)
        Dim xKLP As XmlElement = xmlDoc.CreateElement("KLP")
        ' KLP and HNE hold the same formatted name, HNE trimmed. VGH/NET and WPJ/LKK repeat this
        ' pattern for the English name and the formula.
        xKLP.InnerText = dorravan.eny.encrypt(f中文化学名RTFRichTextBox.FormtStrSave)
        xElem0.AppendChild(xKLP)
        Dim xHNE As XmlElement = xmlDoc.CreateElement("HNE")
        xHNE.InnerText = dorravan.eny.encrypt(f中文化学名RTFRichTextBox.FormtStrSave.Trim)
        xElem0.AppendChild(xHNE)
        Dim xVGH As XmlElement = xmlDoc.CreateElement("VGH")
        xVGH.InnerText = dorravan.eny.encrypt(f英文化学名RTFRichTextBox.FormtStrSave)
        xElem0.AppendChild(xVGH)
        Dim xNET As XmlElement = xmlDoc.CreateElement("NET")
        xNET.InnerText = dorravan.eny.encrypt(f英文化学名RTFRichTextBox.FormtStrSave.Trim)
        xElem0.AppendChild(xNET)

        Dim xWPJ As XmlElement = xmlDoc.CreateElement("WPJ")
        xWPJ.InnerText = dorravan.eny.encrypt(f化学分子式RTFRichTextBox.FormtStrSave)
        xElem0.AppendChild(xWPJ)

        Dim xLKK As XmlElement = xmlDoc.CreateElement("LKK")
        xLKK.InnerText = dorravan.eny.encrypt(f化学分子式RTFRichTextBox.FormtStrSave.Trim())
        xElem0.AppendChild(xLKK)

        Dim xQFO As XmlElement = xmlDoc.CreateElement("QFO")
        xQFO.InnerText = dorravan.eny.encrypt(infotextBox2.Text)
        xElem0.AppendChild(xQFO)
        ' The structure image is re-encoded as JPEG, converted to Base64, encrypted, and stored in
        ' the VRF attribute. With no image, VRF is written as an empty string so the CDK element
        ' is always present.
        If Me.f结构式PictureBox.Image IsNot Nothing Then
            Dim mstream As New MemoryStream()
            f结构式PictureBox.Image.Save(mstream, Imaging.ImageFormat.Jpeg)
            mstream.Flush()
            Dim pic As Byte() = mstream.ToArray()
            Dim xCDK As XmlElement = xmlDoc.CreateElement("CDK")
            xCDK.SetAttribute("VRF", eny.encrypt(Convert.ToBase64String(pic)))
            xElem0.AppendChild(xCDK)
        Else
            Dim xCDK As XmlElement = xmlDoc.CreateElement("CDK")
            xCDK.SetAttribute("VRF", "")
            xElem0.AppendChild(xCDK)
        End If
        root.AppendChild(xElem0)
        xmlDoc.Save(dataFile)
        toolStripStatusLabel1.Text = "当前文件保存在: " & dataFile
        ' Reloading happens only after xmlDoc.Save, so OpenT and Read see the file just written.
        OpenT()
        Read()
    End Sub

    ''' <summary>
    ''' Accepts a CAS number of the form digits-digits-digit: 2 to 7 digits, then exactly 2, then
    ''' one check digit. The check digit must match the weighted sum of the other digits.
    ''' </summary>
    Private Function VCAS(ByVal tb As TextBox) As Boolean
        Dim S As String = tb.Text.Trim
        If S <> "" Then
            Dim R1 As Boolean, R2 As Integer = 0
            ' R1 requires every non-hyphen character to be a digit, so inner spaces fail. R2
            ' counts hyphens and must equal exactly 2.
            R1 = System.Text.RegularExpressions.Regex.IsMatch(S.Replace("-", ""), "^[0-9]*$")
            For I As Integer = 0 To S.Length - 1
                If S(I) = "-"c Then
                    R2 += 1
                End If
            Next
            If R2 = 2 AndAlso R1 Then
                Dim F1 As Integer = 0, F2 As Integer = 0, F3 As Integer = 0
                F1 = S.Substring(0, S.IndexOf("-"c, 0)).Length
                S = S.Substring(S.IndexOf("-"c, 0) + 1)
                F2 = S.Substring(0, S.IndexOf("-"c, 0)).Length
                S = S.Substring(S.IndexOf("-"c, 0) + 1)
                F3 = S.Length
                ' F1, F2 and F3 are the lengths of the three hyphen-separated groups.
                If F1 <= 7 AndAlso F1 > 1 AndAlso F2 = 2 AndAlso F3 = 1 Then
                    Dim Z1 As String = tb.Text.Replace("-", "")
                    Z1 = Z1.Replace(" ", "")
                    Dim Z2 As String = Z1.Substring(0, Z1.Length - 1)
                    Dim Z3 As Integer = 0, Z4 As Integer = 0
                    ' Weights run 1, 2, 3 … from the rightmost digit before the check digit. For
                    ' 7732-18-5: 8·1+1·2+2·3+3·4+7·5+7·6 = 105.
                    For I As Integer = 1 To Z2.Length
                        Z3 = Convert.ToInt32(Z2.Substring(Z2.Length - I, 1))
                        Z4 += Z3 * I
                    Next
                    Dim Z5 As Integer
                    ' Z5 is the sum's remainder mod 10; in the example 105 gives 5, which equals
                    ' the final digit, so the number is accepted.
                    Math.DivRem(Z4, 10, Z5)
                    Dim Z7 As Integer = Convert.ToInt32(Z1.Substring(Z1.Length - 1, 1))
                    If Z5 = Z7 Then
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return False
                End If
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns all missing or invalid field messages joined together; an empty result means the
    ''' form passed every check.
    ''' </summary>
    Private Function PrintV() As String
        Dim PrintError As String = ""
        ' A unit name consisting of exactly one space is treated as empty.
        If f单位名称TextBox.Text = "" OrElse f单位名称TextBox.Text = " " Then
            PrintError = PrintError & "请填写单位名称" & vbLf & vbCr
        End If
        If f第一联系人TextBox.Text = "" Then
            PrintError = PrintError & "请填写联系人姓名" & vbLf & vbCr
        End If
        If f首选EmailTextBox.Text = "" Then
            PrintError = PrintError & "请填写电子邮件地址" & vbLf & vbCr
        End If
        If f首选EmailTextBox.Text.Replace(" ", "") <> "" Then
            If Not isEmail(f首选EmailTextBox.Text.Replace(" ", "")) Then
                PrintError = PrintError & "电子邮件地址格式不正确;" & vbLf
            End If
        End If
        ' For 中国 (China), the area combo must also be filled; other countries need only the street
        ' address.
        If f国家ComboBox.Text = "中国" Then
            If f地区ComboBox.Text = "" OrElse f地址TextBox.Text = "" Then
                PrintError = PrintError & "请确认地址是否完整" & vbLf & vbCr
            End If
        Else
            If f地址TextBox.Text = "" Then
                PrintError = PrintError & "请确认地址是否完整" & vbLf & vbCr
            End If
        End If
        If f邮编TextBox.Text = "" Then
            PrintError = PrintError & "请填写邮政编码" & vbLf & vbCr
        End If
        If f电话区号TextBox.Text = "" Then
            PrintError = PrintError & "请填写电话区号" & vbLf & vbCr
        End If
        If f首选联系电话TextBox.Text = "" Then
            PrintError = PrintError & "请填写联系电话" & vbLf & vbCr
        End If
        If f首选传真号码TextBox.Text = "" Then
            PrintError = PrintError & "请填写办公传真" & vbLf & vbCr
        End If

        ' Any of the three notification choices is accepted.
        If radioButton1.Checked = False AndAlso radioButton2.Checked = False AndAlso radioButton3.Checked = False Then
            PrintError = PrintError & "请选择结果通知方式" & vbLf & vbCr
        End If

        ' The CAS number is optional, and the literal "(未知)" (unknown) skips the check-digit test.
        If CAStextBox2.Text.Trim() <> "" Then
            If CAStextBox2.Text.Trim() <> "(未知)" Then
                If Not VCAS(CAStextBox2) Then
                    PrintError = PrintError & "美国化学文摘号（CAS号）填写错误" & vbLf
                End If
            End If
        End If
        If f中文化学名RTFRichTextBox.FormtStrSave() = "" Then
            PrintError = PrintError & "请填写中文化学物质名称" & vbLf
        End If
        If f英文化学名RTFRichTextBox.FormtStrSave() = "" Then
            PrintError = PrintError & "请填写英文化学物质名称" & vbLf
        End If
        If f化学分子式RTFRichTextBox.FormtStrSave() = "" Then
            PrintError = PrintError & "请填写化学物质分子式" & vbLf
        End If
        Return PrintError
    End Function


    ''' <summary>
    ''' If nothing has been saved yet, or the button reads "另存为" (Save As), the user picks a path
    ''' and Save writes it. Otherwise no file is written here; only the labels and panels are reset.
    ''' </summary>
    Private Sub SaveButton4_Click(sender As System.Object, e As System.EventArgs)
        Dim strPrint As String = ""
        If strPrint <> "" Then
            MessageBox.Show(strPrint, "提示：", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            If blSave = False OrElse SaveButton4.Text = "另存为" Then
                Dim saveFileDialog1 As New SaveFileDialog
                saveFileDialog1.Filter = "cx文件(*.cx)|*.cx"
                saveFileDialog1.Title = "化学物质技术判别报告"


                ' The suggested file name gets a _yyMMdd_HHmmss suffix so successive saves don't
                ' collide.
                saveFileDialog1.FileName = "化学物质技术判别报告" & DateTime.Now.ToString("_yyMMdd_HHmmss")
                If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                    dataFile = saveFileDialog1.FileName
                    Save()
                    blSave = True
                Else
                    ' Cancelling the dialog leaves dataFile, blSave and the panel layout
                    ' unchanged.
                    Exit Sub
                End If
            End If
            ' After a save, the left panel is shown and the right panel is collapsed.
            FileNemeLabel.Text = ""
            FileNemeLabel.ToolTipText = ""
            toolStripStatusLabel1.Text = "当前打开的文件: " & dataFile
            splitContainer1.Panel1Collapsed = False
            splitContainer1.Panel2Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Despite the parameter name, the path is the name of an embedded manifest resource in the
    ''' running assembly. The result is Nothing if the resource yields no tables or reading throws.
    ''' </summary>
    Public Shared Function GetDataSetByXml(ByVal XMLFilePath As String) As DataSet


        Dim ds As New DataSet()
        Try
            Dim myAssembly As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim stream As System.IO.Stream = myAssembly.GetManifestResourceStream(XMLFilePath)
            ds.ReadXml(stream)
            If ds.Tables.Count > 0 Then
                Return ds
            Else
                Return Nothing
            End If
        Catch
            Return Nothing
        End Try
    End Function
    Private Sub Province()
        Dim regionSet As DataSet = GetDataSetByXml("查新客户端.QH.xml")
        Dim dt As DataTable = regionSet.Tables(0)
        f省ComboBox.Items.Clear()
        f省ComboBox.Text = String.Empty
        For index As Integer = 0 To dt.Rows.Count - 1
            ' Column 2 holds the province. Duplicates are skipped because the table has one row
            ' per area, so provinces repeat.
            If Not f省ComboBox.Items.Contains(dt.Rows(index)(2)) Then
                f省ComboBox.Items.Add(dt.Rows(index)(2))
            End If
        Next
        ' Selects the first province so a value is always present for City's filter.
        f省ComboBox.SelectedIndex = 0
    End Sub


    Private Sub City()
        Dim regionSet As DataSet = GetDataSetByXml("查新客户端.QH.xml")
        Dim dt As DataTable = regionSet.Tables(0)
        ' Apostrophes are doubled so the combo text stays a valid DataTable.Select string literal.
        ' LIKE with % matches any province containing the text, and column 3 supplies city names.
        Dim drNewRow As DataRow() = dt.Select("Province like '%" & f省ComboBox.Text.Replace("'", "''") & "%'")
        f市ComboBox.Items.Clear()
        f市ComboBox.Text = String.Empty
        For index As Integer = 0 To drNewRow.Length - 1
            If Not f市ComboBox.Items.Contains(drNewRow(index)(3)) Then
                f市ComboBox.Items.Add(drNewRow(index)(3))
            End If
        Next
    End Sub

    Private Sub Area()
        Dim regionSet As DataSet = GetDataSetByXml("查新客户端.QH.xml")
        Dim dt As DataTable = regionSet.Tables(0)
        ' Area filters by the same province match and an exact city name, then lists the distinct
        ' values of column 4.
        Dim drNewRow As DataRow() = dt.Select("Province like '%" & f省ComboBox.Text.Replace("'", "''") & "%' and city='" & f市ComboBox.Text.Replace("'", "''") & "'")
        f地区ComboBox.Items.Clear()
        f地区ComboBox.Text = String.Empty
        For index As Integer = 0 To drNewRow.Length - 1
            If Not f地区ComboBox.Items.Contains(drNewRow(index)(4)) Then
                f地区ComboBox.Items.Add(drNewRow(index)(4))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a code of VcodeNum characters from 35 tokens. r.Next(35) yields indexes 0 to 34, so
    ''' every token can appear.
    ''' </summary>
    Public Function RndNum(ByVal VcodeNum As Integer) As String
        Dim sNum As String = "0,1,2,3,4,5,6,7,8,9,A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,W,X,Y,Z"
        Dim sCode() As String = sNum.Split(","c)
        Dim iCode As String = ""
        Dim iRnd As Integer = -1
        Dim r As New Random()
        For Cid As Integer = 1 To VcodeNum
            If iRnd <> -1 Then
                ' After the first character, the generator is reseeded from the position, the
                ' previous index and the clock tick.
                r = New Random(CInt(Cid * iRnd * (DateTime.Now.Ticks Mod Integer.MaxValue) Mod Integer.MaxValue))
            End If
            Dim rCode As Integer = r.Next(35)
            ' If an index repeats the previous one, the whole code is regenerated from scratch. As
            ' a result, no two adjacent characters are ever equal.
            If iRnd <> -1 AndAlso iRnd = rCode Then
                Return RndNum(VcodeNum)
            End If
            iRnd = rCode
            iCode &= sCode(rCode)
        Next
        Return iCode
    End Function

    ''' <summary>
    ''' Print preview opens only when PrintV finds no problems; otherwise its messages are shown.
    ''' </summary>
    Private Sub 打印预览ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim strPrint As String = PrintV()
        If strPrint <> "" Then
            MessageBox.Show(PrintV(), "提示：以下数据项为必填项。", MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
        Else
            Try
                Dim fsp As New FormPrintShow
                ' intPrint is set to 1 while the preview runs when sn is empty, and set back to 0
                ' after the dialog closes. Any exception is shown to the user as a printer error.
                If sn = "" Then
                    intPrint = 1
                End If
                fsp.pd = printDocument1
                fsp.pd.DocumentName = "1"
                fsp.ShowDialog()
                intPrint = 0
            Catch ex As Exception
                MessageBox.Show("打印错误：" & "(" & ex.Message & ")" & " ， " & "请检查打印机。")
            End Try
        End If

    End Sub

End Class
End Namespace
