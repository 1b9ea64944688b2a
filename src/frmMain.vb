''' <summary>
''' Lets the user shape a polygon with the mouse on the PIX surface and keeps a Visual Basic
''' Point-array declaration in CodeTextBox in step with it. Dots holds the vertices in polygon
''' units. The mouse handlers convert cursor pixels to those units through SF and the scroll
''' offsets, add a point on right-click and drag the vertex that the last paint hit-tested. After
''' each change to Dots, ConvertDotsToCode rewrites only the leading constant of each coordinate in
''' the existing text and keeps any trailing math; Import runs the reverse parse in
''' ConvertCodeToDots. Paint draws the outline and the vertex squares, shows a tooltip with the
''' vertex angle from GetAngle1, GetAngle2 and GetFinalAngle, and moves a pointer label beside the
''' matching code line, while flip, mirror and rotate transform Dots inside its bounding box.
''' </summary>
Public Class frmMain

    ''' <summary>
    ''' Last cursor position over PIX in client pixels, recorded by MouseMove and reused by the
    ''' other mouse handlers and by Paint for the hit test and the tooltip.
    ''' </summary>
    Dim MSX As Integer = 0
    Dim MSY As Integer = 0

    ''' <summary>
    ''' Screen pixels per polygon unit; Paint maps a polygon X to X * SF - LeftPix on screen.
    ''' </summary>
    Dim SF As Integer = 1               'Scaling Factor

    ''' <summary>
    ''' Vertices in polygon units, in drawing order; the outline closes from the last vertex back to
    ''' the first, and each editing handler regenerates the code text from this array.
    ''' </summary>
    Dim Dots() As Point                  'Poligon Point Collection
    ''' <summary>
    ''' Set by Paint's hit test when the cursor is within reach of a vertex. MouseDown reads it to
    ''' decide whether to start a drag, so it reflects the paint that followed the last mouse move.
    ''' </summary>
    Dim OnADot As Boolean = False
    ''' <summary>
    ''' Index into Dots of the vertex last hit by Paint; MouseMove moves this vertex during a drag,
    ''' and Paint uses it to place lblPointer.
    ''' </summary>
    Dim ActiveDot As Integer = 0
    ''' <summary>
    ''' Scroll offsets in screen pixels, kept equal to the scrollbar value times SF, so dividing by
    ''' SF gives the scroll position in polygon units.
    ''' </summary>
    Dim TopPix As Integer = 0
    Dim LeftPix As Integer = 0

    ''' <summary>
    ''' When True, Paint draws at scale 1 with no scroll offset and skips the vertex squares, the
    ''' hit test, the tooltip and the pointer.
    ''' </summary>
    Dim PV As Boolean = False

    Dim StartDotX As Integer = 0                'First Point of Drag
    Dim StartDotY As Integer = 0
    ''' <summary>
    ''' True from a left press on a vertex until any mouse button is released.
    ''' </summary>
    Dim AmDraggingDot As Boolean = False

    ''' <summary>
    ''' Added only to the numbers written into the code text; Dots and the drawing do not change.
    ''' </summary>
    Dim CodeOffsetX As Integer = 0          'Offsets for adding fixed numbers to output Code.
    Dim CodeOffsetY As Integer = 0

    ''' <summary>
    ''' Tells ConvertDotsToCode that a right-click appended a vertex the code text does not list
    ''' yet; it is cleared once that vertex's line is written.
    ''' </summary>
    Dim AddedADot As Boolean = False

    ''' <summary>
    ''' When True, Paint shows the coordinate and angle tooltip beside the cursor while it is on a
    ''' vertex; chkInfo drives it.
    ''' </summary>
    Dim SPI As Boolean = True

    ''' <summary>
    ''' Bearings in degrees with straight up as 0 and right as 90: Angle1 points from the vertex
    ''' back to its previous neighbour, Angle2 from the vertex to its next one.
    ''' </summary>
    Dim Angle1 As Double = 0.0               'Current Angle
    Dim Angle2 As Double = 0.0               'Last Angle
    Dim FinalAngle As Double = 0.0           'Angle Counterclockwise from Vertical Y between us

    ''' <summary>
    ''' A drag can start only when the most recent paint found the cursor on a vertex; the dragged
    ''' vertex is the one Paint stored in ActiveDot.
    ''' </summary>
    Private Sub PIX_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PIX.MouseDown

        If OnADot = True And e.Button = Windows.Forms.MouseButtons.Left Then
            StartDotX = (MSX / SF) + (LeftPix / SF)
            StartDotY = (MSY / SF) + (TopPix / SF)
            AmDraggingDot = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the coordinate readout once the cursor leaves the drawing area.
    ''' </summary>
    Private Sub PIX_MouseLeave(sender As Object, e As System.EventArgs) Handles PIX.MouseLeave
        lblX.Text = ""
        lblY.Text = ""
        lblPointer.Visible = False      'Added to make user focus on CodeTextBox text
    End Sub

    ''' <summary>
    ''' Example of the pixel-to-unit conversion: SF = 2, Horz at 10 so LeftPix = 20, and e.X = 100
    ''' give 100 / 2 + 20 / 2 = 60 polygon units; Paint maps 60 back to 60 * 2 - 20 = 100 pixels.
    ''' </summary>
    Private Sub PIX_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PIX.MouseMove
        MSX = e.X
        MSY = e.Y

        lblX.Text = "X = " & CInt((MSX / SF) + (LeftPix / SF))
        lblY.Text = "Y = " & CInt((MSY / SF) + (TopPix / SF))

        If AmDraggingDot = True Then

            ' Assigning to Integer rounds the quotient, so the dragged vertex snaps to whole
            ' polygon units.
            Dim TempX As Integer = (MSX / SF) + (LeftPix / SF)
            Dim TempY As Integer = (MSY / SF) + (TopPix / SF)

            Dots(ActiveDot).X = TempX
            Dots(ActiveDot).Y = TempY

            ' Regenerating on every move keeps the code text following the vertex while it is
            ' dragged.
            ConvertDotsToCode()
        End If

        ' Refresh repaints at once, which reruns the hit test, so OnADot and ActiveDot track the
        ' cursor before the next mouse event arrives.
        PIX.Refresh()
    End Sub

    ''' <summary>
    ''' A right-click that does not end a drag appends a vertex at the cursor; releasing any button
    ''' ends a drag.
    ''' </summary>
    Private Sub PIX_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PIX.MouseUp

        If AmDraggingDot = False Then
            If e.Button = Windows.Forms.MouseButtons.Right Then

                Dim TempX As Integer = (MSX / SF) + (LeftPix / SF)
                Dim TempY As Integer = (MSY / SF) + (TopPix / SF)
                ' The new vertex goes to the end of Dots, so the outline now closes from it back
                ' to the first vertex.
                Dots = PointPlus(Dots, New Point(TempX, TempY))

                ' Set before the conversion so that ConvertDotsToCode appends a code line for this
                ' vertex instead of only rewriting the existing lines.
                AddedADot = True

                ConvertDotsToCode()

            End If
        End If
        AmDraggingDot = False

    End Sub

    ''' <summary>
    ''' Draws in three layers: the outline, then the vertex squares with the hit test and angle
    ''' calculation, then the tooltip and the pointer placement. OnADot is reset first so that only
    ''' a hit found in this pass counts.
    ''' </summary>
    Private Sub PIX_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PIX.Paint

        Dim TempDotsCollection() As Point                 'Array with adjusted offsets for active point

        OnADot = False

        ' Local copies of scale and scroll let preview mode override them without touching the
        ' fields the mouse handlers use.
        Dim TempSF As Integer = SF
        Dim TempLeftPix As Integer = LeftPix
        Dim TempTopPix As Integer = TopPix

        Dim AngleString As String = ""
        Dim TempPointInfo As String = ""

        'OFFSET Adjewstment for printing
        If PV = True Then
            TempSF = 1
            TempLeftPix = 0
            TempTopPix = 0
        End If

        Try

            ' With fewer than two vertices there is no outline to draw, so only the hint text is
            ' shown.
            If Dots.Length < 2 Then             'Get the user off to a good start!
                e.Graphics.DrawString("... Clique com o botão direito para Adicionar Pontos, Então arraste-o para a Posição ...", Me.Font, Brushes.SkyBlue, 5, 5)
            Else

                'REALIGN POINTS
                For I As Integer = 0 To Dots.Length - 1
                    ' Converts each vertex to screen pixels; TempDotsCollection starts as Nothing,
                    ' and PointPlus creates it on the first call.
                    TempDotsCollection = PointPlus(TempDotsCollection, New Point((Dots(I).X * TempSF) - TempLeftPix, (Dots(I).Y * TempSF) - TempTopPix))
                Next

                ' DrawPolygon joins the last point back to the first, so the outline is closed
                ' without repeating the start point.
                e.Graphics.DrawPolygon(Pens.SkyBlue, TempDotsCollection)        'Draw outline of polygon first

                If PV = False Then

                    'Draw polygon points and see if animation is necessary at current point
                    For I As Integer = 0 To Dots.Length - 1

                        ' A new brush for each vertex starts yellow and turns red on a hit; the
                        ' Finally disposes of it however the block exits.
                        Dim TempBrush As New SolidBrush(Color.Yellow)
                        Try

                            ' The hit test compares in polygon units against 3 / SF, so it covers
                            ' about three screen pixels. At SF = 1 a gap of 0 to 2 units counts as
                            ' a hit. From SF = 3 up, only an exact match on the rounded cursor
                            ' counts.
                            ' During a drag only the dragged vertex is tested, so it keeps the drag.
                            If Math.Abs(CInt((MSX / SF) + (LeftPix / SF)) - Dots(I).X) < (3 / SF) And Math.Abs(CInt((MSY / SF) + (TopPix / SF)) - Dots(I).Y) < (3 / SF) And (AmDraggingDot = False Or I = ActiveDot) Then

                                TempBrush.Color = Color.Red
                                OnADot = True
                                ' When several vertices fall within reach, the last hit in index
                                ' order is the one kept.
                                ActiveDot = I


                                'Angle Calc
                                'Reset the Start of the Vector
                                Select Case I
                                    ' Vertex 0 takes the last vertex as its previous neighbour, so
                                    ' the angle wraps around the closed polygon.
                                    Case 0
                                        Angle1 = GetAngle1(0, 0, Dots(Dots.Length - 1).X, Dots(Dots.Length - 1).Y, Dots(0).X, Dots(0).Y)
                                        ' Adding 180 turns the bearing of the incoming edge into
                                        ' the bearing from this vertex back to the previous one,
                                        ' then brings the result back within 360.
                                        Angle1 = Angle1 + 180
                                        If Angle1 > 360 Then Angle1 = Angle1 - 360
                                        Angle2 = GetAngle2(0, 0, Dots(0).X, Dots(0).Y, Dots(1).X, Dots(1).Y)
                                        ' FinalAngle is the turn from the outgoing edge to the
                                        ' backward edge, wrapped into 0 to 360.
                                        GetFinalAngle()
                                        ' A value that formats as 360.0 is shown as 0. The text
                                        ' gives the angle and, in brackets, its complement to 360.
                                        If Format(FinalAngle, "0.0") = 360 Then FinalAngle = 0
                                        AngleString = Format(FinalAngle, "0.00") & " (" & Format(360 - FinalAngle, "0.00") & ")"
                                    ' The last vertex takes vertex 0 as its next neighbour. Case 0
                                    ' is tested first, so with two vertices index 1 is handled
                                    ' here.
                                    Case Dots.Length - 1
                                        Angle1 = GetAngle1(0, 0, Dots(Dots.Length - 2).X, Dots(Dots.Length - 2).Y, Dots(Dots.Length - 1).X, Dots(Dots.Length - 1).Y)
                                        Angle1 = Angle1 + 180
                                        If Angle1 > 360 Then Angle1 = Angle1 - 360
                                        Angle2 = GetAngle2(0, 0, Dots(Dots.Length - 1).X, Dots(Dots.Length - 1).Y, Dots(0).X, Dots(0).Y)
                                        GetFinalAngle()
                                        If Format(FinalAngle, "0.0") = 360 Then FinalAngle = 0
                                        AngleString = Format(FinalAngle, "0.00") & " (" & Format(360 - FinalAngle, "0.00") & ")"
                                    Case Else
                                        ' Example: previous (0, 10), vertex (10, 10), next (20,
                                        ' 10). The incoming edge bears 90, and adding 180 gives
                                        ' 270; the outgoing edge bears 90, so FinalAngle = 180 for
                                        ' a straight run.
                                        Angle1 = GetAngle1(0, 0, Dots(I - 1).X, Dots(I - 1).Y, Dots(I).X, Dots(I).Y)
                                        Angle1 = Angle1 + 180
                                        If Angle1 > 360 Then Angle1 = Angle1 - 360
                                        Angle2 = GetAngle2(0, 0, Dots(I).X, Dots(I).Y, Dots(I + 1).X, Dots(I + 1).Y)
                                        GetFinalAngle()
                                        If Format(FinalAngle, "0.0") = 360 Then FinalAngle = 0
                                        AngleString = Format(FinalAngle, "0.00") & " (" & Format(360 - FinalAngle, "0.00") & ")"
                                End Select


                                ' Tooltip text shows the vertex in polygon units, without the code
                                ' offsets.
                                TempPointInfo = "(" & Dots(I).X & ", " & Dots(I).Y & ") Angle: " & AngleString

                            End If


                            ' A 5 by 5 square centred on the vertex: the -2 moves its corner so
                            ' the square spans two pixels on each side.
                            e.Graphics.FillRectangle(TempBrush, (Dots(I).X * TempSF) - TempLeftPix - 2, (Dots(I).Y * TempSF) - TempTopPix - 2, 5, 5)
                        Finally
                            If TempBrush IsNot Nothing Then TempBrush.Dispose()
                        End Try

                    Next
                End If

            End If

            ' Needs a hit in this paint and chkInfo checked. The alpha of 88 makes the dark box
            ' translucent, and it sits 13 pixels right of and below the cursor.
            If OnADot = True And SPI = True Then

                Dim MyBrush As New SolidBrush(Color.FromArgb(88, 0, 0, 0))
                Try
                    e.Graphics.FillRectangle(MyBrush, MSX + 13, MSY + 13, 170, 18)
                    e.Graphics.DrawString(TempPointInfo, Me.Font, Brushes.GhostWhite, MSX + 15, MSY + 15)
                Finally
                    If MyBrush IsNot Nothing Then MyBrush.Dispose()
                End Try
            End If

            'Establish a value in the Y asix for the active point so the arrow can be places next to it.
            Dim FirstCharPosition As Point = CodeTextBox.GetPositionFromCharIndex(0)
            ' The first character's Y goes negative as the code box scrolls down, which moves
            ' every line position up by the same amount.
            Dim Top As Integer = FirstCharPosition.Y

            ' The pointer moves one font height lower per vertex index, beside the code line for
            ' ActiveDot, and is hidden when that position is within two pixels of the box's top or
            ' above it.
            If OnADot = True And 22 + Top + CodeTextBox.Font.Height * ActiveDot > 2 Then
                lblPointer.Top = 22 + Top + CodeTextBox.Font.Height * ActiveDot
                lblPointer.Visible = True
            Else
                lblPointer.Visible = False
            End If
        Catch ex As Exception
            ' Any error while painting is shown in a message box instead of propagating.
            MessageBox.Show("Erro " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Seeds Dots with a sample shape of twelve vertices and writes matching code whose third and
    ''' fourth points carry extra math, the kind of text ConvertDotsToCode keeps.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mono draws Panel1 over the code view until the code view is restacked on top.
        CodeTextBox.BringToFront()

        Dots = PointPlus(Dots, New Point(26, 65))
        Dots = PointPlus(Dots, New Point(30, 61))

        Dots = PointPlus(Dots, New Point(140, 61))
        Dots = PointPlus(Dots, New Point(144, 65))
        Dots = PointPlus(Dots, New Point(144, 87))
        Dots = PointPlus(Dots, New Point(148, 91))

        Dots = PointPlus(Dots, New Point(456, 91))
        Dots = PointPlus(Dots, New Point(460, 95))
        Dots = PointPlus(Dots, New Point(460, 340))
        Dots = PointPlus(Dots, New Point(456, 344))
        Dots = PointPlus(Dots, New Point(30, 344))
        Dots = PointPlus(Dots, New Point(26, 340))


        ' ConvertDotsToCode pairs the Nth point line of this text with Dots(N), so the text and
        ' the array must list the points in the same order with the same leading numbers.
        CodeTextBox.Text = "Dim SamplePloygon() As Point = {" & vbCrLf & _
                                "New Point(26, 65)," & vbCrLf & _
                                "New Point(30, 61)," & vbCrLf & _
                                "New Point(140 + Left, 61 + Top)," & vbCrLf & _
                                "New Point(144 * (6 / 2), 65 - ZoomFactor)," & vbCrLf & _
                                "New Point(144, 87)," & vbCrLf & _
                                "New Point(148, 91)," & vbCrLf & _
                                "New Point(456, 91)," & vbCrLf & _
                                "New Point(460, 95)," & vbCrLf & _
                                "New Point(460, 340)," & vbCrLf & _
                                "New Point(456, 344)," & vbCrLf & _
                                "New Point(30, 344)," & vbCrLf & _
                                "New Point(26, 340)" & vbCrLf & _
                                "}"
    End Sub


    ''' <summary>
    ''' Returns OP one element longer with AP at the end, or a one-element array when OP is Nothing.
    ''' ReDim Preserve copies the whole array, so each call costs time in proportion to its length,
    ''' and callers must assign the result back.
    ''' </summary>
    Private Function PointPlus(ByVal OP() As Point, ByVal AP As Point)

        If OP Is Nothing Then
            ReDim OP(0)
            OP(0) = AP
        Else
            ReDim Preserve OP(OP.Length)
            OP(OP.Length - 1) = AP
        End If

        Return OP

    End Function


    ''' <summary>
    ''' Recomputes both pixel offsets from the scrollbar values at the new scale, so the view's
    ''' corner keeps the same polygon coordinate. Example: Vert at 10 and SF 3 give TopPix = 30.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        SF = NumericUpDown1.Value
        TopPix = Vert.Value * SF
        LeftPix = Horz.Value * SF
        PIX.Refresh()
    End Sub

    ''' <summary>
    ''' The text is emptied before the conversion, so ConvertDotsToCode writes a new declaration
    ''' when the second point arrives. Dots becomes one element at (0, 0), so the first right-click
    ''' afterwards gives a two-point polygon that starts at the origin.
    ''' </summary>
    Private Sub btnCLR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCLR.Click
        Dim Reply As MsgBoxResult
        Reply = MsgBox("Todos os pontos serão removidos..." & vbCrLf & vbCrLf & "Confirma ?", MsgBoxStyle.YesNo)
        If Reply = MsgBoxResult.Yes Then
            CodeTextBox.Text = ""
            Dots = New Point(0) {}
            ConvertDotsToCode()
            PIX.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Scroll positions are in polygon units; multiplying by SF gives the pixel offset that Paint
    ''' subtracts.
    ''' </summary>
    Private Sub Vert_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Vert.Scroll
        TopPix = Vert.Value * SF
        PIX.Refresh()
    End Sub

    Private Sub Horz_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Horz.Scroll
        LeftPix = Horz.Value * SF
        PIX.Refresh()
    End Sub

    ''' <summary>
    ''' Reflects every vertex top to bottom within the shape's own bounding box, leaving the box
    ''' where it was.
    ''' </summary>
    Private Sub btnFlip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFlip.Click
        Dim MaxY As Integer = 0
        Dim MinY As Integer = 0
        Dim MidPoint As Integer = 0
        Dim XTra As Integer = 0
        Dim Counter As Integer = 0
        ' A Dots without elements throws here and lands in the Catch, which still redraws and
        ' regenerates the code.
        Try
            MaxY = Dots(0).Y
            MinY = Dots(0).Y

            For Counter = 1 To Dots.Length - 1
                If Dots(Counter).Y > MaxY Then
                    MaxY = Dots(Counter).Y
                End If
                If Dots(Counter).Y < MinY Then
                    MinY = Dots(Counter).Y
                End If
            Next

            ' Reflects Y within the bounding box. Example: Y from 61 to 344 has a span of 283 and
            ' a half of 141.5. Math.Ceiling rounds it up to 142, so MidPoint = 203, and the
            ' mismatch sets XTra = 1. Then 344 maps to 61 and 61 maps to 344.
            MidPoint = Math.Ceiling((MaxY - MinY) / 2) + MinY
            ' XTra is 1 only when the span is odd; it removes the extra half unit that the
            ' rounding added.
            If MidPoint <> (((MaxY - MinY) / 2) + MinY) Then XTra = 1
            For Counter = 0 To Dots.Length - 1          'Flip all of the Dots
                ' Both branches compute 2 * MidPoint - Y - XTra, so splitting by side does not
                ' change the result.
                If Dots(Counter).Y > MidPoint Then
                    Dots(Counter).Y = (MidPoint - ((Dots(Counter).Y) - MidPoint)) - XTra
                Else
                    Dots(Counter).Y = (MidPoint + ((MidPoint - Dots(Counter).Y))) - XTra
                End If
            Next

            PIX.Refresh()
            ConvertDotsToCode()

        Catch ex As Exception

            MsgBox("Flip Error")
            PIX.Refresh()
            ConvertDotsToCode()
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the code text in place from Dots. The text is split at each "New Point(", and the
    ''' Nth point segment gets Dots(N) plus the code offsets as its leading X and Y constants. Any
    ''' math after a constant is copied unchanged, and the declaration before the first point is
    ''' kept as typed.
    ''' </summary>
    Private Sub ConvertDotsToCode()

        ' Fewer than two vertices empties the text; btnCLR relies on this path.
        If Dots.Length < 2 Then
            CodeTextBox.Text = ""
        Else

            'Cleanup input
            Dim SplitLines() As String
            Dim CodeString As String = Trim(CodeTextBox.Text)
            Dim MyLine As String = ""
            Dim Pos As Integer = 0
            Dim PointCounter As Integer = 0

            Try

                If CodeString <> "" Then          'Points Exist

                    'Split string into a line array.
                    SplitLines = Split(CodeString, "New Point(")

                    'Loop through lines an simply modify the Dots array and then regenerate the code from there
                    For I As Integer = 0 To SplitLines.Length - 1
                        MyLine = ""

                        ' A middle point segment contains "),"; the last point and the sample
                        ' header give -1 and fall to the Else.
                        Pos = SplitLines(I).LastIndexOf("),")


                        If Pos > 0 Then         'Still Good

                            ' Keeps the text before "),", so "140 + Left, 61 + Top)," followed by
                            ' its line break becomes "140 + Left, 61 + Top".
                            SplitLines(I) = Mid(SplitLines(I), 1, Pos)

                            'Trying to Ignore Any Math on the y that comes after a space
                            If SplitLines(I).IndexOf(" ") < SplitLines(I).IndexOf(", ") Then


                                ' The separator ", " itself holds a space, so a space found before
                                ' it can only belong to math after the X constant. In "140 + Left,
                                ' 61 + Top" the first space is at 3 and the separator at 10.
                                Pos = SplitLines(I).IndexOf(" ")
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                ' The old X constant is dropped and only the math after it is
                                ' kept. The remainder is " + Left, 61 + Top", so the line becomes
                                ' the new X, " + Left" and a separator, which leaves "61 + Top".
                                MyLine &= (Dots(PointCounter).X + CodeOffsetX).ToString

                                MyLine &= Mid(SplitLines(I), 1, SplitLines(I).IndexOf(", ")) & ", "
                                Pos = SplitLines(I).IndexOf(", ") + 2
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)

                            Else

                                ' Without X math, as in "26, 65", the separator sits at 2, so
                                ' skipping 4 characters leaves "65" as the Y text.
                                Pos = SplitLines(I).IndexOf(", ") + 2
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                MyLine &= (Dots(PointCounter).X + CodeOffsetX).ToString & ", "

                            End If

                            'If Next is Space then there is JUST MATH
                            If SplitLines(I).IndexOf(" ") > 0 Then

                                ' A space after the Y constant, as in "61 + Top", means math
                                ' follows: the new Y replaces "61" and " + Top" is appended.
                                Pos = SplitLines(I).IndexOf(" ")
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                MyLine &= (Dots(PointCounter).Y + CodeOffsetY).ToString
                                MyLine &= Mid(SplitLines(I), 1, SplitLines(I).Length)


                            Else
                                ' No space means the remainder is the bare Y constant, which is
                                ' replaced whole.
                                MyLine &= (Dots(PointCounter).Y + CodeOffsetY).ToString

                            End If

                            ' PointCounter advances only on point segments, so the Nth point found
                            ' in the text receives Dots(N), and the header does not use up an
                            ' index.
                            SplitLines(I) = MyLine
                            PointCounter += 1

                        Else    'look for the last ")\r\n}"
                            ' The last point segment ends with the closing brace. It is parsed the
                            ' same way, and the ")" and brace are put back at the end.
                            If SplitLines(I).IndexOf("}") > 1 Then

                                SplitLines(I) = Mid(SplitLines(I), 1, SplitLines(I).LastIndexOf(")"))

                                'Trying to Ignore Any Math on the y that comes after a space
                                If SplitLines(I).IndexOf(" ") < SplitLines(I).IndexOf(", ") Then
                                    'RECONSTRUCT x POINT MATH

                                    Pos = SplitLines(I).IndexOf(" ")
                                    SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                    MyLine &= (Dots(PointCounter).X + CodeOffsetX).ToString

                                    MyLine &= Mid(SplitLines(I), 1, SplitLines(I).IndexOf(", ")) & ", "
                                    Pos = SplitLines(I).IndexOf(", ") + 2
                                    SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                Else
                                    Pos = SplitLines(I).IndexOf(", ") + 2
                                    SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                    MyLine &= (Dots(PointCounter).X + CodeOffsetX).ToString & ", "
                                End If

                                'RECONSTRUCT y POINT MATH
                                If SplitLines(I).IndexOf(" ") > 0 Then

                                    Pos = SplitLines(I).IndexOf(" ")
                                    SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                    MyLine &= (Dots(PointCounter).Y + CodeOffsetY).ToString
                                    MyLine &= Mid(SplitLines(I), 1, SplitLines(I).Length)


                                Else
                                    MyLine &= (Dots(PointCounter).Y + CodeOffsetY).ToString

                                End If

                                SplitLines(I) = MyLine & ")" & vbCrLf & "}"
                                PointCounter += 1
                            End If
                        End If

                    Next

                    'Create a string regenerated code now:

                    MyLine = ""



                    ' Reassembly: point segments get "New Point(" and ")," back. The header, which
                    ' contains "Point = ", is kept as is with its own line break, and the last
                    ' segment gets only the prefix because it already ends in the brace.
                    For I As Integer = 0 To SplitLines.Length - 1
                        If SplitLines(I).IndexOf("Point = ") < 1 And SplitLines(I).IndexOf("}") < 1 Then
                            MyLine &= "New Point(" & SplitLines(I) & ")," & vbCrLf
                        Else
                            If SplitLines(I).IndexOf("}") < 1 Then
                                MyLine &= SplitLines(I)
                            Else
                                MyLine &= "New Point(" & SplitLines(I)
                            End If

                        End If
                    Next

                    ' A vertex added by right-click has no segment yet. The text is cut at its
                    ' last ")", that point gets ")," and a new line holds the last entry of Dots.
                    ' Example: text with 12 points and Dots with 13 rewrites the 12 lines from
                    ' Dots(0) to Dots(11), then appends Dots(12).
                    If AddedADot = True Then
                        AddedADot = False
                        MyLine = Mid(MyLine, 1, MyLine.LastIndexOf(")")) & ")," & vbCrLf & "New Point(" & _
                                    (Dots(Dots.Length - 1).X + CodeOffsetX).ToString & ", " & (Dots(Dots.Length - 1).Y + CodeOffsetY).ToString & ")" & vbCrLf & "}"
                    End If

                    CodeTextBox.Text = MyLine


                Else        'Nothing in there, First added point
                    ' Empty text with exactly two vertices gets a new declaration named PTS; empty
                    ' text with more vertices gets nothing written.
                    If Dots.Length = 2 And MyLine = "" Then
                        CodeTextBox.Text = "Dim PTS() As Point = {" & vbCrLf & "New Point(" & (Dots(0).X + CodeOffsetX).ToString & ", " & (Dots(0).Y + CodeOffsetY).ToString & ")," & vbCrLf & "New Point(" & (Dots(1).X + CodeOffsetX).ToString & ", " & (Dots(1).Y + CodeOffsetY).ToString & ")" & vbCrLf & "}"
                        AddedADot = False
                    End If

                End If

            Catch ex As Exception
                ' Errors such as more point lines in the text than Dots has entries show a
                ' message, and the text is left unchanged because it is assigned only after the
                ' loop.
                MessageBox.Show("Erro : " & ex.Message)


            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns the text after the first Qty characters, so ("26, 65", 4) gives "65". A Qty equal to
    ''' the length gives an empty string, and a larger Qty gives the text "Error".
    ''' </summary>
    Private Function TheRemainderOf(ByRef Stringy As String, ByVal Qty As Integer) As String
        If Stringy.Length < Qty Then
            Return "Error"
        Else
            Return Mid(Stringy, Qty + 1, Stringy.Length - Qty)
        End If
    End Function

    ''' <summary>
    ''' Reverse of ConvertDotsToCode: rebuilds Dots from the leading X and Y constants of each point
    ''' in the code text, then rewrites the text from those constants, without offsets, keeping the
    ''' math that follows them. It walks the segments the same way but reads each constant into Dots
    ''' instead of replacing it.
    ''' </summary>
    Private Sub ConvertCodeToDots()

        'Cleanup input
        Dim SplitLines() As String
        Dim CodeString As String = Trim(CodeTextBox.Text)
        Dim MyLine As String = ""
        Dim Pos As Integer = 0
        ' Starting at -1 lets the first point fill the single slot made by ReDim Dots(0); each
        ' later point first grows the array by one.
        Dim PointCounter As Integer = -1


        ' Dots is replaced before parsing, so an import that fails keeps only the points read
        ' before the error.
        ReDim Dots(0)


        Try

            If CodeString <> "" Then          'Points Exist

                'Split String into a line array.
                SplitLines = Split(CodeString, "New Point(")

                'Loop through lines an simply modify the Dots array and then regenerate the code from there
                For I As Integer = 0 To SplitLines.Length - 1
                    MyLine = ""

                    Pos = SplitLines(I).LastIndexOf("),")


                    If Pos > 0 Then         'Still Good

                        SplitLines(I) = Mid(SplitLines(I), 1, Pos)

                        'Trying to Ignore Any Math on the y that comes after a space
                        If SplitLines(I).IndexOf(" ") < SplitLines(I).IndexOf(", ") Then

                            Pos = SplitLines(I).IndexOf(" ")

                            If PointCounter > -1 Then Dots = PointPlus(Dots, New Point(0, 0))
                            PointCounter = PointCounter + 1

                            ' Assigning the text to an Integer converts it, so "140" becomes 140;
                            ' text that is not a number raises an error, which ends the import in
                            ' the Catch.
                            Dots(PointCounter).X = Mid(SplitLines(I), 1, Pos)

                            SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                            MyLine &= Dots(PointCounter).X.ToString

                            MyLine &= Mid(SplitLines(I), 1, SplitLines(I).IndexOf(", ")) & ", "
                            Pos = SplitLines(I).IndexOf(", ") + 2
                            SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)

                        Else

                            Pos = SplitLines(I).IndexOf(", ") + 2

                            If PointCounter > -1 Then Dots = PointPlus(Dots, New Point(1, 1))
                            PointCounter = PointCounter + 1
                            Dots(PointCounter).X = Mid(SplitLines(I), 1, Pos - 2)
                            SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                            MyLine &= Dots(PointCounter).X.ToString & ", "

                        End If

                        'If Next is Space then there is JUST MATH
                        If SplitLines(I).IndexOf(" ") > 0 Then

                            Pos = SplitLines(I).IndexOf(" ")
                            Dots(PointCounter).Y = Mid(SplitLines(I), 1, Pos)

                            SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                            MyLine &= Dots(PointCounter).Y.ToString
                            MyLine &= Mid(SplitLines(I), 1, SplitLines(I).Length)


                        Else
                            ' Without trailing math the whole remainder, such as "65", is the Y
                            ' constant.
                            Dots(PointCounter).Y = SplitLines(I)
                            MyLine &= Dots(PointCounter).Y.ToString

                        End If

                        SplitLines(I) = MyLine

                    Else    'look for the last ")\r\n}"
                        If SplitLines(I).IndexOf("}") > 1 Then

                            SplitLines(I) = Mid(SplitLines(I), 1, SplitLines(I).LastIndexOf(")"))

                            'Trying to Ignore Any Math on the y that comes after a space
                            If SplitLines(I).IndexOf(" ") < SplitLines(I).IndexOf(", ") Then
                                'RECONSTRUCT x POINT MATH

                                Pos = SplitLines(I).IndexOf(" ")
                                If PointCounter > -1 Then Dots = PointPlus(Dots, New Point(0, 0))
                                PointCounter = PointCounter + 1
                                Dots(PointCounter).X = Mid(SplitLines(I), 1, Pos)
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                MyLine &= Dots(PointCounter).X.ToString

                                MyLine &= Mid(SplitLines(I), 1, SplitLines(I).IndexOf(", ")) & ", "
                                Pos = SplitLines(I).IndexOf(", ") + 2
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                            Else
                                Pos = SplitLines(I).IndexOf(", ") + 2

                                Dots = PointPlus(Dots, New Point(1, 1))
                                PointCounter = PointCounter + 1
                                Dots(PointCounter).X = Mid(SplitLines(I), 1, Pos - 2)
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                MyLine &= Dots(PointCounter).X.ToString & ", "
                            End If

                            'RECONSTRUCT y POINT MATH
                            If SplitLines(I).IndexOf(" ") > 0 Then

                                Pos = SplitLines(I).IndexOf(" ")
                                Dots(PointCounter).Y = Mid(SplitLines(I), 1, Pos)
                                SplitLines(I) = TheRemainderOf(SplitLines(I), Pos)
                                MyLine &= Dots(PointCounter).Y.ToString
                                MyLine &= Mid(SplitLines(I), 1, SplitLines(I).Length)


                            Else
                                Dots(PointCounter).Y = SplitLines(I)
                                MyLine &= Dots(PointCounter).Y.ToString

                            End If

                            SplitLines(I) = MyLine & ")" & vbCrLf & "}"

                            PointCounter = PointCounter + 1

                        End If
                    End If

                Next

                'Create a string regenerated code now:

                MyLine = ""

                For I As Integer = 0 To SplitLines.Length - 1
                    If SplitLines(I).IndexOf("Point = ") < 1 And SplitLines(I).IndexOf("}") < 1 Then
                        MyLine &= "New Point(" & SplitLines(I) & ")," & vbCrLf
                    Else
                        If SplitLines(I).IndexOf("}") < 1 Then
                            MyLine &= SplitLines(I)
                        Else
                            MyLine &= "New Point(" & SplitLines(I)
                        End If

                    End If

                Next
                ' The text is rewritten from the parsed constants, and Refresh draws the imported
                ' shape.
                CodeTextBox.Text = MyLine
                PIX.Refresh()
            End If

        Catch ex As Exception
            MessageBox.Show("Erro ao importar : " & ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Reflects every vertex left to right within the bounding box, using the same midpoint rule as
    ''' btnFlip_Click. With the sample shape X runs from 26 to 460, giving a span of 434, MidPoint
    ''' 243 and XTra 0, so 460 maps to 26 and 26 maps to 460.
    ''' </summary>
    Private Sub btnMirror_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMirror.Click
        Dim MaxX As Integer = 0
        Dim MinX As Integer = 0
        Dim MidPoint As Integer = 0
        Dim XTra As Integer = 0
        Dim Counter As Integer = 0

        Try
            MaxX = Dots(0).X
            MinX = Dots(0).X

            For Counter = 1 To Dots.Length - 1
                If Dots(Counter).X > MaxX Then
                    MaxX = Dots(Counter).X
                End If
                If Dots(Counter).X < MinX Then
                    MinX = Dots(Counter).X
                End If
            Next

            MidPoint = Math.Ceiling((MaxX - MinX) / 2) + MinX
            If MidPoint <> (((MaxX - MinX) / 2) + MinX) Then XTra = 1
            For Counter = 0 To Dots.Length - 1          'Flip all of the Dots
                If Dots(Counter).X > MidPoint Then
                    Dots(Counter).X = (MidPoint - ((Dots(Counter).X) - MidPoint)) - XTra
                Else
                    Dots(Counter).X = (MidPoint + ((MidPoint - Dots(Counter).X))) - XTra
                End If
            Next

            PIX.Refresh()
            ConvertDotsToCode()
        Catch ex As Exception

            MsgBox("Rotation Error")
            PIX.Refresh()
            ConvertDotsToCode()
        End Try
    End Sub

    ''' <summary>
    ''' Turns the shape a quarter turn clockwise as drawn, anchored so the result keeps MinY as its
    ''' top edge and MaxX as its right edge. With the sample shape, (26, 65) maps to (460 - 4, 0 +
    ''' 61) = (456, 61) and (460, 340) maps to (181, 495).
    ''' </summary>
    Private Sub btnRotate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRotate.Click
        Dim MaxX As Integer = 0
        Dim MinX As Integer = 0
        Dim MinY As Integer = 0
        Dim Temp As Integer = 0
        Dim Temp2 As Integer = 0
        Dim Counter As Integer = 0

        Try
            MaxX = Dots(0).X
            MinX = Dots(0).X
            MinY = Dots(0).Y

            For Counter = 1 To Dots.Length - 1
                If Dots(Counter).Y < MinY Then MinY = Dots(Counter).Y
                If Dots(Counter).X < MinX Then MinX = Dots(Counter).X
                If Dots(Counter).X > MaxX Then MaxX = Dots(Counter).X
            Next

            ' Both old coordinates are saved first because each new coordinate is computed from
            ' the other old one.
            For Counter = 0 To Dots.Length - 1          'swap x,y
                Temp = Dots(Counter).X
                Temp2 = Dots(Counter).Y
                Dots(Counter).X = (MaxX - (Temp2 - MinY))
                Dots(Counter).Y = ((Temp - MinX) + MinY)
            Next

            PIX.Refresh()
            ConvertDotsToCode()
        Catch ex As Exception

            MsgBox("Mirror Error")
            PIX.Refresh()
            ConvertDotsToCode()
        End Try
    End Sub

    ''' <summary>
    ''' Preview changes only how Paint draws; Dots and the code text stay as they are.
    ''' </summary>
    Private Sub chkPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged
        PV = chkPreview.Checked
        PIX.Refresh()
    End Sub

    ''' <summary>
    ''' Val reads the leading number and ignores the rest, so "12px" gives 12; writing the value
    ''' back shows the offset actually in use.
    ''' </summary>
    Private Sub txtXOffset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXOffset.LostFocus
        CodeOffsetX = Val(txtXOffset.Text)
        txtXOffset.Text = CodeOffsetX.ToString()
        ConvertDotsToCode()
    End Sub

    ''' <summary>
    ''' Updates the code on every keystroke, and a blank or non-numeric box gives an offset of 0.
    ''' Any error during the update is discarded.
    ''' </summary>
    Private Sub txtXOffset_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtXOffset.TextChanged
        Try
            CodeOffsetX = Val(txtXOffset.Text)
            ConvertDotsToCode()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same as the X offset handlers, for the Y offset.
    ''' </summary>
    Private Sub txtYOffset_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYOffset.LostFocus
        CodeOffsetY = Val(txtYOffset.Text)
        txtYOffset.Text = CodeOffsetY.ToString()
        ConvertDotsToCode()
    End Sub

    Private Sub txtYOffset_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYOffset.TextChanged
        Try
            CodeOffsetY = Val(txtYOffset.Text)
            ConvertDotsToCode()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Parsing runs before the offsets are reset: setting an offset box fires TextChanged when its
    ''' text changes, and that regenerates the text from Dots, so resetting first would overwrite
    ''' the pasted constants with the old points. After parsing, the offsets are 0, so that
    ''' regeneration reproduces the imported text.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        'Parse the stuff in the Code Window, readdots, erase whats in there and regenerate the Codd

        If CodeTextBox.TextLength < 10 Then
            MsgBox("Cole o código copiado no " & vbCrLf & "Painel de Visualização de Código, e clique em IMPORTAR.")
            Exit Sub
        End If

        'Always erase Offsets upon import
        ConvertCodeToDots()
        txtXOffset.Text = 0
        txtYOffset.Text = 0

    End Sub

    ''' <summary>
    ''' Builds the help text in parts and shows it in one message box.
    ''' </summary>
    Private Sub btnInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInfo.Click
        Dim SomeStringOfInfo As String = ""

        SomeStringOfInfo &= "* Polígonos *" & vbCrLf & vbCrLf & vbCrLf & _
            "-. Clique em CLR para limpar os dados e iniciar um novo polígono" & vbCrLf & vbCrLf & _
            "- Clique com o botão direito na área de desenho para adicionar um ponto ao final da cadeia." & vbCrLf & vbCrLf

        SomeStringOfInfo &= "- O código pode incluir matemática adicional para cada ponto, enquanto a constante é o primeiro (Exemplo: 'Novo ponto ((33 / Zoom) + 12, X * 44)' não vai funcionar, mas New Point. (12 + (Zoom / 33), 44 * X) irá funcionar. observe que para os pontos X e Y , as constantes de 12 e 44 foram colocadas em primeiro lugar em cada sentença matemática. " & vbCrLf & vbCrLf
        SomeStringOfInfo &= "- Para importar uma linha de código do sistema a partir do seu trabalho, cole-o na janela de código, clique em Importar (Nota: Apenas um único sistema pontos pode ser importado, e não pode haver nenhum código adicional ou à direita que precedera sistema de ponto da linha codificado) " & vbCrLf & vbCrLf & " -.. o código caixas de texto de deslocamento permite que você crie ou importe um polígono, e em seguida, mova-o (através do código resultante) no tato, para qualquer local com uma única alteração;Note que o polígono mostrado permanece fixo, mas os deslocamentos irão alterar o resultado no painel de exibição do Código. " & vbCrLf & vbCrLf

        SomeStringOfInfo &= "- Você pode editar o código a direito no painel de Exibição do Código, as constantes no entanto, não vão mudar até que você importá-las novamente. Além disso, este não é editor auto-corretor ... Você precisa ter certeza da sintaxe adeaquada e do espaçamento para a importação ser bem sucedido. " & vbCrLf & vbCrLf
        SomeStringOfInfo &= "- Seleção de visualização irá mostrar o seu polígono como ele aparecerá em um formulário Independentemente da definição de escala ou a localização da barra de rolagem. Nota: Os deslocamentos são aplicados em código,  por isso a localização é como as constantes mostram." & vbCrLf & vbCrLf & "-... Importando código com deslocamentos irá remover os deslocamentos e recalcular os valores com as novas constantes."

        MsgBox(SomeStringOfInfo)

    End Sub

    ''' <summary>
    ''' Toggles the vertex tooltip and repaints, so it appears or disappears at once.
    ''' </summary>
    Private Sub chkInfo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInfo.CheckedChanged

        SPI = chkInfo.Checked
        PIX.Refresh()
    End Sub


    ''' <summary>
    ''' A right-click in the code box shows a hint about the copy and paste shortcuts.
    ''' </summary>
    Private Sub CodeTextBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CodeTextBox.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Right Then
            MsgBox("Use ctl-C para copiar ou ctl-V para colar")
        End If

    End Sub

    ''' <summary>
    ''' Returns the on-screen bearing in degrees from B to C, with up as 0, right as 90, down as 180
    ''' and left as 270. Ax and Ay are overwritten, so callers pass 0, 0.
    ''' </summary>
    Public Function GetAngle1(ByVal Ax As Single, ByVal Ay As Single, _
                           ByVal Bx As Single, ByVal By As Single, _
                           ByVal Cx As Single, ByVal Cy As Single) As Single

        Dim A As Single
        Dim b As Single
        Dim c As Single

        ' A is placed far above B, since a smaller Y is higher on screen, so the angle at B
        ' between BA and BC is measured from straight up.
        Ax = Bx : Ay = -99999

        b = Math.Sqrt((Bx - Cx) ^ 2 + (By - Cy) ^ 2)
        c = Math.Sqrt((Ax - Cx) ^ 2 + (Ay - Cy) ^ 2)
        A = Math.Sqrt((Ax - Bx) ^ 2 + (Ay - By) ^ 2)

        ' Law of cosines for the angle at B: c^2 = b^2 + A^2 - 2bA cos B. Example: B (10, 10) and
        ' C (20, 10) make c^2 - b^2 - A^2 zero, so the angle is 90.
        A = Acos((c ^ 2 - b ^ 2 - A ^ 2) / ((-2 * b * A)))
        A = A * (180 / 3.141592)

        ' C straight below B is set to 180.
        If Bx = Cx And By < Cy Then A = 180

        ' The cosine alone only gives 0 to 180, so when C lies left of B the result is taken as
        ' 360 minus that angle to cover the left half.
        If Bx > Cx Then A = (360 - A)

        GetAngle1 = A

    End Function

    ''' <summary>
    ''' Same computation as GetAngle1, statement for statement; Paint uses it for the outgoing edge.
    ''' </summary>
    Public Function GetAngle2(ByVal Ax As Single, ByVal Ay As Single, _
                           ByVal Bx As Single, ByVal By As Single, _
                           ByVal Cx As Single, ByVal Cy As Single) As Single

        Dim A As Single
        Dim b As Single
        Dim c As Single

        Ax = Bx : Ay = -99999

        b = Math.Sqrt((Bx - Cx) ^ 2 + (By - Cy) ^ 2)
        c = Math.Sqrt((Ax - Cx) ^ 2 + (Ay - Cy) ^ 2)
        A = Math.Sqrt((Ax - Bx) ^ 2 + (Ay - By) ^ 2)

        A = Acos((c ^ 2 - b ^ 2 - A ^ 2) / ((-2 * b * A)))
        A = A * (180 / 3.141592)

        If Bx = Cx And By < Cy Then A = 180

        If Bx > Cx Then A = (360 - A)

        GetAngle2 = A

    End Function

    ''' <summary>
    ''' Arccosine in radians from the identity acos(x) = atan(-x / sqrt(1 - x^2)) + pi / 2, with 2 *
    ''' Atan(1) giving pi / 2. Example: x = 0 gives pi / 2. On an error the result is 1E-20.
    ''' </summary>
    Function Acos(ByVal X As Single) As Single
        On Error GoTo AcosError
        Acos = Math.Atan(-X / Math.Sqrt(-X * X + 1)) + 2 * Math.Atan(1)
        Exit Function
AcosError:
        Acos = 1.0E-20
    End Function

    ''' <summary>
    ''' Wraps Angle1 - Angle2 into 0 to 360: Angle1 90 and Angle2 180 give 90 + 180 = 270, while
    ''' Angle1 270 and Angle2 90 give 180.
    ''' </summary>
    Sub GetFinalAngle()
        If Angle1 < Angle2 Then
            FinalAngle = Angle1 + (360 - Angle2)
        Else : FinalAngle = Angle1 - Angle2
        End If
    End Sub

    Private Sub PIX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PIX.Click

    End Sub

End Class
