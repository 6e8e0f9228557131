Imports System.IO
Imports System.Runtime.InteropServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers the test classes share; Dispose in each class calls CloseAll, and the other functions
''' read slot cells, pixels, question types and printed PDFs.
''' </summary>
Module Kensa

    ' The cell of slot n on a 1300 x 1935 sheet.
    Function Cell(n As Integer) As Rectangle
        ' Same placement as kumihan's slot transform, e.g. n = 6 gives x = (5 Mod 2) * 650 = 650
        ' and y = 135 + (5 \ 2) * 600 = 1335, so the cell ends at 1935, the sheet's bottom.
        Return New Rectangle(((n - 1) Mod 2) * 650, 135 + ((n - 1) \ 2) * 600, 650, 600)
    End Function

    ' True when some pixel of r in bmp is not white.
    Function Kuro(bmp As Bitmap, r As Rectangle) As Boolean
        ' Right and Bottom are exclusive, hence the - 1; ToArgb includes alpha, so a transparent
        ' pixel also counts as ink.
        For y = r.Top To r.Bottom - 1
            For x = r.Left To r.Right - 1
                If bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then Return True
            Next
        Next
        Return False
    End Function

    Function Pixels(bmp As Bitmap) As Integer()
        ' Locking as 32bppArgb makes each Integer one pixel, row by row, so index i is (i Mod
        ' Width, i \ Width), as Kawari maps it back.
        Dim d = bmp.LockBits(New Rectangle(Point.Empty, bmp.Size), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim p(bmp.Width * bmp.Height - 1) As Integer
        Marshal.Copy(d.Scan0, p, 0, p.Length)
        bmp.UnlockBits(d)
        Return p
    End Function

    ' The type 1-6 of a question, 0 when none fits.
    Function Syurui(question As String) As Integer
        Dim keys() = {"長方形ABCD", "FG:GH:HEの比", "FG:GHの比", "三角柱", "直方体", "半球の穴"}
        ' FindIndex gives -1 when no key is contained, so the + 1 yields 0; otherwise the first
        ' matching key's position plus one.
        Return Array.FindIndex(keys, Function(k) question.Contains(k)) + 1
    End Function

    Function Gcd(a As Integer, b As Integer) As Integer
        ' Euclid's rule: Gcd(12, 8) -> Gcd(8, 4) -> Gcd(4, 0) = 4.
        Return If(b = 0, a, Gcd(b, a Mod b))
    End Function

    ' Runs act and returns how many PDFs the printer stand-in wrote meanwhile.
    Function Printed(act As Action) As Integer
        ' The cups-pdf config line "Out <dir>" names the output folder; Substring(4) drops "Out ",
        ' and First throws if no such line exists.
        Dim out = File.ReadAllLines("/etc/cups/cups-pdf.conf").First(Function(l) l.StartsWith("Out ")).Substring(4)
        ' Old PDFs are removed first so the count reflects only what act prints.
        For Each f In Directory.GetFiles(out, "*.pdf")
            File.Delete(f)
        Next
        act()
        ' Polls the PDF queue every 200 ms, at most 100 times, until lpstat lists no pending jobs.
        For i = 1 To 100
            Threading.Thread.Sleep(200)
            Dim p = Process.Start(New ProcessStartInfo("lpstat", "-o PDF") With {.RedirectStandardOutput = True, .UseShellExecute = False})
            Dim jobs = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            If jobs.Trim() = "" Then Exit For
        Next
        ' An extra half second lets the last file finish being written before counting.
        Threading.Thread.Sleep(500)
        Return Directory.GetFiles(out, "*.pdf").Length
    End Function

    Sub CloseAll()
        ' ToList takes a copy because closing a form removes it from OpenForms during the loop.
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
    End Sub
End Module
