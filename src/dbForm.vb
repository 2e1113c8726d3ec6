' Paints a full-window display form with its own back buffer: each Paint clones Form1's background
' bitmap, draws into it, and copies the finished frame to the screen in one call.
' Form1.ShowTestPattern picks what is drawn: a grid alignment pattern, the plain background fill,
' a ladder of font sizes, or the normal view. The normal view shows a connection-status square, a
' top line with the Form1.CD time and the position counter, and Form1's current text or message
' below, shrinking the note font when the text does not fit. After drawing the normal view, the
' form raises ResizedFont with the font size used. Close requests made by the user are cancelled.
Option Explicit On
Option Strict On

Imports System.Drawing.Drawing2D

Public Class dbForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilt from a clone on every paint and disposed by the Using block at the end of that
    ''' paint, so it holds a usable image only while drawing.
    ''' </summary>
    Public backbuffer As Bitmap

    ' message sent back to caller in a ResizedFont event
    Public Class ResizedFontEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' Point size of the note font actually used for the last draw.
        ''' </summary>
        Public FontSize As Single
        ''' <summary>
        ''' True when the font was resized away from the configured note font size, False when the
        ''' configured size was kept.
        ''' </summary>
        Public Enabled As Boolean
    End Class
    ' delegate that defines the signature for our event handler method
    Public Delegate Sub ResizedFontEventHandler(ByVal sender As Object, ByVal e As ResizedFontEventArgs)
    ' event declaration...gives callers the ability to define and handle event
    Public Event ResizedFont As ResizedFontEventHandler

    ''' <summary>
    ''' At run time the background erase is skipped, because Paint covers the whole surface from the
    ''' back buffer; erasing first would flash a blank frame. The designer keeps the default
    ''' painting.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        If (DesignMode) Then
            MyBase.OnPaintBackground(e)
        Else
            ' Leave this empty to avoid default OnPaintBackground logic.
            ' Your own OnPaint logic should completely take care of drawing the background image.
        End If
    End Sub

    Private Sub dbForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' effectively prevent closing of the display form on double click of X
        If (e.CloseReason = CloseReason.UserClosing) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dbForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' These styles route all painting through OnPaint with an off-screen buffer, and
        ' UpdateStyles applies them to the existing window.
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()
    End Sub

    Private Sub DoubleBufferPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Nothing is drawn while Form1 reports it has just loaded.
        If (Not Form1.state_justloaded) Then
            ' The clone only supplies a bitmap of the right size and format; the Clear below
            ' overwrites all of its pixels.
            backbuffer = CType(Form1.d_bgimage.Clone, Bitmap)
            Dim stringFormat As New StringFormat()
            stringFormat.LineAlignment = StringAlignment.Near
            stringFormat.Alignment = StringAlignment.Near
            Using backbuffer
                Using g As Graphics = Graphics.FromImage(backbuffer)

                    g.Clear(My.Settings.bg_color)

                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

                    ' display depending on display options (not connected? error? etc)
                    '
                    Select Case Form1.ShowTestPattern
                        Case Form1.TestPattern.Grid
                            g.InterpolationMode = InterpolationMode.Low

                            g.Clear(Color.Black)

                            Dim brush As New SolidBrush(Color.White)
                            Dim yellowBrush As New SolidBrush(Color.Yellow)
                            Dim myPen As New Pen(brush, 2)
                            ' draw exterior
                            g.DrawRectangle(myPen, My.Settings.note_border, My.Settings.note_border, Me.Width - 2 - 2 * My.Settings.note_border, Me.Height - 2 - 2 * My.Settings.note_border)
                            ' draw grid
                            ' vertical
                            Dim VertDivisions As Integer = CInt(((Me.Width / 8)))
                            Dim HorzDivisions As Integer = CInt(((Me.Height / 8)))
                            Dim x As Integer
                            Dim y As Integer
                            For x = 0 To Me.Width Step VertDivisions
                                g.DrawLine(myPen, x, 0, x, Me.Height)
                            Next

                            ' horizontal
                            For y = 0 To Me.Height Step HorzDivisions
                                g.DrawLine(myPen, 0, y, Me.Width, y)
                            Next

                            ' write a caption at the top left
                            Dim font_example As New Font("Microsoft Sans Serif", 30)
                            g.DrawString("dNotes Client © 2014 Jordan Avery", font_example, yellowBrush, New PointF(My.Settings.note_border, My.Settings.note_border))

                            ' print center square
                            Dim mySquareSide As Integer = 100
                            ' Centres a 100-pixel square; on an 800×600 form it starts at (350,
                            ' 250).
                            Dim mySquareStartX As Integer = CInt(((Me.Width / 2) - mySquareSide / 2))
                            Dim mySquareStartY As Integer = CInt(((Me.Height / 2) - mySquareSide / 2))
                            g.FillRectangle(brush, mySquareStartX, mySquareStartY, mySquareSide, mySquareSide)

                            ' draw internal circle
                            Dim circle_left As Integer = CInt(((Me.Width / 2) - Me.Height / 4))
                            Dim circle_top As Integer = CInt((Me.Height / 4))
                            Dim circle_w_and_h As Integer = CInt((Me.Height / 2))
                            g.DrawEllipse(myPen, circle_left, circle_top, circle_w_and_h, circle_w_and_h)

                            ' draw image.
                            Dim myTestImage_w As Integer = CInt((Me.Width / 2))
                            Dim myTestImage_h As Integer = CInt((Me.Height / 8))
                            Dim myTestImage_x As Integer = CInt((Me.Width / 4))
                            Dim myTestImage_y As Integer = CInt(((1 + ((6 * Me.Height) / 8))))
                            g.DrawImage(My.Resources.colorbars, myTestImage_x, myTestImage_y, myTestImage_w, myTestImage_h)
                            myTestImage_y = CInt(((1 + (Me.Height / 8))))
                            g.DrawImage(My.Resources.colorbars, myTestImage_x, myTestImage_y, myTestImage_w, myTestImage_h)
                        ' Draws nothing more, leaving only the bg_color fill.
                        Case Form1.TestPattern.Black
                        Case Form1.TestPattern.Font
                            ' create a specific size and font and right justify in box
                            ' test to see if the notes fit on the screen
                            Dim y_line As Integer = My.Settings.note_border
                            Dim my_white_brush As New SolidBrush(Color.White)
                            Dim f_small As New Font("Microsoft Sans Serif", 20)
                            Dim i As Integer = 0
                            Do While (y_line < Me.Height)
                                ' The previous font is disposed only after its replacement exists.
                                ' On the first pass the initial 20-point font is replaced by
                                ' another 20-point font.
                                Dim f_previous As Font = f_small
                                f_small = New Font(f_small.FontFamily, (20 + (i * 20)))
                                f_previous.Dispose()
                                g.DrawString("Font size " & Format(f_small.SizeInPoints, "0"), f_small, my_white_brush, New PointF(My.Settings.note_border, y_line))
                                Dim sizeF_small As SizeF = g.MeasureString("blah", f_small)
                                y_line = CInt((y_line + (sizeF_small.Height - 10)))
                                i += 1
                            Loop
                            f_small.Dispose()
                            my_white_brush.Dispose()

                        Case Else
                            ' A note_border-sized square at the bottom-right corner shows the
                            ' connection state: red when disconnected, orange when connected with
                            ' no show, green when showing. Any other state keeps the red the brush
                            ' starts with.
                            Dim rect As New Rectangle((Width - My.Settings.note_border), Height - My.Settings.note_border, My.Settings.note_border, My.Settings.note_border)
                            Dim mybrush As New SolidBrush(Color.Red)
                            Select Case Form1.CurrentShowStatus
                                Case NotesRx.State.Disconnected
                                    mybrush.Color = Color.Red
                                Case NotesRx.State.Connected_No_Show
                                    mybrush.Color = Color.Orange
                                Case NotesRx.State.Connected_Show
                                    mybrush.Color = Color.Green

                            End Select
                            g.FillRectangle(mybrush, rect.Left, rect.Top, rect.Width, rect.Height)
                            mybrush.Dispose()
                            ' print count state (amber, green, red)
                            Dim cd_line_size As New SizeF(0, 0)
                            Dim mycolorbrush As New SolidBrush(Form1.CD.Color)

                            Dim myformat As New StringFormat()
                            ' Far alignment right-justifies the remaining time across the top
                            ' line, leaving the left side for the position counter.
                            myformat.Alignment = StringAlignment.Far
                            Dim myCDisplayFont As Font = My.Settings.cd_font

                            If (My.Settings.option_cd_enabled) Then
                                ' position time remaining
                                cd_line_size = g.MeasureString("blah", myCDisplayFont)
                                Dim rectPositionTimeRemain As New Rectangle(My.Settings.note_border, My.Settings.note_border, Me.Width - 1 - My.Settings.note_border * 2, CInt(cd_line_size.Height))
                                g.DrawString(Form1.CD.TimeRemaining(CountDown.Format.HoursMinutesLeadingZeroSeconds), myCDisplayFont, mycolorbrush, rectPositionTimeRemain, myformat)
                                If (Form1.CurrentShowStatus = NotesRx.State.Connected_Show) Then
                                    ' Shown only during a show, in yellow at the top left, in a
                                    ' box sized to its own measured extent.
                                    Dim current_and_total_string As String = Form1.CurrentPosition & " / " & Form1.CurrentCount
                                    Dim size_Current_and_Total As SizeF = g.MeasureString(current_and_total_string, myCDisplayFont)
                                    Dim myYellowBrush As New SolidBrush(Color.Yellow)
                                    Dim rectPosition As New Rectangle(My.Settings.note_border, My.Settings.note_border, CInt(size_Current_and_Total.Width), CInt(size_Current_and_Total.Height))
                                    g.DrawString(current_and_total_string, myCDisplayFont, myYellowBrush, rectPosition)
                                    myYellowBrush.Dispose()
                                End If

                            End If
                            ' -------------------------------------------------------------------------------------
                            Dim myNoteBrush As New SolidBrush(My.Settings.note_color)
                            Dim myNoteFont As Font = My.Settings.note_font
                            Dim fudge_factor_for_edging As Single = 1.0F
                            ' ------------------ text --------------------
                            Dim NoteRectangle As New Rectangle(My.Settings.note_border, CInt(My.Settings.note_border + cd_line_size.Height), Me.Width - 1 - My.Settings.note_border * 2, CInt(((Me.Height - 1 - My.Settings.note_border * 2) - cd_line_size.Height)))
                            ' A message is drawn at the configured font without fitting and is
                            ' clipped to the rectangle.
                            If (Form1.state_Sending_Message) Then
                                g.DrawString(Form1.Message, myNoteFont, myNoteBrush, NoteRectangle, stringFormat)
                            Else
                                ' compute size of string for the current text
                                ' adjust size of text to the largest font that will fit into the current note rectangle
                                ' this is very expensive
                                '// measure the string to see how big it will be
                                Dim textSize As SizeF = g.MeasureString(Form1.CurrentText, myNoteFont, NoteRectangle.Width, stringFormat)

                                '// figure out the maximum size it could be:
                                Dim destinationHeight As Single = NoteRectangle.Height

                                ' Only text that is too tall is refitted; text that fits keeps the
                                ' configured font and is never enlarged.
                                If textSize.Height > destinationHeight Then
                                    ' The first guess scales the font by the height ratio. For
                                    ' example, 400 px available for 500 px of text turns a
                                    ' 100-point font into 80 points. Wrapping makes height change
                                    ' unevenly, so the loop below adjusts it.
                                    fudge_factor_for_edging = (NoteRectangle.Height / textSize.Height)
                                    myNoteFont = New Font(myNoteFont.Name, (myNoteFont.Size * fudge_factor_for_edging), myNoteFont.Style)
                                    textSize = g.MeasureString(Form1.CurrentText, myNoteFont, NoteRectangle.Width, stringFormat)
                                    Dim newfont_plus_one As Font = New Font(myNoteFont.Name, (myNoteFont.Size + 1), myNoteFont.Style)
                                    ' Grows one point at a time until the text reaches or passes
                                    ' the available height, then steps back one point. If 80
                                    ' points measures 390 px and 81 measures 405, the loop stops
                                    ' at 81 and the final font is 80. If the first guess already
                                    ' fills the height, the loop is skipped and the result is one
                                    ' point smaller.
                                    Do While (textSize.Height < destinationHeight)
                                        Dim font_smaller As Font = myNoteFont
                                        myNoteFont = New Font(myNoteFont.Name, (1 + myNoteFont.Size), myNoteFont.Style)
                                        ' Each superseded font is disposed as soon as its
                                        ' replacement exists, so only the current font stays
                                        ' alive.
                                        font_smaller.Dispose()
                                        textSize = g.MeasureString(Form1.CurrentText, myNoteFont, NoteRectangle.Width, stringFormat)
                                        newfont_plus_one.Dispose()
                                        newfont_plus_one = New Font(myNoteFont.Name, (myNoteFont.Size + 1), myNoteFont.Style)

                                    Loop
                                    newfont_plus_one.Dispose()
                                    Dim font_larger As Font = myNoteFont
                                    myNoteFont = New Font(myNoteFont.Name, (myNoteFont.Size - 1), myNoteFont.Style)
                                    font_larger.Dispose()
                                Else
                                    ' Reuses the settings font object itself, which is why it is
                                    ' excluded from disposal below.
                                    myNoteFont = My.Settings.note_font
                                End If
                                g.DrawString(Form1.CurrentText, myNoteFont, myNoteBrush, NoteRectangle, stringFormat)
                            End If
                            ' now that the graphic is drawn upon the form's Graphics object,  
                            ' we'll create a ResizedFontEventArgs object to hold information
                            ' that might be useful for the caller of our event.
                            ' populate event args object with any information that might be interesting to the event
                            ' handler on the caller's end
                            Dim eArgs As New ResizedFontEventArgs()
                            eArgs.FontSize = myNoteFont.Size

                            ' Compares sizes, not font objects, so a refit that lands back on the
                            ' configured size reports Enabled as False.
                            If (eArgs.FontSize = My.Settings.note_font.Size) Then
                                eArgs.Enabled = False
                            Else
                                eArgs.Enabled = True

                            End If

                            ' raise event to let subscribed callers know that the font has been resized
                            RaiseEvent ResizedFont(Me, eArgs)
                            ' Only fonts created while fitting are disposed; the settings font is
                            ' shared and stays alive.
                            If myNoteFont IsNot My.Settings.note_font Then myNoteFont.Dispose()
                            myNoteBrush.Dispose()
                            mycolorbrush.Dispose()
                            myformat.Dispose()

                    End Select
                End Using
                ' draw backbuffer onto the screen.
                e.Graphics.DrawImageUnscaled(backbuffer, 0, 0)
            End Using
            stringFormat.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Measures text as a single character range laid out in a 1000 by 1000 box and returns the
    ''' right edge of that range's bounds plus one, rounded to whole pixels.
    ''' </summary>
    Public Function MeasureDisplayStringWidth(ByVal graphics As Graphics, ByVal text As String, ByVal font As Font) As Integer
        Dim format As New StringFormat()
        Dim rect As New RectangleF(0, 0, 1000, 1000)
        Dim ranges As CharacterRange() = {New CharacterRange(0, text.Length)}

        Dim regions As Region()

        format.SetMeasurableCharacterRanges(ranges)

        regions = graphics.MeasureCharacterRanges(text, font, rect, format)
        rect = regions(0).GetBounds(graphics)
        ' Only one range was set, so there is exactly one region; it and the format are disposed
        ' before returning.
        regions(0).Dispose()
        format.Dispose()

        Return CInt((rect.Right + 1.0F))
    End Function

End Class
