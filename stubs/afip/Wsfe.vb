' Stand-in for AFIP's old wsfe service (servicios1.afip.gov.ar/wsfe/service.asmx): CAE requests by
' request id, last numbers, CAE checks and the maximum batch size of datos.xml.
Imports <xmlns="http://ar.gov.afip.dif.facturaelectronica/">

Module Wsfe
    ''' <summary>
    ''' Authorized vouchers live only in this in-process dictionary and vanish when the process
    ''' ends, unlike the real wsfe service, which keeps them. After a restart FEConsultaCAERequest
    ''' answers 0 for earlier vouchers.
    ''' </summary>
    Private ReadOnly Cbtes As New Dictionary(Of String, String)

    Function Atender(op As XElement) As XElement
        Dim r As XElement
        If op.Name.LocalName = "FEDummy" Then Return Respuesta(op, <r><appserver>OK</appserver><dbserver>OK</dbserver><authserver>OK</authserver></r>)
        Dim auth = Hijo(op, "argAuth"), v = Validar(auth, "wsfe"), cuit = Txt(auth, "cuit")
        If v.Codigo <> 0 Then Return Respuesta(op, <r><%= RError(999 + v.Codigo, v.Texto) %></r>)
        Select Case op.Name.LocalName
            Case "FEUltNroRequest" : r = <r><nro><value><%= Ultimo("id|" & cuit) %></value></nro><%= RError(0, "OK") %></r>
            Case "FERecuperaQTYRequest" : r = <r><qty><value><%= Datos.Element("FERecuperaQTY").@value %></value></qty><%= RError(0, "OK") %></r>
            Case "FERecuperaLastCMPRequest"
                Dim t = Hijo(op, "argTCMP")
                r = <r><cbte_nro><%= Ultimo("v0|" & Clave(cuit, Txt(t, "PtoVta"), Txt(t, "TipoCbte"))) %></cbte_nro><%= RError(0, "OK") %></r>
            Case "FEConsultaCAERequest"
                Dim q = Hijo(op, "argCAERequest")
                Dim dato = $"{Txt(q, "cae")}|{Dbl(q, "imp_total"):0.00}|{Txt(q, "fecha_cbte")}"
                Dim ok = Cbtes.GetValueOrDefault("v0|" & Clave(Txt(q, "cuit_emisor"), Txt(q, "punto_vta"), Txt(q, "tipo_cbte")) & "|" & Lng(q, "cbt_nro")) = dato
                r = <r><Resultado><%= If(ok, 1, 0) %></Resultado><%= RError(0, "OK") %></r>
            Case "FEAutRequest" : r = Autorizar(op, cuit)
            Case Else : Throw New Falla("soap:Client", "Operacion inexistente: " & op.Name.LocalName)
        End Select
        Return Respuesta(op, r)
    End Function

    Private Function RError(codigo As Integer, texto As String) As XElement
        Return <RError><percode><%= codigo %></percode><perrmsg><%= texto %></perrmsg></RError>
    End Function

    ' A range cbt_desde..cbt_hasta is allowed for B vouchers (6, 7, 8) only.
    Private Function Autorizar(op As XElement, cuit As String) As XElement
        Dim fer = Hijo(op, "Fer"), cab = Hijo(fer, "Fecr"), id = Lng(cab, "id"), aprobados = 0, cantidad = 0
        If id <= Ultimo("id|" & cuit) Then Return <r><%= RError(1010, $"El id {id} ya fue utilizado; debe ser mayor al ultimo (FEUltNroRequest).") %></r>
        Ultimos("id|" & cuit) = id
        Dim detalles As New List(Of XElement)
        For Each d In Items(fer, "Fedr")
            Dim clv = "v0|" & Clave(cuit, Txt(d, "punto_vta"), Txt(d, "tipo_cbte")), desde = Lng(d, "cbt_desde"), hasta = Lng(d, "cbt_hasta")
            Dim motivos As New List(Of String), fch = If(Fecha(Txt(d, "fecha_cbte")), Date.Today)
            If desde <> Ultimo(clv) + 1 OrElse hasta < desde OrElse (hasta > desde AndAlso Not {6L, 7L, 8L}.Contains(Lng(d, "tipo_cbte"))) Then motivos.Add("11")
            If Math.Abs(Dbl(d, "imp_total") - Dbl(d, "imp_tot_conc") - Dbl(d, "imp_neto") - Dbl(d, "impto_liq") - Dbl(d, "impto_liq_rni") - Dbl(d, "imp_op_ex")) > 0.01 Then motivos.Add("12")
            Dim cae = "", vto = ""
            cantidad += 1
            If motivos.Count = 0 Then
                cae = NuevoCae() : vto = fch.AddDays(10).ToString("yyyyMMdd") : aprobados += 1
                Ultimos(clv) = hasta
                For n = desde To hasta
                    Cbtes(clv & "|" & n) = $"{cae}|{Dbl(d, "imp_total"):0.00}|{Txt(d, "fecha_cbte")}"
                Next
            End If
            detalles.Add(<FEDetalleResponse>
                             <%= d.Elements().Where(Function(x) Not x.Name.LocalName.StartsWith("fecha")) %>
                             <resultado><%= If(motivos.Count = 0, "A", "R") %></resultado><cae><%= cae %></cae>
                             <fecha_cbte><%= fch.ToString("yyyyMMdd") %></fecha_cbte><fecha_vto><%= vto %></fecha_vto>
                             <motivo><%= If(motivos.Count = 0, "00", String.Join(";", motivos)) %></motivo>
                             <%= d.Elements().Where(Function(x) x.Name.LocalName.StartsWith("fecha_serv") OrElse x.Name.LocalName = "fecha_venc_pago") %>
                         </FEDetalleResponse>)
        Next
        Return <r>
                   <FecResp>
                       <id><%= id %></id><cuit><%= cuit %></cuit><fecha_cae><%= Date.Today.ToString("yyyyMMdd") %></fecha_cae>
                       <cantidadreg><%= cantidad %></cantidadreg><resultado><%= If(aprobados = 0, "R", If(aprobados = cantidad, "A", "P")) %></resultado>
                       <motivo>00</motivo><reproceso>N</reproceso><presta_serv><%= Lng(cab, "presta_serv") %></presta_serv>
                   </FecResp>
                   <FedResp><%= detalles %></FedResp>
                   <%= RError(0, "OK") %>
               </r>
    End Function
End Module
