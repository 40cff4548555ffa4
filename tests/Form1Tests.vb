Imports System.IO
Imports System.Reflection
Imports Mono.Data.Sqlite
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Drives Form1 as a person would: clicks its buttons and answers its dialogs from a timer that
' runs inside their modal loops, typing a path in the file dialog's name box or reading a message
' box before pressing its default button.
Public Class Form1Tests
    Implements IDisposable

    Private Const Header As String = "Organisme Classe libelle Espece Classe_Espece ordre famille Nom nomf noms chn chr commune rouge vigilance invasive patrimoniale acces_securise type_fiche liste_prioritaire non_commune Taxref territoire debut_repro fin_repro nomf_local"
    ''' <summary>
    ''' Export column names, one word each: ChooseExport turns every space into a tab, so a name
    ''' with a space would split into two columns. Line must supply one value for each of these 26
    ''' names.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' Paths typed into file dialogs, in the order the dialogs open. Enqueue a path before the
    ''' click that opens its dialog, since an empty queue makes Dequeue throw inside the tick.
    ''' </summary>
    Private ReadOnly paths As New Queue(Of String)
    ' What the message boxes said, a critical one as "Error: <text>".
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' Boxes already answered, so a box that is still closing on a later tick is not typed into or
    ''' clicked twice.
    ''' </summary>
    Private ReadOnly answered As New List(Of Form)
    ''' <summary>
    ''' A Windows Forms timer ticks on the UI thread, including inside the message loop of
    ''' ShowDialog or MessageBox. That is how answers reach modal boxes while PerformClick is still
    ''' blocked.
    ''' </summary>
    Private WithEvents person As New Timer With {.Interval = 20, .Enabled = True}
    Private ReadOnly form As New Form1

    Public Sub New()
        Directory.CreateDirectory(folder)
        form.Show()
    End Sub

    ''' <summary>
    ''' The timer is disposed first so no tick runs against a closing form.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        person.Dispose()
        form.Close()
        Directory.Delete(folder, True)
    End Sub

    Private Sub person_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles person.Tick
        ' ToArray takes a snapshot, because pressing a button closes forms and changes OpenForms
        ' during the loop.
        For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not answered.Contains(f)).ToArray()
            answered.Add(box)
            ' A message box is recognised by its form type name and read through its private
            ' fields. Any other modal form is treated as a file dialog whose focused control is
            ' the name box.
            If box.GetType().Name = "MessageBoxForm" Then
                Dim alert As String = Field(box, "alert_type").ToString()
                ' Only the "Default" alert type gets no prefix.
                messages.Add(If(alert = "Default", "", alert & ": ") & Field(box, "msgbox_text").ToString())
            Else
                box.ActiveControl.Text = paths.Dequeue()
            End If
            ' Assumes every answered box has an accept button, which is pressed as a person would
            ' press Enter.
            CType(box.AcceptButton, Button).PerformClick()
        Next
    End Sub

    Private Shared Function Field(ByVal box As Form, ByVal name As String) As Object
        ' GetField returns Nothing for a missing field, so a renamed field fails here with a
        ' NullReferenceException.
        Return box.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
    End Function

    ''' <summary>A data line of the export; the fields not given are the same on every line.</summary>
    Private Shared Function Line(ByVal classe As String, ByVal espece As String, ByVal territoire As String, Optional ByVal names As String = "Ordre Famille Name NomF NomS", Optional ByVal typeFiche As String = "F") As String
        ' Joined with spaces and then split into tabs, giving 26 fields. The 5 words of names fill
        ' ordre to noms, the 8 flags fill chn to acces_securise, and "0 0 123" fills
        ' liste_prioritaire to Taxref. The last two parts cover debut_repro, fin_repro and
        ' nomf_local. Arguments other than names must therefore contain no spaces.
        Return Join({"ORG", classe, "Lib" & classe, espece, classe & "_" & espece, names, "0 0 1 0 0 0 0 1", typeFiche, "0 0 123", territoire, "2000-3-15", "2000-7-1 local"}).Replace(" ", vbTab)
    End Function

    ''' <summary>Writes the export and chooses it in the dialog.</summary>
    Private Sub ChooseExport(ByVal ParamArray lines() As String)
        Dim file As String = Path.Combine(folder, "especes.txt")
        ' The header comes first, so the form counts it as a line: three data lines give "4".
        IO.File.WriteAllLines(file, {Header.Replace(" ", vbTab)}.Concat(lines))
        paths.Enqueue(file)
        form.btnFindWNat.PerformClick()
    End Sub

    ''' <summary>Makes a base from the stand-in schema and chooses it in the dialog.</summary>
    Private Sub ChooseBase(ByVal ParamArray statements() As String)
        Dim base As String = Path.Combine(folder, "FNat.mdb")
        ' Without FailIfMissing, which OleDbConnection.Open sets, this connection creates the
        ' file. The statements are appended after the schema script's text; with none, only the
        ' schema runs.
        Query(base, IO.File.ReadAllText("FNat.sql") & String.Join(";", statements))
        paths.Enqueue(base)
        form.btnFindFNat.PerformClick()
    End Sub

    ''' <summary>Runs SQL on a base and gives each row's values joined by "|".</summary>
    Private Shared Function Query(ByVal base As String, ByVal sql As String) As List(Of String)
        Dim rows As New List(Of String)
        Using connection As New SqliteConnection("Data Source=" & base), command As New SqliteCommand(sql, connection)
            connection.Open()
            Using reader = command.ExecuteReader()
                While reader.Read()
                    ' NULL columns come out as empty strings and booleans as "True" or "False".
                    ' That is why expected rows contain runs of "|".
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i).ToString())))
                End While
            End Using
        End Using
        Return rows
    End Function

    Private Function Rows(ByVal sql As String) As List(Of String)
        ' Reads the base whose path the form shows, so it only works after ChooseBase.
        Return Query(form.txtFNat.Text, sql)
    End Function

    <Fact>
    Public Sub Start_OpensTheMainWindowWithItsIcon()
        Dim main As Form1 = Nothing
        ' Main blocks in its own message loop. This extra tick handler finds the second Form1 that
        ' Main opened and closes it, which lets Invoke return with main still referenced.
        AddHandler person.Tick, Sub()
                                    main = Application.OpenForms.OfType(Of Form1)().FirstOrDefault(Function(f) f IsNot form)
                                    If main IsNot Nothing Then main.Close()
                                End Sub
        GetType(Form1).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
        Assert.Equal("Synchronisation des espèces entre WNat et Fnat V2016-08", main.Text)
        ' The icon must differ from the default one every new Form gets.
        Assert.NotSame(New Form().Icon, main.Icon)
    End Sub

    <Fact>
    Public Sub ChoosingTheBase_PutsItsPathInTxtFNat()
        ChooseBase()
        Assert.Equal(Path.Combine(folder, "FNat.mdb"), form.txtFNat.Text)
    End Sub

    <Fact>
    Public Sub ChoosingTheExport_CountsItsLinesAndRecordsEachClassOnce()
        ChooseExport(Line("Oiseaux", "A1", "T1"), Line("Oiseaux", "A2", "T1"), Line("Reptiles", "R1", "T1"))
        Assert.Equal(Path.Combine(folder, "especes.txt"), form.txtWnat.Text)
        Assert.Equal("4", form.txtNbrLignes.Text)
        ' myClasse is private, so it is read by reflection. Column 0 holds the class and column 1
        ' its label, and the first empty row is left as Nothing.
        Dim table(,) As String = CType(GetType(Form1).GetField("myClasse", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), String(,))
        Assert.Equal({"Oiseaux", "LibOiseaux", "Reptiles", "LibReptiles", Nothing}, {table(0, 0), table(0, 1), table(1, 0), table(1, 1), table(2, 0)})
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub ChoosingAnExportWithAnotherHeader_ShowsACriticalBoxAndStillCounts()
        Dim file As String = Path.Combine(folder, "autre.txt")
        ' A two-column header fails the check, yet the lines are still counted: one header plus
        ' one data line gives "2".
        IO.File.WriteAllLines(file, {"Classe" & vbTab & "Espece", Line("Oiseaux", "A1", "T1")})
        paths.Enqueue(file)
        form.btnFindWNat.PerformClick()
        Assert.Equal({"Error: Le fichier sélectionné n'est pas un fichie de synchronisation des espèces issu de Wnat"}, messages)
        Assert.Equal("2", form.txtNbrLignes.Text)
    End Sub

    <Fact>
    Public Sub Synchronising_WithAPathEmpty_DoesNothing()
        ChooseExport(Line("Oiseaux", "A1", "T1"))
        ' No base was chosen, so txtFNat is empty and nothing runs or is reported.
        form.btnSynchro.PerformClick()
        Assert.Empty(messages)
    End Sub

    <Fact>
    Public Sub AddingNewSpecies_WritesEachAbsentSpeciesWithItsRows()
        ' OLD is already in the base, so the run must leave its row as it is. A1 appears on two
        ' lines with different territories: it gives one species row but two territory rows.
        ChooseBase("INSERT INTO TEEspèces (Classe, Espèce) VALUES ('Oiseaux', 'OLD')")
        ' R2 has no breeding period: both fields are empty.
        ChooseExport(Line("Oiseaux", "A1", "T1"), Line("Oiseaux", "A1", "T2"), Line("Reptiles", "R1", "T1"), Line("Reptiles", "R2", "T1").Replace("2000-3-15" & vbTab & "2000-7-1", vbTab), Line("Oiseaux", "OLD", "T1"))
        form.btnSynchro.PerformClick()
        Assert.Equal({"Oiseaux|A1|F|Ordre|Famille|0|NomF|NomS||True|False|False|False||False|False", "Oiseaux|OLD||||||||||||||", "Reptiles|R1|F|Ordre|Famille|0|NomF|NomS||True|False|False|False||False|False", "Reptiles|R2|F|Ordre|Famille|0|NomF|NomS||True|False|False|False||False|False"}, Rows("SELECT * FROM TEEspèces ORDER BY 1, 2"))
        ' Dates are written as month and day, two digits each: 2000-3-15 becomes "0315" and
        ' 2000-7-1 becomes "0701". R2's empty dates give empty values.
        Assert.Equal({"Oiseaux|A1|PERIODE DE REPRODUCTION|Début||0315|", "Oiseaux|A1|PERIODE DE REPRODUCTION|Fin||0701|", "Reptiles|R1|PERIODE DE REPRODUCTION|Début||0315|", "Reptiles|R1|PERIODE DE REPRODUCTION|Fin||0701|", "Reptiles|R2|PERIODE DE REPRODUCTION|Début|||", "Reptiles|R2|PERIODE DE REPRODUCTION|Fin|||"}, Rows("SELECT * FROM TEDesc ORDER BY 1, 2, 4"))
        Assert.Equal({"Oiseaux|A1|FNAT2000|A1|NomF|NomS|||", "Reptiles|R1|FNAT2000|R1|NomF|NomS|||", "Reptiles|R2|FNAT2000|R2|NomF|NomS|||"}, Rows("SELECT * FROM TESynonymes ORDER BY 1, 2"))
        Assert.Equal({"Oiseaux|A1|T1", "Oiseaux|A1|T2", "Reptiles|R1|T1", "Reptiles|R2|T1"}, Rows("SELECT * FROM TETerritoires ORDER BY 1, 2, 3"))
        Assert.Equal({"Nbr espèces existantes : 2", "Nbr espèces existantes mises à jour : 0", "Nbr nouvelles espèces lues : 3", "Nbr nouvelles espèces créées : 3"}, messages)
    End Sub

    <Fact>
    Public Sub ARefusedStatement_ShowsItsSqlAndTheRunGoesOn()
        ChooseBase()
        ' The repeated A1/T1 line makes the second territory insert fail.
        ChooseExport(Line("Oiseaux", "A1", "T1"), Line("Oiseaux", "A1", "T1"), Line("Oiseaux", "A2", "T1"))
        form.btnSynchro.PerformClick()
        ' The refused SQL is reported with the prefix "erreur : ". The run then continues, so A2
        ' is still written.
        Assert.Equal("erreur : INSERT INTO TETerritoires ( Classe, Espèce, Territoire ) values('Oiseaux','A1','T1')", messages(0))
        Assert.Equal({"Oiseaux|A1|T1", "Oiseaux|A2|T1"}, Rows("SELECT * FROM TETerritoires ORDER BY 1, 2, 3"))
    End Sub

    <Fact>
    Public Sub Updating_RewritesOnlyTheCheckedColumnsOfSpeciesInTheBase()
        ChooseBase("INSERT INTO TEEspèces (Classe, Espèce, Type_Fiche, Ordre, Famille, NomF, NomS) VALUES ('Oiseaux', 'A1', 'F', 'o', 'f', 'nf', 'ns')")
        ' The export gives new values for every column and the type "G". Only Ordre and NomS are
        ' checked, so Famille, NomF and Type_Fiche keep the base values.
        ChooseExport(Line("Oiseaux", "A1", "T1", "O2 F2 Name NF2 NS2", "G"), Line("Oiseaux", "NEW", "T1"))
        form.optAll.Checked = True
        form.chkOrdre.Checked = True
        form.chkNomS.Checked = True
        form.btnSynchro.PerformClick()
        ' NEW is counted as read but not created while optAll is checked, so the table still has
        ' one row.
        Assert.Equal({"Oiseaux|A1|F|O2|f|nf|NS2"}, Rows("SELECT Classe, Espèce, Type_Fiche, Ordre, Famille, NomF, NomS FROM TEEspèces"))
        Assert.Equal({"Nbr espèces existantes : 1", "Nbr espèces existantes mises à jour : 1", "Nbr nouvelles espèces lues : 1", "Nbr nouvelles espèces créées : 0"}, messages)
    End Sub

    <Fact>
    Public Sub Updating_WithNoColumnChecked_AsksForOneAndChangesNothing()
        ChooseBase("INSERT INTO TEEspèces (Classe, Espèce, Ordre) VALUES ('Oiseaux', 'A1', 'o')")
        ChooseExport(Line("Oiseaux", "A1", "T1"))
        form.optAll.Checked = True
        form.btnSynchro.PerformClick()
        ' With no column checked, the only message is the request, and the existing value "o" is
        ' kept.
        Assert.Equal({"Veuillez choisir les champs à mettre à jour"}, messages)
        Assert.Equal({"o"}, Rows("SELECT Ordre FROM TEEspèces"))
    End Sub
End Class
