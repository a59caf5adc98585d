Public Class Form1

    Public Sub New()
        InitializeComponent()
        ' The settings lists hold the numbers that each stored value can reach.
        For Each box As ComboBox In New ComboBox() {ComboBox2, ComboBox3, ComboBox4, ComboBox5, ComboBox7, ComboBox8, ComboBox9, ComboBox10, ComboBox11, ComboBox12}
            box.DropDownStyle = ComboBoxStyle.DropDownList
            box.Width = 45
            For n As Integer = 0 To If(box Is ComboBox7, 1, If(box Is ComboBox8, 3, 15))
                box.Items.Add(CStr(n))
            Next
        Next
        For i As Integer = 1 To 16
            DGV.Rows.Add(CStr(i))
        Next
        Com1Max = ComboBox1.Items.Count
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>The band's text is "low-high" in MHz.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim band() As String = Split(CStr(ComboBox1.SelectedItem), "-")
        RXFQMin = Val(band(0))
        RXFQMax = Val(band(1))
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Using dialog As New OpenFileDialog
            If dialog.ShowDialog() = DialogResult.OK Then ReadFile(dialog.FileName)
        End Using
    End Sub

    ''' <summary>
    ''' Loads a radio memory image, the rows of ReadData in order, and shows it. A file shorter
    ''' than ReadData is not loaded.
    ''' </summary>
    Public Sub ReadFile(ByVal fileName As String)
        Dim data() As Byte = IO.File.ReadAllBytes(fileName)
        If data.Length < ReadData.Length Then
            MsgboxCH(fileName & " holds " & data.Length & " bytes; a memory image holds " & ReadData.Length & ".", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Buffer.BlockCopy(data, 0, ReadData, 0, ReadData.Length)
        ReadtoLoad()
    End Sub
End Class
