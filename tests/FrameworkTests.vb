Imports System.Reflection

''' <summary>Framework: value fields, input file, angles, grid and Basic data dialog (never frmMain).</summary>
Public Class FrameworkTests

    ''' <summary>Closes message boxes (modal forms not of the program), counts them and keeps their texts (Mono's message box holds its text in msgbox_text).</summary>
    Friend Class MessageCloser
        Implements IDisposable
        ''' <summary>
        ''' A Windows Forms timer ticks from the message loop, including the loop a modal message
        ''' box runs, so it can close boxes shown by the code under test.
        ''' </summary>
        Private WithEvents m_Timer As New Timer With {.Interval = 100}
        Public Closed As Integer
        ''' <summary>
        ''' One entry per closed form, read by reflection from the private msgbox_text field; the ?.
        ''' keeps a form without that field from throwing.
        ''' </summary>
        Public Texts As New List(Of String)
        Public Sub New()
            ' Polling starts here, so the closer has to exist before the call that shows a message
            ' box.
            m_Timer.Start()
        End Sub
        Private Sub Tick() Handles m_Timer.Tick
            ' Copied to a list first because closing a form changes OpenForms while the loop runs.
            For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                ' Only modal forms whose type comes from an assembly other than the program's are
                ' closed, so the program's own modal dialogs stay open.
                If f.Modal AndAlso f.GetType().Assembly IsNot GetType(clsfrm).Assembly Then
                    Texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                    f.Close() : Closed += 1
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            ' After Dispose the ticks stop and a box shown later is no longer closed.
            m_Timer.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub ValueFields_ValidateKeepsLimits_RefusesBadText_AndScalesDisplayUnits()
        ' With these arguments and base 3 the asserts show the text read in thousandths of num:
        ' "20,0" is stored as 0.02, while "60", i.e. 0.06, is refused.
        Dim f As New clsFlyttal(0.001, 0.05, "0", 0.016) With {.base = 3}
        Dim h As New clsHelTal(2, 999, 11)
        Dim cancel As Boolean
        Using mc As New MessageCloser()
            ' The comma is taken as decimal separator and the returned text comes back
            ' reformatted, so "20,0" returns "20".
            Assert.Equal("20", f.Validate("20,0", cancel))
            Assert.False(cancel)
            Assert.Equal(0.02F, f.num, 6)
            Assert.Equal("21", h.Validate(" 21 ", cancel))
            Assert.False(cancel)
            ' A refused text comes back unchanged with cancel set, and each refusal shows one
            ' message box.
            For Each s As String In {"60", "abc"}
                cancel = False
                Assert.Equal(s, f.Validate(s, cancel))
                Assert.True(cancel)
            Next
            For Each s As String In {"1000", "", "5.5"}
                cancel = False
                Assert.Equal(s, h.Validate(s, cancel))
                Assert.True(cancel)
            Next
            h.Validate("5.5", cancel) ' Mono's second validation of the same click shows no second message
            ' Two float refusals plus three integer refusals make 5; the repeated "5.5" adds none.
            Assert.Equal(5, mc.Closed)
        End Using
        Assert.Equal(0.02F, f.num, 6)
        Assert.Equal(21, h.num)
        ' The first call reports the change and the second returns False, so reading Modifierad
        ' also clears it.
        Assert.True(f.Modifierad())
        Assert.False(f.Modifierad())
        ' Setting txt directly skips Validate; text that does not parse then reads as 0.
        f.txt = "x"
        Assert.Equal(0.0F, f.num)
    End Sub

    <Fact>
    Public Sub InputParam_RoundTrip_TextWithTabs_AndIntegerSingleInterchange()
        Dim p As New clsInputParam()
        ' Tab, backslash and line feed inside a text value must come back unchanged after Save and
        ' Load.
        p.SetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, "a" & vbTab & "b\c" & vbLf & "d", 3, 2)
        ' One value is written as Integer and another as Single; the asserts read each back as the
        ' other type.
        p.SetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 2, 3, 2)
        p.SetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, 0.1F, 3, 2)
        Dim file As String = Path.GetTempFileName()
        Try
            Assert.True(p.Save(file))
            Dim q As New clsInputParam()
            Assert.True(q.Load(file))
            Assert.Equal("a" & vbTab & "b\c" & vbLf & "d", q.GetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, 3, 2))
            Assert.Equal(2.0F, q.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_eRef, 3, 2))
            Assert.Equal(0.1F, q.GetIndataParamSingle(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, 3, 2))
            ' 0.1 read as Integer gives 0.
            Assert.Equal(0, q.GetIndataParamInteger(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, 3, 2))
            Assert.False(q.GetOmIndataDefinierat(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_xBeg, 3, 3))
            Assert.Equal("", q.GetIndataParamText(enumInPar.eArmering_Inlagd_Skjuvning_rad_kol_Littera, 0, 0))
            ' A file without the expected content makes Load return False rather than throw.
            IO.File.WriteAllText(file, "not an input file" & vbLf)
            Assert.False(q.Load(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub Acot_IsVb6Style_So180MinusAcotOfCotGivesTheAngleBack()
        For Each deg As Double In {21.8, 30.0, 34.0, 45.0}
            ' acot returns 180 − deg for these angles: 45 gives cot 1, acot(1) is 135, and 180 −
            ' 135 = 45.
            Assert.Equal(deg, 180.0 - acot(cot(deg)), 6)
        Next
        Assert.Equal(1.4826, cot(34.0), 4)
        ' Linear interpolation between (1, 10) and (3, 20) at 2 gives 15; with both x values at 1
        ' the first y, 10, comes back.
        Assert.Equal(15.0F, YIntp(1, 10, 3, 20, 2))
        Assert.Equal(10.0F, YIntp(1, 10, 1, 20, 2))
    End Sub

    <Fact>
    Public Sub Grid_EofSelectsTheRow_AndSettersIgnoreMissingCells()
        Dim g As New clsGridViewEdit()
        ' Set before any column exists; the setters ignore a missing cell.
        g.ColLabel = "before columns"
        g.Num = 1
        g.NumberOfCols = 2
        g.NumberOfRows = 3
        g.CurrentCol = 1
        g.ColFormat = "0.0"
        For r As Integer = 0 To 2
            ' CurrentCol stays 1, so each pass writes column 1 of row r.
            g.CurrentRow = r
            g.Num = r * 1.5F
        Next
        ' ColFormat "0.0" formats the last value written, 3.0 in row 2.
        Assert.Equal("3.0", g.Txt)
        Dim got As New List(Of Single)
        Dim i As Integer = 0
        ' eof(i) makes row i current and reports when i is past the last row, so Num reads row i
        ' inside the loop.
        Do While Not g.eof(i)
            got.Add(g.Num)
            i += 1
        Loop
        Assert.Equal({0.0F, 1.5F, 3.0F}, got.ToArray())
        g.Rows(1).ErrorText = "x"
        ' Clear zeroes the values and error texts but keeps the row count.
        g.Clear()
        g.CurrentRow = 1
        Assert.Equal(0.0F, g.Num)
        Assert.Equal("", g.Rows(1).ErrorText)
        Assert.Equal(3, g.NumberOfRows)
    End Sub

    <Fact>
    Public Sub BasicData_RefusesBadSectionCount_AndKeepsValidChangeAfterNext()
        basSynolorApp.synolorApp = New clscaeApp()
        Dim c = synolorApp.Construction
        Dim dlg As New dlgGrunddata()
        ' In guide mode the OK button reads "Next >" and gives eNext; EndGuide in Finally keeps
        ' later tests out of that mode.
        synolorApp.frm.BeginGuide()
        Try
            dlg.Show()
            Application.DoEvents()
            Dim edt = CType(dlg.Controls.Find("edtNoOfSections", True)(0), TextBox)
            Dim ok = CType(dlg.Controls.Find("OKButton", True)(0), Button)
            Assert.Equal(c.NoOfSections.txt, edt.Text)
            Assert.Equal("Next >", ok.Text)
            Using mc As New MessageCloser()
                For Each bad As String In {"", "1"}
                    edt.Text = bad
                    ' Each refusal fails ValidateChildren and shows one message box.
                    Assert.False(dlg.ValidateChildren())
                Next
                Assert.Equal(2, mc.Closed)
            End Using
            edt.Text = "25"
            CType(dlg.Controls.Find("chkFatigue", True)(0), CheckBox).Checked = False
            Assert.True(dlg.ValidateChildren())
            ' The click writes the dialog's values to the model.
            ok.PerformClick()
            Assert.Equal(enumDialogStatus.eNext, dlg.Status)
            Assert.Equal(25, c.NoOfSections.num)
            Assert.False(c.omFatigue.Value)
        Finally
            synolorApp.frm.EndGuide()
            dlg.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Help_AboutSupportAndManual_ShowTheProgramsTexts()
        basSynolorApp.synolorApp = New clscaeApp()
        Using dlg As New dlgAbout()
            dlg.Show()
            Application.DoEvents()
            Assert.Equal("About synolor", dlg.Text)
            Assert.StartsWith("synolor ", dlg.Controls.OfType(Of Label)().Single().Text)
            Dim rows = dlg.Controls.OfType(Of FlowLayoutPanel)().Single().Controls.Cast(Of Control)().Select(Function(l) l.Text).ToList()
            Dim szRad As String = "", bRubrik As Boolean, r As Integer = 0
            ' GetAboutText returns False past its last row; each row it gives must match the label
            ' at the same place in the panel.
            Do While synolorApp.GetAboutText(r, szRad, bRubrik)
                Assert.Equal(szRad, rows(r))
                r += 1
            Loop
            Assert.True(r > 1)
        End Using
        Using dlg As New dlgArende()
            dlg.Show()
            Application.DoEvents()
            Assert.StartsWith("Product: synolor" & vbCrLf & "Version: ", dlg.Controls.Find("txtInfo", True)(0).Text)
        End Using
        ' No handler for the web address on this machine: the message gives it.
        Using mc As New MessageCloser()
            synolorApp.Info.ManualWebService()
            Assert.Matches("^The manual could not be opened\. It is at:\r\nhttps?://\S+$", mc.Texts.Single())
        End Using
    End Sub
End Class
