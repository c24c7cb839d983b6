' Shared game resources live here as module globals: textures, sounds, a font, season flags, an
' IniFile in the user's application data folder and a fixed pool of 13 DimitC slots that DimNew
' fills.
Imports Microsoft.Xna.Framework
Imports Microsoft.Xna.Framework.Graphics
Imports Microsoft.Xna.Framework.Audio
Imports System.Diagnostics
Module ResursGame
    Public FilR As New IniFile(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "date.ini"))
    Public PoleT, PanelT, AllT, MenuT, WinT, HelpT As Texture2D
    Public EndS, ArmorS, ShotS, ShotmS, BonusS, ToplivoS, BahS, upS, planeS, mostS, clickS, TankS As SoundEffect
    Public MotorT As SoundEffectInstance
    Public sFs As SpriteFont
    Public lzT As Integer = 0
    Public Listva As Byte = 255
    Public Trava As Byte = 255
    Public Zima, Osen As Boolean
    Public TenT As New Vector2
    Public dimP(12) As DimitC

    ''' <summary>
    ''' Claims the first slot whose dimitT is False and places it at (x, y); when all 13 slots are
    ''' busy, nothing happens.
    ''' </summary>
    Sub DimNew(ByVal x As Single, ByVal y As Single)
        For lop = 0 To 12
            If dimP(lop).dimitT = False Then
                dimP(lop).M.X = x
                dimP(lop).M.Y = y
                dimP(lop).dimitT = True
                Exit Sub
            End If
        Next
    End Sub

    Public Sub OpenMarcet()
        Try
            ' UseShellExecute lets the system's default handler open the address, and any failure
            ' is ignored.
            Process.Start(New ProcessStartInfo("http://market.example/games") With {.UseShellExecute = True})
        Catch ex As Exception

        End Try
    End Sub

End Module
