''' <summary>
''' Synchronises a species table in an Access database with a tab-separated text file read as UTF-8.
''' One button stores the database path in txtFNat. Another stores the text file path in txtWnat,
''' checks the file's header row, counts its lines into txtNbrLignes and collects each distinct
''' class code with its label into the form-level myClasse array. The synchronise button needs both
''' paths set, and it needs the line count from the text file button as its progress bar maximum, so
''' the text file must be chosen before synchronising. For each data row it looks the species up by
''' class and species code, then, depending on the checked option, either updates the chosen columns
''' of an existing row or creates a missing species together with its reproduction period, first
''' synonym and territory.
''' </summary>
Public Class Form1
    ' Tableau des classes
    Dim myClasse(100, 1) As String
    ''' <summary>
    ''' Counts the slots filled in myClasse. It is never reset, so it keeps growing across files
    ''' loaded during the form's life.
    ''' </summary>
    Dim nbrMyClasse As Integer = 0

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk

    End Sub

    ''' <summary>
    ''' Only stores the chosen path. btnSynchro_Click later uses this text as the Jet data source.
    ''' Cancelling the dialog keeps the previous value.
    ''' </summary>
    Private Sub btnFindFNat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindFNat.Click
        Using a As New OpenFileDialog
            a.Filter = "(Base ACCESS)|*.mdb|mdb, | *.mdb"
            a.Multiselect = False
            a.Title = "Sélectionnez la base cible"

            If a.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFNat.Text = a.FileName
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Reads the chosen file once from end to end to count its lines, header included, and to
    ''' record every class code it meets. The count it leaves in txtNbrLignes is what
    ''' btnSynchro_Click later uses as the progress bar maximum.
    ''' </summary>
    Private Sub btnFindWNat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindWNat.Click
        Dim strText As String
        Dim strSplit() As String
        Dim nbrLignes As Integer = 0
        Dim i As Integer = 0
        Dim blnEgal As Boolean = False


        Using a As New OpenFileDialog
            a.Filter = "(Fichier text)|*.txt|txt, | *.txt"
            a.Multiselect = False
            a.Title = "Sélectionnez le fichier issu de WNat"

            If a.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtWnat.Text = a.FileName
                Dim tmpReader As New System.IO.StreamReader(txtWnat.Text, System.Text.Encoding.UTF8)
                While tmpReader.Peek <> -1
                    nbrLignes = nbrLignes + 1
                    strText = tmpReader.ReadLine
                    ' The first line must equal the 26 column names joined by tabs, in this exact
                    ' order and case. A mismatch only shows a warning: the remaining lines are
                    ' still scanned and counted.
                    If nbrLignes = 1 Then
                        If strText <> "Organisme" & vbTab & "Classe" & vbTab & "libelle" & vbTab & "Espece" & vbTab & "Classe_Espece" & vbTab & "ordre" & vbTab & "famille" & vbTab & "Nom" & vbTab & "nomf" & vbTab & "noms" & vbTab & "chn" & vbTab & "chr" & vbTab & "commune" & vbTab & "rouge" & vbTab & "vigilance" & vbTab & "invasive" & vbTab & "patrimoniale" & vbTab & "acces_securise" & vbTab & "type_fiche" & vbTab & "liste_prioritaire" & vbTab & "non_commune" & vbTab & "Taxref" & vbTab & "territoire" & vbTab & "debut_repro" & vbTab & "fin_repro" & vbTab & "nomf_local" Then
                            MsgBox("Le fichier sélectionné n'est pas un fichie de synchronisation des espèces issu de Wnat", vbCritical)
                        End If
                    Else
                        ' Field 1 is the class code and field 2 is its label. A line with fewer
                        ' than three tab-separated fields makes the indexing below throw, and
                        ' nothing in this handler catches that.
                        strSplit = Split(strText, vbTab)
                        blnEgal = False
                        i = 0
                        ' Linear search that stops on a match or at the first empty slot. In VB an
                        ' unset (Nothing) string compares equal to "", so untouched slots count as
                        ' empty.
                        Do While i <= 100
                            If myClasse(i, 0) = strSplit(1) Then
                                blnEgal = True
                                Exit Do
                            Else
                                If myClasse(i, 0) = "" Then
                                    Exit Do
                                End If
                            End If
                            i = i + 1
                        Loop
                        ' The second loop stops at the same first empty slot. For example, with
                        ' classes A and B stored, a row of class C is stored at index 2. When all
                        ' 101 slots are full, the new class is not stored.
                        If blnEgal = False Then
                            i = 0
                            Do While i <= 100
                                If myClasse(i, 0) = "" Then
                                    myClasse(i, 0) = strSplit(1)
                                    myClasse(i, 1) = strSplit(2)
                                    nbrMyClasse = nbrMyClasse + 1
                                    Exit Do
                                End If
                                i = i + 1
                            Loop
                        End If

                    End If

                End While

                ' The header is counted too. A header plus 50 rows shows 51, which matches the
                ' one-step-per-line advance of the progress bar during synchronisation.
                txtNbrLignes.Text = nbrLignes.ToString
                tmpReader.Close()
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Does nothing unless both paths are filled. With optAll checked, it rewrites the selected
    ''' columns of species already in TEEspèces, and rows that are not found are only counted.
    ''' Otherwise, species not found are created only when optOnlyNew is checked, and existing
    ''' species only receive a territory row when they were created earlier in this same run. The
    ''' four counters are shown at the end.
    ''' </summary>
    Private Sub btnSynchro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSynchro.Click
        Dim bddFromOle As New System.Data.OleDb.OleDbConnection
        Dim cmdSelect As New System.Data.OleDb.OleDbCommand
        Dim cmdInsert As New System.Data.OleDb.OleDbCommand
        Dim cmdUpdate As New System.Data.OleDb.OleDbCommand
        Dim cmdUpdateSynonymes As New System.Data.OleDb.OleDbCommand
        Dim rdrFrom As System.Data.OleDb.OleDbDataReader
        Dim tmpReader As System.IO.StreamReader
        Dim strText As String
        Dim strSplit() As String
        Dim organisme As String = ""
        Dim nomClasse As String = ""
        Dim nomLatin As String = ""
        Dim cdNomLatin As String = ""
        Dim nomVerna As String = ""
        Dim nomAnglais As String = ""
        Dim famille As String = ""
        Dim ordre As String = ""
        Dim chn As String = ""
        Dim chr As String = ""
        Dim commune As String = ""
        Dim vigilance As String = ""
        Dim invasive As String = ""
        Dim rouge As String = ""
        Dim patrimoniale As String = ""
        Dim accesSecurise As String = ""
        Dim TypeFiche As String = ""
        Dim Liste_Prioritaire As String = ""
        Dim non_commune As String = ""
        Dim Taxref_CD_NOM As String = ""
        Dim Territoire As String = ""
        Dim debut_repro As String = ""
        Dim fin_repro As String = ""
        Dim libelle As String = ""
        Dim classeEspece As String = ""
        Dim nomFLocal As String = ""
        Dim nbrLignCourante As Integer = 0
        Dim tableauSplit() As String
        Dim i As Integer
        Dim nbrEspMaj As Integer = 0
        Dim nbrEspExist As Integer = 0
        Dim nbrNewLigne As Integer = 0
        Dim nbrMajNewEsp As Integer = 0
        ' Keys (class and species code) of the species added in this run. It starts with one empty
        ' slot at index 0 and grows by one per new key.
        Dim nouvellesEspeces(0) As String

        nbrLignCourante = 0

        ' When either path is empty the handler ends silently.
        If txtWnat.Text <> "" And txtFNat.Text <> "" Then
            If optAll.Checked = True Then
                ' In update mode, at least one of the five column boxes must be checked, because
                ' the UPDATE text below needs at least one SET item. The check runs before the
                ' file or database is opened.
                If chkTypeFiche.Checked = True Or chkOrdre.Checked = True Or chkFamille.Checked = True Or chkNomF.Checked = True Or chkNomS.Checked = True Then

                Else
                    MsgBox("Veuillez choisir les champs à mettre à jour")
                    Exit Sub
                End If
            End If

            ' The text is converted implicitly to Integer, so an empty or non-numeric txtNbrLignes
            ' throws here. If the file has gained lines since it was counted, assigning Value
            ' beyond Maximum throws inside the loop.
            PrgBarre.Maximum = txtNbrLignes.Text
            PrgBarre.Minimum = 1

            tmpReader = New System.IO.StreamReader(txtWnat.Text, System.Text.Encoding.UTF8)

            ' A single Jet 4.0 connection stays open for the whole loop and is shared by the
            ' lookup, update and insert commands.
            bddFromOle.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtFNat.Text
            bddFromOle.Open()

            cmdInsert.CommandType = CommandType.Text
            cmdInsert.Connection = bddFromOle

            cmdUpdate.CommandType = CommandType.Text
            cmdUpdate.Connection = bddFromOle

            While tmpReader.Peek <> -1
                nbrLignCourante = nbrLignCourante + 1
                PrgBarre.Value = nbrLignCourante
                ' Lecture du fichier WNAT
                strText = tmpReader.ReadLine
                If nbrLignCourante <> 1 Then
                    ' Fields are read by position, following the header order that
                    ' btnFindWNat_Click checks. Fields 0 to 24 must exist or the indexing below
                    ' throws; only field 25 is treated as optional.
                    tableauSplit = Split(strText, vbTab)
                    'Lecture des informations de la base FNat_2000

                    cmdSelect.CommandText = "SELECT * FROM TEEspèces WHERE TEEspèces.Classe='" & Replace(tableauSplit(1), "'", "''") & "' AND TEEspèces.Espèce='" & Replace(tableauSplit(3), "'", "''") & "'"
                    ' The reader from this lookup stays open while that row's update or inserts
                    ' run on the same connection. It is closed only after all of them.
                    cmdSelect.Connection = bddFromOle
                    rdrFrom = cmdSelect.ExecuteReader

                    organisme = tableauSplit(0)
                    nomClasse = tableauSplit(1)
                    libelle = tableauSplit(2)
                    ' Field 3 is the species code. Together with the class in field 1, it is the
                    ' key used in every WHERE clause and insert. Field 8 feeds the NomF column and
                    ' field 9 feeds NomS.
                    cdNomLatin = tableauSplit(3)
                    classeEspece = tableauSplit(4)
                    ordre = tableauSplit(5)
                    famille = tableauSplit(6)
                    nomAnglais = tableauSplit(7)
                    nomVerna = tableauSplit(8)
                    nomLatin = tableauSplit(9)
                    chn = tableauSplit(10)
                    chr = tableauSplit(11)
                    commune = tableauSplit(12)
                    rouge = tableauSplit(13)
                    vigilance = tableauSplit(14)
                    invasive = tableauSplit(15)
                    patrimoniale = tableauSplit(16)
                    accesSecurise = tableauSplit(17)
                    TypeFiche = tableauSplit(18)
                    Liste_Prioritaire = tableauSplit(19)
                    non_commune = tableauSplit(20)
                    Taxref_CD_NOM = tableauSplit(21)
                    Territoire = tableauSplit(22)
                    strSplit = Split(tableauSplit(23), "-")
                    ' Field 23 is split on "-" and parts 1 and 2 are each padded to two digits and
                    ' joined, so "x-3-15" gives "0315". Part 0 is ignored. A field with fewer than
                    ' two hyphens, such as an empty one, gives an empty value. Field 24 is handled
                    ' the same way.
                    If UBound(strSplit) >= 2 Then
                        debut_repro = Strings.Right("00" & Trim(strSplit(1)), 2) & Strings.Right("00" & Trim(strSplit(2)), 2)
                    Else
                        debut_repro = ""
                    End If

                    strSplit = Split(tableauSplit(24), "-")
                    If UBound(strSplit) >= 2 Then
                        fin_repro = Strings.Right("00" & Trim(strSplit(1)), 2) & Strings.Right("00" & Trim(strSplit(2)), 2)
                    Else
                        fin_repro = ""
                    End If

                    Try
                        ' A row with only 25 fields has no index 25. The resulting exception is
                        ' caught and the local name becomes empty.
                        nomFLocal = tableauSplit(25)
                    Catch ex As Exception
                        nomFLocal = ""
                    End Try

                    ' True means at least one TEEspèces row has this class and species code. The
                    ' UPDATE below applies to every row that matches.
                    If rdrFrom.Read = True Then
                        ' Mise à jour de l'espèce existante
                        nbrEspExist = nbrEspExist + 1

                        If optAll.Checked = True Then
                            ' The count is raised before the Try, so updates that fail are counted
                            ' too.
                            nbrEspMaj = nbrEspMaj + 1
                            Try
                                ' Each checked column appends "col= 'value', ". Left(..., Len - 2)
                                ' then removes the final ", " before the WHERE clause is added.
                                ' For example, with only Ordre and Noms checked, the text becomes
                                ' "UPDATE TEEspèces set Ordre= 'X', Noms= 'Y' WHERE ...". Quotes
                                ' inside values are doubled so they stay within the literal.
                                cmdUpdate.CommandText = "UPDATE TEEspèces set "
                                If chkTypeFiche.Checked = True Then
                                    cmdUpdate.CommandText = cmdUpdate.CommandText & "Type_Fiche=  '" & Replace(TypeFiche, "'", "''") & "', "
                                End If
                                If chkOrdre.Checked = True Then
                                    cmdUpdate.CommandText = cmdUpdate.CommandText & "Ordre= '" & Replace(ordre, "'", "''") & "', "
                                End If
                                If chkFamille.Checked = True Then
                                    cmdUpdate.CommandText = cmdUpdate.CommandText & "Famille= '" & Replace(famille, "'", "''") & "', "
                                End If
                                If chkNomF.Checked = True Then
                                    cmdUpdate.CommandText = cmdUpdate.CommandText & "Nomf= '" & Replace(nomVerna, "'", "''") & "', "
                                End If
                                If chkNomS.Checked = True Then
                                    cmdUpdate.CommandText = cmdUpdate.CommandText & "Noms= '" & Replace(nomLatin, "'", "''") & "', "
                                End If
                                cmdUpdate.CommandText = Strings.Left(cmdUpdate.CommandText, Len(cmdUpdate.CommandText) - 2) & " WHERE TEEspèces.Classe='" & Replace(tableauSplit(1), "'", "''") & "' AND TEEspèces.Espèce='" & Replace(tableauSplit(3), "'", "''") & "'"
                                cmdUpdate.ExecuteNonQuery()
                            Catch ex As Exception
                                ' A failed update shows its SQL text, and processing moves on to
                                ' the next row.
                                MsgBox("erreur : " & cmdUpdate.CommandText)
                            End Try
                        Else
                            ' Vérifie si le territoire pour cette classe a déjà mise à jour ...
                            For i = 0 To UBound(nouvellesEspeces)
                                ' A match means an earlier row in this run created the species, so
                                ' this row carries another territory for it. Slot 0 of
                                ' nouvellesEspeces is Nothing, which equals "", so a row whose
                                ' class and code are both empty would also match.
                                If nouvellesEspeces(i) = nomClasse & cdNomLatin Then
                                    Try
                                        cmdInsert.CommandText = "INSERT INTO TETerritoires ( Classe, Espèce, Territoire ) "
                                        cmdInsert.CommandText = cmdInsert.CommandText & "values("
                                        cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomClasse, "'", "''") & "',"
                                        cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"
                                        cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(Territoire, "'", "''") & "'"
                                        cmdInsert.CommandText = cmdInsert.CommandText & ")"
                                        cmdInsert.ExecuteNonQuery()
                                    Catch ex As Exception
                                        MsgBox("erreur : " & cmdInsert.CommandText)
                                    End Try
                                End If
                            Next
                        End If
                    Else
                        ' Rows not found are counted in either mode, but they are created only
                        ' when optOnlyNew is checked.
                        nbrNewLigne = nbrNewLigne + 1
                        If optOnlyNew.Checked = True Then
                            nbrMajNewEsp = nbrMajNewEsp + 1
                            ' Ajout de l'espèce
                            For i = 0 To UBound(nouvellesEspeces)
                                ' A key is recorded before its insert is tried, so it stays
                                ' recorded even when that insert fails. If a later row has the
                                ' same key, the jump skips recording it again, and the inserts
                                ' below are attempted once more.
                                If nouvellesEspeces(i) = nomClasse & cdNomLatin Then
                                    GoTo suiteNewEsp
                                End If
                            Next
                            ' The array grows by one slot per new key. For example, after two new
                            ' species it holds (Nothing, key1, key2) with UBound 2.
                            ReDim Preserve nouvellesEspeces(UBound(nouvellesEspeces) + 1)
                            nouvellesEspeces(UBound(nouvellesEspeces)) = nomClasse & cdNomLatin
suiteNewEsp:
                            ' Each follow-up insert has its own Try, so one failure does not stop
                            ' the others. All of them sit inside this outer Try, so if the
                            ' TEEspèces insert throws, none of them runs and only the outer
                            ' message is shown.
                            Try
                                ' The 16 columns listed here must line up with the 16 values
                                ' appended one per line below.
                                cmdInsert.CommandText = "INSERT INTO TEEspèces ( Classe, Espèce, Type_Fiche, Ordre, Famille, Systématique, NomF, NomS, NomA, Accès_Sécurisé, Vérif_Doublon, Pas_Exportable, Exporté, Commentaire, Sélection, Pas_Exportable_WNat )"
                                cmdInsert.CommandText = cmdInsert.CommandText & "values("
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomClasse, "'", "''") & "',"     ' classe
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"    ' espèce
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(TypeFiche, "'", "''") & "',"     ' Type_Fiche
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(ordre, "'", "''") & "',"      ' Ordre
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(famille, "'", "''") & "',"      ' Famille
                                cmdInsert.CommandText = cmdInsert.CommandText & "0,"                     ' Systématique
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomVerna, "'", "''") & "',"       ' NomF
                                cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomLatin, "'", "''") & "',"          ' NomS
                                cmdInsert.CommandText = cmdInsert.CommandText & "'',"                    ' NomA
                                ' Only an exact "1" in field 17 gives true; "0", "true", an empty
                                ' field and any other value give false.
                                If accesSecurise = "1" Then
                                    cmdInsert.CommandText = cmdInsert.CommandText & "true,"                  ' Accès Securisé
                                Else
                                    cmdInsert.CommandText = cmdInsert.CommandText & "false,"                  ' Accès Securisé

                                End If
                                cmdInsert.CommandText = cmdInsert.CommandText & "false,"                 ' Vérif_Doublon
                                cmdInsert.CommandText = cmdInsert.CommandText & "false,"                 ' Pas_Exportable
                                cmdInsert.CommandText = cmdInsert.CommandText & "false,"                 ' Exporté
                                cmdInsert.CommandText = cmdInsert.CommandText & "'',"                 ' Commentaire
                                cmdInsert.CommandText = cmdInsert.CommandText & "false,"                 ' Sélection
                                cmdInsert.CommandText = cmdInsert.CommandText & "false"                  ' Pas_Exportable_WNat
                                cmdInsert.CommandText = cmdInsert.CommandText & ")"
                                ' insertion de l'espèce
                                cmdInsert.ExecuteNonQuery()
                                '''' Enregistrement de la période de reproduction
                                Try
                                    ' The start of the reproduction period is stored as a TEDesc
                                    ' row of type 'PERIODE DE REPRODUCTION' with code 'Début' and
                                    ' a null Mesure. It is written even when debut_repro is empty,
                                    ' which leaves the value ''.
                                    cmdInsert.CommandText = "INSERT INTO TEDesc ( Classe, Espèce, Type_Desc, Code, Mesure, Valeur_Discrète, Commentaire ) "
                                    cmdInsert.CommandText = cmdInsert.CommandText & "values("
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomClasse, "'", "''") & "',"     ' classe
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"    ' espèce
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'PERIODE DE REPRODUCTION',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'Début',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "null,"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(debut_repro, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "''"
                                    cmdInsert.CommandText = cmdInsert.CommandText & ")"
                                    ' insertion de la période de reproduction
                                    cmdInsert.ExecuteNonQuery()
                                Catch ex As Exception
                                    MsgBox("erreur : " & cmdInsert.CommandText)
                                End Try

                                Try
                                    ' The same kind of row is written for the end of the period,
                                    ' with code 'Fin'. An empty fin_repro is likewise stored as
                                    ' ''.
                                    cmdInsert.CommandText = "INSERT INTO TEDesc ( Classe, Espèce, Type_Desc, Code, Mesure, Valeur_Discrète, Commentaire ) "
                                    cmdInsert.CommandText = cmdInsert.CommandText & "values("
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomClasse, "'", "''") & "',"     ' classe
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"    ' espèce
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'PERIODE DE REPRODUCTION',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'Fin',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "null,"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(fin_repro, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "''"
                                    cmdInsert.CommandText = cmdInsert.CommandText & ")"
                                    ' insertion de la période de reproduction
                                    cmdInsert.ExecuteNonQuery()
                                Catch ex As Exception
                                    MsgBox("erreur : " & cmdInsert.CommandText)
                                End Try
                                ' enregistrement du premier synonyme
                                Try
                                    ' The first synonym repeats the species code as Synonyme with
                                    ' origin 'FNAT2000', carrying the NomF and NomS values; its
                                    ' three TAXREF columns are written as null.
                                    cmdInsert.CommandText = "INSERT INTO TESynonymes ( Classe, Espèce, Origine_Synonyme, Synonyme, NomF, NomS, TAXREF_CD_NOM, TAXREF_CD_TAXSUP, TAXREF_CD_REF ) "
                                    cmdInsert.CommandText = cmdInsert.CommandText & "values("
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomClasse, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'FNAT2000',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomVerna, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomLatin, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "null,"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "null,"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "null"
                                    cmdInsert.CommandText = cmdInsert.CommandText & ")"
                                    ' insertion du synonyme
                                    cmdInsert.ExecuteNonQuery()

                                Catch ex As Exception
                                    MsgBox("erreur : " & cmdInsert.CommandText)
                                End Try
                                'enregistrement du territoire
                                Try
                                    ' Records only this row's territory. Later rows for the same
                                    ' species add their territories through the existing-species
                                    ' branch.
                                    cmdInsert.CommandText = "INSERT INTO TETerritoires ( Classe, Espèce, Territoire ) "
                                    cmdInsert.CommandText = cmdInsert.CommandText & "values("
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(nomClasse, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(cdNomLatin, "'", "''") & "',"
                                    cmdInsert.CommandText = cmdInsert.CommandText & "'" & Replace(Territoire, "'", "''") & "'"
                                    cmdInsert.CommandText = cmdInsert.CommandText & ")"
                                    ' insertion du territoire
                                    cmdInsert.ExecuteNonQuery()
                                Catch ex As Exception
                                    MsgBox("erreur : " & cmdInsert.CommandText)
                                End Try

                            Catch ex As Exception
                                MsgBox("erreur : " & cmdInsert.CommandText)
                            End Try
                        End If
                    End If

                    ' Closed once per data row, after all of that row's writes have been
                    ' attempted.
                    rdrFrom.Close()
                End If
            End While

            ' For example, a file with 10 distinct data rows, 7 of them already in the table, run
            ' with optOnlyNew checked and optAll unchecked, shows 7, 0, 3 and 3.
            MsgBox("Nbr espèces existantes : " & nbrEspExist)
            MsgBox("Nbr espèces existantes mises à jour : " & nbrEspMaj)
            MsgBox("Nbr nouvelles espèces lues : " & nbrNewLigne)
            MsgBox("Nbr nouvelles espèces créées : " & nbrMajNewEsp)
            cmdInsert.Dispose()
            cmdUpdate.Dispose()
            tmpReader.Close()
            bddFromOle.Close()
            ' Puts the bar back at its minimum of 1 once the file and connection are closed.
            PrgBarre.Value = PrgBarre.Minimum
        End If
    End Sub

    Private Sub chkRouge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRouge.CheckedChanged

    End Sub

    Private Sub chkInvasive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvasive.CheckedChanged

    End Sub

End Class
