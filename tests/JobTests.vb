<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' One test a job of the DXMS window. The two proteins give, with DSS, the tryptic peptides
' VKAGR (1-5 of A) and SKFDR (1-5 of B), each with one missed site at its K:
'   VKAGR = V 99.068414 + K 128.09496 + A 71.037114 + G 57.021464 + R 156.10111 = 511.323048
'   SKFDR = S 87.032029 + K 128.09496 + F 147.06841 + D 115.02694 + R 156.10111 = 633.32345
'   cross-link = 511.323048 + 633.32345 + Mip 137.06025 + 2 H2O 36.02114 + 2 H 2.01566 = 1319.74
'   dead-end = 511.323048 + 137.06025 + 36.02114 + 2.01566 = 686.42
Public Class JobTests
    ' Lines as typed into the sequence box under Mono, where they end in vbLf alone.
    Public Const Proteins As String = ">A" & vbLf & "VKAGRWPEK" & vbLf & ">B" & vbLf & "SKFDR"

    ''' <summary>
    ''' With no sequences given, the window's defaults are checked: DSS with its Mip mass, digest
    ''' sites K and R, cross-link site K, one missed site allowed, a 50 ppm tolerance and no
    ''' systematic error.
    ''' </summary>
    <Fact>
    Public Sub Start()
        Using f = Open()
            Assert.Equal("DSS", Ctl(f, "ComboBox1").Text)
            Assert.Equal(137.06025, Val(Ctl(f, "TextBox12").Text))
            Assert.Equal("KR", Ctl(f, "ComboBox2").Text)
            Assert.Equal("K", Ctl(f, "ComboBox3").Text)
            Assert.Equal("1", Ctl(f, "ComboBox4").Text)
            Assert.Equal(CheckState.Checked, Ctl(f, "CheckBox3").CheckState)
            Assert.Equal(50.0, Val(Ctl(f, "ComboBox5").Text))
            Assert.Equal("0", Ctl(f, "TextBox1").Text)
            Assert.Equal("TRTESTDIKRASSREADYLINKER", Ctl(f, "TextBox9").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Crosslinker()
        Using f = Open(Proteins)
            Ctl(f, "ComboBox1").SelectedIndex = 2
            ' Picking entry 2 of ComboBox1 fills all three mass boxes at once, so these values
            ' come from the crosslinker list and not from typing.
            Assert.Equal({225.03991, 82.00548, 144.04226}, {Val(Ctl(f, "TextBox12").Text), Val(Ctl(f, "TextBox13").Text), Val(Ctl(f, "TextBox14").Text)})
            Ctl(f, "ComboBox1").SelectedIndex = 9
            ' The Mip typed here replaces the value that entry 9 filled in, so the search must
            ' read TextBox12 rather than the list entry.
            Ctl(f, "TextBox12").Text = "100"
            ' 1319.74 - 137.06025 + 100 = 1282.68: only the typed Mip matches it.
            Dim found = Run(f, "1282.68")
            Assert.Contains(found, Function(l) l.Contains("(-)VKAGR(W)") AndAlso l.Contains("(-)SKFDR(-)"))
        End Using
    End Sub

    <Fact>
    Public Sub LoadSequences()
        Using f = Open()
            ' Answer has to be armed before the click, because PerformClick waits on the modal
            ' file dialog. Cancelling the dialog must leave the default sequence text unchanged.
            Cancel()
            Click(f, "Button3")
            Assert.Equal("TRTESTDIKRASSREADYLINKER", Ctl(f, "TextBox9").Text)
            Pick(Save("proteins.fasta", ">A", "vkagrwpek", ">B", "skfdr"))
            Click(f, "Button3")
            ' Loaded lines keep their lower case until Button2 is clicked.
            Assert.Equal({">A", "vkagrwpek", ">B", "skfdr"}, CType(Ctl(f, "TextBox9"), TextBox).Lines.Take(4))
            Click(f, "Button2")
            ' Padding is collapsed so that only the protein number and residue count are compared:
            ' A has 9 residues and B has 5.
            Assert.Equal({"1 9", "2 5"}, Items(f, "ListBox4").Select(Function(l) String.Join(" ", l.Split({" "c}, StringSplitOptions.RemoveEmptyEntries))))
        End Using
    End Sub

    <Fact>
    Public Sub Update()
        Using f = Open(Proteins)
            Click(f, "Button2")
            Assert.Equal({"   1                   9", "   2                   5"}, Items(f, "ListBox4"))
            ' After Button2, the space and the digit are dropped, the letters are made upper case,
            ' and a bare ">" header is added with a CrLf line end.
            Ctl(f, "TextBox9").Text = "vk ag1r"
            Click(f, "Button2")
            Assert.Equal(">" & vbCrLf & "VKAGR", Ctl(f, "TextBox9").Text)
            Assert.Equal({"   1                   5"}, Items(f, "ListBox4"))
        End Using
    End Sub

    <Fact>
    Public Sub LoadMassListAndRun()
        Using f = Open(Proteins)
            Dim found = Run(f, "1319.74", "686.42", "1000.00")
            Assert.Equal(4, found.Length)
            ' The error is worked as (1319.74356 - 1319.74) / 1319.74 × 10^6 ≈ 2.7 ppm.
            Assert.Equal("1" & vbTab & "1319.74  1  1319.74356  2.7 ppm (-)VKAGR(W)  1  1-5  (-)SKFDR(-)  2  1-5", found(0))
            Assert.Equal("2" & vbTab & "686.42  1  686.42011  .2 ppm (-)VKAGR(W)  1  1-5  (-)O(-)  3  1-1", found(1))
            ' A mass with no candidate keeps its number but gets no match text.
            Assert.Equal("3" & vbTab & "1000.00", found(2))
            Assert.Equal("check is completed", found(3))
            Cancel()
            Click(f, "Button4")
            ' The cancelled Load keeps the earlier masses. Running again replaces ListBox1 rather
            ' than appending to it.
            Click(f, "Button1")
            Assert.Equal(found, Items(f, "ListBox1"))
        End Using
    End Sub

    <Fact>
    Public Sub WriteToFile()
        Using f = Open(Proteins)
            Ctl(f, "CheckBox4").Checked = True
            LoadMasses(f, {"1319.74", "1000.00"})
            Dim said As String = Nothing
            Answer(Sub(box)
                       ' Mono's message box keeps its text in a private field.
                       said = String.Join("|", box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Select(Function(x) TryCast(x.GetValue(box), String)))
                       box.Controls.OfType(Of Button).First().PerformClick()
                   End Sub)
            Dim written = Path.Combine(Path.GetTempPath(), "masses_DXMS.txt")
            ' Deleting first means a file left by an earlier run cannot pass the test.
            File.Delete(written)
            Click(f, "Button1")
            Assert.Contains("Total list is written to file: " & written, said)
            Dim lines = File.ReadAllLines(written)
            Assert.Equal(2, lines.Length)
            Assert.StartsWith("1319.74" & vbTab & "1" & vbTab & "1319.7436" & vbTab, lines(0))
            ' A mass with no match is written alone, with no tab-separated fields.
            Assert.Equal("1000.00", lines(1))
        End Using
    End Sub
End Class
