''' <summary>
''' Drives frmMain as the start does: the form is created and shown so that Load runs, then
''' clicked, typed into and moved over. Each test gets its own form.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' A new instance is created for every test, so each test starts from a freshly loaded form
    ''' whose Dots and code view hold the seed polygon of 12 vertices.
    ''' </summary>
    Private ReadOnly Form As New SmartPolygons.frmMain()

    Public Sub New()
        Form.Show()
        ' Pumps the queued messages so Load and the first paint finish before any test reads
        ' pixels from the screen.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after each test; the next test builds and shows its own form.
        Form.Dispose()
    End Sub

    Private Function Ctl(ByVal Name As String) As Control
        ' Searches nested containers too; an unknown name finds no control, so indexing the empty
        ' result throws.
        Return Form.Controls.Find(Name, True)(0)
    End Function

    Private Function Code() As String
        ' Normalises line endings so every expected code string can be written with vbLf alone.
        Return Ctl("CodeTextBox").Text.Replace(vbCrLf, vbLf)
    End Function

    Private Function Dots() As Point()
        ' Reads the form's private vertex array by reflection, since the tests need the stored
        ' polygon points and not what is drawn.
        Return Form.GetType().GetField("Dots", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form)
    End Function

    ''' <summary>Raises a control's protected On... method, as the user's input does.</summary>
    Private Sub Raise(ByVal Target As Control, ByVal Method As String, ByVal Args As EventArgs)
        Target.GetType().GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, {Args})
    End Sub

    Private Sub Mouse(ByVal Method As String, ByVal Button As MouseButtons, ByVal X As Integer, ByVal Y As Integer)
        Raise(Ctl("PIX"), Method, New MouseEventArgs(Button, 1, X, Y, 0))
    End Sub

    Private Sub RightClick(ByVal X As Integer, ByVal Y As Integer)
        ' Moves the pointer onto the spot before releasing the right button, as a real pointer
        ' arrives before it clicks.
        Mouse("OnMouseMove", MouseButtons.None, X, Y)
        Mouse("OnMouseUp", MouseButtons.Right, X, Y)
    End Sub

    Private Sub Drag(ByVal FromX As Integer, ByVal FromY As Integer, ByVal ToX As Integer, ByVal ToY As Integer)
        Mouse("OnMouseMove", MouseButtons.None, FromX, FromY)
        Mouse("OnMouseDown", MouseButtons.Left, FromX, FromY)
        ' The second move carries MouseButtons.Left so the picture box sees a move while the
        ' button is held, between down and up.
        Mouse("OnMouseMove", MouseButtons.Left, ToX, ToY)
        Mouse("OnMouseUp", MouseButtons.Left, ToX, ToY)
    End Sub

    Private Sub Click(ByVal Name As String)
        CType(Ctl(Name), Button).PerformClick()
    End Sub

    Private Sub Scroll(ByVal Name As String, ByVal Value As Integer)
        ' Setting Value alone raises no Scroll event, so OnScroll is raised next with the same
        ' value as a thumb release.
        CType(Ctl(Name), ScrollBar).Value = Value
        Raise(Ctl(Name), "OnScroll", New ScrollEventArgs(ScrollEventType.ThumbPosition, Value))
    End Sub

    ''' <summary>Runs Act, answers the message box it opens with the button captioned Reply, and
    ''' returns the box's text.</summary>
    Private Function Answer(ByVal Act As Action, Optional ByVal Reply As String = "OK") As String
        Dim Text As String = Nothing
        ' A Windows Forms timer ticks on the UI thread, and it keeps ticking inside the modal loop
        ' of the message box that Act opens.
        Dim Waiter As New Timer() With {.Interval = 50}
        AddHandler Waiter.Tick, Sub()
                                    ' Until the box exists, each tick finds nothing and returns,
                                    ' so polling repeats every 50 ms.
                                    Dim Box As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(F) F.GetType().Name = "MessageBoxForm")
                                    If Box Is Nothing Then Exit Sub
                                    ' Stopped before clicking so no later tick acts on a box that
                                    ' is closing.
                                    Waiter.Stop()
                                    Text = Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)
                                    ' Ampersands are removed because they mark access keys in
                                    ' captions; if no button matches Reply, First throws inside
                                    ' the tick.
                                    Box.Controls.OfType(Of Button).First(Function(B) B.Text.Replace("&", "") = Reply).PerformClick()
                                End Sub
        Waiter.Start()
        ' Blocks until the box is answered; if Act opens no box, it returns at once and Answer
        ' returns Nothing.
        Act()
        Waiter.Dispose()
        Return Text
    End Function

    ''' <summary>What the screen shows of a control.</summary>
    Private Function Shot(ByVal Target As Control) As Bitmap
        ' Client coordinates are turned into screen coordinates because the capture reads real
        ' screen pixels, so the form must be shown and uncovered.
        Dim Area As Rectangle = Target.RectangleToScreen(Target.ClientRectangle)
        Dim Image As New Bitmap(Area.Width, Area.Height)
        Using G As Graphics = Graphics.FromImage(Image)
            G.CopyFromScreen(Area.Location, Point.Empty, Area.Size)
        End Using
        Return Image
    End Function

    Private Function PixelAt(ByVal X As Integer, ByVal Y As Integer) As Color
        Return Shot(Ctl("PIX")).GetPixel(X, Y)
    End Function

    Private Function IsYellow(ByVal X As Integer, ByVal Y As Integer) As Boolean
        Return PixelAt(X, Y).ToArgb() = Color.Yellow.ToArgb()
    End Function

    <Fact>
    Public Sub Start_ShowsTheSeedPolygonItsCodeAndReadableButtons()
        Assert.Equal("Polígonos", Form.Text)
        ' The seed polygon holds 12 vertices, and its first is drawn as a yellow mark at (26, 65).
        Assert.Equal(12, Dots().Length)
        Assert.StartsWith("Dim SamplePloygon() As Point = {" & vbLf & "New Point(26, 65)," & vbLf, Code())
        Assert.EndsWith("New Point(26, 340)" & vbLf & "}", Code())
        Assert.True(IsYellow(26, 65))
        Dim Text As Bitmap = Shot(Ctl("CodeTextBox"))
        ' At least one dark pixel among the first 100 columns of row 6 shows that code text is
        ' drawn in a dark colour.
        Assert.Contains(Enumerable.Range(0, 100), Function(X) Text.GetPixel(X, 6).GetBrightness() < 0.3)
        For Each Name As String In {"btnFlip", "btnMirror", "btnRotate", "btnImport", "btnCLR", "btnInfo"}
            Dim Face As Bitmap = Shot(Ctl(Name))
            ' Samples the left edge at mid-height; brightness above 0.6 means a light face, so
            ' dark captions stay readable.
            Assert.True(Face.GetPixel(3, Face.Height \ 2).GetBrightness() > 0.6, Name)
        Next
    End Sub

    <Fact>
    Public Sub RightClick_AddsAVertexAndItsLine_AndAfterClrStartsAFreshDeclaration()
        ' The new vertex is appended, and its line joins the end of the declaration after a comma
        ' added to the previous last line.
        RightClick(100, 200)
        Assert.Equal(New Point(100, 200), Dots().Last())
        Assert.EndsWith("New Point(26, 340)," & vbLf & "New Point(100, 200)" & vbLf & "}", Code())

        Answer(Sub() Click("btnCLR"), "Yes")
        RightClick(50, 60)
        ' After a confirmed clear only the point (0, 0) is left, so the next right-click builds a
        ' new PTS declaration starting from it.
        Assert.Equal("Dim PTS() As Point = {" & vbLf & "New Point(0, 0)," & vbLf & "New Point(50, 60)" & vbLf & "}", Code())
    End Sub

    <Fact>
    Public Sub Drag_MovesTheVertexAndRewritesItsLineKeepingTheMath()
        Drag(144, 65, 150, 70)
        Assert.Equal(New Point(150, 70), Dots()(3))
        ' Only the numbers of vertex 3 change; the math after them on its line stays as written.
        Assert.Contains(vbLf & "New Point(150 * (6 / 2), 70 - ZoomFactor)," & vbLf, Code())
        Assert.Equal(12, Dots().Length)
    End Sub

    <Fact>
    Public Sub Hover_ShowsThePointInfoAndTheArrow_LeaveClearsThem()
        Mouse("OnMouseMove", MouseButtons.None, 26, 65)
        Assert.Equal("X = 26", Ctl("lblX").Text)
        Assert.Equal("Y = 65", Ctl("lblY").Text)
        Assert.True(Ctl("lblPointer").Visible)
        ' The red pixel two pixels right of and below the hovered vertex belongs to the arrow.
        Assert.Equal(Color.Red.ToArgb(), PixelAt(28, 67).ToArgb())
        Dim Teal As Integer = Color.Teal.ToArgb()
        ' While chkInfo is checked, something other than teal covers (40, 79); unchecking it shows
        ' teal there.
        Assert.NotEqual(Teal, PixelAt(40, 79).ToArgb())
        CType(Ctl("chkInfo"), CheckBox).Checked = False
        Assert.Equal(Teal, PixelAt(40, 79).ToArgb())

        Raise(Ctl("PIX"), "OnMouseLeave", EventArgs.Empty)
        Assert.Equal("", Ctl("lblX").Text)
        Assert.False(Ctl("lblPointer").Visible)
    End Sub

    <Fact>
    Public Sub Angles_AreBearingsFromScreenUp()
        ' Tolerances are decimal places: 3 for the radian values, 1 for the degree bearings below.
        Assert.Equal(0.0, Form.Acos(1), 3)
        Assert.Equal(Math.PI / 2, Form.Acos(0), 3)
        ' From the first point, a target 10 to the right has bearing 90, one 10 below has 180 and
        ' one 10 to the left has 270.
        Assert.Equal(90.0, Form.GetAngle2(0, 0, 0, 0, 10, 0), 1)
        Assert.Equal(180.0, Form.GetAngle1(0, 0, 0, 0, 0, 10), 1)
        Assert.Equal(270.0, Form.GetAngle1(0, 0, 10, 0, 0, 0), 1)
    End Sub

    <Fact>
    Public Sub Zoom_ScalesTheDrawingAndKeepsPolygonUnits()
        ' At zoom 3 the vertex (26, 65) is drawn near (78, 195), which is 26 × 3 and 65 × 3.
        CType(Ctl("NumericUpDown1"), NumericUpDown).Value = 3
        Assert.True(IsYellow(78, 195))
        ' Screen point (90, 201) divided by the zoom of 3 is stored as (30, 67).
        RightClick(90, 201)
        Assert.Equal("X = 30", Ctl("lblX").Text)
        Assert.Equal(New Point(30, 67), Dots().Last())
    End Sub

    <Fact>
    Public Sub ScrollBars_PanTheDrawing()
        Scroll("Horz", 10)
        Scroll("Vert", 5)
        ' Panning by 10 and 5 moves the vertex (26, 65) to screen (16, 60), while hovering there
        ' still reports 26 and 65.
        Assert.True(IsYellow(16, 60))
        Mouse("OnMouseMove", MouseButtons.None, 16, 60)
        Assert.Equal("X = 26", Ctl("lblX").Text)
        Assert.Equal("Y = 65", Ctl("lblY").Text)
    End Sub

    <Theory>
    <InlineData("btnFlip", 2, 140, 344, "New Point(140 + Left, 344 + Top),")>
    <InlineData("btnMirror", 3, 342, 65, "New Point(342 * (6 / 2), 65 - ZoomFactor),")>
    <InlineData("btnRotate", 8, 181, 495, "New Point(181, 495),")>
    Public Sub InverteEspelharRodar_MoveThePolygonAndTheCodeFollows(ByVal Name As String, ByVal Index As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal Line As String)
        ' Flip, mirror and rotate each move one vertex, and its code line keeps any math that
        ' follows the numbers.
        Click(Name)
        Assert.Equal(New Point(X, Y), Dots()(Index))
        Assert.Contains(vbLf & Line & vbLf, Code())
    End Sub

    <Fact>
    Public Sub Visualizar_DrawsRawCoordinatesWithoutSquaresOrDragging()
        CType(Ctl("NumericUpDown1"), NumericUpDown).Value = 2
        Dim Preview As CheckBox = Ctl("chkPreview")
        Preview.Checked = True
        Assert.Equal(Color.SkyBlue.ToArgb(), PixelAt(26, 100).ToArgb())
        ' In preview the vertex (26, 65) at zoom 2 gets no yellow square at (52, 130), and
        ' dragging from there leaves Dots unchanged.
        Assert.False(IsYellow(52, 130))
        Drag(52, 130, 80, 150)
        Assert.Equal(New Point(26, 65), Dots()(0))

        Preview.Checked = False
        Assert.True(IsYellow(52, 130))
    End Sub

    <Fact>
    Public Sub CodeOffsets_MoveTheCodeNotTheDrawing()
        Dim X As TextBox = Ctl("txtXOffset"), Y As TextBox = Ctl("txtYOffset")
        X.Focus()
        ' On leaving the box, 12.7 rounds to 13, so x = 26 is written as 39 and x = 140 as 153,
        ' while Dots keeps 26.
        X.Text = "12.7"
        Y.Focus()
        Assert.Equal("13", X.Text)
        Assert.StartsWith("Dim SamplePloygon() As Point = {" & vbLf & "New Point(39, 65)," & vbLf & "New Point(43, 61)," & vbLf & "New Point(153 + Left, 61 + Top),", Code())
        Assert.Equal(New Point(26, 65), Dots()(0))
        ' Text that is not a number becomes 0 once focus leaves the box.
        Y.Text = "abc"
        X.Focus()
        Assert.Equal("0", Y.Text)
    End Sub

    <Fact>
    Public Sub Clr_AsksFirst_YesEmptiesNoKeeps()
        Dim Before As String = Code()
        ' Answering No leaves both the code and the 12 vertices as they were.
        Assert.Contains("Confirma ?", Answer(Sub() Click("btnCLR"), "No"))
        Assert.Equal(Before, Code())
        Assert.Equal(12, Dots().Length)
        Answer(Sub() Click("btnCLR"), "Yes")
        Assert.Equal("", Code())
        Assert.Equal({New Point(0, 0)}, Dots())
    End Sub

    <Fact>
    Public Sub Importar_ReadsThePastedPoints_KeepsTheirMath_AndResetsTheOffsets()
        ' Set before importing to show that an import puts the offset back to 0.
        Ctl("txtXOffset").Text = "5"
        Dim Pasted As String = "Dim P() As Point = {" & vbLf & "New Point(10, 20)," & vbLf & "New Point(30 + X, 40)," & vbLf & "New Point(50, 60 + Y)" & vbLf & "}"
        Ctl("CodeTextBox").Text = Pasted
        Click("btnImport")
        Assert.Equal({New Point(10, 20), New Point(30, 40), New Point(50, 60)}, Dots())
        ' Only the leading numbers are read from each point, so 30 + X gives 30 while the pasted
        ' text stays unchanged.
        Assert.Equal(Pasted, Code())
        Assert.Equal("0", Ctl("txtXOffset").Text)

        Ctl("CodeTextBox").Text = "{}"
        ' Text with no points makes the import report an error whose message contains IMPORTAR.
        Assert.Contains("IMPORTAR", Answer(Sub() Click("btnImport")))
    End Sub

    <Fact>
    Public Sub Importar_KeepsMathOnX_OfTheLastPoint_ThroughLaterRewrites()
        Dim Pasted As String = "Dim P() As Point = {" & vbLf & "New Point(10, 20)," & vbLf & "New Point(30, 40)," & vbLf & "New Point(50 * Z, 60)" & vbLf & "}"
        Ctl("CodeTextBox").Text = Pasted
        Click("btnImport")
        Assert.Equal({New Point(10, 20), New Point(30, 40), New Point(50, 60)}, Dots())
        Assert.Equal(Pasted, Code())
        ' Two flips bring every vertex back, so the rewritten code must match the pasted text,
        ' including the last point's math.
        Click("btnFlip")
        Click("btnFlip")
        Assert.Equal(Pasted, Code())
    End Sub

    <Fact>
    Public Sub Flip_AndMirror_StayInTheBoxWhenTheHalfSpanRoundsDown()
        Ctl("CodeTextBox").Text = "Dim P() As Point = {" & vbLf & "New Point(0, 0)," & vbLf & "New Point(5, 5)" & vbLf & "}"
        Click("btnImport")
        Click("btnFlip")
        Click("btnMirror")
        ' The span of 5 has a half of 2.5, yet after a flip and a mirror both points stay within 0
        ' to 5 and trade places.
        Assert.Equal({New Point(5, 5), New Point(0, 0)}, Dots())
    End Sub

    <Fact>
    Public Sub Help_ShowsTheHelpText()
        Assert.StartsWith("* Polígonos *", Answer(Sub() Click("btnInfo")))
    End Sub

    <Fact>
    Public Sub RightClickInTheCodeView_ShowsTheCopyAndPasteHint()
        Dim Box As Control = Ctl("CodeTextBox")
        Assert.Equal("Use ctl-C para copiar ou ctl-V para colar", Answer(Sub() Raise(Box, "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))))
    End Sub

End Class
