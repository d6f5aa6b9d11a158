' Stand-in for the Support module of the VB6 compatibility library
' (Microsoft.VisualBasic.Compatibility.VB6), which is not to be had here. It holds only the
' members the forms call.
Namespace Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Private Const TwipsPerInch As Double = 1440

        ''' <summary>The text of the item at Index of a ListBox or CheckedListBox.</summary>
        Public Function GetItemString(ByVal List As ListBox, ByVal Index As Integer) As String
            Return List.GetItemText(List.Items(Index))
        End Function

        Public Function TwipsToPixelsX(ByVal X As Double) As Double
            Return X * ScreenDpi(True) / TwipsPerInch
        End Function

        Public Function TwipsToPixelsY(ByVal Y As Double) As Double
            Return Y * ScreenDpi(False) / TwipsPerInch
        End Function

        Public Function PixelsToTwipsX(ByVal X As Double) As Double
            Return X * TwipsPerInch / ScreenDpi(True)
        End Function

        Public Function PixelsToTwipsY(ByVal Y As Double) As Double
            Return Y * TwipsPerInch / ScreenDpi(False)
        End Function

        Private Function ScreenDpi(ByVal Horizontal As Boolean) As Single
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return If(Horizontal, g.DpiX, g.DpiY)
            End Using
        End Function
    End Module

End Namespace
