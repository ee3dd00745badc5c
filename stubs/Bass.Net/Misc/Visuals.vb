' Part of the stand-in for Bass.Net/BASS: the spectrum drawing, computed from the samples that
' the channel's decoder gives at the channel's current position.
Imports System.Drawing
Imports System.Drawing.Drawing2D

Namespace Misc
    Public Class Visuals
        Private Const FftSize As Integer = 1024

        ''' <summary>
        ''' A width x height picture on background with a bar every linewidth + distance pixels. Each
        ''' bar is as high as the FFT magnitude of its band (log scale unless linear), coloured from
        ''' color1 at the bottom to color2 at the top. fullSpectrum shows every band up to half the
        ''' sample rate, else the lower half of them; highQuality takes the loudest bin of a band
        ''' rather than its first. Nothing for an unknown channel.
        ''' </summary>
        Public Function CreateSpectrumLine(ByVal channel As Integer, ByVal width As Integer, ByVal height As Integer, ByVal color1 As Color, ByVal color2 As Color, ByVal background As Color, ByVal linewidth As Integer, ByVal distance As Integer, ByVal linear As Boolean, ByVal fullSpectrum As Boolean, ByVal highQuality As Boolean) As Bitmap
            Dim c As Channel = Bass.GetChannel(channel)
            If c Is Nothing OrElse width <= 0 OrElse height <= 0 Then Return Nothing
            Dim mags() As Double = Spectrum(c)
            Dim bins As Integer = If(fullSpectrum, mags.Length, mags.Length \ 2)
            Dim bars As Integer = Math.Max(1, width \ (linewidth + distance))
            Dim pic As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(pic), brush As New LinearGradientBrush(New Rectangle(0, 0, width, height + 1), color2, color1, LinearGradientMode.Vertical)
                g.Clear(background)
                For b As Integer = 0 To bars - 1
                    Dim first As Integer = 1 + b * (bins - 1) \ bars
                    Dim last As Integer = Math.Max(first, (b + 1) * (bins - 1) \ bars)
                    Dim m As Double = mags(first)
                    If highQuality Then
                        For k As Integer = first To last
                            m = Math.Max(m, mags(k))
                        Next
                    End If
                    Dim level As Double
                    If linear Then
                        level = m * 3
                    Else
                        ' 60 dB from the bottom of the picture to full scale at the top.
                        level = 1 + 20 * Math.Log10(Math.Max(m, 0.000001)) / 60
                    End If
                    Dim h As Integer = CInt(Math.Round(Math.Max(0, Math.Min(1, level)) * height))
                    If h > 0 Then g.FillRectangle(brush, b * (linewidth + distance), height - h, linewidth, h)
                Next
            End Using
            Return pic
        End Function

        ''' <summary>Magnitudes of the first FftSize / 2 bins of a Hann-windowed FFT of the channels'
        ''' mix, scaled so that a full-scale sine gives about 1.</summary>
        Private Shared Function Spectrum(ByVal c As Channel) As Double()
            Dim buffer(FftSize * c.Channels - 1) As Single
            Dim read As Integer = c.Read(c.Frame, buffer)
            Dim re(FftSize - 1) As Double
            Dim im(FftSize - 1) As Double
            For i As Integer = 0 To Math.Min(FftSize, read \ c.Channels) - 1
                Dim sum As Double = 0
                For ch As Integer = 0 To c.Channels - 1
                    sum += buffer(i * c.Channels + ch)
                Next
                re(i) = sum / c.Channels * (0.5 - 0.5 * Math.Cos(2 * Math.PI * i / (FftSize - 1)))
            Next
            Fft(re, im)
            Dim mags(FftSize \ 2 - 1) As Double
            For k As Integer = 0 To mags.Length - 1
                mags(k) = Math.Sqrt(re(k) * re(k) + im(k) * im(k)) * 4 / FftSize
            Next
            Return mags
        End Function

        ''' <summary>In-place iterative radix-2 FFT; the length is a power of two.</summary>
        Private Shared Sub Fft(ByVal re() As Double, ByVal im() As Double)
            Dim n As Integer = re.Length
            Dim j As Integer = 0
            For i As Integer = 1 To n - 1
                Dim bit As Integer = n >> 1
                While (j And bit) <> 0
                    j = j Xor bit
                    bit >>= 1
                End While
                j = j Or bit
                If i < j Then
                    Dim t As Double = re(i) : re(i) = re(j) : re(j) = t
                    t = im(i) : im(i) = im(j) : im(j) = t
                End If
            Next
            Dim size As Integer = 2
            While size <= n
                Dim angle As Double = -2 * Math.PI / size
                For start As Integer = 0 To n - 1 Step size
                    For k As Integer = 0 To size \ 2 - 1
                        Dim wr As Double = Math.Cos(angle * k)
                        Dim wi As Double = Math.Sin(angle * k)
                        Dim a As Integer = start + k
                        Dim b As Integer = a + size \ 2
                        Dim tr As Double = re(b) * wr - im(b) * wi
                        Dim ti As Double = re(b) * wi + im(b) * wr
                        re(b) = re(a) - tr : im(b) = im(a) - ti
                        re(a) += tr : im(a) += ti
                    Next
                Next
                size *= 2
            End While
        End Sub
    End Class
End Namespace
