Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests share process-wide state, the shared AboutBox default instance and the PATH variable,
''' so the assembly attribute above runs them one at a time.
''' </summary>
Public Class g04cacFormTests

    ' Shows the main form, so that its buttons act, and runs it on the data file.
    Private Shared Function Run(ByVal form As g04cacForm, ByVal dataFile As String) As String()
        form.Show()
        form.fileNameText.Text = dataFile
        form.runButton.PerformClick()
        ' Every ResultsList item must be a String here, or the cast throws.
        Return form.ResultsList.Items.Cast(Of String)().ToArray()
    End Function

    ' A data file in the shipped format: n nblock nfac inter, the levels, then the observations.
    Private Shared Function DataFile(ByVal sizes As String, ByVal levels As String, ByVal observations As String) As String
        ' GetTempFileName creates an empty file with a unique name, which is then overwritten.
        Dim path As String = System.IO.Path.GetTempFileName()
        ' The numbers on each line are followed by a text label, and the "Data" and "Observations"
        ' header lines come before the values.
        System.IO.File.WriteAllText(path, "Data" & vbLf & sizes & " : n, nblock, nfac, inter" & vbLf & levels & " : levels" & vbLf & "Observations" & vbLf & observations & vbLf)
        Return path
    End Function

    ''' <summary>
    ''' There are 18 values: 3 replicates of 6 combinations for levels "2 3", or 2 replicates of 9
    ''' for "3 3".
    ''' </summary>
    Private Const Observations As String = "12.1 14.3 15.0 13.2 16.8 18.5 11.4 13.9 15.6 12.7 15.9 19.3 13.0 15.2 16.1 14.4 17.5 19.0"

    <Fact>
    Public Sub StartOpensMainFormOnDataFileBesideExe()
        Using form As New g04cacForm()
            Assert.Equal("g04cac Example Program", form.Text)
            Assert.Equal(System.Windows.Forms.Application.StartupPath & "\g04cace.d", form.fileNameText.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RunListsAnovaTableAndMeansOfShippedData()
        Using form As New g04cacForm()
            Dim lines() As String = Run(form, System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "g04cace.d"))
            Assert.Contains(" Blocks          2.00   3.90   1.95   9.68   0.00", lines)
            ' The residual df is 17 - 2 - 1 - 2 - 2 = 10.
            Assert.Contains(" Effect  1       1.00   23.81   23.81   118.04   0.00", lines)
            Assert.Contains(" Effect  2       2.00   60.73   30.37   150.57   0.00", lines)
            Assert.Contains(" Effect  3       2.00   3.31   1.66   8.21   0.01", lines)
            Assert.Contains(" Residual        10.00   2.02   0.20", lines)
            Assert.Contains(" Total           17.00   93.77", lines)
            ' The means start two lines below the term's heading, then come a blank line and the
            ' SE line. For term 1 the SE is sqrt(2 × 0.202 × 2 / 18) ≈ .21, and for term 3 it is
            ' sqrt(2 × 0.202 × 6 / 18) ≈ .37.
            Assert.Equal(New String() {"   14.07   16.37", "", " SE of difference in means =  .21"}, lines.Skip(Array.IndexOf(lines, " Effect    1") + 2).Take(3))
            Assert.Equal(New String() {"   12.80   15.60   17.25", "", " SE of difference in means =  .26"}, lines.Skip(Array.IndexOf(lines, " Effect    2") + 2).Take(3))
            Assert.Equal(New String() {"   12.17   14.47   15.57   13.43   16.73   18.93", "", " SE of difference in means =  .37"}, lines.Skip(Array.IndexOf(lines, " Effect    3") + 2).Take(3))
        End Using
    End Sub

    <Fact>
    Public Sub RunAfterAShortDataFileReadsTheNextFile()
        Using form As New g04cacForm()
            ' Only 3 of the 18 values are present, so reading throws. The second run checks that a
            ' later file still gives the full table.
            Assert.Throws(Of System.IO.EndOfStreamException)(Sub() Run(form, DataFile("18 0 2 2", "3 3", "12.1 14.3 15.0")))
            Assert.Contains(" Total           17.00   93.77", Run(form, System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "g04cace.d")))
        End Using
    End Sub

    <Fact>
    Public Sub RunWithoutBlocksListsNoBlocksRowAndEightMeansALine()
        Using form As New g04cacForm()
            ' With nblock 0 there is no Blocks row, and the residual df is 17 - 2 - 2 - 4 = 9.
            Dim lines() As String = Run(form, DataFile("18 0 2 2", "3 3", Observations))
            Assert.DoesNotContain(lines, Function(line) line.StartsWith(" Blocks"))
            Assert.Contains(" Effect  1       2.00   1.08   0.54   0.15   0.86", lines)
            Assert.Contains(" Residual        9.00   31.65   3.52", lines)
            ' The 9 means of the interaction wrap after 8. The SE is sqrt(2 × 3.52 × 9 / 18) ≈
            ' 1.88.
            Assert.Equal(New String() {"   12.40   15.10   17.15   13.10   16.00   17.30   12.90   15.70", "   17.30", "", " SE of difference in means =  1.88"}, lines.Skip(Array.IndexOf(lines, " Effect    3") + 2).Take(4))
        End Using
    End Sub

    <Fact>
    Public Sub RunRefusesMoreObservationsThanItHolds()
        Using form As New g04cacForm()
            ' n is 60, but only 18 values follow. The form lists a message instead of throwing.
            Assert.Contains("Incorrect input value of n or nblock or nfac", Run(form, DataFile("60 0 2 2", "2 3", Observations)))
        End Using
    End Sub

    <Fact>
    Public Sub RunListsNoTableWhenTheAnalysisFails()
        Using form As New g04cacForm()
            ' 17 is not a multiple of 6 combinations, so the analysis fails, and only the heading
            ' lines are listed.
            Assert.Equal(New String() {"", "g04cac Example Program Results", ""}, Run(form, DataFile("17 0 2 2", "2 3", Observations)))
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesResults()
        Using form As New g04cacForm()
            ' This fills the list with the rejection message, so Clear has something to remove.
            Run(form, DataFile("60 0 2 2", "2 3", Observations))
            form.clearButton.PerformClick()
            Assert.Empty(form.ResultsList.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AboutMeShowsAboutBoxAndANewOneOnceClosed()
        Using form As New g04cacForm()
            form.Show()
            form.AboutButton.PerformClick()
            Dim first As AboutBox = AboutBox.DefInstance
            Assert.True(first.Visible)
            ' Closing the shown box disposes it, so DefInstance must build a new one.
            first.OKButton.PerformClick()
            form.AboutButton.PerformClick()
            Assert.NotSame(first, AboutBox.DefInstance)
            Assert.True(AboutBox.DefInstance.Visible)
            ' The box is closed so that no visible instance is left for later tests.
            AboutBox.DefInstance.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditFileHandsDataFileToNotepad()
        ' The space in the folder name checks that the path reaches the editor as one argument.
        Dim folder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "edit test " & Guid.NewGuid().ToString())
        System.IO.Directory.CreateDirectory(folder)
        Dim notepad As String = System.IO.Path.Combine(folder, "notepad")
        ' The fake notepad writes its argument count and each argument, each followed by '|', to a
        ' file beside itself.
        System.IO.File.WriteAllText(notepad, "#!/bin/sh" & vbLf & "printf '%s|' ""$#"" ""$@"" > ""$0.args""" & vbLf)
        Process.Start("chmod", "+x """ & notepad & """").WaitForExit()
        Dim path As String = Environment.GetEnvironmentVariable("PATH")
        ' The folder goes first on the ':'-separated PATH, so this script is found before any real
        ' notepad.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & path)
        Try
            Using form As New g04cacForm()
                form.Show()
                form.fileNameText.Text = folder & "/my data.d"
                form.editButton.PerformClick()
            End Using
            ' The script runs in its own process, so the file may appear only after the click
            ' returns. The loop waits up to 100 × 100 ms.
            For wait As Integer = 1 To 100
                If System.IO.File.Exists(notepad & ".args") Then Exit For
                Threading.Thread.Sleep(100)
            Next wait
            Assert.Equal("1|" & folder & "/my data.d|", System.IO.File.ReadAllText(notepad & ".args"))
        Finally
            ' PATH is process-wide, so it is restored even when the assertion fails.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub

End Class
