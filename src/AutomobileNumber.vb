''' <summary>
''' A four-box vehicle plate number entry: txtPart1, txtPart3 and txtPart4 take digits, and txtPart2
''' takes one letter from a fixed set. Focus moves forward on Enter or when a box reaches its
''' MaxLength, and back on Backspace in an empty box. _PlateMode and _AutoInsert are read from
''' AutomobileNumber.INI beside the executable on Load, changed by the CMenu1 to CMenu4 items, and
''' written back after every change. eventSearch fires when the last box of the current mode fills,
''' and getNumber joins the parts into one string, or returns "NULL" when they are incomplete.
''' </summary>
Public Class AutomobileNumber

    Public Sub loadsetting()
        'AutomobileNumber.INI
        'PlateMode:1
        'AutoInsert:0
        Dim RowsOfFile() As String
        Dim CommonLayer As New cCommonLayer
        Try
            'get directury path by same programm 
            Dim Path As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
            ' The file is expected to hold exactly two "Key:value" rows in a fixed order. Each
            ' value is the text after the colon, read with Val. A missing file, a missing row or a
            ' row with no colon throws here, and the Catch below handles it.
            RowsOfFile = CommonLayer.ReadFromFile(Path & "\AutomobileNumber.INI").Split(vbCrLf)
            ' Val turns "PlateMode:2" into 2. Text that is not a number gives 0, which matches no
            ' Case below, so no mode item is checked.
            _PlateMode = Val(RowsOfFile(0).Split(":")(1))
            ' Any nonzero number converts to True and 0 to False, so a saved "AutoInsert:0" reads
            ' back as False.
            _AutoInsert = Val(RowsOfFile(1).Split(":")(1))
            Select Case _PlateMode
                Case 1
                    CMenu1.Checked = True
                Case 2
                    CMenu2.Checked = True
                Case 3
                    CMenu3.Checked = True
            End Select
            Select Case _AutoInsert
                Case False
                    CMenu4.Checked = False
                Case True
                    CMenu4.Checked = True
            End Select
        Catch
            ' This writes the current field values so the file exists next time. On this path the
            ' menu checks are not updated from those values.
            Savesetting()
        End Try
    End Sub
    Public Sub Savesetting()
        Dim CommonLayer As New cCommonLayer
        Dim Path As String = IO.Path.GetDirectoryName(Application.ExecutablePath)
        ' The Boolean goes through Val, so it is stored as a number, which loadsetting reads back
        ' as nonzero for True and 0 for False.
        CommonLayer.WriteToFile(Path & "\AutomobileNumber.INI", "PlateMode:" & _PlateMode.ToString & vbCrLf & "AutoInsert:" & Val(_AutoInsert).ToString)
    End Sub
    ''' <summary>
    ''' NumPart1 and NumPart3 are required, and NumPart4 must be empty or exactly two characters;
    ''' otherwise the literal string "NULL" is returned, not Nothing. For example, "12", "ب", "345",
    ''' "67" gives "345-67ب12". Without the letter this becomes "12345-67", without the last part
    ''' "345ب12", and with neither "12345".
    ''' </summary>
    Public Function getNumber(ByVal NumPart1 As String, ByVal NumPart2 As String, ByVal NumPart3 As String, ByVal NumPart4 As String) As String
        Dim Number As String = ""
        If NumPart1 <> "" And NumPart3 <> "" And (NumPart4 = "" Or Len(NumPart4) = 2) Then
            If NumPart2 <> "" And NumPart4 <> "" Then Number = NumPart3 & "-" & NumPart4 & NumPart2 & NumPart1
            If NumPart2 = "" And NumPart4 <> "" Then Number = NumPart1 & NumPart3 & "-" & NumPart4
            If NumPart2 <> "" And NumPart4 = "" Then Number = NumPart3 & NumPart2 & NumPart1
            If NumPart2 = "" And NumPart4 = "" Then Number = NumPart1 & NumPart3
            Return Number
        Else
            Return "NULL"
        End If
    End Function
    ''' <summary>
    ''' Each box is trimmed before it is validated, so a box holding only spaces counts as empty.
    ''' </summary>
    Public Function getNumber() As String
        'xx#x xx#
        Return getNumber(Trim(txtPart1.Text), Trim(txtPart2.Text), Trim(txtPart3.Text), Trim(txtPart4.Text))
    End Function
    Public Sub doFocus()
        txtPart1.Focus()
        txtPart1.SelectAll()
    End Sub
    ''' <summary>
    ''' In mode 1, Enter moves on to txtPart4. In modes 2 and 3 it takes txtPart4 out of the tab
    ''' order and raises eventSearch with txtPart3 as sender, so the search starts at the third
    ''' part.
    ''' </summary>
    Public Sub TextBox10_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPart3.KeyDown
        If e.KeyCode = Keys.Enter Then
            If _PlateMode = 1 Then
                txtPart4.Focus()
                txtPart4.SelectAll()
            End If
            If _PlateMode = 2 Or _PlateMode = 3 Then
                txtPart4.TabStop = False
                RaiseEvent eventSearch(sender, e)
            End If
        End If

        If e.KeyCode = Keys.Back Then
            If Len(txtPart3.Text) = 0 Then
                txtPart2.Focus()
                txtPart2.SelectAll()
            End If
        End If
    End Sub
    Private Sub TextBox11_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPart2.GotFocus
        ' This fills an empty txtPart2 on focus, and TextChanged then moves focus straight on to
        ' txtPart3. A letter already there is kept, and focus stays.
        If (_PlateMode = 1 Or _PlateMode = 2) And _AutoInsert = True And txtPart2.Text = "" Then txtPart2.Text = "ع"
        ' Mode 3 never leaves the caret in the letter box. TextBox11_TextChanged does the same for
        ' any text change.
        If _PlateMode = 3 Then
            txtPart3.Focus()
            txtPart3.SelectAll()
        End If
    End Sub
    Public Sub TextBox11_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPart2.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPart3.Focus()
            txtPart3.SelectAll()
        End If
        If e.KeyCode = Keys.Back Then
            If Len(txtPart2.Text) = 0 Then
                txtPart1.Focus()
                txtPart1.SelectAll()
            End If
        End If
    End Sub
    Public Sub TextBox12_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPart1.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtPart2.Focus()
            txtPart2.SelectAll()
        End If
    End Sub
    Public Sub TextBox12_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPart1.KeyPress
        ' Keys.Back, Keys.Escape, Keys.D0 and Keys.D9 equal the character codes of Backspace,
        ' Escape, 0 and 9. Apart from Backspace and Escape, only ASCII digits 0 to 9 get through.
        If Not Asc(e.KeyChar) = Keys.Back Then
            If Not Asc(e.KeyChar) = Keys.Escape Then
                If Asc(e.KeyChar) < Keys.D0 Or Asc(e.KeyChar) > Keys.D9 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This is the same digit filter as txtPart1's.
    ''' </summary>
    Public Sub TextBox10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPart3.KeyPress
        If Not Asc(e.KeyChar) = Keys.Back Then
            If Not Asc(e.KeyChar) = Keys.Escape Then
                If Asc(e.KeyChar) < Keys.D0 Or Asc(e.KeyChar) > Keys.D9 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    Public Sub TextBox9_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPart4.KeyPress
        If Not Asc(e.KeyChar) = Keys.Back Then
            If Not Asc(e.KeyChar) = Keys.Escape Then
                If Asc(e.KeyChar) < Keys.D0 Or Asc(e.KeyChar) > Keys.D9 Then
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Backspace and Escape pass, and otherwise only the listed letters are accepted. The list
    ''' holds both the Arabic and the Persian forms of yeh. Everything else, including digits and
    ''' Latin letters, is dropped.
    ''' </summary>
    Public Sub TextBox11_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPart2.KeyPress
        If Not Asc(e.KeyChar) = Keys.Back Then
            If Not Asc(e.KeyChar) = Keys.Escape Then
                If e.KeyChar = "ا" Or _
                    e.KeyChar = "ب" Or _
                    e.KeyChar = "ت" Or _
                    e.KeyChar = "ج" Or _
                    e.KeyChar = "د" Or _
                    e.KeyChar = "س" Or _
                    e.KeyChar = "ص" Or _
                    e.KeyChar = "ط" Or _
                    e.KeyChar = "ع" Or _
                    e.KeyChar = "ق" Or _
                    e.KeyChar = "ل" Or _
                    e.KeyChar = "م" Or _
                    e.KeyChar = "ن" Or _
                    e.KeyChar = "و" Or _
                    e.KeyChar = "ه" Or _
                    e.KeyChar = "ي" Or _
                    e.KeyChar = "ی" Then
                    e.Handled = False
                Else
                    e.Handled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting Part1 from code also fires this, so a full value moves focus to txtPart2.
    ''' </summary>
    Public Sub TextBox12_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPart1.TextChanged
        If Len(txtPart1.Text) = txtPart1.MaxLength Then
            txtPart2.Focus()
            txtPart2.SelectAll()
        End If
    End Sub
    Public Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPart2.TextChanged
        ' In mode 3 any change, even a partial one, moves on. This pairs with the focus skip in
        ' TextBox11_GotFocus.
        If Len(txtPart2.Text) = txtPart2.MaxLength Or _PlateMode = 3 Then
            txtPart3.Focus()
            txtPart3.SelectAll()
        End If
    End Sub
    Public Sub TextBox10_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPart3.TextChanged
        ' A full txtPart3 triggers the same branches as Enter in TextBox10_KeyDown, so a search
        ' fires as soon as the box fills in modes 2 and 3.
        If Len(txtPart3.Text) = txtPart3.MaxLength Then
            If _PlateMode = 1 Then
                txtPart4.Focus()
                txtPart4.SelectAll()
            End If
            If _PlateMode = 2 Or _PlateMode = 3 Then
                txtPart4.TabStop = False
                RaiseEvent eventSearch(sender, e)
            End If
        End If
    End Sub
    Public Sub TextBox9_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPart4.KeyDown

        ' Only Backspace in an already empty box steps back. This handler reacts to no Enter key,
        ' so in mode 1 searching relies on txtPart4 filling.
        If e.KeyCode = Keys.Back Then
            If Len(txtPart4.Text) = 0 Then
                txtPart3.Focus()
                txtPart3.SelectAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only the three mode items are cleared; CMenu4, the auto-insert toggle, is left as it is.
    ''' </summary>
    Private Sub unCkeck()
        CMenu1.Checked = False
        CMenu2.Checked = False
        CMenu3.Checked = False
    End Sub
    Private Sub CMenu1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMenu1.Click
        unCkeck()
        CMenu1.Checked = True
        _PlateMode = 1
        Savesetting()

    End Sub
    Private Sub CMenu2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMenu2.Click
        unCkeck()
        CMenu2.Checked = True
        _PlateMode = 2
        Savesetting()

    End Sub
    ''' <summary>
    ''' Mode 3 skips the letter box, so auto-insert is forced off along with it and saved that way.
    ''' </summary>
    Private Sub CMenu3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMenu3.Click
        unCkeck()
        CMenu3.Checked = True
        _PlateMode = 3
        CMenu4.Checked = False
        _AutoInsert = False
        Savesetting()
    End Sub

    Private Sub CMenu4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMenu4.Click
        ' The check is flipped by hand, and the field mirrors it. In mode 3 the flip is undone at
        ' once, which keeps _AutoInsert False whenever CMenu3 is checked.
        CMenu4.Checked = Not CMenu4.Checked
        _AutoInsert = CMenu4.Checked
        If CMenu3.Checked = True Then
            CMenu4.Checked = False
            _AutoInsert = False
        End If
        Savesetting()
    End Sub

    Private Sub AutomobileNumber_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadsetting()
    End Sub

    Private Sub AutomobileNumber_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, txtPart1.MouseDown, txtPart2.MouseDown, txtPart3.MouseDown, txtPart4.MouseDown
        ' Only the middle button opens the settings menu. It is shown at txtPart3's X offset, on
        ' the top edge.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            CMenue1.RightToLeft = Windows.Forms.RightToLeft.No
            CMenue1.Show(Me, txtPart3.Location.X, 0)
        End If
    End Sub

    Private Sub TextBox9_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPart4.TextChanged
        ' In mode 1 the search fires once txtPart4 reaches MaxLength. In modes 2 and 3 this box
        ' never raises it.
        If _PlateMode = 1 And txtPart4.TextLength = txtPart4.MaxLength Then RaiseEvent eventSearch(sender, e)
    End Sub

    ''' <summary>
    ''' Setting any Part property fires that box's TextChanged handler, which can move focus or
    ''' raise eventSearch.
    ''' </summary>
    Public Property Part1 As String
        Set(ByVal value As String)
            Me.txtPart1.Text = value
        End Set
        Get
            Return Me.txtPart1.Text
        End Get
    End Property
    Public Property Part2 As String
        Set(ByVal value As String)
            Me.txtPart2.Text = value
        End Set
        Get
            Return Me.txtPart2.Text
        End Get
    End Property
    Public Property Part3 As String
        Set(ByVal value As String)
            Me.txtPart3.Text = value
        End Set
        Get
            Return Me.txtPart3.Text
        End Get
    End Property
    Public Property Part4 As String
        Set(ByVal value As String)
            Me.txtPart4.Text = value
        End Set
        Get
            Return Me.txtPart4.Text
        End Get
    End Property
    Public Property Fonts As Font
        Set(ByVal value As Font)
            Me.txtPart4.Font = value
            Me.txtPart3.Font = value
            Me.txtPart2.Font = value
            Me.txtPart1.Font = value
        End Set
        Get
            ' Only txtPart4's font is returned. The setter keeps all four boxes the same, but a
            ' font changed directly on another box is not reflected.
            Return Me.txtPart4.Font
        End Get
    End Property
    ''' <summary>
    ''' These fields are public and also written directly by the handlers and loadsetting. Only
    ''' PlateMode 1, 2 and 3 have behaviour. With any other value, filling txtPart3 or txtPart4
    ''' raises no search.
    ''' </summary>
    Public _AutoInsert As Boolean = False
    Public _PlateMode As Byte = 1
    Public _DirectoryPath As String

    Public Event eventSearch(ByVal sender As System.Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' The setter changes only the field. It neither updates CMenu4 nor saves the file, and it does
    ''' not enforce the rule that mode 3 forces auto-insert off.
    ''' </summary>
    Public Property AutoInsert() As Boolean
        Set(ByVal value As Boolean)
            Me._AutoInsert = value
        End Set
        Get
            Return Me._AutoInsert
        End Get
    End Property
    ''' <summary>
    ''' As with AutoInsert, no menu item is re-checked and nothing is saved here, so the INI keeps
    ''' its old mode until a menu click writes it.
    ''' </summary>
    Public Property PlateMode() As Byte
        Set(ByVal value As Byte)
            Me._PlateMode = value
        End Set
        Get
            Return Me._PlateMode
        End Get
    End Property
    Public Property DirectoryPath() As String
        Set(ByVal value As String)
            Me._DirectoryPath = value
        End Set
        Get
            Return Me._DirectoryPath
        End Get
    End Property
    ''' <summary>
    ''' This lets outside code open the same settings menu. It passes Nothing for both arguments,
    ''' which PictureBox1_Click never reads.
    ''' </summary>
    Public Sub clickOnMenue()
        PictureBox1_Click(Nothing, Nothing)
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        CMenue1.RightToLeft = Windows.Forms.RightToLeft.No
        CMenue1.Show(Me, txtPart3.Location.X, 0)
    End Sub
End Class
