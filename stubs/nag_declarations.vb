' Stand-in for the outside numerical library that g04cacForm calls, which cannot be had here: a small
' working replacement with only the members the form uses. g04cac computes the analysis of variance of
' a complete factorial design in randomized blocks from its input; the F distribution's upper tail
' comes from MathNet.Numerics. Its outputs are unmanaged buffers that g04czc frees.
Module nag_declarations

    Public Enum Nag_Boolean
        Nag_FALSE = 0
        Nag_TRUE = 1
    End Enum

    Public Structure NagError
        Public code As Integer
        Public dnprint As Nag_Boolean
    End Structure

    ' Each error's code is its position in this list.
    Private ReadOnly errorNames() As String = {"NE_NOERROR", "NE_INT_ARG", "NE_OBS_COUNT", "NE_NO_RESID_DF"}

    Public Function x04ncc(ByVal name As String) As Integer
        Return Array.IndexOf(errorNames, name)
    End Function

    ''' <summary>
    ''' Analysis of variance of a complete factorial design. y holds the observations block by block;
    ''' within a block the treatment combinations in standard order (the last factor's level changing
    ''' fastest), repeated for replicates. The terms are the main effects, then the interactions of
    ''' 2 factors and so on up to inter factors, each order in ascending factor order.
    ''' </summary>
    Public Sub g04cac(ByVal n As Integer, ByVal y() As Double, ByVal nfac As Integer, ByVal lfac() As Integer, _
            ByVal nblock As Integer, ByVal inter As Integer, ByVal irdf As Integer, ByRef mterm As Integer, _
            ByRef table As IntPtr, ByRef tmean As IntPtr, ByRef maxt As Integer, ByRef e As IntPtr, _
            ByRef imean As IntPtr, ByRef semean As IntPtr, ByRef bmean As IntPtr, ByVal r() As Double, _
            ByRef fail As NagError)

        Dim nb, ntreat, perBlock, i, f, k, j, mask, cell, ncell, tdf, rdf As Integer
        Dim tss, rss, rms As Double

        fail.code = x04ncc("NE_NOERROR")
        If nfac < 1 OrElse nblock < 0 OrElse inter < 0 OrElse inter > nfac Then
            SetFail(fail, "NE_INT_ARG", "nfac, nblock or inter is out of range")
            Exit Sub
        End If
        ntreat = 1
        For f = 0 To nfac - 1
            If lfac(f) < 2 Then
                SetFail(fail, "NE_INT_ARG", "a factor has fewer than 2 levels")
                Exit Sub
            End If
            ntreat = ntreat * lfac(f)
        Next f
        nb = Math.Max(nblock, 1)
        If n < nb * ntreat OrElse n Mod (nb * ntreat) <> 0 Then
            SetFail(fail, "NE_OBS_COUNT", "n is not a whole number of blocks times treatment combinations")
            Exit Sub
        End If
        perBlock = n \ nb

        ' Each observation's level of each factor, and the grand mean followed by the block means.
        Dim lev(n - 1, nfac - 1) As Integer
        Dim bm(nblock) As Double
        For i = 0 To n - 1
            cell = (i Mod perBlock) Mod ntreat
            For f = nfac - 1 To 0 Step -1
                lev(i, f) = cell Mod lfac(f)
                cell = cell \ lfac(f)
            Next f
            bm(0) = bm(0) + y(i) / n
            If nblock > 0 Then bm(1 + i \ perBlock) = bm(1 + i \ perBlock) + y(i) / perBlock
        Next i

        ' A term is a mask with factor f at bit nfac - 1 - f, so within one order the masks taken
        ' from high to low come in ascending factor order.
        Dim terms As New List(Of Integer)
        For k = 1 To Math.Max(inter, 1)
            For mask = (1 << nfac) - 1 To 1 Step -1
                If Convert.ToString(mask, 2).Replace("0", "").Length = k Then terms.Add(mask)
            Next mask
        Next k

        Dim rows As New List(Of Double())
        Dim means As New List(Of Double)
        Dim effects As New List(Of Double)
        ' Blocks row when there are blocks, a row per term, then Residual and Total.
        mterm = If(nblock > 1, 1, 0) + terms.Count + 2
        Dim ends(mterm - 1), starts(terms.Count - 1) As Integer
        Dim se(mterm - 1) As Double
        Dim cells(terms.Count - 1, n - 1) As Integer
        Dim fit(n - 1) As Double
        For i = 0 To n - 1
            fit(i) = bm(If(nblock > 0, 1 + i \ perBlock, 0))
        Next i
        If nblock > 1 Then
            Dim bss As Double = 0
            For j = 1 To nblock
                bss = bss + perBlock * (bm(j) - bm(0)) ^ 2
            Next j
            rows.Add(New Double() {nblock - 1, bss, 0, 0, 0})
        End If

        For k = 0 To terms.Count - 1
            ncell = 1
            Dim df As Integer = 1
            For f = 0 To nfac - 1
                If (terms(k) And (1 << (nfac - 1 - f))) <> 0 Then
                    ncell = ncell * lfac(f)
                    df = df * (lfac(f) - 1)
                End If
            Next f
            ' Each cell's sum of y, and of the effects of the lower-order terms within this one.
            Dim sums(ncell - 1), lower(ncell - 1) As Double
            For i = 0 To n - 1
                cell = 0
                For f = 0 To nfac - 1
                    If (terms(k) And (1 << (nfac - 1 - f))) <> 0 Then cell = cell * lfac(f) + lev(i, f)
                Next f
                cells(k, i) = cell
                sums(cell) = sums(cell) + y(i)
                For j = 0 To k - 1
                    If (terms(j) And terms(k)) = terms(j) Then lower(cell) = lower(cell) + effects(starts(j) + cells(j, i))
                Next j
            Next i
            starts(k) = means.Count
            Dim ss As Double = 0
            Dim per As Integer = n \ ncell
            For cell = 0 To ncell - 1
                means.Add(sums(cell) / per)
                effects.Add(sums(cell) / per - bm(0) - lower(cell) / per)
                ss = ss + per * effects(effects.Count - 1) ^ 2
            Next cell
            For i = 0 To n - 1
                fit(i) = fit(i) + effects(starts(k) + cells(k, i))
            Next i
            ends(k) = means.Count
            rows.Add(New Double() {df, ss, 0, 0, 0})
        Next k
        tdf = If(irdf = 0, n - 1, n - irdf)
        rdf = tdf
        For Each row As Double() In rows
            rdf = rdf - CInt(row(0))
        Next row
        If rdf < 1 Then
            SetFail(fail, "NE_NO_RESID_DF", "no degrees of freedom are left for the residual")
            Exit Sub
        End If

        tss = 0
        rss = 0
        For i = 0 To n - 1
            r(i) = y(i) - fit(i)
            tss = tss + (y(i) - bm(0)) ^ 2
            rss = rss + r(i) ^ 2
        Next i
        rms = rss / rdf
        For Each row As Double() In rows
            row(2) = row(1) / row(0)
            row(3) = row(2) / rms
            row(4) = 1 - MathNet.Numerics.Distributions.FisherSnedecor.CDF(row(0), rdf, row(3))
        Next row
        For k = 0 To terms.Count - 1
            ' A mean of term k is taken over n / (its number of means) observations.
            se(k) = Math.Sqrt(2 * rms * (ends(k) - starts(k)) / n)
        Next k
        rows.Add(New Double() {rdf, rss, rms, 0, 0})
        rows.Add(New Double() {tdf, tss, 0, 0, 0})

        maxt = means.Count
        Dim flat As New List(Of Double)
        For Each row As Double() In rows
            flat.AddRange(row)
        Next row
        table = Unmanaged(flat.ToArray())
        tmean = Unmanaged(means.ToArray())
        e = Unmanaged(effects.ToArray())
        imean = System.Runtime.InteropServices.Marshal.AllocHGlobal(4 * mterm)
        System.Runtime.InteropServices.Marshal.Copy(ends, 0, imean, mterm)
        semean = Unmanaged(se)
        bmean = Unmanaged(bm)
    End Sub

    ''' <summary>
    ''' Frees the buffers that g04cac allocated.
    ''' </summary>
    Public Sub g04czc(ByVal table As IntPtr, ByVal tmean As IntPtr, ByVal e As IntPtr, ByVal imean As IntPtr, _
            ByVal semean As IntPtr, ByVal bmean As IntPtr)
        For Each p As IntPtr In New IntPtr() {table, tmean, e, imean, semean, bmean}
            System.Runtime.InteropServices.Marshal.FreeHGlobal(p)
        Next p
    End Sub

    Private Function Unmanaged(ByVal values() As Double) As IntPtr
        Unmanaged = System.Runtime.InteropServices.Marshal.AllocHGlobal(8 * values.Length)
        System.Runtime.InteropServices.Marshal.Copy(values, 0, Unmanaged, values.Length)
    End Function

    Private Sub SetFail(ByRef fail As NagError, ByVal name As String, ByVal message As String)
        fail.code = x04ncc(name)
        If fail.dnprint = Nag_Boolean.Nag_TRUE Then Console.Error.WriteLine("g04cac: " & name & ": " & message)
    End Sub

End Module
