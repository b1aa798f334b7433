' CLEXXCMAI: delete and move mail, folder management, folder picker and folder sharing.
' Folder paths are relative to their mailbox, levels joined with "\" (ed_liv1..ed_liv3: at most 3).
' Server side through MailKit: POP3 DELE by UIDL, IMAP \Deleted + EXPUNGE or MOVE (server ids as in
' CLEXXCMAI.Scarica.vb). A server id that leaves its mailbox goes into emailuid, so that the download
' does not fetch that mail again.
Imports System.IO
Imports MailKit
Imports MailKit.Net.Imap
Imports MailKit.Net.Pop3
Imports Npgsql

Partial Public Class CLEXXCMAI

  ' Folders an IMAP mailbox keeps here only (not on the server).
  Private Shared ReadOnly arCartelleLocaliImap() As String = {"Archivio storico Business", "Bozze Business", "Posta in uscita"}

  ' The sharing list of FRMXXCOND and the folder it belongs to.
  Private dttCond As DataTable
  Private strCondEmail As String = ""
  Private strCondCartella As String = ""
  ' Mailbox of the last mail-move picker list: first in the picker's mailbox combo.
  Private strListaEmail As String = ""

  ' Deletes the mail for good: its attachment files and row, and its server copy when still there
  ' (POP3 DELE by UIDL, IMAP \Deleted + EXPUNGE). With bEliminaLaRigaSeAncoraAlServer a failure of the
  ' server part does not stop the local delete. The server id goes into emailuid.
  Public Overridable Function CancellaEmail(ByVal strMailserver As String, ByVal strIdMsgServer As String, ByVal lId As Integer, ByVal bEliminaLaRigaSeAncoraAlServer As Boolean) As Boolean
    Try
      If NTSCStr(strIdMsgServer) <> "" Then
        Try
          EliminaDalServer(strMailserver, New String() {strIdMsgServer})
        Catch ex As Exception
          If Not bEliminaLaRigaSeAncoraAlServer Then Return Errore(ex)
        End Try
      End If
      Using cn As NpgsqlConnection = oApp.OpenDb(), tr As NpgsqlTransaction = cn.BeginTransaction()
        EliminaRighe(cn, tr, New Integer() {lId})
        tr.Commit()
      End Using
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Moves one row (drRow) or several (drRows) of EMAILS or EMAILSI to the folder strCartella of the mailbox
  ' strEmail ("" = the mail's own mailbox). Read-only folders (source or destination) are refused. Within an
  ' IMAP mailbox between server folders the server moves it too; to a local-only folder or to another
  ' mailbox the server copy is deleted (IMAP) and the server id recorded in emailuid.
  Public Overridable Function SpostaEmailCartella(ByVal strCartella As String, ByVal strDitta As String, ByVal strEmail As String, ByVal drRows() As DataRow, ByVal drRow As DataRow) As Boolean
    Dim bEraInAgg As Boolean = bInAgg
    Try
      bInAgg = True
      strCartella = NTSCStr(strCartella).Trim("\"c)
      Dim arRighe() As DataRow = If(drRows, New DataRow() {drRow})
      For Each dr As DataRow In arRighe
        If dr Is Nothing OrElse dr.RowState = DataRowState.Deleted OrElse dr.RowState = DataRowState.Detached Then Continue For
        Dim p As String = If(dr.Table.Columns.Contains("emi_id"), "emi_", "em_")
        Dim strRo As String = If(p = "emi_", "edai_readonly", "eda_readonly")
        Dim dtMail As DataTable = oApp.DbFill("SELECT em_id, codditt, em_mailserver, em_cartella, em_idmsgserver FROM emails WHERE em_id = @p0", NTSCInt(dr(p & "id")))
        If dtMail.Rows.Count = 0 Then Continue For
        Dim drMail As DataRow = dtMail.Rows(0)
        Dim strDa As String = NTSCStr(drMail("em_mailserver"))
        Dim strA As String = If(NTSCStr(strEmail) = "", strDa, NTSCStr(strEmail))
        If (dr.Table.Columns.Contains(strRo) AndAlso NTSCStr(dr(strRo)) = "S") OrElse SolaLettura(strDa, NTSCStr(drMail("em_cartella"))) OrElse SolaLettura(strA, strCartella) Then
          Return Errore(New Exception(oApp.Tr(Me, 0, "Impossibile spostare le e-mail di una cartella in sola lettura")))
        End If
        Dim dtDir As DataTable = oApp.DbFill("SELECT codditt, ed_mailserver, ed_cartella FROM emaildir WHERE lower(ed_mailserver) = lower(@p0) AND ed_cartella = @p1 " &
                                             "ORDER BY (codditt <> @p2), codditt LIMIT 1", strA, strCartella, NTSCStr(strDitta))
        If dtDir.Rows.Count = 0 Then Return Errore(New Exception(oApp.Tr(Me, 0, "Cartella |" & strCartella & "| di |" & strA & "| non trovata")))
        strA = NTSCStr(dtDir.Rows(0)("ed_mailserver"))
        Dim bStessa As Boolean = String.Equals(strDa, strA, StringComparison.OrdinalIgnoreCase)
        If bStessa AndAlso NTSCStr(drMail("em_cartella")) = strCartella Then Continue For

        Dim strId As String = NTSCStr(drMail("em_idmsgserver"))
        Dim strNuovoId As String = ""
        Dim drAcc As DataRow = If(strId = "", Nothing, LeggiAccount(strDa))
        Dim bImap As Boolean = drAcc IsNot Nothing AndAlso NTSCStr(drAcc("em_tipo")).Trim.ToUpper = "IMAP"
        If bImap AndAlso bStessa AndAlso Not CartellaLocaleImap(strCartella) Then
          strNuovoId = SpostaSulServer(drAcc, strId, strCartella)
        ElseIf bImap Then
          EliminaDalServer(strDa, New String() {strId})
        ElseIf bStessa Then
          strNuovoId = strId   ' POP3: the server keeps only the inbox, the id stays with the mail
        End If
        Using cn As NpgsqlConnection = oApp.OpenDb(), tr As NpgsqlTransaction = cn.BeginTransaction()
          If strId <> "" AndAlso strNuovoId <> strId Then
            Comando(cn, tr, "INSERT INTO emailuid (em_mailserver, em_idmsgserver) VALUES (@p0, @p1) ON CONFLICT DO NOTHING", strDa, strId)
          End If
          Comando(cn, tr, "UPDATE emails SET em_cartella = @p0, em_mailserver = @p1, codditt = @p2, em_idmsgserver = @p3 WHERE em_id = @p4",
                  strCartella, strA, dtDir.Rows(0)("codditt"), strNuovoId, drMail("em_id"))
          tr.Commit()
        End Using
      Next
      Return True
    Catch ex As Exception
      Return Errore(ex)
    Finally
      bInAgg = bEraInAgg
    End Try
  End Function

  ' Trash of another operator's mailbox, with "/" separators; "" when it has none.
  Public Overridable Function CercaCestinoDaAccount(ByVal strAccount As String) As String
    Try
      Dim strCestino As String = CestinoDi(strAccount)
      If oApp.DbScalar("SELECT 1 FROM emaildir WHERE lower(ed_mailserver) = lower(@p0) AND ed_cartella = @p1", NTSCStr(strAccount), strCestino) Is Nothing Then Return ""
      Return strCestino.Replace("\"c, "/"c)
    Catch ex As Exception
      Errore(ex)
      Return ""
    End Try
  End Function

  ' New folder strNome in the mailbox strMailserver of the operator, under strLiv1[\strLiv2] ("" = top).
  Public Overridable Function NuovaCartella(ByVal strNome As String, ByVal strOperat As String, ByVal strMailserver As String, ByVal strLiv1 As String, ByVal strLiv2 As String) As Boolean
    Try
      Dim strDitta As String = NTSCStr(oApp.DbScalar("SELECT codditt FROM emailacc WHERE em_opnome = @p0 AND lower(em_email) = lower(@p1) ORDER BY (codditt <> @p2), codditt LIMIT 1",
                                                     NTSCStr(strOperat), NTSCStr(strMailserver), oApp.Ditta & ""))
      If strDitta = "" Then Return Errore(New Exception(oApp.Tr(Me, 0, "La casella |" & strMailserver & "| non è dell'operatore |" & strOperat & "|")))
      If NTSCStr(strLiv1) = "" AndAlso NTSCStr(strLiv2) <> "" Then Return Errore(New Exception(oApp.Tr(Me, 0, "Cartella superiore non valida")))
      Return InserisciCartella(strDitta, strMailserver, Percorso(strLiv1, strLiv2, ""), strNome)
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' New subfolder of another operator's shared folder strPercorsoPadre of the mailbox strEmailTesto (text of
  ' the "Email" node): the share must not be read-only.
  Public Overridable Function NuovaCartellaAltri(ByVal strNome As String, ByVal strPercorsoPadre As String, ByVal strEmailTesto As String, ByVal strDittaTesto As String) As Boolean
    Try
      Dim strEmail As String = NTSCStr(strEmailTesto).Trim
      Dim drGrant As DataRow = Condivisione(strEmail, strPercorsoPadre)
      If drGrant Is Nothing OrElse NTSCStr(drGrant("eda_readonly")) = "S" Then
        Return Errore(New Exception(oApp.Tr(Me, 0, "Impossibile creare una sottocartella in una cartella in sola lettura")))
      End If
      Dim strDitta As String = NTSCStr(oApp.DbScalar("SELECT codditt FROM emaildir WHERE lower(ed_mailserver) = lower(@p0) AND ed_cartella = @p1", strEmail, NTSCStr(strPercorsoPadre)))
      If Not InserisciCartella(strDitta, NTSCStr(drGrant("eda_mailserver")), strPercorsoPadre, strNome) Then Return False
      ' the new folder is shared like its parent (without subfolder sharing a grant is per folder)
      If Not bCondividiSottocartelle Then
        oApp.DbExec("INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat, eda_readonly) VALUES (@p0, @p1, @p2, @p3, 'N') ON CONFLICT DO NOTHING",
                    strDitta, drGrant("eda_mailserver"), strPercorsoPadre & "\" & strNome.Trim, oApp.User.Nome)
      End If
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Deletes an own folder of the operator's mailbox in strDitta, with its subfolders, their mail (as
  ' CancellaEmail does), their sharings and the rules that move mail into them. System folders are refused.
  Public Overridable Function CancellaCartella(ByVal strOperat As String, ByVal strDitta As String, ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As Boolean
    Try
      Dim strEmail As String = ""
      CercaIndirizzoDaOperat(strDitta, strOperat, strEmail)
      Dim strCartella As String = Percorso(strLiv1, strLiv2, strLiv3)
      If CartellaDiSistema(strCartella) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Non è possibile cancellare la cartella |" & strCartella & "|")))
      If Not EsisteCartella(strEmail, strCartella) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Cartella |" & strCartella & "| non trovata")))
      Dim dtMail As DataTable = oApp.DbFill("SELECT em_id, em_idmsgserver FROM emails WHERE em_mailserver = @p0 AND " & SottoAlbero("em_cartella"), strEmail, strCartella)
      Dim arId As String() = dtMail.Rows.Cast(Of DataRow).Select(Function(dr) NTSCStr(dr("em_idmsgserver"))).Where(Function(s) s <> "").ToArray
      Try
        If arId.Length > 0 Then EliminaDalServer(strEmail, arId)
      Catch ex As Exception
        ' as CancellaEmail with bEliminaLaRigaSeAncoraAlServer: the local delete goes on
      End Try
      Using cn As NpgsqlConnection = oApp.OpenDb(), tr As NpgsqlTransaction = cn.BeginTransaction()
        EliminaRighe(cn, tr, dtMail.Rows.Cast(Of DataRow).Select(Function(dr) CInt(dr("em_id"))).ToArray)
        Comando(cn, tr, "DELETE FROM emaildac WHERE eda_mailserver = @p0 AND " & SottoAlbero("eda_cartella"), strEmail, strCartella)
        Comando(cn, tr, "DELETE FROM emaildir WHERE ed_mailserver = @p0 AND " & SottoAlbero("ed_cartella"), strEmail, strCartella)
        For Each r In RegoleCartella(strEmail, strCartella)
          Comando(cn, tr, "DELETE FROM regole WHERE re_id = @p0", r.Item1)
        Next
        tr.Commit()
      End Using
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Renames the deepest given level of an own folder; subfolders, mail, sharings and rules follow.
  Public Overridable Function RinominaCartella(ByVal strOperat As String, ByVal strDitta As String, ByVal strNuovoNome As String,
                                               ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As Boolean
    Try
      Dim strEmail As String = ""
      CercaIndirizzoDaOperat(strDitta, strOperat, strEmail)
      Dim strCartella As String = Percorso(strLiv1, strLiv2, strLiv3)
      Dim strNome As String = NTSCStr(strNuovoNome).Trim
      If CartellaDiSistema(strCartella) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Non è possibile rinominare la cartella |" & strCartella & "|")))
      If Not NomeValido(strNome) Then Return False
      Dim i As Integer = strCartella.LastIndexOf("\"c)
      Dim strNuova As String = If(i < 0, "", strCartella.Substring(0, i + 1)) & strNome
      If strNuova = strCartella Then Return True
      If i < 0 AndAlso CartellaDiSistema(strNuova) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Il nome |" & strNome & "| è riservato")))
      Return CambiaPercorso(strEmail, strCartella, strNuova)
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Moves the own folder strNomeCartella of depth lLivello (with its subfolders) under strCartellaDest ("" =
  ' top) of the same mailbox; the subtree must stay within 3 levels. IMAP and system folders are refused.
  Public Overridable Function SpostaCartella(ByVal strIndirizzo As String, ByVal strDitta As String, ByVal strNomeCartella As String, ByVal lLivello As Integer,
                                             ByVal strCartellaDest As String, ByVal strDittaDest As String) As Boolean
    Try
      If CheckAccountImap(strDitta, strIndirizzo) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Non è possibile spostare cartelle di una casella IMAP")))
      Dim strCartella As String = CercaCartella(strIndirizzo, strNomeCartella, lLivello)
      If strCartella = "" Then Return False
      If CartellaDiSistema(strCartella) Then Return Errore(New Exception(oApp.Tr(Me, 0, "La cartella selezionata non può essere spostata.")))
      Dim strDest As String = NTSCStr(strCartellaDest).Trim("\"c)
      If strDest <> "" AndAlso Not EsisteCartella(strIndirizzo, strDest) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Cartella |" & strDest & "| non trovata")))
      If strDest = strCartella OrElse strDest.StartsWith(strCartella & "\") Then
        Return Errore(New Exception(oApp.Tr(Me, 0, "Non è possibile spostare una cartella in se stessa o in una sua sottocartella")))
      End If
      If Livelli(strDest) + AltezzaSottoAlbero(strIndirizzo, strCartella) > 3 Then
        Return Errore(New Exception(oApp.Tr(Me, 0, "Impossibile spostare la cartella: si supererebbero i 3 livelli di cartelle")))
      End If
      Return CambiaPercorso(strIndirizzo, strCartella, If(strDest = "", "", strDest & "\") & strNomeCartella)
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Folders for the picker FRMXXSCAR (ed_cartella, ed_mailserver, codditt). lLivello 0 (mail move, rules):
  ' the folders of the operator's mailboxes, strEmail's first. lLivello 1..3 (folder move of strCartella,
  ' node Name at that depth): the top (ed_cartella "") and the folders of strEmail the subtree may go under.
  Public Overridable Function ListaCartelle(ByVal strEmail As String, ByVal lLivello As Integer, ByRef dt As DataTable, ByVal strDitta As String, ByVal strCartella As String) As Boolean
    Try
      If lLivello = 0 Then
        strListaEmail = NTSCStr(strEmail)
        Riempi(dt, "SELECT d.ed_cartella, d.ed_mailserver, d.codditt FROM emaildir d JOIN emailacc a ON a.em_email = d.ed_mailserver AND a.codditt = d.codditt " &
               "WHERE a.em_opnome = @p0 ORDER BY (lower(d.ed_mailserver) <> lower(@p1)), d.ed_mailserver, d.codditt, array_position(@p2, d.ed_liv1), d.ed_cartella",
               oApp.User.Nome, strListaEmail, arCartelleSistema)
        Return True
      End If
      Dim strSposta As String = CercaCartella(strEmail, strCartella, lLivello)
      If strSposta = "" Then Return False
      Riempi(dt, "SELECT ed_cartella, ed_mailserver, codditt FROM (SELECT '' AS ed_cartella, ed_mailserver, codditt, 0 AS o, 0 AS s FROM emaildir WHERE ed_mailserver = @p0 AND ed_cartella = @p1 " &
             "UNION ALL SELECT ed_cartella, ed_mailserver, codditt, 1, array_position(@p3, ed_liv1) FROM emaildir WHERE ed_mailserver = @p0 AND NOT " & SottoAlbero("ed_cartella") &
             " AND array_length(string_to_array(ed_cartella, '\'), 1) + @p2 <= 3) x ORDER BY o, s, ed_cartella",
             NTSCStr(strEmail), strSposta, AltezzaSottoAlbero(strEmail, strSposta), arCartelleSistema)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Mailbox and company combos of the picker (val, cod): the operator's.
  Public Overridable Function CaricaCombo(ByRef dtEmail As DataTable, ByRef dtDitta As DataTable) As Boolean
    Try
      Riempi(dtEmail, "SELECT DISTINCT em_email AS val, em_email AS cod, (lower(em_email) <> lower(@p1)) AS o FROM emailacc WHERE em_opnome = @p0 AND em_email <> '' ORDER BY o, em_email",
             oApp.User.Nome, strListaEmail)
      dtEmail.Columns.Remove("o")
      Riempi(dtDitta, "SELECT DISTINCT codditt AS val, codditt AS cod FROM emailacc WHERE em_opnome = @p0 ORDER BY codditt", oApp.User.Nome)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Operators the folder strCartella of the mailbox strEmail is shared with (eda_operat, eda_readonly S/N);
  ' dt is held for RecordSalva, RecordRipristina and TuttiSolaLettura.
  Public Overridable Function ListaOperat(ByVal strDitta As String, ByVal strEmail As String, ByVal strCartella As String, ByRef dt As DataTable) As Boolean
    Try
      strCondEmail = NTSCStr(strEmail)
      strCondCartella = NTSCStr(strCartella)
      Dim strCodDitta As String = NTSCStr(oApp.DbScalar("SELECT codditt FROM emaildir WHERE ed_mailserver = @p0 AND ed_cartella = @p1", strCondEmail, strCondCartella))
      Riempi(dt, "SELECT eda_operat, eda_readonly, codditt, eda_mailserver, eda_cartella FROM emaildac WHERE eda_mailserver = @p0 AND eda_cartella = @p1 ORDER BY eda_operat",
             strCondEmail, strCondCartella)
      dt.Columns("eda_readonly").DefaultValue = "N"
      dt.Columns("codditt").DefaultValue = If(strCodDitta = "", NTSCStr(strDitta), strCodDitta)
      dt.Columns("eda_mailserver").DefaultValue = strCondEmail
      dt.Columns("eda_cartella").DefaultValue = strCondCartella
      dttCond = dt
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Checks and stores the changes of the held sharing list: an existing operator, not the mailbox's owner,
  ' once only, read-only "S" or "N". True when nothing is pending.
  Public Overridable Function RecordSalva(ByVal strDitta As String, ByVal strCartella As String) As Boolean
    Try
      If dttCond Is Nothing Then Return True
      FineModificheCond()
      If dttCond.GetChanges() Is Nothing Then Return True
      Dim arRighe As DataRow() = dttCond.Select("", "", DataViewRowState.CurrentRows)
      For Each dr As DataRow In dttCond.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
        Dim strOperat As String = NTSCStr(dr("eda_operat")).Trim
        If NTSCStr(dr("eda_readonly")) = "" Then dr("eda_readonly") = "N"
        Dim strErr As String = ""
        If oApp.DbScalar("SELECT 1 FROM operat WHERE opnome = @p0", strOperat) Is Nothing Then
          strErr = "Operatore |" & strOperat & "| inesistente"
        ElseIf oApp.DbScalar("SELECT 1 FROM emailacc WHERE lower(em_email) = lower(@p0) AND em_opnome = @p1", strCondEmail, strOperat) IsNot Nothing Then
          strErr = "La cartella è già dell'operatore |" & strOperat & "|"
        ElseIf arRighe.Count(Function(r) NTSCStr(r("eda_operat")).Trim = strOperat) > 1 Then
          strErr = "La cartella è già condivisa con l'operatore |" & strOperat & "|"
        ElseIf NTSCStr(dr("eda_readonly")) <> "S" AndAlso NTSCStr(dr("eda_readonly")) <> "N" Then
          strErr = "Sola lettura: valori ammessi S o N"
        End If
        If strErr <> "" Then Return Errore(New Exception(oApp.Tr(Me, 0, strErr)))
        dr("eda_operat") = strOperat
      Next
      Using cn As NpgsqlConnection = oApp.OpenDb(), tr As NpgsqlTransaction = cn.BeginTransaction()
        For Each dr As DataRow In dttCond.Select("", "", DataViewRowState.Deleted Or DataViewRowState.ModifiedCurrent)
          Comando(cn, tr, "DELETE FROM emaildac WHERE eda_mailserver = @p0 AND eda_cartella = @p1 AND eda_operat = @p2",
                  dr("eda_mailserver", DataRowVersion.Original), dr("eda_cartella", DataRowVersion.Original), dr("eda_operat", DataRowVersion.Original))
        Next
        For Each dr As DataRow In dttCond.Select("", "", DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
          Comando(cn, tr, "INSERT INTO emaildac (codditt, eda_mailserver, eda_cartella, eda_operat, eda_readonly) VALUES (@p0, @p1, @p2, @p3, @p4)",
                  dr("codditt"), dr("eda_mailserver"), dr("eda_cartella"), dr("eda_operat"), dr("eda_readonly"))
        Next
        tr.Commit()
      End Using
      dttCond.AcceptChanges()
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Gives back the row at nPosizione of the held sharing list (filtered by strFiltro) its stored values.
  Public Overridable Function RecordRipristina(ByVal nPosizione As Integer, ByVal strFiltro As String) As Boolean
    Try
      If dttCond Is Nothing Then Return False
      Dim dv As New DataView(dttCond, NTSCStr(strFiltro), "", DataViewRowState.CurrentRows)
      If nPosizione >= 0 AndAlso nPosizione < dv.Count Then dv(nPosizione).Row.RejectChanges()
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Read-only "S"/"N" on every row of the held sharing list (saved by RecordSalva).
  Public Overridable Function TuttiSolaLettura(ByVal strValore As String) As Boolean
    Try
      If dttCond Is Nothing Then Return False
      FineModificheCond()
      For Each dr As DataRow In dttCond.Select("", "", DataViewRowState.CurrentRows)
        dr("eda_readonly") = strValore
      Next
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

#Region "Helpers"
  ' A row still in edit in the list bound to the sharing table (its default view) goes into the table.
  Private Sub FineModificheCond()
    For Each drv As DataRowView In dttCond.DefaultView.Cast(Of DataRowView).Where(Function(r) r.IsNew OrElse r.IsEdit).ToList
      drv.EndEdit()
    Next
  End Sub

  Private Shared Function Percorso(ByVal strLiv1 As String, ByVal strLiv2 As String, ByVal strLiv3 As String) As String
    Return String.Join("\", New String() {NTSCStr(strLiv1), NTSCStr(strLiv2), NTSCStr(strLiv3)}.Where(Function(s) s <> ""))
  End Function

  Private Shared Function Livelli(ByVal strCartella As String) As Integer
    Return strCartella.Split("\"c).Count(Function(s) s <> "")
  End Function

  ' SQL condition "column is @p1 or under it".
  Private Shared Function SottoAlbero(ByVal strColonna As String) As String
    Return "(" & strColonna & " = @p1 OR left(" & strColonna & ", length(@p1) + 1) = @p1 || '\')"
  End Function

  Private Shared Function CartellaDiSistema(ByVal strCartella As String) As Boolean
    Return arCartelleSistema.Any(Function(s) s.Equals(strCartella, StringComparison.OrdinalIgnoreCase))
  End Function

  Private Shared Function CartellaLocaleImap(ByVal strCartella As String) As Boolean
    Return arCartelleLocaliImap.Any(Function(s) s.Equals(strCartella.Split("\"c)(0), StringComparison.OrdinalIgnoreCase))
  End Function

  Private Function EsisteCartella(ByVal strEmail As String, ByVal strCartella As String) As Boolean
    Return oApp.DbScalar("SELECT 1 FROM emaildir WHERE ed_mailserver = @p0 AND ed_cartella = @p1", NTSCStr(strEmail), strCartella) IsNot Nothing
  End Function

  ' Levels of the subtree of strCartella, itself included.
  Private Function AltezzaSottoAlbero(ByVal strEmail As String, ByVal strCartella As String) As Integer
    Return oApp.DbFill("SELECT ed_cartella FROM emaildir WHERE ed_mailserver = @p0 AND " & SottoAlbero("ed_cartella"), NTSCStr(strEmail), strCartella).Rows _
      .Cast(Of DataRow).Select(Function(dr) Livelli(NTSCStr(dr(0)))).DefaultIfEmpty(Livelli(strCartella)).Max - Livelli(strCartella) + 1
  End Function

  ' Path of the folder named strNome at depth lLivello of the mailbox ("" with an error when none or several).
  Private Function CercaCartella(ByVal strEmail As String, ByVal strNome As String, ByVal lLivello As Integer) As String
    Dim dt As DataTable = oApp.DbFill("SELECT ed_cartella FROM emaildir WHERE ed_mailserver = @p0 AND ed_liv" & Math.Max(1, Math.Min(3, lLivello)) & " = @p1 AND " &
                                      "array_length(string_to_array(ed_cartella, '\'), 1) = @p2", NTSCStr(strEmail), NTSCStr(strNome), lLivello)
    If dt.Rows.Count = 1 Then Return NTSCStr(dt.Rows(0)(0))
    Errore(New Exception(oApp.Tr(Me, 0, If(dt.Rows.Count = 0, "Cartella |" & strNome & "| non trovata", "Ci sono più cartelle |" & strNome & "| allo stesso livello: rinominarne una prima di spostarla"))))
    Return ""
  End Function

  Private Function NomeValido(ByVal strNome As String) As Boolean
    If strNome = "" OrElse strNome.IndexOfAny(New Char() {"\"c, "/"c}) >= 0 OrElse strNome.Length > 60 Then
      Return Errore(New Exception(oApp.Tr(Me, 0, "Il nome |" & strNome & "| non è valido.")))
    End If
    Return True
  End Function

  ' Inserts the folder strNome under strPadre ("" = top) of the mailbox: at most 3 levels, no duplicates.
  Private Function InserisciCartella(ByVal strDitta As String, ByVal strEmail As String, ByVal strPadre As String, ByVal strNome As String) As Boolean
    strNome = NTSCStr(strNome).Trim
    strPadre = NTSCStr(strPadre).Trim("\"c)
    If Not NomeValido(strNome) Then Return False
    If Livelli(strPadre) >= 3 Then Return Errore(New Exception(oApp.Tr(Me, 0, "Impossibile creare una sottocartella nella posizione selezionata")))
    If strPadre <> "" AndAlso Not EsisteCartella(strEmail, strPadre) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Cartella |" & strPadre & "| non trovata")))
    Dim strCartella As String = If(strPadre = "", "", strPadre & "\") & strNome
    Dim arLiv As String() = (strCartella & "\\").Split("\"c)
    If oApp.DbExec("INSERT INTO emaildir (codditt, ed_mailserver, ed_cartella, ed_liv1, ed_liv2, ed_liv3) VALUES (@p0, @p1, @p2, @p3, @p4, @p5) ON CONFLICT DO NOTHING",
                   strDitta, strEmail, strCartella, arLiv(0), arLiv(1), arLiv(2)) = 0 Then
      Return Errore(New Exception(oApp.Tr(Me, 0, "La cartella |" & strCartella & "| esiste già")))
    End If
    Return True
  End Function

  ' Folder strVecchia of the mailbox becomes strNuova: its subfolders, mail, sharings and rules follow.
  Private Function CambiaPercorso(ByVal strEmail As String, ByVal strVecchia As String, ByVal strNuova As String) As Boolean
    If Not EsisteCartella(strEmail, strVecchia) Then Return Errore(New Exception(oApp.Tr(Me, 0, "Cartella |" & strVecchia & "| non trovata")))
    If EsisteCartella(strEmail, strNuova) Then Return Errore(New Exception(oApp.Tr(Me, 0, "La cartella |" & strNuova & "| esiste già")))
    Const strNuovo As String = "@p2 || substr({0}, length(@p1) + 1)"
    Using cn As NpgsqlConnection = oApp.OpenDb(), tr As NpgsqlTransaction = cn.BeginTransaction()
      Comando(cn, tr, "UPDATE emaildir d SET ed_cartella = x.p, ed_liv1 = split_part(x.p, '\', 1), ed_liv2 = split_part(x.p, '\', 2), ed_liv3 = split_part(x.p, '\', 3) " &
              "FROM (SELECT ed_cartella AS c, " & String.Format(strNuovo, "ed_cartella") & " AS p FROM emaildir WHERE ed_mailserver = @p0 AND " & SottoAlbero("ed_cartella") & ") x " &
              "WHERE d.ed_mailserver = @p0 AND d.ed_cartella = x.c", strEmail, strVecchia, strNuova)
      Comando(cn, tr, "UPDATE emails SET em_cartella = " & String.Format(strNuovo, "em_cartella") & " WHERE em_mailserver = @p0 AND " & SottoAlbero("em_cartella"), strEmail, strVecchia, strNuova)
      Comando(cn, tr, "UPDATE emaildac SET eda_cartella = " & String.Format(strNuovo, "eda_cartella") & " WHERE eda_mailserver = @p0 AND " & SottoAlbero("eda_cartella"), strEmail, strVecchia, strNuova)
      For Each r In RegoleCartella(strEmail, strVecchia)
        Comando(cn, tr, "UPDATE regole SET re_valazione = @p0 WHERE re_id = @p1", strNuova & r.Item2.Substring(strVecchia.Length) & r.Item3, r.Item1)
      Next
      tr.Commit()
    End Using
    Return True
  End Function

  ' Rules moving mail into strCartella of the mailbox or under it: (re_id, folder, rest of re_valazione).
  ' re_valazione is "<folder> (Ditta:<company> - Mail:<mailbox>)"; without the suffix the mailbox is re_email.
  Private Function RegoleCartella(ByVal strEmail As String, ByVal strCartella As String) As List(Of Tuple(Of Integer, String, String))
    Dim arRegole As New List(Of Tuple(Of Integer, String, String))
    For Each dr As DataRow In oApp.DbFill("SELECT re_id, re_email, re_valazione FROM regole WHERE upper(re_azione) = 'SPO'").Rows
      Dim strVal As String = NTSCStr(dr("re_valazione")).Trim
      Dim strCart As String = strVal
      Dim strMail As String = NTSCStr(dr("re_email"))
      Dim i As Integer = strVal.LastIndexOf(" (")
      If i > 0 AndAlso strVal.EndsWith(")") Then
        Dim arParti As String() = strVal.Substring(i + 2, strVal.Length - i - 3).Split({" - "}, 2, StringSplitOptions.None)
        If arParti.Length = 2 Then
          strMail = arParti(1).Substring(arParti(1).IndexOf(":"c) + 1).Trim
          strCart = strVal.Substring(0, i).Trim
        End If
      End If
      If String.Equals(strMail, strEmail, StringComparison.OrdinalIgnoreCase) AndAlso (strCart = strCartella OrElse strCart.StartsWith(strCartella & "\")) Then
        arRegole.Add(Tuple.Create(CInt(dr("re_id")), strCart, strVal.Substring(strCart.Length)))
      End If
    Next
    Return arRegole
  End Function

  ' The nearest sharing with the operator of the folder (of an ancestor too with bCondividiSottocartelle); Nothing when none.
  Private Function Condivisione(ByVal strEmail As String, ByVal strCartella As String) As DataRow
    Dim dt As DataTable = oApp.DbFill("SELECT eda_mailserver, eda_cartella, eda_readonly FROM emaildac WHERE lower(eda_mailserver) = lower(@p0) AND eda_operat = @p2 AND " &
                                      "(eda_cartella = @p1 OR (@p3 AND left(@p1, length(eda_cartella) + 1) = eda_cartella || '\')) ORDER BY length(eda_cartella) DESC LIMIT 1",
                                      NTSCStr(strEmail), NTSCStr(strCartella).Trim("\"c), oApp.User.Nome, bCondividiSottocartelle)
    Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0))
  End Function

  ' True when the folder is another operator's, shared read-only with this one.
  Private Function SolaLettura(ByVal strEmail As String, ByVal strCartella As String) As Boolean
    If oApp.DbScalar("SELECT 1 FROM emailacc WHERE lower(em_email) = lower(@p0) AND em_opnome = @p1", NTSCStr(strEmail), oApp.User.Nome) IsNot Nothing Then Return False
    Dim dr As DataRow = Condivisione(strEmail, strCartella)
    Return dr IsNot Nothing AndAlso NTSCStr(dr("eda_readonly")) = "S"
  End Function

  ' Attachment files and rows of the mail; their server ids into emailuid.
  Private Sub EliminaRighe(ByVal cn As NpgsqlConnection, ByVal tr As NpgsqlTransaction, ByVal arId() As Integer)
    Dim arFile As New List(Of String)
    Using cmd As New NpgsqlCommand("SELECT eal_file FROM emailall WHERE em_id = ANY(@p0)", cn, tr)
      cmd.Parameters.AddWithValue("p0", arId)
      Using rd As NpgsqlDataReader = cmd.ExecuteReader()
        While rd.Read()
          arFile.Add(rd.GetString(0))
        End While
      End Using
    End Using
    Comando(cn, tr, "INSERT INTO emailuid (em_mailserver, em_idmsgserver) SELECT em_mailserver, em_idmsgserver FROM emails WHERE em_id = ANY(@p0) AND em_idmsgserver <> '' " &
            "ON CONFLICT DO NOTHING", arId)
    Comando(cn, tr, "DELETE FROM emails WHERE em_id = ANY(@p0)", arId)
    For Each strFile As String In arFile
      If strFile <> "" AndAlso File.Exists(strFile) Then File.Delete(strFile)
      Dim strDir As String = Path.GetDirectoryName(strFile)
      If strDir <> "" AndAlso Directory.Exists(strDir) AndAlso Not Directory.EnumerateFileSystemEntries(strDir).Any Then Directory.Delete(strDir)
    Next
  End Sub

  ' The server copies of the ids of a mailbox, when still there: POP3 DELE by UIDL, IMAP \Deleted + EXPUNGE.
  Private Sub EliminaDalServer(ByVal strEmail As String, ByVal arId As IEnumerable(Of String))
    Dim drAcc As DataRow = LeggiAccount(strEmail)
    If drAcc Is Nothing Then Exit Sub
    If NTSCStr(drAcc("em_tipo")).Trim.ToUpper = "IMAP" Then
      Using cl As New ImapClient
        Connetti(cl, drAcc)
        For Each grp In arId.Select(AddressOf IdImap).Where(Function(t) t IsNot Nothing).GroupBy(Function(t) t.Item1)
          Dim f As IMailFolder = cl.GetFolder(grp.Key)
          f.Open(FolderAccess.ReadWrite)
          Dim arUid As List(Of UniqueId) = grp.Where(Function(t) t.Item2 = f.UidValidity.ToString).Select(Function(t) t.Item3).ToList
          If arUid.Count > 0 Then
            f.AddFlags(arUid, MessageFlags.Deleted, True)
            If cl.Capabilities.HasFlag(ImapCapabilities.UidPlus) Then f.Expunge(arUid) Else f.Expunge()
          End If
          f.Close()
        Next
        cl.Disconnect(True)
      End Using
    ElseIf NTSCStr(drAcc("em_lascia")).Trim.ToUpper = "S" Then   ' else the download has already deleted it
      Using cl As New Pop3Client
        Connetti(cl, drAcc)
        Dim arUidl As IList(Of String) = cl.GetMessageUids()
        For Each strId As String In arId
          Dim i As Integer = arUidl.IndexOf(strId)
          If i >= 0 Then cl.DeleteMessage(i)
        Next
        cl.Disconnect(True)
      End Using
    End If
  End Sub

  ' Moves the IMAP mail strId to the server folder of the local path strCartella; its new server id
  ' ("" when the server does not give the new UID).
  Private Function SpostaSulServer(ByVal drAcc As DataRow, ByVal strId As String, ByVal strCartella As String) As String
    Dim t As Tuple(Of String, String, UniqueId) = IdImap(strId)
    If t Is Nothing Then Return ""
    Using cl As New ImapClient
      Connetti(cl, drAcc)
      Dim f As IMailFolder = cl.GetFolder(t.Item1)
      Dim fDest As IMailFolder = cl.GetFolder(strCartella.Replace("\"c, cl.Inbox.DirectorySeparator))
      Dim strNuovo As String = ""
      f.Open(FolderAccess.ReadWrite)
      If f.UidValidity.ToString = t.Item2 Then
        Dim uid As UniqueId? = f.MoveTo(t.Item3, fDest)
        If uid.HasValue AndAlso uid.Value.Validity = 0 Then fDest.Status(StatusItems.UidValidity)
        If uid.HasValue Then strNuovo = fDest.FullName & "|" & If(uid.Value.Validity = 0, fDest.UidValidity, uid.Value.Validity) & "|" & uid.Value.Id
      End If
      cl.Disconnect(True)
      Return strNuovo
    End Using
  End Function

  ' IMAP server id "<folder>|<UIDVALIDITY>|<UID>" -> (folder, UIDVALIDITY, UID); Nothing in another form.
  Private Shared Function IdImap(ByVal strId As String) As Tuple(Of String, String, UniqueId)
    Dim i As Integer = strId.LastIndexOf("|"c)
    Dim j As Integer = If(i > 0, strId.LastIndexOf("|"c, i - 1), -1)
    Dim lUid As UInteger
    If j <= 0 OrElse Not UInteger.TryParse(strId.Substring(i + 1), lUid) Then Return Nothing
    Return Tuple.Create(strId.Substring(0, j), strId.Substring(j + 1, i - j - 1), New UniqueId(lUid))
  End Function
#End Region

End Class
