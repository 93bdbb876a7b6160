' Stand-in for AFIP's wsfev1 service (servicios1.afip.gov.ar/wsfev1/service.asmx): CAE requests,
' voucher queries, last numbers and the point-of-sale and voucher-type tables of datos.xml.
Imports <xmlns="http://ar.gov.afip.dif.FEV1/">

Module Wsfev1
    ''' <summary>
    ''' Authorized vouchers live only in this in-process dictionary and vanish when the process
    ''' ends, unlike the real wsfev1 service. FECompConsultar then returns error 602 for them.
    ''' </summary>
    Private ReadOnly Cbtes As New Dictionary(Of String, XElement)

    Function Atender(op As XElement) As XElement
        Dim r As XElement
        If op.Name.LocalName = "FEDummy" Then Return Respuesta(op, <r><AppServer>OK</AppServer><DbServer>OK</DbServer><AuthServer>OK</AuthServer></r>)
        Dim auth = Hijo(op, "Auth"), v = Validar(auth, "wsfe"), cuit = Txt(auth, "Cuit")
        If v.Codigo <> 0 Then Return Respuesta(op, <r><Errors><%= Cod("Err", 599 + v.Codigo, v.Texto) %></Errors></r>)
        Select Case op.Name.LocalName
            Case "FEParamGetPtosVenta" : r = <r><ResultGet><%= Filas("PtoVenta", GetXmlNamespace()) %></ResultGet></r>
            Case "FEParamGetTiposCbte" : r = <r><ResultGet><%= Filas("CbteTipo", GetXmlNamespace()) %></ResultGet></r>
            Case "FECompUltimoAutorizado"
                r = <r><PtoVta><%= Lng(op, "PtoVta") %></PtoVta><CbteTipo><%= Lng(op, "CbteTipo") %></CbteTipo>
                        <CbteNro><%= Ultimo(Clave(cuit, Txt(op, "PtoVta"), Txt(op, "CbteTipo"))) %></CbteNro></r>
            Case "FECompConsultar"
                Dim q = Hijo(op, "FeCompConsReq"), c As XElement = Nothing
                If Cbtes.TryGetValue(Clave(cuit, Txt(q, "PtoVta"), Txt(q, "CbteTipo")) & "|" & Lng(q, "CbteNro"), c) Then
                    r = <r><ResultGet><%= c.Elements() %></ResultGet></r>
                Else
                    r = <r><Errors><%= Cod("Err", 602, "No existen datos en nuestros registros para los parametros ingresados.") %></Errors></r>
                End If
            Case "FECAESolicitar" : r = Solicitar(op, cuit)
            Case Else : Throw New Falla("soap:Client", "Operacion inexistente: " & op.Name.LocalName)
        End Select
        Return Respuesta(op, r)
    End Function

    Private Function Cod(tipo As String, codigo As Integer, texto As String) As XElement
        Return <<%= GetXmlNamespace() + tipo %>><Code><%= codigo %></Code><Msg><%= texto %></Msg></>
    End Function

    ''' <summary>
    ''' Checks only CantReg, point of sale, voucher type, number, amount sums and date. The real
    ''' FECAESolicitar also validates fields such as DocTipo, DocNro and MonId, which pass unchecked
    ''' here.
    ''' </summary>
    Private Function Solicitar(op As XElement, cuit As String) As XElement
        Dim req = Hijo(op, "FeCAEReq"), cab = Hijo(req, "FeCabReq"), dets = Items(req, "FeDetReq").ToList()
        Dim pto = Txt(cab, "PtoVta"), tipo = Txt(cab, "CbteTipo"), clv = Clave(cuit, pto, tipo)
        Dim errores As New List(Of XElement), detalles As New List(Of XElement), aprobados = 0
        Dim proceso = Date.Now.ToString("yyyyMMddHHmmss")
        If Lng(cab, "CantReg") <> dets.Count Then errores.Add(Cod("Err", 10001, "La cantidad de registros del detalle no se corresponde con la informada en CantReg."))
        If Fila("PtoVenta", "Nro", CLng(Val(pto)))?.@Bloqueado <> "N" Then
            errores.Add(Cod("Err", 10004, $"El punto de venta {pto} no se encuentra habilitado a usar el presente WS o esta dado de baja."))
        End If
        If Fila("CbteTipo", "Id", CLng(Val(tipo))) Is Nothing Then errores.Add(Cod("Err", 10007, $"El tipo de comprobante {tipo} es invalido. Consultar metodo FEParamGetTiposCbte."))
        For Each d In If(errores.Count = 0, dets, New List(Of XElement))
            Dim obs As New List(Of XElement), nro = Ultimo(clv) + 1, fch = Fecha(Txt(d, "CbteFch"))
            If Lng(d, "CbteDesde") <> nro OrElse Lng(d, "CbteHasta") <> nro Then
                obs.Add(Cod("Obs", 10016, "El numero o fecha del comprobante no se corresponde con el proximo a autorizar. Consultar metodo FECompUltimoAutorizado."))
            End If
            If Math.Abs(Dbl(d, "ImpTotal") - Dbl(d, "ImpTotConc") - Dbl(d, "ImpNeto") - Dbl(d, "ImpOpEx") - Dbl(d, "ImpTrib") - Dbl(d, "ImpIVA")) > 0.01 Then
                obs.Add(Cod("Obs", 10048, "El campo 'Importe Total' ImpTotal, debe ser igual a la suma de ImpTotConc + ImpNeto + ImpOpEx + ImpTrib + ImpIVA."))
            End If
            If Math.Abs(Suma(d, "Iva", "Importe") - Dbl(d, "ImpIVA")) > 0.01 Then obs.Add(Cod("Obs", 10051, "La suma de los importes del array Iva no se corresponde con ImpIVA."))
            If Math.Abs(Suma(d, "Tributos", "Importe") - Dbl(d, "ImpTrib")) > 0.01 Then obs.Add(Cod("Obs", 10029, "La suma de los importes del array Tributos no se corresponde con ImpTrib."))
            If fch Is Nothing Then obs.Add(Cod("Obs", 10017, "El campo CbteFch debe ser una fecha con formato yyyymmdd."))
            Dim cae = "", vto = ""
            If obs.Count = 0 Then
                cae = NuevoCae() : vto = fch.Value.AddDays(10).ToString("yyyyMMdd") : aprobados += 1
                Ultimos(clv) = nro
                Cbtes(clv & "|" & nro) = <c><%= d.Elements() %><Resultado>A</Resultado><CodAutorizacion><%= cae %></CodAutorizacion>
                                             <EmisionTipo>CAE</EmisionTipo><FchVto><%= vto %></FchVto><FchProceso><%= proceso %></FchProceso>
                                             <PtoVta><%= CLng(Val(pto)) %></PtoVta><CbteTipo><%= CLng(Val(tipo)) %></CbteTipo></c>
            End If
            detalles.Add(<FECAEDetResponse>
                             <%= From n In {"Concepto", "DocTipo", "DocNro", "CbteDesde", "CbteHasta", "CbteFch"} Select <<%= GetXmlNamespace() + n %>><%= Txt(d, n) %></> %>
                             <Resultado><%= If(obs.Count = 0, "A", "R") %></Resultado>
                             <%= If(obs.Count = 0, Nothing, <Observaciones><%= obs %></Observaciones>) %>
                             <CAE><%= cae %></CAE><CAEFchVto><%= vto %></CAEFchVto>
                         </FECAEDetResponse>)
        Next
        Return <r>
                   <FeCabResp>
                       <Cuit><%= cuit %></Cuit><PtoVta><%= CLng(Val(pto)) %></PtoVta><CbteTipo><%= CLng(Val(tipo)) %></CbteTipo>
                       <FchProceso><%= proceso %></FchProceso><CantReg><%= Lng(cab, "CantReg") %></CantReg>
                       <Resultado><%= If(aprobados = 0, "R", If(aprobados = dets.Count, "A", "P")) %></Resultado><Reproceso>N</Reproceso>
                   </FeCabResp>
                   <%= If(detalles.Count = 0, Nothing, <FeDetResp><%= detalles %></FeDetResp>) %>
                   <%= If(errores.Count = 0, Nothing, <Errors><%= errores %></Errors>) %>
               </r>
    End Function
End Module
