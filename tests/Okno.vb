Imports System.IO
Imports MonTime

''' <summary>
''' Hlavné okno tak, ako ho program vytvára (predvolená inštancia Form1), v čistom priečinku testu,
''' v ktorom Form1_Load hľadá set.txt, a odpoveď na modálny dialóg, ktorý otvorí obsluha udalosti.
''' </summary>
Public MustInherit Class Okno
    Protected Priečinok As String

    Protected ReadOnly Property F As Form1
        Get
            Return Global.MonTime.My.MyProject.Forms.Form1
        End Get
    End Property

    <SetUp>
    Public Sub Spusti()
        Priečinok = Path.Combine(Path.GetTempPath(), "montime-" & Guid.NewGuid().ToString("N"))
        System.IO.Directory.CreateDirectory(Priečinok)
        Environment.CurrentDirectory = Priečinok
        ' Ako nový proces: hodnoty, ktoré dodáva set.txt, ešte nie sú nastavené.
        Restart = False : TypÚstredne = Nothing : SpojenieLAN = Nothing : Online = False
        client = Nothing : ns = Nothing
        PredSpustením()
        Otvor()
    End Sub

    <TearDown>
    Public Sub Zavri()
        If Not F.IsDisposed AndAlso F.Visible Then F.Close()
        Application.DoEvents()
    End Sub

    ''' <summary>Čo má byť hotové pred spustením programu (napr. set.txt).</summary>
    Protected Overridable Sub PredSpustením()
    End Sub

    ''' <summary>Otvorí hlavné okno (Form1_Load číta set.txt), ako pri spustení programu.</summary>
    Protected Sub Otvor()
        F.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Spustí obsluhu, ktorá otvorí modálny dialóg, a keď sa ten ukáže, zavolá naň akciu.
    ''' </summary>
    Protected Sub CezDialóg(ByVal spusti As Action, ByVal akcia As Action(Of Form))
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each okno As Form In Application.OpenForms
                                   If Not TypeOf okno Is Form1 AndAlso okno.Visible Then
                                       t.Stop()
                                       akcia(okno)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            spusti()
        Finally
            t.Dispose()
        End Try
    End Sub

    ''' <summary>Súborový dialóg: ponechá meno súboru, ktoré mu test nastavil, a potvrdí ho.</summary>
    Protected Sub CezSúborovýDialóg(ByVal spusti As Action)
        CezDialóg(spusti, Sub(d) Tlačidlo(d, "Save", "Open").PerformClick())
    End Sub

    Protected Shared Function Tlačidlo(ByVal c As Control, ByVal ParamArray texty() As String) As Button
        For Each d As Control In c.Controls
            If TypeOf d Is Button AndAlso Array.IndexOf(texty, d.Text) >= 0 Then Return d
        Next
        Return Nothing
    End Function

    ''' <summary>Vyberie riadky ako klik na ich hlavičky.</summary>
    Protected Shared Sub Vyber(ByVal dg As DataGridView, ByVal ParamArray riadky() As Integer)
        dg.Focus()
        dg.CurrentCell = dg(1, riadky(0))
        dg.ClearSelection()
        For Each r In riadky
            dg.Rows(r).Selected = True
        Next
    End Sub

    ''' <summary>Zmení bunku ako používateľ a ukončí úpravu (udalosť CellEndEdit mriežky).</summary>
    Protected Shared Sub Uprav(ByVal dg As DataGridView, ByVal stl As Integer, ByVal r As Integer, ByVal hodnota As String)
        dg.CurrentCell = dg(stl, r)
        dg.CurrentCell.Value = hodnota
        GetType(DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dg, {New DataGridViewCellEventArgs(stl, r)})
    End Sub

    Protected Shared Function Stĺpec(ByVal dg As DataGridView, ByVal s As Integer) As String()
        Dim v As New List(Of String)
        For Each r As DataGridViewRow In dg.Rows
            v.Add("" & CStr(r.Cells(s).Value))
        Next
        Return v.ToArray()
    End Function
End Class
