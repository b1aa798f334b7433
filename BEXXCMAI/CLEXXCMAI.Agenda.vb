' CLEXXCMAI: agenda, activities and calendar sharing.
' The host's activities (crmatt), their execution (crmattp), types (tabtipa), leads and calls; the
' module's table acccrm holds who may open an operator's agenda (opcr_opnome) per company.
Partial Public Class CLEXXCMAI

  ' The ACCCRM table of FRMXXACCC (held between Apri and SalvaTabella/Ripristina) and its company.
  Private dsAccc As DataSet
  Private strDittaAccc As String = ""

  ' True while the held ACCCRM table has changes not yet saved.
  Public ReadOnly Property bHasChangesAccc As Boolean
    Get
      Return dsAccc IsNot Nothing AndAlso dsAccc.Tables.Contains("ACCCRM") AndAlso dsAccc.Tables("ACCCRM").GetChanges() IsNot Nothing
    End Get
  End Property

  ' Agendas the operator may open (columns cod, val): his own first, then those of the operators
  ' who granted him access in the company.
  Public Overridable Function GetUserAgenda(ByVal strDitta As String, ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT x.cod, x.cod || COALESCE(NULLIF(' - ' || o.opdescont, ' - '), '') AS val " &
             "FROM (SELECT 0 AS ord, @p0::varchar AS cod UNION SELECT DISTINCT 1, opcr_opnomeprop FROM acccrm " &
             "WHERE opcr_opnome = @p0 AND codditt = @p1 AND opcr_opnomeprop <> @p0) x " &
             "LEFT JOIN operat o ON o.opnome = x.cod ORDER BY x.ord, x.cod", oApp.User.Nome, strDitta & "")
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Activities assigned to strOperatore in the company ("" = all) dated in the period (executed ones
  ' by their execution date), of the states asked for: D planned, E executed, A cancelled. An
  ' activity with no execution row is planned; one with no type is white. Times are hours with
  ' hundredths (9.50 = 9:30), as the host stores them.
  Public Overridable Function GetDataAgenda(ByVal strDitta As String, ByVal strDataStart As String, ByVal strDataEnd As String, ByVal strOperatore As String,
                                            ByVal bEseguite As Boolean, ByVal bPreviste As Boolean, ByVal bAnnullate As Boolean, ByRef dt As DataTable) As Boolean
    Try
      Riempi(dt, "SELECT a.codditt, a.ca_codcrac, a.ca_codlead, a.ca_oggetto, a.ca_note, a.ca_luogo, a.ca_opnomeinc, a.ca_dataprev, a.ca_oraprev, a.ca_temppr, " &
             "x.st AS cap_status, COALESCE(p.cap_dataes, a.ca_dataprev) AS cap_dataes, COALESCE(p.cap_oraes, 0) AS cap_oraes, COALESCE(p.cap_tempes, 0) AS cap_tempes, " &
             "COALESCE(l.le_codlead, 0) AS le_codlead, COALESCE(l.le_descr1, '') AS le_descr1, COALESCE(l.le_indir, '') AS le_indir, " &
             "COALESCE(l.le_citta, '') AS le_citta, COALESCE(l.le_telef, '') AS le_telef, COALESCE(l.le_faxtlx, '') AS le_faxtlx, " &
             "COALESCE(l.le_cell, '') AS le_cell, COALESCE(l.le_email, '') AS le_email, " &
             "COALESCE((SELECT min(c.op_codchia) FROM chiamate c WHERE c.codditt = a.codditt AND c.op_codcrac = a.ca_codcrac), 0) AS op_codchia, " &
             "COALESCE(t.tb_color, 16777215) AS tb_color, a.ca_opnomeinc AS xx_operat " &
             "FROM crmatt a LEFT JOIN crmattp p ON p.codditt = a.codditt AND p.cap_codcrac = a.ca_codcrac " &
             "LEFT JOIN leads l ON l.codditt = a.codditt AND l.le_codlead = a.ca_codlead " &
             "LEFT JOIN tabtipa t ON t.tb_codtipa = a.ca_tipoatt " &
             "CROSS JOIN LATERAL (SELECT COALESCE(p.cap_status, 'D') AS st, " &
             "CASE WHEN p.cap_status = 'E' THEN COALESCE(p.cap_dataes, a.ca_dataprev) ELSE a.ca_dataprev END AS data, " &
             "CASE WHEN p.cap_status = 'E' THEN p.cap_oraes ELSE a.ca_oraprev END AS ora) x " &
             "WHERE (@p0 = '' OR a.codditt = @p0) AND upper(a.ca_opnomeinc) = upper(@p3) AND x.data BETWEEN @p1::date AND @p2::date " &
             "AND CASE x.st WHEN 'E' THEN @p4 WHEN 'D' THEN @p5 WHEN 'A' THEN @p6 ELSE false END " &
             "ORDER BY x.data, x.ora, a.codditt, a.ca_codcrac",
             strDitta & "", NTSCDate(strDataStart), NTSCDate(strDataEnd), strOperatore & "", bEseguite, bPreviste, bAnnullate)
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Table "ACCCRM": the operators the current one lets see his agenda in the company. New rows
  ' take the company and the owner.
  Public Overridable Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
    Try
      strDittaAccc = strDitta & ""
      RiempiTabella(ds, "ACCCRM", "SELECT codditt, opcr_opnomeprop, opcr_opnome FROM acccrm WHERE codditt = @p0 AND opcr_opnomeprop = @p1 ORDER BY opcr_opnome",
                    strDittaAccc, oApp.User.Nome)
      Dim dtt As DataTable = ds.Tables("ACCCRM")
      dtt.Columns("codditt").DefaultValue = strDittaAccc
      dtt.Columns("opcr_opnomeprop").DefaultValue = oApp.User.Nome
      dtt.Columns("opcr_opnome").DefaultValue = ""
      dsAccc = ds
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' On a company change the held grants are read again for the new company.
  Public Overridable Function LeggiDatiDitta(ByVal strDitta As String) As Boolean
    Try
      If dsAccc Is Nothing OrElse strDitta = "" Then Return True
      Return Apri(strDitta, dsAccc)
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Every grantee must be given, be an operator, not be the owner and appear once.
  Public Overridable Function TestPreSalva() As Boolean
    Try
      If dsAccc Is Nothing Then Return True
      Dim arVisti As New List(Of String)
      For Each dr As DataRow In dsAccc.Tables("ACCCRM").Rows
        If dr.RowState = DataRowState.Deleted Then Continue For
        Dim strOperat As String = NTSCStr(dr("opcr_opnome")).Trim
        Dim strErr As String = ""
        If strOperat = "" Then
          strErr = "Indicare l'operatore"
        ElseIf oApp.DbScalar("SELECT opnome FROM operat WHERE opnome = @p0", strOperat) Is Nothing Then
          strErr = "L'operatore '|" & strOperat & "|' non esiste"
        ElseIf strOperat.ToUpper = NTSCStr(dr("opcr_opnomeprop")).Trim.ToUpper Then
          strErr = "Non è possibile dare accesso alla propria agenda a se stessi"
        ElseIf arVisti.Contains(strOperat.ToUpper) Then
          strErr = "L'operatore '|" & strOperat & "|' è già presente"
        End If
        If strErr <> "" Then
          oApp.MsgBoxErr(oApp.Tr(Me, 0, strErr))
          Return False
        End If
        arVisti.Add(strOperat.ToUpper)
      Next
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Writes the deleted and added (or changed) grants of the ACCCRM table in one transaction.
  Public Overridable Function SalvaTabella(ByVal strDitta As String, ByRef dt As DataTable) As Boolean
    Try
      Dim dttMod As DataTable = dt.GetChanges()
      If dttMod IsNot Nothing Then
        Using cn As Npgsql.NpgsqlConnection = oApp.OpenDb(), tr As Npgsql.NpgsqlTransaction = cn.BeginTransaction()
          For Each dr As DataRow In dttMod.Rows
            If dr.RowState <> DataRowState.Added Then
              Comando(cn, tr, "DELETE FROM acccrm WHERE codditt = @p0 AND opcr_opnomeprop = @p1 AND opcr_opnome = @p2",
                          dr("codditt", DataRowVersion.Original), dr("opcr_opnomeprop", DataRowVersion.Original), dr("opcr_opnome", DataRowVersion.Original))
            End If
            If dr.RowState <> DataRowState.Deleted Then
              Comando(cn, tr, "INSERT INTO acccrm (codditt, opcr_opnomeprop, opcr_opnome) VALUES (@p0, @p1, @p2)",
                          If(NTSCStr(dr("codditt")) = "", strDitta, NTSCStr(dr("codditt"))), If(NTSCStr(dr("opcr_opnomeprop")) = "", oApp.User.Nome, NTSCStr(dr("opcr_opnomeprop"))),
                          NTSCStr(dr("opcr_opnome")).Trim)
            End If
          Next
          tr.Commit()
        End Using
      End If
      dt.AcceptChanges()
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

  ' Drops the changes of the row at nPosizione of the held table seen through the filter strFiltro.
  Public Overridable Function Ripristina(ByVal nPosizione As Integer, ByVal strFiltro As String) As Boolean
    Try
      If dsAccc Is Nothing Then Return False
      Dim dv As DataView = dsAccc.Tables("ACCCRM").DefaultView
      If dv.RowFilter <> (strFiltro & "") Then dv.RowFilter = strFiltro
      If nPosizione < 0 OrElse nPosizione >= dv.Count Then Return False
      Dim drv As DataRowView = dv(nPosizione)
      Dim dr As DataRow = drv.Row
      If drv.IsNew OrElse drv.IsEdit Then drv.CancelEdit()
      If dr.RowState <> DataRowState.Detached Then dr.RejectChanges()
      Return True
    Catch ex As Exception
      Return Errore(ex)
    End Try
  End Function

End Class
