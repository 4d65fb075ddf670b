''' <summary>
''' Matches a list of measured cross-link masses against every pair of peptides that can be cut from
''' the loaded protein sequences. Update_sequences cleans the sequence text and splits it into
''' proteins. It fills the class-level arrays m (peptide masses by length, start and protein) and
''' seq (residues with '-' flanks), and adds three one-residue pseudo-proteins that act as dead-end
''' and intra-peptide partners. Run marks in mac each peptide that passes DS_Condition,
''' CLS_Condition and NMDS_Condition, then for each mass read by Load_DX_MassList tests every marked
''' pair and calls Output for each hit. The combo box, text box and check box handlers only copy
''' settings into fields that Run reads; loop indices are fields too, so Output and the Condition
''' functions read the peptide under test from them rather than from parameters.
''' </summary>
Public Class DXMS
    ''' <summary>
    ''' m(i, j, k) holds the summed residue mass of the i residues starting at position j of protein
    ''' k; mdx holds the measured masses from index 1; mac(i, j, k) is True when that peptide passed
    ''' all three conditions in Run.
    ''' </summary>
    Dim m(1, 1, 1), mdx() As Double, mac(1, 1, 1) As Boolean
    ''' <summary>
    ''' nr(k) is the residue count of protein k, with the three pseudo-proteins appended after the
    ''' real ones; seq(j, k) is residue j of protein k, with '-' at positions 0 and nr(k) + 1.
    ''' </summary>
    Dim nr() As Integer, seq(,) As Char
    ''' <summary>
    ''' a is indexed by the character code of a residue letter, so "K" reads a(75). CLM, CLcl1 and
    ''' CLcl2 are indexed by CL, the ComboBox1 index: the linker mass added to a peptide pair, and
    ''' the two masses added to a single peptide in the fragment columns of Output.
    ''' </summary>
    Dim a(300) As Double, CLM(100) As Double, CLcl1(100) As Double, CLcl2(100) As Double, CLcli(100) As Double, Mclrest(100) As Double, Mclirest(100) As Double
    ''' <summary>
    ''' dsa and clsa hold the digest-site and cross-link-site letters from index 1; index 0 stays
    ''' unused.
    ''' </summary>
    Dim clsa() As Char, dsa() As Char, prsa() As Char, upsa() As Char
    Dim frs() As String, dxfrs() As String, clprs() As String, pns() As String, ldx() As String
    Dim fr() As Double, fri() As Double, dxfr() As Double, dxfri() As Double, clpr() As Double, clpri() As Double
    Dim npr As Integer, n As Integer, maxL As Integer, nm As Integer
    Dim ncls As Integer, nds As Integer, nprs As Integer, nups As Integer
    Dim nfr As Integer, ndxfr As Integer, nclpr As Integer, npep As Integer, ndx As Integer
    ''' <summary>
    ''' These loop indices are fields rather than locals: Run sets i, j, k for the first peptide, p,
    ''' q, r for the second and ii for the mass, and Output and the Condition functions read them
    ''' directly, while the Condition functions also use i1 as their own loop variable. A new loop
    ''' placed between them must not reuse these names.
    ''' </summary>
    Dim i As Integer, ii As Integer, i1 As Integer, i2 As Integer, i3 As Integer
    Dim j As Integer, k As Integer, p As Integer, q As Integer, r As Integer, rs As Integer, re As Integer, clp1 As Integer, clp2 As Integer
    Dim c As String, cls As String, ds As String, prs As String, ups As String, s As String
    Dim mass As Double, cmass As Double, masst As Double
    Dim mt As Double, frt As Double, dxfrt As Double, clprt As Double, se As Double
    ''' <summary>
    ''' A linked pair's mass is its residue sums plus the linker, two H2O and two H; a single
    ''' peptide's fragment mass adds one H2O and one H.
    ''' </summary>
    Dim H As Double = 1.00783, H2O As Double = 18.01057, H3O As Double = 19.01839
    Dim DXU(5) As Double, DXCde(5) As Double, DXCi(5) As Double, MLde(5) As Double, MLip(5) As Double, MLi(5) As Double
    Dim cDXU, cDXCde, cDXCi, cMLde, cMLip, cMLi As Double
    Dim CL As Integer, CLN As String, d, dd, ddd, res As Double
    Dim filename1 As String, filename2 As String, filename3 As String
    Dim nfu, nfc, ndu, ndcde, ndci, nde, ni, nip, nmds, nnmds As Integer
    Dim line As String, sn, csn As String
    Dim mu(), mc(), du(), dcde(), dci() As Double, fsn, lsn As String
    Dim nmdss As String, nmu(), nmc() As Integer

    Private Sub DXMS_Load(ByVal eventsender As System.Object, ByVal eventargs As System.EventArgs) Handles MyBase.Load
        ' Puts a short default sequence into the sequence box; Update_sequences adds a '>' header
        ' line when one is missing.
        TextBox9.AppendText("TRTESTDIKRASSREADYLINKER")

        ' The item order matters: CL is the list index into CLM, CLcl1 and CLcl2 filled below, and
        ' index 9, "User", takes its values from the text boxes in CL_Change.
        ComboBox1.Items.Add("DSS")
        ComboBox1.Items.Add("DTSP")
        ComboBox1.Items.Add("EGS")
        ComboBox1.Items.Add("BiPS")
        ComboBox1.Items.Add("DNBDPS")
        ComboBox1.Items.Add("TEABS")
        ComboBox1.Items.Add("DTTDPS")
        ComboBox1.Items.Add("EDC")
        ComboBox1.Items.Add("CBDPS")
        ComboBox1.Items.Add("User")
        ComboBox1.SelectedIndex = 0

        CL = 0

        ComboBox2.Items.Add("KR")
        ComboBox2.Items.Add("DE")
        ComboBox2.Items.Add("WYFL")
        ComboBox2.Items.Add("WYFLMNQ")
        ComboBox2.Items.Add("KRWYFLMNQ")
        ComboBox2.Items.Add("all")
        ComboBox2.SelectedIndex = 0
        ds = ComboBox2.Text
        nds = Len(ds)
        ' Characters are stored from index 1, as Mid counts from 1; each site handler below does
        ' the same split.
        ReDim dsa(nds)
        For ii = 1 To nds
            dsa(ii) = Mid(ds, ii, 1)
        Next

        ComboBox3.Items.Add("K")
        ComboBox3.Items.Add("KY")
        ComboBox3.Items.Add("KYST")
        ComboBox3.Items.Add("all")
        ComboBox3.SelectedIndex = 0
        cls = ComboBox3.Text
        ncls = Len(cls)
        ReDim clsa(ncls)
        For ii = 1 To ncls
            clsa(ii) = Mid(cls, ii, 1)
        Next

        ComboBox4.Items.Add("0")
        ComboBox4.Items.Add("1")
        ComboBox4.Items.Add("2")
        ComboBox4.Items.Add("3")
        ComboBox4.Items.Add("4")
        ComboBox4.Items.Add("all")
        ComboBox4.SelectedIndex = 1
        ' nmds matches the selected index 1, the default number of internal digest sites.
        nmds = 1

        ComboBox5.Items.Add("10")
        ComboBox5.Items.Add("50")
        ComboBox5.Items.Add("100")
        ComboBox5.Items.Add("1000")
        ' The default tolerance is the item 50; Run divides it by a million, so it is read as
        ' parts per million of each measured mass.
        ComboBox5.Text = Str(ComboBox5.Items(1))
        mt = Val(ComboBox5.Text)

        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox2.CheckState = CheckState.Unchecked
        ' CheckBox3 checked makes NMDS_Condition accept up to nmds internal sites instead of
        ' exactly nmds.
        CheckBox3.CheckState = CheckState.Checked
        CheckBox4.CheckState = CheckState.Unchecked
        CheckBox5.CheckState = CheckState.Unchecked

        ' Residue masses by character code, e.g. a(65) for "A"; every letter Update_sequences
        ' keeps has an entry, and any other index stays 0.
        a(65) = 71.037114
        a(67) = 103.00919
        a(68) = 115.02694
        a(69) = 129.04259
        a(70) = 147.06841
        a(71) = 57.021464
        a(72) = 137.05891
        a(73) = 113.08406
        a(75) = 128.09496
        a(76) = 113.08406
        a(77) = 131.04049
        a(78) = 114.04293
        a(80) = 97.052764
        a(81) = 128.05858
        a(82) = 156.10111
        a(83) = 87.032029
        a(84) = 101.04768
        a(86) = 99.068414
        a(87) = 186.07931
        a(89) = 163.06333
        ' Linker masses by ComboBox1 index; Run subtracts CLM(CL) from each measured mass before
        ' looking for a peptide pair.
        CLM(0) = 137.06025
        CLM(1) = 172.9731
        CLM(2) = 225.03991
        CLM(3) = 363.04732
        CLM(4) = 338.97455
        CLM(5) = 652.22885
        CLM(6) = 264.04845
        ' Negative: the linked pair weighs less than the two peptides with their waters.
        CLM(7) = -H3O
        CLM(8) = 508.08899
        TextBox12.Text = Str(CLM(CL))
        TextBox1.Text = "0"
        ' A CLcl1 of 0 turns off the two single-peptide fragment columns in Output for that
        ' linker.
        CLcl1(0) = 0.0
        CLcl1(1) = 87.99829
        CLcl1(2) = 82.00548
        CLcl1(3) = 87.99829
        CLcl1(4) = 87.99829
        CLcl1(5) = 82.00548
        CLcl1(6) = 132.02395
        CLcl1(7) = 0.0
        CLcl1(8) = 54.01002

        CLcl2(0) = 0.0
        CLcl2(1) = 0.0
        CLcl2(2) = 144.04226
        CLcl2(3) = 278.07251
        CLcl2(4) = 0.0
        CLcl2(5) = 571.0
        CLcl2(6) = 0.0
        CLcl2(7) = 0.0
        CLcl2(8) = 455.08625




        ' These two boxes stay empty until CL_Change, which Run calls, writes the table values
        ' into them.
        TextBox13.Clear()
        TextBox14.Clear()
    End Sub
    ''' <summary>
    ''' Copies the linker values one way or the other: for "User" the three text boxes are read into
    ''' entry CL of the tables, otherwise the table entries are shown in the boxes. Run calls this
    ''' first, so user-typed values are read again on every run.
    ''' </summary>
    Private Sub CL_Change() Handles ComboBox1.SelectedIndexChanged
        CL = ComboBox1.SelectedIndex
        CLN = ComboBox1.Text
        If CLN = "User" Then
            CLM(CL) = Val(TextBox12.Text)
            CLcl1(CL) = Val(TextBox13.Text)
            CLcl2(CL) = Val(TextBox14.Text)
        Else
            TextBox12.Text = Str(CLM(CL))
            TextBox13.Text = Str(CLcl1(CL))
            TextBox14.Text = Str(CLcl2(CL))
        End If
    End Sub
    Private Sub Digest_Sites_Change() Handles ComboBox2.SelectedIndexChanged
        ds = ComboBox2.Text
        nds = Len(ds)
        ' Index 5 is "all": it becomes all 20 residue letters, so every residue counts as a site
        ' in DS_Condition and NMDS_Condition.
        If ComboBox2.SelectedIndex = 5 Then
            nds = 20
            ds = "ACDEFGHIKLMNPQRSTVWY"
        End If
        ReDim dsa(nds)
        For ii = 1 To nds
            dsa(ii) = Mid(ds, ii, 1)
        Next
    End Sub
    ''' <summary>
    ''' Typed site letters are upper-cased and trimmed before splitting, so "kr " gives dsa(1) = "K"
    ''' and dsa(2) = "R". DS_Condition accepts every peptide when ds reads ALL.
    ''' </summary>
    Private Sub Digest_Sites_Text_Change() Handles ComboBox2.TextChanged
        ComboBox2.Text = UCase(ComboBox2.Text)
        ds = ComboBox2.Text
        ds = Trim(ds)
        nds = Len(ds)
        ReDim dsa(nds)
        For ii = 1 To nds
            dsa(ii) = Mid(ds, ii, 1)
        Next
    End Sub
    Private Sub CLSites_Change() Handles ComboBox3.SelectedIndexChanged
        cls = ComboBox3.Text
        ncls = Len(cls)
        ReDim clsa(ncls)
        For ii = 1 To ncls
            clsa(ii) = Mid(cls, ii, 1)
        Next
    End Sub
    ''' <summary>
    ''' CLS_Condition accepts every peptide when cls reads ALL; Output only looks for the first
    ''' letter, clsa(1).
    ''' </summary>
    Private Sub CLSites_Text_Change() Handles ComboBox3.TextChanged
        ComboBox3.Text = UCase(ComboBox3.Text)
        cls = ComboBox3.Text
        cls = Trim(cls)
        ncls = Len(cls)
        ReDim clsa(ncls)
        For ii = 1 To ncls
            clsa(ii) = Mid(cls, ii, 1)
        Next
    End Sub
    ''' <summary>
    ''' The selected index is the site count itself, 0 to 4; index 5 sets nmdss to "all", which
    ''' NMDS_Condition treats as no limit.
    ''' </summary>
    Private Sub NMDS_Change() Handles ComboBox4.SelectedIndexChanged
        nmds = ComboBox4.SelectedIndex
        nmdss = ""
        If ComboBox4.SelectedIndex = 5 Then nmdss = "all"
    End Sub
    ''' <summary>
    ''' Typed text is read with Val, so a typed count above 4 works and non-numeric text gives 0.
    ''' </summary>
    Private Sub NMDS_Text_Change() Handles ComboBox4.TextChanged
        nmds = Val(ComboBox4.Text)
    End Sub
    Private Sub Mass_Tolerance_Change() Handles ComboBox5.TextChanged
        mt = Val(ComboBox5.Text)
    End Sub
    ''' <summary>
    ''' se is in parts per million; Run scales each measured mass by 1 + se / 1000000, e.g. 2000
    ''' with se 5 becomes 2000.01.
    ''' </summary>
    Private Sub Systematic_Error_Change() Handles TextBox1.TextChanged
        se = Val(TextBox1.Text)
    End Sub
    Private Sub Mass_Tolerance_Choice_Change() Handles ComboBox5.SelectedIndexChanged
        mt = Val(ComboBox5.Text)
    End Sub
    ''' <summary>
    ''' Cleans the sequence text, splits it into proteins and fills nr, pns, seq and m; Run calls
    ''' this first, so later steps use the text as it stands in TextBox9.
    ''' </summary>
    Private Sub Update_sequences() Handles Button2.Click
        ' A line typed under Mono ends in vbLf alone; every line is made to end in vbCrLf, the line
        ' end that the header checks below look for.
        TextBox9.Text = UCase(Replace(Replace(TextBox9.Text, vbCrLf, vbLf), vbLf, vbCrLf))
        Dim sa As String = "ACDEFGHIKLMNPQRSTVWY", s1, s3 As String

        ' s1 is rebuilt from s3: each header line is copied whole and ends in vbCrLf, and
        ' elsewhere only the 20 letters in sa are kept, so digits, spaces and line ends inside
        ' sequences are dropped.
        s3 = TextBox9.Text
        s1 = ""
        i1 = 1
        ' Text that does not start with a header gets an empty one, so the first sequence still
        ' becomes protein 1.
        If Not Mid(s3, 1, 1) = ">" Then
            s1 = ">" + vbCrLf
        Else
            s1 = ">"
            For ii = i1 + 1 To Len(s3)
                If Not Mid(s3, ii, 1) = vbCr Then
                    s1 = s1 + Mid(s3, ii, 1)
                Else
                    s1 = s1 + vbCrLf
                    i1 = ii
                    Exit For
                End If
            Next
        End If

        ' i1 is the vbCr ending the first header when that header ends in a line break, else 1, so
        ' scanning resumes after the header.
        For i = i1 To Len(s3)
            c = Mid(s3, i, 1)
            If InStr(sa, c) > 0 Then s1 = s1 + c
            If c = ">" Then
                i1 = i
                s1 = s1 + vbCrLf + ">"
                For ii = i1 + 1 To Len(s3)
                    If Not Mid(s3, ii, 1) = vbCr Then
                        s1 = s1 + Mid(s3, ii, 1)
                    Else
                        s1 = s1 + vbCrLf
                        Exit For
                    End If
                Next
                ' Setting the loop variable to the header's vbCr makes Next continue just after
                ' it, so header letters are not taken as residues.
                i = ii
            End If
        Next

        TextBox9.Text = s1
        TextBox9.SelectionStart = Len(s1)

        'Splitting sequences in proteins
        i1 = 1
        npr = 0
        ' Index 0 counts residues before any header; s1 always begins with '>', so it stays 0.
        ReDim nr(npr)
        ReDim pns(npr)

        nr(npr) = 0
        For i = 1 To Len(s1)
            c = Mid(s1, i, 1)
            If c = ">" Then
                npr = npr + 1
                ReDim Preserve nr(npr)
                ReDim Preserve pns(npr)
                i1 = i
                For ii = i1 + 1 To Len(s1)
                    ' The header ends at the vbCr of the vbCrLf written into s1.
                    If Mid(s1, ii, 1) = vbCr Then Exit For
                Next
                i = ii
            End If
            If InStr(sa, c) > 0 Then nr(npr) = nr(npr) + 1
        Next

        ListBox4.Items.Clear()

        ' s1 starts with a header, so protein 1 exists and nr(1) is a valid start for the maximum.
        maxL = nr(1)
        For i = 1 To npr
            If nr(i) > maxL Then maxL = nr(i)
            ListBox4.Items.Add(Space(4 - Len(Format(i, "###"))) & Format(i, "####") & Space(20 - Len(Format(nr(i), "#####"))) & Format(nr(i), "#####"))
        Next

        ' m is sized by the longest protein, so every protein fits the same first two dimensions;
        ' the three extra protein slots hold the pseudo-proteins added below.
        ReDim m(maxL, maxL + 1, npr + 3)             'initialization of two arrays: "m" for masses and "seq" for sequences
        ReDim seq(maxL + 1, npr + 3)

        j = 0
        k = 0
        For i = 1 To Len(s1)
            c = Mid(s1, i, 1)
            ' pns(k) starts as Nothing after ReDim Preserve, and the header text is appended to
            ' it.
            If c = ">" Then                                                         'reading of protein names into "pns" array
                k = k + 1
                i1 = i
                For ii = i1 + 1 To Len(s1)
                    If Not Mid(s1, ii, 1) = vbCr Then
                        pns(k) = pns(k) + Mid(s1, ii, 1)
                    Else
                        Exit For
                    End If
                Next
                i = ii

                j = 0
            End If
            ' j restarts at 0 at each header, so residue positions count from 1 within each
            ' protein.
            If InStr(sa, c) > 0 Then
                j = j + 1
                m(1, j, k) = a(Asc(c))                                              ' loading of residue masses into "m" array
                seq(j, k) = c                                                       ' loading of residues into "seq" array
            End If
        Next

        ReDim Preserve nr(npr + 3)

        ' Three one-residue pseudo-proteins follow the real ones: "O" with mass 0 and "n" with
        ' -0.98402, which Run uses as dead-end partners, and "i" with -H2O as the intra-peptide
        ' partner. Their lowercase letters never match the upper-case site letters; the Condition
        ' functions pass them by index.
        m(1, 1, npr + 1) = 0.0                                                      ' adding terminal pseudo-residues into "m" array and "seq" array
        nr(npr + 1) = 1
        seq(1, npr + 1) = "O"
        m(1, 1, npr + 2) = -0.98402
        nr(npr + 2) = 1
        seq(1, npr + 2) = "n"
        m(1, 1, npr + 3) = -H2O
        nr(npr + 3) = 1
        seq(1, npr + 3) = "i"
        npr = npr + 3

        ' The '-' flanks let the Condition functions and Output read seq(j - 1, k) and seq(j + i,
        ' k) at a protein's ends; DS_Condition and CLS_Condition take '-' as a terminus.
        For k = 1 To npr
            seq(0, k) = "-"
            seq(nr(k) + 1, k) = "-"
        Next

        ' Each peptide adds one residue to the peptide one residue shorter at the same start, so
        ' m(i, j, k) is the sum of residues j to j + i - 1; e.g. m(3, 4, k) = m(2, 4, k) + m(1, 6,
        ' k). Pseudo-proteins have nr = 1, so the i loop skips them.
        For k = 1 To npr                                                            'calculation of n-term, c-term, internal residue and crosslink ions
            For i = 2 To nr(k)
                For j = 1 To nr(k) - i + 1
                    m(i, j, k) = m(i - 1, j, k) + m(1, j + i - 1, k)
                Next
            Next
        Next
        ' Run clears ListBox1 after calling this, so the message only stays when Button2 is
        ' clicked.
        ListBox1.Items.Add("m array is filled")
    End Sub
    ''' <summary>
    ''' Reads the chosen file into the sequence box line by line; the text is parsed only later by
    ''' Update_sequences. File number 1 is shared with Load_DX_MassList and Run's output file, and
    ''' each closes it before returning.
    ''' </summary>
    Private Sub Load_Sequences(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ldFile As New OpenFileDialog
        ldFile.InitialDirectory = CurDir()
        ldFile.Multiselect = False
        ldFile.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        If ldFile.ShowDialog() <> DialogResult.OK Then Exit Sub
        TextBox9.Clear()
        filename1 = ldFile.FileName
        FileOpen(1, filename1, OpenMode.Input)
        Do While Not EOF(1)
            line = LineInput(1) + vbCrLf
            TextBox9.AppendText(line)
        Loop
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Reads the measured mass list in two passes: the first counts lines to size mdx and ldx, then
    ''' Seek returns to byte 1 and the second reads them. ldx keeps each whole line for the output
    ''' file; mdx keeps the number Val reads from it, so a line with no leading number gives a mass
    ''' of 0.
    ''' </summary>
    Private Sub Load_DX_MassList(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ldFile As New OpenFileDialog
        ldFile.InitialDirectory = CurDir()
        ldFile.Multiselect = False
        ldFile.Filter = "txt files (*.txt)|*.txt|All files (*.*)|*.*"
        If ldFile.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' filename2 also names the file Run writes, with its last four characters replaced by
        ' _DXMS.txt.
        filename2 = ldFile.FileName
        FileOpen(1, filename2, OpenMode.Input)
        ndx = 0
        Do While Not EOF(1)
            LineInput(1)
            ndx = ndx + 1
        Loop
        Seek(1, 1)
        ReDim mdx(ndx)
        ReDim ldx(ndx)
        For i = 1 To ndx
            ldx(i) = LineInput(1)
            mdx(i) = Val(ldx(i))
        Next
        FileClose(1)

    End Sub
    ''' <summary>
    ''' Writes one match for the pair in i, j, k and p, q, r at mass index ii: mass, match count nm,
    ''' calculated pair mass and error in ppm, then each peptide with its flanking residues in
    ''' parentheses, protein and range. The calculated mass reverses cmass in Run: with CL 0 a
    ''' measured 1500 gives cmass 1324.90295, and a pair summing to that prints 1500.00000.
    ''' </summary>
    Private Sub Output()            'output write
        Dim s, ss1, ss2 As String, x As Integer

        s = ""
        s = s & Format(ii, "#####") & vbTab & Format(mass, "######.00  ")
        ' The ppm error divides by cmass plus the same additions, which equals the corrected
        ' measured mass.
        s = s & Format(nm, "####") & "  " & Format((m(i, j, k) + m(p, q, r) + CLM(CL)) + H2O + H2O + H + H, "######.00000") & "  " & Format(((m(i, j, k) + m(p, q, r) - cmass) / ((cmass + CLM(CL)) + H2O + H2O + H + H)) * 1000000, "#####.0") & " ppm "
        ss1 = ""
        For x = 1 To i
            ss1 = ss1 & seq(j - 1 + x, k)
        Next
        s = s & "(" & seq(j - 1, k) & ")" & ss1 & "(" & seq(j + i, k) & ")  " & Format(k, "###") & "  " & Format((j), "###") & "-" & Format(j + i - 1, "###") & "  "
        ' Only linkers with a nonzero CLcl1 get the two fragment masses, peptide mass plus CLcl1
        ' or CLcl2 plus H2O and H.
        If CLcl1(CL) > 0.0 Then
            s = s & "  " & Format((m(i, j, k) + CLcl1(CL)) + H2O + H, "######.00") & "  " & Format((m(i, j, k) + CLcl2(CL)) + H2O + H, "######.00") & "  "
        End If

        ss2 = ""
        For x = 1 To p
            ss2 = ss2 & seq(q - 1 + x, r)
        Next
        s = s & "(" & seq(q - 1, r) & ")" & ss2 & "(" & seq(q + p, r) & ")  " & Format(r, "###") & "  " & Format((q), "###") & "-" & Format(q + p - 1, "###")
        If CLcl1(CL) > 0.0 Then
            s = s & "  " & Format((m(p, q, r) + CLcl1(CL)) + H2O + H, "######.00") & "  " & Format((m(p, q, r) + CLcl2(CL)) + H2O + H, "######.00")
        End If

        ListBox1.Items.Add(s)

        ' clp1 and clp2 are the first positions of clsa(1) within each peptide, or 0 when it is
        ' absent; the file line adds them to the start to give a protein position.
        clp1 = 0
        For x = 1 To i
            If seq(j - 1 + x, k) = clsa(1) Then
                clp1 = x
                Exit For
            End If
        Next

        clp2 = 0
        For x = 1 To p
            If seq(q - 1 + x, r) = clsa(1) Then
                clp2 = x
                Exit For
            End If
        Next

        ' The tab-separated file line begins with the mass list's original line for this mass.
        If CheckBox4.CheckState = CheckState.Checked Then
            s = ldx(ii) & vbTab
            s = s & Format(nm, "#####") & vbTab & Format((m(i, j, k) + m(p, q, r) + CLM(CL)) + H2O + H2O + H + H, "######.0000") & vbTab
            s = s & Format(((m(i, j, k) + m(p, q, r) - cmass) / ((cmass + CLM(CL)) + H2O + H2O + H + H)) * 1000000, "#####.0") & vbTab

            s = s & Format(k, "###") & vbTab & Format(j, "###") & vbTab & Format((j) + i - 1, "###") & vbTab & Format(j + clp1 - 1, "###") & vbTab & seq(j - 1, k) & vbTab & ss1 & vbTab & seq(j + i, k) & vbTab
            If CLcl1(CL) > 0.0 Then
                s = s & Format((m(i, j, k) + CLcl1(CL)) + H2O + H, "######.00") & vbTab & Format((m(i, j, k) + CLcl2(CL)) + H2O + H, "######.00") & vbTab
            End If

            s = s & Format(r, "###") & vbTab & Format(q, "###") & vbTab & Format(q + p - 1, "###") & vbTab & Format(q + clp2 - 1, "###") & vbTab & seq(q - 1, r) & vbTab & ss2 & vbTab & seq(q + p, r) & vbTab
            If CLcl1(CL) > 0.0 Then
                s = s & Format((m(p, q, r) + CLcl1(CL)) + H2O + H, "######.00") & vbTab & Format((m(p, q, r) + CLcl2(CL)) + H2O + H, "######.00") & vbTab
            End If
            PrintLine(1, s)
        End If
    End Sub
    ''' <summary>
    ''' True when peptide i, j, k may carry a link: cls is ALL, the peptide starts the protein, it
    ''' is a pseudo-protein, or a site letter lies among its first i - 1 residues (all i with
    ''' CheckBox5 checked). E.g. for cls "K", "AKR" passes, while "AGK" fails unless CheckBox5 is
    ''' checked or it starts the protein.
    ''' </summary>
    Private Function CLS_Condition() As Boolean
        CLS_Condition = False
        If UCase(cls) = "ALL" Then Return True
        If seq(j - 1, k) = "-" Then Return True
        ' The last three proteins are the pseudo-proteins; npr already counts them, since Run
        ' calls Update_sequences first.
        If k > npr - 3 Then Return True
        Dim px, x As Integer
        If CheckBox5.CheckState = CheckState.Checked Then
            px = 1
        Else
            px = 0
        End If
        For i1 = 1 To ncls
            For x = 1 To i - 1 + px
                If seq(j - 1 + x, k) = clsa(i1) Then
                    CLS_Condition = True
                    Exit Function
                End If
            Next
        Next
    End Function
    ''' <summary>
    ''' A peptide passes when its start follows a site residue or the protein start, and its last
    ''' residue is a site or the protein end. E.g. with ds "KR" in MAGKLSRAK, LSR at j = 5, i = 3
    ''' passes: seq(4) is K and seq(7) is R.
    ''' </summary>
    Private Function DS_Condition() As Boolean
        Dim ds1, ds2 As Boolean
        ds1 = False
        ds2 = False
        DS_Condition = False
        If UCase(ds) = "ALL" Then Return True               'condition for DS=all
        If k > npr - 3 Then Return True
        If seq(j - 1, k) = "-" Then ds1 = True              'condition for adjacent protein terminus
        If seq(j + i, k) = "-" Then ds2 = True

        For i1 = 1 To nds
            If seq(j - 1, k) = dsa(i1) Then ds1 = True      'condition for DS site
            If seq(j + i - 1, k) = dsa(i1) Then ds2 = True
        Next
        If ds1 And ds2 Then DS_Condition = True
    End Function
    ''' <summary>
    ''' Counts site letters inside the peptide; with CheckBox3 checked any count up to nmds passes,
    ''' otherwise exactly nmds. E.g. ds "KR" and peptide LKSR gives 1, from L, K and S.
    ''' </summary>
    Private Function NMDS_Condition() As Boolean
        Dim x As Integer
        NMDS_Condition = True
        If ComboBox4.SelectedIndex = 5 Then Return True     'condition for NMDS=all
        If nmdss = "all" Then Return True
        If k > npr - 3 Then Return True
        nnmds = 0                                           'counting number of DS in the peptide
        For i1 = 1 To nds
            ' Counts sites among the first i-1 residues, because the last residue is the cleavage
            ' itself. Single-residue entries always count 0; the pseudo-proteins pass above.
            For x = 1 To i - 1
                If seq(j - 1 + x, k) = dsa(i1) Then nnmds = nnmds + 1
            Next
        Next
        If CheckBox3.CheckState = CheckState.Checked Then      'conditions for NMDS = up to nnmds
            If nnmds > nmds Then Return False
        Else
            If Not nnmds = nmds Then Return False
        End If
    End Function
    ''' <summary>
    ''' Sequences and linker values are refreshed from the text boxes on each run. A mass list must
    ''' be loaded first: ndx and mdx come from Load_DX_MassList, and with CheckBox4 checked
    ''' filename2 names the output file.
    ''' </summary>
    Private Sub Run(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click          'RUN
        Update_sequences()
        CL_Change()

        ListBox1.Items.Clear()
        If CheckBox4.CheckState = CheckState.Checked Then           'open file for writing
            FileOpen(1, Mid(filename2, 1, Len(filename2) - 4) & "_DXMS.txt", OpenMode.Output)
        End If

        ' Each peptide is tested once here, so the pair search below only reads mac; peptides of
        ' pseudo-proteins pass every condition.
        ReDim mac(maxL, maxL, npr)
        npep = 0
        For k = 1 To npr
            For i = 1 To nr(k)
                For j = 1 To nr(k) - i + 1  'from one to the number of residues
                    mac(i, j, k) = False
                    If DS_Condition() Then
                        If CLS_Condition() Then
                            If NMDS_Condition() Then
                                mac(i, j, k) = True
                                npep = npep + 1
                            End If
                        End If
                    End If
                Next
            Next
        Next

        For ii = 1 To ndx                                           'loop for reading DX mass list
            ' For a measured 1500 with se 0, mt 50 and CL 0: n = Int((1500 - 137.06025 - 18.01057)
            ' / 57) + 1 = 24, cmass = 1324.90295 and masst = 0.075. A pair matches when its
            ' residue masses sum to within 0.075 of cmass, and n caps the length of both peptides.
            mass = mdx(ii) * (1 + se / 1000000)
            n = Int((mass - CLM(CL) - H2O) / 57) + 1            'estimation for 'n' value for given mass
            cmass = mass - CLM(CL) - H2O - H2O - H - H            'remaining mass for n-c+1 peptide
            masst = mass / 1000000 * mt                           'mass tolerance
            nm = 0
            ' Only real proteins supply the first peptide; pseudo-proteins appear only as r.
            For k = 1 To npr - 3
                rs = k
                re = npr
                ' After npr + 3, npr-2 and npr-1 are "O" and "n" (dead-ends only), and npr is "i"
                ' (intra-peptide only). By default r runs from k through all three, so r >= k and
                ' each protein pair is taken in one order only; within one protein the second
                ' peptide starts at or after the first, so each peptide pair is taken once too.
                If CheckBox1.CheckState = CheckState.Checked Then
                    rs = npr - 2
                    re = npr - 1
                End If
                If CheckBox2.CheckState = CheckState.Checked Then
                    rs = npr - 0
                    re = npr - 0
                End If

                ' CheckBox1 alone limits r to the two dead-end pseudo-proteins and CheckBox2 alone
                ' to the intra-peptide one; both together widen it to all three. Either box
                ' removes real proteins as partners.
                If CheckBox1.CheckState = CheckState.Checked And CheckBox2.CheckState = CheckState.Checked Then
                    rs = npr - 2
                    re = npr - 0
                End If


                For i = 1 To n
                    For j = 1 To nr(k) - i + 1
                        If mac(i, j, k) Then
                            For r = rs To re
                                ' For a pseudo-protein nr is 1, so only p = 1, q = 1 is tried.
                                For p = 1 To n
                                    For q = 1 To nr(r) - p + 1
                                        If mac(p, q, r) And (r > k Or q > j Or (q = j And p >= i)) Then
                                            If Math.Abs(m(i, j, k) + m(p, q, r) - cmass) < masst Then
                                                nm = nm + 1
                                                Output()
                                            End If
                                        End If
                                    Next
                                Next
                            Next
                        End If
                    Next
                Next
            Next
            ' A mass with no match is still listed, with its uncorrected value, and its original
            ' line is copied to the file.
            If nm = 0 Then                                      'if no mass match for DX mass, add it to listbox
                ListBox1.Items.Add(Format(ii, "#####") & vbTab & Format(mdx(ii), "######.00"))
                If CheckBox4.CheckState = CheckState.Checked Then
                    PrintLine(1, ldx(ii))
                End If
            End If
        Next
        ListBox1.Items.Add("check is completed")
        If CheckBox4.CheckState = CheckState.Checked Then                                               'close file for writing
            FileClose(1)
        End If
        If CheckBox4.CheckState = CheckState.Checked Then MsgBox("Total list is written to file: " & Mid(filename2, 1, Len(filename2) - 4) & "_DXMS.txt")
    End Sub

End Class
