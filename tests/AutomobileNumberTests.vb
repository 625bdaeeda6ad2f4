Imports System.Reflection

' Each test hosts the control on a shown form, as a host program does, and types into its
' boxes through the boxes' own window messages.
Public Class AutomobileNumberTests
    Implements IDisposable

    ''' <summary>
    ''' Settings file beside the running executable; the tests expect the control to read and write
    ''' AutomobileNumber.INI at this exact path, so it is deleted before and after each test.
    ''' </summary>
    Private ReadOnly Ini As String = IO.Path.Combine(IO.Path.GetDirectoryName(Application.ExecutablePath), "AutomobileNumber.INI")
    Private ReadOnly Host As New Form
    Private ReadOnly Plate As New AutomobileNumber.AutomobileNumber
    ''' <summary>
    ''' Counts eventSearch raises over one whole test; the handler is added once in the constructor,
    ''' so counts only grow, as ModeTwoSearchesFromBoxThree's 1 then 2 shows.
    ''' </summary>
    Private Searches As Integer

    Public Sub New()
        IO.File.Delete(Ini)
        Host.Controls.Add(Plate)
        AddHandler Plate.eventSearch, Sub(s, e) Searches += 1
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Close()
        IO.File.Delete(Ini)
    End Sub

    ''' <summary>
    ''' Settings must be written before Host.Show, because the control reads them when it is shown;
    ''' DoEvents lets that load and any focus changes finish before the test acts.
    ''' </summary>
    Private Sub Start(Optional ByVal Settings As String = Nothing)
        If Settings IsNot Nothing Then IO.File.WriteAllText(Ini, Settings)
        Host.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Wraps a raw window message for the box and invokes the protected Control.WndProc by
    ''' reflection, so the box's own key handlers see it as real keyboard input; DoEvents then runs
    ''' any queued focus moves.
    ''' </summary>
    Private Shared Sub Send(ByVal Box As Control, ByVal Msg As Integer, ByVal Code As Integer)
        Dim m = Message.Create(Box.Handle, Msg, New IntPtr(Code), IntPtr.Zero)
        GetType(Control).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, New Object() {m})
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' One WM_CHAR per character in order, so each character passes or fails the box's key filter
    ''' on its own.
    ''' </summary>
    Private Shared Sub Type(ByVal Box As Control, ByVal Text As String)
        For Each ch In Text
            Send(Box, &H102, AscW(ch)) ' WM_CHAR
        Next
    End Sub

    ''' <summary>
    ''' Only WM_KEYDOWN is sent, with no WM_CHAR, so Enter and Back reach the key-down handling
    ''' without adding or removing text.
    ''' </summary>
    Private Shared Sub Press(ByVal Box As Control, ByVal Key As Keys)
        Send(Box, &H100, Key) ' WM_KEYDOWN
    End Sub

    ''' <summary>
    ''' Name of the child box holding focus inside the control; it is meaningful only after Start
    ''' has shown the host.
    ''' </summary>
    Private ReadOnly Property Focused As String
        Get
            Return Plate.ActiveControl.Name
        End Get
    End Property

    <Fact>
    Public Sub TypingTakesOnlyPlateCharactersAndMovesOn()
        Start()
        Plate.doFocus()
        Type(Plate.txtPart1, "1a2")
        Assert.Equal("txtPart2", Focused)
        Type(Plate.txtPart2, "xب")
        Assert.Equal("txtPart3", Focused)
        Type(Plate.txtPart3, "3-45")
        Assert.Equal("txtPart4", Focused)
        ' Trace: "1a2" keeps 12, "xب" keeps ب, "3-45" keeps 345, and "6/7" then backspace keeps 6
        ' and deletes 7, giving the asserted parts.
        Type(Plate.txtPart4, "6/7" & ChrW(8))
        Assert.Equal({"12", "ب", "345", "6"}, {Plate.Part1, Plate.Part2, Plate.Part3, Plate.Part4})
    End Sub

    ''' <summary>
    ''' Calls a key filter directly with a fresh event; Handled true means the filter swallowed the
    ''' character. The sender is Nothing, so these tests rely on the filters not reading it.
    ''' </summary>
    Private Shared Function Handled(ByVal KeyFilter As KeyPressEventHandler, ByVal Key As Char) As Boolean
        Dim e As New KeyPressEventArgs(Key)
        KeyFilter(Nothing, e)
        Return e.Handled
    End Function

    <Fact>
    Public Sub KeyFiltersPassTheirCharactersAndBackspaceAndEscape()
        ' The three digit filters must pass ASCII digits, backspace (8) and escape (27), and
        ' swallow a Latin letter, punctuation, a Persian letter and a non-ASCII digit.
        Dim Digits As KeyPressEventHandler() = {AddressOf Plate.TextBox12_KeyPress, AddressOf Plate.TextBox10_KeyPress, AddressOf Plate.TextBox9_KeyPress}
        For Each KeyFilter In Digits
            Assert.All("0123456789" & ChrW(8) & ChrW(27), Sub(ch) Assert.False(Handled(KeyFilter, ch)))
            Assert.All("a/:ب٣", Sub(ch) Assert.True(Handled(KeyFilter, ch)))
        Next
        ' The letter filter passes each listed letter plus backspace and escape, and swallows a
        ' letter outside the list, a digit and a Latin letter.
        Assert.All("ابتجدسصطعقلمنوهيی" & ChrW(8) & ChrW(27), Sub(ch) Assert.False(Handled(AddressOf Plate.TextBox11_KeyPress, ch)))
        Assert.All("پ1a", Sub(ch) Assert.True(Handled(AddressOf Plate.TextBox11_KeyPress, ch)))
    End Sub

    <Fact>
    Public Sub EnterMovesOnAndBackspaceInAnEmptyBoxMovesBack()
        Start()
        Plate.doFocus()
        Press(Plate.txtPart1, Keys.Enter)
        Assert.Equal("txtPart2", Focused)
        Press(Plate.txtPart2, Keys.Enter)
        Assert.Equal("txtPart3", Focused)
        Press(Plate.txtPart3, Keys.Enter)
        Assert.Equal("txtPart4", Focused)
        Press(Plate.txtPart4, Keys.Back)
        Assert.Equal("txtPart3", Focused)
        Press(Plate.txtPart3, Keys.Back)
        Assert.Equal("txtPart2", Focused)
        Press(Plate.txtPart2, Keys.Back)
        Assert.Equal("txtPart1", Focused)
        ' In the default mode, moving with Enter and Back through empty boxes raises no search.
        Assert.Equal(0, Searches)
    End Sub

    <Fact>
    Public Sub GetNumberComposesTheBoxes()
        Start()
        Plate.Part1 = "12"
        Plate.Part2 = "ب"
        Plate.Part3 = "345"
        Plate.Part4 = "67"
        ' With a letter, the order is box 3, dash, box 4, letter, box 1: "345" & "-67" & "ب" &
        ' "12".
        Assert.Equal("345-67ب12", Plate.getNumber())
    End Sub

    <Fact>
    Public Sub GetNumberFormsAndNull()
        ' Without a letter, box 1 leads: "12" & "345" & "-67". An empty box 4 drops the dash part;
        ' an empty box 1, an empty box 3 or a one-digit box 4 gives "NULL".
        Assert.Equal("12345-67", Plate.getNumber("12", "", "345", "67"))
        Assert.Equal("345ب12", Plate.getNumber("12", "ب", "345", ""))
        Assert.Equal("12345", Plate.getNumber("12", "", "345", ""))
        Assert.Equal("NULL", Plate.getNumber("", "ب", "345", "67"))
        Assert.Equal("NULL", Plate.getNumber("12", "ب", "", "67"))
        Assert.Equal("NULL", Plate.getNumber("12", "ب", "345", "6"))
    End Sub

    <Fact>
    Public Sub ModeOneSearchesWhenTheRegionBoxIsFull()
        Start()
        Type(Plate.txtPart3, "345")
        Press(Plate.txtPart3, Keys.Enter)
        ' In mode 1, a search waits until box 4 holds two digits: "6" leaves the count at 0, and
        ' "7" makes it 1.
        Type(Plate.txtPart4, "6")
        Assert.Equal(0, Searches)
        Type(Plate.txtPart4, "7")
        Assert.Equal(1, Searches)
    End Sub

    <Fact>
    Public Sub ModeTwoSearchesFromBoxThree()
        ' In mode 2, Enter in box 3 searches even with two digits, each further keystroke in box 3
        ' searches again, and typing into box 4 adds none.
        Start("PlateMode:2" & vbCrLf & "AutoInsert:0")
        Type(Plate.txtPart3, "34")
        Assert.Equal(0, Searches)
        Press(Plate.txtPart3, Keys.Enter)
        Assert.Equal(1, Searches)
        Type(Plate.txtPart3, "5")
        Assert.Equal(2, Searches)
        Type(Plate.txtPart4, "67")
        Assert.Equal(2, Searches)
    End Sub

    <Fact>
    Public Sub MenuOpensAndSavesTheChoiceAtOnce()
        Start()
        Plate.clickOnMenue()
        Assert.True(Plate.CMenue1.Visible)
        Plate.CMenue1.Close()
        ' After the menu is closed, a middle-button mouse down on a box, sent through the
        ' protected OnMouseDown, must reopen it.
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Plate.txtPart2, New Object() {New MouseEventArgs(MouseButtons.Middle, 1, 0, 0, 0)})
        Assert.True(Plate.CMenue1.Visible)
        Plate.CMenu3.PerformClick()
        ' Choosing a menu item writes the file at once, with no separate save step.
        Assert.Equal("PlateMode:3" & vbCrLf & "AutoInsert:0", IO.File.ReadAllText(Ini))
    End Sub

    <Fact>
    Public Sub MenuChecksOneModeAndModeThreeRefusesAutoInsert()
        Start()
        Plate.CMenu4.PerformClick()
        Plate.CMenu2.PerformClick()
        ' AutoInsert is stored as -1, which is True as a VB Integer; the two menus are checked
        ' independently here.
        Assert.Equal("PlateMode:2" & vbCrLf & "AutoInsert:-1", IO.File.ReadAllText(Ini))
        Assert.Equal({False, True, False, True}, {Plate.CMenu1.Checked, Plate.CMenu2.Checked, Plate.CMenu3.Checked, Plate.CMenu4.Checked})
        ' Choosing mode 3 clears AutoInsert, and clicking CMenu4 afterward leaves it unchecked and
        ' stored as 0.
        Plate.CMenu3.PerformClick()
        Assert.False(Plate.CMenu4.Checked)
        Plate.CMenu4.PerformClick()
        Assert.Equal({False, False, True, False}, {Plate.CMenu1.Checked, Plate.CMenu2.Checked, Plate.CMenu3.Checked, Plate.CMenu4.Checked})
        Assert.Equal("PlateMode:3" & vbCrLf & "AutoInsert:0", IO.File.ReadAllText(Ini))
    End Sub

    <Fact>
    Public Sub LoadReadsTheSavedSettings()
        Start("PlateMode:2" & vbCrLf & "AutoInsert:-1")
        Assert.Equal(2, Plate.PlateMode)
        Assert.True(Plate.AutoInsert)
        Assert.True(Plate.CMenu2.Checked And Plate.CMenu4.Checked)
    End Sub

    <Fact>
    Public Sub LoadWritesABrokenOrMissingFileAfresh()
        Start("PlateMode")
        ' A file without the expected lines is replaced by the defaults during load.
        Assert.Equal("PlateMode:1" & vbCrLf & "AutoInsert:0", IO.File.ReadAllText(Ini))
    End Sub

    <Fact>
    Public Sub AutoInsertFillsTheLetterAndMovesOn()
        Start("PlateMode:2" & vbCrLf & "AutoInsert:-1")
        Plate.doFocus()
        Type(Plate.txtPart1, "12")
        ' In mode 2 with AutoInsert, filling box 1 writes the default letter into box 2 and jumps
        ' to box 3.
        Assert.Equal("txtPart3", Focused)
        Assert.Equal("ع", Plate.Part2)
        ' A letter the user chose instead is kept when focus comes back to box 2.
        Press(Plate.txtPart3, Keys.Back)
        Type(Plate.txtPart2, "ب")
        Press(Plate.txtPart3, Keys.Back)
        Assert.Equal("txtPart2", Focused)
        Press(Plate.txtPart2, Keys.Enter)
        Type(Plate.txtPart3, "345")
        Assert.Equal(1, Searches)
        Assert.Equal("345ب12", Plate.getNumber())
    End Sub

    <Fact>
    Public Sub ModeThreeSkipsTheLetterBox()
        Start("PlateMode:3" & vbCrLf & "AutoInsert:0")
        Plate.doFocus()
        Type(Plate.txtPart1, "12")
        ' In mode 3, filling box 1 skips box 2, and it stays empty without AutoInsert.
        Assert.Equal("txtPart3", Focused)
        Assert.Equal("", Plate.Part2)
    End Sub

    <Fact>
    Public Sub HostApiFillsFocusesAndSetsTheFont()
        Start()
        Plate.Part1 = "12"
        ' Setting Part1 to two digits moves focus as typing does. doFocus returns to box 1 and
        ' selects both characters. Fonts hands the same Font instance to each box.
        Assert.Equal("txtPart2", Focused)
        Plate.doFocus()
        Assert.Equal("txtPart1", Focused)
        Assert.Equal(2, Plate.txtPart1.SelectionLength)
        Dim f As New Font("Tahoma", 9.0!)
        Plate.Fonts = f
        Assert.All({Plate.txtPart1, Plate.txtPart2, Plate.txtPart3, Plate.txtPart4}, Sub(b) Assert.Same(f, b.Font))
    End Sub

    <Fact>
    Public Sub ExampleShowsTheNumberOnSearch()
        Using Example As New Example.ExampleForm
            Example.Show()
            Dim Control = Example.Controls.OfType(Of AutomobileNumber.AutomobileNumber)().Single()
            Control.Part1 = "12"
            Control.Part3 = "345"
            Control.Part4 = "67"
            ' In the default mode, setting Part4 to two digits raises eventSearch, so the form's
            ' handler copies the letterless number into the label.
            Assert.Equal("12345-67", Example.Controls.OfType(Of Label)().Single().Text)
        End Using
    End Sub
End Class
