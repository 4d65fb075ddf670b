' The rules that Run's search rests on, with the proteins of JobTests. Hand-worked masses, from
' the residue masses and 175.09705 = Mip 137.06025 + 2 H2O + 2 H for DSS:
'   VK (1-2 of A) + O = 227.163374 + 175.09705 = 402.26, no missed site
'   VKAGR + i (intra-peptide, -H2O) = 511.323048 - 18.01057 + 175.09705 = 668.41
'   WPEK (6-9 of A, K last) + O = 540.269624 + 175.09705 = 715.37
'   VKAGRWPEK + O = 1051.592672 + 175.09705 = 1226.69, two missed sites
'   SKFD (1-4 of B) + O = 477.22234 + 175.09705 = 652.32
Public Class RuleTests
    ' Gives the numbers of the masses that Run matched, in the list's order.
    Private Function Matched(f As Form, ParamArray masses As String()) As Integer()
        Return Run(f, masses).Where(Function(l) l.Contains(" ppm ")).Select(Function(l) CInt(l.Split(vbTab)(0))).Distinct().ToArray()
    End Function

    <Fact>
    Public Sub DigestSites()
        Using f = Open(JobTests.Proteins)
            Assert.Equal({1}, Matched(f, "1319.74", "652.32"))
            Ctl(f, "ComboBox2").SelectedIndex = 1
            Assert.Equal({2}, Matched(f, "1319.74", "652.32"))
        End Using
    End Sub

    <Fact>
    Public Sub CLSites()
        Using f = Open(JobTests.Proteins)
            Assert.Equal({1}, Matched(f, "686.42", "715.37"))
            Ctl(f, "CheckBox5").Checked = True
            Assert.Equal({1, 2}, Matched(f, "686.42", "715.37"))
            Ctl(f, "CheckBox5").Checked = False
            Ctl(f, "ComboBox3").SelectedIndex = 3
            Assert.Equal({1, 2}, Matched(f, "686.42", "715.37"))
        End Using
    End Sub

    <Fact>
    Public Sub MissedDigestSites()
        Dim masses = {"1319.74", "402.26", "1226.69", "686.42"}
        Using f = Open(JobTests.Proteins)
            Assert.Equal({1, 2, 4}, Matched(f, masses))
            Ctl(f, "CheckBox3").Checked = False
            Assert.Equal({1, 4}, Matched(f, masses))
            Ctl(f, "ComboBox4").SelectedIndex = 0
            Assert.Equal({2}, Matched(f, masses))
            Ctl(f, "ComboBox4").SelectedIndex = 5
            Assert.Equal({1, 2, 3, 4}, Matched(f, masses))
        End Using
    End Sub

    <Fact>
    Public Sub DeadEndsAndIntraPeptideOnly()
        Dim masses = {"1319.74", "686.42", "668.41"}
        Using f = Open(JobTests.Proteins)
            Assert.Equal({1, 2, 3}, Matched(f, masses))
            Ctl(f, "CheckBox1").Checked = True
            Assert.Equal({2}, Matched(f, masses))
            Ctl(f, "CheckBox2").Checked = True
            Assert.Equal({2, 3}, Matched(f, masses))
            Ctl(f, "CheckBox1").Checked = False
            Assert.Equal({3}, Matched(f, masses))
        End Using
    End Sub

    <Fact>
    Public Sub SystematicErrorAndTolerance()
        ' 1319.61 is 1319.74 read 100 ppm low; 1319.80 is 43 ppm above 1319.74.
        Using f = Open(JobTests.Proteins)
            Assert.Equal({2}, Matched(f, "1319.61", "1319.80"))
            Ctl(f, "TextBox1").Text = "100"
            Assert.Equal({1}, Matched(f, "1319.61", "1319.80"))
            Ctl(f, "TextBox1").Text = "0"
            Ctl(f, "ComboBox5").SelectedIndex = 0
            Assert.Equal(New Integer() {}, Matched(f, "1319.61", "1319.80"))
        End Using
    End Sub
End Class
