Imports Analog1

Public Class ReadTests
    ''' <summary>The program's own default instance of Form1 on this thread.</summary>
    Private ReadOnly Form As Form1 = Global.Analog1.My.MyProject.Forms.Form1

    ''' <summary>Writes a memory image: all FF, then the given bytes from column col of row.</summary>
    Private Shared Function ImageFile(ByVal size As Integer, ParamArray rows()() As Integer) As String
        Dim data(511) As Byte
        For i As Integer = 0 To 511 : data(i) = &HFF : Next
        For Each row() As Integer In rows
            For k As Integer = 2 To row.Length - 1 : data(row(0) * 16 + row(1) + k - 2) = row(k) : Next
        Next
        Dim fileName As String = IO.Path.GetTempFileName()
        IO.File.WriteAllBytes(fileName, data.Take(size).ToArray())
        Return fileName
    End Function

    <Fact>
    Public Sub ReadShowsChannelsAndSettings()
        ' Channel 1: separate TX, 440.125 / 445.125 MHz, 88.5 and D023N, bits 0x10 and 0x01.
        ' Channel 2: encrypted layout at 430.5 MHz with bit 0x40. Channel 3: empty.
        ' Row 27: CheckBox1, ComboBox8 = 1, ComboBox7 = 1; ComboBox2 = 20 lies outside its list;
        ' KD2 = &H35, KD3 = 9, &HB = 7, &HC = 11, KD6 = &HA2.
        Form.ReadFile(ImageFile(512,
            {5, 4, &HD4, &H93, &H9F, &HF4, &H34, &HA7, &H85, &H8, &H13, &H80, &H13},
            {6, 4, &H10, &HE4, &H90, 0, 0, 0, 0, 0, 0, 0, &H40},
            {27, 4, &H46, 20, &H35, 9, 0, 0, 0, 7, 11, &HA2}))

        Dim row1 = Enumerable.Range(0, 12).Select(Function(c) Form.DGV.Item(c, 0).Value).ToArray()
        Assert.Equal(New Object() {"1", "440.12500", "88.5", "445.12500", "D023N", "1", "0", "0", "1", "0", "0", "0"}, row1)
        Dim encrypted As String = If(Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName = "zh", "加密", "Encrypted")
        Assert.Equal(New Object() {"430.50000", encrypted, "430.50000", encrypted, "1"},
                     {Form.DGV.Item(1, 1).Value, Form.DGV.Item(2, 1).Value, Form.DGV.Item(3, 1).Value, Form.DGV.Item(4, 1).Value, Form.DGV.Item(10, 1).Value})
        For Each c As Integer In {0, 1, 3, 7}
            Assert.True(Form.DGV.Item(c, 0).ReadOnly)
            Assert.Equal(Drawing.Color.Gray, Form.DGV.Item(c, 0).Style.BackColor)
        Next
        Assert.False(Form.DGV.Item(2, 0).ReadOnly)
        Assert.Null(Form.DGV.Item(1, 2).Value)
        Assert.False(Form.DGV.Item(1, 2).ReadOnly)

        Assert.True(Form.CheckBox1.Checked)
        Assert.False(Form.CheckBox2.Checked)
        Assert.Equal({0, 5, 9, 3, 1, 1, 7, 10, 11, 2},
                     {Form.ComboBox2, Form.ComboBox3, Form.ComboBox4, Form.ComboBox5, Form.ComboBox7, Form.ComboBox8, Form.ComboBox9, Form.ComboBox10, Form.ComboBox11, Form.ComboBox12}.Select(Function(box) box.SelectedIndex))
    End Sub

    <Fact>
    Public Sub ReadStepsToTheBandOfAChannel()
        ' 360.125 MHz with D754I on RX and no TX frequency or tone.
        Form.ComboBox1.SelectedIndex = 0
        Form.ReadFile(ImageFile(512, {5, 4, &HD4, &H81, &H25, &HFF, &HFF, &HFF, &HEC, &HC1, &HFF, &HFF, 2}))
        Assert.Equal("350-400", Form.ComboBox1.Text)
        Assert.Equal(New Object() {"360.12500", "D754I", Nothing, "OFF"},
                     {Form.DGV.Item(1, 0).Value, Form.DGV.Item(2, 0).Value, Form.DGV.Item(3, 0).Value, Form.DGV.Item(4, 0).Value})
    End Sub

    Private Pressed As String

    ''' <summary>Presses the button of that text in the next message box that opens on this thread.</summary>
    Private Sub PressInNextBox(ByVal text As String)
        Dim presser As New Timer With {.Interval = 200}
        AddHandler presser.Tick,
            Sub()
                For Each box As Form In Application.OpenForms
                    Dim button = box.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = text)
                    If button IsNot Nothing Then
                        presser.Stop()
                        Pressed = text
                        button.PerformClick()
                        Exit For
                    End If
                Next
            End Sub
        presser.Start()
    End Sub

    <Fact>
    Public Sub MsgboxCHReturnsTheButtonPressed()
        PressInNextBox("No")
        Assert.Equal(MsgBoxResult.No, CType(MsgboxCH("Go on?", MsgBoxStyle.YesNo), MsgBoxResult))
    End Sub

    <Fact>
    Public Sub ReadShowsAShortFileInAMessageBox()
        Form.ReadFile(ImageFile(512, {5, 4, &HD4, &H93, &H9F}))
        PressInNextBox("OK")
        Form.ReadFile(ImageFile(100))
        Assert.Equal("OK", Pressed)
        Assert.Equal("440.12500", Form.DGV.Item(1, 0).Value)
    End Sub
End Class
