''' <summary>
''' Start and persistence, Help > Version and HELP. sCalPAD.exe runs as its own program: in an
''' application domain of its own, where it is the entry assembly, started by My.MyApplication.
''' </summary>
Module StartTests

    Private ReadOnly exeDir As String = Path.GetDirectoryName(GetType(formCalPAD).Assembly.Location)

    ''' <summary>The window opens titled "sCalPAD Ver x.y.z" with five pads and the engine
    ''' and graph window wired; closing writes sCalPAD.ini and the pads; the next start restores them.</summary>
    Public Sub StartAndPersistence()
        For Each stale In Directory.GetFiles(exeDir, "sCalPa?_LastData*.txt").Append(Path.Combine(exeDir, "sCalPAD.ini"))
            File.Delete(stale)
        Next
        Eq("", RunProgram(NameOf(FirstStart)), "first start")
        Dim ini = File.ReadAllText(Path.Combine(exeDir, "sCalPAD.ini"))
        For Each setting In {"TOP = True", "CURR = True", "FontSize = 11.25 , 14 , 11.25 , 11.25 , 11.25 ,", "CurrentTAB = 2", "WindowSize = 700,500"}
            Check(ini.Contains(setting), "sCalPAD.ini holds " & setting & " in " & ini)
        Next
        For i = 0 To 4
            Check(File.Exists(Path.Combine(exeDir, "sCalPad_LastData" & i & ".txt")), "sCalPad_LastData" & i & ".txt")
        Next
        Eq("1+2⇒ 3" & vbCrLf & "x" & vbCrLf, File.ReadAllText(Path.Combine(exeDir, "sCalPad_LastData2.txt")), "pad 2 on disk")
        Eq("", RunProgram(NameOf(SecondStart)), "second start")
    End Sub

    Public Sub FirstStart(ByVal f As formCalPAD)
        Check(f.Text.StartsWith("sCalPAD Ver "), "title " & f.Text)
        Eq("Pad 0,Pad 1,Pad 2,Pad 3,Pad 4", String.Join(",", f.Tab1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text)), "pads")
        Dim engine = Helpers.Engine(f)
        Check(engine.chartGraph Is GraphOf(f).ChartGraph AndAlso engine.textGraph Is GraphOf(f).TxtGraph AndAlso engine.formGraph Is GraphOf(f), "engine drives the graph window")
        Check(engine.dataTableVar Is f.DataSet1.Tables(0) AndAlso engine.dataGridVar Is f.DataGridView1, "engine fills the Variables grid")
        Check(GraphOf(f).formGraphSetting0 Is f.formGraphSetting1, "graph window has its settings dialog")
        f.txtCalPad_2.Text = "1+2⇒ 3" & vbCrLf & "x"
        f.txtCalPad_1.Font = New Font(f.txtCalPad_1.Font.FontFamily, 14)
        f.tool_Curr.PerformClick()
        f.tool_TopMost.PerformClick()
        f.Tab1.SelectedIndex = 2
        f.Size = New Size(700, 500)
    End Sub

    Public Sub SecondStart(ByVal f As formCalPAD)
        Eq("1+2⇒ 3" & vbCrLf & "x", f.txtCalPad_2.Text, "pad 2 restored")
        Eq(14.0F, f.txtCalPad_1.Font.Size, "pad 1 font restored")
        Eq(2, f.Tab1.SelectedIndex, "tab restored")
        Eq(New Size(700, 500), f.Size, "window size restored")
        Check(Engine(f).PblnCurr AndAlso f.TopMost, "CURR and TOP restored")
    End Sub

    ''' <summary>Starts sCalPAD.exe in a new application domain, runs the named check of this
    ''' module on its main window once it is idle, and closes it. Returns the check's failure or "".</summary>
    Private Function RunProgram(ByVal check As String) As String
        Dim domain = AppDomain.CreateDomain("sCalPAD " & check, Nothing, AppDomain.CurrentDomain.SetupInformation)
        domain.SetData("check", check)
        domain.SetData("failure", "")
        domain.DoCallBack(AddressOf WhenIdle)
        domain.ExecuteAssembly(GetType(formCalPAD).Assembly.Location)
        Return CStr(domain.GetData("failure"))
    End Function

    Private Sub WhenIdle()
        AddHandler Application.Idle, AddressOf RunCheck
    End Sub

    Private Sub RunCheck(ByVal sender As Object, ByVal e As EventArgs)
        RemoveHandler Application.Idle, AddressOf RunCheck
        Dim f = Application.OpenForms.OfType(Of formCalPAD).Single()
        Try
            GetType(StartTests).GetMethod(CStr(AppDomain.CurrentDomain.GetData("check"))).Invoke(Nothing, {f})
        Catch ex As Exception
            AppDomain.CurrentDomain.SetData("failure", ex.GetBaseException().Message)
        End Try
        f.Close()
    End Sub

    ''' <summary>Help > Version opens the About dialog with the program's name and version.</summary>
    Public Sub VersionOpensAbout()
        Eq("", RunProgram(NameOf(AboutFromVersion)), "About dialog")
    End Sub

    Public Sub AboutFromVersion(ByVal f As formCalPAD)
        Answer("OK")
        f.Tool_Version.PerformClick()
        Dim about = TryCast(lastDialog, AboutSCalPAD)
        Check(about IsNot Nothing, "About dialog shown")
        Eq("sCalPAD", about.LabelProductName.Text, "product name")
        Eq("Version " & GetType(formCalPAD).Assembly.GetName().Version.ToString, about.LabelVersion.Text, "version")
    End Sub

    ''' <summary>Help > HELP points at sCalPAD.chm, which the build puts beside the exe.</summary>
    Public Sub HelpFileBesideExe()
        Dim f = OpenCalPad()
        Dim chm = Path.Combine(exeDir, "sCalPAD.chm")
        Eq(chm.Replace("/", "\").ToLower(), f.HelpProvider1.HelpNamespace.Replace("/", "\").ToLower(), "help file")
        Eq("ITSF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(chm), 0, 4), "CHM signature")
        f.tool_Help.PerformClick()
    End Sub

End Module
