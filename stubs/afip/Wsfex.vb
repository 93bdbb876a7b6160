' Stand-in for AFIP's wsfex service, v0 (servicios1.afip.gov.ar/wsfex/service.asmx): export voucher
' authorization and queries, and the parameter tables of datos.xml.
Imports <xmlns="http://ar.gov.afip.dif.fex/">

Module Wsfex
    ''' <summary>
    ''' Authorized vouchers live only in this in-process dictionary and vanish when the process
    ''' ends, unlike the real wsfex service. FEXGetCMP then returns error 1100 for them.
    ''' </summary>
    Private ReadOnly Cbtes As New Dictionary(Of String, XElement)
    Private ReadOnly Tablas As New Dictionary(Of String, String) From {
        {"FEXGetPARAM_MON", "ClsFEXResponse_Mon"}, {"FEXGetPARAM_UMed", "ClsFEXResponse_UMed"}, {"FEXGetPARAM_Idiomas", "ClsFEXResponse_Idi"},
        {"FEXGetPARAM_Tipo_Expo", "ClsFEXResponse_Tex"}, {"FEXGetPARAM_Tipo_Cbte", "ClsFEXResponse_Tipo_Cbte"}, {"FEXGetPARAM_DST_CUIT", "ClsFEXResponse_DST_cuit"},
        {"FEXGetPARAM_DST_pais", "ClsFEXResponse_DST_pais"}, {"FEXGetPARAM_Incoterms", "ClsFEXResponse_Inc"}}

    Function Atender(op As XElement) As XElement
        Dim r As XElement, nombre = op.Name.LocalName
        If nombre = "FEXDummy" Then Return Respuesta(op, <r><AppServer>OK</AppServer><DbServer>OK</DbServer><AuthServer>OK</AuthServer></r>)
        Dim auth = Hijo(op, "Auth"), v = Validar(auth, "wsfex"), cuit = Txt(auth, "Cuit")
        If v.Codigo <> 0 Then Return Respuesta(op, <r><%= Err(999 + v.Codigo, v.Texto) %></r>)
        If Tablas.ContainsKey(nombre) Then Return Respuesta(op, <r><FEXResultGet><%= Filas(Tablas(nombre), GetXmlNamespace()) %></FEXResultGet><%= Err(0, "OK") %></r>)
        Select Case nombre
            Case "FEXGetPARAM_PtoVenta"
                r = <r><FEXResultGet><%= From p In Datos.Elements("PtoVenta") Select
                                         <ClsFEXResponse_PtoVenta><Pve_Nro><%= p.@Nro %></Pve_Nro><Pve_Bloqueado><%= p.@Bloqueado %></Pve_Bloqueado><Pve_FchBaja><%= p.@FchBaja %></Pve_FchBaja></ClsFEXResponse_PtoVenta> %>
                    </FEXResultGet><%= Err(0, "OK") %></r>
            ' The quote is a fixed datos.xml value and the date is always today's. The real
            ' service returns a published rate that changes over time.
            Case "FEXGetPARAM_Ctz"
                Dim m = Fila("Ctz", "Mon_Id", Txt(op, "Mon_id"))
                r = If(m Is Nothing, <r><%= Err(1090, $"La moneda {Txt(op, "Mon_id")} no existe o no tiene cotizacion (FEXGetPARAM_MON).") %></r>,
                    <r><FEXResultGet><Mon_ctz><%= m.@Mon_ctz %></Mon_ctz><Mon_fecha><%= Date.Today.ToString("yyyyMMdd") %></Mon_fecha></FEXResultGet><%= Err(0, "OK") %></r>)
            Case "FEXCheck_Permiso"
                Dim ok = Datos.Elements("Permiso").Any(Function(p) p.@Id_permiso = Txt(op, "ID_Permiso") AndAlso p.@Dst_merc = Txt(op, "Dst_merc"))
                r = <r><FEXResultGet><Status><%= If(ok, "OK", "NO") %></Status></FEXResultGet><%= Err(0, "OK") %></r>
            Case "FEXGetLast_ID" : r = <r><FEXResultGet><Id><%= Ultimo("xid|" & cuit) %></Id></FEXResultGet><%= Err(0, "OK") %></r>
            Case "FEXGetLast_CMP"
                Dim clv = Clave(cuit, Txt(auth, "Pto_venta"), Txt(auth, "Tipo_cbte")), nro = Ultimo(clv)
                r = <r><FEXResult_LastCMP><Cbte_nro><%= nro %></Cbte_nro><Cbte_fecha><%= Txt(Cbtes.GetValueOrDefault(clv & "|" & nro), "Fecha_cbte") %></Cbte_fecha></FEXResult_LastCMP><%= Err(0, "OK") %></r>
            Case "FEXGetCMP"
                Dim c = Hijo(op, "Cmp"), cmp = Cbtes.GetValueOrDefault(Clave(cuit, Txt(c, "Punto_vta"), Txt(c, "Tipo_cbte")) & "|" & Lng(c, "Cbte_nro"))
                r = If(cmp Is Nothing, <r><%= Err(1100, "No existe el comprobante consultado.") %></r>, <r><FEXResultGet><%= cmp.Elements() %></FEXResultGet><%= Err(0, "OK") %></r>)
            Case "FEXAuthorize" : r = Autorizar(op, cuit)
            Case Else : Throw New Falla("soap:Client", "Operacion inexistente: " & nombre)
        End Select
        Return Respuesta(op, r)
    End Function

    Private Function Err(codigo As Integer, texto As String) As XElement
        Return <FEXErr><ErrCode><%= codigo %></ErrCode><ErrMsg><%= texto %></ErrMsg></FEXErr>
    End Function

    Private Function Autorizar(op As XElement, cuit As String) As XElement
        Dim c = Hijo(op, "Cmp"), id = Lng(c, "Id"), nro = Lng(c, "Cbte_nro"), clv = Clave(cuit, Txt(c, "Punto_vta"), Txt(c, "Tipo_cbte"))
        Dim inc = Txt(c, "Incoterms")
        Dim falla =
            If(id <= Ultimo("xid|" & cuit), (1010, "El Id debe ser mayor al ultimo utilizado (FEXGetLast_ID)."),
            If(nro <> Ultimo(clv) + 1, (1020, "El numero de comprobante debe ser el siguiente al ultimo autorizado (FEXGetLast_CMP)."),
            If(Fila("ClsFEXResponse_Mon", "Mon_Id", Txt(c, "Moneda_Id")) Is Nothing, (1030, "La moneda no existe (FEXGetPARAM_MON)."),
            If(Fila("ClsFEXResponse_DST_pais", "DST_Codigo", Txt(c, "Dst_cmp")) Is Nothing, (1040, "El pais de destino no existe (FEXGetPARAM_DST_pais)."),
            If(Fila("ClsFEXResponse_Idi", "Idi_Id", Txt(c, "Idioma_cbte")) Is Nothing, (1050, "El idioma no existe (FEXGetPARAM_Idiomas)."),
            If(Not String.IsNullOrEmpty(inc) AndAlso Fila("ClsFEXResponse_Inc", "Inc_Id", inc) Is Nothing, (1060, "El incoterms no existe (FEXGetPARAM_Incoterms)."),
            If(Fila("ClsFEXResponse_Tex", "Tex_Id", Txt(c, "Tipo_expo")) Is Nothing, (1070, "El tipo de exportacion no existe (FEXGetPARAM_Tipo_Expo)."),
            If(Math.Abs(Dbl(c, "Imp_total") - Suma(c, "Items", "Pro_total_item")) > 0.01, (1080, "Imp_total debe ser igual a la suma de Pro_total_item de los items."),
            (0, "OK")))))))))
        If falla.Item1 <> 0 Then Return <r><%= Err(falla.Item1, falla.Item2) %></r>
        Dim f = If(Fecha(Txt(c, "Fecha_cbte")), Date.Today), fch = f.ToString("yyyyMMdd"), vto = f.AddDays(10).ToString("yyyyMMdd"), cae = NuevoCae()
        Ultimos("xid|" & cuit) = id
        Ultimos(clv) = nro
        Cbtes(clv & "|" & nro) = <c><%= c.Elements() %><Fecha_cbte_cae><%= fch %></Fecha_cbte_cae><Fch_venc_Cae><%= vto %></Fch_venc_Cae>
                                     <Cae><%= cae %></Cae><Resultado>A</Resultado><Motivos_Obs></Motivos_Obs></c>
        Return <r>
                   <FEXResultAuth>
                       <Id><%= id %></Id><Cuit><%= cuit %></Cuit><Tipo_cbte><%= Lng(c, "Tipo_cbte") %></Tipo_cbte><Punto_vta><%= Lng(c, "Punto_vta") %></Punto_vta>
                       <Cbte_nro><%= nro %></Cbte_nro><Cae><%= cae %></Cae><Fch_venc_Cae><%= vto %></Fch_venc_Cae><Fch_cbte><%= fch %></Fch_cbte>
                       <Resultado>A</Resultado><Reproceso>N</Reproceso><Motivos_Obs></Motivos_Obs>
                   </FEXResultAuth>
                   <%= Err(0, "OK") %>
               </r>
    End Function
End Module
