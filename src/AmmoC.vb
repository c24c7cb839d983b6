' Flies a shell across a 12-by-8 grid of 60-pixel cells and resolves what it hits. Draw steps and
' paints it each frame, Update moves it along vN, and Mesto reads layers 3 and 5 of P at the
' shell's cell. Setting vN to 0 stops both motion and drawing.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Graphics
Public Class AmmoC
    Private Const v = 0.6!
    Public M As New Vector2
    ''' <summary>
    ''' nX, nY name a cell the shell never strikes; tX, tY hold the cell Mesto last computed.
    ''' </summary>
    Public nX As Integer, nY As Integer, tX As Integer = 4, tY As Integer = 6
    Public vT As Integer
    Public vN As Integer
    Public Sub Draw()
        If vN = 0 Then Exit Sub
        If StopGame = False Then Update()
        spriteBatch.Draw(AllT, M, New Rectangle(46, 116, 4, 4), Color.White)
    End Sub
    Private Sub Update()
        ' The cell is tested both before and after the move, so the cell entered this frame is
        ' checked at once; a shell stopped by the first test does not strike again.
        Mesto()
        ' vN is 1 up, 2 right, 3 down, 4 left. Passing -5 or 805 horizontally, or -5 or 485
        ' vertically, retires the shell without a hit.
        Select Case vN
            Case 1
                M.Y -= v * fps
                If M.Y < -5 Then vN = 0
            Case 2
                M.X += v * fps
                If M.X > 805 Then vN = 0
            Case 3
                M.Y += v * fps
                If M.Y > 485 Then vN = 0
            Case 4
                M.X -= v * fps
                If M.X < -5 Then vN = 0
        End Select
        If vN > 0 Then Mesto()
    End Sub
    Private Sub Mesto()
        tX = CInt(M.X) \ 60
        tY = CInt(M.Y) \ 60
        If tX < 0 Or tX > 11 Or tY < 0 Or tY > 7 Then Exit Sub
        If tX = nX And tY = nY Then Exit Sub
        If P(tX, tY, 3) > 0 And P(tX, tY, 3) < 5 Then 'неразбитая стена
            vN = 0
            ' Breakable values 1–4 become 100 and return at once, so layer 5 is not checked; every
            ' other case falls through to it. A hit in cell (3,2) puts the blast at (192,132).
            BahNew(tX * 60 + 12, tY * 60 + 12)
            P(tX, tY, 3) = 100
            Exit Sub
        ElseIf P(tX, tY, 3) = 16 Then 'вода
            vN = 0
            BahNew(tX * 60 + 12, tY * 60 + 12)
            P(tX, tY, 3) = 0
        ElseIf P(tX, tY, 3) >= 50 And P(tX, tY, 3) < 55 Then 'железная стена
            vN = 0
            BahNew(tX * 60 + 12, tY * 60 + 12)
        ElseIf P(tX, tY, 3) = 90 Then 'дверь
            vN = 0
            BahNew(tX * 60 + 12, tY * 60 + 12)
            P(tX, tY, 3) = 99
        ElseIf vT > 0 AndAlso (tX = Tank.tX And tY = Tank.tY) Then
            Tank.Armor -= vT : Tank.tP = 2 : vN = 0 : BahNew(Tank.M.X - 18, Tank.M.Y - 18) 'снаряды противника(стреляет бот)
        End If
        If P(tX, tY, 5) > 99 Then
            If P(tX, tY, 5) < 200 Then P(tX, tY, 5) += 100 'дым
            vN = 0 : BahNew(tX * 60 + 12, tY * 60 + 12) : DimNew(tX * 60 + 30, tY * 60 + 30)
        End If
    End Sub

End Class
