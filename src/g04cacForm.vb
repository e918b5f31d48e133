Imports System.Runtime.InteropServices

Friend Class g04cacForm
    Inherits System.Windows.Forms.Form

    ' Example Program Text

    ' g04cac example interface program

    Private Shared m_vb6FormDefInstance As g04cacForm
    Private Shared m_InitializingDefInstance As Boolean

    <System.STAThread()> _
    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(My.Forms.g04cacForm)
    End Sub

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            ' Only the first instance of the start-up form becomes the default. Later instances
            ' leave it as it is.
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Shared Property DefInstance() As g04cacForm
        Get
            ' If the default form was closed and disposed, a new one is built.
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                ' While this flag is set, the constructor stores the new form as the default
                ' instance.
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New g04cacForm()
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As g04cacForm)
            m_vb6FormDefInstance = Value
        End Set
    End Property

    Private Sub AboutButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles AboutButton.Click
        AboutBox.DefInstance.Show()
    End Sub

    Private Sub browseButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles browseButton.Click

        ' this routine displays a standard Windows "open file" dialog box
        ' which allows you to select a new file by browsing through the
        ' file system.  This new file name will replace the name given in
        ' the Input data file text box.


        Dim browseWindow As New System.Windows.Forms.OpenFileDialog

        ' The dialog opens on the current file name.
        browseWindow.FileName = fileNameText.Text

        browseWindow.ShowDialog()

        fileNameText.Text = browseWindow.FileName

    End Sub

    Private Sub clearButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles clearButton.Click

        ' this routine will clear the results (output) window.


        ResultsList.Items.Clear()

    End Sub

    ''' <summary>
    ''' The path is quoted so names with spaces reach Notepad as one argument.
    ''' </summary>
    Private Sub editButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles editButton.Click

        ' this routine invokes notepad to let you edit the data file.


        Shell("notepad """ & fileNameText.Text & """", AppWinStyle.NormalFocus)

    End Sub

    ''' <summary>
    ''' End stops the program at once, without the usual form closing events.
    ''' </summary>
    Private Sub quitButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles quitButton.Click

        End

    End Sub

    ''' <summary>
    ''' Reads the data file, runs g04cac and lists the ANOVA table, then each effect's means with
    ''' its standard error of difference.
    ''' </summary>
    Private Sub runButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles runButton.Click

        Dim bmeanPtr, ePtr As IntPtr
        Dim ifail As nag_declarations.NagError
        Dim k As Integer
        Dim imeanPtr As IntPtr
        Dim inter, j, start, finish As Integer
        Dim ifr() As Integer
        Dim maxt, mterm, n, nblock, nfac, ntreat, irdf, i As Integer
        Dim res(53) As Double
        Dim semeanPtr, tablePtr As IntPtr
        Dim prompt As String
        Dim tmeanPtr As IntPtr
        Dim dep(53) As Double
        Dim bmean() As Double
        Dim eMat() As Double
        Dim imean() As Integer
        Dim semean() As Double
        Dim table() As Double
        Dim tm() As Double

        ReDim ifr(1)

        ifail.dnprint = nag_declarations.Nag_Boolean.Nag_TRUE

        ' Open the data file.

        ' check that the file exists

        If Dir(fileNameText.Text, FileAttribute.ReadOnly) = "" Then
            MsgBox("The specified input data file was not found." _
                    & System.Environment.NewLine _
                    & "Please check that the path is correct.")
            ' Leaving here, before FileOpen, means file number 1 is not left open.
            Exit Sub
        End If

        ' open the data file
        FileOpen(1, fileNameText.Text, OpenMode.Input)
        Try

            ' read and discard header information.
            prompt = LineInput(1)


            'write results header
            ResultsList.Items.Add("")
            ResultsList.Items.Add("g04cac Example Program Results")

            'read values of n, nblock and nfac
            Input(1, n)
            Input(1, nblock)
            Input(1, nfac)
            Input(1, inter)


            ' LineInput drops the rest of the line after the last value read by Input, so the next
            ' Input starts on a fresh line.
            prompt = LineInput(1)


            ' The bounds on n and nfac match the fixed arrays: dep and res hold 54 values (0 to 53)
            ' and ifr holds 2. Larger input would overflow them.
            If n <= 54 And nblock <= 3 And nfac <= 2 Then


                'read the values of the numbers of levels of factors
                For j = 0 To nfac - 1
                    'read current element of ifr
                    Input(1, ifr(j))
                Next j

                ' The first call ends the line of factor levels, and the second skips the header line
                ' before the dependent values.
                prompt = LineInput(1)
                prompt = LineInput(1)

                'read the values of the dependent variable.
                For j = 0 To n - 1
                    'read current element of dep
                    Input(1, dep(j))
                Next j


                'calculate the ANOVA table and the treatment means
                irdf = 0

                'Call g04cac
                nag_declarations.g04cac(n, dep, nfac, ifr, nblock, inter, irdf, mterm, tablePtr _
                , tmeanPtr, maxt, ePtr, imeanPtr, semeanPtr, bmeanPtr, res, ifail)
                ' see if g04cac has worked
                If ifail.code = nag_declarations.x04ncc("NE_NOERROR") Then
                    'copy the output from g04cac to managed variables
                    'so they can be manipulated by .net
                    ReDim table(mterm * 5 - 1)
                    ' Every size comes from mterm and maxt as returned by g04cac. All copies must
                    ' finish before g04czc frees these buffers.
                    ReDim tm(maxt - 1)
                    ReDim eMat(maxt - 1)
                    ReDim imean(mterm - 1)
                    ReDim semean(mterm - 1)
                    ReDim bmean(nblock)
                    ' The ANOVA table is mterm rows of 5 columns, stored row by row, so row r, column
                    ' c is at r*5+c. For example, mterm = 4 gives 20 values.
                    Marshal.Copy(tablePtr, table, 0, mterm * 5)
                    Marshal.Copy(tmeanPtr, tm, 0, maxt)
                    Marshal.Copy(ePtr, eMat, 0, maxt)
                    Marshal.Copy(imeanPtr, imean, 0, mterm)
                    Marshal.Copy(semeanPtr, semean, 0, mterm)
                    ' This buffer holds nblock + 1 values, one more than the number of blocks.
                    Marshal.Copy(bmeanPtr, bmean, 0, nblock + 1)
                    'output results

                    ResultsList.Items.Add("")
                    ResultsList.Items.Add("  ANOVA table")
                    ResultsList.Items.Add("   Source         df       SS         MS        F    Prob")
                    ResultsList.Items.Add("")
                    ' start counts the rows placed before the effects: 1 when a Blocks row is printed,
                    ' otherwise 0.
                    start = 0
                    If nblock > 1 Then
                        start = start + 1
                        prompt = " Blocks       "
                        For j = 0 To 4
                            prompt = prompt & Format(table(0 + j), "   #0.00;  #-0.00")
                        Next j
                        ResultsList.Items.Add(prompt)
                    End If
                    ' The last two table rows are Residual and Total, and the Blocks row comes first
                    ' when present. For example, mterm = 5 with blocks gives 5 - 2 - 1 = 2 effects.
                    ntreat = mterm - 2 - start
                    For k = 0 To ntreat - 1
                        prompt = " Effect " & Str(k + 1) & "    "
                        For j = 0 To 4
                            prompt = prompt & Format(table((start + k) * 5 + j), "   #0.00;  #-0.00")
                        Next j
                        ResultsList.Items.Add(prompt)
                    Next k
                    prompt = " Residual     "
                    ' The Residual row shows only df, SS and MS, and the Total row only df and SS.
                    For j = 0 To 2
                        prompt = prompt & Format(table((mterm - 2) * 5 + j), "   #0.00;  #-0.00")
                    Next j
                    ResultsList.Items.Add(prompt)
                    prompt = " Total        "
                    For j = 0 To 1
                        prompt = prompt & Format(table((mterm - 1) * 5 + j), "   #0.00;  #-0.00")
                    Next j
                    ResultsList.Items.Add(prompt)

                    ResultsList.Items.Add("")
                    ResultsList.Items.Add("  Treatment means and standard errors")
                    ResultsList.Items.Add("")

                    start = 0
                    For k = 0 To ntreat - 1
                        ' The values in imean are used as running end positions in tm. Effect k prints
                        ' tm(start) to tm(finish - 1), and start then moves to finish.
                        finish = imean(k)
                        ResultsList.Items.Add(" Effect   " & Str(k + 1))
                        ResultsList.Items.Add("")
                        i = 1
                        prompt = ""
                        For j = start To finish - 1
                            prompt = prompt & Format(tm(j), "   #0.00;  #-0.00")
                            ' Start a new line after every 8 means, but not after the last mean, so no
                            ' empty line is written.
                            If i Mod 8 = 0 And j < finish - 1 Then
                                ResultsList.Items.Add(prompt)

                                prompt = ""
                            End If
                            i = i + 1
                        Next j
                        ResultsList.Items.Add(prompt)

                        ResultsList.Items.Add("")
                        ResultsList.Items.Add(" SE of difference in means = " & Format(semean(k), " #.##"))
                        ResultsList.Items.Add("")

                        start = finish

                    Next k
                    'free workspace
                    nag_declarations.g04czc(tablePtr, tmeanPtr, ePtr, imeanPtr, semeanPtr, bmeanPtr)
                End If
            Else
                ResultsList.Items.Add("Incorrect input value of n or nblock or nfac")
            End If

            ResultsList.Items.Add("")

            ' Move the cursor to the end of the Results text   
            ResultsList.SelectedIndex = ResultsList.Items.Count - 1
        Finally
            'close the data file
            FileClose(1)
        End Try

    End Sub


End Class
