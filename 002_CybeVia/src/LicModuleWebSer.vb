Imports MSXML2
Imports Chilkat_v9_5_0

Module LicModuleWebSer


    ''' <summary>
    ''' Sends the serial and key to the IsSerialExist operation. The returned string is whatever
    ''' sendXML yields, so it may be a service reply or Chilkat error text.
    ''' </summary>
    Function IsSerialExist(ByVal P_SerialNo As String, ByVal P_Key As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        ' Setting Tag renames the new document's root, so the envelope element with its xmlns
        ' attributes becomes the outermost node of the request.
        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        ' Each pipe-separated path creates any missing elements along the way. The first call
        ' builds soap:Body and IsSerialExist, and the second reuses both, adding P_Key as a
        ' sibling of P_SerialNo.
        xmlmypost.UpdateChildContent("soap:Body|IsSerialExist|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|IsSerialExist|P_Key", P_Key)
        ' The operation element is created without a namespace, so its opening tag is rewritten as
        ' text to carry a default xmlns. This depends on an exact match of the bare tag, so adding
        ' attributes to that element would stop the replacement from happening.
        reqXML = Replace(xmlmypost.GetXml(), "<IsSerialExist>", "<IsSerialExist xmlns=""http://jalreren.in"">")
        ' The second argument becomes the SOAPAction suffix, so it must equal the element name
        ' used in the paths and the Replace pattern.
        XMLRes = sendXML(reqXML, "IsSerialExist")
        Return XMLRes
    End Function

    ''' <summary>
    ''' Same envelope layout as IsSerialExist, differing only in the operation name used for the
    ''' element path, the namespace patch and the SOAPAction.
    ''' </summary>
    Function CheckSerialStatus(ByVal P_SerialNo As String, ByVal P_Key As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|CheckSerialStatus|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|CheckSerialStatus|P_Key", P_Key)
        reqXML = Replace(xmlmypost.GetXml(), "<CheckSerialStatus>", "<CheckSerialStatus xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "CheckSerialStatus")
        Return XMLRes
    End Function

    ''' <summary>
    ''' Same two-field request shape as CheckSerialStatus, sent to the GetActiveSerialNoDetails
    ''' operation.
    ''' </summary>
    Function GetActiveSerialNoDetails(ByVal P_SerialNo As String, ByVal P_Key As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|GetActiveSerialNoDetails|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|GetActiveSerialNoDetails|P_Key", P_Key)
        reqXML = Replace(xmlmypost.GetXml(), "<GetActiveSerialNoDetails>", "<GetActiveSerialNoDetails xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "GetActiveSerialNoDetails")
        Return XMLRes
    End Function


    ''' <summary>
    ''' The request carries the serial number and key as P_SerialNo and P_Key, the same fields as
    ''' the serial checks, under the CheckDealerCode operation.
    ''' </summary>
    Function CheckDealerCode(ByVal P_SerialNo As String, ByVal P_Key As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|CheckDealerCode|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|CheckDealerCode|P_Key", P_Key)
        reqXML = Replace(xmlmypost.GetXml(), "<CheckDealerCode>", "<CheckDealerCode xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "CheckDealerCode")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Four fields are sent. The operation name is spelled identically in the element path, the
    ''' Replace pattern and the SOAPAction, and all three must keep matching if it is changed.
    ''' </summary>
    Function SaveTransationData(ByVal P_SerialNo As String, ByVal P_DealerCode As Integer, ByVal P_ProductCode As Integer, ByVal P_Remarks As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|SaveTransationData|P_SerialNo", P_SerialNo)
        ' Integer codes are converted with CStr, so a dealer code of 42 is sent as the text 42 and
        ' a negative code keeps its leading minus sign.
        xmlmypost.UpdateChildContent("soap:Body|SaveTransationData|P_DealerCode", CStr(P_DealerCode))
        xmlmypost.UpdateChildContent("soap:Body|SaveTransationData|P_ProductCode", CStr(P_ProductCode))
        xmlmypost.UpdateChildContent("soap:Body|SaveTransationData|P_Remarks", P_Remarks)
        reqXML = Replace(xmlmypost.GetXml(), "<SaveTransationData>", "<SaveTransationData xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "SaveTransationData")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Sends serial, e-mail and password. The serial element here is P_Serial rather than
    ''' P_SerialNo, so element names vary between operations and must be copied exactly.
    ''' </summary>
    Function GetSoftlockLicenceFile(ByVal P_Serial As String, ByVal P_Email As String, ByVal P_Password As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|GetSoftlockLicenceFile|P_Serial", P_Serial)
        xmlmypost.UpdateChildContent("soap:Body|GetSoftlockLicenceFile|P_Email", P_Email)
        xmlmypost.UpdateChildContent("soap:Body|GetSoftlockLicenceFile|P_Password", P_Password)
        reqXML = Replace(xmlmypost.GetXml(), "<GetSoftlockLicenceFile>", "<GetSoftlockLicenceFile xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "GetSoftlockLicenceFile")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Three text fields go under SurrenderSerialNo, with the registered e-mail and password in
    ''' elements whose names differ from those used by UpdateEmail.
    ''' </summary>
    Function SurrenderSerialNo(ByVal P_SerialNo As String, ByVal P_RegisteredEmail As String, ByVal P_RegisteredPwd As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|SurrenderSerialNo|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|SurrenderSerialNo|P_RegisteredEmail", P_RegisteredEmail)
        xmlmypost.UpdateChildContent("soap:Body|SurrenderSerialNo|P_RegisteredPwd", P_RegisteredPwd)
        reqXML = Replace(xmlmypost.GetXml(), "<SurrenderSerialNo>", "<SurrenderSerialNo xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "SurrenderSerialNo")
        Return XMLRes
    End Function

    ''' <summary>
    ''' Same two-field request shape as IsSerialExist, sent to the CheckSerialNo operation.
    ''' </summary>
    Function CheckSerialNo(ByVal P_SerialNo As String, ByVal P_Key As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|CheckSerialNo|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|CheckSerialNo|P_Key", P_Key)
        reqXML = Replace(xmlmypost.GetXml(), "<CheckSerialNo>", "<CheckSerialNo xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "CheckSerialNo")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Sends serial, e-mail and password under UpdateEmail, using the P_Email and P_Password
    ''' element names.
    ''' </summary>
    Function UpdateEmail(ByVal P_SerialNo As String, ByVal P_Email As String, ByVal P_Password As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|UpdateEmail|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|UpdateEmail|P_Email", P_Email)
        xmlmypost.UpdateChildContent("soap:Body|UpdateEmail|P_Password", P_Password)
        reqXML = Replace(xmlmypost.GetXml(), "<UpdateEmail>", "<UpdateEmail xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "UpdateEmail")
        Return XMLRes
    End Function


    ''' <summary>
    ''' The old and new passwords travel in the same request, in elements Old_Password and
    ''' New_Password rather than under the P_ prefix used for the other two fields.
    ''' </summary>
    Function UpdatePassword(ByVal P_SerialNo As String, ByVal P_Email As String, ByVal Old_Password As String, ByVal New_Password As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|UpdatePassword|P_SerialNo", P_SerialNo)
        xmlmypost.UpdateChildContent("soap:Body|UpdatePassword|P_Email", P_Email)
        xmlmypost.UpdateChildContent("soap:Body|UpdatePassword|Old_Password", Old_Password)
        xmlmypost.UpdateChildContent("soap:Body|UpdatePassword|New_Password", New_Password)
        reqXML = Replace(xmlmypost.GetXml(), "<UpdatePassword>", "<UpdatePassword xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "UpdatePassword")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Sends only serial and e-mail. Like GetSoftlockLicenceFile, it names the serial element
    ''' P_Serial.
    ''' </summary>
    Function GetRegPassword(ByVal P_Serial As String, ByVal P_Email As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|GetRegPassword|P_Serial", P_Serial)
        xmlmypost.UpdateChildContent("soap:Body|GetRegPassword|P_Email", P_Email)
        reqXML = Replace(xmlmypost.GetXml(), "<GetRegPassword>", "<GetRegPassword xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "GetRegPassword")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Takes a single value, and its element is named SerialNo without the P_ prefix the other
    ''' serial fields use.
    ''' </summary>
    Function GetLicPDaysRegHStatus(ByVal SerialNo As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|GetLicPDaysRegHStatus|SerialNo", SerialNo)
        reqXML = Replace(xmlmypost.GetXml(), "<GetLicPDaysRegHStatus>", "<GetLicPDaysRegHStatus xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "GetLicPDaysRegHStatus")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Takes a P_API string and a key instead of a serial number. Both are inserted as text
    ''' unchanged.
    ''' </summary>
    Function RegisterSerialNo(ByVal P_API As String, ByVal P_Key As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|RegisterSerialNo|P_API", P_API)
        xmlmypost.UpdateChildContent("soap:Body|RegisterSerialNo|P_Key", P_Key)
        reqXML = Replace(xmlmypost.GetXml(), "<RegisterSerialNo>", "<RegisterSerialNo xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "RegisterSerialNo")
        Return XMLRes
    End Function


    ''' <summary>
    ''' Sends only the P_API value, in the same one-field shape as GetLicPDaysRegHStatus.
    ''' </summary>
    Function ReRegisteration(ByVal P_API As String) As String

        Dim XMLRes As String = ""
        Dim reqXML As String
        Dim xmlmypost As New Chilkat_v9_5_0.ChilkatXml

        xmlmypost.Tag = "soap:Envelope"
        xmlmypost.AddAttribute("xmlns:xsi", "http://www.w3.org/2001/XMLSchema-instance")
        xmlmypost.AddAttribute("xmlns:xsd", "http://www.w3.org/2001/XMLSchema")
        xmlmypost.AddAttribute("xmlns:soap", "http://schemas.xmlsoap.org/soap/envelope/")

        xmlmypost.UpdateChildContent("soap:Body|ReRegisteration|P_API", P_API)
        reqXML = Replace(xmlmypost.GetXml(), "<ReRegisteration>", "<ReRegisteration xmlns=""http://jalreren.in"">")
        XMLRes = sendXML(reqXML, "ReRegisteration")
        Return XMLRes
    End Function



    ''' <summary>
    ''' Posts a finished SOAP request and returns one of three things: the unlock error text, the
    ''' HTTP error text, or the concatenated text of the response's second top-level node. The
    ''' returned string alone does not say which case occurred. If WebSerName is left at its empty
    ''' default, the SOAPAction is the namespace part alone.
    ''' </summary>
    Private Function sendXML(ByVal xmlBody As String, Optional ByVal WebSerName As String = "") As String
        Dim glob As New Chilkat_v9_5_0.ChilkatGlobal
        Dim http As New Chilkat_v9_5_0.ChilkatHttp

        Dim xmlDOM As New MSXML2.DOMDocument60
        Dim oNode As MSXML2.IXMLDOMNode

        Dim lastErr As String = ""
        Dim success As Long
        Dim loaded As Boolean
        Dim url As String

        ' UnlockBundle must succeed before ChilkatHttp is used. A result other than 1 stops here
        ' before any network call, after logging a timestamped separator line and then the error
        ' text.
        success = glob.UnlockBundle("CHILKAT_UNLOCK_CODE")
        If (success <> 1) Then
            lastErr = glob.LastErrorText
            createLicErrorFile("*** " & Now & " **************************************************************************************************************************************************************************************************************************")
            createLicErrorFile(lastErr)
            Return glob.LastErrorText
        End If

        ' Every operation posts to this one endpoint and is told apart only by its SOAPAction
        ' header and body element.
        url = "https://jalreren.in/DollarWebService.asmx"

        http.SetRequestHeader("Content-Type", "text/xml")
        ' The header joins the service namespace with the operation name. For IsSerialExist it
        ' therefore ends in /IsSerialExist, matching the namespace patched into the body.
        http.SetRequestHeader("SOAPAction", "http://jalreren.in/" & WebSerName)

        Dim resXml As Chilkat_v9_5_0.ChilkatHttpResponse

        ' PostXml sends the body encoded as UTF-8 with the two headers set above. The response
        ' object is read only after LastMethodSuccess has been checked.
        resXml = http.PostXml(url, xmlBody, "utf-8")

        lastErr = ""
        ' A zero LastMethodSuccess means the post produced no usable response, so the error text
        ' is logged with the same separator and returned in place of a reply.
        If http.LastMethodSuccess = 0 Then
            lastErr = http.LastErrorText
            createLicErrorFile("*** " & Now & " **************************************************************************************************************************************************************************************************************************")
            createLicErrorFile(lastErr)
            Return http.LastErrorText
        End If

        loaded = xmlDOM.loadXML(resXml.BodyStr)

        ' childNodes is zero-based, so index 1 is the document's second top-level node. When the
        ' reply opens with an XML declaration, index 0 holds that declaration and index 1 is the
        ' soap:Envelope root, whose text property concatenates every descendant text node.
        oNode = xmlDOM.childNodes(1)

        lastErr = oNode.text

        ' Successful replies are logged as well, under the same timestamped separator, so the log
        ' records every response and not only failures.
        createLicErrorFile("*** " & Now & " **************************************************************************************************************************************************************************************************************************")
        createLicErrorFile(lastErr)
        Return oNode.text
    End Function

End Module
