Imports System.IO

''' <summary>
''' The login window's check code: a random code and a picture of it.
''' </summary>
Public Class ValidCode

    Public Enum CodeType
        Numbers
    End Enum

    Public CheckCode As String = ""

    Private Shared ReadOnly mRandom As New Random()

    Public Sub New(ByVal length As Integer, ByVal type As CodeType)
        For i As Integer = 1 To length
            CheckCode &= mRandom.Next(0, 10).ToString()
        Next
    End Sub

    ''' <summary>
    ''' The code drawn on a light background with some noise lines, as a PNG stream.
    ''' </summary>
    Public Function CreateCheckCodeImage() As Stream
        Dim bmp As New Bitmap(CheckCode.Length * 14 + 10, 24)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.WhiteSmoke)
            For i As Integer = 1 To 6
                g.DrawLine(Pens.Silver, mRandom.Next(bmp.Width), mRandom.Next(bmp.Height), mRandom.Next(bmp.Width), mRandom.Next(bmp.Height))
            Next
            Using f As New Font("Arial", 12, FontStyle.Bold)
                For i As Integer = 0 To CheckCode.Length - 1
                    g.DrawString(CheckCode.Substring(i, 1), f, Brushes.DarkBlue, 5 + i * 14, mRandom.Next(0, 5))
                Next
            End Using
        End Using
        Dim ms As New MemoryStream()
        bmp.Save(ms, Imaging.ImageFormat.Png)
        bmp.Dispose()
        ms.Position = 0
        Return ms
    End Function

End Class
