' Formats and parses decimal text and animates a circular tool path, using the module-level
' geometry values as shared inputs. simula draws a circle of diameter dh, then moves a filled
' circle of diameter dt around a ring of diameter dxy in one picture box. At the same time it
' moves a rectangle across an unrolled strip in the other box, pushing it down by dmec at every
' step. defretg writes rectangle corners into the shared retang array, so each caller draws retang
' before the next defretg call overwrites it.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Module fhi_var_func
    Public Vc, Vfxy, Vfip, Vfz, fz, fxy, I, J, Ifr As Single
    Public Kz As Integer
    Public dh, dt, dxy, Lh, apx As Single
    Public Pferr, Cferr As Integer
    Public Nrot, Zf, alphaF, alphaH, ap, tc As Single
    Public Const PI = 3.1415926
    ''' <summary>
    ''' Four-corner buffer filled by defretg and drawn by FillPolygon/DrawPolygon; Point holds
    ''' integers, so Single corners are rounded on assignment under Option Strict Off.
    ''' </summary>
    Dim retang(3) As Point

    ''' <summary>
    ''' Splits the VB6.Format text at the first "." (or else ","), rejects integer parts longer than
    ''' dec characters and truncates the fraction to mantss digits; the result always uses "." and
    ''' is Nothing after the message. Example: 12.345 with dec 3, mantss 2 gives "12.34". A minus
    ''' sign counts toward dec.
    ''' </summary>
    Function mc9format(ByRef vlr, ByRef dec, ByRef mantss) As String
        Dim I, Sint As Object
        Dim L As Integer
        Dim Smant As String
        Dim fstring As Object

        fstring = VB6.Format(vlr)
        L = Len(fstring)
        I = InStr(fstring, ".")

        If I > 0 Then
            Sint = Left(fstring, I - 1)
            Smant = Right(fstring, L - I)

            If Len(Sint) <= dec Then
                fstring = Sint
            Else
                Call msgfuro("LIMITE DA PARTE DECIMAL NÃO CONFERE COM FORMATO")
                Exit Function
            End If
            If Len(Smant) <= mantss Then
                fstring = fstring & "." & Smant
            Else
                If (mantss > 0) Then fstring = fstring & "." & Left(Smant, mantss)
            End If
            mc9format = fstring
        Else

            I = InStr(fstring, ",")

            If I > 0 Then
                Sint = Left(fstring, I - 1)
                Smant = Right(fstring, L - I)

                If Len(Sint) <= dec Then
                    fstring = Sint
                Else
                    Call msgfuro("LIMITE DA PARTE DECIMAL NÃO CONFERE COM FORMATO")
                    Exit Function
                End If
                If Len(Smant) <= mantss Then
                    fstring = fstring & "." & Smant
                Else
                    If (mantss > 0) Then fstring = fstring & "." & Left(Smant, mantss)
                End If
                mc9format = fstring

            Else
                ' No separator: an integer such as 7 with dec 2 and mantss 1 becomes "7.0"; with
                ' mantss 0 it is returned as is.
                If (L <= dec And mantss > 0) Then
                    fstring = fstring & ".0"
                Else
                    If (L <= dec And mantss = 0) Then
                        fstring = fstring
                    Else
                        Call msgfuro("LIMITE DA PARTE DECIMAL NÃO CONFERE COM FORMATO")
                        Exit Function
                    End If
                End If
                mc9format = fstring
            End If
        End If
    End Function

    Sub msgfuro(ByVal texto As String)
        MsgBox(texto)
    End Sub

    ''' <summary>
    ''' Reads the current culture's decimal separator from how 0.5 converts to text; any other form
    ''' leaves the result Nothing.
    ''' </summary>
    Function defSdec() As String
        Dim n As Single
        n = 0.5
        Select Case CStr(n)
            Case "0.5"
                defSdec = "."
            Case "0,5"
                defSdec = ","
        End Select
    End Function

    ''' <summary>
    ''' Blocks the calling thread for the whole animation, since every step busy-waits on Timer.
    ''' </summary>
    Sub simula(ByVal Tsup As PictureBox, ByVal Tdiamt As PictureBox, ByVal tmpr As Single)

        Dim ctr As Point
        Dim dmec As Single ' distancia minima entre circulos, diafragma executivo
        Dim ta As Single
        Dim gpfuro, gpdiamt As Graphics
        Dim agora As Double
        Dim Px, Py As Long
        Dim Cx, Cy As Single
        Dim L, Hcomp As Single
        Dim fxcomp, fycomp As Single

        Dim dy, fyini As Single
        dy = 0
        ta = 0

        Dim brush As New SolidBrush(Color.Blue)

        gpfuro = Tsup.CreateGraphics
        gpfuro.Clear(Color.White)
        desenha_furosup(Tsup)
        gpdiamt = Tdiamt.CreateGraphics

        desenha_retg_diamt(Tdiamt)

        Px = (Tsup.Width / 2)
        Py = (Tsup.Height / 2)

        ' fyini is the top of a strip of height Lh+apx centred on Py; the outer loop ends once dy
        ' passes its bottom.
        fyini = Py - ((Lh + apx) / 2)
        Hcomp = (Lh + apx)
        L = 2 * (Lh + apx)
        dy = fyini
        ' Arc length per step (dxy/2 · PI/60) times tan(alphaH) gives a helical drop per step; dxy
        ' 20 and alphaH 0.1 give about 0.0525. A value of zero or less skips the loops entirely,
        ' which keeps them from running forever.
        dmec = Math.Tan(alphaH) * PI / 60 * dxy / 2 ' dmec regula altura do diafragma de passagem
        While dy < Hcomp + fyini And dmec > 0
            ta = 0
            gpfuro.Clear(Color.White)

            ' Steps ta by PI/60 from 0 through 2·PI, about 121 positions per turn.
            While ta < 2 * PI + PI / 60
                ' define rasante para direita
                fxcomp = Px + (dxy / 2) * Math.Cos(ta)
                fycomp = Py - (dxy / 2) * Math.Sin(ta)
                Cx = fxcomp - (dt / 2)
                Cy = fycomp - (dt / 2)
                gpfuro.FillEllipse(brush, Cx, Cy, dt, dt)
                ' Redrawing the outline clears the box, so only the current rectangle stays
                ' visible.
                desenha_retg_diamt(Tdiamt)
                ' Maps angle to distance along the unrolled circumference: ta 0 gives Px −
                ' PI·dxy/2 and ta 2·PI gives Px + PI·dxy/2.
                ctr.X = ((dxy * ta) / 2) + ((2 * Px) - (PI * dxy)) / 2
                ' With height L = 2·(Lh+apx), this centre puts the rectangle's bottom edge at dy.
                ctr.Y = dy - (L / 2)
                defretg(ctr, dt, L)
                gpdiamt.FillPolygon(brush, retang)
                ta = ta + PI / 60
                dy = dy + dmec
                ' Wait per step is tmpr·(PI/60)/(2·PI) = tmpr/120 seconds, so one turn takes about
                ' tmpr seconds.
                agora = Microsoft.VisualBasic.DateAndTime.Timer + (tmpr * PI / 60 / (2 * PI))
                While (Microsoft.VisualBasic.DateAndTime.Timer < agora)
                End While

            End While

            ' Reverse pass: cos(2·PI−ta) and −sin(2·PI−ta) mirror the circle across the horizontal
            ' axis, and ctr.X is mirrored about 2·Px, so the rectangle travels right to left while
            ' dy keeps growing.
            ta = 2 * PI
            gpfuro.Clear(Color.White)
            While ta > 0
                ' define rasante para esquerda
                fxcomp = Px + (dxy / 2) * Math.Cos(2 * PI - ta)
                fycomp = Py - (dxy / 2) * Math.Sin(2 * PI - ta)
                Cx = fxcomp - (dt / 2)
                Cy = fycomp - (dt / 2)
                gpfuro.FillEllipse(brush, Cx, Cy, dt, dt)
                desenha_retg_diamt(Tdiamt)
                ctr.X = 2 * Px - ((dxy * (2 * PI - ta) / 2) + ((2 * Px) - (PI * dxy)) / 2)
                ctr.Y = dy - (L / 2)
                defretg(ctr, dt, L)
                gpdiamt.FillPolygon(brush, retang)

                ta = ta - PI / 60
                dy = dy + dmec

                agora = Microsoft.VisualBasic.DateAndTime.Timer + (tmpr * PI / 60 / (2 * PI))
                While (Microsoft.VisualBasic.DateAndTime.Timer < agora)
                End While

            End While
        End While
        gpfuro.Dispose()
        gpdiamt.Dispose()
        brush.Dispose()

    End Sub

    ''' <summary>
    ''' Copies the text one character at a time and swaps each comma for a period, so "1,5" becomes
    ''' "1.5"; text with no comma is returned unchanged.
    ''' </summary>
    Function filtra_vigula(ByVal lnh As String) As String
        Dim ltr As String
        Dim i As Long = 1
        Dim l As String = ""
        Dim t As Long = Len(lnh)
        If InStr(lnh, ",") > 0 Then
            While (i <= t)
                ltr = Mid(lnh, i, 1)
                If (ltr = ",") Then
                    l = l & "."
                Else
                    l = l & ltr
                End If
                i = i + 1
            End While
            filtra_vigula = l
        Else
            filtra_vigula = lnh
        End If
    End Function


    ''' <summary>
    ''' Corners go top-left, top-right, bottom-right, bottom-left in screen coordinates, overwriting
    ''' the shared retang.
    ''' </summary>
    Sub defretg(ByVal ctr As Point, ByVal Dx As Single, ByVal Dy As Single)
        retang(0).X = ctr.X - (Dx / 2)
        retang(0).Y = ctr.Y - (Dy / 2)
        retang(1).X = ctr.X + (Dx / 2)
        retang(1).Y = retang(0).Y
        retang(2).X = retang(1).X
        retang(2).Y = ctr.Y + (Dy / 2)
        retang(3).X = retang(0).X
        retang(3).Y = retang(2).Y

    End Sub

    ''' <summary>
    ''' Clears the box and outlines a circle of diameter dh at its centre with a 3-pixel pen.
    ''' </summary>
    Sub desenha_furosup(ByVal Tsup As PictureBox)

        Dim frct As New Pen(Color.Black, 3)

        Dim gpfuro As Graphics
        gpfuro = Tsup.CreateGraphics
        gpfuro.Clear(Color.White)
        Dim Px, Py As Long
        Dim Cx, Cy As Single

        Px = (Tsup.Width / 2)
        Py = (Tsup.Height / 2)
        Cx = Px - (dh / 2)
        Cy = Py - (dh / 2)
        gpfuro.DrawEllipse(frct, Cx, Cy, dh, dh)
        gpfuro.Dispose()
        frct.Dispose()

    End Sub

    Sub desenha_retg_diamt(ByVal Tdmt As PictureBox)

        Dim frct As New Pen(Color.Black, 3)
        Dim ctr As Point
        Dim Lx, ly As Single

        Dim gpdiamt As Graphics
        gpdiamt = Tdmt.CreateGraphics
        gpdiamt.Clear(Color.White)

        ctr.X = Tdmt.Width / 2
        ctr.Y = Tdmt.Height / 2
        ' Width is the unrolled ring circumference PI·dxy plus one tool diameter dt, which matches
        ' the range that simula gives ctr.X.
        Lx = PI * dxy + dt
        ly = Lh + apx
        Call defretg(ctr, Lx, ly)
        gpdiamt.DrawPolygon(frct, retang)
        gpdiamt.Dispose()
        frct.Dispose()
    End Sub


End Module
